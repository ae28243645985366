''' <summary>
''' Dialog for editing one service reminder. OK runs CheckSR, which checks the kilometre, months,
''' odometer and date fields in that order and stops with a message at the first bad one. Only when
''' every check passes does SetSR send the values to the ServiceRemindersForm found through
''' DependencyID, after which the dialog closes. Cancel closes without sending anything.
''' </summary>
Public Class ServiceReminderForm
    ''' <summary>
    ''' OrigRow and ServiceID are passed to SetReminder unchanged; this form only reads them.
    ''' </summary>
    Public OrigRow As Integer
    Public ServiceID As Integer

    Private Sub ServiceReminderForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CalendarActivate(Me)
    End Sub

    Private Sub DateBut_Click(sender As Object, e As EventArgs) Handles DateBut.Click
        CalendarSelector(Me, Dte)
    End Sub

    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        Close()
    End Sub

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        If CheckSR() Then
            SetSR()
            Close()
        End If
    End Sub

    Private Sub SetSR()
        ' When the form found is not a ServiceRemindersForm, nothing is sent, but OKBut_Click
        ' still closes the dialog.
        Dim f As Form = GetFormRefFromID(DependencyID)
        If TypeOf f Is ServiceRemindersForm Then
            CType(f, ServiceRemindersForm).SetReminder(OrigRow, ServiceID, Service.Text, GetInteger(Kms.Text), GetInteger(Odo.Text), GetInteger(Mts.Text), GetMyDateFromString(Dte.Text))
        End If
    End Sub

    Private Function CheckSR() As Boolean
        ' Or evaluates both sides, so GetInteger also runs on non-numeric text. "-5" passes
        ' IsNumeric but fails the negative test, while "abc" fails IsNumeric.
        If Not IsNumeric(Kms.Text) Or GetInteger(Kms.Text) < 0 Then
            MyMsgBox("Invalid Kilometer value.", "Automation", False, "")
            CheckSR = False
            Exit Function
        End If
        If Not IsNumeric(Mts.Text) Or GetInteger(Mts.Text) < 0 Then
            MyMsgBox("Invalid Months value.", "Automation", False, "")
            CheckSR = False
            Exit Function
        End If
        If Not IsNumeric(Odo.Text) Or GetInteger(Odo.Text) < 0 Then
            MyMsgBox("Invalid Odometer value.", "Automation", False, "")
            CheckSR = False
            Exit Function
        End If
        ' Any text IsDate accepts passes here, with no range limit.
        If Not IsDate(Dte.Text) Then
            MyMsgBox("Invalid date.", "Automation", False, "")
            CheckSR = False
            Exit Function
        End If

        CheckSR = True

    End Function

End Class
