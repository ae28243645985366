''' <summary>
''' Lets the user pick which accounts belong in the TechCost table, using a grid with one tick box
''' per account. PrepMe builds the grid columns first and then loads one row for each matching
''' account, ticking those that already have a TechCost row. OK rewrites the whole table from the
''' ticked rows and closes the form, while Cancel closes it without saving. Column 0 holds the
''' account ID that saving reads back, and column CheckCol holds the tick.
''' </summary>
Public Class TechCostForm
    ''' <summary>
    ''' Index of the tick column, which is the fourth entry ("^") in SetupTCGrid's header array.
    ''' Loading, saving and click handling all depend on it staying in line with that array.
    ''' </summary>
    Const CheckCol = 3

    Private Sub TechCostForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

    End Sub

    Private Sub CancelBut_Click() Handles CancelBut.Click
        Me.Close()
    End Sub

    Private Sub SaveTechCost()
        Dim SQL As String = ""

        ' The table is emptied first and then refilled with only the ticked accounts, so unticking
        ' a row removes that account. Every statement goes into one batch that runs at the end.
        AddToBatchSQL("DELETE FROM TechCost", SQL, False, False)

        For I = 0 To TCGrid.Rows.Count - 1
            Dim AccountID = GetInteger(TCGrid.CellValues(I, 0))
            If TCGrid.CellValues(I, CheckCol) = True Then
                AddToBatchSQL("INSERT INTO TechCost (AccountID) VALUES (" & AccountID & ")", SQL, False, False)
            End If
        Next

        ' Nothing is written until the whole batch is built, so the delete and the inserts run
        ' together here.
        MySQLExecute(SQL, False, "Save tech cost", False)
    End Sub

    Private Sub LoadTechCost()
        Dim DT As DataTable = Nothing

        TCGrid.Rows.Clear()

        ' The LEFT JOIN leaves TechCostID empty for accounts not yet in TechCost, and the tick for
        ' each row is set from that.
        If MySQLQuickQuery("Select Accounts.AccountID,Accounts.SubOfID,Account,AccountType,TechCostID FROM (Accounts INNER JOIN AccountTypes ON Accounts.AccountTypeID = AccountTypes.AccountTypeID) LEFT JOIN TechCost ON Accounts.AccountID = TechCost.AccountID WHERE (Accounts.AccountTypeID = 9 OR Accounts.AccountTypeID = 10 OR Accounts.AccountTypeID = 12) AND (Account NOT LIKE '%wages%' AND Account NOT LIKE '%super%') ORDER BY FullAccount", DT, False) Then
            For I = 0 To DT.Rows.Count - 1
                Dim DR As DataRow = DT.Rows(I)

                Dim Row = TCGrid.Rows.Add

                Row.Cells(0).Value = DR("AccountID")
                Row.Cells(1).Value = DR("Account")
                ' The indent only changes the shown label, because saving reads the ID from column
                ' 0.
                If ValidID(DR("SubOfID")) Then
                    Row.Cells(1).Value = "      - " & DR("Account")
                End If
                Row.Cells(2).Value = DR("AccountType")
                SetCheck(TCGrid, Row.Index, CheckCol, ValidID(DR("TechCostID")))
            Next
        End If
    End Sub

    Private Sub SetupTCGrid()
        SetupGridFromArray(TCGrid, {"_AccountID", "Account", "Account Type", "^"})

        ' The three info columns are read-only, so only the tick column can be changed.
        TCGrid.Cols(0).CellStyle.ReadOnly = True
        TCGrid.Cols(1).CellStyle.ReadOnly = True
        TCGrid.Cols(2).CellStyle.ReadOnly = True
    End Sub

    Public Overrides Sub PrepMe()

        ' The columns must exist before LoadTechCost adds rows.
        SetupTCGrid()
        LoadTechCost()
    End Sub

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        SaveTechCost()
        Me.Close()
    End Sub

    Private Sub TCGrid_Click(sender As Object, e As EventArgs) Handles TCGrid.Click

    End Sub

    Private Sub TCGrid_CellClick(sender As Object, e As TenTec.Windows.iGridLib.iGCellClickEventArgs) Handles TCGrid.CellClick
        Grid_CheckClick(TCGrid, e.RowIndex, e.ColIndex)
    End Sub

End Class
