' Dialog whose OK button commits edits through UpdateForm, records the original values, then calls
' FinishForm, while Cancel just closes it and a separate button opens a calendar picker for
' JoinedDate.
Partial Public Class FundDetailsForm

    Private Sub FundDetailsForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        CalendarActivate(Me)
    End Sub

    Public Overrides Sub MyEvent(what As String, id As Object)

    End Sub



    Public Overrides Sub PrepMe()
    End Sub

    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        Me.Close()
    End Sub

    Private Sub JoinedDateBut_Click(sender As Object, e As EventArgs) Handles JoinedDateBut.Click
        CalendarSelector(Me, JoinedDate)
    End Sub

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        ' Returns early when UpdateForm reports False, so neither SaveOriginalValues nor
        ' FinishForm runs and the form stays open.
        If Not UpdateForm(Me, False, False) Then Exit Sub
        SaveOriginalValues()
        FinishForm(Me, "", 0)
    End Sub
End Class
