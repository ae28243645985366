''' <summary>
''' Cancel just closes; OK derives the HaveComments flag from Comments, then saves values and
''' finishes the form only when UpdateForm returns True.
''' </summary>
Public Class PartCommentsForm
    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        Close()
    End Sub

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        ' Force a value in the HaveComments field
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
