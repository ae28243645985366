''' <summary>
''' Closes the dialog with a Yes result only once the confirmation box is ticked; otherwise it warns
''' and stays open.
''' </summary>
Public Class ConfirmForm

    Private Sub YesBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles YesBut.Click

        If Not ConfirmCheck.Checked Then
            MyMsgBox("You have not ticked the confirmation box.", "Automation", False, "")
            Exit Sub
        End If
        ' A caller using ShowDialog reads this Yes result after Close.
        Me.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.Close()

    End Sub
End Class
