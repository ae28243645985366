''' <summary>
''' Collects an appointment's day, start and end times, who it is for, and optional repeat and
''' reminder settings. PrepMe fills the controls from a loaded record, using the public date fields
''' and the hidden ForID, Repeat, Remind and TaskID text fields. On OK, CheckDetails validates the
''' input, writes those hidden fields back and rebuilds StartDT, EndDT and RemindDT before
''' UpdateForm and FinishForm run. The check box handlers keep each combo's enabled state and
''' selection in step with its box.
''' </summary>
Public Class AppointmentForm
    'public variables
    Public StartDT As Date
    Public EndDT As Date
    ''' <summary>
    ''' Holds DateTime.MinValue for a new record; otherwise it is derived from the reminder setting
    ''' and StartDT.
    ''' </summary>
    Public RemindDT As Date

    Private Sub AppointmentForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        CalendarActivate(Me)
        TimePickerActivate(Me)
    End Sub

    Private Sub AppDateBut_Click(sender As Object, e As EventArgs) Handles AppDateBut.Click
        CalendarSelector(Me, AppDate)
    End Sub

    Private Sub StartTimeBut_Click(sender As Object, e As EventArgs) Handles StartTimeBut.Click
        TimePicker(Me, StartTime)
    End Sub

    Private Sub EndTimeBut_Click(sender As Object, e As EventArgs) Handles EndTimeBut.Click
        TimePicker(Me, EndTime)
    End Sub

    Private Sub ForCombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ForCombo.SelectedIndexChanged
        ' An index of -1 means nothing is selected, so ForID is set to "0". If the selected entry
        ' is not a MyComboItem, ForID keeps its previous value.
        If ForCombo.SelectedIndex = -1 Then
            ForID.Text = "0"
        Else
            If TypeOf ForCombo.Items(ForCombo.SelectedIndex) Is MyComboItem Then
                ForID.Text = DirectCast(ForCombo.Items(ForCombo.SelectedIndex), MyComboItem).IntValue.ToString
            End If
        End If

    End Sub

    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        Me.Close()
    End Sub

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        'OK button
        If CheckDetails() Then
            ' This runs only after CheckDetails has refreshed Repeat, Remind and the date fields;
            ' if the check or the update fails, the form stays open.
            If UpdateForm(Me, False, False) Then
                SaveOriginalValues()
                FinishForm(Me, "", 0)
            End If
        End If
    End Sub

    Public Overrides Sub PrepMe()
        'the form has been populated from an existing record 
        CreatedBy.Text = GetUser(GetInteger(CreatorID.Text), False)
        CreatedLabel.Visible = ValidID(CreatorID.Text)
        CreatedBy.Visible = ValidID(CreatorID.Text)
        ' The combo is loaded with the stored ForID, and then the item carrying that number is
        ' selected.
        LoadForCombo(ForCombo, True, GetInteger(ForID.Text))
        FindComboNumberValue(ForCombo, GetInteger(ForID.Text))
        'date and time
        If ValidID(TaskID.Text) = False Then
            StartDT = DateTime.MinValue
            EndDT = DateTime.MinValue
            RemindDT = DateTime.MinValue
            LoadRepeatCombo(RepeatCombo)
            LoadRemindCombo(RemindCombo, True)
            RemindCheck.Checked = False
            RepeatCheck.Checked = False
        Else
            AppDate.Text = StartDT.ToString("dd/MM/yy")
            ' With an English culture, a start at 14:05 shows as "2:05PM", which is the text
            ' GetMyTimeFromString later parses.
            StartTime.Text = StartDT.ToString("h:mmtt")
            EndTime.Text = EndDT.ToString("h:mmtt")
            LoadRepeatCombo(RepeatCombo)
            Dim RepeatVal As Integer = GetInteger(Repeat.Text)
            ' A stored repeat value of 0 means no repeat.
            If RepeatVal = 0 Then
                RepeatCheck.Checked = False
            Else
                RepeatCheck.Checked = True
                FindComboNumberValue(RepeatCombo, GetInteger(Repeat.Text))
            End If
            LoadRemindCombo(RemindCombo, True)
            Dim RemindVal As Integer = GetInteger(Remind.Text)
            If RemindVal = 0 Then
                RemindCheck.Checked = False
                RemindCombo.SelectedIndex = -1
            Else
                RemindCheck.Checked = True
                FindComboNumberValue(RemindCombo, GetInteger(Remind.Text))
            End If
        End If
        ' CheckedChanged fires only when the value changes, so these calls are needed when a box
        ' was already in its new state.
        CheckRepeatStatus()
        CheckRemindStatus()
    End Sub

    Private Sub RemindCheck_CheckedChanged(sender As Object, e As EventArgs) Handles RemindCheck.CheckedChanged
        CheckRemindStatus()
    End Sub

    Private Sub CheckRemindStatus()
        If RemindCheck.Checked Then
            RemindCombo.Enabled = True
            ' Checking the box selects the first entry and unchecking clears the selection, so the
            ' index is -1 exactly when the box is off.
            If RemindCombo.SelectedIndex = -1 Then RemindCombo.SelectedIndex = 0
        Else
            RemindCombo.Enabled = False
            RemindCombo.SelectedIndex = -1
        End If

    End Sub

    Private Sub RepeatCheck_CheckedChanged(sender As Object, e As EventArgs) Handles RepeatCheck.CheckedChanged
        CheckRepeatStatus()
    End Sub

    Private Sub CheckRepeatStatus()
        If RepeatCheck.Checked Then
            RepeatCombo.Enabled = True
            If RepeatCombo.SelectedIndex = -1 Then RepeatCombo.SelectedIndex = 0
        Else
            RepeatCombo.Enabled = False
            RepeatCombo.SelectedIndex = -1
        End If
        ' Excluding weekends only applies when repeating.
        ExWeekend.Enabled = RepeatCheck.Checked

    End Sub

    Private Function CheckDetails() As Boolean
        'check the details, then set the repeat, remind and date fields

        If TaskTitle.Text = "" Then
            MyMsgBox("You must enter some text for this note.", "Automation", False, "")
            Return False
        End If

        'repeat
        Repeat.Text = "0"
        If RepeatCheck.Checked Then
            If RepeatCombo.SelectedIndex = -1 Then
                MyMsgBox("Please select the repeat rate.", "Automation", False, "")
                Return False
            End If
            If TypeOf RepeatCombo.Items(RepeatCombo.SelectedIndex) Is MyComboItem Then
                Repeat.Text = DirectCast(RepeatCombo.Items(RepeatCombo.SelectedIndex), MyComboItem).IntValue.ToString
            End If
        End If

        'Date (this is the task's main date field, as opposed to StartDate etc
        If GetMyDateFromString(AppDate.Text) = 0 Then
            MyMsgBox("Invalid date.", "Automation", False, "")
            Return False
        End If

        'Start time
        If GetMyTimeFromString(StartTime.Text) = -1 Then
            MyMsgBox("Invalid start time.", "Automation", False, "")
            Return False
        End If

        'End time
        If GetMyTimeFromString(EndTime.Text) = -1 Then
            MyMsgBox("Invalid end time.", "Automation", False, "")
            Return False
        End If

        ' Both times are placed on the same day, so an end earlier than the start is not rejected
        ' here.
        StartDT = GetDateFromMyDate(GetMyDateFromString(AppDate.Text), StartTime.Text)
        EndDT = GetDateFromMyDate(GetMyDateFromString(AppDate.Text), EndTime.Text)
        'remind
        Remind.Text = "0"
        If RemindCheck.Checked Then
            If RemindCombo.SelectedIndex = -1 Then
                MyMsgBox("Please select the reminder time.", "Automation", False, "")
                Return False
            End If
            If TypeOf RemindCombo.Items(RemindCombo.SelectedIndex) Is MyComboItem Then
                Remind.Text = DirectCast(RemindCombo.Items(RemindCombo.SelectedIndex), MyComboItem).IntValue.ToString
            End If
        End If
        ' Remind always holds an integer string at this point, so CInt cannot fail. A value of 0
        ' is passed when the reminder is off.
        RemindDT = GetRemindDT(CInt(Remind.Text), StartDT, True)

        Return True
    End Function

    Private Sub RemindCombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles RemindCombo.SelectedIndexChanged

    End Sub

End Class
