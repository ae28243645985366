''' <summary>
''' Dialog where OK flags whether comment text exists, then saves and finishes; Cancel just closes.
''' </summary>
Public Class ServiceCommentsForm

    Private Sub CancelBut_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CancelBut.Click
        Me.Close()
    End Sub

    Private Sub OKBut_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OKBut.Click
        ' Whitespace-only text counts as no comments, giving "0".
        If Trim(Comments.Text) <> "" Then
            HaveComments.Text = "1"
        Else
            HaveComments.Text = "0"
        End If
        ' Original values are recorded and the form finished only when UpdateForm returns True.
        If UpdateForm(Me, False, False) = True Then
            SaveOriginalValues()
            FinishForm(Me, "", 0)
        End If
    End Sub

End Class
