' Builds five labour reports: hours per job and employee, an incentive list for one employee,
' charged versus actual and clocked hours per job and technician, labour totals per technician and
' closing date, and services done for one client. Each procedure works in two phases: Phase 1 only
' requests the criteria it needs and returns, and any other phase builds the report. The build
' initialises the report table, fills it from SQL queries using the chosen range (ReportSD,
' ReportED) and options, then calls UpdateReportDatabases and ShowReport in that order. Where
' several queries feed one output row, FindDataRow locates the existing row by key so later passes
' add into it.
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports System.Runtime.CompilerServices
Imports System.Text.RegularExpressions
Imports Stimulsoft.Report
Imports Stimulsoft.Report.Dictionary
Imports System.Net.Mail

Partial Module ReportModule

    ''' <summary>
    ''' Produces one output row per job and employee, keyed by InvNo (JobID) and TechID. It combines
    ''' labour allocation totals, clocked time and the job's estimate.
    ''' </summary>
    Public Sub DoHoursJobReport(Phase As Integer)

        ' Phase 1 only collects the date range and job filter; the report is built on a later
        ' call.
        If Phase = 1 Then
            GetReportCriteria(New List(Of String) From {"DateRange", "Jobs"})
            Exit Sub
        End If

        Dim SQLstring As String = ""
        Dim Restrict As String
        Dim ResCnt As Integer
        Dim JobID As Integer
        Dim dt As DataTable = Nothing
        Dim dt2 As DataTable = Nothing
        Dim drow As DataRow
        Dim d2row As DataRow
        Dim [cdate] As String
        Dim eDate As String
        Dim JIDs As List(Of Integer)

        If Not InitReport({"36_TotalHours"}, False, True, "", "") Then Exit Sub

        Dim EntDT As DataTable = GetReportDataTable("36_TotalHours")

        Restrict = ""

        ' The job filter picks which jobs count, comparing stored date numbers directly with
        ' ReportSD and ReportED. For example, JobsOpen keeps jobs opened on or before the end date
        ' whose ClosedDate is still 0. JobsAll adds jobs closed inside the range.
        If HaveReportCriteria("JobsAll") Then
            Restrict = "((OpenedDate <= " & ReportED & " AND ClosedDate = 0) OR (ClosedDate >= " & ReportSD & " AND ClosedDate <= " & ReportED & "))"
        ElseIf HaveReportCriteria("JobsOpen") Then
            Restrict = "(OpenedDate <= " & ReportED & " AND ClosedDate = 0)"
        ElseIf HaveReportCriteria("JobsClosed") Then
            Restrict = "(ClosedDate >= " & ReportSD & " AND ClosedDate <= " & ReportED & ")"
        End If

        [cdate] = GetDateFromMyDate(ReportSD, "").ToString("\'yyyy-MM-dd HH:mm:ss\'")
        eDate = DateAdd("d", 1, GetDateFromMyDate(ReportED, "")).ToString("\'yyyy-MM-dd HH:mm:ss\'")

        ' JIDs records jobs whose estimate has already been loaded. Only the first output row
        ' created for a job carries the summed estimate, and later employee rows for that job keep
        ' 0, so the job's estimate appears once in any total.
        JIDs = New List(Of Integer)
        ' Pass 1 reads labour allocations (charged, actual, worth) and pass 2 reads clock records
        ' (clocked time). Both passes use the same key, so clock time lands on the row pass 1
        ' created. A job and employee seen only in pass 2 gets a fresh row with zero labour
        ' figures.
        For j = 1 To 2

            If j = 1 Then
                SQLstring = "Select Jobs.JobID,Jobs.JobType,Jobs.OpenedDate,Jobs.ClosedDate,Clients.ClientCompany,Clients.FirstName,Clients.Gender,Vehicles.Registration," &
                            "Employees.EmployeeID,Employees.EFirstName,Employees.ELastName,Charged,Actual,Worth " &
                            "FROM (((Jobs INNER JOIN LabourAllocations ON LabourAllocations.JobID = Jobs.JobID) " &
                            "INNER JOIN Employees ON LabourAllocations.EmployeeID = Employees.EmployeeID) " &
                            "LEFT JOIN Clients ON Jobs.ClientID = Clients.ClientID) " &
                            "LEFT JOIN Vehicles ON Jobs.VehicleID = Vehicles.VehicleID " &
                            "WHERE " & Restrict
            Else
                SQLstring = "Select Jobs.JobID,Jobs.JobType,Jobs.OpenedDate,Jobs.ClosedDate,Clients.ClientCompany,Clients.FirstName,Clients.Gender,Vehicles.Registration," &
                            "Employees.EmployeeID,Employees.EFirstName,Employees.ELastName,Clocks.ClockOn,Clocks.ClockOff,Clocks.CalcTime FROM (((Clocks INNER JOIN Jobs ON Clocks.JobID = Jobs.JobID) " &
                            "INNER JOIN Employees ON Clocks.EmployeeID = Employees.EmployeeID) " &
                            "LEFT JOIN Clients ON Jobs.ClientID = Clients.ClientID) " &
                            "LEFT JOIN Vehicles ON Jobs.VehicleID = Vehicles.VehicleID " &
                            "WHERE " & Restrict
            End If

            If MySQLQuickQuery(SQLstring, dt, False) Then
                ResCnt = dt.Rows.Count - 1
                For i = 0 To ResCnt

                    drow = dt.Rows(i)

                    ' Looks up an existing output row for this job and employee so repeated source
                    ' rows merge instead of duplicating.
                    d2row = FindDataRow(EntDT, "InvNo", drow("JobID"), "TechID", drow("EmployeeID"), "", Nothing, "", Nothing)
                    If d2row Is Nothing Then
                        d2row = EntDT.NewRow
                        JobID = drow("JobID")
                        d2row("InvNo") = JobID
                        d2row("TechID") = drow("EmployeeID")
                        ' A ClosedDate of 0 marks a job still open, shown as "Open" instead of a
                        ' date.
                        If drow("ClosedDate") = 0 Then
                            d2row("TheDate") = "Open"
                        Else
                            d2row("TheDate") = GetDateStringFromMyDate(drow("ClosedDate"))
                        End If
                        If drow("JobType") = "Rebuild" Then
                            d2row("Client") = "Rebuild"
                        Else
                            ' Rebuild jobs show the fixed text "Rebuild"; other jobs take their
                            ' client text from the joined client columns.
                            d2row("Client") = GetClientDetails(drow, False, False, 0, False, False)
                        End If
                        d2row("Rego") = "" & drow("Registration")
                        d2row("Technician") = GetEmployeeDetails(drow, False)
                        ' Every numeric column starts at 0 so the += additions below never meet a
                        ' null.
                        d2row("Estimated") = 0
                        If Not JIDs.Contains(JobID) Then
                            ' Sums the Est column over the job's items with PartID = 0.
                            SQLstring = "Select Sum(Est) AS `SumEst` FROM JobItems WHERE JobID = " & drow("JobID") & " AND PartID = 0"
                            If MySQLQuickQuery(SQLstring, dt2, False) Then
                                ' Sum gives NULL when the job has no matching items, so Estimated
                                ' then stays 0.
                                If Not IsDBNull(dt2.Rows(0)("SumEst")) Then d2row("Estimated") = 0 + dt2.Rows(0)("SumEst")
                            End If
                            CleanupDT(dt2)
                            JIDs.Add(JobID)
                        End If
                        d2row("Charged") = 0
                        d2row("Actual") = 0
                        d2row("Worth") = 0
                        d2row("Clocked") = 0
                        EntDT.Rows.Add(d2row)
                    End If

                    ' A new row needs this step too, because pass 1 or pass 2 may create it before
                    ' adding the first source row's figures.
                    Select Case j
                        Case 1
                            d2row("Charged") += drow("Charged")
                            d2row("Actual") += drow("Actual")
                            d2row("Worth") += drow("Worth")

                        Case 2
                            Dim mins As Double = 0
                            ' For a clock still running (no ClockOff), whole minutes from ClockOn
                            ' until now are divided by 60. Clocked on 90 minutes ago gives 1.5. A
                            ' finished clock uses CalcTime divided by 60. Despite its name, mins
                            ' holds the divided value.
                            If IsDBNull(drow("ClockOff")) Then
                                mins = DateDiff("n", CDate(drow("ClockOn")), Now) / 60
                            Else
                                mins = drow("CalcTime") / 60
                            End If
                            d2row("Clocked") += mins

                    End Select

                Next
            End If

            CleanupDT(dt)

        Next

        UpdateReportDatabases()
        ShowReport(Nothing, False)

    End Sub

    ''' <summary>
    ''' Lists every labour allocation of one employee as its own row, with no merging. Each row
    ''' carries the chosen incentive point and value for the report to use.
    ''' </summary>
    Public Sub DoIncentiveReport(Phase As Integer)

        Dim Tech As String
        Dim EmpID As Integer
        Dim PointVal As Double
        Dim IValue As Decimal
        Dim hA As Boolean
        Dim hC As Boolean
        Dim SQLstring As String
        Dim dt As DataTable = Nothing
        Dim ResCnt As Integer
        Dim d2row As DataRow
        Dim d3row As DataRow
        Dim Thedetails As String

        If Phase = 1 Then
            GetReportCriteria(New List(Of String) From {"SpecificEmployee", "DateRange", "Hours", "Incentive"})
            Exit Sub
        End If

        If Not InitReport({"37_Incentive"}, False, True, "", "") Then Exit Sub

        Dim EntDT As DataTable = GetReportDataTable("37_Incentive")

        ' Only the first selected employee is reported; the criteria screen asks for a specific
        ' employee.
        EmpID = SelectedEmpIDs(0)
        Tech = GetEmployeeName(EmpID)
        ' The incentive point and value are read once and copied unchanged into every row.
        PointVal = GetDouble(GetSpecialReportCriteria("IncentivePoint"))
        IValue = GetCurrency(GetSpecialReportCriteria("IncentiveValue"))
        hA = HaveReportCriteria("HoursActual")
        hC = HaveReportCriteria("HoursCharged")

        ' Unlike the job filter used elsewhere, open jobs are included here whatever their
        ' OpenedDate. Closed jobs must fall inside the report range.
        SQLstring = "Select ClosedDate,Jobs.JobID,JobType,Clients.*,Employees.*,Registration,Charged,Actual,Worth " &
                    "FROM (((Jobs INNER JOIN LabourAllocations ON LabourAllocations.JobID = Jobs.JobID) " &
                    "INNER JOIN Employees ON LabourAllocations.EmployeeID = Employees.EmployeeID) " &
                    "LEFT JOIN Clients ON Jobs.ClientID = Clients.ClientID) " &
                    "LEFT JOIN Vehicles ON Jobs.VehicleID = Vehicles.VehicleID WHERE (ClosedDate = 0 " &
                    "OR (ClosedDate >= " & ReportSD & " AND ClosedDate <= " & ReportED & ")) " &
                    "AND LabourAllocations.EmployeeID = " & EmpID
        If MySQLQuickQuery(SQLstring, dt, False) Then

            ResCnt = dt.Rows.Count - 1
            For i = 0 To ResCnt

                d2row = dt.Rows(i)
                d3row = EntDT.NewRow

                If d2row("ClosedDate") = 0 Then
                    d3row("TheDate") = "Open"
                Else
                    d3row("TheDate") = GetDateStringFromMyDate(d2row("ClosedDate"))
                End If
                d3row("InvNo") = d2row("JobID")
                If d2row("JobType") = "Rebuild" Then
                    d3row("Client") = "Rebuild"
                Else
                    d3row("Client") = GetClientDetails(d2row, False, False, 0, False, False)
                End If
                ' Concatenating with "" turns a null registration into an empty string before it
                ' is cut to 20 characters.
                d3row("Rego") = Left("" & d2row("Registration"), 20)
                d3row("Technician") = Tech
                ' HoursCharged takes precedence. Actual hours are used otherwise, including when
                ' neither option is set.
                If hC Then
                    d3row("Hours") = d2row("Charged")
                Else
                    d3row("Hours") = d2row("Actual")
                End If
                d3row("Worth") = d2row("Worth")
                d3row("IPoint") = PointVal
                d3row("IValue") = IValue
                EntDT.Rows.Add(d3row)

            Next
        End If
        CleanupDT(dt)

        UpdateReportDatabases()

        Thedetails = ""
        ' Builds the report heading. With only HoursCharged set it reads "Charged hours for
        ' <technician> - <period>".
        If hA Then Thedetails = Thedetails & "Actual"
        If hC Then Thedetails = Thedetails & "Charged"
        Thedetails += " hours for " & Tech & " - " & GetReportPeriod(False)

        ShowReport(New ReportOptionsType With {.NewDescription = Thedetails}, False)

    End Sub

    ''' <summary>
    ''' Like the hours-per-job report, this builds one row per job and technician, keyed by InvNo
    ''' and TechID. It omits estimates and worth and adds make/model and allocated time from
    ''' TechTime2, and only selected technicians are kept.
    ''' </summary>
    Public Sub DoHoursTechnicianReport(Phase As Integer)
        Dim SQLstring As String = ""
        Dim dt As DataTable = Nothing
        Dim d2row As DataRow
        Dim Restrict As String
        Dim [cdate] As String
        Dim edate As String
        Dim ResCnt As Integer
        Dim rshow As Boolean

        If Phase = 1 Then
            GetReportCriteria(New List(Of String) From {"DateRange", "Jobs", "Technicians"})
            Exit Sub
        End If

        If Not InitReport({"38_ChargedActual"}, False, True, "", "") Then Exit Sub

        Dim EntDT As DataTable = GetReportDataTable("38_ChargedActual")

        Restrict = ""

        If HaveReportCriteria("JobsAll") Then
            Restrict = "((OpenedDate <= " & ReportED & " AND ClosedDate = 0) OR (ClosedDate >= " & ReportSD & " AND ClosedDate <= " & ReportED & "))"
        ElseIf HaveReportCriteria("JobsOpen") Then
            Restrict = "(OpenedDate <= " & ReportED & " AND ClosedDate = 0)"
        ElseIf HaveReportCriteria("JobsClosed") Then
            Restrict = "(ClosedDate >= " & ReportSD & " AND ClosedDate <= " & ReportED & ")"
        End If

        [cdate] = GetDateFromMyDate(ReportSD, "").ToString("\'yyyy-MM-dd HH:mm:ss\'")
        edate = DateAdd("d", 1, GetDateFromMyDate(ReportED, "")).ToString("\'yyyy-MM-dd HH:mm:ss\'")

        rshow = HaveReportCriteria("TechsHidden")

        ' Bookings and estimates are left out of all three queries. This text is appended to the
        ' job filter, so it always follows one of the filter conditions.
        Restrict &= " AND JobType <> 'Booking' AND JobType <> 'Estimate'"

        ' Pass 1 adds labour allocations, pass 2 adds clock time and pass 3 sets allocated time.
        ' All three merge into the same output row for a job and technician.
        For j = 1 To 3

            If j = 1 Then
                SQLstring = "Select Jobs.JobID,Jobs.JobType,Jobs.OpenedDate,Jobs.ClosedDate,Clients.ClientCompany,Clients.FirstName,Clients.Gender,Vehicles.Registration,Make,Model," &
                            "Employees.EmployeeID,Employees.EFirstName,Employees.ELastName,Charged,Actual,Worth " &
                            "FROM (((Jobs INNER JOIN LabourAllocations ON LabourAllocations.JobID = Jobs.JobID) " &
                            "INNER JOIN Employees ON LabourAllocations.EmployeeID = Employees.EmployeeID) " &
                            "LEFT JOIN Clients ON Jobs.ClientID = Clients.ClientID) " &
                            "LEFT JOIN Vehicles ON Jobs.VehicleID = Vehicles.VehicleID " &
                            "WHERE " & Restrict
            ElseIf j = 2 Then
                SQLstring = "Select Jobs.JobID,Jobs.JobType,Jobs.OpenedDate,Jobs.ClosedDate,Clients.ClientCompany,Clients.FirstName,Clients.Gender,Vehicles.Registration,Make,Model," &
                            "Employees.EmployeeID,Employees.EFirstName,Employees.ELastName,Clocks.ClockOn,Clocks.ClockOff,Clocks.CalcTime FROM (((Clocks INNER JOIN Jobs ON Clocks.JobID = Jobs.JobID) " &
                            "INNER JOIN Employees ON Clocks.EmployeeID = Employees.EmployeeID) " &
                            "LEFT JOIN Clients ON Jobs.ClientID = Clients.ClientID) " &
                            "LEFT JOIN Vehicles ON Jobs.VehicleID = Vehicles.VehicleID " &
                            "WHERE " & Restrict
            Else
                ' Counts TechTime2 rows per job and employee. The GROUP BY repeats every selected
                ' non-aggregate column so each job and employee pair yields one count.
                SQLstring = "Select Count(*) AS `quarts`," &
                "Jobs.JobID,Jobs.JobType,Jobs.OpenedDate,Jobs.ClosedDate,Clients.ClientCompany,Clients.FirstName,Clients.Gender,Vehicles.Registration,Make,Model," &
                "Employees.EmployeeID,Employees.EFirstName,Employees.ELastName " &
                "FROM (((TechTime2 INNER JOIN Jobs ON TechTime2.JobID = Jobs.JobID) " &
                "INNER JOIN Employees ON TechTime2.EmployeeID = Employees.EmployeeID) " &
                "LEFT JOIN Clients ON Jobs.ClientID = Clients.ClientID) " &
                "LEFT JOIN Vehicles ON Jobs.VehicleID = Vehicles.VehicleID " &
                "WHERE " & Restrict &
                " GROUP BY Jobs.JobID,Jobs.JobType,Jobs.OpenedDate,Jobs.ClosedDate,Clients.ClientCompany,Clients.FirstName,Clients.Gender,Vehicles.Registration,Make,Model," &
                "Employees.EmployeeID,Employees.EFirstName,Employees.ELastName"
            End If

            If MySQLQuickQuery(SQLstring, dt, False) Then
                ResCnt = dt.Rows.Count - 1
                For i = 0 To ResCnt

                    Dim drow As DataRow = dt.Rows(i)

                    ' Technician selection is applied here, after the query, so rows for
                    ' unselected employees are read but skipped.
                    If HaveSelectedEmployee(drow("EmployeeID")) Then

                        d2row = FindDataRow(EntDT, "InvNo", drow("JobID"), "TechID", drow("EmployeeID"), "", Nothing, "", Nothing)
                        If d2row Is Nothing Then
                            d2row = EntDT.NewRow
                            d2row("InvNo") = drow("JobID")
                            d2row("TechID") = drow("EmployeeID")
                            If drow("ClosedDate") = 0 Then
                                d2row("TheDate") = "Open"
                            Else
                                d2row("TheDate") = GetDateStringFromMyDate(drow("ClosedDate"))
                            End If
                            If drow("JobType") = "Rebuild" Then
                                d2row("Client") = "Rebuild"
                            Else
                                d2row("Client") = GetClientDetails(drow, False, False, 0, False, False)
                            End If
                            d2row("Rego") = "" & drow("Registration")
                            ' Make and model are joined with a space, with nulls turned into empty
                            ' text, and cut to 100 characters.
                            d2row("MakeModel") = Left("" & drow("Make") & " " & drow("Model"), 100)
                            d2row("Technician") = GetEmployeeDetails(drow, False)
                            d2row("Charged") = 0
                            d2row("Actual") = 0
                            d2row("Clocked") = 0
                            d2row("Allocated") = 0
                            EntDT.Rows.Add(d2row)
                        End If

                        Select Case j
                            Case 1
                                d2row("Charged") += drow("Charged")
                                d2row("Actual") += drow("Actual")

                            Case 2
                                Dim mins As Double = 0
                                ' Same time rule as the hours-per-job report: a running clock
                                ' counts whole minutes until now divided by 60, a finished one
                                ' uses CalcTime divided by 60.
                                If IsDBNull(drow("ClockOff")) Then
                                    mins = DateDiff("n", CDate(drow("ClockOn")), Now) / 60
                                Else
                                    mins = drow("CalcTime") / 60
                                End If
                                d2row("Clocked") += mins

                            Case 3
                                ' Each TechTime2 row counts as a quarter hour, so a count of 6
                                ' gives 1.5. The value is assigned rather than added because the
                                ' grouped query returns at most one row per job and employee.
                                If Not IsDBNull(drow("quarts")) Then d2row("Allocated") = 0 + drow("quarts") * 0.25

                        End Select

                    End If


                Next
            End If

            CleanupDT(dt)

        Next

        UpdateReportDatabases()
        ShowReport(Nothing, False)

    End Sub

    ''' <summary>
    ''' Totals charged, actual and worth per technician and closing date. Open jobs of one
    ''' technician all merge into a single "Open" row.
    ''' </summary>
    Public Sub DoLabourAllocationReport(Phase As Integer)

        Dim SQLstring As String
        Dim Technician As String
        Dim TheDate As String
        Dim drow As DataRow
        Dim t2row As DataRow
        Dim dt As DataTable = Nothing

        If Phase = 1 Then
            GetReportCriteria(New List(Of String) From {"DateRange"})
            Exit Sub
        End If

        If Not InitReport({"39_Labour"}, False, True, "", "") Then Exit Sub
        Dim EntDT As DataTable = GetReportDataTable("39_Labour")

        ' Takes every open job plus jobs closed inside the range; OpenedDate is not checked.
        SQLstring = "Select Jobs.JobID,JobType,ClosedDate,Employees.*,Charged,Actual,Worth " &
                    "FROM (Jobs INNER JOIN LabourAllocations ON LabourAllocations.JobID = Jobs.JobID) " &
                    "INNER JOIN Employees ON LabourAllocations.EmployeeID = Employees.EmployeeID " &
                    "WHERE ClosedDate = 0 OR (ClosedDate >= " & ReportSD & " AND ClosedDate <= " & ReportED & ")"

        If MySQLQuickQuery(SQLstring, dt, False) Then

            For i = 0 To dt.Rows.Count - 1
                drow = dt.Rows(i)
                Technician = GetEmployeeDetails(drow, False)
                If drow("ClosedDate") = 0 Then
                    TheDate = "Open"
                Else
                    TheDate = GetDateStringFromMyDate(drow("ClosedDate"))
                End If
                ' The key is the technician's display text, not an ID. Two employees with
                ' identical displayed details would share rows.
                t2row = FindDataRow(EntDT, "Technician", Technician, "TheDate", TheDate, "", Nothing, "", Nothing)
                If t2row Is Nothing Then
                    t2row = EntDT.NewRow
                    t2row("Technician") = Technician
                    t2row("TheDate") = TheDate
                    ' Totals start at 0 so the additions below work on the first row for a key.
                    t2row("Charged") = 0
                    t2row("Worth") = 0
                    t2row("Actual") = 0
                    EntDT.Rows.Add(t2row)
                End If
                t2row("Charged") += drow("Charged")
                t2row("Worth") += drow("Worth")
                t2row("Actual") += drow("Actual")
            Next
        End If
        CleanupDT(dt)

        UpdateReportDatabases()

        ShowReport(Nothing, False)

    End Sub

    ''' <summary>
    ''' Lists main service items on one client's jobs closed in the range. Each row's financial
    ''' columns come from the transactions linked to the job.
    ''' </summary>
    Public Sub DoClientServiceReport(Phase As Integer)

        Dim SQLstring As String
        Dim Client As String
        Dim dt As DataTable = Nothing
        Dim t2row As DataRow
        Dim i As Integer
        Dim dtT As DataTable = Nothing

        If Phase = 1 Then
            GetReportCriteria(New List(Of String) From {"DateRange", "SpecificClient"})
            Exit Sub
        End If

        Client = ""

        If Not InitReport({"40_ClientServices"}, False, True, "", "") Then Exit Sub

        Dim EntDT As DataTable = GetReportDataTable("40_ClientServices")


        ' Only the first selected client is used. Nothing is added unless this client lookup
        ' succeeds, and the description then shows an empty client.
        SQLstring = "Select * from Clients WHERE ClientID = " & SelectedCIDs.First.ToString
        If MySQLQuickQuery(SQLstring, dt, False) Then
            ' The client text is built from the client row before dt is reused for the jobs query.
            Client = GetClientDetails(dt.Rows(0), False, False, 0, False, False)


            ' Only job items flagged Main are kept, and only jobs closed inside the range, so open
            ' jobs are excluded.
            SQLstring = "Select * from ((Jobs LEFT JOIN JobItems ON Jobs.JobID = JobItems.JobID) LEFT JOIN Services ON JobItems.ServiceID = Services.ServiceID) " &
                        "LEFT JOIN Vehicles ON Jobs.VehicleID = Vehicles.VehicleID " &
                        "WHERE JobItems.Main = True AND Jobs.ClientID = " & SelectedCIDs.First.ToString &
                        " AND ClosedDate >= " & ReportSD & " AND ClosedDate <= " & ReportED
            If MySQLQuickQuery(SQLstring, dt, False) Then

                For i = 0 To dt.Rows.Count - 1
                    Dim drow As DataRow = dt.Rows(i)
                    t2row = EntDT.NewRow
                    ' With no vehicle the row shows "n/a" and MakeModel is left unset.
                    If IsDBNull(drow("Registration")) Then
                        t2row("Rego") = "n/a"
                    Else
                        t2row("Rego") = drow("Registration")
                        t2row("MakeModel") = GetMakeModel(drow)
                    End If
                    ' The service name is shown when the item links to a service; otherwise the
                    ' job type stands in.
                    If IsDBNull(drow("Service")) Then
                        t2row("Job") = drow("JobType")
                    Else
                        t2row("Job") = drow("Service")
                    End If
                    t2row("TheDate") = GetDateStringFromMyDate(drow("ClosedDate"))
                    t2row("Odo") = drow("VehicleOdo")

                    ' Finds transactions whose BaseID equals the job's TransactionID. Each one is
                    ' passed with the output row to AdjustReportFinancial, which fills that row's
                    ' financial columns.
                    SQLstring = "Select * from Transactions INNER JOIN Accounts ON Transactions.TransAccID = Accounts.AccountID " & "WHERE BaseID = " & drow("TransactionID")
                    If MySQLQuickQuery(SQLstring, dtT, False) Then
                        For j = 0 To dtT.Rows.Count - 1
                            AdjustReportFinancial(dtT.Rows(j), t2row)
                        Next
                    End If
                    EntDT.Rows.Add(t2row)

                Next
            End If

        End If
        CleanupDT(dt)

        UpdateReportDatabases()

        ' The description places the client on its first line and the report period on the second.
        ShowReport(New ReportOptionsType With {.NewDescription = "Services performed for " & Client & vbCrLf & GetReportPeriod(False)}, False)

    End Sub

End Module
