' Routes a report request by its title to the routine that handles that report, and passes along a
' phase number so a routine can run its criteria step and later its build-and-show step. The first
' phase stores the title in the module-level CurrentReportTitle, and later phases read that stored
' title. A phase 1 call must therefore come before the matching phase 2 call. Some titles must
' first pass a permission check or a feature flag, a few open a form instead of a report, and a
' title that matches no case does nothing.
Partial Module ReportModule

#Region "Public Functions"

    ''' <summary>
    ''' Report phases: 1 asks for the criteria (the report viewer follows), 2 builds and shows the
    ''' report.
    ''' </summary>
    Public Enum OutputMode
        ''' <summary>
        ''' STI_Viewer has the value 1, the same number DoReport treats as the first phase, the one
        ''' in which the title is recorded.
        ''' </summary>
        STI_Viewer = 1
    End Enum

    ''' <summary>
    ''' Preview has the value 2. DoReport takes Phase as a plain Int32, and any value other than 1,
    ''' including 2, skips recording the title and reuses the one already stored.
    ''' </summary>
    Public Enum RptMode
        Preview = 2
    End Enum

    ''' <summary>
    ''' Phase defaults to 1, so a caller that passes only a title starts at the criteria step.
    ''' ReportTitle is read only when Phase is 1. In later phases it is ignored, and the title kept
    ''' from the earlier call decides which routine runs.
    ''' </summary>
    Public Sub DoReport(ReportTitle As String, Optional Phase As Int32 = 1)

        If Phase = 1 Then
            ' Doubled ampersands collapse to one, so a caption written as "Profit && Loss" is
            ' stored as "Profit & Loss" and later matches the "profit & loss" case. Because the
            ' title is module state, it survives between the two phase calls.
            CurrentReportTitle = ReportTitle.Replace("&&", "&")
        End If

        ' Matching ignores case and surrounding spaces, so " Trial Balance " becomes "trial
        ' balance". There is no Case Else, so an unknown title returns without any message.
        Select Case Trim(LCase(CurrentReportTitle))
            Case "open invoices by client"
                DoOpenInvoicesReport(Phase)
            Case "receivables aging summary"
                DoAgingSummaryReport(Phase)
            Case "invoice summary"
                Call DoInvoiceSummaryReport(Phase)
            Case "receipts report"
                ' Receipts is called with three fixed arguments besides Phase: -1, -1 and 0, the
                ' same on every phase.
                Call DoReceiptsReport(Phase, -1, -1, 0)
            Case "client activity report"
                Call DoClientActivityReport(Phase)
            Case "service sales summary"
                Call DoSalesSummaryReport(Phase)
            Case "service sales by client"
                Call DoServiceSalesClientReport(Phase)
            Case "sales by service"
                Call DoServiceSalesReport(Phase)
            Case "sales by service category"
                Call DoServiceSalesCategoryReport(Phase)
            ' Three titles share one routine, and that routine receives only Phase.
            Case "sales detail by invoice", "sales detail by date", "sales detail by client"
                Call DoSalesDetailReport(Phase)
            Case "adjustments"
                Call DoAdjustmentsReport(Phase)
            Case "item sales summary"
                Call DoSalesItemReport(Phase)
            Case "client spend report"
                Call DoClientSpendReport(Phase)
            Case "vehicle service detail report"
                Call DoVehicleServiceDetailReport(Phase)
            Case "profit report viewings"
                Call DoJRVReport(Phase)
            Case "discount card summary"
                Call DoDCSummaryReport(Phase)
            Case "item purchase detail"
                Call DoItemPurchaseDetailReport(Phase)
            Case "supplier purchase detail"
                Call DoSupplierPurchaseDetailReport(Phase)
            Case "supplier purchase summary"
                Call DoSupplierPurchaseSummaryReport(Phase)
            Case "purchases by allocation"
                Call DoPurchaseAllocationReport(Phase)
            Case "purchase order detail"
                Call DoPurchaseOrderDetailReport(Phase)
            Case "inventory valuation"
                Call DoInventoryValuationReport(Phase)
            Case "inventory stock status"
                Call DoStockStatusReport(Phase)
            Case "reorder report", "stock required"
                Call DoReorderReport(Phase)
            Case "price list"
                Call DoPriceList(Phase)
            Case "barcode printout"
                ' The barcode printout depends on the HaveModule1 flag. When the flag is off, a
                ' message box is shown and DoReport ends without calling the report, whatever the
                ' phase.
                If Glob.GlobModule.HaveModule1 Then
                    Call DoBarcodeReport(Phase)
                Else
                    MyMsgBox("This feature has Not been unlocked.", "Automation", False, "")
                    Exit Sub
                End If
            Case "stock adjustments"
                Call DoStockAdjustmentReport(Phase)
            Case "item detail"
                Call DoItemDetailReport(Phase)
            Case "stock movement"
                Call DoStockMovementReport(Phase)
            Case "inventory over stock"
                ' This routine takes no Phase, so the call is identical whichever phase DoReport
                ' was given. The same holds for the supplier, service and other items lists below.
                Call DoOverStockReport()
            Case "stock movement by source"
                Call DoStockMovementBySourceReport(Phase)
            Case "invoices by supplier"
                Call DoOutstandingBillsReport(Phase)
            Case "supplier aging summary"
                Call DoSupplierAgingSummaryReport(Phase)
            Case "supplier list"
                Call DoSupplierListReport()
            Case "service list"
                Call DoServiceListReport()
            Case "other items list"
                Call DoOtherListReport()
            Case "tax detail"
                Call DoTaxDetailReport(Phase)
            Case "tax liability"
                ' Tax liability and BAS share one routine, which gets False here and True for the
                ' "bas" title below.
                Call DoTaxLiabilityReport(Phase, False)
            Case "bas"
                Call DoTaxLiabilityReport(Phase, True)
            Case "tax remittance"
                DoTaxRemittanceReport(Phase)
            Case "transactions by date"
                Call DoTransactionDateReport(Phase)
            Case "transactions by account"
                Call DoTransactionAccountReport(Phase)
            Case "profit & loss"
                Call DoProfitLossReport(Phase)
            Case "profit & loss comparison"
                Call DoProfitLossComparisonReport(Phase)
            Case "balance sheet"
                Call DoBalanceReport(Phase)
            Case "trial balance"
                Call DoTrialBalanceReport(Phase)
            Case "journals & transfers"
                Call DoJournalTransferReport(Phase)
            Case "accountant's review"
                Call DoAccountantsReview(Phase)
            Case "account list"
                Call DoAccountList(Phase)
            Case "financial summary"
                Call DoFinancialSummaryReport(Phase)
            Case "cost calculations"
                ' Passes a form type to GoToUniqueForm instead of calling a report routine, and
                ' Phase is not passed on.
                Call GoToUniqueForm(GetType(CostCalcForm), True, 0)
            Case "kpi report"
                Call DoKPIReport(Phase)
            Case "sales performance"
                Call DoPerformanceSalesReport(Phase)

            Case "transaction detail"
                ' The access check runs before the report on every phase call. If CheckAccess
                ' returns False, DoReport exits and the report routine is not called. The argument
                ' 14 is shared with deposit detail, while the payroll titles below pass 12.
                If Not CheckAccess(14, -1, "Access denied." & vbCrLf & vbCrLf & "The current user does not have permission to use this function.") Then Exit Sub
                Call DoBankTransactionReport(Phase)
            Case "cheque detail"
            Case "deposit detail"
                If Not CheckAccess(14, -1, "Access denied." & vbCrLf & vbCrLf & "The current user does not have permission to use this function.") Then Exit Sub
                Call DoDepositDetailReport(Phase)
            Case "payroll summary"
                ' Each payroll title repeats the same CheckAccess call with 12 and the same
                ' message text, so a change to that check has to be made in each of these cases.
                If Not CheckAccess(12, -1, "Access denied." & vbCrLf & vbCrLf & "The current user does not have permission to use this function.") Then Exit Sub
                Call DoPayrollSummaryReport(Phase)
            Case "payroll detail"
                If Not CheckAccess(12, -1, "Access denied." & vbCrLf & vbCrLf & "The current user does not have permission to use this function.") Then Exit Sub
                Call DoPayrollDetailReport(Phase)
            Case "payroll transaction"
                If Not CheckAccess(12, -1, "Access denied." & vbCrLf & vbCrLf & "The current user does not have permission to use this function.") Then Exit Sub
                Call DoPayrollTransactionReport(Phase)
            Case "holiday, sick, rdo and lsl allocations"
                If Not CheckAccess(12, -1, "Access denied." & vbCrLf & vbCrLf & "The current user does not have permission to use this function.") Then Exit Sub
                Call DoSickHolidayReport(Phase)
            Case "payg payment summaries"
                If Not CheckAccess(12, -1, "Access denied." & vbCrLf & vbCrLf & "The current user does not have permission to use this function.") Then Exit Sub
                Call DoGroupCertificates(Phase)
            Case "payg payment summary statement"
                If Not CheckAccess(12, -1, "Access denied." & vbCrLf & vbCrLf & "The current user does not have permission to use this function.") Then Exit Sub
                Call DoPAYGPSS(Phase)
            Case "employee time on/off"
                If Not CheckAccess(12, -1, "Access denied." & vbCrLf & vbCrLf & "The current user does not have permission to use this function.") Then Exit Sub
                Call DoTimesReport(Phase)
            Case "empdupe data file"
                If Not CheckAccess(12, -1, "Access denied." & vbCrLf & vbCrLf & "The current user does not have permission to use this function.") Then Exit Sub
                Call DoEMPDUPE(Phase)
            Case "saff data file"
                If Not CheckAccess(12, -1, "Access denied." & vbCrLf & vbCrLf & "The current user does not have permission to use this function.") Then Exit Sub
                ' The SAFF data file title is checked with 12 and then opens a form. The plain
                ' "saff" title below calls DoSAFF without any access check.
                Call GoToUniqueForm(GetType(SAFFForm), False, 0)
            Case "saff"
                Call DoSAFF(Phase)
            Case "super contribution report"
                Call DoSuperReport(Phase)
            Case "hours by job"
                Call DoHoursJobReport(Phase)
            Case "hours by technician"
                Call DoHoursTechnicianReport(Phase)
            Case "incentive report"
                DoIncentiveReport(Phase)
            Case "labour allocation"
                Call DoLabourAllocationReport(Phase)
            Case "worksheet", "technician worksheet"
                ' Both worksheet titles reach DoTechWorksheet with its second argument fixed at 0.
                Call DoTechWorksheet(Phase, 0)
            Case "productivity report"
                Call DoProductivityReport(Phase)
            Case "efficiency/productivity report"
                ' Only the efficiency report is wrapped. An exception from it goes to
                ' HandleException with a context text and "DoReport" as the source, and DoReport
                ' then returns normally. Exceptions from the other report routines are not caught
                ' here and reach the caller.
                Try
                    Call DoEfficiencyReport(Phase)
                Catch ex As Exception
                    HandleException(ex, "while doing efficiency report", "", "DoReport")
                End Try
            Case "non-chargeable time report"
                Call DoNonChargeableReport(Phase)
            Case "clocked/estimated time report"
                Call DoClockedEstimatedReport(Phase)
            Case "employee details report"
                DoEDetailsReport(Phase)
            Case "client service history"
                Call DoClientServiceReport(Phase)
            Case "vehicle service report"
                Call DoVehicleServiceReport(Phase)
            Case "services due/no response"
                Call DoServicesDueNoResponseReport(Phase)
            Case "estimation report"
                Call DoEstimationReport(Phase)
            Case "demographic analysis"
                DoDemographicReport(Phase)
            Case "loyalty report"
                Call DoLoyaltyReport(Phase)
            Case "loyalty statement"
                Call DoLoyaltyStatement(Phase)
            Case "rsa client list"
                Call DoRSAReport(Phase)
            Case "faults list"
                ' The faults, work done and categories lists and the booking form take no Phase,
                ' so each call is the same on any phase.
                Call DoFaultsList()
            Case "work done list"
                Call DoWorkDoneList()
            Case "categories list"
                Call DoCategoriesList()
            Case "new client/booking form"
                DoBookingForm()
            Case "income & expenses"
                Call DoIncomeExpensesReport(Phase)
            Case "ayb management report"
                Call DoAYBReport(Phase)
            Case "promotion response"
                Call DoPromotionReport(Phase)
            Case "supplier report by item category"
                Call DoSupRepByItemCat(Phase)
            Case "up-sell report"
                Call DoUpSellReport(Phase)
            Case "client intro report"
                Call DoIntroReport(Phase)
            Case "marketing response report"
                Call DoResponseReport(Phase)
            Case "exception report"
                Call DoExceptionReport(Phase)
            Case "purchase transaction summary"
                Call DoPurchaseTransactionSummaryReport(Phase)
            Case "job summary"
                Call DoJobSummaryReport(Phase)
            Case "client list"
                Call DoClientList(Phase)
            Case "employee barcodes"
                Call DoEmpBarcodes(Phase)
            Case "sms log"
                Call DoSMSLog(Phase)
            Case "loan car report"
                DoLoanCarReport(Phase)
            Case "bookings"
                Call DoBookingReport(Phase)
            Case "register of certificates of roadworthiness"
                DoRoadworthyReport(Phase)
            Case "licensed vehicle tester audits"
                ' Opens a form with False as the second argument instead of building a report, as
                ' the SAFF data file title does.
                Call GoToUniqueForm(GetType(RoadworthyForm), False, 0)
            Case "myautoconnect comms report"
                ' Unlike the barcode case, the flag is tested first and the report call follows
                ' the If, so DoMyACReport runs only when HaveModule4 is set.
                If Not Glob.GlobModule.HaveModule4 Then
                    MyMsgBox("You do not have MyAutoConnect enabled.", "Automation", False, "")
                    Exit Sub
                End If
                Call DoMyACReport(Phase)
            Case "bounced emails"
                Call DoBounceReport(Phase)
            Case "fleet report"
                DoFleetReport(Phase)
            Case "site communications report"
                Call DoSiteCommunicationsReport(Phase)
        End Select

    End Sub

#End Region

End Module
