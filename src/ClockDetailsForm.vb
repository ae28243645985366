''' <summary>
''' Edits one clock record: a technician, either a job number or a non-chargeable item, and clock on
''' and off times. A non-chargeable item is kept in JobID as its negated ID. PrepMe splits the
''' combined ClockOn and ClockOff texts into separate date and time boxes. DoOKClick checks the
''' boxes, rebuilds the combined texts, works out the minutes into CalcTime and saves. FormReady
''' stays False while PrepMe fills the controls, so the CheckedChanged handlers keep the loaded job
''' instead of clearing it.
''' </summary>
Public Class ClockDetailsForm
    Inherits MyBaseFormClass
    Public Overrides Sub MyEvent(what As String, id As Object)
        ' handles pick events

        Select Case what
            Case "Employee"
                ' Store the picked technician's ID, then call DoSpecials(Me) before ShowEmployee.
                EmployeeID.Text = id.ToString

                DoSpecials(Me)

                ShowEmployee()
            Case "Non-chargeable item"
                ' Store the item ID negated so ShowJob and DoOKClick can tell it from a job; item
                ' 7 becomes "-7".
                JobID.Text = -GetInteger(id).ToString
                ShowJob()
        End Select
    End Sub

    Public Overrides Sub PrepMe()

        FormReady = False

        If IsDate(ClockOn.Text) Then
            ClockOnDate.Text = CType(ClockOn.Text, Date).ToString("dd/MM/yy")
            ClockOnTime.Text = CType(ClockOn.Text, Date).ToString("h:mmtt")
        Else
            ClockOnDate.Text = ""
            ClockOnTime.Text = ""
        End If

        ' Split ClockOff into date and time only when it parses as a date and differs from the
        ' compared text; otherwise blank both boxes.
        If IsDate(ClockOff.Text) = True And ClockOff.Text <> (0).ToString("d MMM yyyy h:mmtt") Then
            ClockOffDate.Text = CType(ClockOff.Text, Date).ToString("dd/MM/yy")
            ClockOffTime.Text = CType(ClockOff.Text, Date).ToString("h:mmtt")
        Else
            ClockOffDate.Text = ""
            ClockOffTime.Text = ""
        End If

        ShowJob()
        ShowEmployee()
        CheckClockOption()

        FormReady = True

    End Sub

    Sub ShowJob()

        Dim JobNo As Integer
        JobNo = GetInteger(JobID.Text)

        ' A negative JobID marks a non-chargeable item, and GetNC is given the positive ID.
        If JobNo < 0 Then

            IsNC.Checked = True
            NCBox.Text = GetNC(-JobNo)

        Else

            If ValidID(JobNo) Then

                IsJob.Checked = True
                JobBox.Text = JobNo.ToString

            Else

                ' When ValidID rejects the number, the job option is still selected, but with an
                ' empty box.
                IsJob.Checked = True
                JobBox.Text = ""

            End If

        End If

    End Sub


    Sub ShowEmployee()

        TechBox.Text = Trim(ELastName.Text + ", " + EFirstName.Text)

    End Sub


    Private Sub ClockDetailsForm_Load(sender As Object, e As EventArgs) Handles Me.Load

        CalendarActivate(Me)
        TimePickerActivate(Me)

    End Sub

    Private Sub ChooseTechBut_Click(sender As Object, e As EventArgs) Handles ChooseTechBut.Click

        ' Send the current technician ID along with FormID; MyEvent handles the "Employee" result.
        DoPicklist(PickMode.PM_Employees, False, "IsTech = True", FormID, GetInteger(EmployeeID.Text), "", 0, False, False, False, Nothing)

    End Sub

    Private Sub ChooseNCBut_Click(sender As Object, e As EventArgs) Handles ChooseNCBut.Click

        ' JobID is negated so a stored item such as "-7" is passed as 7.
        DoPicklist(PickMode.PM_NCs, False, "", FormID, -GetInteger(JobID.Text), "", 0, False, False, False, Nothing)

    End Sub

    Private Sub ClockOnDateBut_Click(sender As Object, e As EventArgs) Handles ClockOnDateBut.Click

        CalendarSelector(Me, ClockOnDate)

    End Sub

    Private Sub ClockOffDateBut_Click(sender As Object, e As EventArgs) Handles ClockOffDateBut.Click

        CalendarSelector(Me, ClockOffDate)

    End Sub

    Private Sub ClockOnTimeBut_Click(sender As Object, e As EventArgs) Handles ClockOnTimeBut.Click

        TimePicker(Me, ClockOnTime)

    End Sub

    Private Sub ClockOffTimeBut_Click(sender As Object, e As EventArgs) Handles ClockOffTimeBut.Click

        TimePicker(Me, ClockOffTime)

    End Sub

    Private Sub IsJob_CheckedChanged(sender As Object, e As EventArgs) Handles IsJob.CheckedChanged

        CheckClockOption()

    End Sub

    Private Sub IsNC_CheckedChanged(sender As Object, e As EventArgs) Handles IsNC.CheckedChanged

        CheckClockOption()

    End Sub

    ''' <summary>
    ''' Enables the chosen option's controls and blanks the other option's box. Only once FormReady
    ''' is True does it also clear JobID and the chosen box, so a user who switches options starts
    ''' with empty fields.
    ''' </summary>
    Private Sub CheckClockOption()

        If IsJob.Checked = True Then

            NCBox.Text = ""

            NCBox.Enabled = False
            ChooseNCBut.Enabled = False

            JobBox.Enabled = True

            If FormReady Then

                JobID.Text = ""
                JobBox.Text = ""

            End If

        End If

        If IsNC.Checked = True Then

            JobBox.Text = ""

            NCBox.Enabled = True
            ChooseNCBut.Enabled = True

            JobBox.Enabled = False

            If FormReady = True Then

                JobID.Text = ""
                NCBox.Text = ""

            End If

        End If


    End Sub

    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click

        Me.Close()

    End Sub


    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click

        DoOKClick()

    End Sub

    Private Sub DoOKClick()

        ' pick up job from jobbox
        If GetInteger(JobBox.Text) > 0 Then JobID.Text = JobBox.Text

        ' A positive number typed in JobBox has already replaced JobID, so zero here means neither
        ' a job nor an item was given.
        If GetInteger(JobID.Text) = 0 Then
            MyMsgBox("Please enter a job number.", "Automation", False, "")
            Exit Sub
        End If

        If ValidID(EmployeeID.Text) = False Then
            MyMsgBox("Please select a technician.", "Automation", False, "")
            Exit Sub
        End If

        If ClockOnDate.Text = "" Or ClockOnTime.Text = "" Then
            MyMsgBox("You must enter a clock on date and time.", "Automation", False, "")
            Exit Sub
        End If
        If IsDate(ClockOnDate.Text) And IsDate(ClockOnTime.Text) = True Then
            ' The date box goes through GetMyDateFromString and GetDateFromMyDate and is written
            ' as "dd MMM yyyy". The time is appended as "h:mmtt", and the result is the combined
            ' text that PrepMe splits again.
            ClockOn.Text = (GetDateFromMyDate(GetMyDateFromString(ClockOnDate.Text), "")).ToString("dd MMM yyyy") + " " + CType(ClockOnTime.Text, Date).ToString("h:mmtt")
        Else
            MyMsgBox("Invalid clock on date/time.", "Automation", False, "")
            Exit Sub
        End If

        ' note onDate cannot be null

        If IsDate(ClockOffDate.Text) And IsDate(ClockOffTime.Text) = True Then
            ClockOff.Text = (GetDateFromMyDate(GetMyDateFromString(ClockOffDate.Text), "")).ToString("dd MMM yyyy") + " " + CType(ClockOffTime.Text, Date).ToString("h:mmtt")
        Else
            ' If either clock off box is missing or invalid, ClockOff is left empty.
            ClockOff.Text = ""
        End If

        ' calculate time

        If IsDate(ClockOn.Text) And IsDate(ClockOff.Text) Then

            ' Whole minutes from clock on to clock off; 9:30AM to 11:15AM on the same day gives
            ' 105.
            CalcTime.Text = DateDiff(Microsoft.VisualBasic.DateInterval.Minute, CType(ClockOn.Text, Date), CType(ClockOff.Text, Date), Microsoft.VisualBasic.FirstDayOfWeek.Sunday, Microsoft.VisualBasic.FirstWeekOfYear.Jan1).ToString

            ' A negative count means the clock off time is earlier than the clock on time, so
            ' nothing is saved.
            If GetInteger(CalcTime.Text) < 0 Then
                MyMsgBox("Cannot have clock off after clock on.", "Automation", False, "")
                Exit Sub
            End If

        Else
            ' With no clock off, no time is counted.
            CalcTime.Text = "0"
        End If


        ' save and close

        If UpdateForm(Me, True, False) Then

            ' Record the saved values only after UpdateForm succeeds, then finish the form.
            SaveOriginalValues()
            FinishForm(Me, "", 0)

        End If

    End Sub

End Class
