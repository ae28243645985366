' Lists non-hidden equipment with its supplier, service dates and whether a service task exists,
' and lets the user add, edit or delete items. RefreshEquipGrid rebuilds the grid on load and
' whenever MyEvent receives "Equipment Update". Edit and delete read the EquipmentID from column 0
' of the current row, and delete broadcasts updates through FormMessage.
Imports TenTec.Windows.iGridLib

Public Class EquipListForm
    Public Sub RefreshEquipGrid()
        Dim dt As DataTable = Nothing

        ' Load sets FormReady before its first refresh, so any refresh that runs earlier does
        ' nothing.
        If FormReady = False Then Exit Sub
        WaitOn()
        EquipGrid.BeginUpdate()
        EquipGrid.Rows.Clear()
        SetupGridFromArray(EquipGrid, New String() {"_EquipmentID", "Equipment", "Frequency", "Last Service", "Next Service", "Provider", "Phone", "Task"})
        ' The LEFT JOIN keeps equipment that has no matching supplier in the list.
        If MySQLQuickQuery("SELECT * from Equipment LEFT JOIN Suppliers ON Equipment.SupplierID = Suppliers.SupplierID" &
                          " WHERE Equipment.Hidden = False ORDER BY Equipment", dt, False) = True Then
            For Each dr As DataRow In dt.Rows
                Dim HasTask As String = ""
                ' Each row runs one extra query, and Task shows "Yes" when any ItemType 3,
                ' TaskType 3 task links to this item.
                If MySQLCheckQuery("Select TaskID FROM Tasks WHERE LinkID = " & dr!EquipmentID & " AND ItemType = 3 AND TaskType = 3", False) = True Then HasTask = "Yes"
                EquipGrid.Rows.Add()
                With EquipGrid
                    ' The new row is the last one, so with 3 rows RI is 2.
                    Dim RI As Integer = .Rows.Count() - 1
                    .CellValues(RI, 0) = dr!EquipmentID
                    .CellValues(RI, 1) = dr!Equipment
                    .CellValues(RI, 2) = GetFrequency(dr!Frequency)
                    .CellValues(RI, 3) = GetDateStringFromMyDate(dr!LastServiceDate)
                    .CellValues(RI, 4) = GetDateStringFromMyDate(dr!NextServiceDate)
                    .CellValues(RI, 5) = dr!FullSupplier
                    .CellValues(RI, 6) = dr!Phone
                    .CellValues(RI, 7) = HasTask
                End With
            Next
        End If
        ' This runs even when the query fails and dt may still be Nothing.
        CleanupDT(dt)
        EquipGrid.EndUpdate()
        WaitOff()
    End Sub
    Public Overrides Sub MyEvent(what As String, id As Object)
        Select Case what
            Case "Equipment Update"
                RefreshEquipGrid()
            Case Else
        End Select
    End Sub

    Private Sub EquipListForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        BigForm(Me)
        FormReady = True
        RefreshEquipGrid()
    End Sub
    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        Me.Close()
    End Sub

    Private Sub NewBut_Click(sender As Object, e As EventArgs) Handles NewBut.Click
        ' An ID of 0 opens DoEquipment for a new item.
        DoEquipment(0, "")
    End Sub
    Private Sub DoEdit()
        If EquipGrid.CurRow Is Nothing Then Exit Sub
        DoEquipment(EquipGrid.CellValues(EquipGrid.CurRow.Index, 0), "")
    End Sub
    Private Sub EquipGrid_Click(sender As Object, e As EventArgs) Handles EquipGrid.Click

    End Sub

    Private Sub EquipGrid_CellDoubleClick(sender As Object, e As TenTec.Windows.iGridLib.iGCellDoubleClickEventArgs) Handles EquipGrid.CellDoubleClick
        DoEdit()
    End Sub

    Private Sub EditBut_Click(sender As Object, e As EventArgs) Handles EditBut.Click
        DoEdit()
    End Sub

    Private Sub DeleteBut_Click(sender As Object, e As EventArgs) Handles DeleteBut.Click
        If EquipGrid.CurRow Is Nothing Then Exit Sub
        Dim EquipID As Integer = EquipGrid.CellValues(EquipGrid.CurRow.Index, 0)
        Dim EquipName As String = EquipGrid.CellValues(EquipGrid.CurRow.Index, 1)
        Dim Msg As String = ""
        ' The task check runs before the prompt so the warning can be shown in it.
        If MySQLCheckQuery("Select TaskID from Tasks WHERE ItemType = 3 and TaskType = 3 AND LinkID = " & EquipID, False) Then
            Msg = "NOTE - This item has tasks associated with it. Deleting the item will also delete the associated tasks." & vbCrLf & vbCrLf
        End If
        If YesNo(Msg & "Are you sure you want to delete " & EquipName & "  from the register?", "Delete item?") = False Then Exit Sub
        MySQLExecute("DELETE FROM Equipment WHERE EquipmentID = " & EquipID, False, "", False)
        FormMessage(0, "Equipment Update", 0, 0)
        ' Linked tasks are deleted only when the earlier check found some, which is when Msg is
        ' not empty.
        If Msg <> "" Then
            MySQLExecute("DELETE FROM Tasks WHERE ItemType = 3 and TaskType = 3 AND LinkID = " & EquipID, False, "", False)
            FormMessage(0, "Task Update", 0, 0)
        End If
    End Sub
End Class
