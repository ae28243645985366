''' <summary>
''' Turns an order request's list of parts into stock lines on a new purchase order. A caller fills
''' the grid with SetupOrderGrid then AddGridItem. OK creates the order for the job and preferred
''' supplier, copies the ticked rows and the notes across, and removes those rows. The request is
''' deleted once no rows remain.
''' </summary>
Public Class OrderRequestForm
    ''' <summary>
    ''' Identifies the internal message deleted on cancel, or once every row has been ordered.
    ''' </summary>
    Public IMID As Integer


    Private Sub OrderRequestForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub

    Public Sub SetupOrderGrid()
        SetupGridFromArray(OrderGrid, {"_PartID", "Item", "Description", "Allocated", "^"})
    End Sub

    Public Sub AddGridItem(PartID As Integer, PartNumber As String, Part As String, Qty As Double)
        Dim NewRow As TenTec.Windows.iGridLib.iGRow = OrderGrid.Rows.Add()
        NewRow.Cells(0).Value = PartID
        NewRow.Cells(1).Value = PartNumber
        NewRow.Cells(2).Value = Part
        NewRow.Cells(3).Value = Qty
        ' New rows start ticked, so each added part is ordered unless the user unticks it.
        SetCheck(OrderGrid, NewRow.Index, 4, True)
    End Sub

    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        ' The form closes whether or not the user agrees to delete the request.
        If YesNo("Do you want to delete this order request?", "Delete order request?") Then DeleteInternalMessage(IMID)
        Me.Close()
    End Sub

    Private Sub OrderGrid_CellClick(sender As Object, e As TenTec.Windows.iGridLib.iGCellClickEventArgs) Handles OrderGrid.CellClick
        Grid_CheckClick(OrderGrid, e.RowIndex, e.ColIndex)
    End Sub

    Private Sub OrderGrid_CellDoubleClick(sender As Object, e As TenTec.Windows.iGridLib.iGCellDoubleClickEventArgs) Handles OrderGrid.CellDoubleClick
        If OrderGrid.CurRow IsNot Nothing Then
            DoPartDetails(GetInteger(OrderGrid.CellValues(OrderGrid.CurRow.Index, 0)), "")
        End If
    End Sub

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        DoOK()
    End Sub

    Private Sub DoOK()
        Dim JID As Integer = GetInteger(JobID.Text)
        Dim SID As Integer = GetInteger(PrefSupplierID.Text)

        ' If the returned form is not a POForm, nothing is copied and this form stays open.
        Dim NewForm As Form = GetFormRefFromID(DoPurchaseOrder(0, JID, 0, False, SID))
        If TypeOf NewForm Is POForm Then
            Dim PO As POForm = CType(NewForm, POForm)

            For i As Integer = 0 To OrderGrid.Rows.Count - 1
                If OrderGrid.CellValues(i, OrderGrid.Cols.Count - 1) = True Then
                    Dim PartID As Integer = GetInteger(OrderGrid.CellValues(i, 0))
                    ' Quantity is read from the column just before the tick column, so the tick
                    ' column must stay last.
                    Dim Qty As Double = GetDouble(OrderGrid.CellValues(i, OrderGrid.Cols.Count - 2))
                    PO.AddStockRequired(PartID, Qty)
                End If
            Next

            ' Rows are removed from the end backwards so that a removal does not shift rows not
            ' yet visited.
            For i As Integer = OrderGrid.Rows.Count - 1 To 0 Step -1
                If OrderGrid.CellValues(i, OrderGrid.Cols.Count - 1) = True Then OrderGrid.Rows.RemoveAt(i)
            Next


            If PO.Comments.Text <> "" Then PO.Comments.Text &= vbCrLf
            PO.Comments.Text &= Notes.Text
            PO.POFigures()

            ' Unticked rows stay for a later order, and the request survives until none are left.
            If OrderGrid.Rows.Count = 0 Then
                DeleteInternalMessage(IMID)
                Me.Close()
            End If
        End If
    End Sub
End Class
