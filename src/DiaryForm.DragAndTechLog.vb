' Handles user input on the diary form: job-grid clicks, deletion and drag-reordering, technician
' time painting, user selection and filter changes. Column 0 of the job grid holds a signed ID,
' where a negative value is a loan-car row carrying the negated loan ID and a positive value is a
' job or booking. Technician-grid clicks are not written straight to the database. They are queued
' in TechLog, marked "*" in the cell, and flushed in one SQL batch by TechTimer once the form is
' active and no other database work is running. Filter changes restart the form timer, and
' DoFormTimer refreshes only when control values differ from the saved originals. Boolean guards
' (dw, dx, dy, IsLogging) stop each loop from re-entering itself.
Imports TenTec.Windows.iGridLib
Imports Automation.Glob

Partial Public Class DiaryForm
    Inherits Automation.MyBaseFormClass


    ''' <summary>
    ''' The Note column opens the comment picker chosen by the ID's sign: -42 opens loan comments
    ''' for loan 42, and a valid positive ID opens booking comments.
    ''' </summary>
    Private Sub JobGrid_CellClick(sender As Object, e As iGCellClickEventArgs) Handles JobGrid.CellClick
        If e.ColIndex = JobGridCol_Note Then
            Dim JobID As Integer
            JobID = GetInteger(JobGrid.CellValues(e.RowIndex, 0))
            If JobID < 0 Then
                DoForm(PicklistModule.PickMode.PM_LoanComments, -JobID, Nothing, FormID)
            ElseIf ValidID(JobID) Then
                DoForm(PicklistModule.PickMode.PM_BookingComments, JobID, Nothing, FormID)
            End If
        End If
        ' The Collected column works on the grid's current row, not on e.RowIndex. Its cell text
        ' encodes the state: empty means not collected and a single space means collected.
        If e.ColIndex = JobGridCol_Col Then
            Dim r As Integer
            r = JobGrid.CurRow.Index
            Dim JobID As Integer
            JobID = GetInteger(JobGrid.CellValues(r, 0))
            Dim mc As String
            mc = JobGrid.CellValues(r, JobGridCol_Client)
            ' Loan rows whose client reads "n/a" are ignored. For other loan rows, an empty cell
            ' opens the loan-car form with Returned pre-ticked and AutoReturn set; any other text
            ' does nothing.
            If JobID < 0 And mc <> "n/a" Then
                If JobGrid.CellValues(r, JobGridCol_Col) = "" Then
                    Dim F As Form
                    ' DoLoanCar's result is turned back into a form reference. The TypeOf test
                    ' keeps the setup from running if that lookup does not yield a LoanCarForm.
                    F = GetFormRefFromID(DoLoanCar(-JobID, 0, 0))
                    If TypeOf F Is LoanCarForm Then
                        With F
                            Dim l As LoanCarForm
                            l = F
                            l.AutoReturn = True
                            l.Returned.Checked = True
                        End With
                    End If
                ElseIf JobGrid.CellValues(r, JobGridCol_Col) = " " Then
                Else
                End If
            ElseIf ValidID(JobID) Then
                ' aChange records whether an UPDATE was issued, so a refused request does not
                ' trigger a reload.
                Dim aChange As Boolean = False
                If JobGrid.CellValues(r, JobGridCol_Col) = "" Then
                    ' Only closed jobs may be flagged as collected; open jobs get a message and
                    ' the database is left unchanged.
                    If JobClosed(JobID) Then
                        ' The escaped quotes in the format string wrap the timestamp in single
                        ' quotes, giving a quoted yyyy-MM-dd HH:mm:ss SQL literal.
                        MySQLExecute("UPDATE Jobs SET Collected = True, CollectedDT = " & Date.Now.ToString("\'yyyy-MM-dd HH:mm:ss\'") & " WHERE JobID = " & JobID, False, "", False)
                        aChange = True
                    Else
                        MyMsgBox("Only closed jobs can be flagged as collected.", "Automation", False, "")
                    End If
                ElseIf JobGrid.CellValues(r, JobGridCol_Col) = " " Then
                    ' Un-flagging clears both the flag and its timestamp, so CollectedDT is never
                    ' left set on an uncollected job.
                    MySQLExecute("UPDATE Jobs SET Collected = False, CollectedDT = NULL WHERE JobID = " & JobID, False, "", False)
                    aChange = True
                End If
                If aChange Then DiaryRefresh()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves the diary to day dd, in the integer date form used by DiaryDate, and selects the row
    ''' whose column-0 ID equals JobID. Returns whether that row was found. The time filter is
    ''' cleared only when the day actually changes.
    ''' </summary>
    Public Function SetDiaryDateJob(dd As Integer, JobID As Integer) As Boolean
        Dim aChange As Boolean
        aChange = False
        If DiaryDate <> dd Then
            ClearTimeFilter()
            RealDiaryDate = GetDateFromMyDate(dd, "")
            DiaryDate = dd
            aChange = True
        End If
        ' If JobView is already checked, the grid is refreshed here only when the date moved;
        ' otherwise the method relies on checking JobView.
        If Not JobView.Checked Then
            JobView.Checked = True
        Else
            If aChange Then DiaryRefresh()
        End If
        ' The comparison uses the signed column-0 value, so a loan row is found only by passing
        ' its negative ID.
        For r As Integer = 0 To JobGrid.Rows.Count - 1
            If GetInteger(JobGrid.CellValues(r, 0)) = JobID Then
                JobGrid.SetCurRow(r)
                Return True
            End If
        Next
        Return False
    End Function


    Private Sub TaskAppPanel_Paint(sender As Object, e As PaintEventArgs) Handles TaskAppPanel.Paint

    End Sub

    Private Sub TaskGrid_Click(sender As Object, e As EventArgs) Handles TaskGrid.Click

    End Sub

    ''' <summary>
    ''' Double-clicking the last row creates a task and any other row opens the task whose ID is in
    ''' column 0. A new task is dated on the diary day and assigned to the user chosen in UserList,
    ''' or to the current user when that list is hidden.
    ''' </summary>
    Private Sub TaskGrid_CellDoubleClick(sender As Object, e As iGCellDoubleClickEventArgs) Handles TaskGrid.CellDoubleClick
        If Not TaskGrid.CurRow Is Nothing Then
            If TaskGrid.CurRow.Index = TaskGrid.Rows.Count - 1 Then
                Dim UserID As Integer = 0
                If UserList.Visible Then
                    UserID = UserList.Items(UserList.SelectedIndex).IntValue
                Else
                    UserID = CurrentUserID
                End If
                DoTask(0, 1, 0, RealDiaryDate.ToString("dd/MM/yy"), 0, "", UserID)
            Else
                DoTask(GetInteger(TaskGrid.CellValues(TaskGrid.CurRow.Index, 0)), 0, 0, "", 0, "", -10)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Selecting a user sets CUserID and maps UserType to CUserClass: Manager gives -1, Office -2
    ''' and Technician -3. Any other type leaves CUserClass as it was before the diary reloads.
    ''' </summary>
    Private Sub UserList_SelectedIndexChanged(sender As Object, e As EventArgs) Handles UserList.SelectedIndexChanged
        Dim dt As DataTable = Nothing
        Dim v As Integer
        v = UserList.Items(UserList.SelectedIndex).IntValue
        CUserID = v
        If MySQLQuickQuery("Select UserType from Users WHERE UserID = " & v, dt, False) = False Then
            MyMsgBox("Error - Unable to find user.", "Automation", False, "")
        Else
            ' Only the first row is read, because UserID selects a single user.
            Dim t As Object = dt.Rows(0)("Usertype")
            If t = "Manager" Then
                CUserClass = -1
            ElseIf t = "Office" Then
                CUserClass = -2
            ElseIf t = "Technician" Then
                CUserClass = -3
            End If
            CleanupDT(dt)
            DiaryRefresh()
        End If
    End Sub

    ''' <summary>
    ''' Lists only non-hidden users with a non-empty username and password, sorted by name. Each
    ''' combo item carries its UserID as its numeric value, and the current user is selected
    ''' afterwards.
    ''' </summary>
    Private Sub LoadUsers()
        Dim dt As DataTable = Nothing
        UserList.Items.Clear()
        If MySQLQuickQuery("Select * from Users WHERE Username <> '' AND Password <> '' AND Hidden = False ORDER BY Username", dt, False) = True Then
            For i = 0 To dt.Rows.Count - 1
                UserList.Items.Add(New MyComboItem(dt.Rows(i)("Username"), dt.Rows(i)("UserID")))
            Next
        End If
        CleanupDT(dt)
        FindComboNumberValue(UserList, CurrentUserID)
    End Sub

    ''' <summary>
    ''' Deletes the job-grid current row. A negative ID removes only the Loans row for that loan
    ''' after confirmation. A positive ID may be deleted only when its JobType is "Booking". Unless
    ''' SkipCheck is set, a booking referenced by purchase-order items is not deleted; the matching
    ''' orders are listed instead.
    ''' </summary>
    Public Sub DeleteBooking(Optional SkipCheck As Boolean = False)
        Dim BookingID As Integer
        Dim dt As DataTable = Nothing
        If Not JobGrid.CurRow Is Nothing Then
            BookingID = GetInteger(JobGrid.CellValues(JobGrid.CurRow.Index, 0))
            If BookingID < 0 Then
                If YesNo("Are you sure you want to delete this loan car allocation?", "Delete loan car allocation?") Then
                    MySQLExecute("DELETE FROM Loans WHERE LoanID = " & -BookingID, False, "", False)
                    DiaryRefresh()
                End If
            Else
                ' dt is reused for the PO query below. It is released once on the common path at
                ' the end, or before the early exit.
                If MySQLQuickQuery("Select JobType from Jobs WHERE JobID = " & BookingID, dt, False) Then
                    If dt.Rows(0)("JobType") = "Booking" Then
                        If Not SkipCheck Then
                            If MySQLQuickQuery(
                                "Select DISTINCT POs.POID,POs.POType,POs.PODate,POs.PORef,Suppliers.Supplier,POs.POTotalInc FROM ((POs INNER JOIN Suppliers ON POs.SupplierID = Suppliers.SupplierID) INNER JOIN POItems ON POs.POID = POItems.POID) WHERE POItems.JobID = " & BookingID, dt, False) Then
                                ' DependencyID ties the PO list form to this diary form. The
                                ' method then returns without deleting, so the user must deal with
                                ' those orders first.
                                Dim f As New ListOfPOsForm
                                f.DependencyID = FormID
                                f.PrepMe()
                                For i = 0 To dt.Rows.Count - 1
                                    With dt.Rows(i)
                                        f.POGrid.Rows.Add()
                                        With f.POGrid
                                            Dim r As Integer = .Rows.Count - 1
                                            .CellValues(r, 0) = (dt.Rows(i)("POID"))
                                            .CellValues(r, 1) = (GetPOString(dt.Rows(i)("POType")))
                                            .CellValues(r, 2) = (dt.Rows(i)("PODate"))
                                            .CellValues(r, 3) = (dt.Rows(i)("PORef"))
                                            .CellValues(r, 4) = (dt.Rows(i)("Supplier"))
                                            .CellValues(r, 5) = (dt.Rows(i)("POTotalInc"))
                                        End With
                                    End With
                                Next
                                CleanupDT(dt)
                                MyShowForm(f)
                                Exit Sub
                            End If
                        End If
                        If YesNo("Are you sure you want to delete this booking?", "Delete booking?") Then
                            Dim sql As String = ""
                            ' Every statement is appended to one batch and run in a single
                            ' MySQLExecute call. The batch removes the job, its items, its type-1
                            ' transactions and its tech time, detaches service schedules and PO
                            ' items by setting their links to 0, and records an Adjustments row.
                            AddToBatchSQL("DELETE FROM Jobs WHERE JobID = " & BookingID, sql, False, False)
                            AddToBatchSQL("DELETE FROM JobItems WHERE JobID = " & BookingID, sql, False, False)
                            AddToBatchSQL("DELETE FROM Transactions WHERE TransType = 1 AND TransLinkID = " & BookingID, sql, False, False)
                            AddToBatchSQL("UPDATE ServiceSchedules SET JobID = 0 WHERE JobID = " & BookingID, sql, False, False)
                            AddToBatchSQL("UPDATE POItems SET JobID = 0, ServiceID = 0 WHERE JobID = " & BookingID, sql, False, False)
                            ' Replace doubles any apostrophe in the username so that a name
                            ' containing one stays inside the SQL string literal.
                            AddToBatchSQL("INSERT INTO Adjustments (JobID,AdjType,Who,TheDate) VALUES (" & BookingID & ",'Booking deletion','" & Replace(CurrentUsername, "'", "''") & "'," & GetMyDateFromDate(Date.Now) & ")", sql, False, False)
                            AddToBatchSQL("DELETE FROM TechTime2 WHERE JobID = " & BookingID, sql, False, False)
                            MySQLExecute(sql, False, "Booking deletion", False)
                            DiaryRefresh()
                        End If
                    Else
                        MyMsgBox("Cannot delete bookings that have jobs attached to them.", "Automation", False, "")
                    End If
                End If
                CleanupDT(dt)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each week grid stands for a day offset from RealDiaryDate; index 3, for example, moves the
    ''' diary three days on from RealDiaryDate. DiaryDate is recomputed from the new date so both
    ''' representations stay in step before DayView is clicked.
    ''' </summary>
    Private Sub SetDayView(index As Integer)
        RealDiaryDate = DateAdd(DateInterval.Day, index, RealDiaryDate)
        DiaryDate = GetMyDateFromDate(RealDiaryDate)
        DayView.PerformClick()
    End Sub
    Private Sub JobWeekGrid0_ColHdrDoubleClick(sender As Object, e As iGColHdrDoubleClickEventArgs) Handles JobWeekGrid0.ColHdrDoubleClick
        SetDayView(0)
    End Sub
    Private Sub JobWeekGrid1_ColHdrDoubleClick(sender As Object, e As iGColHdrDoubleClickEventArgs) Handles JobWeekGrid1.ColHdrDoubleClick
        SetDayView(1)
    End Sub
    Private Sub JobWeekGrid2_ColHdrDoubleClick(sender As Object, e As iGColHdrDoubleClickEventArgs) Handles JobWeekGrid2.ColHdrDoubleClick
        SetDayView(2)
    End Sub
    Private Sub JobWeekGrid3_ColHdrDoubleClick(sender As Object, e As iGColHdrDoubleClickEventArgs) Handles JobWeekGrid3.ColHdrDoubleClick
        SetDayView(3)
    End Sub
    Private Sub JobWeekGrid4_ColHdrDoubleClick(sender As Object, e As iGColHdrDoubleClickEventArgs) Handles JobWeekGrid4.ColHdrDoubleClick
        SetDayView(4)
    End Sub
    Private Sub JobWeekGrid5_ColHdrDoubleClick(sender As Object, e As iGColHdrDoubleClickEventArgs) Handles JobWeekGrid5.ColHdrDoubleClick
        SetDayView(5)
    End Sub
    Private Sub JobWeekGrid6_ColHdrDoubleClick(sender As Object, e As iGColHdrDoubleClickEventArgs) Handles JobWeekGrid6.ColHdrDoubleClick
        SetDayView(6)
    End Sub


    Private Sub JobGrid_AfterContentsSorted(sender As Object, e As EventArgs) Handles JobGrid.AfterContentsSorted

    End Sub

    Private Sub JobWeekGrid0_CellDynamicStringFormat(sender As Object, e As iGCellDynamicStringFormatEventArgs) Handles JobWeekGrid0.CellDynamicStringFormat

    End Sub

    Private Sub JobWeekGrid7_Click(sender As Object, e As EventArgs) Handles JobWeekGrid7.Click

    End Sub

    ''' <summary>
    ''' Starting a cell drag only records the row and sets the resize cursor; the rows move in
    ''' JobGrid_MouseMove.
    ''' </summary>
    Private Sub JobGrid_StartDragCell(sender As Object, e As iGStartDragCellEventArgs) Handles JobGrid.StartDragCell
        BeginDrag(e.RowIndex)
    End Sub

    ''' <summary>
    ''' PopSave runs on every move, whether or not a drag is active. While dragging, entering a
    ''' different row moves rows one step at a time, provided CheckDrag allows it. DragRow then
    ''' follows the dragged row to its new index.
    ''' </summary>
    Private Sub JobGrid_MouseMove(sender As Object, e As MouseEventArgs) Handles JobGrid.MouseMove
        PopSave(JobGrid, e.X, e.Y)
        If DragRow <> -1 Then
            If JobGrid.IsPointOverCellsArea(e.X, e.Y) Then
                Dim c As iGCell = JobGrid.Cells.FromPoint(e.X, e.Y)
                If Not c Is Nothing Then
                    Dim r As Integer = c.RowIndex
                    If r <> DragRow Then
                        If CheckDrag(DragRow, r) Then
                            If DragRow > r Then
                                ' Dragging up inserts the dragged row at the target index: with
                                ' DragRow 4 and r 3, the dragged row moves to index 3.
                                JobGrid.Rows(DragRow).Move(r)
                            Else
                                ' Dragging down moves the target row up into the dragged row's
                                ' slot instead: with DragRow 2 and r 3, row 3 goes to index 2,
                                ' leaving the dragged row at index 3 = r.
                                JobGrid.Rows(r).Move(DragRow)
                            End If
                            DragRow = r
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub JobGrid_MouseUp(sender As Object, e As MouseEventArgs) Handles JobGrid.MouseUp
        CancelDrag()
    End Sub

    Private Sub JobGrid_LostFocus(sender As Object, e As EventArgs) Handles JobGrid.LostFocus
        CancelDrag()
    End Sub

    ''' <summary>
    ''' Runs on mouse-up and on focus loss, but acts only during an active drag. Ordinary clicks
    ''' therefore never save the order. DiarySaveDseq stores the new row order once the drag ends.
    ''' </summary>
    Private Sub CancelDrag()
        If DragRow <> -1 Then
            DragRow = -1
            JobGrid.Cursor = Cursors.Default
            Cursor.Current = Cursors.Default
            DiarySaveDseq(Me)
        End If
    End Sub

    Private Sub BeginDrag(r As Integer)
        DragRow = r
        JobGrid.Cursor = Cursors.SizeNS
        Cursor.Current = Cursors.SizeNS
    End Sub

    ''' <summary>
    ''' Blocks moves between a job row (positive ID) and a loan row (negative ID). A zero ID on
    ''' either side is allowed.
    ''' </summary>
    Private Function CheckDrag(FromRow As Integer, ToRow As Integer) As Boolean
        Dim a As Integer
        Dim b As Integer
        a = GetInteger(JobGrid.CellValues(FromRow, 0))
        b = GetInteger(JobGrid.CellValues(ToRow, 0))
        If (a > 0 And b < 0) Or (a < 0 And b > 0) Then
            MyMsgBox("Jobs and loan cars cannot be mixed.", "Automation", False, "")
            Return False
        End If
        Return True
    End Function

    Private Sub SelectDiaryDayBut_Click(sender As Object, e As EventArgs) Handles SelectDiaryDayBut.Click
        CalendarSelector(Me, DiaryDayBox)
    End Sub
    Private Sub DiaryDayBox_TextChanged(sender As Object, e As EventArgs) Handles DiaryDayBox.TextChanged

    End Sub

    Private Sub DiaryDayBox_KeyDown(sender As Object, e As KeyEventArgs) Handles DiaryDayBox.KeyDown
        ' Key value 13 is Enter; the typed date is applied only then, not on every keystroke.
        If e.KeyValue = 13 Then
            DiaryDateUpdated()
        End If
    End Sub

    ''' <summary>
    ''' Each technician column's Tag holds that technician's ID, so clicking any cell in a column
    ''' selects that technician.
    ''' </summary>
    Private Sub TechGrid2_CellClick(sender As Object, e As iGCellClickEventArgs) Handles TechGrid2.CellClick
        CurrentTech = GetInteger(TechGrid2.Cols(e.ColIndex).Tag)
        SetCurrentTech()
    End Sub

    ''' <summary>
    ''' dw stops SetCurrentTech from re-entering itself while it restyles the grid.
    ''' </summary>
    Dim dw As Boolean
    ''' <summary>
    ''' Restyles columns 1 to Count-2 and skips the first and last columns. The selected
    ''' technician's header and cells take that technician's colours in bold. Every other column
    ''' keeps its coloured header in regular weight, with cells reset to the system window colours.
    ''' </summary>
    Private Sub SetCurrentTech()
        If Not dw Then
            dw = True
            TechGrid2.BeginUpdate()
            For c = 1 To TechGrid2.Cols.Count - 2
                Dim t As Integer
                t = GetInteger(TechGrid2.Cols(c).Tag)
                If t = CurrentTech Then
                    TechGrid2.Header.Cells(0, c).BackColor = GetTechColour(t, True)
                    TechGrid2.Header.Cells(0, c).ForeColor = GetTechColour(t, False)
                    TechGrid2.Header.Cells(0, c).Font = New Font(TechGrid2.Font, FontStyle.Bold)
                    For r As Integer = 0 To TechGrid2.Rows.Count - 1
                        TechGrid2.Cells(r, c).BackColor = GetTechColour(CurrentTech, True)
                        TechGrid2.Cells(r, c).ForeColor = GetTechColour(CurrentTech, False)
                        TechGrid2.Cells(r, c).Font = New Font(TechGrid2.Font, FontStyle.Bold)
                    Next
                Else
                    TechGrid2.Header.Cells(0, c).BackColor = GetTechColour(t, True)
                    TechGrid2.Header.Cells(0, c).ForeColor = GetTechColour(t, False)
                    TechGrid2.Header.Cells(0, c).Font = New Font(TechGrid2.Font, FontStyle.Regular)
                    For r As Integer = 0 To TechGrid2.Rows.Count - 1
                        TechGrid2.Cells(r, c).BackColor = SystemColors.Window
                        TechGrid2.Cells(r, c).ForeColor = SystemColors.WindowText
                        TechGrid2.Cells(r, c).Font = New Font(TechGrid2.Font, FontStyle.Regular)
                    Next
                End If
            Next
            TechGrid2.EndUpdate()
            dw = False
        End If
    End Sub

    Private Sub TechGrid2_CellDoubleClick(sender As Object, e As iGCellDoubleClickEventArgs) Handles TechGrid2.CellDoubleClick
        AdjustTechHours(e.ColIndex)
    End Sub
    ''' <summary>
    ''' Row 0 of a technician column shows that day's available hours. A negative answer from
    ''' GetQuantity is treated as cancel, and an unchanged value does nothing. Otherwise any
    ''' TechTime3 override for that day is deleted, and a new one is stored only when it differs
    ''' from the employee's default TechHours. With a default of 8, entering 8 clears the override
    ''' and entering 6 stores 6.
    ''' </summary>
    Private Sub AdjustTechHours(c As Integer)
        Dim TechID As Integer
        TechID = GetInteger(TechGrid2.Cols(c).Tag)
        If ValidID(TechID) Then
            Dim dt As DataTable = Nothing
            Dim h As Double
            h = GetDouble(TechGrid2.CellValues(0, c))
            Dim h2 As Double
            h2 = GetQuantity(h, True, 0, True, -1, "Available hours for " & TechGrid2.Cols(c).Text & ":")
            If h2 >= 0 Then
                If h2 <> h Then
                    Dim sql As String
                    sql = "Select TechHours from Employees WHERE EmployeeID = " & TechID
                    Dim hh As Double = 0
                    If MySQLQuickQuery(sql, dt, False) = True Then
                        ' If the Employees query fails, hh stays 0, so entering 0 stores no
                        ' override.
                        hh = dt.Rows(0)("TechHours")
                    End If
                    CleanupDT(dt)
                    MySQLExecute("DELETE FROM TechTime3 WHERE EmployeeID = " & TechID & " AND TheDate = " & DiaryDate, False, "", False)
                    If hh <> h2 Then
                        MySQLExecute("INSERT INTO TechTime3 (EmployeeID,TheDate,Hours) VALUES (" & TechID & "," & DiaryDate & "," & h2 & ")", False, "", False)
                    End If
                    DiaryRefresh()
                End If
            End If
        End If
    End Sub

    Private Sub TechGrid2_ColHdrDoubleClick(sender As Object, e As iGColHdrDoubleClickEventArgs) Handles TechGrid2.ColHdrDoubleClick
        AdjustTechHours(e.ColIndex)
    End Sub

    ''' <summary>
    ''' Mouse moves with a button held apply the same action as a mouse-down, so dragging paints
    ''' across cells.
    ''' </summary>
    Private Sub TechGrid_CellMouseMove(sender As Object, e As iGCellMouseMoveEventArgs) Handles TechGrid.CellMouseMove
        CheckTheTechGrid_Position(e.MousePos.X, e.MousePos.Y, e.Button)
    End Sub

    ''' <summary>
    ''' Acts only when a technician is selected and the left or right button is down, and only over
    ''' the cell under the pointer.
    ''' </summary>
    Private Sub CheckTheTechGrid_Position(X As Integer, Y As Integer, B As MouseButtons)
        If ValidID(CurrentTech) Then
            If B = MouseButtons.Left Or B = MouseButtons.Right Then
                If TechGrid.IsPointOverCellsArea(X, Y) Then
                    Dim c As iGCell = TechGrid.Cells.FromPoint(X, Y)
                    If TypeOf c Is iGCell Then CheckTheTechGrid_RC(c.RowIndex, c.ColIndex, B)
                End If
            End If
        End If
    End Sub
    Private Sub CheckTheTechGrid_RC(r As Integer, c As Integer, B As MouseButtons)
        If ValidID(CurrentTech) Then
            If B = MouseButtons.Left Or B = MouseButtons.Right Then
                ' The left button adds time and the right button removes it.
                CheckTech(r, c, B = MouseButtons.Left)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Column 0 of TechGrid holds the job ID and each column's Tag holds a time slot; a slot of 0
    ''' or less is ignored. A change is queued only when it alters the current state: adding an
    ''' empty slot or removing a filled one, as reported by HaveTT2.
    ''' </summary>
    Private Sub CheckTech(r As Integer, c As Integer, add As Boolean)
        If ValidID(CurrentTech) Then
            Dim dt As Integer
            dt = DiaryDate
            Dim jid As Integer
            jid = GetInteger(TechGrid.CellValues(r, 0))
            Dim tm As Integer
            tm = GetInteger(TechGrid.Cols(c).Tag)
            If ValidID(jid) And tm > 0 Then
                ' A technician listed with zero hours today cannot be assigned or unassigned.
                ' Technicians absent from TechDetails are not blocked here.
                For Each td In TechDetails
                    If td.EmployeeID = CurrentTech Then
                        If td.TodayHours = 0 Then
                            Exit Sub
                        End If
                    End If
                Next
                Dim ftClr As Color
                ftClr = GetTechColour(CurrentTech, False)
                Dim ht As Boolean
                ht = HaveTT2(CurrentTech, jid, tm)
                If (add And ht) Or (Not add And Not ht) Then
                Else
                    LogTechChange(jid, CurrentTech, dt, tm, add, r, c)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Disabling the timer and setting dx during the work stops a slow flush from overlapping the
    ''' next tick. The timer is re-enabled afterwards.
    ''' </summary>
    Private Sub TechTimer_Tick(sender As Object, e As EventArgs) Handles TechTimer.Tick
        If TechTimer.Enabled Then
            If Not dx Then
                dx = True
                TechTimer.Enabled = False
                DoTechTimerStuff()
                TechTimer.Enabled = True
                dx = False
            End If
        End If
    End Sub
    ''' <summary>
    ''' Restarting the running timer delays the flush, so while the user keeps painting, the batch
    ''' waits until a full interval passes with no new entry.
    ''' </summary>
    Private Sub ResetTechTimer()
        If TechTimer.Enabled Then
            TechTimer.Stop()
            TechTimer.Start()
        End If
    End Sub
    Private Sub DoTechTimerStuff()
        CheckTechLog()
        NewPopCheck()
    End Sub
    Dim dx As Boolean

    ''' <summary>
    ''' Drops an entry identical to one already queued, with the same job, technician, date, slot
    ''' and action. An opposite action for the same slot is appended, and the flush replays entries
    ''' in order. The "*" marks the cell as pending until the next refresh redraws it.
    ''' </summary>
    Private Sub LogTechChange(jid As Integer, TechID As Integer, dt As Integer, tm As Integer, add As Boolean, r As Integer, c As Integer)
        If Not IsLogging Then
            IsLogging = True
            For Each t In TechLog
                If t.jid = jid And t.TechID = TechID And t.dt = dt And t.tm = tm And t.add = add Then
                    IsLogging = False
                    Exit Sub
                End If
            Next
            Dim tr As New TechLogType
            tr.jid = jid : tr.TechID = TechID : tr.dt = dt : tr.tm = tm : tr.add = add
            TechLog.Add(tr)
            TechGrid.CellValues(r, c) = "*"
            ResetTechTimer()
            IsLogging = False
        End If
    End Sub

    ''' <summary>
    ''' dy stops a flush from starting while another flush is still running.
    ''' </summary>
    Private Sub CheckTechLog()
        If Not dy Then
            dy = True
            CheckTechLog_()
            dy = False
        End If
    End Sub

    Dim dy As Boolean
    ''' <summary>
    ''' Flushes only when entries exist, this form is the main form's active MDI child, the database
    ''' is connected, no other operation or transaction is in progress, the diary is not refreshing
    ''' and no entry is being logged. If any test fails, the entries stay queued for a later tick.
    ''' The queue is copied and cleared before the SQL is built, so entries logged later go into the
    ''' next batch.
    ''' </summary>
    Private Sub CheckTechLog_()
        Dim sql As String = ""
        If TechLog.Count = 0 Then Exit Sub
        Dim mf As MainForm
        mf = GetMainFormRef()
        If TypeOf mf Is MainForm Then
            If Me Is mf.ActiveMdiChild Then
                If MySQLIsConnected() Then
                    If Not CurrentlyPerformingOperation() Then
                        If Not HaveTransaction() Then
                            If Not DiaryIsRefreshing Then
                                If Not IsLogging Then
                                    IsLogging = True
                                    Dim TL As List(Of TechLogType) = TechLog.ToList
                                    TechLog.Clear()
                                    For Each tli In TL
                                        ' Each entry first deletes its exact slot, then re-inserts
                                        ' it if the entry is an add. The replay is therefore
                                        ' repeatable and the last action wins: add then remove
                                        ' yields delete, insert, delete, leaving the slot empty.
                                        AddToBatchSQL("DELETE FROM TechTime2 WHERE JobID = " & tli.jid & " AND EmployeeID = " & tli.TechID & " AND TheDate = " & tli.dt & " AND TheTime = " & tli.tm, sql, False, False)
                                        If tli.add Then
                                            AddToBatchSQL("INSERT INTO TechTime2 (JobID,EmployeeID,TheDate,TheTime) VALUES (" & tli.jid & "," & tli.TechID & "," & tli.dt & "," & tli.tm & ")", sql, False, False)
                                        End If
                                    Next
                                    TL.Clear()
                                    If sql <> "" Then
                                        MySQLExecute(sql, True, "Tech time", False)
                                        ' The refresh reloads the grid from the database,
                                        ' replacing the pending "*" markers.
                                        DiaryRefresh()
                                    End If
                                    IsLogging = False
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub TechGrid_CellMouseDown(sender As Object, e As iGCellMouseDownEventArgs) Handles TechGrid.CellMouseDown
        CheckTheTechGrid_Position(e.MousePos.X, e.MousePos.Y, e.Button)
    End Sub

    ''' <summary>
    ''' Marks the form ready, sets IgnoreChanges and starts the form timer with an interval argument
    ''' of 1000, which drives DoFormTimer.
    ''' </summary>
    Public Overrides Sub PrepMe()
        FormReady = True
        IgnoreChanges = True
        BeginFormTimer(1000)
    End Sub

    ''' <summary>
    ''' Skipped while loading. GetChanges compares control values with the saved originals, and the
    ''' diary reloads only when it reports a difference. SaveOriginalValues then records the new
    ''' state so the same change does not trigger another refresh.
    ''' </summary>
    Public Overrides Sub DoFormTimer()
        If IsLoading Then Exit Sub
        Dim changes As String
        changes = GetChanges("")
        If changes = "" Then Exit Sub
        DiaryRefresh()
        SaveOriginalValues()
    End Sub

    ''' <summary>
    ''' The filter handlers restart the form timer instead of refreshing directly; the refresh comes
    ''' from DoFormTimer once it sees the change.
    ''' </summary>
    Private Sub FilterOverdue_CheckedChanged(sender As Object, e As EventArgs) Handles FilterOverdue.CheckedChanged
        ResetFormTimer()
    End Sub

    Private Sub SalesPerson_SelectedIndexChanged(sender As Object, e As EventArgs) Handles SalesPerson.SelectedIndexChanged
        ResetFormTimer()
    End Sub

    Private Sub FilterBooking_CheckedChanged(sender As Object, e As EventArgs) Handles FilterBooking.CheckedChanged
        ResetFormTimer()
    End Sub

    Private Sub FilterOpen_CheckedChanged(sender As Object, e As EventArgs) Handles FilterOpen.CheckedChanged
        ResetFormTimer()
    End Sub

    Private Sub FilterClosed_CheckedChanged(sender As Object, e As EventArgs) Handles FilterClosed.CheckedChanged
        ResetFormTimer()
    End Sub

    Private Sub FilterClosure_CheckedChanged(sender As Object, e As EventArgs) Handles FilterClosure.CheckedChanged
        ResetFormTimer()
    End Sub

    Private Sub FilterOnHold_CheckedChanged(sender As Object, e As EventArgs) Handles FilterOnHold.CheckedChanged
        ResetFormTimer()
    End Sub

    Private Sub FilterLoanAvail_CheckedChanged(sender As Object, e As EventArgs) Handles FilterLoanAvail.CheckedChanged
        ResetFormTimer()
    End Sub

    Private Sub FilterLoanAlloc_CheckedChanged(sender As Object, e As EventArgs) Handles FilterLoanAlloc.CheckedChanged
        ResetFormTimer()
    End Sub

    Private Sub FilterLoanOver_CheckedChanged(sender As Object, e As EventArgs) Handles FilterLoanOver.CheckedChanged
        ResetFormTimer()
    End Sub

    Private Sub JobGrid_KeyDown(sender As Object, e As KeyEventArgs) Handles JobGrid.KeyDown
        If e.KeyCode = Keys.Delete Then
            ' The Delete key goes through the full PO check, because SkipCheck defaults to False.
            DeleteBooking()
        End If
    End Sub

    Private Sub JobGrid_CellMouseMove(sender As Object, e As iGCellMouseMoveEventArgs) Handles JobGrid.CellMouseMove

    End Sub

    ''' <summary>
    ''' Records which grid the pointer is over and where, in shared fields; JobGrid_MouseMove calls
    ''' it on every move.
    ''' </summary>
    Private Sub PopSave(G As iGrid, x As Integer, y As Integer)
        PopGridName = G.Name
        PopX = x
        PopY = y
    End Sub

End Class
