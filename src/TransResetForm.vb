''' <summary>
''' Wipes transaction data from the database and rebuilds stock and opening figures according to the
''' form's check boxes. OKBut_Click asks for confirmation, then raises CurrentlyResetting around
''' DoTransactionReset, so ExtraCancelReason refuses any close request during the run.
''' DoTransactionReset sends a fixed list of DELETE and UPDATE statements through MySQLExecute, sums
''' their returned counts and advances a status window after each stage. Ticked option boxes add
''' cleanup of extra tables. When stock is retained, OpeningBalance can post the remaining inventory
''' value as a new journal entry. The summed count ends up in TotalAffected.
''' </summary>
Public Class TransResetForm
    Inherits MyBaseFormClass

    ''' <summary>
    ''' Written only at the end of a completed reset, so it stays 0 when the form is closed with
    ''' Cancel.
    ''' </summary>
    Public TotalAffected As Integer = 0
    ''' <summary>
    ''' True only while OKBut_Click is inside DoTransactionReset; both close paths check it through
    ''' ExtraCancelReason.
    ''' </summary>
    Private CurrentlyResetting As Boolean

    ''' <summary>
    ''' Returns True to veto a close, after telling the user why.
    ''' </summary>
    Public Overrides Function ExtraCancelReason() As Boolean
        'Can't close while still resetting

        If CurrentlyResetting Then
            MyMsgBox("Please wait for the transaction reset to complete.", "Automation", False, "")
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub TransResetForm_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub

    ''' <summary>
    ''' Runs synchronously on the calling thread: first the core deletes, then the balance resets,
    ''' then the ticked extras, then the Parts adjustments, and finally Clocks. Each step adds its
    ''' row count to Affected.
    ''' </summary>
    Private Sub DoTransactionReset()
        Dim Affected As Integer = 0
        Dim ExtraTables As New List(Of String)
        Dim SQL As String
        Dim Stage As Integer = 0
        Dim DT As DataTable = Nothing
        ' Baseline progress budget; each ticked extra option adds one more stage to it.
        Dim TotalStages As Integer = 30
        Dim StatusWin As StatusForm

        ' Needs eleven check boxes named OptionCheck0 to OptionCheck10 somewhere in the control
        ' tree. Find searches child containers as well. Each box's Text is used later as the
        ' Select Case key, so captions must match those cases exactly.
        For n As Integer = 0 To 10
            Dim Check As CheckBox = CType(Controls.Find("OptionCheck" & n, True).FirstOrDefault(), CheckBox)
            If Check.Checked Then
                ExtraTables.Add(Check.Text)
            End If
        Next
        ' For example, three ticked options give a total of 33.
        TotalStages += ExtraTables.Count

        WaitOn()
        StatusWin = CreateStatus("Resetting transactions...")

        SQL = "DELETE FROM Transactions"
        Affected += MySQLExecute(SQL, False, "", False)
        Stage += 1
        StatusProgressUpdate(StatusWin, Stage, TotalStages, " stages", False)

        SQL = "DELETE FROM JEs"
        Affected += MySQLExecute(SQL, False, "", False)
        Stage += 1
        StatusProgressUpdate(StatusWin, Stage, TotalStages, " stages", False)

        ' Jobs does not advance Stage. When JobNumberCheck is ticked, the AUTO_INCREMENT reset
        ' runs right after the table is emptied, so new job IDs start again at 1; its row count is
        ' not added.
        SQL = "DELETE FROM Jobs"
        Affected += MySQLExecute(SQL, False, "", False)
        If JobNumberCheck.Checked Then
            SQL = "ALTER TABLE Jobs AUTO_INCREMENT = 1"
            MySQLExecute(SQL, False, "", False)
        End If

        SQL = "DELETE FROM JobPics"
        Affected += MySQLExecute(SQL, False, "", False)
        Stage += 1
        StatusProgressUpdate(StatusWin, Stage, TotalStages, " stages", False)

        SQL = "DELETE FROM JobItems"
        Affected += MySQLExecute(SQL, False, "", False)
        SQL = "DELETE FROM JobItemText"
        Affected += MySQLExecute(SQL, False, "", False)
        Stage += 1
        StatusProgressUpdate(StatusWin, Stage, TotalStages, " stages", False)

        SQL = "DELETE FROM LabourAllocations"
        Affected += MySQLExecute(SQL, False, "", False)
        Stage += 1
        StatusProgressUpdate(StatusWin, Stage, TotalStages, " stages", False)

        SQL = "DELETE FROM Adjustments"
        Affected += MySQLExecute(SQL, False, "", False)
        Stage += 1
        StatusProgressUpdate(StatusWin, Stage, TotalStages, " stages", False)

        SQL = "DELETE FROM BBF"
        Affected += MySQLExecute(SQL, False, "", False)
        Stage += 1
        StatusProgressUpdate(StatusWin, Stage, TotalStages, " stages", False)

        SQL = "DELETE FROM Payments"
        Affected += MySQLExecute(SQL, False, "", False)
        Stage += 1
        StatusProgressUpdate(StatusWin, Stage, TotalStages, " stages", False)

        SQL = "DELETE FROM PayAlloc"
        Affected += MySQLExecute(SQL, False, "", False)
        Stage += 1
        StatusProgressUpdate(StatusWin, Stage, TotalStages, " stages", False)

        ' Only payroll items with a non-negative PaymentID are removed; rows with negative IDs
        ' survive.
        SQL = "DELETE FROM PayrollItems WHERE PaymentID >= 0"
        Affected += MySQLExecute(SQL, False, "", False)
        Stage += 1
        StatusProgressUpdate(StatusWin, Stage, TotalStages, " stages", False)

        SQL = "DELETE FROM POs"
        Affected += MySQLExecute(SQL, False, "", False)
        Stage += 1
        StatusProgressUpdate(StatusWin, Stage, TotalStages, " stages", False)

        SQL = "DELETE FROM POItems"
        Affected += MySQLExecute(SQL, False, "", False)
        Stage += 1
        StatusProgressUpdate(StatusWin, Stage, TotalStages, " stages", False)

        SQL = "DELETE FROM Deposits"
        Affected += MySQLExecute(SQL, False, "", False)
        Stage += 1
        StatusProgressUpdate(StatusWin, Stage, TotalStages, " stages", False)

        SQL = "DELETE FROM Entries"
        Affected += MySQLExecute(SQL, False, "", False)
        Stage += 1
        StatusProgressUpdate(StatusWin, Stage, TotalStages, " stages", False)

        SQL = "DELETE FROM StockTakes"
        Affected += MySQLExecute(SQL, False, "", False)
        Stage += 1
        StatusProgressUpdate(StatusWin, Stage, TotalStages, " stages", False)

        SQL = "DELETE FROM STInventory"
        Affected += MySQLExecute(SQL, False, "", False)
        Stage += 1
        StatusProgressUpdate(StatusWin, Stage, TotalStages, " stages", False)

        SQL = "DELETE FROM Reconciles"
        Affected += MySQLExecute(SQL, False, "", False)
        Stage += 1
        StatusProgressUpdate(StatusWin, Stage, TotalStages, " stages", False)

        SQL = "DELETE FROM ReconcileItems"
        Affected += MySQLExecute(SQL, False, "", False)
        Stage += 1
        StatusProgressUpdate(StatusWin, Stage, TotalStages, " stages", False)

        ' Balances are zeroed only after their underlying entries have been deleted, so stored
        ' totals agree with the now-empty ledger.
        SQL = "UPDATE Accounts SET CurrentBalance = 0, CurrentCashBalance = 0"
        Affected += MySQLExecute(SQL, False, "", False)
        Stage += 1
        StatusProgressUpdate(StatusWin, Stage, TotalStages, " stages", False)

        SQL = "UPDATE Suppliers SET CurrentBalance = 0, CurrentCashBalance = 0"
        Affected += MySQLExecute(SQL, False, "", False)
        Stage += 1
        StatusProgressUpdate(StatusWin, Stage, TotalStages, " stages", False)

        SQL = "UPDATE Clients SET CurrentBalance = 0, CurrentCashBalance = 0"
        Affected += MySQLExecute(SQL, False, "", False)
        Stage += 1
        StatusProgressUpdate(StatusWin, Stage, TotalStages, " stages", False)

        ' Most extras delete only rows with System = 0 and Hidden = 1. "Part comments" instead
        ' blanks comments on every part, "SMS log" empties the whole table, and "Non-chargeables"
        ' keeps rows with NCID of 0 or less. A caption with no matching case leaves SQL empty, so
        ' nothing runs and Stage does not move.
        For Each TableName As String In ExtraTables
            SQL = ""
            Select Case TableName
                Case "Clients"
                    SQL = "DELETE FROM Clients WHERE System = 0 AND Hidden = 1"
                Case "Vehicles"
                    SQL = "DELETE FROM Vehicles WHERE System = 0 AND Loan = 0 AND Hidden = 1"
                Case "Services"
                    SQL = "DELETE FROM Services WHERE System = 0 AND Hidden = 1"
                Case "Parts"
                    SQL = "DELETE FROM Parts WHERE System = 0 AND Hidden = 1"
                Case "Suppliers"
                    SQL = "DELETE FROM Suppliers WHERE System = 0 AND Hidden = 1"
                Case "Accounts"
                    SQL = "DELETE FROM Accounts WHERE System = 0 AND Hidden = 1"
                Case "Loan cars"
                    SQL = "DELETE FROM Vehicles WHERE System = 0 AND Loan = 1 AND Hidden = 1"
                Case "Part comments"
                    SQL = "UPDATE Parts SET Comments = '', HaveComments = 0"
                Case "Employees"
                    SQL = "DELETE FROM Employees WHERE System = 0 AND Hidden = 1"
                Case "SMS log"
                    SQL = "DELETE FROM SMSLog"
                Case "Non-chargeables"
                    SQL = "DELETE FROM NCs WHERE NCID > 0"
            End Select
            If SQL <> "" Then
                Affected += MySQLExecute(SQL, False, "", False)
                Stage += 1
                StatusProgressUpdate(StatusWin, Stage, TotalStages, " stages", False)
            End If
        Next

        ' Without RetainCheck, every part loses its quantity, value and order figures.
        If Not RetainCheck.Checked Then
            SQL = "UPDATE Parts SET Quantity = 0, TotalValue = 0, OnOrder = 0, Needed = 0"
            Affected += MySQLExecute(SQL, False, "", False)
            Stage += 1
            StatusProgressUpdate(StatusWin, Stage, TotalStages, " stages", False)
        Else
            ' Retaining stock keeps Quantity and TotalValue only for the Inventory and Buy-In
            ' types; every other type is zeroed.
            SQL = "UPDATE Parts SET Quantity = 0, TotalValue = 0, OnOrder = 0, Needed = 0 WHERE PartType <> 'Inventory' AND PartType <> 'Buy-In'"
            Affected += MySQLExecute(SQL, False, "", False)
            Stage += 1
            StatusProgressUpdate(StatusWin, Stage, TotalStages, " stages", False)

            ' Clears any value left on a part that has no quantity.
            SQL = "UPDATE Parts SET TotalValue = 0 WHERE Quantity = 0"
            Affected += MySQLExecute(SQL, False, "", False)
            Stage += 1
            StatusProgressUpdate(StatusWin, Stage, TotalStages, " stages", False)

            ' Optional step: negative stock counts are zeroed together with their value.
            If ZeroCheck.Checked Then
                SQL = "UPDATE Parts SET Quantity = 0, TotalValue = 0 WHERE Quantity < 0"
                Affected += MySQLExecute(SQL, False, "", False)
                Stage += 1
                StatusProgressUpdate(StatusWin, Stage, TotalStages, " stages", False)
            End If

            ' Runs only when both account settings are non-zero. Entries was emptied earlier, so
            ' the retained stock value is re-posted as a fresh opening entry. If the query fails
            ' or SUM returns NULL because no parts match, Tot stays 0 and OpeningBalance does
            ' nothing. Example: retained stock worth 1500 gives OpeningBalance(-1500).
            If Glob.GlobModule.Acc_OBalE <> 0 And Glob.GlobModule.Acc_IA <> 0 Then
                SQL = "Select Sum(TotalValue) as `Tot` FROM Parts WHERE PartType = 'Inventory' OR PartType = 'Buy-In'"
                Dim Tot As Decimal = 0
                If MySQLQuickQuery(SQL, DT, False) AndAlso Not IsDBNull(DT.Rows(0)("Tot")) Then
                    Tot = CDec(DT.Rows(0)("Tot"))
                End If
                OpeningBalance(-Tot)
            End If

            ' Order and need figures are cleared for all parts in the retain branch as well.
            SQL = "UPDATE Parts SET OnOrder = 0, Needed = 0"
            Affected += MySQLExecute(SQL, False, "", False)
            Stage += 1
            StatusProgressUpdate(StatusWin, Stage, TotalStages, " stages", False)
        End If

        SQL = "DELETE FROM Clocks"
        Affected += MySQLExecute(SQL, False, "", False)
        Stage += 1
        StatusProgressUpdate(StatusWin, Stage, TotalStages, " stages", False)

        NoStatus(StatusWin)
        NoWait()
        ' Published only after the status window is gone and the wait state has ended.
        TotalAffected = Affected
        MyMsgBox("Transactions reset.", "Automation", False, "")
    End Sub

    ''' <summary>
    ''' Creates an Entries header row, then posts two lines of equal and opposite amounts, so the
    ''' entry sums to zero. Called with -1500, the Acc_IA line gets -1500 and the Acc_OBalE line
    ''' gets +1500.
    ''' </summary>
    Private Sub OpeningBalance(Amt As Decimal)
        Dim RS As New MyRSClass
        Dim EntryList As New List(Of TransactionModule.EntryDataType)

        ' A zero amount writes nothing, not even the header row.
        If Amt <> 0 Then
            RS.DoQuery("Entries", "Entries", "EntryID", False, True, False)
            RS.AddNew()
            RS("EntryDate") = GetMyDateFromDate(Now)
            RS("EntryMemo") = "Opening stock balance"
            RS.Update(False, "n/a")
            ' The new row's ID is read after Update, before the recordset is cleaned up, because
            ' TransactionEntry needs it to attach the lines.
            Dim EntryID As Integer = RS.ID
            CleanupMyRS(RS)

            Dim Entry As TransactionModule.EntryDataType
            Entry = New TransactionModule.EntryDataType
            Entry.AccountID = Glob.GlobModule.Acc_IA
            Entry.Amount = Amt
            Entry.OtherID = CStr(0)
            Entry.OtherType = ""
            EntryList.Add(Entry)

            Entry = New TransactionModule.EntryDataType
            Entry.AccountID = Glob.GlobModule.Acc_OBalE
            Entry.Amount = -Amt
            Entry.OtherID = CStr(0)
            Entry.OtherType = ""
            EntryList.Add(Entry)

            ' Both lines are posted together under the header created above.
            TransactionEntry(EntryID, EntryList)
        End If
    End Sub

    ''' <summary>
    ''' ExtraCancelReason is checked first, so a second click during a run is refused before the
    ''' confirmation prompt appears. The flag is set before the reset and cleared before Close;
    ''' otherwise ExtraCancelReason would block the form's own Close call.
    ''' </summary>
    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        If Not ExtraCancelReason() AndAlso YesNo("Are you sure you want to reset all transactions in this database?" & vbCrLf & vbCrLf & "WARNING - This action will result in all transaction data being lost and cannot be undone.", "Reset Transactions?") Then
            CurrentlyResetting = True
            DoTransactionReset()
            CurrentlyResetting = False
            Close()
        End If
    End Sub

    ''' <summary>
    ''' Uses the same veto as OK, so Cancel cannot close the form mid-reset.
    ''' </summary>
    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        If Not ExtraCancelReason() Then
            Close()
        End If
    End Sub

End Class
