''' <summary>
''' Dialog that closes on Cancel; on OK it flags whether comments were entered, then runs UpdateForm
''' and, only if that returns True, saves and finishes.
''' </summary>
Public Class OtherCommentsForm

    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        Close()
    End Sub

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        ' Whitespace-only text counts as no comments, so the flag becomes "0".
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
End Class
