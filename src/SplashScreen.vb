''' <summary>
''' Startup window that shows a status message above a progress bar it paints itself, plus version
''' text built from the executable. On load the bar is placed over the status label and given a
''' starting maximum of 35. Callers then report each startup step through StatusUpdate with a step
''' number. The maximum grows whenever a step number exceeds it. A click closes the window only
''' after a caller has set ClickClose.
''' </summary>
Public NotInheritable Class SplashScreen
    ''' <summary>
    ''' Clicks are ignored until a caller sets this to True.
    ''' </summary>
    Public ClickClose As Boolean = False
    Public MyProgressBar As New CustomProgressBar

    Private Sub SplashScreen_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' The bar sits in the 15 pixels just above the status label and matches its width.
        Me.MyProgressBar.Location = New Point(Me.StatusLabel.Left, Me.StatusLabel.Top - 15)
        Me.MyProgressBar.Size = New Size(Me.StatusLabel.Width, 15)
        Me.MyProgressBar.Maximum = 35

        Me.Controls.Add(Me.MyProgressBar)

        'SHOW VERSION
        Dim exeName As String = System.Windows.Forms.Application.ExecutablePath
        Dim fInfo As New IO.FileInfo(exeName)
        ' The executable's last write time is shown as the build date, formatted
        ' day/month/two-digit year.
        Dim createdTime As DateTime = fInfo.LastWriteTime()
        VersionLabel.Text = "Version " & Application.ProductVersion & " [" & createdTime.ToString("d/M/yy") & "]" & Chr(13) & Chr(10) & "© Sollatia Asia Pacific Pty Ltd 2016"
    End Sub

    Public Sub StatusUpdate(ByVal what As String, ByVal CurrentStep As Integer)
        Me.StatusLabel.Text = what
        Me.StatusLabel.Refresh()
        ' A step number beyond the maximum raises the maximum instead of failing.
        If Me.MyProgressBar.Maximum < CurrentStep Then
            Me.MyProgressBar.Maximum = CurrentStep
        End If

        Me.MyProgressBar.Value = CurrentStep

        ' Value cannot exceed Maximum, so at the final step the bar drops one below and comes
        ' back. Otherwise it goes one above and comes back. Either way the last assignment is
        ' CurrentStep.
        If CurrentStep = Me.MyProgressBar.Maximum And CurrentStep > 0 Then
            Me.MyProgressBar.Value = CurrentStep - 1
            Me.MyProgressBar.Value = CurrentStep
        Else
            Me.MyProgressBar.Value = CurrentStep + 1
            Me.MyProgressBar.Value = CurrentStep
        End If

        Me.MyProgressBar.Refresh()
    End Sub

    Private Sub SplashScreen_Click(sender As System.Object, e As System.EventArgs) Handles Me.Click
        If ClickClose Then Me.Close()
    End Sub

    Public Class CustomProgressBar
        Inherits ProgressBar

        Public Sub New()
            MyBase.New()
            Me.SetStyle(ControlStyles.UserPaint, True)
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            ' The filled width is proportional to Value/Maximum, e.g. a 200-pixel-wide bar at step
            ' 7 of 35 fills 40 pixels.
            Dim prgBarWidth As Integer = Me.Width * (CSng(Me.Value) / CSng(Me.Maximum))
            Dim rect As Rectangle = New Rectangle(0, 0, prgBarWidth, Me.Height)
            e.Graphics.Clear(Me.BackColor)
            Using vBrush As New System.Drawing.SolidBrush(Color.Purple)
                e.Graphics.FillRectangle(vBrush, rect)
            End Using
            ControlPaint.DrawBorder3D(e.Graphics, Me.ClientRectangle, Border3DStyle.Sunken)
        End Sub
    End Class

End Class
