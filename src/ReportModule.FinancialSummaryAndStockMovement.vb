' Builds three reports that need computation beyond a single SELECT: a one-row financial summary,
' a per-part item detail listing, and a per-part stock movement listing. Each public routine is
' called in two phases. Phase 1 only asks for criteria through GetReportCriteria and returns. A
' later call reads those criteria, prepares the report table with InitReport, fills rows from
' MySQL queries, and then calls UpdateReportDatabases followed by ShowReport. Date bounds come
' from ReportSD and ReportED, and the filters from HaveSelectedCategory and HaveSelectedPartType.
Imports Automation.Glob.GlobModule

Partial Module ReportModule

    '************************************************************************************************
    'This set of code is for specific report functions beyond simple SELECT queries.
    '************************************************************************************************

    '=============================================================================================================
    'Financial Summary Report
    '=============================================================================================================

    Public Sub DoFinancialSummaryReport(Phase As Integer)
        ' Dt is reused for both queries, so it is cleaned up between them.
        Dim Dt As DataTable = Nothing
        Dim CostClass As Integer
        Dim RowDays As Integer

        ' Phase 1 only collects the date range and basis, and the report is built on the next
        ' call.
        If Phase = 1 Then
            GetReportCriteria(New List(Of String) From {"DateRange", "Basis"})
            Exit Sub
        End If

        ' Both ends of the range must be set, because the day count and the per-period totals
        ' below depend on a real start and end date.
        If ReportSD = UnlimitedStartDate Or ReportED = UnlimitedEndDate Then
            MyMsgBox("This report cannot be run open ended. Please specify a starting and ending date.", "Automation", False, "")
            Exit Sub
        End If

        If InitReport({"91_FinancialSummary"}, False, True, "", "") Then
            Dim ReportDT As DataTable = GetReportDataTable("91_FinancialSummary")
            Dim FinRow As DataRow = ReportDT.NewRow

            ' Every summary column starts at zero so that the += and -= accumulations below have a
            ' numeric base.
            FinRow("Parts") = 0
            FinRow("Labour") = 0
            FinRow("OtherIncome") = 0
            FinRow("Wages") = 0
            FinRow("COGS") = 0
            FinRow("Expenses") = 0

            ' The first query covers account type IDs 8 to 12 and only transactions inside the
            ' date range, grouped so that each account, transaction type and cost class gives one
            ' summed amount.
            If MySQLQuickQuery("Select Accounts.AccountID,Accounts.SubOfID,Accounts.AccountTypeID,Transactions.TransType,CostClass," &
                               "Sum(TransAmount) AS `Amt` FROM Transactions " &
                               "INNER JOIN Accounts ON Transactions.TransAccID = Accounts.AccountID " &
                               "WHERE " & BasisCondition & " AND TransDate >= " & ReportSD & " AND TransDate <= " & ReportED & " " &
                               "AND AccountTypeID >= 8 AND AccountTypeID <= 12 " &
                               "GROUP BY Accounts.AccountID,Accounts.SubOfID,Accounts.AccountTypeID,Transactions.TransType,CostClass",
                               Dt, False) Then
                For I% = 0 To Dt.Rows.Count - 1
                    Dim Row As DataRow = Dt.Rows(I%)

                    ' CostClass is reset for every row so that a value from the previous row never
                    ' carries over.
                    CostClass = 0
                    ' Rows summing to zero are skipped because they would not change any total.
                    If Row.Item("Amt") = 0 Then Continue For

                    Select Case Row.Item("AccountTypeID")
                        ' For types 8 and 11, an account counts toward Parts or Labour when it is
                        ' that account or a direct sub-account of it (SubOfID). Anything else goes
                        ' to OtherIncome, and these amounts are added as stored.
                        Case 8, 11
                            If Row.Item("AccountID") = Acc_Parts Or Row.Item("SubOfID") = Acc_Parts Then
                                FinRow("Parts") += Row.Item("Amt")
                            ElseIf Row.Item("AccountID") = Acc_Labour Or Row.Item("SubOfID") = Acc_Labour Then
                                FinRow("Labour") += Row.Item("Amt")
                            Else
                                FinRow("OtherIncome") += Row.Item("Amt")
                            End If
                        ' For types 10 and 12, amounts are negated when accumulated. Wages
                        ' accounts are split by cost class, and every other account in these types
                        ' goes to Expenses.
                        Case 10, 12
                            If Row.Item("AccountID") = Acc_Wages Or Row.Item("SubOfID") = Acc_Wages Then
                                CostClass = Row.Item("CostClass")
                                ' A cost class outside 1 to 3 on a wages account falls back to 1,
                                ' so the amount is counted as Wages.
                                If CostClass < 1 Or CostClass > 3 Then CostClass = 1

                                ' Class 1 goes to Wages, and classes 2 and 3 both go to COGS.
                                Select Case CostClass
                                    Case 1
                                        FinRow("Wages") -= Row.Item("Amt")
                                    Case 2
                                        FinRow("COGS") -= Row.Item("Amt")
                                    Case 3
                                        FinRow("COGS") -= Row.Item("Amt")
                                End Select
                            Else
                                FinRow("Expenses") -= Row.Item("Amt")
                            End If
                        ' For type 9, a missing or out-of-range cost class is inferred. The COGS
                        ' account or its sub-accounts get class 2 and anything else gets class 3,
                        ' so both cases end up in COGS.
                        Case 9
                            CostClass = Row.Item("CostClass")
                            If CostClass < 1 Or CostClass > 3 Then
                                If Row.Item("AccountID") = Acc_COGS Or Row.Item("SubOfID") = Acc_COGS Then
                                    CostClass = 2
                                Else
                                    CostClass = 3
                                End If
                            End If

                            Select Case CostClass
                                Case 1
                                    FinRow("Wages") -= Row.Item("Amt")
                                Case 2
                                    FinRow("COGS") -= Row.Item("Amt")
                                Case 3
                                    FinRow("COGS") -= Row.Item("Amt")
                            End Select
                    End Select
                Next
            End If

            ' Dt must be released before the second query refills it.
            CleanupDT(Dt)

            ' These columns start at zero for the same reason as the first block.
            FinRow("Bank") = 0
            FinRow("AR") = 0
            FinRow("AP") = 0
            FinRow("Inventory") = 0
            FinRow("UF") = 0
            FinRow("Credit") = 0
            FinRow("Payroll") = 0
            FinRow("Tax") = 0

            ' The second query has no start date, so it gives cumulative balances up to the end
            ' date for every account type outside 8 to 12.
            If MySQLQuickQuery("Select Accounts.AccountID,Accounts.SubOfID,Accounts.AccountTypeID," &
                                    "Sum(TransAmount) AS `Amt` FROM Transactions " &
                                    "INNER JOIN Accounts ON Transactions.TransAccID = Accounts.AccountID " &
                                    "WHERE " & BasisCondition & " AND TransDate <= " & ReportED & " " &
                                    "AND (AccountTypeID < 8 OR AccountTypeID > 12) " &
                                    "GROUP BY Accounts.AccountID,Accounts.SubOfID,Accounts.AccountTypeID",
                                      Dt, False) Then

                For I% = 0 To Dt.Rows.Count - 1
                    Dim Row As DataRow = Dt.Rows(I%)

                    If Row.Item("Amt") = 0 Then Continue For

                    ' Bank, AR, Inventory and UF are negated, while AP, Credit, Payroll and Tax
                    ' are added as stored. Type IDs not listed here are ignored.
                    Select Case Row.Item("AccountTypeID")
                        Case 1
                            FinRow("Bank") -= Row.Item("Amt")
                        Case 13
                            FinRow("AR") -= Row.Item("Amt")
                        ' Only the inventory and UF account trees are counted for type 3, and
                        ' other type 3 accounts are skipped.
                        Case 3
                            If Row.Item("AccountID") = Acc_IA Or Row.Item("SubOfID") = Acc_IA Then
                                FinRow("Inventory") -= Row.Item("Amt")
                            ElseIf Row.Item("AccountID") = Acc_UF Or Row.Item("SubOfID") = Acc_UF Then
                                FinRow("UF") -= Row.Item("Amt")
                            End If
                        Case 5
                            FinRow("AP") += Row.Item("Amt")
                        Case 2
                            FinRow("Credit") += Row.Item("Amt")
                        ' Only the PL and TP account trees are counted for type 6, and other type
                        ' 6 accounts are skipped.
                        Case 6
                            If Row.Item("AccountID") = Acc_PL Or Row.Item("SubOfID") = Acc_PL Then
                                'Note: PAYG is classed as Payroll
                                FinRow("Payroll") += Row.Item("Amt")
                            ElseIf Row.Item("AccountID") = Acc_TP Or Row.Item("SubOfID") = Acc_TP Then
                                'Note: GST comes under Tax.
                                FinRow("Tax") += Row.Item("Amt")
                            End If
                    End Select
                Next
            End If

            ' The period is inclusive of both ends. For example, 1 Jan to 30 Jun gives 180 days
            ' difference plus 1, which is 181.
            RowDays = DateDiff("d", GetDateFromMyDate(ReportSD, ""), GetDateFromMyDate(ReportED, "")) + 1
            ' The calendar days are scaled by YearDays out of 365. With YearDays = 250, 181 days
            ' becomes 181 * 250 / 365 = 123.97, and the Integer assignment rounds this to 124. A
            ' single-day period is not scaled.
            If YearDays > 0 And RowDays > 1 Then
                'Drop this down to whatever a 1 year period would be, IE if they only selected 6 months, then drop this to half the year days
                RowDays = RowDays * YearDays / 365
            End If
            ' Rounding or a small YearDays can bring the count below 1, so it is clamped at 1 to
            ' keep Days positive.
            If RowDays < 1 Then RowDays = 1

            FinRow("Days") = RowDays
            ' Hours is Labour divided by the standard rate. For example, 5000 / 100 gives 50. When
            ' the rate is zero, Hours is left unset instead of dividing by zero.
            If GetStandardLabourRate() <> 0 Then
                FinRow("Hours") = FinRow("Labour") / GetStandardLabourRate()
            End If

            ' The summary is a single row, added only after every column has been filled.
            ReportDT.Rows.Add(FinRow)
            UpdateReportDatabases()

            ShowReport(Nothing, False)
        End If
    End Sub


    '=============================================================================================================
    'Item Detail Report
    '=============================================================================================================

    Public Sub DoItemDetailReport(Phase As Integer)
        Dim Dt As DataTable = Nothing
        Dim Dt2 As DataTable = Nothing

        ' Phase 1 only asks for the category selection.
        If Phase = 1 Then
            GetReportCriteria(New List(Of String) From {"Categories"})
            Exit Sub
        End If


        If InitReport({"92_ItemDetail"}, False, True, "", "") Then
            Dim ReportDT As DataTable = GetReportDataTable("92_ItemDetail")
            ' StartTime is used to limit progress updates to roughly every half second.
            Dim StartTime As Single = DateAndTime.Timer

            ' Every part that is not hidden is read with its category and location. The LEFT JOINs
            ' keep parts that have no category or location.
            If MySQLQuickQuery("Select * from (Parts LEFT JOIN Categories " &
                               "ON Parts.CategoryID = Categories.CategoryID) " &
                               "LEFT JOIN Locations " &
                               "ON Parts.LocationID = Locations.LocationID " &
                               "WHERE Parts.Hidden = False", Dt, False) Then

                For I% = 0 To Dt.Rows.Count - 1
                    Dim Row As DataRow = Dt.Rows(I%)

                    ' Category filtering is done per row here, not in the SQL.
                    If HaveSelectedCategory(Row.Item("CategoryID")) Then
                        Dim ReportRow As DataRow = ReportDT.NewRow

                        ' The category and location text is joined and cut to 250 characters.
                        ReportRow("Category") = Left(GetCategoryString(Row.Item("FullCategory")) & GetLocationString(Row.Item("Location")), 250)
                        ReportRow("PartNumber") = Row.Item("PartNumber")
                        ReportRow("Part") = Row.Item("Part")
                        ReportRow("PartType") = Row.Item("PartType")
                        ' The average cost is total value divided by quantity, so 250 / 10 gives
                        ' 25. If either value is zero, the part's Cost field is used instead.
                        If Row.Item("Quantity") <> 0 And Row.Item("TotalValue") <> 0 Then
                            ReportRow("AveCost") = Row.Item("TotalValue") / Row.Item("Quantity")
                        Else
                            ReportRow("AveCost") = Row.Item("Cost")
                        End If
                        ReportRow("Retail") = Row.Item("Price1")
                        ReportRow("Wholesale") = Row.Item("Price2")
                        ReportRow("Trade") = Row.Item("Price3")
                        ' The last cost is the UnitPrice of the newest PO of type 'B' for this
                        ' part. It is set only when this lookup succeeds.
                        If MySQLQuickQuery("Select UnitPrice FROM POItems INNER JOIN POs ON POItems.POID = POs.POID " &
                                           "WHERE POType = 'B' AND POItems.PartID = " & Row.Item("PartID") &
                                           " ORDER BY PODate DESC LIMIT 1", Dt2, False) Then
                            ReportRow("LastCost") = Dt2.Rows(0).Item("UnitPrice")
                        End If
                        ' Dt2 is released on every pass because it is refilled for each part.
                        CleanupDT(Dt2)

                        ReportDT.Rows.Add(ReportRow)
                    End If

                    ' The progress report uses the loop index against the total row count, and the
                    ' timer is reset after each update.
                    If DateAndTime.Timer - StartTime > 0.5 Then
                        StatusProgressUpdate(CurrentReportStatus, I%, Dt.Rows.Count, "records", False)
                        StartTime = DateAndTime.Timer
                    End If
                Next
            End If

            CleanupDT(Dt)

            UpdateReportDatabases()

            ShowReport(Nothing, False)
        End If
    End Sub

    '=============================================================================================================
    'Stock Movement Report
    '=============================================================================================================

    Public Sub DoStockMovementReport(Phase As Integer)
        ' Dt is reused for the sales pass and the purchases pass, and it is cleaned up after each
        ' one.
        Dim Dt As DataTable = Nothing
        Dim SQL1 As String = ""
        Dim SortOpt As String = ""

        ' Phase 1 asks for the date range, part types, categories and sort option.
        If Phase = 1 Then
            GetReportCriteria(New List(Of String) From {"DateRange", "Types", "Categories", "SortOpt"})
            Exit Sub
        End If

        If InitReport({"93_StockMovement"}, False, True, "", "") Then
            Dim ReportDT As DataTable = GetReportDataTable("93_StockMovement")
            Dim Index As Integer

            ' The checks run in order and the last match wins. So if several sort options are set,
            ' SalesQty beats PurchQty, which beats PartNumber.
            If HaveReportCriteria("SortOptPartNo") Then
                SortOpt = "PartNumber"
            End If
            If HaveReportCriteria("SortOptPurchQty") Then
                SortOpt = "PurchQty"
            End If
            If HaveReportCriteria("SortOptSalesQty") Then
                SortOpt = "SalesQty"
            End If

            ' Pass 1 totals job sales and pass 2 totals purchases. Both passes write into the same
            ' report rows, keyed by PartID.
            For Index = 1 To 2
                'First do Sales (Job)
                If Index = 1 Then
                    ' Sales are quantities from jobs closed within the range, excluding jobs of
                    ' type 'Rebuild'. Last holds the latest ClosedDate for the part.
                    SQL1 = "Select Max(ClosedDate) as `Last`, Sum(JobItems.Qty) AS `Q`," &
                           "Parts.PartID,Part,PartNumber,PartType,Parts.CategoryID,FullCategory," &
                           "Parts.Quantity AS `SOH`,MinimumStock,MaximumStock,Location FROM " &
                           "(((Parts INNER JOIN JobItems ON Parts.PartID = JobItems.PartID) " &
                           "INNER JOIN Jobs ON Jobs.JobID = JobItems.JobID) " &
                           "LEFT JOIN Categories ON Parts.CategoryID = Categories.CategoryID) " &
                           "LEFT JOIN Locations ON Locations.LocationID = Parts.LocationID WHERE " &
                           "JobType <> 'Rebuild' AND ClosedDate >= " & ReportSD & " AND ClosedDate <= " & ReportED & " " &
                           "GROUP BY Parts.PartID,Part,PartNumber,PartType,Parts.CategoryID,FullCategory,Parts.Quantity,MinimumStock,MaximumStock"
                Else
                    'Then do Purchases (Buy) - Note that Credits are handled as negative purchases (assuming any goods are returned, i.e. qty is negative)
                    SQL1 = "Select Max(PODate) as `Last`, Sum(POItems.Qty) AS `Q`," &
                           "Parts.PartID,Part,PartNumber,PartType,Parts.CategoryID,FullCategory," &
                           "Parts.Quantity AS `SOH`,MinimumStock,MaximumStock,Location FROM " &
                           "(((Parts INNER JOIN POItems ON Parts.PartID = POItems.PartID) " &
                           "INNER JOIN POs ON POs.POID = POItems.POID) " &
                           "LEFT JOIN Categories ON Parts.CategoryID = Categories.CategoryID) " &
                           "LEFT JOIN Locations ON Locations.LocationID = Parts.LocationID WHERE " &
                           "POType = 'B' AND PODate >= " & ReportSD & " AND PODate <= " & ReportED & " " &
                           "GROUP BY Parts.PartID,Part,PartNumber,PartType,Parts.CategoryID,FullCategory,Parts.Quantity,MinimumStock,MaximumStock"
                End If

                ' Each pass produces one grouped row per part that had movement in the range.
                If MySQLQuickQuery(SQL1, Dt, False) Then

                    For I% = 0 To Dt.Rows.Count - 1
                        Dim Row As DataRow = Dt.Rows(I%)
                        Dim ReportRow As DataRow

                        ' Rows whose category or part type is not selected are skipped in both
                        ' passes.
                        If HaveSelectedCategory(Row.Item("CategoryID")) And HaveSelectedPartType(Row.Item("PartType")) Then
                            'Get a report row with this part ID - if it doesn't exist, add it
                            ReportRow = FindDataRow(ReportDT, "PartID", Row.Item("PartID"), "", Nothing, "", Nothing, "", Nothing)
                            ' A part first seen in either pass gets a new row with its fixed
                            ' details. A part that also appears in the other pass reuses that row,
                            ' so each part ends up with at most one line.
                            If ReportRow Is Nothing Then
                                ReportRow = ReportDT.NewRow
                                ReportRow("PartID") = Row.Item("PartID")
                                ReportRow("Category") = Left(GetCategoryString(Row.Item("FullCategory")) & GetLocationString(Row.Item("Location")), 250)
                                ReportRow("PartNumber") = Row.Item("PartNumber")
                                ReportRow("Description") = Row.Item("Part")
                                ReportRow("SOH") = Row.Item("SOH")
                                ReportRow("Min") = Row.Item("MinimumStock")
                                ReportRow("Max") = Row.Item("MaximumStock")
                                ReportDT.Rows.Add(ReportRow)
                            End If

                            ' A part with no sales or no purchases in the range keeps that
                            ' quantity and date unset.
                            If Index = 1 Then
                                'We have just done Sales
                                ReportRow("SalesQty") = Row.Item("Q")
                                ReportRow("LastSalesDate") = GetDateStringFromMyDate(Row.Item("Last"))
                                If SortOpt = "SalesQty" Then
                                    ' Sequence is filled only for the chosen quantity sort, so a
                                    ' PartNumber sort leaves it unset.
                                    ReportRow("Sequence") = Row.Item("Q")
                                End If
                            Else
                                'We have just done Purchases
                                ReportRow("PurchQty") = Row.Item("Q")
                                ReportRow("LastPurchDate") = GetDateStringFromMyDate(Row.Item("Last"))
                                If SortOpt = "PurchQty" Then
                                    ReportRow("Sequence") = Row.Item("Q")
                                End If
                            End If
                        End If
                    Next
                End If
                ' Dt is released before the next pass refills it.
                CleanupDT(Dt)
            Next

            ' The report tables are written only after both passes have merged their quantities
            ' into the rows.
            UpdateReportDatabases()

            ShowReport(Nothing, False)
        End If
    End Sub


End Module
