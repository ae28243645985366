' Fills the diary form's one-day appointment grid and its week grids of appointments and tasks
' from the Tasks table. It also sends double-clicks on the job, tech, clock and week grids to the
' matching booking, job card, client, vehicle or loan car screen. Each query is built as SQL text
' from RealDiaryDate and the current user, run through MySQLQuickQuery, and its rows written cell
' by cell into a grid. ShowBooking chooses the screen from the sign of the row's ID, the grid's
' name and the clicked column. Static flags in TaskWeekGridsRefresh and ShowBooking drop a call
' that arrives while the same routine is still running.
Imports Automation.Glob
Imports Automation.SheetModule
Imports Syncfusion.Windows.Forms.Tools

Partial Public Class DiaryForm
    Inherits MyBaseFormClass

#Disable Warning IDE0060 ' Remove unused parameter
    ''' <summary>
    ''' Rebuilds AppGrid for RealDiaryDate: blanks every cell outside column 0, fills a row range
    ''' per appointment, pads the cells still empty and merges the columns. Only type 2 items whose
    ''' start and end both fall on that calendar day are shown, so an appointment running past
    ''' midnight is left out.
    ''' </summary>
    Private Sub ShowAppointments()
        ' show appointments for this day

        Dim DT As DataTable = Nothing
        Dim DR As DataRow
        Dim SQL As String, DatePart As String, TimePart As String

        SQL = "SELECT TaskID,StartDT,EndDT,RemindDT,SnoozeDT,TaskTitle" &
                     " FROM Tasks WHERE ItemType = 2 "

        ' When the user list is shown the grid follows CUserID rather than the logged-in user;
        ' AppGrid_CellDoubleClick makes the same visible-or-not choice when it picks whom the
        ' appointment is for.
        If UserList.Visible Then
            SQL = SQL & " AND ForID = " & CUserID
        Else
            SQL = SQL & " AND ForID = " & CurrentUserID
        End If

        ' Both bounds are yyyy-MM-dd text literals, and the end bound is exclusive at midnight
        ' starting the next day, so day D covers StartDT >= D and EndDT < D+1.
        DatePart = RealDiaryDate.ToString("yyyy-MM-dd")
        SQL = SQL & " AND StartDT >= '" & DatePart & "'"
        DatePart = RealDiaryDate.AddDays(1).ToString("yyyy-MM-dd")
        SQL = SQL & " AND EndDT < '" & DatePart & "'"

        SQL = SQL & " ORDER BY StartDT ASC,TaskID DESC"

        With AppGrid
            Dim GridHalfLen As Integer, i As Integer, j As Integer, StartRow As Integer, EndRow As Integer, Col1 As Integer
            Dim StartTimeInt As Integer, EndTimeInt As Integer
            Dim Shade As Integer = 1

            ' The row count is kept to clamp each appointment's last row, so an end time beyond
            ' the grid fills to the bottom instead of indexing past it.
            GridHalfLen = .Rows.Count
            .UnmergeAllCells()

            ' The selection is cleared so no cell stays current while the grid's contents are
            ' rebuilt.
            .CurCell = Nothing

            ' format the grid
            For i = 0 To .Rows.Count - 1
                ' Column 0 keeps its content; columns 1 to the last are reset to blank text and
                ' the grid's own colours.
                For j = 1 To .Cols.Count - 1
                    .Cells(i, j).Value = ""
                    .Cells(i, j).BackColor = .BackColor
                    .Cells(i, j).ForeColor = .ForeColor
                Next
            Next

            ' proceed through results
            If MySQLQuickQuery(SQL, DT, False) Then

                For i = 0 To DT.Rows.Count - 1
                    DR = DT.Rows(i)
                    ' Rows come from GetMyTimeFromDate less 20 for the start and less 21 for the
                    ' end. For example, values of 36 and 40 fill rows 16 to 19, so the row at the
                    ' end value itself stays empty. A start below the first row is clamped to row
                    ' 0.
                    StartTimeInt = GetMyTimeFromDate(CDate(DR!StartDT)) - 20
                    If StartTimeInt < 0 Then StartTimeInt = 0
                    EndTimeInt = GetMyTimeFromDate(CDate(DR!EndDT)) - 21
                    If EndTimeInt > GridHalfLen - 1 Then EndTimeInt = GridHalfLen - 1

                    ' Where appointments overlap, later results overwrite earlier rows, so with
                    ' this ORDER BY the latest-starting one (for equal starts, the lowest TaskID)
                    ' stays visible.
                    For Idx = StartTimeInt To EndTimeInt
                        ' Column 1 holds the padded ID in matching fore and back colours, so its
                        ' text cannot be seen. Column 2 keeps the raw TaskID in a transparent
                        ' colour for AppGrid_CellDoubleClick to read back.
                        .Cells(Idx, 1).Value = "     " & DR!TaskID.ToString
                        .Cells(Idx, 2).Value = DR!TaskID
                        .Cells(Idx, 2).ForeColor = Color.Transparent
                        .Cells(Idx, 3).Value = DR!TaskTitle

                        ' Shade flips once per appointment rather than per row, so consecutive
                        ' appointments alternate between colour pairs 1/3 and 2/4 and adjacent
                        ' ones stay distinct.
                        Col1 = 1
                        ' shade on both grid by 10 minute
                        If Shade = 1 Then
                            .Cells(Idx, Col1).BackColor = AppointmentColour1
                            .Cells(Idx, Col1).ForeColor = AppointmentColour1
                        Else
                            .Cells(Idx, Col1).BackColor = AppointmentColour2
                            .Cells(Idx, Col1).ForeColor = AppointmentColour2
                        End If
                        Col1 = 3
                        If Shade = 1 Then
                            .Cells(Idx, Col1).BackColor = AppointmentColour3
                        Else
                            .Cells(Idx, Col1).BackColor = AppointmentColour4
                        End If

                    Next

                    If Shade = 1 Then
                        Shade = 2
                    Else
                        Shade = 1
                    End If
                Next

            End If

            For i = 0 To .Rows.Count - 1
                For j = 1 To .Cols.Count - 1
                    ' Each still-empty cell gets i+1 spaces, a value unique to its row. As a
                    ' result, no two empty cells in a column are equal, while every row of one
                    ' appointment holds identical values in columns 1 to 3 for the merge that
                    ' follows.
                    If .Cells(i, j).Value.ToString = "" Then
                        .Cells(i, j).Value = Space(i + 1)
                    End If
                Next
            Next

            ' Merging runs only after every value is final, padding included; UnmergeAllCells at
            ' the start undoes the previous call's merges.
            AppGrid.MergeCellsInCols(0)
            AppGrid.MergeCellsInCols(1)
            AppGrid.MergeCellsInCols(2)
            AppGrid.MergeCellsInCols(3)

        End With

    End Sub

    ''' <summary>
    ''' A call made while a refresh is running returns at once. The Finally block clears the flag
    ''' and the wait state even when the refresh throws, so later calls are not blocked.
    ''' </summary>
    Private Sub TaskWeekGridsRefresh()
        Static TaskWeekRefresh As Boolean = False
        If TaskWeekRefresh Then Exit Sub
        TaskWeekRefresh = True
        WaitOn()
        Try
            TaskAppWeekGridsRefresh_()
        Finally
            WaitOff()
            TaskWeekRefresh = False
        End Try
    End Sub

#Enable Warning IDE0060 ' Remove unused parameter
    ''' <summary>
    ''' Rebuilds TaskWeekGrid0 to TaskWeekGrid6 with appointments for RealDiaryDate plus 0 to 6
    ''' days, then TaskWeekGrid7 with tasks. Each grid is emptied and refilled between BeginUpdate
    ''' and EndUpdate, and always ends with a grey placeholder row, even when its query returns
    ''' nothing.
    ''' </summary>
    Sub TaskAppWeekGridsRefresh_()

        ' 5 days
        Dim SQL As String, DatePart As String
        Dim DT As DataTable = Nothing
        Dim DR As DataRow
        Dim Row As Integer, Col As Integer, I As Integer
        Dim G As TenTec.Windows.iGridLib.iGrid = Nothing
        Dim D As Integer
        Dim CurrentDate, DateT As Date

        With TaskWeekGrid0

            For D = 0 To 6

                ' D picks the day grid and is also the day offset added to RealDiaryDate below.
                Select Case D
                    Case 0
                        G = TaskWeekGrid0
                    Case 1
                        G = TaskWeekGrid1
                    Case 2
                        G = TaskWeekGrid2
                    Case 3
                        G = TaskWeekGrid3
                    Case 4
                        G = TaskWeekGrid4
                    Case 5
                        G = TaskWeekGrid5
                    Case 6
                        G = TaskWeekGrid6
                End Select

                G.BeginUpdate()

                CurrentDate = DateAdd("d", D, RealDiaryDate)
                GetMyDateFromDate(CurrentDate)

                G.Header.Cells(1, 1).Value = CurrentDate.ToString("D")

                ' Col counts the rows added so far and Row is the zero-based index of the newest
                ' one; the row count grows by one before each result's cells are written.
                Col = 0
                G.Rows.Count = 0

                ' accumulate tasks for this date
                SQL = "SELECT TaskID,StartDT,EndDT,TaskTitle" &
                                 " FROM Tasks WHERE ItemType = 2"

                ' Unlike ShowAppointments, the week grids always use CurrentUserID, whether or not
                ' the user list is visible.
                SQL = SQL & " AND ForID = " & CurrentUserID

                DatePart = CurrentDate.ToString("yyyy-MM-dd")
                SQL = SQL & " AND StartDT >= '" & DatePart & "'"
                DatePart = CurrentDate.AddDays(1).ToString("yyyy-MM-dd")
                SQL = SQL & " AND EndDT < '" & DatePart & "'"

                SQL = SQL & " ORDER BY StartDT ASC,TaskID DESC"

                If MySQLQuickQuery(SQL, DT, False) Then

                    For I = 0 To DT.Rows.Count - 1
                        DR = DT.Rows(I)
                        Col += 1
                        Row = Col - 1
                        G.Rows.Count = Col
                        G.Cells(Row, 0).Value = DR!TaskID
                        G.Cells(Row, 1).Value = DR!TaskTitle
                        ' Times show without a padded hour, for example 9:05AM.
                        G.Cells(Row, 2).Value = CDate(DR!StartDT).ToString("h:mmtt")
                        G.Cells(Row, 3).Value = CDate(DR!EndDT).ToString("h:mmtt")
                    Next

                End If

                ' The placeholder is added after the results, so with three appointments it
                ' becomes row 3, the fourth row.
                Col += 1
                G.Rows.Count = Col
                Row = Col - 1

                G.Cells(Row, 1).Value = "<Create new appointment>"
                G.Cells(Row, 1).TextAlign = TenTec.Windows.iGridLib.iGContentAlignment.MiddleCenter
                G.Cells(Row, 1).ForeColor = Color.Gray

                G.EndUpdate()

            Next

            G = TaskWeekGrid7

            G.Header.Cells(1, 1).Value = "Tasks"

            CurrentDate = RealDiaryDate.AddDays(7)
            GetMyDateFromDate(CurrentDate)
            I = GetMyDateFromDate(RealDiaryDate)

            ' accumulate tasks for this date
            SQL = "SELECT TaskID,TaskType,StartDT,EndDT,DoneID,RemindDT,SnoozeDT,TaskTitle" &
                                 " FROM Tasks WHERE ItemType = 3 "

            ' Tasks addressed to the current user, to CurrentUserClass or to ForID 0 are all
            ' included.
            SQL = SQL & " AND (ForID = " & CurrentUserID & " OR ForID = " & CurrentUserClass & " OR ForID = 0)"

            DatePart = CurrentDate.ToString("yyyy-MM-dd")

            SQL = SQL & " AND StartDT < '" & DatePart & "'"

            DatePart = RealDiaryDate.ToString("yyyy-MM-dd")

            ' The second comparison is computed here and written into the SQL as two literal
            ' numbers, so the database sees a constant. Tasks with no EndDT that started before
            ' the diary date are therefore carried in only when the number for now is at least the
            ' diary date's. Tasks starting on or after the diary date are included either way.
            SQL = SQL & " AND (StartDT >= '" & DatePart & "' OR (IsNull(EndDT)" &
                            " AND " & CStr(GetMyDateFromDate(Date.Now)) & " >= " & I & "))"

            SQL = SQL & " ORDER BY StartDT ASC, TaskID ASC"

            G.BeginUpdate()

            Col = 0
            G.Rows.Count = 0

            If MySQLQuickQuery(SQL, DT, False) Then

                For I = 0 To DT.Rows.Count - 1
                    DR = DT.Rows(I)

                    Col += 1
                    Row = Col - 1
                    G.Rows.Count = Col
                    ' Column 0 holds the TaskID, column 2 the type name and title, and column 1
                    ' only a status image.
                    Dim Itm As Integer = 0
                    G.Cells(Row, Itm).Value = DR!TaskID
                    Itm = 2
                    G.Cells(Row, Itm).Value = GetTaskType(CInt(DR!TaskType)) & ": " & DR!TaskTitle


                    Itm = 1
                    ' A null EndDT marks an open task, checked in this order: if its start has
                    ' passed it gets image 3 and a bold row; otherwise a snooze time gives image
                    ' 4, and a reminder time gives image 2. A task with an EndDT gets image 0 and
                    ' the done background.
                    If IsDBNull(DR!EndDT) Then
                        If DR!StartDT < Date.Now Then
                            G.Cells(Row, Itm).ImageIndex = 3
                            G.Rows(Row).CellStyle.Font = New Font(G.Font, FontStyle.Bold)
                        ElseIf Not IsDBNull(DR!SnoozeDT) Then
                            G.Cells(Row, Itm).ImageIndex = 4
                        ElseIf Not IsDBNull(DR!RemindDT) Then
                            G.Cells(Row, Itm).ImageIndex = 2
                        End If
                    Else
                        G.Cells(Row, Itm).ImageIndex = 0
                        G.Rows(Row).CellStyle.BackColor = TaskDoneColour
                    End If

                    ' TaskType 1 to 6 each set the row's text colour; any other value keeps the
                    ' grid default.
                    Select Case DR!TaskType
                        Case 1
                            G.Rows(Row).CellStyle.ForeColor = LocalTaskColour
                        Case 2
                            G.Rows(Row).CellStyle.ForeColor = ContactTaskColour
                        Case 3
                            G.Rows(Row).CellStyle.ForeColor = MaintTaskColour
                        Case 4
                            G.Rows(Row).CellStyle.ForeColor = AdminTaskColour
                        Case 5
                            G.Rows(Row).CellStyle.ForeColor = IncidentTaskColour
                        Case 6
                            G.Rows(Row).CellStyle.ForeColor = SupplierTaskColour
                    End Select

                Next

            End If

            Col += 1
            G.Rows.Count = Col
            Row = Col - 1

            G.Cells(Row, 2).Value = "<Create new task>"
            G.Cells(Row, 2).TextAlign = TenTec.Windows.iGridLib.iGContentAlignment.MiddleCenter
            G.Cells(Row, 2).ForeColor = Color.Gray

            G.EndUpdate()

        End With

    End Sub

    Private Sub DiaryForm_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint

    End Sub

    Private Sub BotTechLayout_Paint(sender As Object, e As PaintEventArgs)

    End Sub

    Private Sub TechTimePanel_SplitterMoved(sender As Object, e As SplitterEventArgs) Handles TechTimePanel.SplitterMoved

    End Sub

    ''' <summary>
    ''' These three handlers replace the splitter's own drag. A left press fixes the splitter so the
    ''' control ignores it, moving with the button held sets SplitterDistance to the mouse Y, and
    ''' release unfixes it.
    ''' </summary>
    Private Sub TechTimePanel_MouseDown(sender As Object, e As MouseEventArgs) Handles TechTimePanel.MouseDown
        Select Case e.Button
            Case Windows.Forms.MouseButtons.Left
                CType(sender, SplitContainer).IsSplitterFixed = True
        End Select
    End Sub

    Private Sub TechTimePanel_MouseUp(sender As Object, e As MouseEventArgs) Handles TechTimePanel.MouseUp
        Select Case e.Button
            Case Windows.Forms.MouseButtons.Left
                CType(sender, SplitContainer).IsSplitterFixed = False
        End Select
    End Sub

    Private Sub TechTimePanel_MouseMove(sender As Object, e As MouseEventArgs) Handles TechTimePanel.MouseMove
        Select Case e.Button
            Case Windows.Forms.MouseButtons.Left

                Dim SC As SplitContainer = CType(sender, SplitContainer)

                If SC.IsSplitterFixed Then

                    ' Both ends are excluded, so a Y of 0 or of the full height is ignored.
                    If (e.Y > 0) And (e.Y < SC.Height) Then

                        SC.SplitterDistance = e.Y
                        SC.Refresh()

                    End If

                Else

                    SC.IsSplitterFixed = False

                End If
        End Select
    End Sub

    Private Sub TechView_CheckedChanged(sender As Object, e As EventArgs) Handles TechView.CheckedChanged

    End Sub

    Private Sub TechView_DockChanged(sender As Object, e As EventArgs) Handles TechView.DockChanged

    End Sub

    Private Sub AppGrid_Click(sender As Object, e As EventArgs) Handles AppGrid.Click

    End Sub

    ''' <summary>
    ''' The appointment ID comes from the hidden column 2 written by ShowAppointments. The start
    ''' time comes from the row's Tag, and the end time from that Tag value plus 2, each converted
    ''' by GetTimeStringFromMyTime.
    ''' </summary>
    Private Sub AppGrid_CellDoubleClick(sender As Object, e As TenTec.Windows.iGridLib.iGCellDoubleClickEventArgs) Handles AppGrid.CellDoubleClick

        With AppGrid
            Dim Row As Integer = .CurRow.Index
            Dim AptID As Integer, TaskForID As Integer
            Dim StartTime As String, EndTime As String

            AptID = GetInteger(.CellValues(Row, 2))
            StartTime = GetTimeStringFromMyTime(GetInteger(AppGrid.Rows(Row).Tag))
            EndTime = GetTimeStringFromMyTime(GetInteger(AppGrid.Rows(Row).Tag) + 2)

            If UserList.Visible Then
                TaskForID = UserList.Items(UserList.SelectedIndex).IntValue
            Else
                TaskForID = CurrentUserID
            End If

            ' The date is passed as dd/MM/yy text, not as a Date value.
            DoAppointment(AptID, RealDiaryDate.ToString("dd/MM/yy"), StartTime, EndTime, TaskForID)

        End With

    End Sub

    ''' <summary>
    ''' Every open DayNoteForm is closed, whatever day it shows, so one note form remains after the
    ''' click. PrepMe runs after DependencyID and the day text are set and before the form is shown.
    ''' </summary>
    Private Sub NoteBut_Click(sender As Object, e As EventArgs) Handles NoteBut.Click

        Dim DN As DayNoteForm, FA As List(Of Form), F As Form

        ' close any already open forms for the same note/day
        FA = GetAllFormsOfType(GetType(DayNoteForm))
        For Each F In FA
            DN = CType(F, DayNoteForm)
            DN.Close()
        Next

        DN = New DayNoteForm
        DN.DependencyID = FormID
        DN.DiaryDayBox.Text = GetDateStringFromMyDate(DiaryDate)

        DN.PrepMe()
        MyShowForm(DN)

    End Sub

    ''' <summary>
    ''' A linear scan of column 0: the first row equal to jid becomes current and the scan stops. If
    ''' no row matches, nothing changes.
    ''' </summary>
    Public Sub HighlightTechJob(jid As Integer)

        For I = 0 To TechGrid.Rows.Count - 1
            If TechGrid.CellValues(I, 0) = jid Then
                TechGrid.SetCurRow(I)
                Exit Sub
            End If
        Next

    End Sub

    Private Sub JobGrid_CellDoubleClick(sender As Object, e As TenTec.Windows.iGridLib.iGCellDoubleClickEventArgs) Handles JobGrid.CellDoubleClick

        ShowBooking(JobGrid)

    End Sub

    ''' <summary>
    ''' Does nothing unless the database is connected, no operation or transaction is in progress,
    ''' and the grid has a current row and column. Small grids always pass column 0, which steers
    ''' ShowBooking_ into its default branches.
    ''' </summary>
    Private Sub ShowBooking(G As TenTec.Windows.iGridLib.iGrid, Optional SmallGrid As Boolean = False)
        Static DoingBooking As Boolean = False

        If (MySQLIsConnected()) AndAlso (Not (CurrentlyPerformingOperation())) AndAlso (Not (HaveTransaction())) AndAlso (G.Rows.Count <> 0) AndAlso (G.CurRow IsNot Nothing) AndAlso (G.CurCol IsNot Nothing) Then
            If Not DoingBooking Then
                DoingBooking = True
                If (SmallGrid) Then
                    ShowBooking_(G, 0)
                Else
                    ' find what we clicked on ...
                    ShowBooking_(G, G.CurCol.Index)
                End If
                DoingBooking = False
            End If
        End If
    End Sub

    Private Sub ShowBooking_(G As TenTec.Windows.iGridLib.iGrid, MC As Integer)

        Dim VDT As DataTable = Nothing
        Dim Col As Integer, JID As Integer

        ' A negative JID is negated before use. With n/a in the client column it goes straight to
        ' the loan car routines; otherwise it is looked up as a LoanID, so -12 means loan 12.
        JID = GetInteger(G.CellValues(G.CurRow.Index, JobGridCol_JID))

        If JID < 0 Then

            If CStr(G.CellValues(G.CurRow.Index, JobGridCol_Client)) = "n/a" Then

                ' Columns 2 and 3 open the car details; any other column opens the loan car
                ' screen, with -JID as the second argument here but the first in the loan branch
                ' below.
                If (MC = 2) Or (MC = 3) Then
                    DoLoanCarDetails(-JID)
                Else
                    DoLoanCar(0, -JID, 0)
                End If

            Else

                ' If the lookup fails, the allocation is reported as removed and the whole diary
                ' is refreshed so the stale row goes.
                If MySQLQuickQuery("Select * from Loans WHERE LoanID = " & -JID, VDT, False) Then

                    ' loan booking

                    If MC = 1 Then
                        DoClientDetails(VDT.Rows(0)!ClientID, 0)
                    ElseIf (MC = 2) Or (MC = 3) Then
                        DoLoanCarDetails(CInt(VDT.Rows(0)!VehicleID))
                    Else
                        DoLoanCar(-JID, 0, 0)
                    End If

                Else
                    MyMsgBox("That loan car allocation has been removed.", "Automation", False, "")
                    DiaryDisplayRefresh()
                End If

            End If

        Else

            If MySQLQuickQuery("Select ClientID,VehicleID,JobType from Jobs WHERE JobID = " & JID, VDT, False) Then

                ' job booking or appointment maybe (!)

                If G.Name = "JobWeekGrid7" Then
                    ' On JobWeekGrid7, matched by name, the clicked column is ignored: a Rebuild
                    ' row opens DoRebuild, and any other row opens the job card.
                    If (G.CellValues(G.CurRow.Index, 1) = "Rebuild") Then
                        DoRebuild(JID)
                    Else
                        DoJobCard(JID, "", 0, 0, False)
                    End If
                Else

                    If MC = 1 Then
                        DoClientDetails(VDT.Rows(0)!ClientID, 0)
                    ElseIf (MC = 2) Or (MC = 3) Then
                        DoVehicleDetails(VDT.Rows(0)!VehicleID, 0, 0)
                    ElseIf (((MC = 4) Or (MC = 5) And (G.Name = "TechGrid")) And (VDT.Rows(0)!JobType <> "Booking")) Then
                        DoJobCard(JID, "", 0, 0, False)
                    Else
                        ' On JobGrid a click in JobGridCol_Col opens nothing; every other
                        ' remaining case opens the booking details with FormID as the last
                        ' argument.
                        If Not ((MC = JobGridCol_Col) And (G.Name = "JobGrid")) Then
                            DoBookingDetails(JID, 0, 0, "Booking", 0, FormID)
                        End If
                    End If

                End If

            Else

                MyMsgBox("That booking has been deleted.", "Automation", False, "")
                DiaryDisplayRefresh()

            End If

        End If

        ' Runs on every branch, after whichever screen was opened.
        CleanupDT(VDT)


    End Sub

    ''' <summary>
    ''' On JobWeekGrid7 only a valid, non-Rebuild job opens a job card; on any other grid the
    ''' booking details open without checking the ID.
    ''' </summary>
    Private Sub ShowSmallBooking_(G As TenTec.Windows.iGridLib.iGrid)

        Dim JID As Integer

        JID = GetInteger(G.CellValues(G.CurRow.Index, JobGridCol_JID))

        If G.Name = "JobWeekGrid7" Then
            If ValidID(JID) AndAlso CStr(G.CellValues(G.CurRow.Index, 1)) <> "Rebuild" Then
                DoJobCard(JID, "", 0, 0, False)
            End If
        Else
            DoBookingDetails(JID, 0, 0, "Booking", 0, FormID)
        End If

    End Sub


    Private Sub TechGrid_Click(sender As Object, e As EventArgs) Handles TechGrid.Click

    End Sub

    Private Sub TechGrid_CellDoubleClick(sender As Object, e As TenTec.Windows.iGridLib.iGCellDoubleClickEventArgs) Handles TechGrid.CellDoubleClick

        ShowBooking(TechGrid)

    End Sub

    Private Sub ClockGrid_Click(sender As Object, e As EventArgs) Handles ClockGrid.Click

    End Sub

    Private Sub ClockGrid_CellDoubleClick(sender As Object, e As TenTec.Windows.iGridLib.iGCellDoubleClickEventArgs) Handles ClockGrid.CellDoubleClick

        Dim Col As Color = ClockGrid.Cells(e.RowIndex, e.ColIndex).BackColor
        Dim C1 As Color, C2 As Color

        With ClockGrid2
            For I = 1 To .Cols.Count - 1
                GetGridColour(I - 1, C1, C2)
                If Col = C1 Then
                    ' find the job
                    Dim JID As Integer = GetInteger(ClockGrid2.Cols(I).Tag)
                    If ValidID(JID) Then
                        ' Unlike the other grids, this passes 0 rather than FormID as the last
                        ' argument.
                        DoBookingDetails(JID, 0, 0, "Booking", 0, 0)
                    End If

                    Exit For
                End If
            Next
        End With

    End Sub

    ''' <summary>
    ''' Each week grid passes SmallGrid True, so ShowBooking_ gets column 0. A job row then opens
    ''' its booking details, or on JobWeekGrid7 the rebuild or job card, and a loan row opens the
    ''' loan car screen.
    ''' </summary>
    Private Sub JobWeekGrid0_CellDoubleClick(sender As Object, e As TenTec.Windows.iGridLib.iGCellDoubleClickEventArgs) Handles JobWeekGrid0.CellDoubleClick
        ShowBooking(JobWeekGrid0, True)
    End Sub

    Private Sub JobWeekGrid1_CellDoubleClick(sender As Object, e As TenTec.Windows.iGridLib.iGCellDoubleClickEventArgs) Handles JobWeekGrid1.CellDoubleClick
        ShowBooking(JobWeekGrid1, True)
    End Sub

    Private Sub JobWeekGrid2_CellDoubleClick(sender As Object, e As TenTec.Windows.iGridLib.iGCellDoubleClickEventArgs) Handles JobWeekGrid2.CellDoubleClick
        ShowBooking(JobWeekGrid2, True)
    End Sub

    Private Sub JobWeekGrid3_CellDoubleClick(sender As Object, e As TenTec.Windows.iGridLib.iGCellDoubleClickEventArgs) Handles JobWeekGrid3.CellDoubleClick
        ShowBooking(JobWeekGrid3, True)
    End Sub

    Private Sub JobWeekGrid4_CellDoubleClick(sender As Object, e As TenTec.Windows.iGridLib.iGCellDoubleClickEventArgs) Handles JobWeekGrid4.CellDoubleClick
        ShowBooking(JobWeekGrid4, True)
    End Sub

    Private Sub JobWeekGrid5_CellDoubleClick(sender As Object, e As TenTec.Windows.iGridLib.iGCellDoubleClickEventArgs) Handles JobWeekGrid5.CellDoubleClick
        ShowBooking(JobWeekGrid5, True)
    End Sub

    Private Sub JobWeekGrid6_CellDoubleClick(sender As Object, e As TenTec.Windows.iGridLib.iGCellDoubleClickEventArgs) Handles JobWeekGrid6.CellDoubleClick
        ShowBooking(JobWeekGrid6, True)
    End Sub

    Private Sub JobWeekGrid7_CellDoubleClick(sender As Object, e As TenTec.Windows.iGridLib.iGCellDoubleClickEventArgs) Handles JobWeekGrid7.CellDoubleClick
        ShowBooking(JobWeekGrid7, True)
    End Sub

    ''' <summary>
    ''' Each checked view prints on its own, so one click may run several. Only the diary report is
    ''' wrapped in an exception handler.
    ''' </summary>
    Private Sub PrintBut_Click(sender As Object, e As EventArgs) Handles PrintBut.Click
        If TechView.Checked Then
            DoTechWorksheet(1, DiaryDate)
        End If
        If JobView.Checked Then
            Try
                DoDiaryReport(Me)
            Catch ex As Exception
                HandleException(ex, "doing the diary report", "", "PrintBut_Click")
            End Try
        End If
        ' The task view asks through GetDoubleChoice whether to print the task log or the
        ' appointment log.
        If TaskView.Checked Then
            GetDoubleChoice(FormID, "Select print option", "Task log", "Appointment log")
        End If
    End Sub

    ''' <summary>
    ''' All three arguments are 0, whereas the grid paths pass -JID in one of the first two places.
    ''' </summary>
    Private Sub LoanCarBut_Click(sender As Object, e As EventArgs) Handles LoanCarBut.Click

        ' loan car booking

        DoLoanCar(0, 0, 0)

    End Sub

    Private Sub BookingBut_Click(sender As Object, e As EventArgs) Handles BookingBut.Click

        ' StepByStep chooses DoStepByStep; otherwise the booking details open with job ID 0 and
        ' FormID as the last argument.
        If StepByStep Then
            DoStepByStep(FormID)
        Else
            DoBookingDetails(0, 0, 0, "Booking", 0, FormID)
        End If

    End Sub


    Private Sub DayNoteLabel_Click(sender As Object, e As EventArgs) Handles DayNoteLabel.Click

    End Sub

End Class
