' Lays out the diary form's iGrid controls, computes the day's allocated and remaining hours, and
' turns job and clock-on rows into ranges of quarter-hour boxes. The timeline grids share one
' scheme: hours 5 to 23 each get four 12-pixel quarter columns or rows (76 in all), and each one
' is tagged with its quarter-of-day number, hr*4+qr. SetupJobGrid stores its column positions in
' the JobGridCol_* fields, while the tech and clock grids use fixed positions. The week-view
' setups find their grids by control name within a panel, and the box calculators read the shared
' DiaryDate.
Imports System.Data.SQLite
Imports System.Net.Mail
Imports System.Runtime.InteropServices
Imports Automation.DiaryModule
Imports Automation.Glob.GlobModule
Imports Automation.MySQLModule
Imports Automation.UtilModule
Imports TenTec.Windows.iGridLib
Imports MySql.Data.MySqlClient

Partial Public Class DiaryForm
    Inherits MyBaseFormClass

    ''' <summary>
    ''' Switches a grid between a dark blocked look and normal system colours. The loop then writes
    ''' the new header colours onto each header cell, across every header row and every column,
    ''' hidden ones included.
    ''' </summary>
    Public Sub GridIsBlocked(Grd As iGrid, IsBlocked As Boolean)
        If IsBlocked Then
            Grd.BackColor = SystemColors.ControlDark
            Grd.ForeColor = Color.White
            Grd.Header.BackColor = SystemColors.ControlDarkDark
            Grd.Header.ForeColor = Color.White
        Else
            Grd.BackColor = SystemColors.Window
            Grd.ForeColor = SystemColors.WindowText
            Grd.Header.BackColor = SystemColors.Control
            Grd.Header.ForeColor = SystemColors.WindowText
        End If

        For HeaderRow = 0 To Grd.Header.Rows.Count - 1
            For HeaderCol = 0 To Grd.Cols.Count - 1
                Grd.Header.Rows(HeaderRow).Cells(HeaderCol).BackColor = Grd.Header.BackColor
                Grd.Header.Rows(HeaderRow).Cells(HeaderCol).ForeColor = Grd.Header.ForeColor
            Next
        Next
    End Sub

    Sub ClearTimeFilter()
        TimeFilterStart = 0
        TimeFilterEnd = 0
    End Sub

    Sub HideTimeFilter()
    End Sub

    Sub ShowTimeFilter()
    End Sub

    Public Sub ShowTimeFilter2(hr As Integer, p As Control)
    End Sub

    ''' <summary>
    ''' Sets AllocLabel to the hours booked for DiaryDate and RemainLabel to AvailLabel minus that.
    ''' AvailLabel is only read here, so it must already hold the available hours. AllocLabel is
    ''' reset to 0 first, so a query with no rows leaves 0 rather than the previous figure.
    ''' </summary>
    Private Sub ShowTechTimeSummary()
        AllocLabel.Text = "0"

        Dim SQLa As String
        Dim RSa As DataTable

        ' Estimated mode sums Est over the job items of bookings and invoices whose date range
        ' covers DiaryDate.
        If UseEstimatedHours = True Then
            SQLa = "SELECT Sum(Est) as `Avail` FROM Jobs LEFT JOIN JobItems ON Jobs.JobID = JobItems.JobID WHERE "
            SQLa += " (JobType = 'Booking' OR JobType = 'Invoice') "
            ' An invoice that is not yet closed (ClosedDate = 0) still counts after its EndDate,
            ' on any diary date up to today, so open work carries forward. DiaryDate is spliced in
            ' unquoted, in the same form GetMyDateFromDate gives today's date.
            SQLa += " AND StartDate <= " & DiaryDate & " AND (EndDate >= " & DiaryDate & " OR (ClosedDate = 0 AND JobType = 'Invoice' AND " & GetMyDateFromDate(Date.Now) & " >= " & DiaryDate & "))"
            RSa = MySQLGetDataTable(SQLa, False)
            If DTHasResults(RSa, False) Then
                AllocLabel.Text = MyQRound(GetDouble(AllocLabel.Text) + GetDouble(RSa.Rows(0).Item("Avail")))
            End If
        Else
            ' Otherwise each TechTime2 row for the date counts as one quarter-hour slot, so the
            ' count is divided by 4: 10 rows give 10/4 = 2.5 before MyQRound.
            SQLa = "Select Count(*) AS `Qtr` FROM TechTime2 WHERE TheDate = " & DiaryDate
            RSa = MySQLGetDataTable(SQLa, False)
            If DTHasResults(RSa, False) Then
                AllocLabel.Text = MyQRound(RSa.Rows(0).Item("Qtr") / 4)
            End If
        End If
        CleanupDT(RSa)

        ' Can go negative: 8 available and 9.5 allocated give 8 - 9.5 = -1.5 before rounding.
        RemainLabel.Text = MyQRound(GetDouble(AvailLabel.Text) - GetDouble(AllocLabel.Text))
    End Sub

    ''' <summary>
    ''' Rebuilds JobGrid's columns and records each position in a JobGridCol_* field, so other code
    ''' need not hard-code indices. Optional columns are added but hidden rather than skipped, so
    ''' positions stay the same whatever ShowSASP and ShowDC are.
    ''' </summary>
    Private Sub SetupJobGrid()
        JobGrid.Cols.Clear()

        Dim NewCol As iGCol = JobGrid.Cols.Add("JobID", 0)
        JobGridCol_JID = NewCol.Index
        NewCol.Visible = False
        NewCol.AllowSizing = False

        NewCol = JobGrid.Cols.Add("Client", 150)
        JobGridCol_Client = NewCol.Index
        NewCol.MinWidth = 100

        NewCol = JobGrid.Cols.Add("Rego", 75)
        JobGridCol_Rego = NewCol.Index
        NewCol.MinWidth = 50

        NewCol = JobGrid.Cols.Add("Make/Model", 150)
        JobGridCol_MM = NewCol.Index
        NewCol.MinWidth = 100

        NewCol = JobGrid.Cols.Add("Job#", 75)
        JobGridCol_JobNum = NewCol.Index
        NewCol.AllowSizing = False

        NewCol = JobGrid.Cols.Add("SA/SP", 150)
        JobGridCol_SASP = NewCol.Index
        NewCol.MinWidth = 100
        If ShowSASP = False Then
            NewCol.Visible = False
        End If

        NewCol = JobGrid.Cols.Add("D.C.", 50)
        JobGridCol_DC = NewCol.Index
        NewCol.AllowSizing = False
        NewCol.CellStyle.ImageAlign = iGContentAlignment.MiddleCenter
        NewCol.ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
        If ShowDC = False Then
            NewCol.Visible = False
        End If

        NewCol = JobGrid.Cols.Add("Col.", 50)
        JobGridCol_Col = NewCol.Index
        NewCol.CellStyle.ImageAlign = iGContentAlignment.MiddleCenter
        NewCol.ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
        NewCol.AllowSizing = False

        NewCol = JobGrid.Cols.Add("DT", 0)
        JobGridCol_ColDT = NewCol.Index
        NewCol.Visible = False
        NewCol.AllowSizing = False

        NewCol = JobGrid.Cols.Add("Note", 50)
        JobGridCol_Note = NewCol.Index
        NewCol.CellStyle.ImageAlign = iGContentAlignment.MiddleCenter
        NewCol.ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
        NewCol.AllowSizing = False

        NewCol = JobGrid.Cols.Add("Service", 150)
        JobGridCol_Service = NewCol.Index
        NewCol.MinWidth = 100

        ' One block of four quarter columns per hour from 5am to 11pm. Hours below 12 get am, 12
        ' stays 12pm, and later hours drop 12, so 13 becomes 1pm and 23 becomes 11pm.
        For hr = 5 To 23
            Dim hr1 = hr
            Dim h = hr.ToString
            If hr1 < 12 Then
                h = hr1.ToString & "am"
            Else
                If hr1 > 12 Then
                    hr1 = hr1 - 12
                End If
                h = hr1.ToString & "pm"
            End If

            For qr = 0 To 3
                Dim i = (hr - 5) * 4 + qr + JobGridCol_Hours
                NewCol = JobGrid.Cols.Add(h, 12)
                ' Tag is the quarter-of-day number, e.g. 9:30 is hour 9, quarter 2, so 9*4+2 = 38.
                ' The first quarter column is 20 and the last is 95.
                NewCol.Tag = hr * 4 + qr

                NewCol.AllowSizing = False
                NewCol.SortType = iGSortType.None
            Next

            ' The header cell over the hour's first quarter spans all four, so each hour label
            ' appears once. The eleven columns added above put Service at index 10 and the first
            ' quarter at 11, so 9am starts at (9-5)*4+11 = 27.
            Dim i0 = (hr - 5) * 4 + JobGridCol_Hours
            JobGrid.Header.Cells(0, i0).SpanCols = 4
        Next

        ' Total column after the 76 quarter columns, at index 87.
        NewCol = JobGrid.Cols.Add("Hours", 50)
        NewCol.CellStyle.TextAlign = iGContentAlignment.MiddleRight
        NewCol.ColHdrStyle.TextAlign = iGContentAlignment.MiddleRight
        NewCol.AllowSizing = False
        ' JobGridCol_Hours marks the first quarter column (Service + 1, i.e. 11), not the Hours
        ' column just added.
        JobGridCol_Hours = JobGridCol_Service + 1

    End Sub

    ''' <summary>
    ''' Rebuilds the eight week-view grids, found by the names JobWeekGrid0 to JobWeekGrid7 among
    ''' JobWeekPanel's direct children. A name with no match is skipped. Grids 0 to 6 get Status,
    ''' Start and Finish columns, and grid 7 gets Job# and Date under an Open Invoices caption.
    ''' </summary>
    Private Sub SetupJobWeekGrids()
        For day = 0 To 7
            Dim GridName = "JobWeekGrid" & day.ToString

            For Each p As Control In JobWeekPanel.Controls
                If p.Name = GridName Then
                    Dim grd As iGrid
                    ' The implicit conversion expects the named control to be an iGrid; any other
                    ' control type throws an invalid cast here.
                    grd = p

                    If day = 7 Then
                        grd.Cols.Clear()

                        Dim NewCol As iGCol = grd.Cols.Add("JobID", 0)
                        NewCol.Visible = False
                        NewCol.AllowSizing = False

                        grd.Cols.Add("Client", 150).MinWidth = 100

                        grd.Cols.Add("Job#", 100).AllowSizing = False

                        grd.Cols.Add("Date", 100).AllowSizing = False

                        ' The added second header row holds the caption. Cell (1,1) starts at
                        ' Client, after the hidden JobID, and spans Client, Job# and Date.
                        grd.Header.Rows.Add()
                        grd.Header.Cells.Item(1, 1).Value = "Open Invoices"
                        grd.Header.Cells.Item(1, 1).TextAlign = iGContentAlignment.MiddleCenter
                        grd.Header.Cells.Item(1, 1).SpanCols = 3
                    Else
                        grd.Cols.Clear()

                        Dim NewCol As iGCol = grd.Cols.Add("JobID", 0)
                        NewCol.Visible = False
                        NewCol.AllowSizing = False

                        grd.Cols.Add("Client", 150).MinWidth = 100

                        grd.Cols.Add("Status", 100).AllowSizing = False

                        grd.Cols.Add("Start", 100).AllowSizing = False

                        grd.Cols.Add("Finish", 100).AllowSizing = False

                        ' Same caption row for the day grids, spanning the four visible columns;
                        ' its text is not set here.
                        grd.Header.Rows.Add()
                        grd.Header.Cells.Item(1, 1).TextAlign = iGContentAlignment.MiddleCenter
                        grd.Header.Cells.Item(1, 1).SpanCols = 4
                    End If
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Fixed layout: hidden JobID at 0 and Client to Status at 1 to 5. The quarter columns
    ''' therefore begin at 6, and Total lands at 82.
    ''' </summary>
    Private Sub SetupTechGrid()
        TechGrid.Cols.Clear()

        Dim NewCol As iGCol
        NewCol = TechGrid.Cols.Add("JobID", 0)
        NewCol.Visible = False
        NewCol.AllowSizing = False

        NewCol = TechGrid.Cols.Add("Client", 150)
        NewCol.MinWidth = 100

        ' Client also serves as the tree column, so child rows nest under their parent.
        ' SortByLevels sorts siblings within each level instead of flattening the tree.
        TechGrid.TreeCol = NewCol
        TechGrid.TreeLines.Visible = True
        TechGrid.TreeLines.ShowRootLines = True
        TechGrid.SortByLevels = True

        NewCol = TechGrid.Cols.Add("Rego", 75)
        NewCol.MinWidth = 50

        NewCol = TechGrid.Cols.Add("Make/Model", 150)
        NewCol.MinWidth = 100

        NewCol = TechGrid.Cols.Add("Job#", 75)
        NewCol.AllowSizing = False

        NewCol = TechGrid.Cols.Add("Status", 75)
        NewCol.AllowSizing = False

        For hr = 5 To 23
            Dim hr1 = hr
            Dim h = hr.ToString
            If hr1 < 12 Then
                h = hr1.ToString & "am"
            Else
                If hr1 > 12 Then
                    hr1 = hr1 - 12
                End If
                h = hr1.ToString & "pm"
            End If

            For qr = 0 To 3
                Dim i = (hr - 5) * 4 + qr + 6
                NewCol = TechGrid.Cols.Add(h, 12)
                NewCol.Tag = hr * 4 + qr

                NewCol.AllowSizing = False
                NewCol.SortType = iGSortType.None
            Next

            ' 6 is the index of the first quarter column, so noon's block starts at (12-5)*4+6 =
            ' 34.
            Dim i0 = (hr - 5) * 4 + 6
            TechGrid.Header.Cells(0, i0).SpanCols = 4
        Next

        NewCol = TechGrid.Cols.Add("Total", 50)
        NewCol.CellStyle.TextAlign = iGContentAlignment.MiddleRight
        NewCol.ColHdrStyle.TextAlign = iGContentAlignment.MiddleRight
        NewCol.AllowSizing = False
    End Sub

    ''' <summary>
    ''' Builds a transposed summary. The four rows are measures, and each technician in TechDetails
    ''' gets a column between the bold label column and a Total column.
    ''' </summary>
    Private Sub SetupTechGrid2()
        Dim f1 As New Font("Tahoma", 9, FontStyle.Bold)
        Dim f2 As New Font("Tahoma", 9)

        TechGrid2.Cols.Clear()
        TechGrid2.DefaultCol.ColHdrStyle.Font = f2
        TechGrid2.DefaultCol.ColHdrStyle.BackColor = System.Drawing.SystemColors.Window

        'Tech 1 column
        Dim NewCol As iGCol = TechGrid2.Cols.Add("Technician", 150)
        NewCol.AllowGrouping = False
        NewCol.AllowMoving = False
        NewCol.AllowSizing = False
        NewCol.SortType = iGSortType.None
        NewCol.CellStyle.Font = f1
        NewCol.CellStyle.BackColor = SystemColors.Control
        NewCol.ColHdrStyle.Font = f1
        NewCol.ColHdrStyle.BackColor = SystemColors.Control

        'Tech detail rows
        TechGrid2.Rows.Count = 4
        TechGrid2.Header.Cells.Item(0, 0).Value = "Technician"
        TechGrid2.Header.Height = 38
        TechGrid2.Header.Rows(0).Height = 38
        TechGrid2.Cells.Item(0, 0).Value = "Available hours"
        TechGrid2.Cells.Item(1, 0).Value = "Allocated hours"
        TechGrid2.Cells.Item(2, 0).Value = "Remaining hours"
        TechGrid2.Cells.Item(3, 0).Value = "Last clock on/off"

        ' Colours are initialised and TechDetails loaded before the loop below reads them.
        InitTechColours()
        GetTechDetails(False)

        For Each TD As TechDetailsType In TechDetails
            Dim E As Integer
            NewCol = TechGrid2.Cols.Add(TD.LastName & ", " & TD.FirstName, 100)
            NewCol.AllowGrouping = False
            NewCol.AllowMoving = False
            NewCol.AllowSizing = False
            NewCol.SortType = iGSortType.None
            E = NewCol.Index
            ' The Tag keeps the EmployeeID, so a column can be traced back to its technician. The
            ' header takes that technician's colours: the True call supplies the back colour and
            ' the False call the fore colour.
            NewCol.Tag = TD.EmployeeID
            NewCol.CellStyle.TextAlign = iGContentAlignment.MiddleCenter
            NewCol.ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
            NewCol.SortType = iGSortType.None

            SetTechColour(E, TD.EmployeeID)
            NewCol.ColHdrStyle.BackColor = GetTechColour(TD.EmployeeID, True)
            NewCol.ColHdrStyle.ForeColor = GetTechColour(TD.EmployeeID, False)
        Next

        NewCol = TechGrid2.Cols.Add("Total", 50)
        NewCol.AllowGrouping = False
        NewCol.AllowMoving = False
        NewCol.AllowSizing = False
        NewCol.SortType = iGSortType.None
        NewCol.CellStyle.TextAlign = iGContentAlignment.MiddleRight
        NewCol.ColHdrStyle.TextAlign = iGContentAlignment.MiddleRight
    End Sub

    ''' <summary>
    ''' Hidden EmployeeID at 0 and Technician at 1, so the quarter columns run from 2 to 77 and
    ''' Total sits at 78.
    ''' </summary>
    Private Sub SetupClockGrid()
        ClockGrid.Cols.Clear()
        ClockGrid.DefaultCol.ColHdrStyle.Font = New Font("Tahoma", 9, FontStyle.Bold)
        ClockGrid.DefaultCol.ColHdrStyle.BackColor = SystemColors.Control

        Dim NewCol As iGCol
        NewCol = ClockGrid.Cols.Add("EmployeeID", 0)
        NewCol.Visible = False
        NewCol.AllowSizing = False

        ClockGrid.Cols.Add("Technician", 150).MinWidth = 100

        For hr = 5 To 23
            Dim hr1 = hr
            Dim h = hr.ToString
            If hr1 < 12 Then
                h = hr1.ToString & "am"
            Else
                If hr1 > 12 Then
                    hr1 = hr1 - 12
                End If
                h = hr1.ToString & "pm"
            End If

            For qr = 0 To 3
                Dim i = (hr - 5) * 4 + qr + 2
                NewCol = ClockGrid.Cols.Add(h, 12)
                NewCol.Tag = hr * 4 + qr
                NewCol.AllowSizing = False
                NewCol.SortType = iGSortType.None
            Next

            Dim i0 = (hr - 5) * 4 + 2
            ClockGrid.Header.Cells(0, i0).SpanCols = 4
        Next

        NewCol = ClockGrid.Cols.Add("Total", 50)
        NewCol.CellStyle.TextAlign = iGContentAlignment.MiddleRight
        NewCol.ColHdrStyle.TextAlign = iGContentAlignment.MiddleRight
        NewCol.AllowSizing = False
    End Sub

    ''' <summary>
    ''' A single-row grid whose bold first column labels the row "Clocked time"; no other columns
    ''' are added here.
    ''' </summary>
    Private Sub SetupClockGrid2()
        Dim f1 As New Font("Tahoma", 9, FontStyle.Bold)
        Dim f2 As New Font("Tahoma", 9)

        ClockGrid2.Cols.Clear()
        ClockGrid2.DefaultCol.ColHdrStyle.Font = f2
        ClockGrid2.DefaultCol.ColHdrStyle.BackColor = System.Drawing.SystemColors.Window

        'Tech 1 column
        Dim NewCol As iGCol = ClockGrid2.Cols.Add("Job", 100)
        NewCol.AllowSizing = False
        NewCol.CellStyle.Font = f1
        NewCol.CellStyle.BackColor = SystemColors.Control
        NewCol.ColHdrStyle.Font = f1
        NewCol.ColHdrStyle.BackColor = SystemColors.Control
        NewCol.SortType = iGSortType.None

        'Tech detail rows
        ClockGrid2.Rows.Count = 1
        ClockGrid2.Header.Cells.Item(0, 0).Value = "Job"
        ClockGrid2.Cells.Item(0, 0).Value = "Clocked time"
    End Sub

    ''' <summary>
    ''' BeginUpdate and EndUpdate wrap each grid's changes so it redraws once at the end.
    ''' </summary>
    Private Sub SetupTaskAppGrids()
        TaskGrid.BeginUpdate()
        TaskGrid.Cols.Clear()
        TaskGrid.DefaultCol.ColHdrStyle.Font = New Font("Tahoma", 9, FontStyle.Bold)
        TaskGrid.DefaultCol.ColHdrStyle.BackColor = SystemColors.Control

        Dim NewCol As iGCol

        NewCol = TaskGrid.Cols.Add("TaskID", 0)
        NewCol.Visible = False
        NewCol.AllowSizing = False
        NewCol.SortType = iGSortType.None

        NewCol = TaskGrid.Cols.Add("Status", 50)
        NewCol.CellStyle.TextAlign = iGContentAlignment.MiddleCenter
        NewCol.ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
        NewCol.MinWidth = 50
        NewCol.MaxWidth = 50
        NewCol.SortType = iGSortType.None

        NewCol = TaskGrid.Cols.Add("Task", 300)
        NewCol.MinWidth = 300
        NewCol.SortType = iGSortType.None
        TaskGrid.EndUpdate()

        AppGrid.BeginUpdate()
        AppGrid.DefaultCol.ColHdrStyle.Font = New Font("Tahoma", 9, FontStyle.Bold)
        AppGrid.DefaultCol.ColHdrStyle.BackColor = SystemColors.Control

        NewCol = AppGrid.Cols.Add("Time", 60)
        NewCol.MinWidth = 60
        NewCol.MaxWidth = 60
        NewCol.SortType = iGSortType.None

        NewCol.AllowSizing = False
        NewCol.CellStyle.Font = New Font("Tahoma", 9, FontStyle.Bold)
        NewCol.CellStyle.BackColor = SystemColors.Control
        NewCol.ColHdrStyle.Font = New Font("Tahoma", 9, FontStyle.Bold)
        NewCol.ColHdrStyle.BackColor = SystemColors.Control
        NewCol.SortType = iGSortType.None

        NewCol = AppGrid.Cols.Add("", 10)
        NewCol.MinWidth = 10
        NewCol.MaxWidth = 10
        NewCol.SortType = iGSortType.None

        NewCol = AppGrid.Cols.Add("TaskID", 0)
        NewCol.Visible = False
        NewCol.AllowSizing = False
        NewCol.SortType = iGSortType.None

        NewCol = AppGrid.Cols.Add("Appointment", 300)
        NewCol.MinWidth = 300
        NewCol.SortType = iGSortType.None

        ' AppGrid runs the timeline down its rows: one row per quarter, 76 in all, with the same
        ' am/pm labels as the column grids.
        For hr = 5 To 23
            Dim hr1 = hr
            Dim h = hr.ToString
            If hr1 < 12 Then
                h = hr1.ToString & "am"
            Else
                If hr1 > 12 Then
                    hr1 = hr1 - 12
                End If
                h = hr1.ToString & "pm"
            End If

            For qr = 0 To 3
                ' The row index counts quarters from 5am, e.g. 6:45 is (6-5)*4+3 = 7. Rows.Count
                ' grows by one on each pass, so the row about to be written exists.
                Dim row = CInt((hr - 5) * 4 + qr)
                AppGrid.Rows.Count = row + 1
                AppGrid.Cells(row, 0).Value = h
                AppGrid.Rows(row).Tag = hr * 4 + qr
            Next
        Next

        AppGrid.FocusRect = False

        ' Merging joins vertically adjacent cells with equal values, so each hour label shows once
        ' across its four rows.
        AppGrid.MergeCellsInCols(0)
        AppGrid.MergeCellsInCols(1)
        AppGrid.MergeCellsInCols(2)
        AppGrid.MergeCellsInCols(3)

        AppGrid.EndUpdate()
    End Sub

    ''' <summary>
    ''' Mirrors SetupJobWeekGrids for TaskWeekGrid0 to 7 in TaskWeekPanel. Grid 7 gets a Tasks
    ''' caption over Status and Task. Grids 0 to 6 get Appointment, Start and Finish under a caption
    ''' cell spanning those three, whose text is not set here.
    ''' </summary>
    Private Sub SetupTaskAppWeekGrids()
        For day = 0 To 7
            Dim GridName = "TaskWeekGrid" & day.ToString

            For Each p As Control In TaskWeekPanel.Controls
                If p.Name = GridName Then
                    Dim grd As iGrid
                    grd = p

                    If day = 7 Then
                        grd.Cols.Clear()
                        grd.DefaultCol.ColHdrStyle.Font = New Font("Tahoma", 9, FontStyle.Bold)
                        grd.DefaultCol.ColHdrStyle.BackColor = SystemColors.Control

                        Dim NewCol As iGCol = grd.Cols.Add("TaskID", 0)
                        NewCol.Visible = False
                        NewCol.AllowSizing = False
                        NewCol.SortType = iGSortType.None

                        NewCol = grd.Cols.Add("Status", 50)
                        NewCol.CellStyle.TextAlign = iGContentAlignment.MiddleCenter
                        NewCol.ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
                        NewCol.AllowSizing = False
                        NewCol.MinWidth = 50
                        NewCol.MaxWidth = 50
                        NewCol.SortType = iGSortType.None
                        NewCol = grd.Cols.Add("Task", 300)
                        NewCol.MinWidth = 300
                        NewCol.SortType = iGSortType.None

                        grd.Header.Rows.Add()
                        grd.Header.Cells.Item(1, 1).Value = "Tasks"
                        grd.Header.Cells.Item(1, 1).TextAlign = iGContentAlignment.MiddleCenter
                        grd.Header.Cells.Item(1, 1).SpanCols = 2
                    Else
                        grd.Cols.Clear()

                        Dim NewCol As iGCol = grd.Cols.Add("TaskID", 0)
                        NewCol.Visible = False
                        NewCol.AllowSizing = False
                        NewCol.SortType = iGSortType.None

                        NewCol = grd.Cols.Add("Appointment", 150)
                        NewCol.MinWidth = 150
                        NewCol.SortType = iGSortType.None

                        NewCol = grd.Cols.Add("Start", 100)
                        NewCol.AllowSizing = False
                        NewCol.MinWidth = 100
                        NewCol.MaxWidth = 100
                        NewCol.AllowSizing = False
                        NewCol.SortType = iGSortType.None

                        NewCol = grd.Cols.Add("Finish", 100)
                        NewCol.AllowSizing = False
                        NewCol.MinWidth = 100
                        NewCol.MaxWidth = 100
                        NewCol.SortType = iGSortType.None

                        grd.Header.Rows.Add()
                        grd.Header.Cells.Item(1, 1).TextAlign = iGContentAlignment.MiddleCenter
                        grd.Header.Cells.Item(1, 1).SpanCols = 3
                    End If
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Converts a row's start and end date and time into box indexes relative to DiaryDate,
    ''' returned through the ByRef arguments. The end uses -1 where the start uses 0. EndBox is then
    ''' raised to StartBox, so the range always holds at least one box, even for a zero-length or
    ''' reversed entry.
    ''' </summary>
    Sub CalcStartEndBoxes(ByRef StartBox As Integer, ByRef EndBox As Integer, ByVal RS As DataRow)
        StartBox = CalcBox(DiaryDate, RS("StartDate"), RS("StartTime"), 0)
        EndBox = CalcBox(DiaryDate, RS("EndDate"), RS("EndTime"), -1)
        If EndBox < StartBox Then EndBox = StartBox
    End Sub

    ''' <summary>
    ''' Clock-record version of CalcStartEndBoxes, using CalcClockBox and splitting the ClockOn and
    ''' ClockOff timestamps into date and time parts.
    ''' </summary>
    Sub CalcStartEndClockBoxes(ByRef StartBox As Integer, ByRef EndBox As Integer, ByVal RS As DataRow)
        StartBox = CalcClockBox(DiaryDate, GetMyDateFromDate(RS("ClockOn")), GetMyTimeFromDate(RS("ClockOn")), 0)
        ' A NULL ClockOff is treated as still running, so the range ends at the current date and
        ' time.
        If IsDBNull(RS("ClockOff")) Then
            EndBox = CalcClockBox(DiaryDate, GetMyDateFromDate(Date.Now), GetMyTimeFromDate(Date.Now), -1)
        Else
            EndBox = CalcClockBox(DiaryDate, GetMyDateFromDate(RS("ClockOff")), GetMyTimeFromDate(RS("ClockOff")), -1)
        End If
        If EndBox < StartBox Then EndBox = StartBox
    End Sub
End Class
