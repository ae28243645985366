' Edits a single task record. PrepMe fills the controls from the text fields and from StartDT,
' EndDT and RemindDT, and locks parts of the form depending on who created or completed the task.
' The user then sets the due date, reminder, repeat, linked client or supplier and checklist.
' Status drives the display and the save path: 0 for a new task, 1 while checklist items remain
' unticked, 2 when complete. DoOK validates through CheckDetails, may send a completion email or
' SMS, saves through UpdateForm, then handles repeats, equipment dates and checklist ticks before
' FinishForm. MyEvent receives picklist choices and reloads the linked party or checklist.
Imports Automation.Glob

Public Class TaskForm
    ''' <summary>
    ''' Date.MinValue stands for "not set". New tasks and tasks not yet complete keep EndDT at that
    ''' value, and SaveChecklist relies on this. For an existing task PrepMe reads StartDT to fill
    ''' DueDate and DueTime, so StartDT must be set before PrepMe runs.
    ''' </summary>
    Public StartDT As Date
    Public EndDT As Date
    Public RemindDT As Date
    ''' <summary>
    ''' GetBasicInfo fills these from the linked client or supplier. ShowExtras copies them into
    ''' Email or Mobile whenever those boxes are empty.
    ''' </summary>
    Private DefaultMobile As String
    Private DefaultEmail As String

    Private Sub TaskForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        CalendarActivate(Me)
        TimePickerActivate(Me)
    End Sub

    Private Sub ChecklistBut_Click(sender As Object, e As EventArgs) Handles ChecklistBut.Click
        DoCheckListReport(TheChecklist.Text, GetInteger(CheckListID.Text))
    End Sub

    Private Sub ChooseChecklistBut_Click(sender As Object, e As EventArgs) Handles ChooseChecklistBut.Click
        ' FormID is passed so the pick can be routed back to this form. MyEvent's "To-Do list"
        ' case applies the chosen list and clears the old ticks.
        DoPicklist(PickMode.PM_TodoLists, False, "", FormID, GetInteger(CheckListID.Text), "", 0, False, False, False, Nothing)
    End Sub

    Private Sub ChooseClientBut_Click(sender As Object, e As EventArgs) Handles ChooseClientBut.Click
        ' Task type 6 is a supplier task, so it picks from suppliers. Every other type picks a
        ' client, and GotClient then turns the task into type 2, so a local task becomes a contact
        ' task.
        If GetInteger(TaskType.Text) = 6 Then
            DoPicklist(PickMode.PM_Suppliers, False, "", FormID, GetInteger(LinkID.Text), "", 0, False, False, False, Nothing)
        Else
            DoPicklist(PickMode.PM_Clients, False, "", FormID, GetInteger(LinkID.Text), "", 0, False, False, False, Nothing)
        End If

    End Sub

    ''' <summary>
    ''' Re-entry guard: a second click that arrives while DoComplete is still running is ignored.
    ''' myOKKey does the same for OK.
    ''' </summary>
    Private myCompKey As Boolean
    Private Sub CompleteBut_Click(sender As Object, e As EventArgs) Handles CompleteBut.Click
        If myCompKey Then Exit Sub
        myCompKey = True
        DoComplete()
        myCompKey = False
    End Sub
    ''' <summary>
    ''' Starts completion. The record is validated and saved first, and the current user becomes the
    ''' doer. With a checklist the task only moves to status 1 and the user ticks items; without one
    ''' it is complete at once (status 2, EndDT now). The display then widens, the completion
    ''' controls unlock, and the checklist reloads, so status 2 shows the single ticked generic
    ''' item.
    ''' </summary>
    Private Sub DoComplete()

        If CheckDetails() = False Then Exit Sub

        If Not UpdateForm(Me, False, False) Then Exit Sub

        DoneID.Text = CStr(CurrentUserID)
        If ValidID(CheckListID.Text) Then
            EndDT = Date.MinValue
            Status.Text = "1"
        Else
            EndDT = Now()
            Status.Text = "2"
        End If

        TaskDisplay(False)
        LockComp(False)
        LoadChecklist()
        ShowCompletion()

    End Sub


    Private Sub DueDateBut_Click(sender As Object, e As EventArgs) Handles DueDateBut.Click
        CalendarSelector(Me, DueDate)
    End Sub

    Private Sub DueTimeBut_Click(sender As Object, e As EventArgs) Handles DueTimeBut.Click
        TimePicker(Me, DueTime)
    End Sub

    Private Sub FileLinkBut_Click(sender As Object, e As EventArgs) Handles FileLinkBut.Click
        If FileLink.Text <> "" Then LaunchURL(FileLink.Text)
    End Sub

    Private Sub ForCombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ForCombo.SelectedIndexChanged
        ' Items expose IntValue, so the chosen user's ID lands in ForID. CheckDetails later
        ' compares it with CurrentUserID.
        ForID.Text = ForCombo.Items(ForCombo.SelectedIndex).IntValue.ToString()
    End Sub

    Private Sub Method_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Method.SelectedIndexChanged
        ShowExtras()
    End Sub


    Private Sub RepeatCheck_CheckedChanged(sender As Object, e As EventArgs) Handles RepeatCheck.CheckedChanged
        CheckRepeatStatus()
    End Sub

    ''' <summary>
    ''' Turning repeat on selects the first rate if none is chosen, so CheckDetails only rejects an
    ''' unselected rate when the combo is empty. Turning it off clears the selection, so Repeat ends
    ''' up as 0.
    ''' </summary>
    Private Sub CheckRepeatStatus()
        If RepeatCheck.Checked Then
            RepeatCombo.Enabled = True
            If RepeatCombo.SelectedIndex = -1 Then RepeatCombo.SelectedIndex = 0
        Else
            RepeatCombo.Enabled = False
            RepeatCombo.SelectedIndex = -1
        End If
        ExWeekend.Enabled = RepeatCheck.Checked
    End Sub

    Private myOKKey As Boolean
    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        If myOKKey Then Exit Sub
        myOKKey = True
        DoOK()
        myOKKey = False
    End Sub

    ''' <summary>
    ''' The order matters. CheckDetails must run first because it writes Repeat, Remind, StartDT and
    ''' RemindDT, which UpdateForm then saves. Messages are tried only when Status is 2, and Sent is
    ''' ticked before UpdateForm runs. NeedTaskEmail and NeedTaskSMS also receive Sent.Checked.
    ''' </summary>
    Private Sub DoOK()
        If CheckDetails() = False Then Exit Sub

        If GetInteger(Status.Text) = 2 Then
            If NeedTaskEmail(Method.Text, Sent.Checked, GetInteger(LinkID.Text), GetInteger(TaskType.Text)) Then
                If CheckTaskEmail(TaskTitle.Text, CompletionNotes.Text, Method.Text, Sent.Checked, GetInteger(LinkID.Text), GetInteger(TaskType.Text), Email.Text) = True Then
                    Sent.Checked = True
                    MyMsgBox("Email sent.", "Automation", False, "")
                End If
            End If
            If NeedTaskSMS(Method.Text, Sent.Checked, GetInteger(LinkID.Text), GetInteger(TaskType.Text)) Then
                If CheckTaskSMS(Method.Text, Sent.Checked, GetInteger(LinkID.Text), GetInteger(TaskType.Text), GetInteger(ItemType.Text), CompletionNotes.Text, "Completion notes", Mobile.Text) Then
                    Sent.Checked = True
                    MyMsgBox("SMS sent.", "Automation", False, "")
                End If
            End If
        End If

        ' If the save fails the form stays open, and no repeat, equipment update or checklist save
        ' happens.
        If UpdateForm(Me, False, False) = False Then Exit Sub

        If GetInteger(Status.Text) = 2 Then
            ' A repeating task spawns its next occurrence only when this save marks it complete.
            If RepeatCheck.Checked Then DoRepeatTask(GetInteger(TaskID.Text))
        End If

        ' For maintenance tasks (type 3) LinkID is the equipment ID, so that equipment's service
        ' dates are recomputed.
        If GetInteger(TaskType.Text) = 3 Then CheckEquipment()

        SaveChecklist()
        ' Runs after every write succeeds and just before FinishForm closes out the form.
        SaveOriginalValues()

        FinishForm(Me, "", 0)

    End Sub

    ''' <summary>
    ''' Recomputes the equipment's service dates from the tasks table. Last service is the latest
    ''' EndDT among completed maintenance tasks for the equipment. Next service is the earliest
    ''' StartDT among tasks with status below 2. Both go through GetMyDateFromDate, and each stays 0
    ''' when its query returns False. For example, completed tasks ending on two different days give
    ''' the later day, and no open task leaves NextServiceDate at 0.
    ''' </summary>
    Private Sub CheckEquipment()
        Dim FL As DataTable = Nothing
        Dim ndt As Integer
        Dim pdt As Integer
        Dim equid As Integer

        equid = GetInteger(LinkID.Text)
        ndt = 0
        If MySQLQuickQuery("Select EndDT from Tasks WHERE Status = 2 AND ItemType = 3 AND TaskType = 3 AND LinkID = " & equid & " ORDER BY EndDT DESC LIMIT 1", FL, False) Then
            ' Reads row 0 whenever the query call returns True. The ORDER BY with LIMIT 1 makes
            ' row 0 the latest completion.
            ndt = GetMyDateFromDate(CDate(FL.Rows(0).Item("EndDT")))
        End If
        pdt = 0
        If MySQLQuickQuery("Select StartDT from Tasks WHERE Status < 2 AND ItemType = 3 AND TaskType = 3 AND LinkID = " & equid & " ORDER BY StartDT ASC LIMIT 1", FL, False) Then
            pdt = GetMyDateFromDate(CDate(FL.Rows(0).Item("StartDT")))
        End If
        CleanupDT(FL)

        MySQLExecute("UPDATE Equipment SET LastServiceDate = " & ndt & ",NextServiceDate = " & pdt & " WHERE EquipmentID = " & equid, False, "", False)

    End Sub

    ''' <summary>
    ''' Stops at the first failing check with a message and returns False. On success it has also
    ''' set Repeat, Remind, StartDT and RemindDT as side effects. Creating a task for another user
    ''' needs CheckAccess(17, ...).
    ''' </summary>
    Private Function CheckDetails() As Boolean
        If TaskTitle.Text = "" Then
            MyMsgBox("You must enter some text for this note.", "Automation", False, "")
            Return False
        End If
        If GetInteger(ForID.Text) <> CurrentUserID AndAlso Not CheckAccess(17, -1, "") Then
            MyMsgBox("You do not have permission to create tasks for other users.", "Automation", False, "")
            Return False
        End If

        ' Reset first so that an unticked repeat, or a selected item that is not a MyComboItem,
        ' saves as 0. Remind is handled the same way below.
        Repeat.Text = "0"
        If RepeatCheck.Checked Then
            If RepeatCombo.SelectedIndex = -1 Then
                MyMsgBox("Please select the repeat rate.", "Automation", False, "")
                Return False
            End If
            If TypeOf RepeatCombo.Items(RepeatCombo.SelectedIndex) Is MyComboItem Then
                Repeat.Text = CType(RepeatCombo.Items(RepeatCombo.SelectedIndex), MyComboItem).IntValue.ToString()
            End If
        End If

        ' A return of 0 from GetMyDateFromString is treated as an invalid date, and -1 from
        ' GetMyTimeFromString as an invalid time.
        If GetMyDateFromString(DueDate.Text) = 0 Then
            MyMsgBox("Invalid due date.", "Automation", False, "")
            Return False
        End If
        If GetMyTimeFromString(DueTime.Text) = -1 Then
            MyMsgBox("Invalid due time.", "Automation", False, "")
            Return False
        End If

        StartDT = GetDateFromMyDate(GetMyDateFromString(DueDate.Text), DueTime.Text)
        Remind.Text = "0"
        If RemindCheck.Checked Then
            If RemindCombo.SelectedIndex = -1 Then
                MyMsgBox("Please select the reminder time.", "Automation", False, "")
                Return False
            End If
            If TypeOf RemindCombo.Items(RemindCombo.SelectedIndex) Is MyComboItem Then
                Remind.Text = CType(RemindCombo.Items(RemindCombo.SelectedIndex), MyComboItem).IntValue.ToString()
            End If
        End If
        ' Called even when no reminder is set, with a value of 0.
        RemindDT = GetRemindDT(GetInteger(Remind.Text), StartDT, True)
        Return True

    End Function

    ''' <summary>
    ''' Replaces the task's TCL rows: delete all, then insert one row per ticked item. The inserts
    ''' happen only while a checklist is chosen and the task is not complete, so completing a task
    ''' leaves it with no TCL rows. For example, two ticked items give one DELETE plus two INSERTs,
    ''' run as a single batch.
    ''' </summary>
    Private Sub SaveChecklist()
        Dim batchsql As String = ""

        AddToBatchSQL("DELETE FROM TCL WHERE TaskID = " & GetInteger(TaskID.Text), batchsql, False, False)
        If ValidID(CheckListID.Text) And EndDT = Date.MinValue Then
            For n = 0 To Checklist.Items.Count - 1
                If Checklist.GetItemChecked(n) Then
                    AddToBatchSQL("INSERT INTO TCL (TaskID,ChecklistItemID) VALUES (" & GetInteger(TaskID.Text) & "," & Checklist.Items(n).IntValue & ")", batchsql, False, False)
                End If
            Next
        End If

        If batchsql <> "" Then MySQLExecute(batchsql, False, "Save to-do list", False)

    End Sub

    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Forces task type 2 and refreshes the visible controls before filling anything in. The
    ''' client's extra text is appended to the notes, and the client name becomes the title only
    ''' when the title is empty. GotSupplier does the same for type 6.
    ''' </summary>
    Private Sub GotClient(CID As Integer)
        Dim ClientName As String = ""
        Dim clientextras As String = ""

        TaskType.Text = "2"
        CheckTaskType()

        LinkID.Text = CID.ToString
        GetClientStuff(CID, ClientName, clientextras)
        TheClient.Text = ClientName
        TaskNotes.Text &= clientextras
        If TaskTitle.Text = "" Then TaskTitle.Text = ClientName
    End Sub
    Private Sub GotSupplier(sid As Integer)
        Dim ClientName As String = ""
        Dim clientextras As String = ""

        TaskType.Text = "6"
        CheckTaskType()

        LinkID.Text = sid.ToString
        GetSupplierStuff(sid, ClientName, clientextras)
        TheClient.Text = ClientName
        TaskNotes.Text &= clientextras
        If TaskTitle.Text = "" Then TaskTitle.Text = ClientName
    End Sub

    ''' <summary>
    ''' Applies results returned from the picklists, keyed by the event name.
    ''' </summary>
    Public Overrides Sub MyEvent(what As String, id As Object)
        Select Case what

            Case "Client"
                GotClient(GetInteger(id))
            Case "Supplier"
                GotSupplier(GetInteger(id))
            Case "To-Do list"
                ' Acts only when the choice differs from the current list. The old ticks are
                ' deleted from TCL straight away rather than at OK. FormReady is held False during
                ' the reload, as in PrepMe.
                If GetInteger(CheckListID.Text) <> GetInteger(id) Then
                    MySQLExecute("DELETE FROM TCL WHERE TaskID = " & GetInteger(TaskID.Text), False, "", False)
                    CheckListID.Text = CStr(GetInteger(id))
                    FormReady = False
                    LoadChecklist()
                    FormReady = True
                End If
        End Select

    End Sub

    ''' <summary>
    ''' Hides every optional control, then shows those that fit the type. Only types 2 and 6 show
    ''' Method. An unknown type shows none of them and leaves WhatIsItLabel unchanged.
    ''' </summary>
    Private Sub CheckTaskType()
        MethodLabel.Visible = False
        Method.Visible = False
        ClientLabel.Visible = False
        TheClient.Visible = False
        ChooseClientBut.Visible = False
        Select Case GetInteger(TaskType.Text)
            Case 1
                WhatIsItLabel.Text = "Local Task"
                WhatIsItLabel.ForeColor = LocalTaskColour
                ClientLabel.Visible = True
                ClientLabel.Text = "Client"
                TheClient.Visible = True
                ChooseClientBut.Visible = True
            Case 2
                WhatIsItLabel.Text = "Contact Task"
                WhatIsItLabel.ForeColor = ContactTaskColour
                ClientLabel.Visible = True
                ClientLabel.Text = "Client"
                TheClient.Visible = True
                ChooseClientBut.Visible = True
                MethodLabel.Visible = True
                Method.Visible = True
            Case 3
                WhatIsItLabel.Text = "Maintenance Task"
                WhatIsItLabel.ForeColor = MaintTaskColour
            Case 4
                WhatIsItLabel.Text = "Admin Task"
                WhatIsItLabel.ForeColor = AdminTaskColour
            Case 5
                WhatIsItLabel.Text = "Incident Task"
                WhatIsItLabel.ForeColor = IncidentTaskColour
            Case 6
                WhatIsItLabel.Text = "Supplier Task"
                WhatIsItLabel.ForeColor = SupplierTaskColour
                ClientLabel.Visible = True
                ClientLabel.Text = "Supplier"
                TheClient.Visible = True
                ChooseClientBut.Visible = True
                MethodLabel.Visible = True
                Method.Visible = True
            Case Else
        End Select

    End Sub

    ''' <summary>
    ''' Locks or unlocks the fields that define the task. PrepMe locks them when another user
    ''' created it.
    ''' </summary>
    Private Sub LockTask(dolock As Boolean)
        MyLock(TaskTitle, dolock)
        MyLock(ForCombo, dolock)
        MyLock(DueDate, dolock)
        MyLock(DueDateBut, dolock)
        MyLock(DueTime, dolock)
        MyLock(DueTimeBut, dolock)
        MyLock(RemindCheck, dolock)
        MyLock(RemindCombo, dolock)
        MyLock(RepeatCheck, dolock)
        MyLock(ExWeekend, dolock)
        MyLock(RepeatCombo, dolock)
        MyLock(TheChecklist, dolock)
        MyLock(ChooseChecklistBut, dolock)
        MyLock(TheClient, dolock)
        MyLock(ChooseClientBut, dolock)
        MyLock(TaskNotes, dolock)

    End Sub
    ''' <summary>
    ''' Locks or unlocks the completion fields. PrepMe locks them when another user is recorded as
    ''' the doer.
    ''' </summary>
    Private Sub LockComp(DoLock As Boolean)
        MyLock(Checklist, DoLock)
        MyLock(Method, DoLock)
        MyLock(CompletionNotes, DoLock)
        MyLock(Email, DoLock)
        MyLock(Mobile, DoLock)
    End Sub

    ''' <summary>
    ''' With half set, the form is narrowed to end at TaskNotes plus a margin, and Complete can be
    ''' pressed. Otherwise the form widens to CompletionNotes and Complete is disabled, so
    ''' completion cannot start twice. The checklist report button is enabled only when a checklist
    ''' is set.
    ''' </summary>
    Private Sub TaskDisplay(half As Boolean)
        If half Then
            CompleteBut.Enabled = True

            Me.Width = TaskNotes.Left + TaskNotes.Width + 33
            Me.CenterToParent()

            ChecklistBut.Visible = False

        Else
            CompleteBut.Enabled = False
            Me.Width = CompletionNotes.Left + CompletionNotes.Width + 33
            Me.CenterToParent()

            ChecklistBut.Visible = True
            ChecklistBut.Enabled = ValidID(CheckListID.Text)
        End If

    End Sub
    ''' <summary>
    ''' The local TaskID and CheckListID shadow the controls of the same names, hence the Me.
    ''' prefix. The label shows the checklist name, "???" when its row is not found, or nothing.
    ''' Each item reads "Sequence - Item" (sequence 3 with item "Check oil" gives "3 - Check oil")
    ''' and is ticked when a TCL row matches its ID.
    ''' </summary>
    Private Sub LoadChecklist()
        Dim FL As DataTable = Nothing
        Dim TaskID As Integer
        Dim CheckListID As Integer

        TaskID = GetInteger(Me.TaskID.Text)
        CheckListID = GetInteger(Me.CheckListID.Text)

        If ValidID(Me.CheckListID.Text) Then
            If MySQLQuickQuery("Select Checklist FROM Checklists WHERE ChecklistID = " & CheckListID, FL, False) Then
                TheChecklist.Text = CStr(FL.Rows(0).Item("Checklist"))
            Else
                TheChecklist.Text = "???"
            End If
            CleanupDT(FL)
        Else
            TheChecklist.Text = ""
        End If


        Checklist.Items.Clear()
        ' A completed task shows only the generic item, already ticked, whatever checklist it has.
        If GetInteger(Status.Text) = 2 Then
            GenericChecklist()
            Checklist.SetItemChecked(0, True)
        Else
            If ValidID(Me.CheckListID.Text) Then
                If MySQLQuickQuery("Select * from ChecklistItems WHERE ChecklistID = " & CheckListID & " ORDER BY Sequence", FL, False) Then
                    For n = 0 To FL.Rows.Count - 1
                        Checklist.Items.Add(New MyComboItem(CStr(FL.Rows(n).Item("Sequence") & " - " & FL.Rows(n).Item("Item")), CInt(FL.Rows(n).Item("ChecklistItemID"))))
                    Next
                End If
                If MySQLQuickQuery("Select * from TCL WHERE TaskID = " & TaskID, FL, False) Then
                    For n = 0 To FL.Rows.Count - 1
                        For nn = 0 To Checklist.Items.Count - 1
                            If Checklist.Items(nn).IntValue = FL.Rows(n).Item("ChecklistItemID") Then
                                Checklist.SetItemChecked(nn, True)
                                Exit For
                            End If
                        Next
                    Next
                End If
                CleanupDT(FL)
            Else
                GenericChecklist()
            End If
        End If
        Checklist.SelectedIndex = -1
        ' Select-all appears only when there is more than one item, so the single generic item
        ' never gets it.
        SelectAll.Visible = (Checklist.Items.Count > 1)

    End Sub
    Private Sub GenericChecklist()
        ' ID 0, so SaveChecklist would store a ticked generic item with a ChecklistItemID of 0.
        Checklist.Items.Add(New MyComboItem("Task has been completed.", 0))
    End Sub

    ''' <summary>
    ''' Prepares the form from the bound values, with FormReady False until the end. A new task (no
    ''' valid TaskID) gets status 0, cleared dates and no reminder. If it arrives with a type 2 or 6
    ''' link, GotClient or GotSupplier runs, which can append to the notes and fill the title. An
    ''' existing task shows StartDT as "dd/MM/yy" and "h:mmtt", so 14:05 displays as "2:05PM". The
    ''' half display is used while status is 0.
    ''' </summary>
    Public Overrides Sub PrepMe()
        FormReady = False
        GetBasicInfo()

        CheckTaskType()
        FileLinkBut.Visible = (FileLink.Text <> "")
        If Not ValidID(CreatorID.Text) Then
            CreatedLabel.Visible = False
            CreatedBy.Visible = False
        Else
            CreatedBy.Text = GetUser(GetInteger(CreatorID.Text), False)
            CreatedLabel.Visible = True
            CreatedBy.Visible = True
        End If
        LoadForCombo(ForCombo, False, GetInteger(ForID.Text))
        FindComboNumberValue(ForCombo, GetInteger(ForID.Text))
        LoadRemindCombo(RemindCombo, True)
        LoadRepeatCombo(RepeatCombo)

        LoadChecklist()

        If Not ValidID(TaskID.Text) Then
            Status.Text = "0"
            StartDT = Date.MinValue
            EndDT = Date.MinValue
            RemindDT = Date.MinValue

            DueTime.Text = ""

            RemindCheck.Checked = False
            CheckRemindStatus()
            LoadRepeat()

            TheClient.Text = ""
            If ValidID(LinkID.Text) And GetInteger(TaskType.Text) = 2 Then GotClient(GetInteger(LinkID.Text))
            If ValidID(LinkID.Text) And GetInteger(TaskType.Text) = 6 Then GotSupplier(GetInteger(LinkID.Text))

            TheChecklist.Text = ""

            TaskDisplay(True)

            LockTask(False)
            LockComp(False)
        Else
            DueDate.Text = StartDT.ToString("dd/MM/yy")
            DueTime.Text = StartDT.ToString("h:mmtt")

            LoadRepeat()
            LoadReminder()
            If ValidID(LinkID.Text) And GetInteger(TaskType.Text) = 2 Then TheClient.Text = GetClient(GetInteger(LinkID.Text))
            If ValidID(LinkID.Text) And GetInteger(TaskType.Text) = 6 Then TheClient.Text = UtilModule.GetSupplier(GetInteger(LinkID.Text), True)

            ShowCompletion()

            If GetInteger(Status.Text) > 0 Then
                TaskDisplay(False)
            Else
                TaskDisplay(True)
            End If
            ' A CreatorID or DoneID of 0 counts as the current user, so those fields stay
            ' editable.
            If (GetInteger(CreatorID.Text) <> CurrentUserID) And GetInteger(CreatorID.Text) <> 0 Then
                LockTask(True)
            Else
                LockTask(False)
            End If
            If (GetInteger(DoneID.Text) <> CurrentUserID) And GetInteger(DoneID.Text) <> 0 Then
                LockComp(True)
            Else
                LockComp(False)
            End If

        End If

        ShowExtras()
        ExWeekend.Enabled = RepeatCheck.Checked

        ' Once a message has been sent, the title and message fields stay locked whatever the
        ' earlier lock decisions were.
        If Sent.Checked Then
            MyLock(TaskTitle, True)
            MyLock(CompletionNotes, True)
            MyLock(Method, True)
            MyLock(Email, True)
            MyLock(Mobile, True)
        End If

        FormReady = True
    End Sub


    Private Sub RemindCheck_CheckedChanged(sender As Object, e As EventArgs) Handles RemindCheck.CheckedChanged
        CheckRemindStatus()
    End Sub
    ''' <summary>
    ''' Mirrors CheckRepeatStatus for the reminder combo. When turned off, the selection clears and
    ''' Remind saves as 0.
    ''' </summary>
    Private Sub CheckRemindStatus()
        If RemindCheck.Checked Then
            RemindCombo.Enabled = True
            If RemindCombo.SelectedIndex = -1 Then RemindCombo.SelectedIndex = 0
        Else
            RemindCombo.Enabled = False
            RemindCombo.SelectedIndex = -1
        End If

    End Sub

    ''' <summary>
    ''' A Repeat value of 0 means no repeat. Otherwise the combo item with that number is selected.
    ''' CheckRepeatStatus is called directly because CheckedChanged does not fire when Checked is
    ''' set to the value it already has.
    ''' </summary>
    Private Sub LoadRepeat()
        Dim dlen1 As Integer

        dlen1 = GetInteger(Repeat.Text)
        If dlen1 = 0 Then
            RepeatCheck.Checked = False
            CheckRepeatStatus()
            RepeatCombo.SelectedIndex = -1
        Else
            RepeatCheck.Checked = True
            CheckRepeatStatus()
            FindComboNumberValue(RepeatCombo, GetInteger(Repeat.Text))
        End If

    End Sub
    Private Sub LoadReminder()
        Dim dlen As Integer

        dlen = GetInteger(Remind.Text)
        If dlen = 0 Then
            RemindCheck.Checked = False
            CheckRemindStatus()
            RemindCombo.SelectedIndex = -1
        Else
            RemindCheck.Checked = True
            CheckRemindStatus()
            FindComboNumberValue(RemindCombo, GetInteger(Remind.Text))
        End If

    End Sub


    ''' <summary>
    ''' The completed-by line appears only when DoneID is valid, and its label reads "in progress"
    ''' or "completed" according to Status. Status 2 shows EndDT as "dd/MM/yy h:mmtt". Status 0
    ''' leaves the status labels as they were.
    ''' </summary>
    Private Sub ShowCompletion()

        If Not ValidID(DoneID.Text) Then
            CompletedBy.Text = ""
            CompletedByLabel.Visible = False
            CompletedBy.Visible = False
        Else
            CompletedBy.Text = GetUser(GetInteger(DoneID.Text), False)
            CompletedByLabel.Visible = True
            CompletedBy.Visible = True
        End If

        If GetInteger(Status.Text) = 1 Then
            StatusLabel.Text = "Status: In progress"
            StatusLabel.ForeColor = InProgressColour
            CompletedOnLabel.Visible = False
            CompletedOn.Visible = False
            CompletedByLabel.Text = "Task in progress by"
        ElseIf GetInteger(Status.Text) = 2 Then
            StatusLabel.Text = "Status: Complete"
            StatusLabel.ForeColor = CompleteColour
            CompletedOn.Text = EndDT.ToString("dd/MM/yy h:mmtt")
            CompletedOnLabel.Visible = True
            CompletedOn.Visible = True
            CompletedByLabel.Text = "Task completed by"
        End If

    End Sub

    ''' <summary>
    ''' Ticks or unticks every item, then recomputes the status from the result.
    ''' </summary>
    Private Sub SelectAll_CheckedChanged(sender As Object, e As EventArgs) Handles SelectAll.CheckedChanged
        For n = 0 To Checklist.Items.Count - 1
            Checklist.SetItemChecked(n, SelectAll.Checked)
        Next
        CheckTicks()
    End Sub

    ''' <summary>
    ''' Any unticked item gives status 1 with EndDT cleared. All items ticked gives status 2 with
    ''' EndDT now. An empty list also counts as complete. For example, three items with two ticked
    ''' gives status 1.
    ''' </summary>
    Private Sub CheckTicks()
        Dim tick As Boolean
        tick = False

        For n = 0 To Checklist.Items.Count - 1
            If Checklist.GetItemChecked(n) = False Then
                tick = True
                Exit For
            End If
        Next
        If tick Then
            EndDT = Date.MinValue
            Status.Text = "1"
        Else
            EndDT = Now()
            Status.Text = "2"
        End If
        ShowCompletion()

    End Sub


    ''' <summary>
    ''' The email and mobile boxes appear only for contact tasks (type 2) whose method matches.
    ''' Supplier tasks show Method but not these boxes. Empty boxes are filled with the defaults.
    ''' </summary>
    Private Sub ShowExtras()
        EmailLabel.Visible = (Method.Text = "Email" And GetInteger(TaskType.Text) = 2)
        Email.Visible = (Method.Text = "Email" And GetInteger(TaskType.Text) = 2)
        MobileLabel.Visible = (Method.Text = "SMS" And GetInteger(TaskType.Text) = 2)
        Mobile.Visible = (Method.Text = "SMS" And GetInteger(TaskType.Text) = 2)

        If Email.Text = "" Then Email.Text = DefaultEmail
        If Mobile.Text = "" Then Mobile.Text = DefaultMobile

        SpellCheckBut.Visible = ((Method.Text = "Email" Or Method.Text = "SMS") And GetInteger(TaskType.Text) = 2)
    End Sub


    ''' <summary>
    ''' Resets the defaults so that other task types have none. Client tasks take Email and Mobile
    ''' from the client row. Supplier tasks take Email and Phone, with Phone used as the mobile.
    ''' Further entries come from ems rows where emnum &gt; 1: M or P values go to the Mobile list
    ''' and E values to the Email list, in emnum order.
    ''' </summary>
    Private Sub GetBasicInfo()
        Dim FL As DataTable = Nothing
        Dim CID As Integer
        Dim sid As Integer

        DefaultMobile = ""
        DefaultEmail = ""
        If TaskType.Text = "2" Then
            CID = GetInteger(LinkID.Text)
            If ValidID(CID) Then
                If MySQLQuickQuery("Select Email,Mobile FROM Clients WHERE ClientID = " & CID, FL, False) Then
                    ' Row 0 is read whenever the query returns True. The columns go through CStr
                    ' here, whereas the supplier branch uses ToString.
                    DefaultMobile = CStr(FL.Rows(0).Item("Mobile"))
                    DefaultEmail = CStr(FL.Rows(0).Item("Email"))
                End If
                CleanupDT(FL)
                Email.Items.Clear()
                Mobile.Items.Clear()
                If DefaultEmail <> "" Then Email.Items.Add(DefaultEmail)
                If DefaultMobile <> "" Then Mobile.Items.Add(DefaultMobile)
                If MySQLQuickQuery("Select emtype,emvalue from ems where (emtype = 'M' or emtype = 'E') AND LinkType = 'C' AND LinkID = " & CID & " AND emnum > 1 ORDER BY emnum", FL, False) Then
                    For n = 0 To FL.Rows.Count - 1
                        If FL.Rows(n).Item("emtype") = "M" Then Mobile.Items.Add(FL.Rows(n).Item("emvalue"))
                        If FL.Rows(n).Item("emtype") = "E" Then Email.Items.Add(FL.Rows(n).Item("emvalue"))
                    Next
                End If
                CleanupDT(FL)
            End If
        End If
        If TaskType.Text = "6" Then
            sid = GetInteger(LinkID.Text)
            If ValidID(sid) Then
                If MySQLQuickQuery("Select Email,Phone FROM Suppliers WHERE SupplierID = " & sid, FL, False) Then
                    DefaultMobile = FL.Rows(0).Item("Phone").ToString
                    DefaultEmail = FL.Rows(0).Item("Email").ToString
                End If
                CleanupDT(FL)
                Email.Items.Clear()
                Mobile.Items.Clear()
                If DefaultEmail <> "" Then Email.Items.Add(DefaultEmail)
                If DefaultMobile <> "" Then Mobile.Items.Add(DefaultMobile)
                If MySQLQuickQuery("Select emtype,emvalue from ems where (emtype = 'P' or emtype = 'E') AND LinkType = 'S' AND LinkID = " & sid & " AND emnum > 1 ORDER BY emnum", FL, False) Then
                    For n = 0 To FL.Rows.Count - 1
                        If FL.Rows(n).Item("emtype") = "P" Then Mobile.Items.Add(FL.Rows(n).Item("emvalue"))
                        If FL.Rows(n).Item("emtype") = "E" Then Email.Items.Add(FL.Rows(n).Item("emvalue"))
                    Next
                End If
                CleanupDT(FL)
            End If
        End If

    End Sub
    Private Sub Checklist_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Checklist.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' The status is recomputed on selection changes, not on item-check events.
    ''' </summary>
    Private Sub Checklist_SelectedValueChanged(sender As Object, e As EventArgs) Handles Checklist.SelectedValueChanged
        CheckTicks()
    End Sub

    Private Sub SpellCheckBut_Click(sender As Object, e As EventArgs) Handles SpellCheckBut.Click
        ' Checks only the completion notes, which hold the email or SMS text.
        DoSpellCheck(CompletionNotes)
    End Sub

    Private Sub RepeatCombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles RepeatCombo.SelectedIndexChanged

    End Sub

    Private Sub RemindCombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles RemindCombo.SelectedIndexChanged

    End Sub
End Class
