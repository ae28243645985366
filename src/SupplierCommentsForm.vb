''' <summary>
''' Cancel closes the form; OK sets HaveComments to "1" or "0" by whether Comments has non-blank
''' text, then stops unless UpdateForm returns True, else calls SaveOriginalValues and FinishForm.
''' </summary>
Public Class SupplierCommentsForm

    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        Close()
    End Sub

    Private Sub OKBut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OKBut.Click
        If Trim(Comments.Text) <> "" Then HaveComments.Text = "1" Else HaveComments.Text = "0"
        If Not UpdateForm(Me, False, False) Then Exit Sub
        SaveOriginalValues()
        FinishForm(Me, "", 0)
    End Sub

End Class
