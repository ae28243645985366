' Rebuilds the diary's job grid for the selected DiaryDate from three database reads: bookings and
' invoices, loans, and loan vehicles that are free. JobGridRefresh wraps the work in a re-entry
' guard, a wait indicator and a suspended grid update. JobGridRefresh_ then remembers the current
' row's ID, clears the grid, appends the rows that pass the status filters, sorts, and selects the
' remembered row again. Job rows keep the positive JobID in the ID column, while loan and vehicle
' rows keep the negated LoanID or VehicleID, so one integer column identifies all three kinds.
' JobWeekGridsRefresh guards the week-grid rebuild in the same way.
Imports TenTec.Windows.iGridLib

Partial Public Class DiaryForm
    Inherits MyBaseFormClass

    ''' <summary>
    ''' Entry point for a refresh; the heavy lifting is in JobGridRefresh_, and this wrapper only
    ''' manages the guard flag, the wait state and grid redrawing.
    ''' </summary>
    Public Sub JobGridRefresh()
        ' Static, so the flag lives across calls and is shared by every call on this form's method
        ' rather than reset each time.
        Static InRefresh As Boolean = False

        ' A call made while a refresh is already running, for example from an event raised during
        ' the rebuild, returns at once instead of rebuilding the grid inside itself.
        If InRefresh Then
            Exit Sub
        End If
        InRefresh = True

        WaitOn()
        ' Redraw is suspended while rows are cleared and re-added, and EndUpdate in the Finally
        ' block resumes it even if the rebuild throws.
        JobGrid.BeginUpdate()
        Try
            JobGridRefresh_()
        Finally
            JobGrid.EndUpdate()
            WaitOff()

            ' Cleared in Finally so that a failed refresh does not leave the guard set and block
            ' every later refresh.
            InRefresh = False
        End Try
    End Sub

    Private Sub JobGridRefresh_()
        Dim tb As DataTable = Nothing
        Dim tb2 As DataTable = Nothing
        Dim i, CheckI, j, BoxStart, BoxEnd, VehicleID As Integer
        Dim Box As Integer
        Dim BackColour, ForeColour As Color
        Dim s As String
        Dim Msg As String = ""
        Dim Qtr As Double
        Dim Row As DataRow
        Dim EndDate As Integer
        Dim SaveJobID As Integer

        With JobGrid

            ' The selected row's ID is read before Rows.Clear, because clearing loses the current
            ' row; it is matched again against column 0 once the grid has been rebuilt and sorted.
            SaveJobID = 0
            ClearJobInfo()
            If (.CurRow IsNot Nothing) Then
                SaveJobID = GetInteger(.CurRow.Cells(0).Value)
            End If

            CheckI = 0
            .Rows.Clear()
            .Tag = ""

            'Jobs ---
            Dim SortOn As Integer = GetInteger(GetIniVal("Diary", "JobSort"))

            ' Secondary sort column for the job query, after dseq. An ini value that matches none
            ' of the three grid columns falls back to ClientCompany.
            Dim s2 As String = "ClientCompany"
            If SortOn = JobGridCol_Rego Then
                s2 = "Registration"
            End If
            If SortOn = JobGridCol_JobNum Then
                s2 = "Jobs.JobID"
            End If
            If SortOn = JobGridCol_SASP Then
                s2 = "Salesperson"
            End If

            s = "SELECT Jobs.JobID,StartDate,EndDate,StartTime,EndTime,JobType,Collected,CollectedDT,DCHolder,Jobs.HaveComments,ClosedDate,ClientCompany,FirstName,Private,Registration,Make,Model,Service,Salesperson,dseq,SpecialFlag" & " FROM (((Jobs INNER JOIN Clients ON Jobs.ClientID = Clients.ClientID) INNER JOIN Vehicles ON Jobs.VehicleID = Vehicles.VehicleID) LEFT JOIN JobItems ON Jobs.JobID = JobItems.JobID) LEFT JOIN Services ON JobItems.ServiceID = Services.ServiceID" & " WHERE "
            s &= " (JobItems.Main = True OR JobItems.Main is Null) "
            s &= " AND (JobType = 'Booking' OR JobType = 'Invoice') "
            ' A job is listed if it started on or before the diary date and either ends on or
            ' after it, or is an unclosed invoice and today is on or after the diary date. An
            ' overdue open invoice therefore keeps showing on every diary day from its start
            ' through today.
            s &= " AND StartDate <= " & DiaryDate & " AND (EndDate >= " & DiaryDate & " OR (ClosedDate = 0 AND JobType = 'Invoice' AND " & GetMyDateFromDate(Now) & " >= " & DiaryDate & "))"
            If TimeFilterStart <> 0 Then
                ' TimeFilterStart is multiplied by 4 before it is compared with EndTime, so a
                ' value of 9 becomes 36. Jobs ending on a later date always pass.
                s &= " AND (EndDate > " & DiaryDate & " OR (EndTime > " & TimeFilterStart * 4 & " AND EndDate = " & DiaryDate & "))"
            End If
            If TimeFilterEnd <> 0 Then
                ' The end filter uses the hour after TimeFilterEnd, so 17 becomes (17+1)*4 = 72,
                ' and only jobs starting before that slot on the diary date pass. Jobs that
                ' started on an earlier date always pass.
                s &= " AND (StartDate < " & DiaryDate & " OR (StartTime < " & (TimeFilterEnd + 1) * 4 & " AND StartDate <= " & DiaryDate & "))"
            End If
            If ShowSASP AndAlso (SalesPerson.Text <> "All") Then
                s &= " AND SalesPerson = " & CreateMySQLQueryString(SalesPerson.Text)
            End If
            s &= " ORDER BY dseq," & s2

            ' Set to True below if any listed job has a positive dseq. It is only reset here, so
            ' it reflects the rows built by this refresh.
            HaveDseq = False
            ' Despite its name, this holds the CalcBox result for the current date and time
            ' against the diary date, not any row's end date. It is passed to FillTimeBox for
            ' every job row.
            EndDate = CalcBox(DiaryDate, GetMyDateFromDate(Now), GetMyTimeFromDate(Now), 0)
            If MySQLQuickQuery(s, tb, False) Then
                For i = 0 To tb.Rows.Count - 1
                    Row = tb.Rows(i)

                    ' SetJobInfo is called for every fetched job, including those the filters
                    ' below then hide. GetJobStatusInfo supplies the status text in Msg and the
                    ' colours used for the JobNum cell and the time boxes.
                    SetJobInfo(Row("JobID"), CStr(Row("JobType")), Row("SpecialFlag"), Row("ClosedDate"), Row("EndDate"), Row("EndTime"))
                    GetJobStatusInfo(DiaryDate, Row("JobID"), CStr(Row("JobType")), Row("SpecialFlag"), Row("ClosedDate"), Row("EndDate"), Row("EndTime"), Msg, ForeColour, BackColour)

                    ' A row is skipped only when its status text matches a filter whose box is
                    ' unchecked. Any status text not named here always shows.
                    If (Not (FilterOpen.Checked = False And Msg = "Open")) AndAlso
                            (Not (FilterOverdue.Checked = False And Msg = "Overdue")) AndAlso
                            (Not (FilterClosed.Checked = False And Msg = "Closed")) AndAlso
                            (Not (FilterBooking.Checked = False And Msg = "Booking")) AndAlso
                            (Not (FilterClosure.Checked = False And Msg = "To be closed")) AndAlso
                            (Not (FilterOnHold.Checked = False And Msg = "On hold")) Then

                        .Rows.Add()
                        ' The new row is always the last one, so its index is Count - 1; every
                        ' cell write below uses this index.
                        CheckI = .Rows.Count - 1

                        If Row("dseq") > 0 Then
                            HaveDseq = True
                        End If

                        'Make bits ---------------------------
                        j = JobGridCol_JID
                        .Cells(CheckI, j).Value = Row("JobID")

                        j = JobGridCol_Client
                        ' Private clients whose first name is set are shown as "Company,
                        ' FirstName". All others show the company field alone.
                        If (Row("FirstName") <> "") And GetBoolean(Row("Private")) Then
                            .Cells(CheckI, j).Value = Row("ClientCompany") & ", " & Row("FirstName")
                        Else
                            .Cells(CheckI, j).Value = Row("ClientCompany")
                        End If

                        j = JobGridCol_Rego
                        .Cells(CheckI, j).Value = Row("Registration")

                        j = JobGridCol_MM
                        .Cells(CheckI, j).Value = Row("Make") & " " & Row("Model")

                        j = JobGridCol_Col
                        If GetBoolean(Row("Collected")) Then
                            ' A single space is stored with the tick image rather than an empty
                            ' string, so collected rows hold a non-empty value in this column.
                            .Cells(CheckI, j).Value = " "
                            .Cells(CheckI, j).ImageIndex = 0
                        Else
                            .Cells(CheckI, j).Value = ""
                            .Cells(CheckI, j).ImageIndex = -1
                        End If
                        j = JobGridCol_ColDT
                        If IsDBNull(Row("CollectedDT")) Then
                            .Cells(CheckI, j).Value = ""
                        Else
                            .Cells(CheckI, j).ForeColor = Color.White
                            ' Formats the collection timestamp as day/month/two-digit year with a
                            ' 12-hour time and AM/PM.
                            .Cells(CheckI, j).Value = Format(Row("CollectedDT"), "dd/MM/yy h:mmtt")
                        End If

                        j = JobGridCol_Note
                        If GetBoolean(Row("HaveComments")) Then
                            .Cells(CheckI, j).ImageIndex = 1
                        Else
                            .Cells(CheckI, j).ImageIndex = -1
                        End If

                        j = JobGridCol_Service
                        ' Concatenating with an empty string turns a null Service from the LEFT
                        ' JOIN into "" instead of storing DBNull.
                        .Cells(CheckI, j).Value = "" & Row("Service")

                        j = JobGridCol_JobNum
                        .Cells(CheckI, j).BackColor = BackColour
                        .Cells(CheckI, j).ForeColor = ForeColour
                        .Cells(CheckI, j).Value = Row("JobID")

                        ' The row colour is the status background colour. It is kept in the row
                        ' Tag and used for every time box in the row.
                        Dim RowColour As Color = BackColour

                        j = JobGridCol_SASP
                        If ShowSASP Then
                            .Cells(CheckI, j).Value = Row("Salesperson")
                        Else
                            .Cells(CheckI, j).Value = ""
                        End If

                        j = JobGridCol_DC
                        ' The DC tick appears only when ShowDC is on and the job's DCHolder flag
                        ' is set.
                        If ShowDC And GetBoolean(Row("DCHolder")) Then
                            .Cells(CheckI, j).Value = " "
                            .Cells(CheckI, j).ImageIndex = 0
                        Else
                            .Cells(CheckI, j).Value = ""
                            .Cells(CheckI, j).ImageIndex = -1
                        End If

                        ' CalcStartEndBoxes fills BoxStart and BoxEnd ByRef from the row's dates
                        ' and times. Those values bound the cells that FillTimeBox colours.
                        CalcStartEndBoxes(BoxStart, BoxEnd, Row)

                        .Rows(CheckI).Tag = RowColour

                        'Last col is for HVG and hrs tracked, so ends at Cols.Count - 2
                        For j = JobGridCol_Hours To .Cols.Count - 2
                            ' Fills each time-slot column from JobGridCol_Hours up to the
                            ' second-last column, leaving the last column for the hours total set
                            ' below.
                            FillTimeBox(JobGrid, CheckI, j, RowColour, BoxStart, BoxEnd, EndDate)
                        Next
                    End If
                Next
            End If
            CleanupDT(tb)

            Dim AllJobIDs As New List(Of Integer)
            Dim JobID As Integer

            ' Only job rows exist at this point, so the hours column is zeroed and collected for
            ' job rows alone. Loan and vehicle rows are appended after this pass and are not
            ' touched by it.
            AllJobIDs.Clear()
            For i = 0 To .Rows.Count - 1
                .Cells(i, .Cols.Count - 1).Value = 0
                JobID = GetInteger(.Cells(i, 0).Value)
                If (ValidID(JobID)) Then
                    AllJobIDs.Add(JobID)
                End If
            Next

            If (AllJobIDs.Count > 0) Then
                ' Counts TechTime2 rows per job for the diary date. For IDs 12 and 15 the filter
                ' reads "(JobID = 12 OR JobID = 15) AND TheDate = ...".
                s = "Select JobID,Count(*) AS `Qtr` FROM TechTime2 WHERE ("
                Dim ThisJobs As String = ""
                For Each JobID In AllJobIDs
                    If (ThisJobs <> "") Then
                        ThisJobs &= " OR "
                    End If
                    ThisJobs &= "JobID = " & JobID.ToString
                Next
                s = s & ThisJobs
                s = s & ")"
                s = s & " AND TheDate = " & DiaryDate & " GROUP BY JobID"
                ' Each job row looks up its count with a linear scan of tb2. Jobs with no tracked
                ' time keep the 0 written earlier.
                If (MySQLQuickQuery(s, tb2, False)) Then
                    For i = 0 To .Rows.Count - 1
                        JobID = GetInteger(.Cells(i, 0).Value)
                        If (ValidID(JobID)) Then
                            For j = 0 To tb2.Rows.Count - 1
                                If (tb2.Rows(j).Item("JobID") = JobID) Then
                                    Qtr = GetDouble(tb2.Rows(j).Item("Qtr"))
                                    ' Each counted row is a quarter hour, so dividing by 4 gives
                                    ' hours: a count of 6 shows as 1.5.
                                    .Cells(i, .Cols.Count - 1).Value = Qtr / 4
                                    Exit For
                                End If
                            Next
                        End If
                    Next
                End If
                CleanupDT(tb2)
            End If

            'Loan Cars ---

            If FilterLoanAlloc.Checked Or FilterLoanOver.Checked Then
                ' Loans are fetched only when the allocated or overdue loan filter is on. The date
                ' and time conditions mirror the job query, with Returned = False taking the place
                ' of the open-invoice test.
                s = "SELECT LoanID,StartDate,EndDate,StartTime,EndTime,Returned,Loans.HaveComments,ClientCompany,FirstName,Private,Registration,Make,Model FROM Loans,Clients,Vehicles WHERE "
                s &= " Loans.ClientID = Clients.ClientID AND Loans.VehicleID = Vehicles.VehicleID"
                s &= " AND StartDate <= " & DiaryDate & " AND (EndDate >= " & DiaryDate & " OR (Returned = False AND " & GetMyDateFromDate(Now) & " >= " & DiaryDate & "))"
                If TimeFilterStart <> 0 Then
                    s &= " AND (EndDate > " & DiaryDate & " OR (EndTime > " & TimeFilterStart * 4 & " AND EndDate = " & DiaryDate & "))"
                End If
                If TimeFilterEnd <> 0 Then
                    s &= " AND (StartDate < " & DiaryDate & " OR (StartTime < " & (TimeFilterEnd + 1) * 4 & " AND StartDate <= " & DiaryDate & "))"
                End If
                s &= " ORDER BY dseq"

                If MySQLQuickQuery(s, tb, False) Then
                    For i = 0 To tb.Rows.Count - 1
                        Row = tb.Rows(i)

                        ' Recomputed for each loan because Box below may reuse it. It gives the
                        ' same CalcBox value for the current moment that the job rows use.
                        EndDate = CalcBox(DiaryDate, GetMyDateFromDate(Now), GetMyTimeFromDate(Now), 0)
                        ' The negated LoanID lets status and info lookups, and the grid's ID
                        ' column, tell loans apart from jobs. Returned is passed in the flag
                        ' position that jobs use for SpecialFlag.
                        SetJobInfo(-Row("LoanID"), "Loan", Row("Returned"), Nothing, Row("EndDate"), Row("EndTime"))
                        GetJobStatusInfo(DiaryDate, -Row("LoanID"), "Loan", Row("Returned"), Nothing, Row("EndDate"), Row("EndTime"), Msg, ForeColour, BackColour)

                        If (Not (FilterLoanAvail.Checked = False And Msg = "Loan car available")) AndAlso
                            (Not (FilterLoanAlloc.Checked = False And Msg = "Loan car allocated")) AndAlso
                            (Not (FilterLoanOver.Checked = False And Msg = "Loan car overdue")) Then
                            .Rows.Add()

                            CheckI = .Rows.Count - 1
                            ' Loan rows are marked not sortable.
                            .Rows(CheckI).Sortable = False

                            'Make bits ---------------------------
                            j = JobGridCol_JID
                            ' Stored negated, so the selection restore at the end matches the same
                            ' negative value saved from column 0.
                            .Cells(CheckI, j).Value = -Row("LoanID")

                            j = JobGridCol_Client
                            If (Row("FirstName") <> "") And GetBoolean(Row("Private")) Then
                                .Cells(CheckI, j).Value = Row("ClientCompany") & ", " & Row("FirstName")
                            Else
                                .Cells(CheckI, j).Value = Row("ClientCompany")
                            End If

                            j = JobGridCol_Rego
                            .Cells(CheckI, j).Value = Row("Registration")

                            j = JobGridCol_MM
                            .Cells(CheckI, j).Value = Row("Make") & " " & Row("Model")

                            j = JobGridCol_Col
                            If GetBoolean(Row("Returned")) Then
                                .Cells(CheckI, j).Value = " "
                                .Cells(CheckI, j).ImageIndex = 0
                            Else
                                .Cells(CheckI, j).Value = ""
                                .Cells(CheckI, j).ImageIndex = -1
                            End If


                            j = JobGridCol_Note
                            ' Unlike the job rows, this compares HaveComments directly with 1
                            ' instead of going through GetBoolean.
                            If Row("HaveComments") = 1 Then
                                .Cells(CheckI, j).Value = " "
                                .Cells(CheckI, j).ImageIndex = 1
                            Else
                                .Cells(CheckI, j).Value = ""
                                .Cells(CheckI, j).ImageIndex = -1
                            End If

                            j = JobGridCol_JobNum
                            .Cells(CheckI, j).BackColor = BackColour
                            .Cells(CheckI, j).ForeColor = ForeColour

                            CalcStartEndBoxes(BoxStart, BoxEnd, Row)

                            ' Box carries the current-moment value into FillTimeBox for unreturned
                            ' loans. Returned loans pass -1 instead.
                            Box = EndDate
                            If GetBoolean(Row("Returned")) = True Then
                                Box = -1
                            End If
                            'Last col is for HVG and hrs tracked, so ends at Cols.Count - 2
                            For j = JobGridCol_Hours To .Cols.Count - 2
                                FillTimeBox(JobGrid, CheckI, j, BackColour, BoxStart, BoxEnd, Box)
                            Next
                        End If
                    Next
                End If
                CleanupDT(tb)
            End If

            If FilterLoanAvail.Checked Then
                ' Runs only when the available-loan filter is on; each loan vehicle that is not
                ' hidden is checked one at a time.
                s = "SELECT VehicleID,Registration,Make,Model FROM Vehicles WHERE Loan = True AND Hidden = False"
                If MySQLQuickQuery(s, tb, False) Then
                    For i = 0 To tb.Rows.Count - 1
                        Row = tb.Rows(i)

                        VehicleID = Row("VehicleID")
                        Dim VehicleRego As String = Row("Registration")
                        Dim VehicleMake As String = Row("Make")
                        Dim VehicleModel As String = Row("Model")

                        'Check if vehicle is loaned ----------------
                        If DiaryDate = GetMyDateFromDate(Now) Then
                            'Loan car is booked for today ---------------
                            s = "SELECT LoanID FROM Loans WHERE Loans.VehicleID = " & VehicleID &
                                " AND StartDate <= " & DiaryDate &
                                " AND StartTime <= " & EndDate &
                                " AND (EndDate >= " & DiaryDate &
                                " AND EndTime >= " & EndDate &
                                " OR (Returned = False AND " & GetMyDateFromDate(Now) & " >= " & DiaryDate &
                                " AND " & GetMyTimeFromDate(Now) & " >= " & EndDate &
                                "))"
                        Else
                            'Loan car is booked for a non-consecutive day ---------------
                            s = "SELECT LoanID FROM Loans WHERE Loans.VehicleID = " & VehicleID &
                                " AND StartDate <= " & DiaryDate &
                                " AND (EndDate >= " & DiaryDate &
                                " OR (Returned = False AND " & GetMyDateFromDate(Now) & " >= " & DiaryDate &
                                "))"
                        End If
                        ' When MySQLCheckQuery returns False for the loan query above, the vehicle
                        ' is treated as free and gets a row. For today's date that query also
                        ' compares loan times and the current time with the CalcBox value held in
                        ' EndDate.
                        If Not MySQLCheckQuery(s, True) Then
                            ' Vehicles use the negated VehicleID, type "Vehicle" and a fixed flag
                            ' of 2, so their status and colours come from GetJobStatusInfo like
                            ' the other rows.
                            GetJobStatusInfo(DiaryDate, -VehicleID, "Vehicle", 2, 0, 0, 0, Msg, ForeColour, BackColour)
                            SetJobInfo(-VehicleID, "Vehicle", 2, 0, 0, 0)
                            'Loan car is available -------------------------
                            'Make new row ----------------------------
                            .Rows.Add()
                            CheckI = .Rows.Count - 1
                            .Rows(CheckI).Sortable = False

                            'Make bits ------------------
                            j = JobGridCol_JID
                            .Cells(CheckI, j).Value = -VehicleID

                            j = JobGridCol_Client
                            ' A free vehicle has no client, so the column shows "n/a". No time
                            ' boxes are filled for these rows.
                            .Cells(CheckI, j).Value = "n/a"

                            j = JobGridCol_Rego
                            .Cells(CheckI, j).Value = VehicleRego

                            j = JobGridCol_MM
                            .Cells(CheckI, j).Value = VehicleMake & " " & VehicleModel

                            j = JobGridCol_Col
                            .Cells(CheckI, j).Value = ""
                            .Cells(CheckI, j).ImageIndex = -1

                            j = JobGridCol_Note
                            .Cells(CheckI, j).Value = ""
                            .Cells(CheckI, j).ImageIndex = -1

                            j = JobGridCol_JobNum
                            .Cells(CheckI, j).BackColor = BackColour
                            .Cells(CheckI, j).ForeColor = ForeColour
                        End If
                    Next
                End If
            End If
            ' CleanupDT is applied to tb here whether or not the vehicle query ran.
            CleanupDT(tb)

            ' The grid is re-sorted only if a sort was set up on it; otherwise rows keep the order
            ' in which they were added.
            If (.SortObject IsNot Nothing) Then
                .Sort()
            End If

            ' Restores the selection by scanning column 0 for the saved ID. If that row was
            ' filtered out this time, nothing is selected.
            If ValidID(SaveJobID) Then
                For i = 0 To .Rows.Count - 1
                    If (GetInteger(.Cells(i, 0).Value) = SaveJobID) Then
                        .SetCurRow(i)
                        Exit For
                    End If
                Next
            End If

        End With
    End Sub

    ''' <summary>
    ''' Same guard pattern as JobGridRefresh, but without BeginUpdate and EndUpdate, so any
    ''' suspension of redrawing for the week grids is left to JobWeekGridsRefresh_.
    ''' </summary>
    Public Sub JobWeekGridsRefresh()
        ' Kept apart from InRefresh, so a week-grid refresh can run while the job grid is
        ' refreshing and the reverse.
        Static InJobWeekGridsRefresh As Boolean = False

        If InJobWeekGridsRefresh Then
            Exit Sub
        End If
        InJobWeekGridsRefresh = True

        WaitOn()
        Try
            JobWeekGridsRefresh_()
        Finally
            WaitOff()

            ' Reset in Finally so that an exception in JobWeekGridsRefresh_ does not block later
            ' week-grid refreshes.
            InJobWeekGridsRefresh = False
        End Try
    End Sub

End Class
