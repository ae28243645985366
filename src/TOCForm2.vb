''' <summary>
''' Closes with DialogResult.Yes only after ConfirmCheck is ticked; clicking Yes with it unticked
''' shows a warning and leaves the form open.
''' </summary>
Public Class TOCForm2
    Private Sub YesBut_Click(sender As Object, e As EventArgs) Handles YesBut.Click
        If ConfirmCheck.Checked = False Then
            MyMsgBox("You have not ticked the confirmation box.", "Automation", False, "")
            Exit Sub
        End If
        DialogResult = DialogResult.Yes
        Close()
    End Sub
End Class
