' Builds three reports: one employee's details, a PAYG payment summary statement that totals tax
' and gross across employees, and a vehicle service detail list. Each public sub is called in two
' phases. Phase 1 only asks GetReportCriteria for the criteria it needs and returns. Any other
' phase reads the chosen selections (SelectedEmpIDs, ReportSD, ReportED) and calls InitReport
' before GetReportDataTable. It then fills that table from MySQLQuickQuery results and adds its
' rows before UpdateReportDatabases and ShowReport.
Imports Automation.Glob

Partial Module ReportModule

    Public Sub DoEDetailsReport(Phase As Integer)

        If Phase = 1 Then
            GetReportCriteria(New List(Of String) From {"SpecificEmployee"})
            Exit Sub
        End If

        ' Only the first selected employee is reported, so the criteria step must have left at
        ' least one ID selected.
        Dim EmpID As Integer = SelectedEmpIDs(0)
        Dim DT1 As DataTable = Nothing
        Dim DT2 As DataTable = Nothing

        If InitReport({"114_EDetails"}, False, True, "", "") Then
            Dim ReportDT As DataTable = GetReportDataTable("114_EDetails")
            ' Row 0 of the result is the employee's record, and its columns are copied into a
            ' single report row.
            If MySQLQuickQuery("Select * from Employees WHERE EmployeeID = " & EmpID, DT1, False) Then
                Dim DR1 As DataRow = DT1.Rows(0)
                Dim DR As DataRow = ReportDT.NewRow
                ' Each report column is filled from the Employees column of the same name,
                ' compared case-insensitively; report columns with no match are left unset.
                For i = 0 To DR.Table.Columns.Count - 1
                    Dim FN As String = DR.Table.Columns(i).ColumnName
                    Dim FN1 As String = FN
                    Dim FT As String = DR.Table.Columns(i).DataType.Name
                    Dim MX As Integer = DR.Table.Columns(i).MaxLength
                    ' A MaxLength of -1 means the column has no length limit, so 1000 is used as
                    ' the cut-off for string truncation.
                    If MX = -1 Then MX = 1000
                    ' Employees stores these three as ELastName, EFirstName and EGender, so the
                    ' match and the copy use the E-prefixed name.
                    If LCase(FN) = "lastname" Or LCase(FN) = "firstname" Or LCase(FN) = "gender" Then FN1 = "E" & FN

                    Dim FoundField As Boolean = False
                    For ii = 0 To DR1.Table.Columns.Count - 1
                        If LCase(FN1) = LCase(DR1.Table.Columns(ii).ColumnName) Then
                            FoundField = True
                            Exit For
                        End If
                    Next
                    If FoundField Then

                        ' Columns with "Date" in their name, or named DOB, are turned into display
                        ' strings rather than copied raw.
                        If InStr(FN, "Date") <> 0 Or FN = "DOB" Then
                            DR(FN) = GetDateStringFromMyDate(DR1(FN))
                        ElseIf FT = "String" Then
                            ' Strings are cut to the report column's length, e.g. a 60-character
                            ' value in a column with MaxLength 50 keeps its first 50 characters.
                            DR(FN) = Microsoft.VisualBasic.Left(DR1(FN1), MX)
                        Else
                            DR(FN) = DR1(FN1)
                        End If
                    End If
                Next

                ' The four fund columns start empty so the loop below can append to them.
                DR("Super1") = ""
                DR("Super2") = ""
                DR("Super3") = ""
                DR("Super4") = ""

                ' Each fund appends one line to every one of the four columns, so the nth line of
                ' each column belongs to the same fund; two funds give two lines in each.
                If MySQLQuickQuery("Select FundID,Fund,MemberNo,JoinedDate,ABN FROM Funds WHERE EmployeeID = " & EmpID, DT2, False) Then
                    For i = 0 To DT2.Rows.Count - 1
                        Dim DR2 As DataRow = DT2.Rows(i)
                        DR("Super1") = DR("Super1") & DR2("Fund") & vbNewLine
                        DR("Super2") = DR("Super2") & DR2("MemberNo") & vbNewLine
                        DR("Super3") = DR("Super3") & GetDateStringFromMyDate(DR2("JoinedDate")) & vbNewLine
                        DR("Super4") = DR("Super4") & DR2("ABN") & vbNewLine
                    Next
                End If

                ReportDT.Rows.Add(DR)
            End If
            CleanupDT(DT1)

            UpdateReportDatabases()
            ShowReport(New ReportOptionsType With {.BlankDesc = True}, False)
        End If
    End Sub

    ''' <summary>
    ''' Produces a single summary row: site details plus the count of employees paid and their
    ''' summed tax and gross for the date range.
    ''' </summary>
    Public Sub DoPAYGPSS(Phase As Integer)

        If Phase = 1 Then
            GetReportCriteria(New List(Of String) From {"DateRange", "Employees"})
            Exit Sub
        End If

        Dim Cri As String = ""
        ' Hidden employees are left out unless the EmployeesHidden criterion was chosen.
        If HaveReportCriteria("EmployeesHidden") = False Then Cri = " WHERE Employees.Hidden = False"

        Dim DT1 As DataTable = Nothing
        Dim DT2 As DataTable = Nothing

        If InitReport({"115_PAYGPSS"}, False, True, "", "") Then
            Dim ReportDT As DataTable = GetReportDataTable("115_PAYGPSS")
            Dim RepDR As DataRow = ReportDT.NewRow
            RepDR("ABN") = SiteABN
            RepDR("SiteName") = Sitename
            RepDR("SiteAddress") = SiteAddress & vbNewLine & SiteSuburb & " " & SiteState & " " & SitePostCode
            ' YearEnding shows the end date as day, abbreviated month and four-digit year.
            RepDR("YearEnding") = GetDateFromMyDate(ReportED, "").ToString("dd MMM yyyy")
            RepDR("From") = GetDateStringFromMyDate(ReportSD)
            RepDR("To") = GetDateStringFromMyDate(ReportED)

            ' The totals start at zero because the employee loop adds to them with +=.
            RepDR("Number") = 0
            RepDR("TTW") = 0 'amount
            RepDR("Gross") = 0 'amount
            If MySQLQuickQuery("Select * from Employees" & Cri, DT1, False) Then
                For i1 = 0 To DT1.Rows.Count - 1
                    Dim DR1 As DataRow = DT1.Rows(i1)
                    ' Only employees in the current selection contribute to the totals.
                    If HaveSelectedEmployee(DR1("EmployeeID")) Then
                        Dim Tax As Decimal = 0
                        Dim Gross As Decimal = 0

                        ' The range check includes both ends, and ReportSD and ReportED go into
                        ' the SQL as their stored values. Sums come back as DBNull when the
                        ' employee has no payments, and Tax and Gross then stay 0.
                        If MySQLQuickQuery("Select Sum(Gross) AS `SGross`, Sum(Tax) AS `STax`, Sum(Super) AS `SSuper` from Payments WHERE EmployeeID = " & DR1("EmployeeID") & " AND PaymentDate >= " & ReportSD & " AND PaymentDate <= " & ReportED, DT2, False) Then
                            Dim DR2 As DataRow = DT2.Rows(0)
                            If Not IsDBNull(DR2("STax")) Then
                                Tax = DR2("STax")
                            End If
                            If Not IsDBNull(DR2("SGross")) Then
                                Gross = DR2("SGross")
                            End If
                        End If

                        ' DT2 is reused for the per-pay-type allowance totals, one row per
                        ' PayTypeID found.
                        If MySQLQuickQuery("Select PayTypeID,Sum(Total) AS `Allow` FROM Payments INNER JOIN PayrollItems ON Payments.PaymentID = PayrollItems.PaymentID WHERE (PayTypeID = 12 OR PayTypeID = 13 OR PayTypeID = 14 OR PayTypeID = 30 OR PayTypeID = 42 OR PayTypeID = 24) AND EmployeeID = " & DR1("EmployeeID") & " AND PaymentDate >= " & ReportSD & " AND PaymentDate <= " & ReportED & " GROUP BY PayTypeID", DT2, False) Then
                            For i2 = 0 To DT2.Rows.Count - 1
                                Dim DR2 As DataRow = DT2.Rows(i2)
                                If Not IsDBNull(DR2("Allow")) Then
                                    ' Allowances of types 12, 13, 14, 30 and 42 are taken off
                                    ' gross unless the matching GrossInc flag is True, e.g. gross
                                    ' 1000 with a type 12 total of 150 and GrossInc12 False gives
                                    ' 850. Type 24 is taken off only for employees marked
                                    ' SalarySacrifice.
                                    Select Case DR2("PayTypeID")
                                        Case 12
                                            If GrossInc12 = False Then Gross -= DR2("Allow")
                                        Case 13
                                            If GrossInc13 = False Then Gross -= DR2("Allow")
                                        Case 14
                                            If GrossInc14 = False Then Gross -= DR2("Allow")
                                        Case 30
                                            If GrossInc30 = False Then Gross -= DR2("Allow")
                                        Case 42
                                            If GrossInc42 = False Then Gross -= DR2("Allow")
                                        Case 24
                                            If GetBoolean(DR1("SalarySacrifice")) = True Then Gross -= DR2("Allow")
                                    End Select
                                End If
                            Next
                        End If

                        ' An employee counts towards Number only when gross or tax is non-zero
                        ' after the deductions.
                        If Gross <> 0 Or Tax <> 0 Then
                            RepDR("Number") += 1
                            RepDR("TTW") += Tax 'amount
                            RepDR("Gross") += Gross 'amount
                        End If
                    End If
                Next
            End If
            CleanupDT(DT1)

            ' The summary row is added even when no employee qualified, and its totals then show
            ' zero.
            ReportDT.Rows.Add(RepDR)

            UpdateReportDatabases()
            ShowReport(Nothing, False)
        End If
    End Sub

    ''' <summary>
    ''' Lists closed non-Rebuild jobs in the date range, with one report row for each job and
    ''' service pair. That row holds the pair's parts total, labour amount and hours.
    ''' </summary>
    Public Sub DoVehicleServiceDetailReport(Phase As Integer)

        If Phase = 1 Then
            GetReportCriteria(New List(Of String) From {"DateRange"})
            Exit Sub
        End If
        Dim DT As DataTable = Nothing

        If InitReport({"116_ServiceDetail"}, False, True, "", "") Then
            Dim ReportDT As DataTable = GetReportDataTable("116_ServiceDetail")
            If MySQLQuickQuery("Select Jobs.JobID,ClosedDate,Services.ServiceID,Service,Code,ClientCompany,Gender,FirstName,Registration,Make,Model,VehicleOdo,JobItems.PartID,JobItems.TotalEx,ServiceAmt,JobItems.UnitPrice FROM (((Jobs INNER JOIN JobItems ON Jobs.JobID = JobItems.JobID) INNER JOIN Services ON JobItems.ServiceID = Services.ServiceID) INNER JOIN Clients ON Jobs.ClientID = Clients.ClientID) INNER JOIN Vehicles ON Jobs.VehicleID = Vehicles.VehicleID WHERE JobType <> 'Rebuild' AND ClosedDate >= " & ReportSD & " AND ClosedDate <= " & ReportED, DT, False) Then
                For i = 0 To DT.Rows.Count - 1
                    Dim DR As DataRow = DT.Rows(i)
                    ' The report rows already added are searched for the same JobID and ServiceID,
                    ' so several job items for one service merge into one row.
                    Dim RepDR As DataRow = FindDataRow(ReportDT, "JobID", DR("JobID"), "ServiceID", DR("ServiceID"), "", Nothing, "", Nothing)
                    If RepDR Is Nothing Then
                        RepDR = ReportDT.NewRow
                        ' JobClosedID joins the closed date and the job ID with a dash.
                        RepDR("JobClosedID") = DR("ClosedDate") & "-" & DR("JobID")
                        RepDR("JobID") = DR("JobID")
                        RepDR("JobDate") = GetDateStringFromMyDate(DR("ClosedDate"))
                        RepDR("ServiceID") = DR("ServiceID")
                        RepDR("Service") = DR("Service")
                        RepDR("Code") = DR("Code")
                        RepDR("Client") = GetClientDetails(DR, False, False, 0, False, False)
                        RepDR("Rego") = DR("Registration")
                        RepDR("Make") = DR("Make")
                        RepDR("Model") = DR("Model")
                        RepDR("Odo") = Format(DR("VehicleOdo"), "###,###")
                        RepDR("Parts") = 0
                        RepDR("Labour") = 0
                        RepDR("Hours") = 0
                        ' The new row is added at once so later items of the same job and service
                        ' find it through FindDataRow.
                        ReportDT.Rows.Add(RepDR)
                    End If

                    ' An item without a valid PartID is treated as labour: Labour takes
                    ' ServiceAmt, and Hours is ServiceAmt divided by UnitPrice, e.g. 300 / 100
                    ' gives 3. A zero UnitPrice gives 0 hours, which avoids dividing by zero.
                    If Not ValidID(DR("PartID")) Then

                        RepDR("Labour") = DR("ServiceAmt")
                        If DR("UnitPrice") = 0 Then
                            RepDR("Hours") = 0
                        Else
                            RepDR("Hours") = DR("ServiceAmt") / DR("UnitPrice")
                        End If
                    Else
                        ' Part items add their ex-tax total to the row's running Parts figure.
                        RepDR("Parts") += DR("TotalEx")
                    End If
                Next
            End If
            CleanupDT(DT)

            UpdateReportDatabases()
            ShowReport(Nothing, False)

        End If
    End Sub


End Module
