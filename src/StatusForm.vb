''' <summary>
''' Progress window for long operations that shows a headline, a secondary message, and a count or
''' percentage line with a bar. StatusUpdate sets the headline and resets the other two lines.
''' StatusProgressUpdate formats the count line and drives the bar, and StatusFileProgressUpdate
''' turns byte counts into a percentage for it. Every progress update stamps LastUpdate, and the
''' timer closes the form after 60 idle seconds. A cancellable headline stops that timer and shows a
''' button that calls OperationCancel.
''' </summary>
Public Class StatusForm
    Private LastUpdate As DateTime = Date.Now
    ''' <summary>
    ''' In seconds, compared against the time since LastUpdate.
    ''' </summary>
    Private Const InactiveLifetime As Double = 60

    Private Sub StatusForm_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
    End Sub

    Public Sub StatusUpdate(ByVal what As String,
       Optional ByVal AllowCancel As Boolean = False)
        Me.Text = what
        Me.StatusLabel.Text = what
        Me.StatusLabel.Refresh()
        If AllowCancel Then
            Me.CancelBut.Visible = True
            Me.Height = 160
            ' With the timer stopped, a cancellable operation keeps the form open however long it
            ' is idle. Later calls without AllowCancel do not restart the timer.
            Me.StatusTimer.Stop()
        Else
            Me.CancelBut.Visible = False
            Me.Height = 120
        End If

        ' Zero progress blanks the count line, hides the bar and resets the idle clock.
        StatusProgressUpdate(0, 0)

        SpecialStatusUpdate("")
    End Sub
    Public Sub SpecialStatusUpdate(ByVal what As String)
        ' Relabels and repaints only when the text actually changes.
        If Me.SpecialStatusLabel.Text <> what Then
            Me.SpecialStatusLabel.Text = what
            Me.SpecialStatusLabel.Refresh()
        End If

    End Sub

    Public Sub StatusFileProgressUpdate(ByVal bytes As Long, ByVal totalbytes As Long)
        ' A zero total leaves the display untouched.
        If totalbytes = 0 Then
        Else
            ' Long division yields a Double that is rounded on assignment, e.g. 1536 of 4096 bytes
            ' gives 37.5 and shows 38.
            Dim progress As Integer = bytes / totalbytes * 100
            Dim what As String = ShowFileSize(bytes) & " of " & ShowFileSize(totalbytes)
            StatusProgressUpdate(progress, 100, what, True)
        End If
    End Sub

    Public Sub StatusProgressUpdate(ByVal progress As Integer,
       ByVal max_progress As Integer,
       Optional ByVal what As String = "records",
       Optional ByVal IsFile As Boolean = False)

        Dim ShowProgress As Boolean = False

        Dim newTxt As String
        ' Sample outputs: progress 5 with max 20 gives "5 of 20 records", or "5%" when the unit is
        ' "%". With max 0 it gives "5 records" and no bar.
        If progress = 0 Then
            newTxt = ""
        ElseIf IsFile Then
            newTxt = what & " [" & progress.ToString & "%]"
            ShowProgress = True
        Else
            newTxt = progress.ToString & " " & what
            If max_progress <> 0 Then
                newTxt = progress.ToString & " of " & max_progress.ToString & " " & what
                If what = "%" Then newTxt = progress.ToString & what
                ShowProgress = True
            End If
        End If

        ' An empty unit blanks the line even if the bar is shown.
        If what = "" Then newTxt = ""

        If RecordLabel.Text <> newTxt Then
            RecordLabel.Text = newTxt
            RecordLabel.Refresh()
        End If
        ProgBar.Visible = ShowProgress
        If ShowProgress Then
            ProgBar.Minimum = 0
            ProgBar.Maximum = max_progress
            ProgBar.Value = progress
            ' Same neighbour-and-back assignment as the splash bar. It steps down at the maximum
            ' because Value above Maximum throws.
            If progress = max_progress And progress > 0 Then
                ProgBar.Value = progress - 1
                ProgBar.Value = progress
            Else
                ProgBar.Value = progress + 1
                ProgBar.Value = progress
            End If
            ProgBar.Refresh()
        End If
        Me.Refresh()
        LastUpdate = DateTime.Now
    End Sub

    Private Sub StatusTimer_Tick(sender As System.Object, e As System.EventArgs) Handles StatusTimer.Tick
        If (DateTime.Now - LastUpdate).TotalSeconds >= InactiveLifetime Then
            Me.Close() 'close closes the form
        End If
    End Sub

    Private Sub CancelBut_Click(sender As System.Object, e As System.EventArgs) Handles CancelBut.Click
        ' The button is disabled only if OperationCancel returns True. Otherwise it stays
        ' clickable.
        If OperationCancel(True) Then
            Me.CancelBut.Enabled = False
            Me.CancelBut.Text = "Cancelling..."
        End If
    End Sub
End Class
