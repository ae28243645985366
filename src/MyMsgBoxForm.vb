''' <summary>
''' A small message form: OK closes it, a timer tick tries once to email the title and both text
''' boxes as an error report and shows the outcome in ErrorLabel, and the Details button enlarges
''' the window to reveal ExtraBox under a shortened MainBox.
''' </summary>
Public Class MyMsgBoxForm

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        'just close, no need to do anything more
        Me.Close()
    End Sub

    Private Sub MyMsgBoxForm_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub

    Private Sub ErrorTimer_Tick(sender As Object, e As EventArgs) Handles ErrorTimer.Tick
        'try sending an error report
        ErrorLabel.Visible = True
        Try
            ' The timer is disabled first, so the report is attempted once even when sending is
            ' slow or fails.
            ErrorTimer.Enabled = False
            ErrorLabel.Text = "Sending error report..."
            ' Repaints now so the status text shows before the send call blocks the UI thread.
            Me.Refresh()

            Dim result As String
            result = EmailModule.MySendEmail("support@vendor.example", "support@vendor.example", _
                                        "V4 error report", TitleLabel.Text & vbCrLf & vbCrLf & MainBox.Text _
                                        & vbCrLf & vbCrLf & ExtraBox.Text, "", "", True, False, "", "", Nothing)
            ' MySendEmail signals success with an empty string; any other text is treated as the
            ' failure reason.
            If result = "" Then
                ErrorLabel.Text = "Error report sent."
            Else
                ErrorLabel.Text = "Error report failed: " & result
            End If
        Catch ex As Exception
            ' Only the first 50 characters are kept, so a long exception message stays short in
            ' the label.
            ErrorLabel.Text = Strings.Left(ex.Message, 50)
        End Try
        Me.Refresh()
    End Sub

    Private Sub DetailsBut_Click(sender As Object, e As EventArgs) Handles DetailsBut.Click
        DetailsBut.Visible = False
        Dim AmountToEnlarge As Integer = 300
        ' The window grows 300 pixels each way and moves up and left by 150, so it expands evenly
        ' around its old position.
        Me.SetBounds(Me.Left - AmountToEnlarge \ 2, Me.Top - AmountToEnlarge \ 2, Me.Width + AmountToEnlarge, Me.Height + AmountToEnlarge)
        MainBox.Height = MainBox.Height - AmountToEnlarge
        ' ExtraBox sits 10 pixels under the shortened MainBox and takes the 300 pixels given up by
        ' MainBox.
        ExtraBox.Top = MainBox.Top + MainBox.Height + 10
        ExtraBox.Height = AmountToEnlarge
        ExtraBox.Visible = True
    End Sub
End Class
