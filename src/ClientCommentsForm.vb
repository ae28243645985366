' OK flags in HaveComments whether Comments holds text, then updates, saves and finishes the form.
Partial Public Class ClientCommentsForm

    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        Me.Close()
    End Sub

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        ' Trimming makes whitespace-only comments set the flag to "0".
        If Trim(Comments.Text) <> "" Then
            HaveComments.Text = "1"
        Else
            HaveComments.Text = "0"
        End If
        If Not UpdateForm(Me, False, False) Then Exit Sub
        SaveOriginalValues()
        FinishForm(Me, "", 0)
    End Sub
End Class
