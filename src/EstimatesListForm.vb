''' <summary>
''' Picks an estimate: OK reads the ID from column 0 of EstGrid's current row and passes it to
''' HandleEstimateChoice before closing, while Cancel closes without a choice.
''' </summary>
Public Class EstimatesListForm
  Public ClientID As Integer
  Public VehicleID As Integer

  Private Sub EstimatesListForm_Load(sender As Object, e As EventArgs) _
    Handles MyBase.Load

  End Sub
  Private Sub CancelBut_Click(sender As Object, e As EventArgs) _
    Handles CancelBut.Click

    Me.Close()
  End Sub
  Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
    Dim RowIndex As Integer
    Dim ID As Integer

    ' With no current row or an ID that fails ValidID, the form stays open.
    If EstGrid.CurRow Is Nothing Then Return
    RowIndex = EstGrid.CurRow.Index
    ID = GetInteger(EstGrid.CellValues(RowIndex, 0))
    If Not ValidID(ID) Then Return

    HandleEstimateChoice(ID)
    Me.Close()
  End Sub
End Class
