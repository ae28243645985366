' Lists deposits in a grid, newest first, filtered by the form's start and end dates, with the
' amounts summed in the footer. Load builds the date controls and grid while FormReady is false,
' then refreshes once. MyEvent reloads the grid after date or deposit changes. The buttons and
' double-click edit, create or delete using the deposit ID held in column 0.
Imports TenTec.Windows.iGridLib

Public Class DepositListForm

    Private Sub DepositListForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' While FormReady is false, RefreshDepositGrid does nothing, so no query runs before the
        ' grid columns exist.
        FormReady = False
        MyDateComboLoad(Me, True, "")
        BigForm(Me)
        SetupDepositGrid()
        FormReady = True
        RefreshDepositGrid()
    End Sub

    Public Overrides Sub MyEvent(what As String, id As Object)
        Select Case what
            Case "StartDate", "EndDate"
                MyDateUpdate(Me)
                RefreshDepositGrid()
            Case "DateRangeChange"
                RefreshDepositGrid()
            Case "Deposit Update"
                RefreshDepositGrid()
        End Select

    End Sub

    Public Sub SetupDepositGrid()
        ' Column order matches the SELECT list: index 0 gets DepositID for edit and delete, and
        ' index 4 gets the amount summed in the footer.
        SetupGridFromArray(DepositGrid, {"_DepositID", "Date", "Account", "Memo", "Total"})
    End Sub


    Public Sub RefreshDepositGrid()
        If FormReady Then
            Dim dt As DataTable = Nothing
            Dim sql As String = ""
            Dim iStartDate As Integer = GetMyDateFromString(StartDate.Text)
            Dim iEndDate As Integer = GetMyDateFromString(EndDate.Text) ' use 0 or <0 to turn off
            ' Each positive date adds one inclusive bound. With both dates set, only deposits
            ' between them are kept; with neither, every deposit is listed.
            If iStartDate > 0 Then AddWhereClause(sql, "DepositDate >= " & iStartDate)
            If iEndDate > 0 Then AddWhereClause(sql, "DepositDate <= " & iEndDate)
            ' The LEFT JOIN keeps deposits that have no matching account. Sorting on DepositID
            ' orders deposits that share a date.
            MySQLQuickQuery("select DepositID,DepositDate,FullAccount,DepositMemo,DepositAmount FROM Deposits LEFT JOIN Accounts ON Deposits.AccountID = Accounts.AccountID" & sql & " ORDER BY DepositDate DESC,Deposits.DepositID DESC", dt, False)
            PopulateGrid(DepositGrid, dt, False, PickMode.PM_Nothing, False, -1, "", -1, "", False, False)
            CleanupDT(dt)
            DepositGrid.Footer.Cells(0, 4).AggregateFunction = TenTec.Windows.iGridLib.iGAggregateFunction.Sum
        End If
    End Sub


    Private Sub EditBut_Click(sender As Object, e As EventArgs) Handles EditBut.Click
        DoEditDeposit()
    End Sub

    Private Sub DoEditDeposit()
        If DepositGrid.CurRow IsNot Nothing Then
            DoDeposit(CInt(DepositGrid.CurRow.Cells(0).Value))
        End If
    End Sub

    Private Sub DepositGrid_Click(sender As Object, e As EventArgs) Handles DepositGrid.Click

    End Sub

    Private Sub DepositGrid_CellDoubleClick(sender As Object, e As TenTec.Windows.iGridLib.iGCellDoubleClickEventArgs) Handles DepositGrid.CellDoubleClick
        DoEditDeposit()
    End Sub

    Private Sub NewBut_Click(sender As Object, e As EventArgs) Handles NewBut.Click
        ' Passes 0 rather than an existing DepositID.
        DoDeposit(0)
    End Sub

    Private Sub DeleteBut_Click(sender As Object, e As EventArgs) Handles DeleteBut.Click
        ' The grid reloads only when DoDeleteDeposit returns True.
        If DepositGrid.CurRow IsNot Nothing AndAlso DoDeleteDeposit(CInt(DepositGrid.CurRow.Cells(0).Value)) Then RefreshDepositGrid()
    End Sub

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        Close()
    End Sub
End Class
