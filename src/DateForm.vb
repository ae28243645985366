''' <summary>
''' Lets the user choose one date, either typed into DateBox or picked through the calendar selector
''' that ChangeDateBut opens. OK rejects an empty box, and also text that GetMyDateFromString
''' returns as 0. Otherwise it passes the date to SetChosenDate and closes. Cancel closes without
''' storing anything.
''' </summary>
Public Class DateForm

    Private Sub DateForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CalendarActivate(Me)
    End Sub

    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        Me.Close()
    End Sub

    Private Sub ChangeDateBut_Click(sender As Object, e As EventArgs) Handles ChangeDateBut.Click
        CalendarSelector(Me, DateBox)
    End Sub

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click

        If (DateBox.Text = "") Then
            MyMsgBox("You have not entered a date.", "Automation", False, "")
            Exit Sub
        End If

        Dim ChosenDate As Integer = GetMyDateFromString(DateBox.Text)
        If (ChosenDate = 0) Then
            MyMsgBox("Invalid date.", "Automation", False, "")
            Exit Sub
        End If

        SetChosenDate(ChosenDate)

        Me.Close()

    End Sub

End Class
