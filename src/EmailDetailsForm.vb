''' <summary>
''' Collects an email's title and message text. OK validates that neither is blank, then calls
''' UpdateForm, SaveOriginalValues and FinishForm in that order, stopping at the first failed check.
''' Cancel closes without saving, and the merge-field and spell-check buttons act on the Message
''' box.
''' </summary>
Public Class EmailDetailsForm
    Private Sub EmailDetailsForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        Me.Close()
    End Sub

    Private Sub MergeFieldBut_Click(sender As Object, e As EventArgs) Handles MergeFieldBut.Click
        SetMergeBox(Me.Message)
        ' The point is relative to the button, so a Y of its height opens the menu just below its
        ' bottom-left corner.
        MyACMergeContextMenu.Show(Me.MergeFieldBut, New Point(0, Me.MergeFieldBut.Height))
    End Sub

    Private Sub SpellCheckBut_Click(sender As Object, e As EventArgs) Handles SpellCheckBut.Click
        DoSpellCheck(Me.Message)
    End Sub

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        If Not FormOK() Then Exit Sub

        If Not UpdateForm(Me, False, False) Then Exit Sub
        SaveOriginalValues()

        FinishForm(Me, "", 0)
    End Sub

    Private Function FormOK() As Boolean

        If Trim(Title.Text) = "" Then
            MyMsgBox("Please enter a title for this email.", "Automation", False, "")
            MyControlFocus(Title)
            FormOK = False

        ElseIf Trim(Message.Text) = "" Then
            MyMsgBox("Please enter the content of this email.", "Automation", False, "")
            MyControlFocus(Message)
            FormOK = False

        Else
            FormOK = True
        End If

    End Function
End Class
