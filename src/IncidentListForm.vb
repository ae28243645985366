''' <summary>
''' Lists every row of the Incidents table in a grid, newest opened first, and lets the user create,
''' edit or delete incidents from it. Load sets FormReady before the first RefreshIncidentGrid, so a
''' refresh requested earlier returns at once. The grid is rebuilt whenever MyEvent receives
''' "Incident Update", which DoDel itself sends after a delete. Column 0 holds the IncidentID that
''' edit and delete read back from the selected row.
''' </summary>
Public Class IncidentListForm
    Private Sub IncidentListForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        BigForm(Me)
        FormReady = True
        RefreshIncidentGrid()
    End Sub

    Public Sub RefreshIncidentGrid()
        Dim dt As DataTable = Nothing
        Dim status As String

        ' Nothing runs until the Load handler has set FormReady, so an early MyEvent cannot fill a
        ' grid that is not yet set up.
        If FormReady = False Then Exit Sub

        WaitOn()

        IncidentGrid.BeginUpdate()
        ' Rows are cleared and columns defined again on every call, so each refresh shows the
        ' table as it stands instead of adding to earlier rows.
        IncidentGrid.Rows.Clear()

        SetupGridFromArray(IncidentGrid, New String() {"_IncidentID", "Incident#", "Type", "Title", "Opened", "Opened By", "Status", "Closed", "Closed By"})

        ' Indexes 4 and 7 are the "Opened" and "Closed" entries of the header array above and must
        ' move with them.
        GridColumnMyDate(IncidentGrid, 4)
        GridColumnMyDate(IncidentGrid, 7)

        If MySQLQuickQuery("SELECT * from Incidents ORDER BY OpenedDate DESC", dt, False) Then
            For ix As Integer = 0 To dt.Rows.Count - 1
                With dt.Rows(ix)
                    status = ""
                    ' A ClosedDate above zero marks the incident closed; a ClosedDate of 0 gives
                    ' "Open".
                    If .Item("ClosedDate") > 0 Then
                        status = "Closed"
                    Else
                        status = "Open"
                    End If

                    IncidentGrid.Rows.Add()
                    Dim NewRow As Integer = IncidentGrid.Rows.Count - 1
                    IncidentGrid.CellValues(NewRow, 0) = .Item("IncidentID")
                    IncidentGrid.CellValues(NewRow, 1) = .Item("IncidentNo")
                    IncidentGrid.CellValues(NewRow, 2) = .Item("IncidentType")
                    IncidentGrid.CellValues(NewRow, 3) = .Item("IncidentTitle")
                    IncidentGrid.CellValues(NewRow, 4) = .Item("OpenedDate")
                    IncidentGrid.CellValues(NewRow, 5) = GetUser(.Item("OpenedBy"), False)
                    IncidentGrid.CellValues(NewRow, 6) = status
                    IncidentGrid.CellValues(NewRow, 7) = .Item("ClosedDate")
                    IncidentGrid.CellValues(NewRow, 8) = GetUser(.Item("ClosedBy"), False)
                End With
            Next
        End If

        ' Reached whether or not the query succeeded, before EndUpdate closes the BeginUpdate
        ' above.
        Call CleanupDT(dt)

        IncidentGrid.EndUpdate()

        WaitOff()
    End Sub

    Public Overrides Sub MyEvent(what As String, id As Object)
        Select Case what
            Case "Incident Update" : Call RefreshIncidentGrid()
        End Select
    End Sub

    Private Sub DeleteBut_Click(sender As Object, e As EventArgs) Handles DeleteBut.Click
        Call DoDel()
    End Sub

    Private Sub DoDel()
        Dim id As Integer
        If IncidentGrid.CurRow Is Nothing Then Exit Sub
        ' Needs a selected row and a pass from CheckAccess before any ID is read.
        If CheckAccess(2, -1, "Access denied." & vbCrLf & vbCrLf & "The current user does not have permission to use this function.") = False Then Exit Sub
        id = GetInteger(IncidentGrid.CellValues(IncidentGrid.CurRow.Index, 0))

        If ValidID(id) Then
            Dim msg As String = ""
            ' Tasks with TaskType 5 whose LinkID equals the incident ID count as linked; finding
            ' any adds the warning and later decides whether tasks are deleted.
            If MySQLCheckQuery("Select TaskID from Tasks WHERE TaskType = 5 AND LinkID = " & id, False) Then
                msg = "NOTE - This incident has tasks associated with it. Deleting the incident will also delete the associated tasks." & vbCrLf & vbCrLf
            End If
            If YesNo(msg & "Are you sure you want to delete Incident# " & IncidentGrid.CellValues(IncidentGrid.CurRow.Index, 1) & "  from the register?", "Delete incident?") Then
                Call MySQLExecute("DELETE FROM Incidents WHERE IncidentID = " & id, False, "", False)
                Call FormMessage(MyFormMessages.Update, "Incident Update", 0, 0)
                ' A non-empty msg means linked tasks were found, so only then are those tasks
                ' removed and "Task Update" sent.
                If msg <> "" Then
                    Call MySQLExecute("DELETE FROM Tasks WHERE TaskType = 5 AND LinkID = " & id, False, "", False)
                    Call FormMessage(MyFormMessages.Update, "Task Update", 0, 0)
                End If
            End If
        End If
    End Sub

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        Call Me.Close()
    End Sub

    Private Sub EditBut_Click(sender As Object, e As EventArgs) Handles EditBut.Click
        Call DoEdit()
    End Sub

    Private Sub DoEdit()
        If IncidentGrid.CurRow Is Nothing Then Exit Sub
        Call DoIncident(GetInteger(IncidentGrid.CellValues(IncidentGrid.CurRow.Index, 0)))
    End Sub

    Private Sub IncidentGrid_Click(sender As Object, e As EventArgs) Handles IncidentGrid.Click

    End Sub

    Private Sub IncidentGrid_CellDoubleClick(sender As Object, e As TenTec.Windows.iGridLib.iGCellDoubleClickEventArgs) Handles IncidentGrid.CellDoubleClick
        Call DoEdit()
    End Sub

    Private Sub NewBut_Click(sender As Object, e As EventArgs) Handles NewBut.Click
        ' Zero is passed as the ID here, whereas edit passes the selected row's IncidentID.
        Call DoIncident2(0)
    End Sub
End Class
