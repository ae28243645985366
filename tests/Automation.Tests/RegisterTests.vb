''' <summary>
''' Registers and compliance as their user keeps them: the incident register (new incident, its
''' details, actions and closing), service reminders of a vehicle and a task's to-do list.
''' </summary>
<Collection("Program")>
Public Class RegisterTests
    ''' <summary>The register, opened from the menu.</summary>
    Private Function Register() As IncidentListForm
        Ui(Sub() MainOption("Incident register"))
        Dim L = Opened(Of IncidentListForm)()
        ' SeenText is the failure message, so a form that did not open is reported with whatever
        ' the program showed instead.
        Assert.True(L IsNot Nothing, SeenText())
        Return L
    End Function

    ''' <summary>The rows of the register's grid, one "ID|No|Type|Title|Opened|By|Status" each.</summary>
    Private Function RegisterRows(L As IncidentListForm) As List(Of String)
        ' Reads the first seven cells of each row on the UI thread and joins them with "|".
        ' Callers find a row by its "ID|" prefix and its status by the last field.
        Return Ui(Function() Enumerable.Range(0, L.IncidentGrid.Rows.Count).Select(Function(r) String.Join("|", Enumerable.Range(0, 7).Select(Function(c) CStr(L.IncidentGrid.CellValues(r, c))))).ToList())
    End Function

    ''' <summary>Opens the incident from the register as its user does: choose its row, Edit.</summary>
    Private Function OpenIncident(L As IncidentListForm, ID As Integer) As IncidentDetailsForm
        Ui(Sub()
               ' Selects the row whose column 0 equals the ID; First throws if the incident is not
               ' in the register.
               L.IncidentGrid.SetCurRow(Enumerable.Range(0, L.IncidentGrid.Rows.Count).First(Function(r) GetInteger(L.IncidentGrid.CellValues(r, 0)) = ID))
               L.EditBut.PerformClick()
           End Sub)
        Dim D = Opened(Of IncidentDetailsForm)()
        ' Confirms that Edit opened the chosen incident and not whichever row was current before.
        Assert.Equal(ID.ToString, Ui(Function() D.IncidentID.Text))
        Return D
    End Function

    <Fact>
    Public Sub NewIncidentIsRecordedInTheRegisterWithItsInjuryRecord()
        Dim L = Register()
        Ui(Sub() L.NewBut.PerformClick())
        Dim R = Opened(Of IncidentReportForm)()
        Assert.True(R IsNot Nothing, SeenText())
        Dim No = Ui(Function() R.IncidentNo.Text)
        ' A new report proposes its number before anything is saved, and that number is expected
        ' back in the table and in the register.
        Assert.Matches("^\d{4}$", No)
        Ui(Sub()
               R.IncidentTitle.Text = "Slipped on oil 32"
               R.IncidentType.SelectedItem = "OH&S"
               R.IncidentDateTime.Text = "14/12 9:30am"
               R.Surname.Text = "Walker32"
               R.Details.Text = "Oil leak in bay 2"
               ' The injury record opens below and takes its ticks.
               R.InBut.PerformClick()
               ' Only boxes 0 and 3 are ticked; box 1 is later checked to stay unticked when the
               ' report is reopened.
               R.DiagCheck0.Checked = True
               R.DiagCheck3.Checked = True
               R.OKBut.PerformClick()
           End Sub)
        ' The report closes only when the save succeeds, so if it is still visible the program
        ' refused it, and SeenText shows why.
        Assert.False(Ui(Function() R.Visible), SeenText())
        Dim ID = CInt(Scalar("SELECT IncidentID FROM Incidents WHERE IncidentTitle = 'Slipped on oil 32'"))
        ' ClosedDate 0 is how an open incident is stored. The opened date is today in the
        ' program's date format, and OpenedBy is the logged-in user.
        Assert.Equal("OH&S|" & No & "|Walker32|" & GetMyDateFromDate(Date.Today) & "|" & Ui(Function() CurrentUserID) & "|0",
                     CStr(Scalar("SELECT CONCAT_WS('|', IncidentType, IncidentNo, Surname, OpenedDate, OpenedBy, ClosedDate) FROM Incidents WHERE IncidentID = @p0", ID)))
        ' The expected Choices value takes part of its text from box 3's Tag, so the test follows
        ' whatever code the form gives that box.
        Assert.Equal("01-1a" & Ui(Function() CStr(R.DiagCheck3.Tag)), CStr(Scalar("SELECT Choices FROM Incidents WHERE IncidentID = @p0", ID)))
        ' Checks the fields up to the opened date; the "By" column is left to the next check of
        ' the status at the row's end.
        Assert.Contains(ID & "|" & No & "|OH&S|Slipped on oil 32|" & GetMyDateFromDate(Date.Today) & "|", RegisterRows(L).First(Function(x) x.StartsWith(ID & "|")))
        Assert.EndsWith("|Open", RegisterRows(L).First(Function(x) x.StartsWith(ID & "|")))

        ' Its details, and its report again with the injury record as it was ticked.
        Dim D = OpenIncident(L, ID)
        Assert.Equal("Slipped on oil 32", Ui(Function() D.IncidentTitle.Text))
        Ui(Sub() D.ReportBut.PerformClick())
        Dim R2 = Opened(Of IncidentReportForm)()
        Assert.True(Ui(Function() R2.DiagCheck0.Checked AndAlso R2.DiagCheck3.Checked AndAlso Not R2.DiagCheck1.Checked AndAlso R2.InjuryTableLayout.Visible))
        ' The date and time were typed as free text, so they come back exactly as entered.
        Assert.Equal("14/12 9:30am", Ui(Function() R2.IncidentDateTime.Text))
        ' The forms are closed on the UI thread so the next test in the collection starts with
        ' none open.
        Ui(Sub()
               R2.Close()
               D.Close()
               L.Close()
           End Sub)
    End Sub

    <Fact>
    Public Sub IncidentActionIsAddedAndAClosedIncidentCannotBeChanged()
        ' Inserted directly as an open incident, since ClosedDate is not given, with OpenedBy 0,
        ' so the test does not depend on the report form.
        Dim ID = Add("Incidents", "IncidentNo", "3201", "IncidentType", "Property damage", "IncidentTitle", "Door dented 32", "OpenedDate", GetMyDateFromDate(Date.Today), "OpenedBy", 0)
        Dim L = Register()
        Dim D = OpenIncident(L, ID)
        ' An action for the incident, dated today.
        Ui(Sub() D.TaskBut.PerformClick())
        Dim K = Opened(Of TaskForm)()
        ' A new action for an incident proposes today as its due date, shown as dd/MM/yy.
        Assert.Equal(Date.Today.ToString("dd/MM/yy"), Ui(Function() K.DueDate.Text))
        Ui(Sub()
               K.TaskTitle.Text = "Get a panel quote 32"
               K.DueTime.Text = "9:00AM"
               K.OKBut.PerformClick()
           End Sub)
        ' Actions of an incident are stored as tasks of TaskType 5, with LinkID pointing at the
        ' incident.
        Assert.Equal(1L, CLng(Scalar("SELECT COUNT(*) FROM Tasks WHERE TaskType = 5 AND LinkID = @p0 AND TaskTitle = 'Get a panel quote 32'", ID)))
        ' PumpUntil keeps the UI running until the details form's action grid shows the new title
        ' in column 4 or the wait ends.
        Assert.True(PumpUntil(Function() Enumerable.Range(0, D.TaskGrid.Rows.Count).Any(Function(x) CStr(D.TaskGrid.CellValues(x, 4)) = "Get a panel quote 32")), SeenText())

        ' Closed: the date and user are recorded, and the incident can no longer be changed.
        Answer(Click("Yes"))
        Ui(Sub() D.CloseBut.PerformClick())
        Assert.Equal(GetMyDateFromDate(Date.Today) & "|" & Ui(Function() CurrentUserID), CStr(Scalar("SELECT CONCAT(ClosedDate, '|', ClosedBy) FROM Incidents WHERE IncidentID = @p0", ID)))
        Assert.Equal(Date.Today.ToString("dd/MM/yy"), Ui(Function() D.ClosedDate.Text))
        ' After closing, the close, action and note buttons are all disabled.
        Assert.False(Ui(Function() D.CloseBut.Enabled OrElse D.TaskBut.Enabled OrElse D.NoteBut.Enabled))
        ' The register refreshes separately, so the test waits until the incident's row ends in
        ' "Closed".
        Assert.True(PumpUntil(Function() RegisterRows(L).First(Function(x) x.StartsWith(ID & "|")).EndsWith("|Closed")))
        Ui(Sub() D.ReportBut.PerformClick())
        Dim R = Opened(Of IncidentReportForm)()
        Ui(Sub()
               R.IncidentTitle.Text = "Changed 32"
               R.OKBut.PerformClick()
           End Sub)
        ' Saving the report of a closed incident is refused with a message, and the stored title
        ' stays "Door dented 32".
        Assert.Contains("This Incident is closed, it can no longer be modified.", Seen.Last())
        Assert.Equal("Door dented 32", CStr(Scalar("SELECT IncidentTitle FROM Incidents WHERE IncidentID = @p0", ID)))
        Ui(Sub()
               R.Close()
               D.Close()
               L.Close()
           End Sub)
    End Sub

    <Fact>
    Public Sub IncidentWithNoTypeAndAnActionWithNoDateAreRefused()
        ' Has no OpenedDate or OpenedBy; it only needs to exist so that an action can be attempted
        ' on it.
        Dim ID = Add("Incidents", "IncidentNo", "3202", "IncidentType", "Other", "IncidentTitle", "Undated 32")
        Dim L = Register()
        Ui(Sub() L.NewBut.PerformClick())
        Dim R = Opened(Of IncidentReportForm)()
        Ui(Sub()
               R.IncidentTitle.Text = "Untyped 32"
               R.OKBut.PerformClick()
           End Sub)
        ' A report with no type is refused before anything is written, and the form stays open for
        ' correction.
        Assert.Contains("You must select a type for this Incident.", Seen.Last())
        Assert.True(Ui(Function() R.Visible))
        Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM Incidents WHERE IncidentTitle = 'Untyped 32'")))
        Ui(Sub() R.Close())

        ' The incident's date and time are free text; an action for it needs its due date.
        Dim D = OpenIncident(L, ID)
        Ui(Sub() D.TaskBut.PerformClick())
        Dim K = Opened(Of TaskForm)()
        Ui(Sub()
               K.TaskTitle.Text = "Undated action 32"
               ' The due date is blanked on purpose, so the save must be refused rather than
               ' falling back to today.
               K.DueDate.Text = ""
               K.DueTime.Text = "9:00AM"
               K.OKBut.PerformClick()
           End Sub)
        Assert.Contains("Invalid due date.", Seen.Last())
        Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM Tasks WHERE TaskTitle = 'Undated action 32'")))
        Ui(Sub()
               K.Close()
               D.Close()
               L.Close()
           End Sub)
    End Sub

    <Fact>
    Public Sub ServiceReminderIsAddedFromTheVehicleAndSetsItsNextServiceDue()
        Dim C = NewClient("Reminded32")
        ' Odometer 45000 is the base from which the proposed due reading is derived.
        Dim V = NewVehicle(C, "SR32", "Make", "Toyota", "Model", "Corolla", "Odometer", 45000)
        Dim S = Add("Services", "Service", "Major service 32", "Code", "MS32")
        ' The vehicle, from the vehicles list as its user opens it.
        Dim F = OpenFromList(Of VehicleDetailsForm)("Vehicles", V, "SR32")
        Ui(Sub()
               F.VehicleTab.SelectedTab = F.ServicingTab
               F.ServiceRemindersBut.PerformClick()
           End Sub)
        Dim SRs = Opened(Of ServiceRemindersForm)()
        Assert.True(SRs IsNot Nothing, SeenText())
        ' Add: the service is chosen and its reminder proposed 10000 km and 6 months on.
        PickIn(SRs.AddSRBut, S)
        Dim SR = Opened(Of ServiceReminderForm)()
        Assert.True(SR IsNot Nothing, SeenText())
        Dim Due = Date.Today.AddMonths(6)
        ' The form proposes 10000 km and 6 months, so the due reading is 45000 + 10000 = 55000.
        ' The due date is today plus six months, taken through the program's date format.
        Assert.Equal({"Major service 32", "10000", "55000", "6", GetDateStringFromMyDate(GetMyDateFromDate(Due))}, Ui(Function() {SR.Service.Text, SR.Kms.Text, SR.Odo.Text, SR.Mts.Text, SR.Dte.Text}))
        ' A negative distance is refused; then the user sets the reading it is due at.
        Ui(Sub()
               ' A negative distance fails validation, and the form stays visible.
               SR.Kms.Text = "-5"
               SR.OKBut.PerformClick()
           End Sub)
        Assert.Contains("Invalid Kilometer value.", Seen.Last())
        Assert.True(Ui(Function() SR.Visible))
        Ui(Sub()
               SR.Kms.Text = "10000"
               ' The user's reading of 56000 replaces the proposed 55000; the vehicle is later
               ' expected to show 56000.
               SR.Odo.Text = "56000"
               SR.OKBut.PerformClick()
           End Sub)
        ' A reminder not yet saved shows "New" in column 6 of its row, the last one in the grid.
        Assert.Equal("New", Ui(Function() CStr(SRs.ReminderGrid.CellValues(SRs.ReminderGrid.Rows.Count - 1, 6))))
        Ui(Sub() SRs.OKBut.PerformClick())
        Assert.Equal(C & "|" & S & "|10000|56000|6|" & GetMyDateFromDate(Due) & "|0", CStr(Scalar("SELECT CONCAT_WS('|', ClientID, ServiceID, Ks, OdoOn, Months, DateOn, Converted) FROM ServiceReminders WHERE VehicleID = @p0", V)))
        ' Saving the list also copies the reminder's date, reading and service name onto the
        ' vehicle's next-service fields.
        Assert.Equal(GetMyDateFromDate(Due) & "|56000|Major service 32", CStr(Scalar("SELECT CONCAT_WS('|', NextServiceDate, NextServiceOdo, NextServiceType) FROM Vehicles WHERE VehicleID = @p0", V)))
        ' Reopened, the list shows the saved reminder as current.
        Ui(Sub() F.ServiceRemindersBut.PerformClick())
        SRs = Opened(Of ServiceRemindersForm)()
        ' After saving, the same reminder is listed first with status "Current" instead of "New".
        Assert.Equal({S.ToString, "Current"}, Ui(Function() {CStr(SRs.ReminderGrid.CellValues(0, 0)), CStr(SRs.ReminderGrid.CellValues(0, 6))}))
        Ui(Sub()
               SRs.Close()
               F.Close()
           End Sub)
    End Sub

    <Fact>
    Public Sub ToDoListOfATaskIsTickedOffUntilTheTaskIsComplete()
        Dim L = Add("Checklists", "Checklist", "Handover 32")
        Dim I1 = Add("ChecklistItems", "ChecklistID", L, "Sequence", 1, "Item", "Keys tagged 32")
        Dim I2 = Add("ChecklistItems", "ChecklistID", L, "Sequence", 2, "Item", "Car washed 32")
        ' Status 0 with the checklist set, so the task starts not begun and with nothing ticked.
        Dim T = Add("Tasks", "ItemType", 3, "TaskType", 1, "ForID", 0, "CreatorID", 0, "TaskTitle", "Hand over 32", "StartDT", Date.Today.AddHours(9), "CheckListID", L, "Status", 0, "Method", "")
        Ui(Sub() DoTask(T))
        Dim K = Opened(Of TaskForm)()
        ' Completing a task with a to-do list puts it in progress, its items to tick.
        Ui(Sub() K.CompleteBut.PerformClick())
        ' Items are listed in Sequence order as "Sequence - Item".
        Assert.Equal({"1 - Keys tagged 32", "2 - Car washed 32"}, Ui(Function() K.Checklist.Items.Cast(Of Object).Select(Function(x) x.ToString()).ToArray()))
        Ui(Sub()
               K.Checklist.SetItemChecked(0, True)
               ' Also selects the ticked item, so the list has a current item when OK is pressed.
               K.Checklist.SelectedIndex = 0
               K.OKBut.PerformClick()
           End Sub)
        ' Status 1 with an empty EndDT means the task is in progress and not finished, because one
        ' item is still unticked.
        Assert.Equal("1|", CStr(Scalar("SELECT CONCAT(Status, '|', IFNULL(EndDT, '')) FROM Tasks WHERE TaskID = @p0", T)))
        ' Ticked items are kept in TCL per task, so only I1 is recorded.
        Assert.Equal(CStr(I1), CStr(Scalar("SELECT GROUP_CONCAT(ChecklistItemID) FROM TCL WHERE TaskID = @p0", T)))
        ' Reopened, the ticked item is kept; ticking all completes the task.
        Ui(Sub() DoTask(T))
        K = Opened(Of TaskForm)()
        Assert.True(Ui(Function() K.Checklist.GetItemChecked(0) AndAlso Not K.Checklist.GetItemChecked(1)))
        Ui(Sub()
               ' Select all ticks every item, which lets OK complete the task.
               K.SelectAll.Checked = True
               K.OKBut.PerformClick()
           End Sub)
        Assert.Equal(2, CInt(Scalar("SELECT Status FROM Tasks WHERE TaskID = @p0", T)))
        Assert.NotNull(Scalar("SELECT EndDT FROM Tasks WHERE TaskID = @p0 AND EndDT IS NOT NULL", T))
        ' Completing the task sets Status 2 and EndDT and removes its TCL rows; the ticks are no
        ' longer stored once the task is done.
        Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM TCL WHERE TaskID = @p0", T)))
    End Sub
End Class
