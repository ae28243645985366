''' <summary>
''' Sets up a grid whose first column, _POID, supplies the ID that DoEdit hands to DoPurchaseOrder
''' when a row is double-clicked.
''' </summary>
Public Class SmallGridForm
    Private Sub SmallGridForm_Load(sander As Object, e As EventArgs) Handles MyBase.Load
        SetupSelectGrid()
    End Sub
    Private Sub SetupSelectGrid()
        SetupGridFromArray(SelectGrid, {"_POID", "Date", "Reference", "Supplier", "Job", "Client/Company", "Total"})
    End Sub
    Private Sub DoEdit()
        ' With no current row, a double-click does nothing.
        If SelectGrid.CurRow IsNot Nothing Then
            ' Index 0 is the _POID column from SetupSelectGrid, so reordering that array breaks
            ' this lookup.
            Dim Poid As Integer = CInt(SelectGrid.CellValues(SelectGrid.CurRow.Index, 0))
            If ValidID(Poid) Then
                DoPurchaseOrder(Poid, 0, 0, False, 0)
            End If
        End If
    End Sub

    Private Sub SelectGrid_CellDoubleClick(sender As Object, e As TenTec.Windows.iGridLib.iGCellDoubleClickEventArgs) Handles SelectGrid.CellDoubleClick
        DoEdit()
    End Sub
End Class
