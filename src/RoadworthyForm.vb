''' <summary>
''' Lists audits newest first in a grid and opens one for work: New passes 0 to DoAudit, while Edit
''' or a double-click passes the AuditID read from column 0 of the current row. The grid is reloaded
''' when the form loads and whenever MyEvent receives "Audit Update"; OK closes the form.
''' </summary>
Public Class RoadworthyForm

    Private Sub RoadworthyForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        RefreshAuditGrid()

    End Sub

    Private Sub NewBut_Click(sender As Object, e As EventArgs) Handles NewBut.Click

        DoAudit(0)

    End Sub

    Private Sub RefreshAuditGrid()
        Dim dt As DataTable = Nothing

        ' The AuditID descending key breaks ties between audits with the same date, so their order
        ' is stable with the higher AuditID first.
        MySQLQuickQuery("Select AuditID,AuditDate,Audited,Auditor FROM Audits ORDER BY AuditDate DESC,AuditID DESC", dt, False)

        SetupGridFromArray(AuditGrid, {"_AuditID", "Date", "Company", "Auditor"})
        PopulateGrid(AuditGrid, dt, False, PickMode.PM_Nothing, False, -1, "", -1, "", False, False)

        CleanupDT(dt)
    End Sub

    Public Overrides Sub MyEvent(what As String, id As Object)
        Select Case what

            Case "Audit Update"
                RefreshAuditGrid()

        End Select
    End Sub


    Private Sub DoEdit()
        ' With no current row there is no ID to read, so nothing opens.
        If AuditGrid.CurRow Is Nothing Then Exit Sub
        DoAudit(GetInteger(AuditGrid.CellValues(AuditGrid.CurRow.Index, 0)))
    End Sub


    Private Sub AuditGrid_Click(sender As Object, e As EventArgs) Handles AuditGrid.Click

    End Sub

    Private Sub AuditGrid_CellDoubleClick(sender As Object, e As TenTec.Windows.iGridLib.iGCellDoubleClickEventArgs) Handles AuditGrid.CellDoubleClick
        DoEdit()

    End Sub

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        Close()

    End Sub

    Private Sub EditBut_Click(sender As Object, e As EventArgs) Handles EditBut.Click
        DoEdit()

    End Sub

End Class
