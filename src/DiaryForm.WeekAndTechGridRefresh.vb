' Fills the diary form's grids from the database. JobWeekGridsRefresh_ loads seven day grids for
' the week starting at RealDiaryDate with Booking and Invoice jobs (and, when asked, loan cars),
' then an eighth grid of undated open jobs. TechGridRefresh_ loads one day's jobs for DiaryDate
' into TechGrid, replays the day's technician time rows, and totals hours per technician in
' TechGrid2. The public refresh methods wrap their private workers with a per-instance re-entry
' flag, the wait cursor and paired BeginUpdate/EndUpdate calls. Every loader calls ClearJobInfo
' first and SetJobInfo per row, and hides rows using the form's status filter checkboxes.
#Region "Option Statements"
Option Explicit On
#End Region

#Region "Imports Statements"

Imports TenTec.Windows.iGridLib

#End Region

Partial Public Class DiaryForm
    Inherits MyBaseFormClass

#Region "Non-Windows Form Code"

#End Region

#Region "Windows Form Code"

    ''' <summary>
    ''' Runs without WaitOn/WaitOff. Grid N always shows day RealDiaryDate + N, so grid index,
    ''' DateArr index and BlockedDay index must stay in step.
    ''' </summary>
    Private Sub JobWeekGridsRefresh_() 'NO WAIT

        Dim Row As Integer, RowData As DataRow
        Dim SQLSt As String
        Dim Grid As iGrid = Nothing
        Dim RecordSet As DataTable = Nothing
        Dim GridRow As Integer
        Dim ColNo As Integer
        Dim JobStatusColour As Color, JobStatusForeColour As Color
        Dim JobStatus As String = ""
        Dim BlockedDay(0 To 7) As Boolean
        Dim TestCriteria As Integer
        Dim Day As Integer, TheDate As Date, TheDate2 As Integer
        Dim DateArr(0 To 7) As Integer

        ' Called once before any day is loaded, so the SetJobInfo calls made for all seven grids
        ' follow a single ClearJobInfo.
        ClearJobInfo()
        Dim ClientSort As String = "ClientCompany"

        ' Day offsets are inclusive: offset 0 is RealDiaryDate itself and offset 6 is six days
        ' later, so DateArr(0) and DateArr(6) bound the week for the blocked-day query.
        For Day = 0 To 6
            DateArr(Day) = GetMyDateFromDate(DateAdd(DateInterval.Day, Day, RealDiaryDate))
            BlockedDay(Day) = False
        Next

        ' Only blocked rows inside the week come back, and each one marks the single matching day.
        ' A date listed twice just sets the same flag again.
        SQLSt = "Select DayDate,Blocked from DayNotes WHERE Blocked = True AND DayDate >= " & DateArr(0) & " AND DayDate <= " & DateArr(6)
        ' If the query fails, every day keeps the False set in the loop above and is shown as
        ' unblocked.
        If MySQLQuickQuery(SQLSt, RecordSet, False) Then
            For Row = 0 To RecordSet.Rows.Count - 1
                TestCriteria = RecordSet.Rows(Row).Item("DayDate")
                For Day = 0 To 6
                    If DateArr(Day) = TestCriteria Then
                        BlockedDay(Day) = True
                        Exit For
                    End If
                Next
            Next

        End If

        For GridNo As Integer = 0 To 6

            Select Case GridNo
                Case 0 : Grid = JobWeekGrid0
                Case 1 : Grid = JobWeekGrid1
                Case 2 : Grid = JobWeekGrid2
                Case 3 : Grid = JobWeekGrid3
                Case 4 : Grid = JobWeekGrid4
                Case 5 : Grid = JobWeekGrid5
                Case 6 : Grid = JobWeekGrid6
            End Select

            Grid.BeginUpdate()
            Grid.Rows.Clear()

            ' TheDate is used for the header text and TheDate2 is the integer form used in SQL
            ' comparisons.
            TheDate = DateAdd("d", GridNo, RealDiaryDate)
            TheDate2 = GetMyDateFromDate(TheDate)
            GridIsBlocked(Grid, BlockedDay(GridNo))
            ' The "D" format gives the long date pattern of the current culture, written into
            ' header cell (1, 1).
            Grid.Header.Cells(1, 1).Value = TheDate.ToString("D")

            SQLSt = "SELECT JobID,StartDate,EndDate,StartTime,EndTime,JobType,ClosedDate,ClientCompany,FirstName,Private,SpecialFlag FROM Jobs,Clients WHERE "
            SQLSt &= " Jobs.ClientID = Clients.ClientID "
            SQLSt &= " AND (JobType = 'Booking' OR JobType = 'Invoice') "
            ' A job matches a day if it starts on or before that day and either ends on or after
            ' it, or is an unclosed Invoice and the day is not in the future. For example, an open
            ' invoice from Monday to Tuesday, viewed on Thursday, also appears in the Wednesday
            ' and Thursday grids, with "<--" in its end column.
            SQLSt &= " AND StartDate <= " & TheDate2 & " AND (EndDate >= " & TheDate2 & " OR (ClosedDate = 0 AND JobType = 'Invoice' AND " & GetMyDateFromDate(Date.Now) & " >= " & TheDate2 & "))"

            If ShowSASP AndAlso (SalesPerson.Text <> "All") Then
                ' Applied only when ShowSASP is set and a specific salesperson is chosen.
                ' Backslashes are doubled and quotes are doubled before the text is embedded in
                ' the literal.
                SQLSt &= " AND SalesPerson = '" & SalesPerson.Text.Replace("\", "\\").Replace("'", "''") & "'"
            End If

            ' ClientSort is fixed to ClientCompany in this method.
            SQLSt &= " ORDER BY " & ClientSort

            ' A failed query leaves this day's grid with no job rows, but the loan section and
            ' EndUpdate still run.
            If MySQLQuickQuery(SQLSt, RecordSet, False) Then

                For Row = 0 To RecordSet.Rows.Count - 1

                    RowData = RecordSet.Rows(Row)

                    SetJobInfo(RowData("JobID"), RowData("JobType"), RowData("SpecialFlag"), RowData("ClosedDate"), RowData("EndDate"), RowData("EndTime"))

                    ' Status, fore colour and back colour come back through the last three
                    ' arguments. They are judged against DiaryDate rather than TheDate2, so a job
                    ' gets the same status in every day grid.
                    GetJobStatusInfo(DiaryDate, RowData("JobID"), RowData("JobType"), RowData("SpecialFlag"), RowData("ClosedDate"), RowData("EndDate"), RowData("EndTime"), JobStatus, JobStatusForeColour, JobStatusColour)

                    ' Each unchecked filter hides only rows whose status text matches exactly. A
                    ' status not listed here is always shown.
                    If (Not FilterOpen.Checked) And (JobStatus = "Open") Then Continue For
                    If (Not FilterOverdue.Checked) And (JobStatus = "Overdue") Then Continue For
                    If (Not FilterClosed.Checked) And (JobStatus = "Closed") Then Continue For
                    If (Not FilterBooking.Checked) And (JobStatus = "Booking") Then Continue For
                    If (Not FilterClosure.Checked) And (JobStatus = "To be closed") Then Continue For
                    If (Not FilterOnHold.Checked) And (JobStatus = "On hold") Then Continue For

                    ' The row just added is always the last one, so Count - 1 gives its index.
                    Grid.Rows.Add()
                    GridRow = Grid.Rows.Count - 1
                    Const ColUnitJobID = 0
                    ColNo = ColUnitJobID
                    Grid.Cells(GridRow, ColNo).Value = RowData("JobID")

                    Const ColUnitDetails = 1
                    ColNo = ColUnitDetails
                    ' The first name is appended only for private clients that have one, e.g.
                    ' "Smith, John". Otherwise only the company text is shown.
                    If RowData("Private") And (RowData("FirstName") <> "") Then
                        Grid.Cells(GridRow, ColNo).Value = "" & RowData("ClientCompany") & ", " & RowData("FirstName")
                    Else
                        Grid.Cells(GridRow, ColNo).Value = "" & RowData("ClientCompany")
                    End If

                    Const ColUnitStatus = 2
                    ColNo = ColUnitStatus
                    Grid.Cells(GridRow, ColNo).BackColor = JobStatusColour
                    Grid.Cells(GridRow, ColNo).ForeColor = JobStatusForeColour
                    Grid.Cells(GridRow, ColNo).Value = JobStatus


                    Const ColUnitStartTime = 3
                    ColNo = ColUnitStartTime
                    ' "<--" means the job started on an earlier day and "-->" means it starts
                    ' later, right-aligned. Only a job that starts on this very day shows a clock
                    ' time.
                    If RowData("StartDate") < TheDate2 Then
                        Grid.Cells(GridRow, ColNo).Value = "<--"
                        Grid.Cells(GridRow, ColNo).TextAlign = iGContentAlignment.MiddleLeft
                    ElseIf RowData("StartDate") > TheDate2 Then
                        Grid.Cells(GridRow, ColNo).Value = "-->"
                        Grid.Cells(GridRow, ColNo).TextAlign = iGContentAlignment.MiddleRight
                    Else
                        Grid.Cells(GridRow, ColNo).Value = GetTimeStringFromMyTime(RowData("StartTime"))
                        Grid.Cells(GridRow, ColNo).TextAlign = iGContentAlignment.MiddleLeft
                    End If

                    Const ColUnitEndTime = 4
                    ColNo = ColUnitEndTime
                    ' The end column follows the same rule. For example, a Monday-to-Wednesday job
                    ' in the Tuesday grid shows "<--" to start and "-->" to end.
                    If RowData("EndDate") < TheDate2 Then
                        Grid.Cells(GridRow, ColNo).Value = "<--"
                        Grid.Cells(GridRow, ColNo).TextAlign = iGContentAlignment.MiddleLeft
                    ElseIf RowData("EndDate") > TheDate2 Then
                        Grid.Cells(GridRow, ColNo).Value = "-->"
                        Grid.Cells(GridRow, ColNo).TextAlign = iGContentAlignment.MiddleRight
                    Else
                        Grid.Cells(GridRow, ColNo).Value = GetTimeStringFromMyTime(RowData("EndTime"))
                        Grid.Cells(GridRow, ColNo).TextAlign = iGContentAlignment.MiddleLeft
                    End If

                Next

            End If

            ' Loans are fetched only when the allocated or overdue loan filter is ticked. With
            ' both unticked, no loan rows appear whatever FilterLoanAvail says.
            If FilterLoanAlloc.Checked Or FilterLoanOver.Checked Then 'we want to search for loans 

                SQLSt = "SELECT LoanID,StartDate,EndDate,StartTime,EndTime,Returned,Loans.HaveComments,ClientCompany,FirstName,Private,Registration,Make,Model FROM Loans,Clients,Vehicles WHERE "
                SQLSt &= " Loans.ClientID = Clients.ClientID AND Loans.VehicleID = Vehicles.VehicleID"
                ' This is the same carry-forward rule as for jobs: an unreturned loan keeps
                ' appearing on each past day up to today after its EndDate.
                SQLSt &= " AND StartDate <= " & TheDate2 & " AND (EndDate >= " & TheDate2 & " OR (Returned = False AND " & GetMyDateFromDate(Date.Now) & " >= " & TheDate2 & "))"


                If MySQLQuickQuery(SQLSt, RecordSet, False) Then

                    For Row = 0 To RecordSet.Rows.Count - 1

                        RowData = RecordSet.Rows(Row)

                        ' Loan IDs are negated so they can share the ID column with jobs and be
                        ' told apart by sign. Returned fills the SpecialFlag slot and ClosedDate
                        ' is passed as 0.
                        SetJobInfo(-RowData("LoanID"), "Loan", RowData("Returned"), 0, RowData("EndDate"), RowData("EndTime"))

                        ' GetJobStatusInfo gets the same negated ID, the "Loan" type and the
                        ' Returned flag, so the loan-car status text and colours checked below
                        ' come from these values.
                        GetJobStatusInfo(DiaryDate, -RowData("LoanID"), "Loan", RowData("Returned"), 0, RowData("EndDate"), RowData("EndTime"), JobStatus, JobStatusForeColour, JobStatusColour)

                        If (Not FilterLoanAvail.Checked) And (JobStatus = "Loan car available") Then Continue For
                        If (Not FilterLoanAlloc.Checked) And (JobStatus = "Loan car allocated") Then Continue For
                        If (Not FilterLoanOver.Checked) And (JobStatus = "Loan car overdue") Then Continue For


                        Grid.Rows.Add()
                        GridRow = Grid.Rows.Count - 1
                        Const ColUnitLoanID = 0
                        ColNo = ColUnitLoanID
                        Grid.Cells(GridRow, ColNo).Value = -RowData("LoanID")

                        Const ColUnitDetails = 1
                        ColNo = ColUnitDetails
                        If (RowData("FirstName") <> "") And GetBoolean(RowData("Private")) Then
                            Grid.Cells(GridRow, ColNo).Value = RowData("ClientCompany") & ", " & RowData("FirstName")
                        Else
                            Grid.Cells(GridRow, ColNo).Value = RowData("ClientCompany")
                        End If

                        Const ColUnitStatus = 2
                        ColNo = ColUnitStatus
                        ' The text is always "Loan Car". Only the colours reflect the loan's
                        ' computed status.
                        Grid.Cells(GridRow, ColNo).Value = "Loan Car"
                        Grid.Cells(GridRow, ColNo).BackColor = JobStatusColour
                        Grid.Cells(GridRow, ColNo).ForeColor = JobStatusForeColour

                        Const ColUnitStartTime = 3
                        ColNo = ColUnitStartTime
                        If RowData("StartDate") < TheDate2 Then
                            Grid.Cells(GridRow, ColNo).Value = "<--"
                            Grid.Cells(GridRow, ColNo).TextAlign = iGContentAlignment.MiddleLeft
                        ElseIf RowData("StartDate") > TheDate2 Then
                            Grid.Cells(GridRow, ColNo).Value = "-->"
                            Grid.Cells(GridRow, ColNo).TextAlign = iGContentAlignment.MiddleRight
                        Else
                            Grid.Cells(GridRow, ColNo).Value = GetTimeStringFromMyTime(RowData("StartTime"))
                            Grid.Cells(GridRow, ColNo).TextAlign = iGContentAlignment.MiddleLeft
                        End If

                        Const ColUnitEndTime = 4
                        ColNo = ColUnitEndTime
                        If RowData("EndDate") < TheDate2 Then
                            Grid.Cells(GridRow, ColNo).Value = "<--"
                            Grid.Cells(GridRow, ColNo).TextAlign = iGContentAlignment.MiddleLeft
                        ElseIf RowData("EndDate") > TheDate2 Then
                            Grid.Cells(GridRow, ColNo).Value = "-->"
                            Grid.Cells(GridRow, ColNo).TextAlign = iGContentAlignment.MiddleRight
                        Else
                            Grid.Cells(GridRow, ColNo).Value = GetTimeStringFromMyTime(RowData("EndTime"))
                            Grid.Cells(GridRow, ColNo).TextAlign = iGContentAlignment.MiddleLeft
                        End If

                    Next
                End If
                ' Frees the table after the loan query, whether or not it succeeded.
                CleanupDT(RecordSet)
            End If


            Grid.EndUpdate()

        Next


        ' After the seven day grids, JobWeekGrid7 lists Rebuild, Cash, Charge and Vehicle jobs
        ' with no date window, oldest opened first.
        Grid = JobWeekGrid7
        Grid.BeginUpdate()
        Grid.Rows.Clear()
        SQLSt = "SELECT JobID,OpenedDate,JobType,ClosedDate,ClientCompany,FirstName,Private FROM (Jobs LEFT JOIN Clients ON Jobs.ClientID = Clients.ClientID) "
        SQLSt &= " WHERE (JobType = 'Rebuild' OR JobType = 'Cash' OR JobType = 'Charge' OR JobType = 'Vehicle') "
        ' Every row must be unclosed. When Open is unticked, the added ClosedDate > 0 cannot hold
        ' alongside this, so the grid comes back empty.
        SQLSt &= " AND ClosedDate = 0"
        If Not FilterOpen.Checked Then SQLSt &= " AND ClosedDate > 0"
        If Not FilterClosed.Checked Then SQLSt &= " AND ClosedDate = 0"
        If Not FilterBooking.Checked Then SQLSt &= " AND JobType <> 'Booking'"
        If Not FilterClosure.Checked Then SQLSt &= " AND SpecialFlag <> 1"
        If Not FilterOnHold.Checked Then SQLSt &= " AND SpecialFlag <> 2"
        SQLSt &= " ORDER BY OpenedDate"

        If MySQLQuickQuery(SQLSt, RecordSet, False) Then

            For Row = 0 To RecordSet.Rows.Count - 1

                RowData = RecordSet.Rows(Row)

                Grid.Rows.Add()
                GridRow = Grid.Rows.Count - 1

                Const ColUnitJobID = 0
                ColNo = ColUnitJobID
                Grid.Cells(GridRow, ColNo).Value = RowData("JobID")

                Const ColUnitDetails = 1
                ColNo = ColUnitDetails
                ' Rebuild and Cash jobs show a fixed label instead of the client. Charge and
                ' Vehicle jobs use the same client-name rule as the day grids.
                Select Case RowData("JobType")
                    Case "Rebuild" : Grid.Cells(GridRow, ColNo).Value = "Rebuild"
                    Case "Cash" : Grid.Cells(GridRow, ColNo).Value = "Cash Sale"
                    Case "Charge", "Vehicle"
                        If RowData("Private") And (RowData("FirstName") <> "") Then
                            Grid.Cells(GridRow, ColNo).Value = "" & RowData("ClientCompany") & ", " & RowData("FirstName")
                        Else
                            Grid.Cells(GridRow, ColNo).Value = "" & RowData("ClientCompany")
                        End If
                End Select

                Const ColUnitStatus = 2
                ColNo = ColUnitStatus
                ' The status column of this grid holds the JobID again, not a status text.
                Grid.Cells(GridRow, ColNo).Value = RowData("JobID")

                Const ColUnitOpenedDate = 3
                ColNo = ColUnitOpenedDate
                ' OpenedDate is an integer date turned back into display text.
                Grid.Cells(GridRow, ColNo).Value = GetDateStringFromMyDate(RowData("OpenedDate"))

            Next

        End If

        CleanupDT(RecordSet)

        Grid.EndUpdate()

    End Sub


    ''' <summary>
    ''' WaitOff, EndUpdate and the flag reset sit in Finally, so a failing refresh still clears the
    ''' flag and later calls are not dropped.
    ''' </summary>
    Public Sub TechGridRefresh()

        ' This Static flag keeps one refresh per form instance and drops calls that arrive while
        ' one is running.
        Static TechGridRefreshInProgress As Boolean = False

        If TechGridRefreshInProgress Then
            Return
        End If
        TechGridRefreshInProgress = True

        WaitOn()

        TechGrid.BeginUpdate()
        Try
            TechGridRefresh_()
        Finally
            TechGrid.EndUpdate()

            WaitOff()

            TechGridRefreshInProgress = False
        End Try

    End Sub
    ''' <summary>
    ''' Loads DiaryDate's Booking and Invoice jobs into TechGrid, resets the per-technician rows of
    ''' TechGrid2, replays TechTime2 rows for that day, and then writes the row totals.
    ''' </summary>
    Private Sub TechGridRefresh_()

        Dim Row As Integer, RowData As DataRow
        Dim SQLSt As String
        Dim Grid As iGrid
        Dim RecordSet As DataTable = Nothing
        Dim GridRow As Integer
        Dim ColNo As Integer
        Dim JobStatusColour As Color, JobStatusForeColour As Color
        Dim JobStatus As String = ""
        Dim TD As TechDetailsType
        Dim Col As Integer
        Dim Hours As Double
        Dim SortCode As Integer
        Dim SortField As String

        ClearJobInfo()

        ' The ini value picks the sort. 2 sorts by Registration, 4 by Jobs.JobID, and any other
        ' value, including a missing or non-numeric one, by ClientCompany.
        SortCode = GetInteger(GetIniVal("Diary", "JobSort"))

        SortField = "ClientCompany"
        If SortCode = 2 Then SortField = "Registration"
        If SortCode = 4 Then SortField = "Jobs.JobID"

        SQLSt = "SELECT JobID,JobType,ClosedDate,ClientCompany,FirstName,Private,Registration,Make,Model,SpecialFlag,EndDate,EndTime FROM Jobs,Clients,Vehicles WHERE "
        ' Jobs are also joined to Vehicles, so a job with no matching vehicle row is not listed
        ' here.
        SQLSt &= " Jobs.ClientID = Clients.ClientID AND Jobs.VehicleID = Vehicles.VehicleID "
        SQLSt &= " AND (JobType = 'Booking' OR JobType = 'Invoice') "
        ' This is the same date rule as the week grids, tested against DiaryDate only.
        SQLSt &= " AND StartDate <= " & DiaryDate & " AND (EndDate >= " & DiaryDate & " OR (ClosedDate = 0 AND JobType = 'Invoice' AND " & GetMyDateFromDate(Date.Now) & " >= " & DiaryDate & "))"

        SQLSt &= " ORDER BY " & SortField

        Grid = TechGrid2

        ' Columns from 1 up to the one before last are technicians, whose EmployeeID is held in
        ' the column Tag. The last column is the totals column, whose rows 1 and 2 are zeroed here
        ' and recomputed at the end.
        For Col = 1 To Grid.Cols.Count - 1

            If Col = Grid.Cols.Count - 1 Then
                Grid.Cells(1, Col).Value = 0
                Grid.Cells(2, Col).Value = 0
            Else
                Grid.Cells(0, Col).Value = 0
                Dim EmpID As Integer = GetInteger(Grid.Cols(Col).Tag)
                ' Row 0 gets TodayHours from the matching TechDetails entry, and the last match
                ' wins. A technician with no entry keeps 0. Row 2 then starts as a copy of row 0
                ' and row 1 starts at 0.
                For Each TD In TechDetails
                    If TD.EmployeeID = EmpID Then
                        Grid.Cells(0, Col).Value = TD.TodayHours
                    End If
                Next
                Grid.Cells(1, Col).Value = 0
                Grid.Cells(2, Col).Value = Grid.Cells(0, Col).Value
            End If

        Next

        Grid = TechGrid

        ' The Tag is cleared and InitTT2 is called before any rows are rebuilt or any SetTT2 call
        ' is made.
        TechGrid.Tag = ""

        InitTT2()

        Grid.Rows.Clear()

        If MySQLQuickQuery(SQLSt, RecordSet, False) Then

            For Row = 0 To RecordSet.Rows.Count - 1

                RowData = RecordSet.Rows(Row)

                SetJobInfo(RowData("JobID"), RowData("JobType"), RowData("SpecialFlag"), RowData("ClosedDate"), RowData("EndDate"), RowData("EndTime"))

                GetJobStatusInfo(DiaryDate, RowData("JobID"), RowData("JobType"), RowData("SpecialFlag"), RowData("ClosedDate"), RowData("EndDate"), RowData("EndTime"), JobStatus, JobStatusForeColour, JobStatusColour)

                If (Not FilterOpen.Checked) And (JobStatus = "Open") Then Continue For
                If (Not FilterOverdue.Checked) And (JobStatus = "Overdue") Then Continue For
                If (Not FilterClosed.Checked) And (JobStatus = "Closed") Then Continue For
                If (Not FilterBooking.Checked) And (JobStatus = "Booking") Then Continue For
                If (Not FilterClosure.Checked) And (JobStatus = "To be closed") Then Continue For
                If (Not FilterOnHold.Checked) And (JobStatus = "On hold") Then Continue For

                Grid.Rows.Add()
                GridRow = Grid.Rows.Count - 1
                Const ColUnitJobID = 0
                ColNo = ColUnitJobID
                Grid.Cells(GridRow, ColNo).Value = RowData("JobID")
                ' Level 0 makes each job a top-level row.
                Grid.Rows(GridRow).Level = 0

                Const ColUnitDetails = 1
                ColNo = ColUnitDetails
                If (RowData("FirstName") <> "") And GetBoolean(RowData("Private")) Then
                    Grid.Cells(GridRow, ColNo).Value = RowData("ClientCompany") & ", " & RowData("FirstName")
                Else
                    Grid.Cells(GridRow, ColNo).Value = RowData("ClientCompany")
                End If

                Const ColUnitVehicle = 2
                ColNo = ColUnitVehicle
                Grid.Cells(GridRow, ColNo).Value = RowData("Registration")

                Const ColUnitVehicle2 = 3
                ColNo = ColUnitVehicle2
                Grid.Cells(GridRow, ColNo).Value = RowData("Make") & " " & RowData("Model")

                Const ColUnitJobID2 = 4
                ColNo = ColUnitJobID2
                Grid.Cells(GridRow, ColNo).Value = RowData("JobID")
                Grid.Cells(GridRow, ColNo).BackColor = JobStatusColour
                Grid.Cells(GridRow, ColNo).ForeColor = JobStatusForeColour

                Const ColUnitJobStatus = 5
                ColNo = ColUnitJobStatus
                ' The row Tag keeps the status colour alongside the cell colours.
                Grid.Rows(GridRow).Tag = JobStatusColour
                Grid.Cells(GridRow, ColNo).BackColor = JobStatusColour
                Grid.Cells(GridRow, ColNo).ForeColor = JobStatusForeColour
                Grid.Cells(GridRow, ColNo).Value = JobStatus

            Next

            ' Time rows are read only after the job rows exist, in employee then time order. Each
            ' row goes to SetTT2 and then ShowTechTime.
            SQLSt = "Select * from TechTime2 WHERE TheDate = " & DiaryDate & " ORDER " &
                     "BY EmployeeID,TheTime"
            If MySQLQuickQuery(SQLSt, RecordSet, False) Then
                For Row = 0 To RecordSet.Rows.Count - 1

                    SetTT2(RecordSet.Rows(Row))

                    ShowTechTime(RecordSet.Rows(Row))

                Next
            End If

        Else
            ' A failed job query leaves TechGrid with no rows and skips the time rows. TechGrid2
            ' still gets the reset values and totals.
            Grid.Rows.Count = 0

        End If

        CleanupDT(RecordSet)


        ' For each of rows 0 to 2, the technician columns are summed into the last column. For
        ' example, technician columns holding 7.5, 8 and 0 give a total of 15.5.
        Grid = TechGrid2
        For Row = 0 To 2
            Hours = 0.0
            For Col = 1 To Grid.Cols.Count - 2
                Hours += GetDouble(Grid.Cells(Row, Col).Value)
            Next
            Grid.Cells(Row, Grid.Cols.Count - 1).Value = Hours
        Next

    End Sub

    ''' <summary>
    ''' Follows the same guard as TechGridRefresh, but suspends painting on both ClockGrid and
    ''' ClockGrid2 around ClockGridRefresh_, and restores both in Finally.
    ''' </summary>
    Public Sub ClockGridRefresh()

        Static ClockGridRefreshInProgress As Boolean = False

        If ClockGridRefreshInProgress Then
            Return
        End If
        ClockGridRefreshInProgress = True

        WaitOn()

        ClockGrid.BeginUpdate()
        ClockGrid2.BeginUpdate()
        Try
            ClockGridRefresh_()
        Finally
            ClockGrid.EndUpdate()
            ClockGrid2.EndUpdate()

            WaitOff()

            ClockGridRefreshInProgress = False
        End Try

        Exit Sub

    End Sub

#End Region

End Class
