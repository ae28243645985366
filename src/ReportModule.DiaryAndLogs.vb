' Builds the data tables behind several reports and hands them to the report viewer, and provides
' the modal date pickers that supply their dates. Each report follows the same order: call
' InitReport with the report's table name and stop if it fails, take that table from
' GetReportDataTable, add rows from a database query or from grids on an open form, then call
' UpdateReportDatabases and ShowReport. The technician worksheet and the booking report work in
' two phases: Phase 1 only requests criteria, and any other Phase value builds the report from
' ReportSD/ReportED. The date pickers pass their result through the module-level ChosenSD,
' ChosenED and ChosenDate values, which are reset before each dialog opens.
Imports Automation.Glob
Imports TenTec.Windows.iGridLib

Partial Module ReportModule

    ''' <summary>
    ''' Shows the date-range dialog modally and returns the chosen start and end through ssd and
    ''' eed. It reads them from the shared ChosenSD/ChosenED values rather than from the form.
    ''' </summary>
    Public Function GetDateRange(ByRef ssd As Integer, ByRef eed As Integer, Optional today As Boolean = False) As Boolean
        Dim DRF As New DateRangeForm

        ' When today is requested, the dialog opens with entry 1 of its date combo preselected
        ' instead of its default.
        If today Then
            DRF.DateCombo.SelectedIndex = 1
        End If

        ' HoldWait(False) here and HoldWait(True) after the dialog closes bracket the modal wait.
        HoldWait(False)
        ' The shared dates are cleared first, so if nothing stores new dates while the dialog is
        ' open, the caller gets zeros and False rather than the previous call's range.
        SetChosenDates(0, 0)

        DRF.ShowDialog()
        HoldWait(True)

        GetChosenDates(ssd, eed)
        DRF.Dispose()

        ' A range with either end at 0 counts as no selection. For example, ssd set but eed still
        ' 0 returns False.
        If ssd <> 0 And eed <> 0 Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Single-date version of GetDateRange. cd is both the value the dialog starts with and the
    ''' result, exchanged through the shared ChosenDate.
    ''' </summary>
    Public Function GetSingleDate(ByRef cd As Integer) As Boolean
        Dim DF As New DateForm

        ' Only a positive date is pre-filled; 0 or a negative value leaves the box at the form's
        ' default.
        If cd > 0 Then
            DF.DateBox.Text = GetDateStringFromMyDate(cd)
        End If

        HoldWait(False)
        ' Reset to 0 so that a dialog which stores nothing yields 0 and a False result.
        SetChosenDate(0)

        DF.ShowDialog()
        HoldWait(True)

        GetChosenDate(cd)
        DF.Dispose()

        ' The integer is converted to Boolean, so any nonzero date gives True and only 0 gives
        ' False.
        If cd Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' GetDateRange and GetSingleDate reset and read the shared chosen-date state through these
    ''' setter and getter pairs.
    ''' </summary>
    Public Sub SetChosenDates(sd As Integer, ed As Integer)
        ChosenSD = sd
        ChosenED = ed
    End Sub

    Public Sub GetChosenDates(ByRef ssd As Integer, ByRef eed As Integer)
        ssd = ChosenSD
        eed = ChosenED
    End Sub

    Public Sub SetChosenDate(cd As Integer)
        ChosenDate = cd
    End Sub
    Public Sub GetChosenDate(ByRef cd As Integer)
        cd = ChosenDate
    End Sub

    ''' <summary>
    ''' Copies the rows currently in the results form's grid into the marketing report table, one
    ''' report row per grid row, by fixed column position. Inserting or reordering grid columns
    ''' therefore shifts every field; column 14 is not copied.
    ''' </summary>
    Public Sub DoMarketingReport(RF As ResultsForm)
        Dim RepDT0 As DataTable
        Dim TmpStr As String
        Dim NewRow As DataRow

        If Not InitReport({"74_Marketing"}, False, True, "", "") Then Exit Sub

        CurrentReportTitle = "Marketing report"

        RepDT0 = GetReportDataTable("74_Marketing")

        TmpStr = ""

        For X = 0 To RF.ResultsGrid.Rows.Count - 1

            NewRow = RepDT0.NewRow

            NewRow("Client") = RF.ResultsGrid.CellValues(X, 4)
            NewRow("Home") = RF.ResultsGrid.CellValues(X, 5)
            NewRow("Work") = RF.ResultsGrid.CellValues(X, 6)
            NewRow("Mobile") = RF.ResultsGrid.CellValues(X, 7)
            NewRow("Email") = RF.ResultsGrid.CellValues(X, 8)

            NewRow("Rego") = RF.ResultsGrid.CellValues(X, 9)
            NewRow("MakeModel") = RF.ResultsGrid.CellValues(X, 10)
            NewRow("Service") = RF.ResultsGrid.CellValues(X, 11)
            ' Date cells hold the application's integer date, so each is passed through GetInteger
            ' before being formatted as date text.
            NewRow("DateOn") = GetDateStringFromMyDate(GetInteger(RF.ResultsGrid.CellValues(X, 12)))
            NewRow("OdoOn") = RF.ResultsGrid.CellValues(X, 13)

            NewRow("RSAExp") = GetDateStringFromMyDate(GetInteger(RF.ResultsGrid.CellValues(X, 15)))
            NewRow("TasksOS") = RF.ResultsGrid.CellValues(X, 16)
            NewRow("Last") = GetDateStringFromMyDate(GetInteger(RF.ResultsGrid.CellValues(X, 17)))

            ' The last grid column, whatever the column count, is read as the tick box and shown
            ' as Yes or No.
            If RF.ResultsGrid.CellValues(X, RF.ResultsGrid.Cols.Count - 1) = True Then
                TmpStr = "Yes"
            Else
                TmpStr = "No"
            End If

            NewRow("Ticked") = TmpStr

            RepDT0.Rows.Add(NewRow)

        Next

        UpdateReportDatabases()

        ' BlankDesc is the only option set for this report.
        ShowReport(New ReportOptionsType With {.BlankDesc = True}, False)

    End Sub

    ''' <summary>
    ''' In Phase 1 this only sets the title, asks for criteria and returns; a positive dd is passed
    ''' as a fixed single date. Any other Phase value builds the report from ReportSD/ReportED and
    ''' the selected technicians. dd defaults to 0, because Nothing for an Integer is 0.
    ''' </summary>
    Public Sub DoTechWorksheet(Phase As Integer, Optional dd As Integer = Nothing)
        Dim RepDT0 As DataTable
        Dim NewRow As DataRow
        Dim dt0 As DataTable
        Dim HiddenClause As String

        ' Lookup1 to Lookup3 and TTLook hold the employee, date, job and time slot of the previous
        ' accepted record. TTImp0 holds the first slot of the current run of consecutive slots,
        ' and all of these start at 0.
        Dim Lookup1 As Integer
        Dim Lookup2 As Integer
        Dim Lookup3 As Integer
        Dim TTLook As Integer
        Dim TTImp0 As Integer


        If Phase = 1 Then
            CurrentReportTitle = "Technician worksheet"

            If dd > 0 Then
                GetReportCriteria(New List(Of String) From {"Technicians", "SingleDate", "SingleDateString:" & GetDateStringFromMyDate(dd)})
                Exit Sub
            End If

            GetReportCriteria(New List(Of String) From {"Technicians", "DateRange"})
            Exit Sub
        End If

        dt0 = Nothing

        If Not InitReport({"97_TechWorksheet"}, False, True, "", "") Then Exit Sub

        RepDT0 = GetReportDataTable("97_TechWorksheet")

        NewRow = Nothing
        HiddenClause = ""
        ' Hidden employees are left out unless the TechsHidden criterion is present.
        If Not HaveReportCriteria("TechsHidden") Then
            HiddenClause = " AND Employees.Hidden = False"
        End If

        ' Each TechTime2 row is one time slot. Ordering by employee, date, job and then time puts
        ' consecutive slots of a job next to each other, which the run detection below relies on.
        If MySQLQuickQuery("Select * FROM (((TechTime2 INNER JOIN Employees ON TechTime2.EmployeeID = Employees.EmployeeID) INNER JOIN Jobs ON Jobs.JobID = TechTime2.JobID) LEFT JOIN Clients ON Jobs.ClientID = Clients.ClientID) LEFT JOIN Vehicles ON Jobs.VehicleID = Vehicles.VehicleID WHERE TheDate >= " & ReportSD & " AND TheDate <= " & ReportED & HiddenClause & " ORDER BY TechTime2.EmployeeID,TheDate,TechTime2.JobID,TheTime", dt0, False) Then

            For A = 0 To dt0.Rows.Count - 1
                With dt0.Rows(A)
                    ' Records for technicians who are not selected are skipped entirely and do not
                    ' update the previous-record lookups.
                    If HaveSelectedEmployee(.Item("EmployeeID")) Then

                        ' There is one report row per technician, date and job, and later slots
                        ' with the same key reuse the existing row.
                        NewRow = FindDataRow(RepDT0, "TechID", .Item("EmployeeID"), "DateValue", .Item("TheDate"), "JobID", .Item("JobID"), "", Nothing)

                        If NewRow Is Nothing Then
                            NewRow = RepDT0.NewRow

                            NewRow("Technician") = .Item("ELastName") & ", " & .Item("EFirstName")
                            NewRow("TechID") = .Item("EmployeeID")

                            NewRow("DateValue") = .Item("TheDate")
                            NewRow("TheDate") = GetDateStringFromMyDate(.Item("TheDate"))
                            NewRow("JobID") = .Item("JobID")
                            NewRow("Client") = GetClientDetails(dt0.Rows(A), False, False, 0, False, False) & ""
                            NewRow("Rego") = "" & .Item("Registration")
                            NewRow("MakeModel") = GetMakeModel(dt0.Rows(A))
                            NewRow("Allocated") = 0
                            NewRow("Times") = ""
                            RepDT0.Rows.Add(NewRow)
                        End If

                        ' Each slot adds a quarter, so four slots for one job on one day give 1.0
                        ' in Allocated.
                        NewRow("Allocated") += 0.25

                        ' A new run starts when the key changes or the slot is not the previous
                        ' slot plus one. The previous run is then closed by appending "start -
                        ' end" to its row, where end is the slot after its last one. For example,
                        ' with slots 36, 37 and 38 followed by 40 for one job, reaching 40 appends
                        ' 36 to 39 and starts a new run at 40.
                        If .Item("EmployeeID") <> Lookup1 Or .Item("TheDate") <> Lookup2 Or .Item("JobID") <> Lookup3 Or .Item("TheTime") <> TTLook + 1 Then
                            ' This looks up the previous record's row, not the current one; on the
                            ' first record the lookups still hold zeros.
                            NewRow = FindDataRow(RepDT0, "TechID", Lookup1, "DateValue", Lookup2, "JobID", Lookup3, "", Nothing)

                            If Not NewRow Is Nothing Then
                                ' Several runs on one row are separated by line breaks.
                                If NewRow("Times") <> "" Then
                                    NewRow("Times") += vbCrLf
                                End If
                                NewRow("Times") += GetTimeStringFromMyTime(TTImp0) & " - " & GetTimeStringFromMyTime(TTLook + 1)
                            End If

                            TTImp0 = .Item("TheTime")
                        End If

                        ' Stores the current record so the next one can be compared against it.
                        Lookup1 = .Item("EmployeeID")
                        Lookup2 = .Item("TheDate")
                        Lookup3 = .Item("JobID")
                        TTLook = .Item("TheTime")

                    End If
                End With
            Next
        End If
        ' Runs whether or not the query succeeded.
        CleanupDT(dt0)

        ' The loop closes a run only when a later record starts a new one, so the last run is
        ' appended here. In the example above, this adds 40 to 41.
        NewRow = FindDataRow(RepDT0, "TechID", Lookup1, "DateValue", Lookup2, "JobID", Lookup3, "", Nothing)

        If Not NewRow Is Nothing Then
            If NewRow("Times") <> "" Then
                NewRow("Times") += vbCrLf
            End If
            NewRow("Times") += GetTimeStringFromMyTime(TTImp0) & " - " & GetTimeStringFromMyTime(TTLook + 1)
        End If

        UpdateReportDatabases()

        ShowReport(Nothing, False)

    End Sub

    ''' <summary>
    ''' Lists task items (ItemType 3) that start in the half-open span from sdt to edt and belong to
    ''' the user, the current user class or everyone (ForID 0), and shows them as the task log.
    ''' </summary>
    Public Sub DoTaskLog(UserID As Integer, Username As String, sdt As DateTime, edt As DateTime, comp As Boolean, uncomp As Boolean)
        Dim tmpstr As String
        Dim dt0 As DataTable
        Dim RepDT0 As DataTable
        Dim NewRow As DataRow
        Dim tmpdate As String

        dt0 = Nothing

        CurrentReportTitle = "Task Log for " & GetUser(UserID, True)

        If Not InitReport({"76_TaskLog"}, False, True, "", "") Then Exit Sub

        RepDT0 = GetReportDataTable("76_TaskLog")

        ' ReportSD/ReportED are set from the arguments so the shared range matches this report,
        ' while the query itself filters on the full timestamps.
        ReportSD = GetMyDateFromDate(sdt)
        ReportED = GetMyDateFromDate(edt)

        tmpstr = "SELECT TaskID,TaskType,StartDT,EndDT,DoneID,TaskTitle,CompletionNotes FROM Tasks WHERE "

        tmpstr &= " (ForID = " & UserID & " OR ForID = " & CurrentUserClass & " OR ForID = 0)"
        tmpstr &= " AND ItemType = 3"

        ' The escaped quotes in the format wrap the timestamp in single quotes, making it a SQL
        ' string literal. edt is exclusive and sdt is inclusive.
        tmpdate = edt.ToString("\'yyyy-MM-dd HH:mm:ss\'")
        tmpstr &= " AND StartDT < " & tmpdate

        tmpdate = sdt.ToString("\'yyyy-MM-dd HH:mm:ss\'")
        tmpstr &= " AND StartDT >= " & tmpdate

        ' comp False keeps only tasks with no EndDT, and uncomp False keeps only tasks that have
        ' one. Both False together give no rows, and both True add no filter.
        If comp = False Then
            tmpstr &= " AND IsNull(EndDT) "
        End If

        If uncomp = False Then
            tmpstr &= " AND NOT IsNull(EndDT) "
        End If

        tmpstr &= " ORDER BY StartDT ASC, TaskID ASC"

        If MySQLQuickQuery(tmpstr, dt0, False) Then

            For X = 0 To dt0.Rows.Count - 1

                With dt0.Rows(X)

                    NewRow = RepDT0.NewRow

                    ' Due and Completed take the raw StartDT and EndDT values, and By resolves
                    ' DoneID through GetUser.
                    NewRow("Due") = .Item("StartDT")
                    NewRow("Type") = GetTaskType(.Item("TaskType"))
                    NewRow("Task") = .Item("TaskTitle")
                    NewRow("Completed") = .Item("EndDT")
                    NewRow("By") = GetUser(.Item("DoneID"), False)
                    NewRow("Notes") = .Item("CompletionNotes")

                    RepDT0.Rows.Add(NewRow)

                End With

            Next

        End If

        CleanupDT(dt0)

        UpdateReportDatabases()

        ShowReport(Nothing, False)

    End Sub

    ''' <summary>
    ''' Same shape as DoTaskLog but for appointments (ItemType 2). It matches only the user or
    ''' everyone, never the current user class, and has no completion filter.
    ''' </summary>
    Public Sub DoAppLog(UserID As Integer, Username As String, sdt As DateTime, edt As DateTime)
        Dim tmpstr As String
        Dim dt0 As DataTable
        Dim RepDT0 As DataTable
        Dim NewRow As DataRow
        Dim tmpdate As String

        dt0 = Nothing

        CurrentReportTitle = "Appointment Log for " & GetUser(UserID, True)

        If Not InitReport({"77_AppLog"}, False, True, "", "") Then Exit Sub

        RepDT0 = GetReportDataTable("77_AppLog")

        ReportSD = GetMyDateFromDate(sdt)
        ReportED = GetMyDateFromDate(edt)

        tmpstr = "SELECT TaskID,StartDT,EndDT,TaskTitle,TaskNotes FROM Tasks WHERE "

        tmpstr &= " (ForID = " & UserID & " OR ForID = 0)"
        tmpstr &= " AND ItemType = 2"

        tmpdate = edt.ToString("\'yyyy-MM-dd HH:mm:ss\'")
        tmpstr &= " AND StartDT < " & tmpdate

        tmpdate = sdt.ToString("\'yyyy-MM-dd HH:mm:ss\'")
        tmpstr &= " AND StartDT >= " & tmpdate

        tmpstr &= " ORDER BY StartDT ASC, TaskID ASC"

        If MySQLQuickQuery(tmpstr, dt0, False) Then

            For X = 0 To dt0.Rows.Count - 1

                With dt0.Rows(X)

                    NewRow = RepDT0.NewRow

                    NewRow("App") = .Item("TaskTitle")
                    NewRow("Notes") = .Item("TaskNotes")

                    ' The date and the start and finish times are split out of the timestamps as
                    ' two-digit day/month/year text and 12-hour clock text such as 2:05PM.
                    tmpdate = CDate(.Item("StartDT")).ToString("dd/MM/yy")
                    NewRow("AppDate") = tmpdate

                    tmpdate = CDate(.Item("StartDT")).ToString("h:mmtt")
                    NewRow("Start") = tmpdate

                    tmpdate = CDate(.Item("EndDT")).ToString("h:mmtt")
                    NewRow("Finish") = tmpdate

                    RepDT0.Rows.Add(NewRow)

                End With

            Next

        End If

        CleanupDT(dt0)

        UpdateReportDatabases()

        ShowReport(Nothing, False)

    End Sub

    ''' <summary>
    ''' Builds the job status report from the jobs shown on the diary form, then reads each job from
    ''' the database through AddDiaryJob. In week view, jobs from each day grid are grouped under
    ''' that day's date and jobs from JobWeekGrid7 under "Open Invoices". In day view, jobs from
    ''' JobGrid are grouped under the diary date.
    ''' </summary>
    Public Sub DoDiaryReport(DF As DiaryForm)
        Dim JID As Integer
        Dim JList0 As New List(Of JidListType)
        Dim JList7 As New List(Of JidListType)
        Dim JidItem As JidListType
        Dim weekview As Boolean = DF.WeekView.Checked
        Dim RepDT0 As DataTable
        Dim JG As iGrid
        Dim X As Integer

        CurrentReportTitle = "Job status report"

        ' ReportSD is set before InitReport, and ReportED is set separately for each view below.
        ReportSD = GetMyDateFromDate(DF.RealDiaryDate)

        If Not InitReport({"73_Diary"}, False, True, "", "") Then Exit Sub

        RepDT0 = GetReportDataTable("73_Diary")

        If weekview Then

            ' The week spans seven days: the diary date plus six.
            ReportED = GetMyDateFromDate(DateAdd(DateInterval.Day, 6, DF.RealDiaryDate))

            ' Day D's grid maps to the date D days after the diary date. JList0 is shared across
            ' all seven days and RememberJID keeps the first entry, so a job shown on several days
            ' is listed once, under its earliest day.
            For D = 0 To 6
                JG = Nothing

                Select Case D
                    Case 0 : JG = DF.JobWeekGrid0
                    Case 1 : JG = DF.JobWeekGrid1
                    Case 2 : JG = DF.JobWeekGrid2
                    Case 3 : JG = DF.JobWeekGrid3
                    Case 4 : JG = DF.JobWeekGrid4
                    Case 5 : JG = DF.JobWeekGrid5
                    Case 6 : JG = DF.JobWeekGrid6
                End Select

                For X = 0 To JG.Rows.Count - 1
                    ' Column 0 of each job grid holds the job ID.
                    JID = GetInteger(JG.CellValues(X, 0))

                    RememberJID(JList0, JID, DateAdd(DateInterval.Day, D, DF.RealDiaryDate))

                Next

            Next

            For X = 0 To DF.JobWeekGrid7.Rows.Count - 1

                JID = GetInteger(DF.JobWeekGrid7.CellValues(X, 0))

                ' No date is passed, so these entries carry the default Date value. JList7 is a
                ' separate list, so a job also shown on a day grid appears in both groups.
                RememberJID(JList7, JID)

            Next

            For Each JidItem In JList0
                AddDiaryJob(RepDT0, JidItem.JobID, JidItem.JDate.ToString("dd/MM/yy"), GetMyDateFromDate(JidItem.JDate))
            Next

            For Each JidItem In JList7
                AddDiaryJob(RepDT0, JidItem.JobID, "Open Invoices", GetMyDateFromDate(JidItem.JDate))
            Next

        Else

            ReportED = GetMyDateFromDate(DF.RealDiaryDate)

            For X = 0 To DF.JobGrid.Rows.Count - 1

                JID = GetInteger(DF.JobGrid.CellValues(X, 0))

                RememberJID(JList0, JID)

            Next

            For Each JidItem In JList0
                ' Every day-view job uses the diary date for both the group label and GroupSort.
                AddDiaryJob(RepDT0, JidItem.JobID, DF.RealDiaryDate.ToString("dd/MM/yy"), DF.DiaryDate)
            Next

        End If

        UpdateReportDatabases()

        ShowReport(Nothing, False)

    End Sub

    ''' <summary>
    ''' Works in two phases like DoTechWorksheet, but Phase 1 asks only for a date range. Otherwise
    ''' it lists bookings lying wholly inside ReportSD..ReportED, using the same 73_Diary layout as
    ''' DoDiaryReport.
    ''' </summary>
    Public Sub DoBookingReport(Phase As Integer)
        Dim RepDT0 As DataTable
        Dim NewRow As DataRow
        Dim dt0 As DataTable

        If Phase = 1 Then
            GetReportCriteria(New List(Of String) From {"DateRange"})
            Exit Sub
        End If

        dt0 = Nothing

        If Not InitReport({"73_Diary"}, False, True, "", "") Then Exit Sub

        RepDT0 = GetReportDataTable("73_Diary")

        ' Filtering the left join to JobItems on Main True or NULL keeps only main-item rows while
        ' still keeping jobs that have no items. Start must be on or after ReportSD, and end on or
        ' before ReportED.
        If MySQLQuickQuery("Select StartDate,StartTime,EndDate,EndTime,Jobs.JobID,ClientCompany,FirstName,Gender,HomePhone,WorkPhone,Mobile,Registration,Make,Model,Service FROM (((Jobs LEFT JOIN Clients ON Jobs.ClientID = Clients.ClientID) LEFT JOIN Vehicles ON Jobs.VehicleID = Vehicles.VehicleID) LEFT JOIN JobItems ON JobItems.JobID = Jobs.JobID) LEFT JOIN Services ON JobItems.ServiceID = Services.ServiceID WHERE (JobItems.Main = True OR JobItems.Main IS NULL) AND JobType = 'Booking' AND StartDate >= " & ReportSD & " AND EndDate <= " & ReportED & " ORDER BY Jobs.JobID", dt0, False) Then

            For X = 0 To dt0.Rows.Count - 1

                With dt0.Rows(X)

                    NewRow = RepDT0.NewRow

                    ' Rows are grouped by start date, with the integer StartDate as the GroupSort
                    ' key.
                    NewRow("Group") = GetDateFromMyDate(.Item("StartDate"), "").ToString("dd/MM/yy")
                    NewRow("GroupSort") = .Item("StartDate")
                    NewRow("JobNo") = GetInteger(.Item("JobID"))
                    NewRow("Status") = "Booking"
                    NewRow("Client") = GetClientDetails(dt0.Rows(X), False, False, 0, False, False)
                    NewRow("HomePhone") = "" & .Item("HomePhone")
                    NewRow("WorkPhone") = "" & .Item("WorkPhone")
                    NewRow("Mobile") = "" & .Item("Mobile")
                    NewRow("Registration") = "" & .Item("Registration")
                    NewRow("MakeModel") = GetMakeModel(dt0.Rows(X))


                    ' The description is the main service name, whereas AddDiaryJob uses the job's
                    ' WorkDone text.
                    NewRow("JobDesc") = "" & .Item("Service")

                    NewRow("StartDate") = GetDateStringFromMyDate(.Item("StartDate"))
                    NewRow("StartTime") = GetTimeStringFromMyTime(.Item("StartTime"))
                    NewRow("EndDate") = GetDateStringFromMyDate(.Item("EndDate"))
                    NewRow("EndTime") = GetTimeStringFromMyTime(.Item("EndTime"))

                    RepDT0.Rows.Add(NewRow)

                End With

            Next

        End If

        CleanupDT(dt0)

        UpdateReportDatabases()

        ShowReport(Nothing, False)

    End Sub

    ''' <summary>
    ''' Adds JobID with jdate to the list unless ValidID rejects it or the ID is already there. For
    ''' a duplicate, the first entry and its date are kept; an omitted jdate becomes the default
    ''' Date.
    ''' </summary>
    Public Sub RememberJID(ByRef JidList As List(Of JidListType), JobID As Integer, Optional jdate As Date = Nothing)
        Dim JidItem As JidListType

        If ValidID(JobID) = False Then Exit Sub

        For Each JidItem In JidList
            If JidItem.JobID = JobID Then Exit Sub
        Next

        JidItem = New JidListType

        JidItem.JobID = JobID
        JidItem.JDate = jdate

        JidList.Add(JidItem)

    End Sub

    ''' <summary>
    ''' Reads one job with its client and vehicle and appends a single row to the diary-layout
    ''' table, using the caller's Group label and GroupSort key. If the query fails, no row is
    ''' added.
    ''' </summary>
    Private Sub AddDiaryJob(RepDT0 As DataTable, JobID As Integer, Group As String, GroupSort As Integer)
        Dim tmpstr As String
        Dim DiaryDT As DataTable
        Dim NewRow As DataRow

        tmpstr = "Select * from (Jobs LEFT JOIN Clients ON Jobs.ClientID = Clients.ClientID) LEFT JOIN Vehicles ON Jobs.VehicleID = Vehicles.VehicleID WHERE Jobs.JobID = " & JobID
        DiaryDT = Nothing

        If MySQLQuickQuery(tmpstr, DiaryDT, False) = False Then Exit Sub

        ' Only the first row is used, since the query filters on a single JobID.
        With DiaryDT.Rows(0)

            NewRow = RepDT0.NewRow

            NewRow("Group") = Group
            NewRow("GroupSort") = GroupSort

            NewRow("JobNo") = JobID

            ' A Booking job type takes priority. Otherwise a ClosedDate of 0 means Open and any
            ' other value means Closed.
            If .Item("JobType") = "Booking" Then
                NewRow("Status") = "Booking"
            Else
                If .Item("ClosedDate") = 0 Then
                    NewRow("Status") = "Open"
                Else
                    NewRow("Status") = "Closed"
                End If
            End If

            NewRow("Client") = GetClientDetails(DiaryDT.Rows(0), False, False, 0, False, False)

            ' Concatenating with "" turns database nulls into empty strings.
            NewRow("HomePhone") = "" & .Item("HomePhone")
            NewRow("WorkPhone") = "" & .Item("WorkPhone")
            NewRow("Mobile") = "" & .Item("Mobile")

            NewRow("Registration") = "" & .Item("Registration")
            NewRow("MakeModel") = GetMakeModel(DiaryDT.Rows(0))

            ' WorkDone holds RTF, which is converted to plain text for the report.
            NewRow("JobDesc") = ConvertRTFToPlainText("" & .Item("WorkDone"))

            NewRow("StartDate") = GetDateStringFromMyDate(.Item("StartDate"))
            NewRow("StartTime") = GetTimeStringFromMyTime(.Item("StartTime"))
            NewRow("EndDate") = GetDateStringFromMyDate(.Item("EndDate"))
            NewRow("EndTime") = GetTimeStringFromMyTime(.Item("EndTime"))

            RepDT0.Rows.Add(NewRow)

        End With

    End Sub

End Module
