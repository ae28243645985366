Public Class PopupForm
    Public TaskID As Integer
    Public TaskType As Integer
    Public ItemType As Integer      'can be task or next action


    Private Sub PopupForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'called by other forms of code to remind you of something
        'populate the snooze again in combo
        LoadRemindCombo(SnoozeCombo, False)
        ' Preselecting the first entry keeps SelectedIndex off -1 when Snooze is clicked; an empty
        ' combo makes this line throw.
        SnoozeCombo.SelectedIndex = 0
    End Sub

    Private Sub DismissBut_Click(sender As Object, e As EventArgs) Handles DismissBut.Click
        Me.Close()
        DismissTask(TaskID)
    End Sub

    Private Sub DetailsBut_Click(sender As Object, e As EventArgs) Handles DetailsBut.Click
        Me.Close()
        DoANT(TaskID, ItemType)
    End Sub

    Private Sub SnoozeBut_Click(sender As Object, e As EventArgs) Handles SnoozeBut.Click

        Dim NewSnooze As Integer
        Dim NewSnoozeDT As DateTime


        ' Every combo item must be a MyComboItem or this cast fails.
        NewSnooze = CType(SnoozeCombo.Items(SnoozeCombo.SelectedIndex), MyComboItem).IntValue
        NewSnoozeDT = GetRemindDT(NewSnooze, Date.Now, False)

        ' The format string adds the single quotes itself, so the time goes into the SQL as a
        ' quoted datetime literal.
        MySQLExecute("UPDATE Tasks SET Snooze = " & NewSnooze & ", SnoozeDT = " & NewSnoozeDT.ToString("\'yyyy-MM-dd HH:mm:ss\'") & " WHERE TaskID = " & TaskID, False, "", False)

        Me.Close()

    End Sub

    ''' <summary>
    ''' Activated fires each time the popup regains focus, so it beeps every time.
    ''' </summary>
    Private Sub PopupForm_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        'popups can be 'activated when the focus changes to them' or 'loaded'
        Beep()

    End Sub

End Class
