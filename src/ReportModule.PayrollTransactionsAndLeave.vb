' Builds three reports: payroll transactions grouped by payment, leave movements per employee, and
' a client contact list. Each runs in two phases: phase 1 only asks for criteria, and any other
' phase queries the database, fills the table from GetReportDataTable, then calls
' UpdateReportDatabases and ShowReport. The leave report rebuilds each employee's start-of-period
' balance from the current balances on the employee record by backing out accrued-minus-paid sums
' for payments inside and after the period. Employee and client category selections are applied in
' code after the SQL returns, and ReportSD and ReportED bound the date queries.
Partial Module ReportModule

#Region "Reports 87 PayrollTrans, 88 Sick/Holiday/etc, 90 Clients"


    ''' <summary>
    ''' Produces one row per payment in the date range and spreads each payroll item's Total into a
    ''' column chosen by its pay type and by whether it is a deduction.
    ''' </summary>
    Public Sub DoPayrollTransactionReport(ByVal Phase As Integer)

        Dim DT As DataTable
        Dim Ctr As Integer
        Dim PR As DataRow
        Dim Row As DataRow
        Dim OType As String
        Dim ExtraFlds As String

        ' Phase 1 only gathers the date range and employee selection; the report itself runs on a
        ' later call with another phase value.
        If Phase = 1 Then
            GetReportCriteria(New List(Of String)({"DateRange", "Employees"}))
            Exit Sub
        End If

        ' Do report

        DT = Nothing

        ExtraFlds = ""
        ' Hidden employees are left out unless the criteria include EmployeesHidden; the clause
        ' starts with AND because it is appended after the date conditions of an existing WHERE.
        If HaveReportCriteria("EmployeesHidden") = False Then
            ExtraFlds = " AND Employees.Hidden = False"
        End If

        ' Everything below runs only when InitReport succeeds; otherwise nothing is shown.
        If InitReport({"87_PayrollTrans"}, False, True, "", "") Then

            ' Init completed OK

            Dim RT As DataTable = GetReportDataTable("87_PayrollTrans")

            ' The join returns one row per payroll item and repeats the payment and employee
            ' columns, so a payment with three items comes back three times; ordering by PToDate
            ' makes new report rows appear in pay period order.
            If MySQLQuickQuery("Select Payments.*,Employees.*,Deduction,PayrollItems.PayTypeID,PayrollItems.Total FROM ((Payments INNER JOIN Employees ON Payments.EmployeeID = Employees.EmployeeID) INNER JOIN PayrollItems ON Payments.PaymentID = PayrollItems.PaymentID) INNER JOIN PayTypes ON PayrollItems.PayTypeID = PayTypes.PayTypeID WHERE PaymentDate >= " & ReportSD & " AND PaymentDate <= " & ReportED & ExtraFlds & " ORDER BY PToDate", DT, False) Then

                For Ctr = 0 To DT.Rows.Count - 1
                    PR = DT.Rows(Ctr)
                    ' Employee selection is applied here in code rather than in the SQL.
                    If HaveSelectedEmployee(PR("EmployeeID")) Then
                        ' Reuses the report row already made for this payment, so only the first
                        ' item of each payment fills the header columns; later items only add to
                        ' the totals.
                        Row = FindDataRow(RT, "PaymentID", PR("PaymentID"), "", Nothing, "", Nothing, "", Nothing)
                        If Row Is Nothing Then
                            Row = RT.NewRow
                            Row("PaymentID") = PR("PaymentID")
                            ' GetEmployeeDetails is given the joined row, which carries the
                            ' Employees columns.
                            Row("Employee") = GetEmployeeDetails(PR, False)
                            Row("PFrom") = GetDateStringFromMyDate(PR("PFromDate"))
                            Row("PTo") = GetDateStringFromMyDate(PR("PToDate"))
                            Row("Gross") = PR("Gross")
                            Row("Tax") = PR("Tax")
                            Row("Net") = PR("PaymentAmount")
                            Row("Super") = PR("Super")
                            RT.Rows.Add(Row)
                        End If
                        ' OType names the report column to add to; it stays empty for pay types
                        ' not listed, and those items are dropped from the report.
                        OType = ""
                        ' Deductions and earnings are mapped separately, so a PayTypeID is only
                        ' classified within its own branch.
                        If PR("Deduction") Then
                            Select Case PR("PayTypeID")
                                Case 24
                                    ' Type 24 counts as voluntary super only when the employee is
                                    ' not on salary sacrifice; otherwise the item is left out.
                                    If GetBoolean(PR("SalarySacrifice")) = False Then OType = "VSuper"
                                Case 25
                                    OType = "Loans"
                                Case 26, 27
                                    OType = "ChildOther"
                            End Select
                        Else
                            Select Case PR("PayTypeID")
                                Case 1, 2, 3, 4
                                    OType = "Base"
                                Case 5, 6
                                    OType = "CommBonus"
                                Case 12
                                    OType = "Tool"
                                Case 14
                                    OType = "Zone"
                                Case 11
                                    OType = "Sick"
                                Case 21
                                    OType = "Holiday"
                                Case 28
                                    OType = "RDO"
                                Case 29
                                    OType = "LSL"
                                Case 9, 15, 16, 17, 18, 19, 20 ' All OTs
                                    OType = "OT"
                                Case 10
                                    OType = "LLoad"
                                Case 13
                                    OType = "Other"
                            End Select
                        End If
                        If OType <> "" Then
                            ' A new row's amount columns start as DBNull, so the first item for a
                            ' column sets it to zero before adding; e.g. items of types 9 and 15
                            ' with totals 50 and 30 give OT = 80.
                            If IsDBNull(Row(OType)) Then Row(OType) = 0
                            Row(OType) += PR("Total")
                        End If
                    End If
                Next

            End If

            ' Frees the query table whether or not the query succeeded, before the report is
            ' written out.
            CleanupDT(DT)

            ' Output report

            UpdateReportDatabases()
            ShowReport(Nothing, False)

        End If

    End Sub

    ''' <summary>
    ''' Lists each selected employee's sick, holiday, long service and RDO movements for payments
    ''' inside the period, preceded by an Opening row derived from the balances stored on the
    ''' employee.
    ''' </summary>
    Public Sub DoSickHolidayReport(ByVal Phase As Integer)

        Dim PDT As DataTable
        Dim SDT As DataTable
        Dim Ctr As Integer
        Dim PR As DataRow
        Dim RR As DataRow
        Dim Row As DataRow

        Dim ExtraFlds As String

        Dim EmpDetails As String
        Dim EmpDH As String
        Dim EmpCPH As Decimal

        Dim SPlus As Double
        Dim HPlus As Double
        Dim SMinus As Double
        Dim HMinus As Double
        Dim LPlus As Double
        Dim RPlus As Double
        Dim LMinus As Double
        Dim RMinus As Double

        Dim SickDays, HolDays, LSLDays, RDODays As Double
        Dim SickOpen, HolOpen, LSLOpen, RDOOpen As Double
        Dim SickPlusFY, HolPlusFY, LSLPlusFY, RDOPlusFY As Double ' Acc - Paid before start of period
        Dim SickPlusPeriod, HolPlusPeriod, LSLPlusPeriod, RDOPlusPeriod As Double ' Acc - Paid after end of period
        Dim SickMinusPeriod, HolMinusPeriod, LSLMinusPeriod, RDOMinusPeriod As Double ' Acc - Paid within period

        If Phase = 1 Then
            GetReportCriteria(New List(Of String)({"DateRange", "Employees"}))
            Exit Sub
        End If

        ' Do report

        PDT = Nothing
        SDT = Nothing

        ExtraFlds = ""
        If HaveReportCriteria("EmployeesHidden") = False Then
            ' Unlike the payroll report, this clause opens with WHERE because it is the only
            ' condition on the employee query.
            ExtraFlds = " WHERE Employees.Hidden = False"
        End If

        If InitReport({"88_SickHoliday"}, False, True, "", "") Then

            ' Init completed OK

            Dim RT As DataTable = GetReportDataTable("88_SickHoliday")

            If MySQLQuickQuery("Select * from Employees" & ExtraFlds, PDT, False) Then

                ' Scan employees

                For Ctr = 0 To PDT.Rows.Count - 1
                    RR = PDT.Rows(Ctr)
                    ' Same in-code employee selection as the payroll report.
                    If HaveSelectedEmployee(RR("EmployeeID")) Then
                        EmpDetails = GetEmployeeDetails(RR, False)
                        EmpDH = RR("DH")
                        EmpCPH = RR("CostPerHour")
                        SPlus = 0
                        HPlus = 0
                        SMinus = 0
                        HMinus = 0
                        LPlus = 0
                        RPlus = 0
                        LMinus = 0
                        RMinus = 0

                        ' These four day counts are used as the employee's balance now; the sums
                        ' below work backwards from them.
                        SickDays = RR("SickDays")
                        HolDays = RR("HolDays")
                        LSLDays = RR("LSLDays")
                        RDODays = RR("RDODays")

                        ' Find accrued/paid before start of period

                        If MySQLQuickQuery("Select Sum(HolAcc) as `HA`,Sum(SickAcc) AS `SA`,Sum(HolPaid) AS `HP`,Sum(SickPaid) AS `SP`,Sum(LSLAcc) as `LA`,Sum(RDOAcc) AS `RA`,Sum(LSLPaid) AS `LP`,Sum(RDOPaid) AS `RP` FROM Payments WHERE EmployeeID = " & RR("EmployeeID") & " AND PFromDate < " & ReportSD, SDT, False) Then

                            ' An aggregate query with no GROUP BY returns one row even when no
                            ' payments match, so row 0 is read directly; each value is net
                            ' accrual, accrued minus paid.
                            PR = SDT.Rows(0)

                            SickPlusFY = GetDouble(PR("SA")) - GetDouble(PR("SP"))
                            HolPlusFY = GetDouble(PR("HA")) - GetDouble(PR("HP"))
                            LSLPlusFY = GetDouble(PR("LA")) - GetDouble(PR("LP"))
                            RDOPlusFY = GetDouble(PR("RA")) - GetDouble(PR("RP"))

                        End If

                        CleanupDT(SDT)

                        ' Find accrued/paid after end of period

                        If MySQLQuickQuery("Select Sum(HolAcc) as `HA`,Sum(SickAcc) AS `SA`,Sum(HolPaid) AS `HP`,Sum(SickPaid) AS `SP`,Sum(LSLAcc) as `LA`,Sum(RDOAcc) AS `RA`,Sum(LSLPaid) AS `LP`,Sum(RDOPaid) AS `RP` FROM Payments WHERE EmployeeID = " & RR("EmployeeID") & " AND PFromDate >= " & ReportSD & " AND PToDate > " & ReportED, SDT, False) Then

                            ' These payments start in the period but end after ReportED. A payment
                            ' starting on or after ReportSD lands here or in the within-period sum
                            ' depending on its PToDate, and one starting earlier went into the
                            ' first sum, so no payment is counted twice.
                            PR = SDT.Rows(0)

                            SickPlusPeriod = GetDouble(PR("SA")) - GetDouble(PR("SP"))
                            HolPlusPeriod = GetDouble(PR("HA")) - GetDouble(PR("HP"))
                            LSLPlusPeriod = GetDouble(PR("LA")) - GetDouble(PR("LP"))
                            RDOPlusPeriod = GetDouble(PR("RA")) - GetDouble(PR("RP"))

                        End If

                        CleanupDT(SDT)

                        ' Now find all activity within the period

                        If MySQLQuickQuery("Select Sum(HolAcc) as `HA`,Sum(SickAcc) AS `SA`,Sum(HolPaid) AS `HP`,Sum(SickPaid) AS `SP`,Sum(LSLAcc) as `LA`,Sum(RDOAcc) AS `RA`,Sum(LSLPaid) AS `LP`,Sum(RDOPaid) AS `RP` FROM Payments WHERE EmployeeID = " & RR("EmployeeID") & " AND PFromDate >= " & ReportSD & " AND PToDate <= " & ReportED, SDT, False) Then

                            PR = SDT.Rows(0)

                            SickMinusPeriod = GetDouble(PR("SA")) - GetDouble(PR("SP"))
                            HolMinusPeriod = GetDouble(PR("HA")) - GetDouble(PR("HP"))
                            LSLMinusPeriod = GetDouble(PR("LA")) - GetDouble(PR("LP"))
                            RDOMinusPeriod = GetDouble(PR("RA")) - GetDouble(PR("RP"))

                        End If

                        CleanupDT(SDT)

                        ' Balance before all transactions

                        SickOpen = SickDays - (SickPlusFY + SickMinusPeriod + SickPlusPeriod)
                        ' Subtracting the net accrual of all three groups gives the balance before
                        ' any payment on file.
                        HolOpen = HolDays - (HolPlusFY + HolMinusPeriod + HolPlusPeriod)
                        LSLOpen = LSLDays - (LSLPlusFY + LSLMinusPeriod + LSLPlusPeriod)
                        RDOOpen = RDODays - (RDOPlusFY + RDOMinusPeriod + RDOPlusPeriod)

                        ' Balance at start of period

                        SPlus = SickPlusFY + SickOpen
                        ' SPlus works out to SickDays less the within-period and after-period net
                        ' accruals; e.g. SickDays 10, before 4, within 2, after 1 gives SickOpen 3
                        ' and SPlus 7. A negative start balance moves to the Minus column as a
                        ' positive amount, so -3 becomes SickMinus 3 and SickPlus 0.
                        If SPlus < 0 Then
                            SMinus = -SPlus
                            SPlus = 0
                        End If
                        HPlus = HolPlusFY + HolOpen
                        If HPlus < 0 Then
                            HMinus = -HPlus
                            HPlus = 0
                        End If
                        LPlus = LSLPlusFY + LSLOpen
                        If LPlus < 0 Then
                            LMinus = -LPlus
                            LPlus = 0
                        End If
                        RPlus = RDOPlusFY + RDOOpen
                        If RPlus < 0 Then
                            RMinus = -RPlus
                            RPlus = 0
                        End If

                        ' An Opening row is written only when some start value is non-zero; an
                        ' employee with all eight at zero gets no Opening row but can still get
                        ' period rows below.
                        If SPlus <> 0 Or SMinus <> 0 Or HPlus <> 0 Or HMinus <> 0 Or LPlus <> 0 Or RPlus <> 0 Or LMinus <> 0 Or RMinus <> 0 Then

                            Row = RT.NewRow
                            Row("PaymentID") = -RR("EmployeeID") ' - ve so as not to clash with real IDs
                            ' Period rows store PToDate in Order, so the -1 keeps this row
                            ' distinct from them.
                            Row("Order") = -1 ' Work out Sort afterwards
                            Row("Employee") = EmpDetails
                            Row("DH") = EmpDH
                            Row("CPH") = EmpCPH
                            Row("PFrom") = ""
                            ' PTo carries the Opening label because this row has no pay dates.
                            Row("PTo") = "Opening"
                            Row("SickPlus") = SPlus
                            Row("HolPlus") = HPlus
                            Row("SickMinus") = SMinus
                            Row("HolMinus") = HMinus
                            Row("LSLPlus") = LPlus
                            Row("RDOPlus") = RPlus
                            Row("LSLMinus") = LMinus
                            Row("RDOMinus") = RMinus
                            RT.Rows.Add(Row)

                        End If

                        ' Only payments wholly inside the period that accrued or paid some leave
                        ' are listed. Payments ending after ReportED get no row here, though they
                        ' were backed out of the opening balance.
                        If MySQLQuickQuery("Select * from Payments WHERE EmployeeID = " & RR("EmployeeID") & " AND (HolAcc <> 0 OR HolPaid <> 0 OR SickAcc <> 0 OR SickPaid <> 0 OR RDOAcc <> 0 OR RDOPaid <> 0 OR LSLAcc <> 0 OR LSLPaid <> 0) AND PFromDate >= " & ReportSD & " AND PToDate <= " & ReportED, SDT, False) Then ' for accrued

                            ' Uses its own counter because Ctr is still driving the employee loop.
                            For Ctr2 As Integer = 0 To SDT.Rows.Count - 1

                                PR = SDT.Rows(Ctr2)
                                Row = RT.NewRow
                                Row("PaymentID") = PR("PaymentID")
                                Row("Order") = PR("PToDate")
                                Row("Employee") = EmpDetails
                                Row("DH") = EmpDH
                                Row("CPH") = EmpCPH
                                Row("PFrom") = GetDateStringFromMyDate(PR("PFromDate"))
                                Row("PTo") = GetDateStringFromMyDate(PR("PToDate"))
                                ' Period rows show raw amounts: Plus columns take accruals and
                                ' Minus columns take payments, unlike the netted Opening row.
                                Row("SickPlus") = PR("SickAcc")
                                Row("HolPlus") = PR("HolAcc")
                                Row("SickMinus") = PR("SickPaid")
                                Row("HolMinus") = PR("HolPaid")
                                Row("LSLPlus") = PR("LSLAcc")
                                Row("RDOPlus") = PR("RDOAcc")
                                Row("LSLMinus") = PR("LSLPaid")
                                Row("RDOMinus") = PR("RDOPaid")
                                RT.Rows.Add(Row)

                            Next
                        End If
                        ' SDT is reused by every query for this employee, so it is cleaned after
                        ' each one.
                        CleanupDT(SDT)
                    End If
                Next
            End If

            ' Runs even when the employee query failed, and the report is still shown.
            CleanupDT(PDT)

            ' Output report

            UpdateReportDatabases()
            ShowReport(Nothing, False)

        End If

    End Sub

    ''' <summary>
    ''' Lists every client that is neither hidden nor a system record and whose category is
    ''' selected, grouping rows by category name.
    ''' </summary>
    Public Sub DoClientList(ByVal Phase As Integer)

        Dim DT As DataTable
        Dim Ctr As Integer
        Dim CR As DataRow
        Dim Row As DataRow

        Dim Opt As New ReportModule.ReportOptionsType
        Dim CName As String

        If Phase = 1 Then
            GetReportCriteria(New List(Of String)({"ClientCats"}))
            Exit Sub
        End If

        ' Do report

        DT = Nothing

        If InitReport({"90_ClientList"}, False, True, "", "") Then

            Dim RT As DataTable = GetReportDataTable("90_ClientList")

            ' The left join keeps clients that have no category, so they can still reach the
            ' category check.
            If MySQLQuickQuery("Select * from Clients LEFT JOIN ClientCats ON Clients.ClientCatID = ClientCats.ClientCatID WHERE Hidden = False AND System = False", DT, False) Then

                For Ctr = 0 To DT.Rows.Count - 1
                    CR = DT.Rows(Ctr)
                    If HaveSelectedClientCat(CR("ClientCatID")) Then
                        Row = RT.NewRow
                        ' Concatenating onto an empty string gives a missing category from the
                        ' left join an empty name, which then becomes (no category).
                        CName = "" & CR("Category")
                        If CName = "" Then CName = "(no category)"
                        Row("Group") = CName
                        Row("Client") = GetClientDetails(CR, False, False, 0, True, False)
                        ' Address parts are joined with single spaces, so a blank part leaves a
                        ' double space.
                        Row("Address") = CR("Address") & " " & CR("Suburb") & " " & CR("State") & " " & CR("PostCode")
                        Row("HomePhone") = CR("HomePhone")
                        Row("WorkPhone") = CR("WorkPhone")
                        Row("Mobile") = CR("Mobile")
                        Row("Email") = CR("Email")
                        RT.Rows.Add(Row)
                    End If
                Next

            End If

            CleanupDT(DT)

            ' Output report

            UpdateReportDatabases()

            ' Blank out any descriptions
            Opt.BlankDesc = True
            ' Only this report passes options to ShowReport; the other two pass Nothing.
            ShowReport(Opt, False)

        End If

    End Sub


#End Region

End Module
