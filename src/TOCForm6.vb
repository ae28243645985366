''' <summary>
''' Modal confirmation dialog that closes returning Yes only after the user ticks the confirmation
''' box.
''' </summary>
Public Class TOCForm6

    Private Sub YesBut_Click(sender As Object, e As EventArgs) Handles YesBut.Click

        If Not ConfirmCheck.Checked Then
            MyMsgBox("You have not ticked the confirmation box.", "Automation", False, "")
            Exit Sub
        End If

        ' The caller's ShowDialog receives this Yes result.
        Me.DialogResult = DialogResult.Yes
        Me.Close()
    End Sub

End Class
