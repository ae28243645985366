''' <summary>
''' Edits one employee time record: PrepMe splits the stored TimeOn and TimeOff text into separate
''' date and time boxes, and OKBut_Click joins them back before UpdateForm saves the form. An
''' employee pick arrives through MyEvent, which sets EmployeeID, runs DoSpecials and then refreshes
''' TechBox from the name fields. The calendar and time-picker buttons fill the split boxes. Time on
''' is required; time off is optional, and when given, CalcTime holds the minutes between the two
''' and must not be negative.
''' </summary>
Public Class TimeDetailsForm
    Inherits MyBaseFormClass
    Public Overrides Sub MyEvent(what As String, id As Object)
        ' handles pick events

        Select Case what
            Case "Employee"
                EmployeeID.Text = id.ToString

                DoSpecials(Me)

                ' ShowEmployee runs after DoSpecials, so TechBox reflects the name fields as they
                ' stand after it.
                ShowEmployee()
        End Select
    End Sub

    Public Overrides Sub PrepMe()

        FormReady = False

        ' TimeOn and TimeOff arrive as "d MMM yyyy h:mmtt" text (DateTimeField); an open record
        ' has no time off and shows blank boxes.
        If IsDate(TimeOn.Text) Then
            TimeOnDate.Text = CType(TimeOn.Text, Date).ToString("dd/MM/yy")
            TimeOnTime.Text = CType(TimeOn.Text, Date).ToString("h:mmtt")
        Else
            TimeOnDate.Text = ""
            TimeOnTime.Text = ""
        End If

        If IsDate(TimeOff.Text) Then
            TimeOffDate.Text = CType(TimeOff.Text, Date).ToString("dd/MM/yy")
            TimeOffTime.Text = CType(TimeOff.Text, Date).ToString("h:mmtt")
        Else
            TimeOffDate.Text = ""
            TimeOffTime.Text = ""
        End If

        ShowEmployee()

        FormReady = True

    End Sub

    Sub ShowEmployee()

        ' Trim only removes the outer spaces: with both names blank TechBox shows ",", and with
        ' only a first name of Ann it shows ", Ann".
        TechBox.Text = Trim(ELastName.Text + ", " + EFirstName.Text)

    End Sub

    Private Sub TimeDetailsForm_Load(sender As Object, e As EventArgs) Handles Me.Load

        CalendarActivate(Me)
        TimePickerActivate(Me)

    End Sub

    Private Sub ChooseTechBut_Click(sender As Object, e As EventArgs) Handles ChooseTechBut.Click

        DoPicklist(PickMode.PM_Employees, False, "", FormID, GetInteger(EmployeeID.Text), "", 0, False, False, False, Nothing)

    End Sub

    Private Sub TimeOnDateBut_Click(sender As Object, e As EventArgs) Handles TimeOnDateBut.Click

        CalendarSelector(Me, TimeOnDate)

    End Sub

    Private Sub TimeOffDateBut_Click(sender As Object, e As EventArgs) Handles TimeOffDateBut.Click

        CalendarSelector(Me, TimeOffDate)

    End Sub

    Private Sub TimeOnTimeBut_Click(sender As Object, e As EventArgs) Handles TimeOnTimeBut.Click

        TimePicker(Me, TimeOnTime)

    End Sub

    Private Sub TimeOffTimeBut_Click(sender As Object, e As EventArgs) Handles TimeOffTimeBut.Click

        TimePicker(Me, TimeOffTime)

    End Sub

    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click

        Me.Close()

    End Sub

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click

        If ValidID(EmployeeID.Text) = False Then
            MyMsgBox("Please select an employee.", "Automation", False, "")
            Exit Sub
        End If

        If IsDate(TimeOnDate.Text) And IsDate(TimeOnTime.Text) Then
            ' The date box goes through GetMyDateFromString and is rebuilt as "dd MMM yyyy", then
            ' the time is appended in h:mmtt, such as 9:30AM.
            TimeOn.Text = (GetDateFromMyDate(GetMyDateFromString(TimeOnDate.Text), "")).ToString("dd MMM yyyy") + " " + CType(TimeOnTime.Text, Date).ToString("h:mmtt")
        Else
            MyMsgBox("You must enter a valid time on date and time.", "Automation", False, "")
            Exit Sub
        End If

        ' Time off is optional: without it the record stays open (TimeOff Null), and the next
        ' time on/off by this employee closes it.
        If IsDate(TimeOffDate.Text) And IsDate(TimeOffTime.Text) Then
            TimeOff.Text = (GetDateFromMyDate(GetMyDateFromString(TimeOffDate.Text), "")).ToString("dd MMM yyyy") + " " + CType(TimeOffTime.Text, Date).ToString("h:mmtt")
            ' minutes between time on and time off, as TimeForm stores them
            CalcTime.Text = DateDiff(DateInterval.Minute, CType(TimeOn.Text, Date), CType(TimeOff.Text, Date)).ToString
            ' As an example, 9:00AM on and 5:30PM off on the same day gives 510; a negative result
            ' stops the save before UpdateForm, although TimeOn and TimeOff already hold the
            ' rebuilt text.
            If GetInteger(CalcTime.Text) < 0 Then
                MyMsgBox("Time off cannot be before time on.", "Automation", False, "")
                Exit Sub
            End If
        Else
            ' Either off box failing IsDate clears time off completely.
            TimeOff.Text = ""
            CalcTime.Text = "0"
        End If

        ' SaveOriginalValues and FinishForm run only after UpdateForm reports success; otherwise
        ' the form stays open.
        If UpdateForm(Me, True, False) Then
            SaveOriginalValues()
            FinishForm(Me, "", 0)
        End If

    End Sub

End Class
