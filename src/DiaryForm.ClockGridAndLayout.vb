' The partial form builds the technician clock and time views and lays out the diary's grids and
' panels. ClockGridRefresh_ reads the Clocks rows that overlap the diary day, adds one ClockGrid2
' column per job (all negative JobIDs share the column tagged -1) and a Total column, colours
' quarter-hour boxes on each technician's ClockGrid row, then derives hour totals by counting
' boxes of each job's colour. ShowTechTime, TechBlock and AddTechStat place a block on TechGrid
' and add 0.25 hours to the job and technician tallies in TechGrid and TechGrid2. Navigation
' handlers move RealDiaryDate and DiaryDate together before DiaryRefresh, and DiaryShape positions
' the panels, sets which are visible and resizes the grids. TaskAppGridsRefresh blocks re-entry
' and fills the task grid from a filtered query, ending with a placeholder row.
Imports System.Net.Mail
Imports TenTec.Windows.iGridLib
Imports Automation.Glob

Partial Public Class DiaryForm
    Inherits MyBaseFormClass

    ''' <summary>
    ''' Rebuilds both grids on each call: ClockGrid2 is cut back to one column and re-added, and
    ''' ClockGrid's rows are cleared and reloaded, so repeated refreshes do not stack columns or
    ''' rows.
    ''' </summary>
    Public Sub ClockGridRefresh_()

        '--------------------------------------------------------------------------------------------
        '
        ' This handles the display of the technicians and what time block they have
        ' clocked on to.
        '
        '--------------------------------------------------------------------------------------------

        Dim rowidx As Integer

        Dim clockstartbox As Integer
        Dim clockendbox As Integer
        Dim cx As Integer
        Dim i As Integer
        Dim RS As DataRow
        Dim ColFgColor As System.Drawing.Color
        Dim ColBgColor As System.Drawing.Color

        Dim nowclockbox As Integer
        Dim StartDateTime As DateTime
        Dim EndDateTime As DateTime

        Dim DBStartDateTime As String
        Dim DBEndDateTime As String
        Dim rtn As Boolean
        Dim elapsedtime As Double
        Dim igr As iGrid
        Dim WasFound As Boolean
        Dim CurrClockCol As System.Drawing.Color

        Dim icol As iGCol

        Dim RSClocks As DataTable = Nothing

        ' Setting the count to 1 drops every job and Total column from the previous refresh and
        ' keeps only column 0, so the NC column added next always sits at index 1.
        ClockGrid2.Cols.Count = 1
        icol = ClockGrid2.Cols.Add("NC", 50)
        icol.AllowSizing = False
        ' Tag -1 marks the single column shared by every clock with a negative JobID; the matching
        ' tests below compare against this tag rather than a job number.
        icol.Tag = -1


        ' Colour index 0 pairs with column 1; job columns and the totals loop use the same
        ' column-index-minus-one mapping, so a header's colour and its boxes' colour stay equal.
        Call DiaryModule.GetGridColour(0, ColBgColor, ColFgColor)

        icol.ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
        icol.CellStyle.TextAlign = iGContentAlignment.MiddleCenter
        icol.ColHdrStyle.BackColor = ColBgColor
        icol.ColHdrStyle.ForeColor = ColFgColor
        icol.SortType = TenTec.Windows.iGridLib.iGSortType.Auto

        ' Called before the loop below, which builds one ClockGrid row per entry of TechDetails.
        Call GetTechDetails(False)
        ClockGrid.Rows.Clear()

        '---------------------------------------------------------------------------------------------------
        'Load the rows (Employees) first
        '---------------------------------------------------------------------------------------------------
        For Each TechDetail As TechDetailsType In TechDetails
            Dim techRow As TenTec.Windows.iGridLib.iGRow = ClockGrid.Rows.Add
            techRow.Cells(0).Value = TechDetail.EmployeeID
            techRow.Cells(1).Value = TechDetail.LastName + ", " + TechDetail.FirstName
            ' The row Tag holds the EmployeeID, and the fill loop matches clock records to rows
            ' only through this tag, so a clock for an employee absent from TechDetails colours
            ' nothing.
            techRow.Tag = TechDetail.EmployeeID
        Next


        '-----------------------------------------------------------------------------------
        ' Setup the Date/Time stuff for accessing the database
        '-----------------------------------------------------------------------------------
        nowclockbox = DiaryModule.CalcClockBox(DiaryDate, GetMyDateFromDate(Date.Now), GetMyTimeFromDate(Date.Now), 0)

        StartDateTime = GetDateFromMyDate(DiaryDate, "")
        ' The window runs from the diary day's start to the following day; as yyyy-MM-dd strings,
        ' a day D gives D and D+1 for the query's string comparisons.
        EndDateTime = DateAdd("d", 1, StartDateTime)
        DBStartDateTime = StartDateTime.ToString("yyyy-MM-dd")
        DBEndDateTime = EndDateTime.ToString("yyyy-MM-dd")

        ' Keeps any clock that began before the window's end and is either still open or ended
        ' after the window's start, which is any clock overlapping the day; ORDER BY JobID makes
        ' new job columns appear in ascending JobID order.
        rtn = MySQLQuickQuery("SELECT * from Clocks WHERE ClockOn < '" & DBEndDateTime & "' AND (ClockOff IS Null OR ClockOff > '" & DBStartDateTime & "') ORDER BY JobID", RSClocks, False)
        ' When the query fails, the job columns, the Total column and all box filling are skipped.
        If rtn Then
            igr = Me.ClockGrid2
            For Each RS In RSClocks.Rows

                WasFound = False
                With igr
                    ' Columns are scanned from index 1; a negative JobID matches the NC column
                    ' through its -1 tag, and any other JobID gets its own column the first time
                    ' it is seen.
                    For i = 1 To igr.Cols.Count - 1
                        If igr.Cols(i).Tag = RS("JobID") Or (RS("JobID") < 0 And igr.Cols(i).Tag = -1) Then
                            WasFound = True
                            Exit For
                        End If
                    Next
                    If Not WasFound Then
                        ' The header shows the JobID and the Tag keeps the raw value that later
                        ' matches clock records to this column.
                        Dim jobcol As iGCol = .Cols.Add(RS("JobID").ToString, 50)
                        jobcol.AllowSizing = False
                        jobcol.Tag = RS("JobID")
                        Call DiaryModule.GetGridColour(jobcol.Index - 1, ColBgColor, ColFgColor)

                        jobcol.ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
                        jobcol.CellStyle.TextAlign = iGContentAlignment.MiddleCenter
                        jobcol.ColHdrStyle.BackColor = ColBgColor
                        jobcol.ColHdrStyle.ForeColor = ColFgColor
                        jobcol.SortType = TenTec.Windows.iGridLib.iGSortType.Auto
                    End If
                End With
            Next

            'add a "total' column to the end of the ClockGrid2 columns
            Dim totcol As iGCol = Me.ClockGrid2.Cols.Add("Total", 50)
            totcol.AllowSizing = False
            totcol.CellStyle.TextAlign = iGContentAlignment.MiddleRight
            totcol.ColHdrStyle.TextAlign = iGContentAlignment.MiddleRight
            totcol.SortType = TenTec.Windows.iGridLib.iGSortType.Auto

            '-----------------------------------------------------------------------------------
            ' Fill the boxes
            '-----------------------------------------------------------------------------------
            igr = Me.ClockGrid
            ' Cleared before RememberNCData records this refresh's negative-JobID clocks.
            Call ClearNCData()
            For Each RS In RSClocks.Rows
                For rowidx = 0 To igr.Rows.Count - 1
                    ' Finds the technician row by its EmployeeID tag; only the first matching row
                    ' is used.
                    If igr.Rows(rowidx).Tag = RS("EmployeeID") Then
                        ' Stops at Cols.Count - 2 to skip the Total column; the index of the first
                        ' matching column picks this clock's box colour.
                        For cx = 1 To Me.ClockGrid2.Cols.Count - 2
                            If Me.ClockGrid2.Cols(cx).Tag = RS("JobID") Or (Me.ClockGrid2.Cols(cx).Tag < 0 And RS("JobID") < 0) Then
                                Call DiaryModule.GetGridColour(cx - 1, ColBgColor, ColFgColor)
                                CurrClockCol = ColBgColor

                                'Work out which boxes to fill on the clock
                                Call CalcStartEndClockBoxes(clockstartbox, clockendbox, RS)
                                If RS("JobID") < 0 Then
                                    Call DiaryModule.RememberNCData(RS("EmployeeID"), clockstartbox, clockendbox, RS("JobID"))
                                End If
                                ' Columns 0 and 1 hold the EmployeeID and name and the last column
                                ' holds the row total, so the box columns run from 2 to Cols.Count
                                ' - 2.
                                For i = 2 To igr.Cols.Count - 2
                                    Call DiaryModule.FillClockBox(igr, rowidx, i, IsDBNull(RS("ClockOff")), CurrClockCol, clockstartbox, clockendbox, nowclockbox)
                                Next i

                                ' Only a still-open clock viewed on today's date is marked; the
                                ' loop walks right to left so the latest box in this job's colour
                                ' gets the asterisk.
                                If IsDBNull(RS("ClockOff")) And DiaryDate = GetMyDateFromDate(Date.Now) Then
                                    'look for the current clock in the row and highllight it
                                    'Also put in an asterisk so that it stands out
                                    For i = igr.Cols.Count - 2 To 2 Step -1
                                        If igr.Cells(rowidx, i).BackColor = CurrClockCol Then
                                            'create an asterisk effect
                                            igr.Cells(rowidx, i).ForeColor = ColFgColor

                                            igr.Cells(rowidx, i).TextAlign = iGContentAlignment.MiddleCenter
                                            igr.Cells(rowidx, i).Value = "*"
                                            Exit For
                                        End If
                                    Next
                                End If
                                ' Leaving after the first matching column and, below, the first
                                ' matching row means each clock record colours one row once.
                                Exit For
                            End If
                        Next cx
                        Exit For
                    End If
                Next rowidx
            Next
        End If
        ' Runs whether or not the query succeeded.
        MySQLModule.CleanupDT(RSClocks)

        'Fill the totals column of the ClockGrid
        cx = Me.ClockGrid.Cols.Count - 1
        ' Totals come from the box colours, not from the clock records: each box whose background
        ' equals job column cy's colour counts 0.25 hours, e.g. six such boxes add 1.5 to that
        ' row's total and 1.5 to the job's cell in ClockGrid2 row 0.
        For cy = 1 To ClockGrid2.Cols.Count - 2
            Call DiaryModule.GetGridColour(cy - 1, ColBgColor, ColFgColor)
            For rowidx = 0 To ClockGrid.Rows.Count - 1
                For i = 2 To ClockGrid.Cols.Count - 2
                    If ClockGrid.Cells(rowidx, i).BackColor = ColBgColor Then
                        'add 15 minutes (0.25 hr) to the total
                        ClockGrid.Cells(rowidx, cx).Value = GetDouble(ClockGrid.Cells(rowidx, cx).Value) + 0.25
                        'add it to the total across the clockgrid(clock box)
                        ClockGrid2.Cells(0, cy).Value = GetDouble(ClockGrid2.Cells(0, cy).Value) + 0.25
                    End If
                Next
            Next
        Next

        'total the totals across the clockGrid
        igr = Me.ClockGrid2
        ' Sums the job cells of ClockGrid2 row 0, columns 1 to Cols.Count - 2, into its last
        ' column, e.g. 1.5 and 0.75 give 2.25.
        elapsedtime = 0
        For cx = 1 To igr.Cols.Count - 2
            elapsedtime = elapsedtime + GetDouble(igr.Cells(0, cx).Value)
        Next
        igr.Cells(0, igr.Cols.Count - 1).Value = elapsedtime


    End Sub


    ''' <summary>
    ''' Looks for the TechGrid cell whose column Tag equals the record's TheTime and whose row's
    ''' first cell equals its JobID; if no such cell can be filled, a level-1 row for the job is
    ''' inserted after the last matching row and filled instead.
    ''' </summary>
    Private Sub ShowTechTime(ByVal RS As DataRow)
        Dim X As Integer
        Dim y As Integer
        Dim Col As Color
        Dim Ignr As iGrid
        Dim rowidx As Integer
        Dim Stop_ As iGrid

        Ignr = Me.TechGrid
        ' If no cell matches, X and y stay -1, so the new row is moved to index 0 and TechBlock is
        ' called with column -1.
        X = -1
        y = -1

        Col = DiaryModule.GetTechColour(RS("EmployeeID"), True)

        Stop_ = Me.TechGrid
        With Stop_
            For i As Integer = 1 To .Cols.Count - 1
                If GetInteger(.Cols(i).Tag) = RS("TheTime") Then
                    For rowidx = 0 To .Rows.Count - 1
                        If GetInteger(.Cells(rowidx, 0).Value) = RS("JobID") Then
                            '--------------------------------
                            ' We found our Row and Column
                            '--------------------------------


                            y = i
                            X = rowidx
                            ' TechBlock yields True only when the cell was empty and has just been
                            ' filled; otherwise the search goes on, so X ends on the last row with
                            ' this JobID at that time column.
                            If CBool(TechBlock(RS, rowidx, i, Col)) Then Exit Sub
                        End If
                    Next rowidx
                End If
            Next i
        End With

        With Ignr
            Dim igr As iGRow = Ignr.Rows.Add

            igr.Level = 1
            igr.Cells(0).Value = RS("JobID").ToString

            ' Placing the row at X + 1 puts it directly after the last row for the same JobID, so
            ' extra blocks for a job stack beneath it.
            igr.Move(X + 1)
        End With


        Call TechBlock(RS, X + 1, y, Col)

    End Sub

    ''' <summary>
    ''' A cell whose BackColor is already set counts as time in use: the function returns False and
    ''' leaves the cell and the stats unchanged.
    ''' </summary>
    Private Function TechBlock(ByVal RS As DataRow, ByVal r As Integer, ByVal c As Integer, ByVal Colour As Color)

        '-----------------------------------------------------------------------
        ' If time already used then flag it as an Error.
        '-----------------------------------------------------------------------
        With Me.TechGrid
            If .Cells(r, c).BackColor.IsEmpty Then
                .Cells(r, c).BackColor = Colour
                .Cells(r, c).Value = " "

                ' Stats are added only on a successful fill, so each placed block adds its quarter
                ' hour exactly once.
                Call AddTechStat(RS)
                TechBlock = True
                Exit Function
            End If
        End With

        TechBlock = False

    End Function

    ''' <summary>
    ''' Adds 0.25 to the JobID's row in TechGrid's last column, then in the TechGrid2 column tagged
    ''' with the EmployeeID adds 0.25 to row 1 and takes 0.25 from row 2, e.g. 2.0 and 5.5 become
    ''' 2.25 and 5.25; only the first match in each grid changes.
    ''' </summary>
    Public Sub AddTechStat(ByVal RS As DataRow)

        Dim rowidx As Integer
        Dim Stop_ As iGrid

        Stop_ = Me.TechGrid

        With Stop_
            For rowidx = 0 To .Rows.Count - 1
                If GetInteger(.Cells(rowidx, 0).Value) = RS("JobID") Then
                    .Cells(rowidx, .Cols.Count - 1).Value = GetDouble(.Cells(rowidx, .Cols.Count - 1).Value) + GetDouble(0.25)
                    Exit For
                End If
            Next rowidx
        End With

        Stop_ = Me.TechGrid2
        With Stop_
            ' Despite its name, rowidx walks TechGrid2's columns here.
            For rowidx = 1 To .Cols.Count - 1
                If .Cols(rowidx).Tag = RS("EmployeeID") Then
                    .Cells(1, rowidx).Value = GetDouble(.Cells(1, rowidx).Value) + GetDouble(0.25)
                    .Cells(2, rowidx).Value = GetDouble(.Cells(2, rowidx).Value) - GetDouble(0.25)
                    Exit For
                End If
            Next rowidx
        End With

    End Sub

    ''' <summary>
    ''' Each navigation handler clears the time filter, shifts RealDiaryDate and recomputes
    ''' DiaryDate from it, so both dates agree before DiaryRefresh runs.
    ''' </summary>
    Private Sub PrevBut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrevBut.Click
        ClearTimeFilter()
        RealDiaryDate = DateAdd("d", -1, RealDiaryDate)
        DiaryDate = GetMyDateFromDate(RealDiaryDate)
        DiaryRefresh()
    End Sub

    Private Sub PrevWeekBut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrevWeekBut.Click
        ClearTimeFilter()
        ' The "ww" interval moves by whole weeks, seven days at a time.
        RealDiaryDate = DateAdd("ww", -1, RealDiaryDate)
        DiaryDate = GetMyDateFromDate(RealDiaryDate)
        DiaryRefresh()
    End Sub

    Private Sub NextBut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NextBut.Click
        ClearTimeFilter()
        RealDiaryDate = DateAdd("d", 1, RealDiaryDate)
        DiaryDate = GetMyDateFromDate(RealDiaryDate)
        DiaryRefresh()
    End Sub

    Private Sub NextWeekBut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NextWeekBut.Click
        ClearTimeFilter()
        RealDiaryDate = DateAdd("ww", 1, RealDiaryDate)
        DiaryDate = GetMyDateFromDate(RealDiaryDate)
        DiaryRefresh()
    End Sub

    Private Sub NowBut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles NowBut.Click
        ClearTimeFilter()
        RealDiaryDate = Date.Now
        DiaryDate = GetMyDateFromDate(RealDiaryDate)
        DiaryRefresh()
    End Sub

    Private Sub RefreshBut_Click(ByVal Sender As System.Object, ByVal E As System.EventArgs) Handles RefreshBut.Click
        DiaryRefresh()
    End Sub

    Private Sub DiaryForm_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

        ' Resize and Shown both re-fit the columns of the grids in the visible views.
        Call ResizeDiaryGrids()

    End Sub

    Private Sub DiaryForm_Activated(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles Me.Activated
    End Sub

    Private Sub DiaryForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown

        Call ResizeDiaryGrids()

    End Sub


    Private Sub JobGrid_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles JobGrid.Click
    End Sub

    Private Sub JobGrid_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles JobGrid.SelectionChanged
        Call SpecialHighlight()

    End Sub

    ''' <summary>
    ''' Paints the selected row in the grid's selection colours and every other row in its normal
    ''' colours, limited to columns before JobGridCol_Hours except JobGridCol_JobNum, plus the last
    ''' column.
    ''' </summary>
    Private Sub SpecialHighlight()
        Dim cx As Integer
        Dim Selrow As Integer
        Dim rowidx As Integer
        Dim igr As iGrid

        If Me.JobGrid.Visible Then
            Selrow = -1
            For rowidx = 0 To Me.JobGrid.Rows.Count - 1
                ' With several rows selected the last one wins; with none, Selrow stays -1 and
                ' every row is painted normally.
                If Me.JobGrid.Rows(rowidx).Selected() Then
                    Selrow = rowidx
                End If
            Next rowidx

            igr = Me.JobGrid
            For rowidx = 0 To igr.Rows.Count - 1
                For cx = 0 To igr.Cols.Count - 1
                    If (cx < DiaryModule.JobGridCol_Hours And cx <> DiaryModule.JobGridCol_JobNum) Or cx = igr.Cols.Count - 1 Then
                        If rowidx = Selrow Then
                            igr.Cells(rowidx, cx).BackColor = igr.SelCellsBackColor
                            igr.Cells(rowidx, cx).ForeColor = igr.SelCellsForeColor
                        Else
                            igr.Cells(rowidx, cx).BackColor = igr.BackColor
                            igr.Cells(rowidx, cx).ForeColor = igr.ForeColor
                        End If
                    End If
                Next cx
            Next rowidx
        End If
    End Sub

    Private Sub ResizeDiaryGrids()

        '-----------------------------------------------------------
        ' Re-size all the grids.
        '-----------------------------------------------------------
        If Me.JobView.Checked Then
            If Me.DayView.Checked Then
                Me.JobGrid.DoAutoResizeCols()
            End If
            If Me.WeekView.Checked Then
                Me.JobWeekGrid0.DoAutoResizeCols()
                Me.JobWeekGrid1.DoAutoResizeCols()
                Me.JobWeekGrid2.DoAutoResizeCols()
                Me.JobWeekGrid3.DoAutoResizeCols()
                Me.JobWeekGrid4.DoAutoResizeCols()
                Me.JobWeekGrid5.DoAutoResizeCols()
                Me.JobWeekGrid6.DoAutoResizeCols()
                Me.JobWeekGrid7.DoAutoResizeCols()
            End If
        End If
        If Me.TechView.Checked Then
            Me.TechGrid.DoAutoResizeCols()
            Me.ClockGrid.DoAutoResizeCols()
        End If
        If Me.TaskView.Checked Then
            If Me.DayView.Checked Then
                Me.TaskGrid.DoAutoResizeCols()
                Me.AppGrid.DoAutoResizeCols()
            End If
            If Me.WeekView.Checked Then
                Me.TaskWeekGrid0.DoAutoResizeCols()
                Me.TaskWeekGrid1.DoAutoResizeCols()
                Me.TaskWeekGrid2.DoAutoResizeCols()
                Me.TaskWeekGrid3.DoAutoResizeCols()
                Me.TaskWeekGrid4.DoAutoResizeCols()
                Me.TaskWeekGrid5.DoAutoResizeCols()
                Me.TaskWeekGrid6.DoAutoResizeCols()
                Me.TaskWeekGrid7.DoAutoResizeCols()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Every view panel gets the same rectangle, inset 3 pixels and starting below OptionBox and,
    ''' when visible, DayNoteLabel; e.g. an 800x600 client area, a 60-high OptionBox and a 20-high
    ''' label give location (3, 83) and size 794x514.
    ''' </summary>
    Private Sub PositionPanels()
        Dim dnlh As Integer = 0
        If Me.DayNoteLabel.Visible Then
            dnlh = Me.DayNoteLabel.Height
        End If
        Me.JobGrid.Location = New Point(3, Me.OptionBox.Height + dnlh + 3)
        Me.JobGrid.Size = New Size(Me.ClientSize.Width - 6, Me.ClientSize.Height - Me.OptionBox.Height - dnlh - 6)
        Me.JobWeekPanel.Location = New Point(3, Me.OptionBox.Height + dnlh + 3)
        Me.JobWeekPanel.Size = New Size(Me.ClientSize.Width - 6, Me.ClientSize.Height - Me.OptionBox.Height - dnlh - 6)
        Me.TaskWeekPanel.Location = New Point(3, Me.OptionBox.Height + dnlh + 3)
        Me.TaskWeekPanel.Size = New Size(Me.ClientSize.Width - 6, Me.ClientSize.Height - Me.OptionBox.Height - dnlh - 6)
        Me.TechTimePanel.Location = New Point(3, Me.OptionBox.Height + dnlh + 3)
        Me.TechTimePanel.Size = New Size(Me.ClientSize.Width - 6, Me.ClientSize.Height - Me.OptionBox.Height - dnlh - 6)
        Me.TaskAppPanel.Location = New Point(3, Me.OptionBox.Height + dnlh + 3)
        Me.TaskAppPanel.Size = New Size(Me.ClientSize.Width - 6, Me.ClientSize.Height - Me.OptionBox.Height - dnlh - 6)
    End Sub

    ''' <summary>
    ''' The panels share one rectangle, so the visibility flags set here decide which view shows;
    ''' the tech panel ignores the day and week choice.
    ''' </summary>
    Private Sub DiaryShape()


        Call PositionPanels()
        Me.JobGrid.Visible = Me.JobView.Checked And Me.DayView.Checked
        Me.JobWeekPanel.Visible = Me.JobView.Checked And Me.WeekView.Checked
        Me.TechTimePanel.Visible = Me.TechView.Checked
        Me.TaskAppPanel.Visible = Me.TaskView.Checked And Me.DayView.Checked
        Me.TaskWeekPanel.Visible = Me.TaskView.Checked And Me.WeekView.Checked
        ' UserList starts hidden and shows only with Glob.Security on, the task day view active
        ' and CheckAccess passing; ShowTasks reads this visibility to choose whose tasks to list.
        Me.UserList.Visible = False
        If Glob.Security Then
            Me.UserList.Visible = Me.TaskView.Checked AndAlso Me.DayView.Checked AndAlso UtilModule.CheckAccess(2, -1, "")
        End If
        Me.TALabel.Visible = Me.UserList.Visible
        Call ResizeDiaryGrids()
        Me.Refresh()
    End Sub

    Private Sub TechGrid2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TechGrid2.Click

    End Sub

    Private Sub TechGrid2_ColHdrClick(ByVal sender As Object, ByVal e As TenTec.Windows.iGridLib.iGColHdrClickEventArgs) Handles TechGrid2.ColHdrClick

        ' The column Tag holds an EmployeeID, the same tag AddTechStat matches, and becomes
        ' CurrentTech before SetCurrentTech runs.
        CurrentTech = GetInteger(Me.TechGrid2.Cols(e.ColIndex).Tag)
        SetCurrentTech()

    End Sub

    Private Sub JobWeekGrid0_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles JobWeekGrid0.Click

    End Sub

    Private Sub JobWeekGrid0_ColHdrClick(ByVal sender As Object, ByVal e As TenTec.Windows.iGridLib.iGColHdrClickEventArgs) Handles JobWeekGrid0.ColHdrClick

        ' A click on header row 1 has its default action cancelled; other header rows keep it, and
        ' the other week grids below do the same.
        If e.RowIndex = 1 Then

            e.DoDefault = False
        End If

    End Sub

    Private Sub JobWeekGrid1_ColHdrClick(ByVal sender As Object, ByVal e As TenTec.Windows.iGridLib.iGColHdrClickEventArgs) Handles JobWeekGrid1.ColHdrClick

        If e.RowIndex = 1 Then

            e.DoDefault = False
        End If

    End Sub

    Private Sub JobWeekGrid2_ColHdrClick(ByVal sender As Object, ByVal e As TenTec.Windows.iGridLib.iGColHdrClickEventArgs) Handles JobWeekGrid2.ColHdrClick

        If e.RowIndex = 1 Then

            e.DoDefault = False
        End If

    End Sub

    Private Sub JobWeekGrid3_ColHdrClick(ByVal sender As Object, ByVal e As TenTec.Windows.iGridLib.iGColHdrClickEventArgs) Handles JobWeekGrid3.ColHdrClick

        If e.RowIndex = 1 Then

            e.DoDefault = False
        End If

    End Sub

    Private Sub JobWeekGrid4_ColHdrClick(ByVal sender As Object, ByVal e As TenTec.Windows.iGridLib.iGColHdrClickEventArgs) Handles JobWeekGrid4.ColHdrClick

        If e.RowIndex = 1 Then

            e.DoDefault = False
        End If

    End Sub

    Private Sub JobWeekGrid5_ColHdrClick(ByVal sender As Object, ByVal e As TenTec.Windows.iGridLib.iGColHdrClickEventArgs) Handles JobWeekGrid5.ColHdrClick

        If e.RowIndex = 1 Then

            e.DoDefault = False
        End If

    End Sub

    Private Sub JobWeekGrid6_ColHdrClick(ByVal sender As Object, ByVal e As TenTec.Windows.iGridLib.iGColHdrClickEventArgs) Handles JobWeekGrid6.ColHdrClick

        If e.RowIndex = 1 Then

            e.DoDefault = False
        End If

    End Sub

    Private Sub JobWeekGrid7_ColHdrClick(ByVal sender As Object, ByVal e As TenTec.Windows.iGridLib.iGColHdrClickEventArgs) Handles JobWeekGrid7.ColHdrClick

        If e.RowIndex = 1 Then

            e.DoDefault = False
        End If

    End Sub

    Private Sub TaskAppGridsRefresh()

        ' The static flag persists across calls and makes a call made while a refresh is running
        ' return at once.
        Static DoingProcess As Boolean = False

        If DoingProcess Then Exit Sub
        DoingProcess = True

        WaitOn()
        Try
            Me.TaskGrid.BeginUpdate()

            ShowTasks()

            Me.TaskGrid.EndUpdate()

            Me.AppGrid.BeginUpdate()
            ShowAppointments()
            Me.AppGrid.EndUpdate()
        Finally
            WaitOff()

            DoingProcess = False
        End Try
    End Sub

    Private Sub ShowTasks()
        '----------------------------------------------------------
        ' Fill the list of tasks, in the day
        '----------------------------------------------------------

        Dim RSTasks As DataTable = Nothing
        Dim RS As DataRow
        Dim row As Integer
        Dim col As Integer
        Dim sql As String
        Dim DTNext As String

        sql = "SELECT TaskID,TaskType,StartDT,EndDT,DoneID,RemindDT,SnoozeDT,TaskTitle "
        sql += "FROM Tasks WHERE ItemType = 3 "

        ' With UserList shown, tasks for CUserID and CUserClass are listed, otherwise those for
        ' CurrentUserID and CurrentUserClass; tasks with ForID 0 are included either way.
        If Me.UserList.Visible Then
            sql &= " AND (ForID = " & CUserID & " OR ForID = " & CUserClass & " OR ForID = 0)"
        Else
            sql &= " AND (ForID = " & CurrentUserID & " OR ForID = " & CurrentUserClass & " OR ForID = 0)"
        End If

        DTNext = RealDiaryDate.AddDays(1).ToString("yyyy-MM-dd")
        sql &= " AND StartDT < '" & DTNext & "'"

        'We dont want historical events marked as NOTDONE, to keep rolling into the current day.(those without an enddate, as these are for historical reference only, as function is under review 09/10/20)
        DTNext = RealDiaryDate.ToString("yyyy-MM-dd")
        ' A task qualifies if it starts before the next day and either starts on or after the
        ' diary day, or has no EndDT while the diary day is today or earlier, so open tasks from
        ' earlier days carry into past and current days but never into future ones.
        sql &= " AND (StartDT >= '" & DTNext & "' OR (IsNull(EndDT) AND " & GetMyDateFromDate(Date.Now) & " >= " & DiaryDate & "))"


        sql &= " ORDER BY StartDT ASC, TaskID ASC"
        With Me.TaskGrid
            .Rows.Clear()
            ' If the query fails, the grid holds only the placeholder row added after this block.
            If MySQLQuickQuery(sql, RSTasks, False) Then
                For i As Integer = 0 To RSTasks.Rows.Count - 1
                    RS = RSTasks.Rows(i)
                    .Rows.Add()
                    row = .Rows.Count - 1
                    .Cells(row, 2).TextAlign = iGContentAlignment.MiddleLeft
                    .Rows(row).CellStyle.ForeColor = .ForeColor

                    ' The icon is cleared first, so a task matching none of the cases below shows
                    ' no icon.
                    .Cells(row, 1).ImageIndex = -1


                    col = 0
                    .Cells(row, col).Value = RS("TaskID")

                    col = 2
                    .Cells(row, col).Value = GetTaskType(RS("TaskType")) + ": " & RS("TaskTitle")

                    col = 1
                    ' An open task already started gets icon 3 and bold text; an open future task
                    ' gets icon 4 if snoozed, else icon 2 if it has a reminder; a task with an
                    ' EndDT gets icon 0 and the done background.
                    If IsDBNull(RS("EndDT")) Then
                        If RS("StartDT") < Date.Now Then
                            .Cells(row, col).ImageIndex = 3
                            .Rows(row).CellStyle.Font = New Font(.Font, FontStyle.Bold)
                        Else
                            If Not IsDBNull(RS("SnoozeDT")) Then
                                .Cells(row, col).ImageIndex = 4
                            Else
                                If Not IsDBNull(RS("RemindDT")) Then
                                    .Cells(row, col).ImageIndex = 2
                                End If
                            End If
                        End If
                    Else
                        .Cells(row, col).ImageIndex = 0
                        'For times when the appointment is finished.
                        .Rows(row).CellStyle.BackColor = TaskDoneColour
                    End If

                    ' TaskTypes 1 to 6 each get their own foreground colour; any other type keeps
                    ' the grid's ForeColor set above.
                    Select Case RS("TaskType")
                        Case 1
                            .Rows(row).CellStyle.ForeColor = LocalTaskColour
                        Case 2
                            .Rows(row).CellStyle.ForeColor = ContactTaskColour
                        Case 3
                            .Rows(row).CellStyle.ForeColor = MaintTaskColour
                        Case 4
                            .Rows(row).CellStyle.ForeColor = AdminTaskColour
                        Case 5
                            .Rows(row).CellStyle.ForeColor = IncidentTaskColour
                        Case 6
                            .Rows(row).CellStyle.ForeColor = SupplierTaskColour
                    End Select

                Next
            End If
            ' The placeholder is always the last row and has no TaskID in column 0.
            .Rows.Add()
            row = .Rows.Count - 1
            .Cells(row, 1).ImageIndex = -1
            .Cells(row, 2).Value = "<Create new task>"
            .Cells(row, 2).TextAlign = iGContentAlignment.MiddleCenter
            .Cells(row, 2).ForeColor = Drawing.Color.Gray
        End With

    End Sub

End Class
