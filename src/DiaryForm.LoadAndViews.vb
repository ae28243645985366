' Loads the diary form, keeps the diary date, and switches between the job, tech and task views,
' redrawing everything through DiaryRefresh. DiaryForm_Load restores the saved filters, builds
' every grid while IsLoading is set, then runs DiaryRefresh once. DiaryRefresh runs a fixed
' sequence: date box, day note, layout, technician hours, the grids for the current view,
' summaries, and last clock events. The view buttons are toggled by hand so that only one view is
' checked at a time. State shared across the file: DiaryDate (the integer date form),
' RealDiaryDate, TechDetails, and the Checked flags of the view buttons.
Option Strict Off
Option Explicit On

Imports TenTec.Windows.iGridLib
Imports Automation.Glob

Partial Public Class DiaryForm
    Inherits MyBaseFormClass

    ''' <summary>
    ''' A parse result of 0 means the text was not a date, so the old date is kept and only a beep
    ''' is given; ShowDate still runs either way, so the box is rewritten with the new date or
    ''' restored to the previous one.
    ''' </summary>
    Public Sub DiaryDateUpdated()
        Dim pmd As Integer

        pmd = GetMyDateFromString(DiaryDayBox.Text)

        If pmd <> 0 Then
            RealDiaryDate = GetDateFromMyDate(pmd, "")
            DiaryDate = pmd

            DiaryRefresh()
        Else
            Beep()
        End If

        ShowDate()
    End Sub


    ''' <summary>
    ''' Dispatches named notifications; any name or Choice id not listed here is ignored.
    ''' </summary>
    Public Overrides Sub MyEvent(ByVal what As String, ByVal id As Object)
        Select Case what
            Case "POReview"
                DeleteBooking(True)
            Case "DateRangeChange"
                DiaryDateUpdated()
            Case "DiaryDayBox"
                DiaryDateUpdated()
            ' All of these update notices simply redraw the whole diary for the current date and
            ' view.
            Case "Job Update", "Job Close Update", "Booking Update", "Tech Time Update", "Task Update", "Loan Update", "DayNote Update"
                DiaryRefresh()
            Case "Appointment Update"
                DiaryRefresh()
            ' Choice 1 opens the task log and 2 the appointment log, both for the current user,
            ' covering one day from DiaryDate in day view or seven days otherwise, so the end date
            ' is the day after or a week after the start.
            Case "Choice"
                Select Case GetInteger(id)
                    Case 1
                        Dim fd As Date, td As Date

                        If DayView.Checked = True Then
                            fd = GetDateFromMyDate(DiaryDate, "")
                            td = DateAdd("d", 1, fd)
                        Else
                            fd = GetDateFromMyDate(DiaryDate, "")
                            td = DateAdd("d", 7, fd)
                        End If

                        DoTaskLog(CurrentUserID, CurrentUsername, fd, td, True, True)
                    Case 2
                        Dim fd As Date, td As Date

                        If DayView.Checked = True Then
                            fd = GetDateFromMyDate(DiaryDate, "")
                            td = DateAdd("d", 1, fd)
                        Else
                            fd = GetDateFromMyDate(DiaryDate, "")
                            td = DateAdd("d", 7, fd)
                        End If

                        DoAppLog(CurrentUserID, CurrentUsername, fd, td)
                End Select

        End Select
    End Sub

    ''' <summary>
    ''' DiaryIsRefreshing blocks re-entry, so a refresh requested while one is running is dropped
    ''' rather than queued.
    ''' </summary>
    Public Sub DiaryRefresh()
        If DiaryIsRefreshing = False Then
            DiaryIsRefreshing = True

            ShowDate()

            ShowDayNote()

            DiaryShape()

            ' Must run before the display refresh and ShowTechSummary, which use the TodayHours
            ' values it sets.
            LoadTechHours()

            DiaryDisplayRefresh()

            ' Reads AllocLabel as it stands after the display refresh, so it must stay after
            ' DiaryDisplayRefresh.
            ShowTechSummary()

            LoadLastClocks()

            UpdateLastChangeID()

            UpdateLastAutoCheck()

            DiaryIsRefreshing = False
        End If
    End Sub

    Public Sub DiaryDisplayRefresh()
        ' The time filter is hidden first and shown again only for the job day view, so every
        ' other view ends with it hidden.
        HideTimeFilter()

        If JobView.Checked = True Then
            If DayView.Checked = True Then
                ShowTimeFilter()
                JobGridRefresh()

            Else
                JobWeekGridsRefresh()
            End If
        Else
            ' Tech view has no week branch; SwitchTo forces day view when Tech is chosen and
            ' WeekView_Click refuses week view while Tech is checked.
            If TechView.Checked = True Then
                TechGridRefresh()
                ClockGridRefresh()
            ElseIf TaskView.Checked = True Then
                ' TASK VIEW
                If DayView.Checked = True Then
                    TaskAppGridsRefresh()
                Else
                    TaskWeekGridsRefresh()
                End If


            End If
        End If

        ShowTechTimeSummary()
    End Sub

    ''' <summary>
    ''' Builds one ImageList and gives it to every iGrid on the form, so an image index means the
    ''' same picture in all grids: 0 tick, 1 note, 2 alarm, 3 error, 4 zzz. Reordering these lines
    ''' changes which picture each index shows.
    ''' </summary>
    Private Sub CreateImageList()
        Dim tmp As New ImageList

        tmp.Images.Add(My.Resources.ImageResource.tickpic)
        tmp.Images.Add(My.Resources.ImageResource.note_small)
        tmp.Images.Add(My.Resources.ImageResource.alarm_small)
        tmp.Images.Add(My.Resources.ImageResource.error_small)
        tmp.Images.Add(My.Resources.ImageResource.zzz_small)

        Dim cl As List(Of Control)

        cl = GetAllFormControls(Me)

        For Each cc As Control In cl
            If TypeOf cc Is TenTec.Windows.iGridLib.iGrid Then
                DirectCast(cc, iGrid).ImageList = tmp
            End If

        Next

    End Sub

    Private Sub DiaryForm_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
        ' IsLoading stays True for the whole setup and is cleared just before the first
        ' DiaryRefresh.
        IsLoading = True

        CalendarActivate(Me)

        CreateImageList()

        DiaryDate = GetMyDateFromDate(Now)
        RealDiaryDate = Now

        Dim s As String

        s = GetIniVal("Config", "View")

        ' Writes the default "Normal" only when the View key is missing, leaving any existing
        ' value alone.
        If s = "" Then
            SetIniVal("Config", "View", "Normal")
        End If

        DivisionOffset = GetInteger(MyGetSetting("Settings", "DivisionOffset", ""))

        ' With Option Strict Off the stored string is compared with the number 1; the default "1"
        ' means each filter starts checked when no setting exists.
        FilterBooking.Checked = MyGetSetting("Settings", "DiaryFilterBooking", "1") = 1

        FilterOpen.Checked = MyGetSetting("Settings", "DiaryFilterOpen", "1") = 1

        FilterOverdue.Checked = MyGetSetting("Settings", "DiaryFilterOverdue", "1") = 1

        FilterClosed.Checked = MyGetSetting("Settings", "DiaryFilterClosed", "1") = 1

        FilterClosure.Checked = MyGetSetting("Settings", "DiaryFilterClosure", "1") = 1

        FilterOnHold.Checked = MyGetSetting("Settings", "DiaryFilterOnHold", "1") = 1

        FilterLoanAvail.Checked = MyGetSetting("Settings", "DiaryFilterLoanAvail", "1") = 1

        FilterLoanAlloc.Checked = MyGetSetting("Settings", "DiaryFilterLoanAlloc", "1") = 1

        FilterLoanOver.Checked = MyGetSetting("Settings", "DiaryFilterLoanOver", "1") = 1

        ' ShowDC and ShowSASP are read before the grids and the employee list are set up;
        ' SetupEmployees relies on ShowSASP.
        ShowDC = HaveDC()

        ShowSASP = HaveDiarySASP()

        SetupJobGrid()

        SetupJobWeekGrids()

        SetupTechGrid()

        SetupTechGrid2()

        SetupClockGrid()

        SetupClockGrid2()

        SetupTaskAppGrids()

        SetupTaskAppWeekGrids()

        LoadUsers()

        SetupEmployees()

        BigForm(Me)

        ShowDateTime()

        IsLoading = False

        DiaryRefresh()

    End Sub

    ''' <summary>
    ''' The caption is set only when the text differs, so repeated calls within the same minute
    ''' leave the title alone.
    ''' </summary>
    Public Sub ShowDateTime()
        Dim s As String

        s = "Diary - " & Now.ToString("h:mmtt") & " " & Now.ToString("dddd d MMMM yyyy")

        If Text <> s Then Text = s
    End Sub


    Private Sub SetupEmployees()
        SalesPerson.Items.Clear()

        ' "All" carries ID 0 and is always at index 0, which is selected after the list is filled.
        SalesPerson.Items.Add(New MyComboItem("All", 0))

        For Each g In EmployeeData
            SalesPerson.Items.Add(New MyComboItem(g.StringValue, g.ID))
        Next

        SalesPerson.SelectedIndex = 0

        ' The salesperson picker and its label show only when ShowSASP is on and the job view is
        ' checked.
        SalesPerson.Visible = ShowSASP And JobView.Checked

        SALabel.Visible = ShowSASP And JobView.Checked

    End Sub


    Private Sub ClientsBut_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub


    Private Sub DayView_CheckedChanged(sender As Object, e As EventArgs) Handles DayView.CheckedChanged

    End Sub

    Private Sub DayView_Click(sender As Object, e As EventArgs) Handles DayView.Click
        ' Clicking an already checked Day button does nothing; otherwise Day and Week are swapped
        ' by hand and the diary is redrawn.
        If DayView.Checked = False Then
            DayView.Checked = True
            WeekView.Checked = False

            DiaryRefresh()
        End If
    End Sub

    Private Sub WeekView_CheckedChanged(sender As Object, e As EventArgs) Handles WeekView.CheckedChanged

    End Sub

    Private Sub WeekView_Click(sender As Object, e As EventArgs) Handles WeekView.Click
        If WeekView.Checked = False Then
            ' Week view is refused while Tech view is checked.
            If TechView.Checked = False Then
                WeekView.Checked = True
                DayView.Checked = False

                ' The time filter applies only to the job day view, so it is cleared when moving
                ' to week view.
                ClearTimeFilter()

                DiaryRefresh()
            End If
        End If

    End Sub

    Private Sub JobView_CheckedChanged(sender As Object, e As EventArgs) Handles JobView.CheckedChanged

    End Sub

    Private Sub JobView_Click(sender As Object, e As EventArgs) Handles JobView.Click
        SwitchTo("Jobs")
    End Sub

    Private Sub TechView_Click(sender As Object, e As EventArgs) Handles TechView.Click
        SwitchTo("Tech")
    End Sub

    ''' <summary>
    ''' Option 0 shows both panels of TechTimePanel, 1 shows only the first panel and 2 only the
    ''' second; any other value leaves the image and panels unchanged.
    ''' </summary>
    Private Sub ShowTechOption()
        Select Case TechViewOption
            Case 0
                TechView.Image = My.Resources.ImageResource.techtime_0
                TechTimePanel.Panel1Collapsed = False
                TechTimePanel.Panel2Collapsed = False

            Case 1
                TechView.Image = My.Resources.ImageResource.techtime_1
                TechTimePanel.Panel1Collapsed = False
                TechTimePanel.Panel2Collapsed = True

            Case 2
                TechView.Image = My.Resources.ImageResource.techtime_2
                TechTimePanel.Panel1Collapsed = True
                TechTimePanel.Panel2Collapsed = False

        End Select

    End Sub

    Public Sub SwitchTo(ByVal what As String)
        ' The de flag drops nested calls, so changing Checked states or refreshing inside
        ' SwitchTo_ cannot start another switch.
        If de = False Then
            de = True

            SwitchTo_(what)

            de = False
        End If
    End Sub

    Private Sub SwitchTo_(ByVal what As String)
        Select Case what
            Case "Jobs"
                If JobView.Checked = False Then
                    JobView.Checked = True
                    TechView.Checked = False
                    TaskView.Checked = False

                    DiaryRefresh()
                End If
            Case "Tech"
                If TechView.Checked = False Then
                    TechView.Checked = True
                    JobView.Checked = False
                    TaskView.Checked = False

                    ' Tech view works only by day, so day view is forced on and week view off.
                    If DayView.Checked = False Then DayView.Checked = True
                    If WeekView.Checked = True Then WeekView.Checked = False

                    DiaryRefresh()
                Else
                    ' Clicking Tech while it is already checked cycles TechViewOption 0, 1, 2 and
                    ' back to 0. The panel layout is applied only in this branch, not on the first
                    ' switch into Tech.
                    TechViewOption += 1

                    If TechViewOption > 2 Then TechViewOption = 0

                    ShowTechOption()
                    DiaryRefresh()
                End If
            Case "Tasks"
                If TaskView.Checked = False Then
                    TaskView.Checked = True
                    JobView.Checked = False
                    TechView.Checked = False

                    DiaryRefresh()
                End If
        End Select
    End Sub

    Private Sub TaskView_Click(sender As Object, e As EventArgs) Handles TaskView.Click
        SwitchTo("Tasks")
    End Sub

    ''' <summary>
    ''' Each technician's TodayHours starts from DefaultHours, drops to 0 if the weekday is not a
    ''' working day or DiaryDate falls in the NA range, and is finally replaced by any TechTime3 row
    ''' for that date. For example, DefaultHours 8 on a Saturday with Saturday false gives 0, but a
    ''' TechTime3 row with Hours 4 makes it 4.
    ''' </summary>
    Public Sub LoadTechHours()

        For t As Integer = 0 To TechDetails.Count - 1
            TechDetails(t).TodayHours = TechDetails(t).DefaultHours

            ' The invariant culture keeps the day names in English so they match the Case labels
            ' whatever the machine's locale is.
            Select Case GetDateFromMyDate(DiaryDate, "").ToString("dddd", System.Globalization.CultureInfo.InvariantCulture)
                Case "Monday"
                    If TechDetails(t).Monday = False Then
                        TechDetails(t).TodayHours = 0
                    End If
                Case "Tuesday"
                    If TechDetails(t).Tuesday = False Then
                        TechDetails(t).TodayHours = 0
                    End If
                Case "Wednesday"
                    If TechDetails(t).Wednesday = False Then
                        TechDetails(t).TodayHours = 0
                    End If
                Case "Thursday"
                    If TechDetails(t).Thursday = False Then
                        TechDetails(t).TodayHours = 0
                    End If
                Case "Friday"
                    If TechDetails(t).Friday = False Then
                        TechDetails(t).TodayHours = 0
                    End If
                Case "Saturday"
                    If TechDetails(t).Saturday = False Then
                        TechDetails(t).TodayHours = 0
                    End If
                Case "Sunday"
                    If TechDetails(t).Sunday = False Then
                        TechDetails(t).TodayHours = 0
                    End If

            End Select

            ' Both ends of the NA range are inclusive and are compared in the same integer date
            ' form as DiaryDate.
            If DiaryDate >= TechDetails(t).NAStartDate And DiaryDate <= TechDetails(t).NAEndDate Then
                TechDetails(t).TodayHours = 0
            End If

        Next

        Dim rst As DataTable = Nothing

        ' The override runs after the weekday and NA checks, so a TechTime3 row wins even inside
        ' an NA range; if the query returns False, no overrides are applied.
        If MySQLQuickQuery("Select * from TechTime3 WHERE TheDate = " & DiaryDate.ToString, rst, False) = True Then
            For q As Integer = 0 To rst.Rows.Count - 1
                For t As Integer = 0 To TechDetails.Count - 1
                    If TechDetails(t).EmployeeID = rst.Rows(q)("EmployeeID") Then
                        TechDetails(t).TodayHours = rst.Rows(q)("Hours")
                    End If
                Next
            Next
        End If

        CleanupDT(rst)

    End Sub

    ''' <summary>
    ''' Sums TodayHours over all technicians for the available total and subtracts the allocated
    ''' figure for the remainder. For example, hours 8, 8 and 4 give 20 available, and with
    ''' AllocLabel at 12.5 the remainder is 7.5 before MyQRound is applied.
    ''' </summary>
    Public Sub ShowTechSummary()
        Dim total As Double = 0

        AvailLabel.Text = "0"

        For t As Integer = 0 To TechDetails.Count - 1
            total = total + TechDetails(t).TodayHours
        Next

        AvailLabel.Text = MyQRound(total).ToString

        RemainLabel.Text = MyQRound(total - GetDouble(AllocLabel.Text)).ToString

    End Sub

    Public Sub LoadLastClocks()

        Dim rst As DataTable = Nothing

        ' Column 0 is skipped; every other column's Tag holds an employee ID, and row 3 of that
        ' column receives the text.
        For q As Integer = 1 To TechGrid2.Cols.Count - 1
            Dim employeeid As Integer
            Dim q1 As DateTime
            Dim today As Integer
            Dim s As String
            Dim job As String
            Dim r As DataRow

            employeeid = GetInteger(TechGrid2.Cols(q).Tag)

            s = ""

            If ValidID(employeeid) Then
                ' Takes the clock row with the highest ClockID that has a ClockOn, which is
                ' treated as the employee's latest clock event.
                If MySQLQuickQuery("Select * FROM Clocks WHERE EmployeeID = " & employeeid & " AND NOT ClockOn Is NULL ORDER BY ClockID DESC LIMIT 1", rst, False) = True Then
                    r = rst.Rows(0)

                    ' With no ClockOff the employee is still on, so the on time is shown;
                    ' otherwise the off time is shown. Either way the text is shown only when that
                    ' time falls on DiaryDate, and the cell is left blank otherwise.
                    If IsDBNull(r("ClockOff")) = True Then
                        q1 = r("ClockOn")
                        today = GetMyDateFromDate(q1)

                        If today = DiaryDate Then
                            ' A negative JobID is passed to GetNC as a positive value, so -7 calls
                            ' GetNC(7), while 52 gives "job#52".
                            If r("JobID") < 0 Then
                                job = GetNC(-r("JobID"))
                            Else
                                job = "job#" & r("JobID")
                            End If

                            s = "On " & job & vbCrLf & "at " & CDate(r("ClockOn")).ToString("h:mmtt")
                        End If
                    Else
                        q1 = r("ClockOff")
                        today = GetMyDateFromDate(q1)

                        If today = DiaryDate Then
                            If r("JobID") < 0 Then
                                job = GetNC(-r("JobID"))
                            Else
                                job = "job#" & r("JobID")
                            End If

                            s = "Off " & job & vbCrLf & "at " & CDate(r("ClockOff")).ToString("h:mmtt")
                        End If
                    End If

                End If
            End If

            ' Assigned for every column, so columns with no valid ID or no event on this date are
            ' blanked.
            TechGrid2.Cells(3, q).Value = s

            CleanupDT(rst)
        Next


    End Sub

    Public Sub UpdateLastChangeID()
        ' Stores the latest change marker for jobs when the refresh finishes.
        LastChangeID = GetLastModeChange(PickMode.PM_Jobs)
    End Sub

    Public Sub UpdateLastAutoCheck()
        ' Records when this refresh finished.
        LastAutoCheck = Now
    End Sub

    Public Sub ShowDate()

        ' Shows "Today" when the diary is on the current day, otherwise the formatted diary date.
        If DiaryDate = GetMyDateFromDate(Now) Then
            DiaryDayBox.Text = "Today"

        Else
            DiaryDayBox.Text = GetDateStringFromMyDate(DiaryDate)
        End If

    End Sub

    ''' <summary>
    ''' Reads the DayNotes row for DiaryDate, shows its trimmed text, and applies the row's Blocked
    ''' flag to the job, tech and clock grids.
    ''' </summary>
    Public Sub ShowDayNote()

        Dim s As String = ""
        Dim rst As DataTable
        Dim blocked As Boolean = False
        Dim vis As Boolean = False

        s = ""

        rst = MySQLGetDataTable("Select * from DayNotes WHERE DayDate = " & DiaryDate, False)

        If DTHasResults(rst, False) = True Then
            s = rst.Rows(0)("DayNote")
            blocked = rst.Rows(0)("Blocked")
        End If

        CleanupDT(rst)

        s = Trim(s)

        DayNoteLabel.Text = s

        vis = (s <> "")

        ' Visibility and PositionPanels change only when the note switches between empty and
        ' non-empty, so the layout is not recalculated on every refresh.
        If DayNoteLabel.Visible <> vis Then
            DayNoteLabel.Visible = vis

            PositionPanels()
        End If

        ' Runs even when no note exists, with blocked False, so moving to an unblocked day clears
        ' the blocked state from these grids.
        For Each cc As iGrid In {JobGrid, TechGrid, ClockGrid}
            GridIsBlocked(cc, blocked)
        Next

        SpecialHighlight()

    End Sub

End Class
