''' <summary>
''' Edits one message template's details. PrepMe reads the CommType and Days fields to set the
''' heading and to show or hide the auto-send controls. OK saves through UpdateForm and then closes
''' through FinishForm. The merge button opens a merge-field menu aimed at Body.
''' </summary>
Public Class MyACTemplateDetailsForm
    Inherits MyBaseFormClass

    Private Sub MyACTemplateDetailsForm_Load(sender As Object, e As EventArgs) Handles Me.Load
    End Sub

    Public Overrides Sub PrepMe()
        TheLabel.Text = "MyAutoConnect: " & MyAC_GetCommType(GetInteger(CommType.Text))

        ' Types 5, 7, 11 and 12 send a number of days before the due date, type 8 sends when the
        ' job card is created, and any other type hides AutoBox.
        Select Case GetInteger(CommType.Text)
            Case 5, 7, 11, 12
                AutoBox.Visible = True
                ' A nonzero Days ticks AutoCheck.
                If GetInteger(Days.Text) <> 0 Then
                    AutoCheck.Checked = True
                Else
                    AutoCheck.Checked = False
                End If
                Days.Visible = True
                AutoCheck.Text = "Automatically send                days before due date"

            Case 8

                AutoBox.Visible = True
                If GetInteger(Days.Text) <> 0 Then
                    AutoCheck.Checked = True
                Else
                    AutoCheck.Checked = False
                End If
                ' Days stays hidden for type 8, yet its value still sets AutoCheck.
                Days.Visible = False
                AutoCheck.Text = "Automatically send when job card is created"
            Case Else
                AutoBox.Visible = False
        End Select
    End Sub
    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        Close()
    End Sub

    Private Function RecordOK() As Boolean
        Return True
    End Function

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        ' Test record presence when required
        If RecordOK() Then
            ' Try to insert/update record
            If UpdateForm(Me, False, False) Then
                ' Tidy up and close form
                SaveOriginalValues()
                FinishForm(Me, "", 0)
            End If
        End If
    End Sub

    Private Sub AutoCheck_CheckedChanged(sender As Object, e As EventArgs) Handles AutoCheck.CheckedChanged
        If AutoCheck.Checked Then
            Days.Enabled = True
            ' Ticking with Days empty fills in 7 days.
            If Days.Text = "" Then Days.Text = "7"
        Else
            Days.Enabled = False
            ' Unticking clears Days as well as disabling it.
            Days.Text = ""
        End If
    End Sub

    Private Sub MergeFieldBut_Click(sender As Object, e As EventArgs) Handles MergeFieldBut.Click
        SetMergeBox(Body)
        ' The menu opens directly below the button.
        MyACMergeContextMenu.Show(MergeFieldBut, New Point(0, MergeFieldBut.Height))
    End Sub

End Class
