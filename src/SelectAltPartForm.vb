' Dialog that lets the user pick an alternative part from a grid and passes its ID to the job card
' form found through DependencyID; OK and double-click both accept, while Cancel closes without
' reporting anything.
Imports TenTec.Windows.iGridLib

Public Class SelectAltPartForm

    Public Sub SetupPartGrid()
        ' Column 0 holds the part ID that DoOK reads back, so it must stay first.
        SetupGridFromArray(PartGrid, New String() {"_PartID", "Part Number", "Part", "Available", "Location"})
    End Sub

    Private Sub PartGrid_CellDoubleClick(ByVal sender As Object, ByVal e As TenTec.Windows.iGridLib.iGCellDoubleClickEventArgs) Handles PartGrid.CellDoubleClick
        DoOK()
    End Sub

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        DoOK()
    End Sub

    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        Me.Close()
    End Sub


    Private Sub DoOK()
        ' With no current row nothing happens and the dialog stays open.
        If Not PartGrid.CurRow Is Nothing Then
            Dim selectedPartID As Integer = CInt(PartGrid.CellValues(PartGrid.CurRow.Index, 0))
            Dim pform As MyBaseFormClass
            pform = GetFormRefFromID(DependencyID)
            ' Any other form type gets no part ID, but the dialog still closes.
            If TypeOf pform Is JobCardForm Then
                Dim jobform As JobCardForm = CType(pform, JobCardForm)
                jobform.SetAltPart(selectedPartID)
            End If
            Me.Close()
        End If
    End Sub

End Class
