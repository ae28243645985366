''' <summary>
''' Form for composing an SMS: each text change recounts the characters and 160-character messages
''' and shows a merge note when the text contains "&lt;!--", while OK validates the title and
''' message, then runs UpdateForm, SaveOriginalValues and FinishForm in that order, stopping at the
''' first failure.
''' </summary>
Public Class SMSDetailsForm
    Private Sub SMSDetailsForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub

    Private Sub MessageChanged()
        Dim n = Len(Message.Text)
        ' Rounds up to whole 160-character messages; for example, 160 characters gives
        ' Int(159/160)+1 = 1, 161 gives 2, and empty text gives Int(-1/160)+1 = 0.
        Dim m As Integer = CInt(Int((n - 1) / 160) + 1)
        CharLabel.Text = "Characters: " & n & "   Messages: " & m
        MergeNote.Visible = InStr(1, Message.Text, "<!--", CompareMethod.Text) <> 0
    End Sub

    Private Sub Message_TextChanged(sender As Object, e As EventArgs) Handles Message.TextChanged
        MessageChanged()
    End Sub

    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        Me.Close()
    End Sub
    Private Function RecordOK() As Boolean
        ' The title is checked first, so only the first empty field is reported and focused.
        If Title.Text = "" Then
            MyMsgBox("Please enter a title for this SMS.", "Automation", False, "")
            MyControlFocus(Title)
            Return False
        End If
        If Message.Text = "" Then
            MyMsgBox("Please enter the content of this SMS.", "Automation", False, "")
            MyControlFocus(Message)
            Return False
        End If
        Return True
    End Function

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        ' AndAlso skips UpdateForm when validation fails, and the original values are saved only
        ' after UpdateForm returns True.
        If RecordOK() AndAlso UpdateForm(Me, False, False) Then
            SaveOriginalValues()
            FinishForm(Me, "", 0)
        End If

    End Sub

    Private Sub MergeFieldBut_Click(sender As Object, e As EventArgs) Handles MergeFieldBut.Click
        SetMergeBox(Message)
        ' Point (0, Height) relative to the button opens the menu just below its left edge.
        MyACMergeContextMenu.Show(MergeFieldBut, New Drawing.Point(0, MergeFieldBut.Height))
    End Sub

    Private Sub SpellCheckBut_Click(sender As Object, e As EventArgs) Handles SpellCheckBut.Click
        DoSpellCheck(Message)
    End Sub
End Class
