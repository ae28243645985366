' Shows the Log table's SAFF entries in a grid, newest first, and opens the selected entry as a
' report on double-click or the report button. Loading the form and a "SAFF Update" event both
' rebuild the grid, and the first column carries the LogID used to open the report.
Imports System.Data.SQLite
Imports Syncfusion.Windows
Imports TenTec.Windows.iGridLib

Public Class SAFFForm

    Private Sub SAFFForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        RefreshSAFFgrid()
    End Sub

    Private Sub ShowSAFFReport()
        Dim iRow As Integer
        ' With no current row there is nothing to open, so it returns quietly.
        If SAFFGrid.CurRow Is Nothing Then Exit Sub
        iRow = SAFFGrid.CurRow.Index
        ' Column 0 holds LogID, the first field of the query.
        DoLogReport(CInt(SAFFGrid.CellValues(iRow, 0)))
    End Sub

    Public Sub RefreshSAFFgrid()
        Dim SAFFDT As DataTable = Nothing
        ' LogID descending breaks ties between entries with the same date.
        Dim SQLSAFF As String = "Select LogID,LogDate,LogDetails FROM Log WHERE LogType = 'SAFF' ORDER BY LogDate DESC,LogID DESC"

        ' Paired with EndUpdate below, so the grid redraws once after filling and resizing rows.
        SAFFGrid.BeginUpdate()
        MySQLQuickQuery(SQLSAFF, SAFFDT, False)
        SetupGridFromArray(SAFFGrid, {"_LogID", "Date", "Details"})

        PopulateGrid(SAFFGrid, SAFFDT, False, PicklistModule.PickMode.PM_Nothing, False, -1, "", -1, "", False, False)
        CleanupDT(SAFFDT)
        Dim iRow As Integer
        For iRow = 0 To SAFFGrid.Rows.Count - 1
            SAFFGrid.Rows(iRow).Height = 60
        Next
        SAFFGrid.EndUpdate()
    End Sub

    Public Overrides Sub MyEvent(what As String, id As Object)
        Select Case what

            ' Any other event name is ignored.
            Case "SAFF Update"
                RefreshSAFFgrid()

        End Select
    End Sub

    Private Sub NewBut_Click(sender As Object, e As EventArgs) Handles NewBut.Click
        DoReport("SAFF", 1)
    End Sub

    Private Sub SAFFGrid_Click(sender As Object, e As EventArgs) Handles SAFFGrid.Click

    End Sub

    Private Sub SAFFGrid_CellDoubleClick(sender As Object, e As iGCellDoubleClickEventArgs) Handles SAFFGrid.CellDoubleClick
        ShowSAFFReport()
    End Sub

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        Me.Close()
    End Sub

    Private Sub ReportBut_Click(sender As Object, e As EventArgs) Handles ReportBut.Click
        ShowSAFFReport()
    End Sub

End Class
