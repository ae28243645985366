' A confirmation dialog that inserts the site contact into its checkbox text on load and only
' closes with a Yes result once that box is ticked.
Imports System.Windows.Forms

Imports Automation.Glob.GlobModule

Public Class STPDecForm

    Private Sub STPDecForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim ConfirmCheckText As String

        ConfirmCheckText = ConfirmCheck.Text
        ' The placeholder is matched case-insensitively, so "[Site Contact]" is replaced too.
        ConfirmCheckText = Replace(ConfirmCheckText, "[site contact]", SiteContact, , , vbTextCompare)
        ConfirmCheck.Text = ConfirmCheckText

    End Sub

    Private Sub YesBut_Click(sender As Object, e As EventArgs) Handles YesBut.Click

        If ConfirmCheck.Checked = False Then
            MyMsgBox("You have not ticked the confirmation box.", "Automation", False, "")
            ' The form stays open so the user can tick the box and press Yes again.
            Exit Sub
        End If

        ' A caller using ShowDialog reads this Yes as the user's confirmation.
        DialogResult = DialogResult.Yes
        Me.Close()

    End Sub

End Class
