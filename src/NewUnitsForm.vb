' Shows a grid of parts with their old and new quantities and a final check column, and writes the
' user's choices back to the purchase order form that opened it. PrepMe builds the grid columns.
' Cell clicks toggle the check column through Grid_CheckClick. OK pushes the choices to the POForm
' and then closes the form.
Imports TenTec.Windows.iGridLib

Public Class NewUnitsForm

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        DoOK()

        Me.Close()
    End Sub

    Private Sub DoOK()
        ' Nothing is written unless the dependency form is a POForm; in every other case OK only
        ' closes this form.
        If ValidID(DependencyID) Then
            Dim F As MyBaseFormClass = GetFormRefFromID(DependencyID)
            If TypeOf F Is POForm Then
                Dim FRef As POForm = CType(F, POForm)
                For I As Integer = 0 To ResultsGrid.Rows.Count - 1
                    Dim PartID As Integer = GetInteger(ResultsGrid.CellValues(I, 0))
                    ' The last column is the check column, so for each unchecked row the part's
                    ' new units are set to 0 on the POForm.
                    If Not CBool(ResultsGrid.CellValues(I, ResultsGrid.Cols.Count - 1)) Then
                        FRef.SetNewUnits(PartID, 0)
                    End If
                Next
            End If
        End If
    End Sub

    Public Overrides Sub PrepMe()

        SetupResultsGrid()

    End Sub

    Public Sub SetupResultsGrid()
        Dim C As String() = {"_PartID", "Partnumber", "Part", "Old Quantity", "Purchase Units", "New Quantity", "^"}

        SetupGridFromArray(ResultsGrid, C)
    End Sub

    Private Sub ResultsGrid_Click(sender As Object, e As EventArgs) Handles ResultsGrid.Click

    End Sub

    Private Sub ResultsGrid_CellClick(sender As Object, e As iGCellClickEventArgs) Handles ResultsGrid.CellClick
        Grid_CheckClick(ResultsGrid, e.RowIndex, e.ColIndex)
    End Sub
End Class
