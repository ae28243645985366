''' <summary>
''' Edits a booking comment with mutually exclusive Close and Hold options. PrepMe sets the
''' checkboxes from the SpecialFlag text and puts the caret in Comments. OK writes the HaveComments
''' and SpecialFlag texts, then saves through FormUtilModule.
''' </summary>
Public Class BookingCommentsForm
    Inherits MyBaseFormClass

    Private Sub BookingCommentsForm_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub

    Private Sub CloseCheck_CheckedChanged(sender As Object, e As EventArgs) Handles CloseCheck.CheckedChanged
        ' Clearing HoldCheck fires its handler, which does nothing because HoldCheck is then
        ' unchecked.
        If CloseCheck.Checked Then HoldCheck.Checked = False
    End Sub

    Private Sub HoldCheck_CheckedChanged(sender As Object, e As EventArgs) Handles HoldCheck.CheckedChanged
        If HoldCheck.Checked Then CloseCheck.Checked = False
    End Sub

    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        Me.Close()
    End Sub

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click

        ' Whitespace-only text counts as no comment.
        If Trim(Comments.Text) <> "" Then
            HaveComments.Text = "1"
        Else
            HaveComments.Text = "0"
        End If

        ' Stays "0" when neither box is checked.
        SpecialFlag.Text = "0"
        If CloseCheck.Checked Then
            SpecialFlag.Text = "1"
        ElseIf HoldCheck.Checked Then
            SpecialFlag.Text = "2"
        End If

        ' SaveOriginalValues and FinishForm run only when UpdateForm returns True.
        If FormUtilModule.UpdateForm(Me, False, True) Then
            SaveOriginalValues()
            FormUtilModule.FinishForm(Me, "", 0)
        End If

    End Sub

    Public Overrides Sub PrepMe()
        ' Any flag other than 1 or 2 leaves both boxes unchecked.
        CloseCheck.Checked = GetInteger(SpecialFlag.Text) = 1
        HoldCheck.Checked = GetInteger(SpecialFlag.Text) = 2
        Comments.SelectionStart = Comments.Text.Length
        MyControlFocus(Comments)
    End Sub

End Class
