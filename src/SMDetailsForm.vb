Public Class SMDetailsForm
    Private Sub SMDetailsForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        ' The dialog closes only when UpdateForm returns True; otherwise it stays open with the
        ' entered values. Once saved, closing does not ask about losing the changes.
        If UpdateForm(Me, False, False) Then
            SaveOriginalValues()
            Close()
        End If
    End Sub

    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        Close()
    End Sub
End Class
