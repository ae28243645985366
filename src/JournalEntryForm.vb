Imports Automation.Glob
Imports TenTec.Windows.iGridLib

''' <summary>
''' A journal entry over accounts. The Entries row is loaded and saved through DoForm and UpdateForm
''' (PM_Entries); its lines are the Transactions posted by TransactionEntry, whose JEs rows track the
''' receivable and payable lines. Opened through DoJournalEntry.
''' </summary>
Public Class JournalEntryForm
    Inherits MyBaseFormClass

    ' EntryGrid columns.
    Private Const AccIDCol As Integer = 0
    ''' <summary>
    ''' These constants must match the order of the headers passed to SetupGridFromArray in PrepMe,
    ''' and PrepMe's read-only loop relies on AccCol through NameCol being the only contiguous
    ''' editable range.
    ''' </summary>
    Private Const AccCol As Integer = 1
    Private Const DebitCol As Integer = 2
    Private Const CreditCol As Integer = 3
    Private Const NameCol As Integer = 4
    Private Const OtherTypeCol As Integer = 5
    Private Const OtherIDCol As Integer = 6
    ''' <summary>
    ''' Holds the JEs row ID of a loaded line; DeleteLineBut_Click reads it to queue that JEs row
    ''' for removal when the entry is saved.
    ''' </summary>
    Private Const JEIDCol As Integer = 7

    ' The grid row a picklist was opened for.
    Private RowChosen As Integer = -1

    ' JEs of receivable or payable lines that were deleted from the grid; they go when the entry is
    ' saved.
    Private RemovedJEs As New List(Of Integer)

    Private Sub JournalEntryForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CalendarActivate(Me)
    End Sub

    Public Overrides Sub PrepMe()
        ' Kept False until the grid is built and loaded, so EntryGrid_AfterCommitEdit ignores
        ' anything committed during setup.
        FormReady = False

        ' The number of each item is what is stored in Repeat and passed to GetRepeatDate, as on
        ' POForm.
        RepeatCombo.Items.Clear()
        RepeatCombo.Items.Add(New MyComboItem("Daily", 1))
        RepeatCombo.Items.Add(New MyComboItem("Weekly", 2))
        RepeatCombo.Items.Add(New MyComboItem("Fortnightly", 3))
        RepeatCombo.Items.Add(New MyComboItem("Monthly", 4))
        RepeatCombo.Items.Add(New MyComboItem("Quarterly", 5))
        RepeatCombo.Items.Add(New MyComboItem("6 monthly", 6))
        RepeatCombo.Items.Add(New MyComboItem("Annually", 7))
        ' Repeat holds the stored period number, and 0 means the entry does not recur; for
        ' example, a stored "4" selects the Monthly item by its number, not by its position.
        If GetInteger(Repeat.Text) = 0 Then
            RepeatCheck.Checked = False
            RepeatCombo.SelectedIndex = -1
        Else
            RepeatCheck.Checked = True
            FindComboNumberValue(RepeatCombo, GetInteger(Repeat.Text))
        End If
        ' Called explicitly because setting Checked raises CheckedChanged only when the value
        ' actually changes.
        ShowRepeat()

        ' A new entry defaults to today's date in the dd/MM/yy form; an existing date is left
        ' alone.
        If EntryDate.Text = "" Then EntryDate.Text = Date.Now.ToString("dd/MM/yy")

        SetupGridFromArray(EntryGrid, "_AccountID", "Account", "Debit", "Credit", "Client/supplier", "_OtherType", "_OtherID", "_JEID")
        GridColumnCurrency(EntryGrid, DebitCol)
        GridColumnCurrency(EntryGrid, CreditCol)
        For c As Integer = 0 To EntryGrid.Cols.Count - 1
            ' Only Account, Debit, Credit and Client/supplier (columns 1 to 4) are editable; the
            ' ID, type and JEID columns can only be set by code.
            EntryGrid.Cols(c).CellStyle.ReadOnly = If(c >= AccCol And c <= NameCol, iGBool.False, iGBool.True)
        Next
        ' Accounts and names are chosen through the picklists only.
        EntryGrid.Cols(AccCol).CellStyle.TypeFlags = iGCellTypeFlags.HasEllipsisButton
        EntryGrid.Cols(NameCol).CellStyle.TypeFlags = iGCellTypeFlags.HasEllipsisButton

        ' LoadLines clears the grid first, so CheckLastRow must run after it to add the trailing
        ' blank line, and CalcTotals last so the totals cover the loaded amounts.
        LoadLines()
        CheckLastRow()
        CalcTotals()

        FormReady = True
    End Sub

    ''' <summary>
    ''' The lines are the transactions posted under the entry's TransactionID. A negative amount
    ''' is a debit and a positive one a credit, as LedgerForm shows them.
    ''' </summary>
    Private Sub LoadLines()
        Dim DT As DataTable = Nothing

        ' The grid is cleared before the ID check, so an unsaved entry starts with no lines.
        EntryGrid.Rows.Count = 0
        If Not ValidID(EntryID.Text) Then Exit Sub

        ' Transactions are matched on BaseID to the entry's TransactionID, so one query returns
        ' every posted line. The LEFT JOINs keep lines with no account, client, supplier or JEs
        ' row, and the TransactionID > 0 test returns nothing for an entry that was never posted.
        If MySQLParamQuery("SELECT Transactions.TransactionID,TransAccID,TransAmount,OtherType,OtherID,FullAccount,ClientCompany,Supplier,JEID" &
                           " FROM ((((Entries INNER JOIN Transactions ON Transactions.BaseID = Entries.TransactionID)" &
                           " LEFT JOIN Accounts ON Transactions.TransAccID = Accounts.AccountID)" &
                           " LEFT JOIN Clients ON Transactions.OtherType = 'C' AND Clients.ClientID = Transactions.OtherID)" &
                           " LEFT JOIN Suppliers ON Transactions.OtherType = 'S' AND Suppliers.SupplierID = Transactions.OtherID)" &
                           " LEFT JOIN JEs ON JEs.TransactionID = Transactions.TransactionID" &
                           " WHERE Entries.EntryID = @p0 AND Entries.TransactionID > 0" &
                           " ORDER BY Transactions.ParentID, Transactions.TransactionID", DT, GetInteger(EntryID.Text)) Then
            For Each Row As DataRow In DT.Rows
                Dim r As Integer = EntryGrid.Rows.Add().Index
                Dim Amt As Decimal = GetDecimal(Row("TransAmount"))
                EntryGrid.Cells(r, AccIDCol).Value = GetInteger(Row("TransAccID"))
                EntryGrid.Cells(r, AccCol).Value = Row("FullAccount") & ""
                ' A TransAmount of -150 fills Debit with 150 and +150 fills Credit with 150; a
                ' zero amount leaves both cells empty.
                If Amt < 0 Then EntryGrid.Cells(r, DebitCol).Value = -Amt
                If Amt > 0 Then EntryGrid.Cells(r, CreditCol).Value = Amt
                EntryGrid.Cells(r, OtherTypeCol).Value = Row("OtherType") & ""
                EntryGrid.Cells(r, OtherIDCol).Value = GetInteger(Row("OtherID"))
                ' The name comes from Clients or Suppliers according to OtherType; any other type
                ' leaves the name blank but still keeps the type and ID.
                Select Case Row("OtherType") & ""
                    Case "C" : EntryGrid.Cells(r, NameCol).Value = Row("ClientCompany") & ""
                    Case "S" : EntryGrid.Cells(r, NameCol).Value = Row("Supplier") & ""
                End Select
                EntryGrid.Cells(r, JEIDCol).Value = GetInteger(Row("JEID"))
            Next
        End If
        CleanupDT(DT)
    End Sub

    Private Function RowIsBlank(r As Integer) As Boolean
        ' A row counts as blank only with no valid account and both amounts zero, so a row holding
        ' just a name is still blank and is skipped on save.
        Return Not ValidID(EntryGrid.Cells(r, AccIDCol).Value) And
            GetCurrency(EntryGrid.Cells(r, DebitCol).Value) = 0 And GetCurrency(EntryGrid.Cells(r, CreditCol).Value) = 0
    End Function

    ''' <summary>
    ''' Keeps one blank line at the bottom of the grid for the next entry.
    ''' </summary>
    Private Sub CheckLastRow()
        Dim r As Integer = EntryGrid.Rows.Count - 1
        ' A row is added only when the grid is empty or its last row has content, so repeated
        ' calls never stack blank rows; blank rows in the middle are left as they are.
        If r < 0 OrElse Not RowIsBlank(r) Then EntryGrid.Rows.Add()
    End Sub

    Private Sub CalcTotals()
        Dim Debits As Decimal = 0, Credits As Decimal = 0
        For r As Integer = 0 To EntryGrid.Rows.Count - 1
            Debits += GetCurrency(EntryGrid.Cells(r, DebitCol).Value)
            Credits += GetCurrency(EntryGrid.Cells(r, CreditCol).Value)
        Next
        DebitTotal.Text = FormatCurrency(Debits)
        CreditTotal.Text = FormatCurrency(Credits)
        ' Exact decimal comparison: debits of 100.00 against credits of 90.00 show "Out of balance
        ' by" 10.00.
        If Debits = Credits Then
            BalanceLabel.Text = ""
        Else
            BalanceLabel.Text = "Out of balance by " & FormatCurrency(Math.Abs(Debits - Credits))
        End If
    End Sub

    Public Overrides Sub MyEvent(what As String, id As Object)
        ' RowChosen is set by the ellipsis click; this guard drops a picklist result whose row no
        ' longer exists, for example after a deletion.
        If RowChosen < 0 Or RowChosen >= EntryGrid.Rows.Count Then Exit Sub
        Dim r As Integer = RowChosen

        Select Case what
            Case "Account"
                Dim aid As Integer = GetInteger(id)
                EntryGrid.Cells(r, AccIDCol).Value = aid
                EntryGrid.Cells(r, AccCol).Value = GetAccount(aid, False)
                ' Only a receivable line names a client and only a payable line a supplier.
                Dim OT As String = EntryGrid.Cells(r, OtherTypeCol).Value & ""
                ' A client is kept only if the new account is AR and a supplier only if it is AP.
                ' For example, a line holding a supplier whose account is changed to AR has OT =
                ' "S", so its name and IDs are cleared; changing it to AP keeps the supplier.
                If Not ((aid = Acc_AR And OT = "C") Or (aid = Acc_AP And OT = "S")) Then
                    EntryGrid.Cells(r, OtherTypeCol).Value = ""
                    EntryGrid.Cells(r, OtherIDCol).Value = 0
                    EntryGrid.Cells(r, NameCol).Value = ""
                End If
            Case "Client"
                EntryGrid.Cells(r, OtherTypeCol).Value = "C"
                EntryGrid.Cells(r, OtherIDCol).Value = GetInteger(id)
                EntryGrid.Cells(r, NameCol).Value = GetClient(GetInteger(id))
            Case "Supplier"
                EntryGrid.Cells(r, OtherTypeCol).Value = "S"
                EntryGrid.Cells(r, OtherIDCol).Value = GetInteger(id)
                EntryGrid.Cells(r, NameCol).Value = GetSupplier(GetInteger(id))
            Case Else
                ' Unrecognised events leave the grid untouched and do not mark it changed.
                Exit Sub
        End Select

        HaveGridChanges = True
        CheckLastRow()
        CalcTotals()
    End Sub

    Private Sub EntryGrid_CellEllipsisButtonClick(sender As Object, e As iGEllipsisButtonClickEventArgs) Handles EntryGrid.CellEllipsisButtonClick
        RowChosen = e.RowIndex
        Select Case e.ColIndex
            Case AccCol
                ' RowChosen records which row the choice belongs to, because MyEvent reads it when
                ' the "Account" event arrives.
                DoPicklist(PickMode.PM_Accounts, False, "", FormID, GetInteger(EntryGrid.Cells(RowChosen, AccIDCol).Value))
            Case NameCol
                Dim aid As Integer = GetInteger(EntryGrid.Cells(RowChosen, AccIDCol).Value)
                Dim oid As Integer = GetInteger(EntryGrid.Cells(RowChosen, OtherIDCol).Value)
                ' The name picker depends on the line's account: AR opens clients, AP opens
                ' suppliers, and any other account only shows the message.
                If aid = Acc_AR Then
                    DoPicklist(PickMode.PM_Clients, False, "", FormID, oid)
                ElseIf aid = Acc_AP Then
                    DoPicklist(PickMode.PM_Suppliers, False, "", FormID, oid)
                Else
                    MyMsgBox("Only an Accounts Receivable line takes a client, and only an Accounts Payable line a supplier.")
                End If
        End Select
    End Sub

    Private Sub EntryGrid_RequestEdit(sender As Object, e As iGRequestEditEventArgs) Handles EntryGrid.RequestEdit
        ' Typing is blocked in the Account and Name cells, so their text changes only together
        ' with the hidden ID columns in MyEvent.
        If e.ColIndex = AccCol Or e.ColIndex = NameCol Then e.DoDefault = False
    End Sub

    Private Sub EntryGrid_AfterCommitEdit(sender As Object, e As iGAfterCommitEditEventArgs) Handles EntryGrid.AfterCommitEdit
        If Not FormReady Then Exit Sub
        Dim r As Integer = e.RowIndex
        Select Case e.ColIndex
            Case DebitCol, CreditCol
                ' Other is the opposite amount column of the one just edited.
                Dim Other As Integer = If(e.ColIndex = DebitCol, CreditCol, DebitCol)
                ' After rounding, typing -25 in Debit clears Debit and puts 25 in Credit, typing
                ' 40 in Credit clears Debit, and typing 0 just empties the cell.
                Dim Amt As Decimal = MyRound(GetCurrency(EntryGrid.Cells(r, e.ColIndex).Value))
                ' A line is either a debit or a credit; a negative amount belongs in the other
                ' column.
                If Amt < 0 Then
                    EntryGrid.Cells(r, e.ColIndex).Value = Nothing
                    EntryGrid.Cells(r, Other).Value = -Amt
                ElseIf Amt > 0 Then
                    EntryGrid.Cells(r, e.ColIndex).Value = Amt
                    EntryGrid.Cells(r, Other).Value = Nothing
                Else
                    EntryGrid.Cells(r, e.ColIndex).Value = Nothing
                End If
        End Select
        ' Commits in any column mark the grid changed, not only commits in the amount columns.
        HaveGridChanges = True
        CheckLastRow()
        CalcTotals()
    End Sub

    Private Sub DeleteLineBut_Click(sender As Object, e As EventArgs) Handles DeleteLineBut.Click
        If EntryGrid.CurRow Is Nothing Then Exit Sub
        Dim r As Integer = EntryGrid.CurRow.Index
        ' Only lines loaded with a JEs row queue an ID. The row leaves the grid now, but its JEs
        ' row is deleted only when SaveEntry commits, and closing with Cancel discards the queue.
        Dim JEID As Integer = GetInteger(EntryGrid.Cells(r, JEIDCol).Value)
        If ValidID(JEID) Then RemovedJEs.Add(JEID)
        EntryGrid.Rows.RemoveAt(r)
        HaveGridChanges = True
        ' Deleting the trailing blank row brings a new one back.
        CheckLastRow()
        CalcTotals()
    End Sub

    Private Sub RepeatCheck_CheckedChanged(sender As Object, e As EventArgs) Handles RepeatCheck.CheckedChanged
        ShowRepeat()
    End Sub

    Private Sub ShowRepeat()
        RepeatCombo.Enabled = RepeatCheck.Checked
        RepeatDate.Enabled = RepeatCheck.Checked
        ChangeRepeatDateBut.Enabled = RepeatCheck.Checked
    End Sub

    Private Sub ChangeDateBut_Click(sender As Object, e As EventArgs) Handles ChangeDateBut.Click
        CalendarSelector(Me, EntryDate)
    End Sub

    Private Sub ChangeRepeatDateBut_Click(sender As Object, e As EventArgs) Handles ChangeRepeatDateBut.Click
        CalendarSelector(Me, RepeatDate)
    End Sub

    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        Me.Close()
    End Sub

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        If SaveEntry() Then FinishForm(Me, "Entry Update", GetInteger(EntryID.Text))
    End Sub

    ''' <summary>
    ''' Checks the lines balance, then in one database transaction undoes the entry's old postings,
    ''' saves the Entries row and posts the lines through TransactionEntry.
    ''' </summary>
    Private Function SaveEntry() As Boolean
        ' Commits a cell still being edited, so a value typed but not yet left is validated and
        ' saved.
        EntryGrid.CommitEditCurCell()

        ' A zero result from GetMyDateFromString is treated as an invalid date.
        If GetMyDateFromString(EntryDate.Text) = 0 Then
            MyMsgBox("You must enter a valid date.")
            MyControlFocus(EntryDate)
            Return False
        End If

        Dim Items As New List(Of EntryDataType)
        Dim Debits As Decimal = 0, Credits As Decimal = 0
        For r As Integer = 0 To EntryGrid.Rows.Count - 1
            ' Skipping blank rows lets the trailing blank line pass; any other row must have both
            ' an account and an amount.
            If RowIsBlank(r) Then Continue For
            Dim aid As Integer = GetInteger(EntryGrid.Cells(r, AccIDCol).Value)
            Dim Debit As Decimal = GetCurrency(EntryGrid.Cells(r, DebitCol).Value)
            Dim Credit As Decimal = GetCurrency(EntryGrid.Cells(r, CreditCol).Value)
            Dim OT As String = EntryGrid.Cells(r, OtherTypeCol).Value & ""
            Dim OID As Integer = GetInteger(EntryGrid.Cells(r, OtherIDCol).Value)

            If Not ValidID(aid) Then
                MyMsgBox("You must select an account for each line.")
                Return False
            End If
            If Debit = 0 And Credit = 0 Then
                MyMsgBox("You must enter an amount for each line.")
                Return False
            End If
            ' A receivable line needs OtherType "C" with a valid ID, and a payable line needs "S";
            ' lines on other accounts carry whatever type and ID they have.
            If aid = Acc_AR And (OT <> "C" Or Not ValidID(OID)) Then
                MyMsgBox("You must select a client for each Accounts Receivable line.")
                Return False
            End If
            If aid = Acc_AP And (OT <> "S" Or Not ValidID(OID)) Then
                MyMsgBox("You must select a supplier for each Accounts Payable line.")
                Return False
            End If

            Debits += Debit
            Credits += Credit
            ' Amount uses the LoadLines sign convention: a 100 debit is stored as -100 and a 100
            ' credit as +100. JEID is carried so the line keeps its link to an existing JEs row.
            Items.Add(New EntryDataType With {.AccountID = aid, .Amount = Credit - Debit, .OtherType = OT,
                                              .OtherID = OID.ToString, .JEID = GetInteger(EntryGrid.Cells(r, JEIDCol).Value)})
        Next

        ' Counts only the non-blank lines that passed validation.
        If Items.Count < 2 Then
            MyMsgBox("A journal entry needs at least two lines.")
            Return False
        End If
        ' The check is exact, so 100.00 against 99.99 fails.
        If Debits <> Credits Then
            MyMsgBox("This journal entry does not balance: the debits total " & FormatCurrency(Debits) & " and the credits " & FormatCurrency(Credits) & ".")
            Return False
        End If

        ' Repeat and RepeatDate are what CopyJournal reads for a recurring journal.
        Repeat.Text = "0"
        ' Repeat is reset to "0" first, so an unchecked box saves a non-recurring entry.
        If RepeatCheck.Checked Then
            If RepeatCombo.SelectedIndex = -1 Then
                MyMsgBox("Please select the repeat period.")
                MyControlFocus(RepeatCombo)
                Return False
            End If
            ' The stored value is the item's number, not its index; Quarterly, for example, stores
            ' "5".
            Repeat.Text = RepeatCombo.Items(RepeatCombo.SelectedIndex).IntValue.ToString
            ' A valid repeat date already entered is kept; otherwise one is derived from the entry
            ' date and the chosen period through GetRepeatDate.
            If GetMyDateFromString(RepeatDate.Text) = 0 Then RepeatDate.Text = GetDateStringFromMyDate(GetRepeatDate(GetInteger(Repeat.Text), GetMyDateFromString(EntryDate.Text)))
        Else
            RepeatDate.Text = ""
        End If

        ' EntryID.Text is put back to this value on failure, so any ID written into it during the
        ' failed attempt does not survive the rollback.
        Dim SaveID As Integer = GetInteger(EntryID.Text)

        If Not MyBeginTransaction("Entry") Then Return False

        ' The old postings are undone under the old ID before anything is rewritten. Each step
        ' runs only if all earlier ones succeeded, so the first failure skips the rest and falls
        ' through to the rollback.
        Dim ok As Boolean = TransactionEntryUndo(SaveID)
        If ok Then ok = UpdateForm(Me)
        If ok Then
            Dim ApplySQL As String = ""
            ' Allocation SQL for every removed JE is gathered into ApplySQL and executed once;
            ' only then are the JEs rows themselves deleted, one at a time.
            For Each JEID As Integer In RemovedJEs
                DeleteJEPayAlloc(JEID, ApplySQL)
            Next
            If ApplySQL <> "" Then ok = MySQLExecute(ApplySQL, False, "Journal allocations", False) <> -1
            For Each JEID As Integer In RemovedJEs
                If ok Then ok = MySQLParamExecute("DELETE FROM JEs WHERE JEID = @p0", JEID) <> -1
            Next
        End If
        ' Reads EntryID.Text after UpdateForm, so the new lines are posted under the ID the
        ' Entries row was saved with.
        If ok Then ok = TransactionEntry(GetInteger(EntryID.Text), Items)

        If ok Then
            MyCommit("Entry")
            ' The removal queue is cleared only after the commit, so a failed save keeps it for
            ' the next attempt.
            RemovedJEs.Clear()
            PickListIsOld(PickMode.PM_Accounts)
            SaveOriginalValues()
            Return True
        End If

        ' Reached when any step fails, including a failed TransactionEntryUndo.
        MyRollback("Entry")
        EntryID.Text = SaveID.ToString
        Return False
    End Function

End Class
