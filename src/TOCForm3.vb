''' <summary>
''' Yes returns DialogResult.Yes and closes only once ConfirmCheck is ticked; otherwise a warning
''' message appears and the dialog stays open.
''' </summary>
Public Class TOCForm3
    Private Sub YesBut_Click(sender As Object, e As EventArgs) Handles YesBut.Click
        If ConfirmCheck.Checked = False Then
            MyMsgBox("You have not ticked the confirmation box.", "Automation", False, "")
            Exit Sub
        End If
        DialogResult = DialogResult.Yes
        Close()
    End Sub
End Class
