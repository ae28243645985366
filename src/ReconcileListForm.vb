' Lists account reconciliations in a grid, filtered by date range and optionally by one account,
' and opens, creates or deletes the selected one. A one-second form timer rebuilds the filter and
' requeries only when its text has changed, while date and reconciliation events refresh directly.
' The Mode field remembers which account picklist was opened last, so the "Account" event either
' fills the account filter or starts a new reconciliation.
Imports TenTec.Windows.iGridLib

Public Class ReconcileListForm

    ''' <summary>
    ''' Filter from the last CalcRecWhere call, compared as text to detect changes.
    ''' </summary>
    Private WhereClause As String = ""
    ''' <summary>
    ''' Zero until a picklist is opened; 1 means choosing the filter account, 2 means choosing the
    ''' account for a new reconciliation.
    ''' </summary>
    Private Mode As Integer

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        Me.Close()
    End Sub

    Public Overrides Sub DoFormTimer()
        ' CalcRecWhere returns True only when the filter text differs, so polling does not requery
        ' an unchanged grid.
        If CalcRecWhere() Then
            RefreshRecGrid()
        End If
    End Sub

    Public Overrides Sub MyEvent(what As String, id As Object)
        Select Case what
            Case "StartDate", "EndDate", "DateRangeChange"
                MyDateUpdate(Me)
                RefreshRecGrid()
            Case "Reconciliation Update"
                RefreshRecGrid()
            Case "Account"
                ' Mode is not reset here, so any later Account event is handled by the last mode
                ' set.
                If Mode = 1 Then
                    Dim Ar As Integer = GetInteger(id)
                    AccountID.Text = Ar.ToString
                    Account.Text = GetAccount(Ar, False)
                End If
                If Mode = 2 Then DoNewReconcile(GetInteger(id))
        End Select
    End Sub

    Private Sub ReconcileListForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Keeps RefreshRecGrid a no-op while controls are being set up.
        FormReady = False
        MyDateComboLoad(Me, False, "")
        BigForm(Me)

        SetupRecGrid()

        FormReady = True
        RefreshRecGrid()
        BeginFormTimer(1000)
    End Sub

    Private Function CalcRecWhere() As Boolean
        Dim RecWhereClause As String = ""

        ' The join condition is always added, so the clause is never empty and the first call
        ' always differs from the initial "".
        AddWhereClause(RecWhereClause, "Reconciles.AccountID = Accounts.AccountID")
        If RestrictAccount.Checked And ValidID(AccountID.Text) Then AddWhereClause(RecWhereClause, "Reconciles.AccountID = " & GetInteger(AccountID.Text))

        Dim Sd As Integer = GetMyDateFromString(StartDate.Text)
        Dim Ed As Integer = GetMyDateFromString(EndDate.Text)

        ' A non-positive parsed date leaves that side of the range open.
        If Sd > 0 Then AddWhereClause(RecWhereClause, "ReconcileDate >= " & Sd)
        If Ed > 0 Then AddWhereClause(RecWhereClause, "ReconcileDate <= " & Ed)

        ' do the change

        If WhereClause <> RecWhereClause Then
            WhereClause = RecWhereClause
            Return True
        Else
            Return False
        End If

    End Function

    Private Sub SetupRecGrid()
        ' Column 0 carries ReconcileID, which DoEdit and DoDelete read through Cells(0).
        Dim cols() As String = {"_ReconcileID", "Date", "Status", "Statement #", "Account", "Opening", "Closing"}
        SetupGridFromArray(RecGrid, cols)
    End Sub

    Public Sub RefreshRecGrid()
        ' Static keeps the flag between calls, and it is cleared after the Try, so a caught
        ' exception cannot leave it stuck.
        Static MyBusy As Boolean

        If Not FormReady Then Return
        If MyBusy Then Return
        MyBusy = True                   ' be reentrant

        Try
            RefreshRecGrid_()
        Catch ex As Exception
            If FormReady Then DisplayException(ex, "while refreshing grid", "", "RefreshRecGrid")
        End Try

        MyBusy = False
    End Sub

    Private Sub RefreshRecGrid_()
        If Not FormReady Then Return

        Dim DT As DataTable = Nothing

        ' Recomputes WhereClause so the query uses the current filter even when called outside the
        ' timer; the change flag is not needed here.
        CalcRecWhere()

        WaitOn()

        RecGrid.BeginUpdate()

        Try
            ' Newest reconciliation date first, with higher IDs first on the same date.
            MySQLQuickQuery("Select ReconcileID,ReconcileDate,IF(OnHold,'On hold','Complete'),StatementNo,FullAccount,OBal,CBal FROM Reconciles,Accounts" & WhereClause & " ORDER BY ReconcileDate DESC,ReconcileID DESC", DT, False)
            PopulateGrid(RecGrid, DT, False, PickMode.PM_Nothing, False, -1, "", -1, "", False, False)
            CleanupDT(DT)
        Finally
            ' Runs even if the query throws, and the exception then reaches RefreshRecGrid's
            ' handler.
            RecGrid.EndUpdate()

            WaitOff()
        End Try

    End Sub


    Private Sub SelectAccountBut_Click(sender As Object, e As EventArgs) Handles SelectAccountBut.Click
        Mode = 1
        ' Offers only bank and credit card accounts with the current filter account preselected;
        ' the choice is handled by MyEvent under Mode 1.
        DoPicklist(PickMode.PM_Accounts, False, "(AccountType = 'Bank' OR AccountType = 'Credit Card')", FormID, GetInteger(AccountID.Text), "", 0, False, False, False, Nothing)
    End Sub

    Private Sub EditBut_Click(sender As Object, e As EventArgs) Handles EditBut.Click
        DoEdit()
    End Sub

    Private Sub NewBut_Click(sender As Object, e As EventArgs) Handles NewBut.Click
        DoNew()
    End Sub

    Private Sub DeleteBut_Click(sender As Object, e As EventArgs) Handles DeleteBut.Click
        DoDelete()
    End Sub

    Private Sub DoEdit()
        ' Does nothing when no row is selected.
        If RecGrid.CurRow Is Nothing Then Return
        ShowOldReconcile(GetInteger(RecGrid.CurRow.Cells(0).Value))
    End Sub

    Private Sub DoNew()
        Mode = 2
        DoPicklist(PickMode.PM_Accounts, False, "(AccountType = 'Bank' OR AccountType = 'Credit Card')", FormID, 0, "", 0, False, False, False, Nothing)
    End Sub

    Private Sub DoDelete()
        If RecGrid.CurRow Is Nothing Then Return
        DoDeleteReconcile(GetInteger(RecGrid.CurRow.Cells(0).Value), True)
    End Sub


    Private Sub RecGrid_Click(sender As Object, e As EventArgs) Handles RecGrid.Click

    End Sub

    Private Sub RecGrid_CellDoubleClick(sender As Object, e As iGCellDoubleClickEventArgs) Handles RecGrid.CellDoubleClick
        DoEdit()
    End Sub

    Private Sub RecGrid_CellClick(sender As Object, e As iGCellClickEventArgs) Handles RecGrid.CellClick

    End Sub

End Class
