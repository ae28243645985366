''' <summary>
''' Edits the MyAC value of every service that is not hidden. On load, a grid is filled from the
''' Services table, and cell clicks go to Grid_CheckClick. OK writes every row's value back in one
''' batched execute and closes the form. Cancel closes the form without saving.
''' </summary>
Public Class MyACServicesForm
    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        Call Me.Close()
    End Sub

    Private Sub LoadServices()
        Dim theDT As DataTable = Nothing

        ServicesGrid.Rows.Clear()
        ' SaveServices reads ServiceID from column 0 and MyAC from the last column, so this column
        ' order must match the SELECT list.
        Call SetupGridFromArray(ServicesGrid, {"_ServiceID", "Code", "Service", "^"})
        If MySQLQuickQuery("Select ServiceID,Code,Service,MyAC FROM Services WHERE Hidden = 0 ORDER BY Service", theDT, False) Then
            Call PopulateGrid(ServicesGrid, theDT, False, PickMode.PM_Nothing, False, -1, "", -1, "", False, False)
        End If
        ' Runs whether or not the query succeeded, so theDT is cleaned up on both paths.
        Call CleanupDT(theDT)
    End Sub

    Private Sub SaveServices()
        Dim theSQL As String = ""

        For r = 0 To ServicesGrid.Rows.Count - 1
            ' Every row gets an UPDATE, changed or not, and each statement is added to the batch
            ' in theSQL.
            Call AddToBatchSQL("UPDATE Services SET MyAC = " & ServicesGrid.CellValues(r, ServicesGrid.Cols.Count - 1) & " WHERE ServiceID = " & GetInteger(ServicesGrid.CellValues(r, 0)), theSQL, False, False)
        Next

        ' An empty grid leaves theSQL empty, so no execute is attempted.
        If theSQL <> "" Then
            Call MySQLExecute(theSQL, False, "MyAC Services", False)
        End If
    End Sub

    Private Sub MyACServicesForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call LoadServices()
    End Sub

    Private Sub ServicesGrid_CellClick(sender As Object, e As TenTec.Windows.iGridLib.iGCellClickEventArgs) Handles ServicesGrid.CellClick
        Call Grid_CheckClick(ServicesGrid, e.RowIndex, e.ColIndex)
    End Sub

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        Call SaveServices()
        Call Me.Close()
    End Sub
End Class
