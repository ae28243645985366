''' <summary>
''' Collects loan comments. OK sets HaveComments to 1 for non-blank text and 0 otherwise, then saves
''' and finishes only when UpdateForm returns True. Cancel just closes.
''' </summary>
Public Class LoanCommentsForm

    Private Sub LoanCommentsForm_Load(sender As Object, e As EventArgs) Handles Me.Load
    End Sub

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        If Trim(Comments.Text) <> "" Then
            HaveComments.Text = "1"
        Else
            HaveComments.Text = "0"
        End If

        If UpdateForm(Me, False, False) Then
            SaveOriginalValues()
            FinishForm(Me, "", 0)
        End If
    End Sub

    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        Me.Close()
    End Sub

End Class
