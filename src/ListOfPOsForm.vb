''' <summary>
''' Lists bills, credits and purchase orders in a grid whose columns PrepMe builds, and opens the
''' record on a double-clicked row according to its type and ID.
''' </summary>
Public Class ListOfPOsForm

    Private Sub ListOfPOsForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Sub SetupPOGrid()
        Call PicklistModule.SetupGridFromArray(POGrid, {"_id", "Type", "Date", "Inv/Ref#", "Supplier", "Total"})
        ' Indices 2 and 5 are the Date and Total positions in the name array above, so reordering
        ' that array means changing these numbers.
        Call PicklistModule.GridColumnMyDate(POGrid, 2)
        Call PicklistModule.GridColumnCurrency(POGrid, 5)
    End Sub

    Public Overrides Sub PrepMe()
        'setup
        Call SetupPOGrid()

    End Sub

    Private Sub POGrid_CellDoubleClick(sender As Object, e As TenTec.Windows.iGridLib.iGCellDoubleClickEventArgs) Handles POGrid.CellDoubleClick
        If POGrid.CurRow IsNot Nothing Then
            ' Column 0 is _id and column 1 is Type, matching SetupPOGrid's order; rows that fail
            ' ValidID are ignored.
            Dim TID As Integer = GetInteger(POGrid.CellValues(POGrid.CurRow.Index, 0))
            Dim TType As String = CStr(POGrid.CellValues(POGrid.CurRow.Index, 1))
            If ValidID(TID) Then
                ' Type must exactly match one of these three strings, or nothing opens.
                If TType = "Bill" Then
                    Call DoBill(TID, 0, 0, 0, False)
                ElseIf TType = "Credit" Then
                    Call DoCredit(TID, 0, 0, 0, 0, False)
                ElseIf TType = "Purchase Order" Then
                    Call DoPurchaseOrder(TID, 0, 0, False, 0)
                End If
            End If
        End If
    End Sub

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        ' Unlike Cancel, OK does not close the form here.
        Call LastMessage(Me, DependencyID, "POReview", 0)
    End Sub

    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        Me.Close()

    End Sub

End Class
