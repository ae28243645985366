' Shows one incident's details with the tasks and notes linked to it, and lets the user add notes
' or tasks, delete a task, report, print or close the incident. PrepMe turns the opener and closer
' IDs into user names, reloads the task grid and sets the editing buttons from the close date.
' MyEvent reloads the grid on task or note updates, and refreshes the form and reruns PrepMe only
' when an "Incident Update" carries this incident's ID. Closing writes ClosedDate and ClosedBy,
' then sends that same "Incident Update" message for this ID.
Imports TenTec.Windows.iGridLib
Imports Automation.Glob
Public Class IncidentDetailsForm

    Private Sub IncidentDetailsForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub

    Public Overrides Sub PrepMe()
        OpenedByWho.Text = GetUser(GetInteger(OpenedBy.Text), False)
        ClosedByWho.Text = GetUser(GetInteger(ClosedBy.Text), False)
        ShowTasks()
        ' A nonzero close date means the incident is closed, so all four editing buttons are
        ' disabled; Report, Print and OK stay enabled.
        If GetMyDateFromString(ClosedDate.Text) <> 0 Then
            CloseBut.Enabled = False
            NoteBut.Enabled = False
            TaskBut.Enabled = False
            DeleteBut.Enabled = False
        Else
            CloseBut.Enabled = True
            NoteBut.Enabled = True
            TaskBut.Enabled = True
            DeleteBut.Enabled = True
        End If
    End Sub

    Public Overrides Sub MyEvent(ByVal what As String, ByVal id As Object)
        Select Case what
            Case "Task Update", "Note Update"
                ShowTasks()
            Case "Incident Update"
                ' Both sides go through GetInteger, so messages for other incidents are ignored.
                If GetInteger(id) = GetInteger(IncidentID.Text) Then
                    RefreshForm(Me)
                    PrepMe()
                End If
        End Select
    End Sub

    Sub ShowTasks()
        Dim DT As DataTable = Nothing
        Dim SQLString As String
        ' TaskType 5 is the same type that NoteBut and TaskBut pass to DoNote and DoTask. The LEFT
        ' JOIN keeps tasks whose DoneID matches no user. Rows are ordered newest first.
        SQLString = "Select TaskID,StartDT,ItemType,Username,TaskTitle FROM (Tasks LEFT JOIN Users ON Tasks.DoneID = Users.UserID) WHERE LinkID = " & GetInteger(IncidentID.Text) & " AND TaskType = 5 ORDER BY StartDT DESC"

        TaskGrid.BeginUpdate()
        ' Column 0 holds TaskID and column 2 holds ItemType; DeleteBut and the double-click
        ' handler read them by these indexes.
        SetupGridFromArray(TaskGrid, {"_TaskID", "Date/Time", "Type", "Done by", "Item"})
        MySQLQuickQuery(SQLString, DT, False)
        PopulateGrid(TaskGrid, DT, False, PickMode.PM_Nothing, False, -1, "", -1, "", False, False)
        CleanupDT(DT)
        ' Swaps each row's numeric type code for its text from GetTaskItemType, so later reads of
        ' column 2 get text.
        For i As Integer = 0 To TaskGrid.Rows.Count - 1
            TaskGrid.CellValues(i, 2) = GetTaskItemType(GetInteger(TaskGrid.CellValues(i, 2)))
        Next
        TaskGrid.EndUpdate()
    End Sub

    Private Sub CloseBut_Click(sender As Object, e As EventArgs) Handles CloseBut.Click
        If YesNo("WARNING - Once closed, an Incident cannot be modified." & vbCrLf & vbCrLf & "Are you sure you wish to close this Incident?", "Close Incident?") Then
            ' Every open IncidentReportForm is closed, whichever incident it shows.
            Dim fList = Application.OpenForms().OfType(Of IncidentReportForm).ToList
            For Each frm In fList
                frm.Close()
            Next
            MySQLExecute("UPDATE Incidents SET ClosedDate = " & GetMyDateFromDate(Date.Now) & ", ClosedBy = " & CurrentUserID & " WHERE IncidentID = " & GetInteger(IncidentID.Text), False, "", False)
            FormMessage(0, "Incident Update", GetInteger(IncidentID.Text), 0)
        End If
    End Sub

    Private Sub DeleteBut_Click(sender As Object, e As EventArgs) Handles DeleteBut.Click
        If TaskGrid.CurRow IsNot Nothing Then
            DoDeleteTask(GetInteger(TaskGrid.CellValues(TaskGrid.CurRow.Index, 0)))
        End If
    End Sub

    Private Sub ReportBut_Click(sender As Object, e As EventArgs) Handles ReportBut.Click
        DoIncident2(GetInteger(IncidentID.Text))
    End Sub

    Private Sub NoteBut_Click(sender As Object, e As EventArgs) Handles NoteBut.Click
        DoNote(0, 5, GetInteger(IncidentID.Text), "")
    End Sub

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        Close()
    End Sub

    Private Sub PrintBut_Click(sender As Object, e As EventArgs) Handles PrintBut.Click
        Try
            DoIncidentReport(GetInteger(IncidentID.Text), False, True)
        Catch ex As Exception
            HandleException(ex, "while doing incident report", "", "PrintBut_Click")
        End Try
    End Sub

    Private Sub TaskBut_Click(sender As Object, e As EventArgs) Handles TaskBut.Click
        ' The start date is today, formatted as day/month/two-digit year, for example "05/03/24".
        DoTask(0, 5, GetInteger(IncidentID.Text), Date.Now.ToString("dd/MM/yy"), 0, "", -10)
    End Sub

    Private Sub TaskGrid_Click(sender As Object, e As EventArgs) Handles TaskGrid.Click

    End Sub
    Private Sub TaskGrid_CellDoubleClick(sender As Object, e As iGCellDoubleClickEventArgs) Handles TaskGrid.CellDoubleClick
        If TaskGrid.CurRow IsNot Nothing Then
            Dim TaskID As Integer = GetInteger(TaskGrid.CellValues(TaskGrid.CurRow.Index, 0))
            Dim ItemType As String = CStr(TaskGrid.CellValues(TaskGrid.CurRow.Index, 2))
            DoANT(TaskID, ItemType)
        End If
    End Sub
End Class
