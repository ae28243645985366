' Shows ledger transactions in a grid, filtered by type, date range, reference, account, amount
' and accounting basis. Load fills the controls and grid while Ready is false, then sets Ready,
' does a first refresh and starts a one-second timer. Each tick rebuilds the WHERE clause and
' refreshes the grid when the clause has changed, or otherwise calls DoInsertMemos.
' RefreshTransGrid_ reads the joined rows in order, groups them by BaseID, and merges lines with
' the same account and other party before DisplayTrans writes them out. Edit and delete walk up to
' a group's first row and dispatch on its type text.
Imports TenTec.Windows.iGridLib
Imports Automation.Glob

Public Class LedgerForm
    Inherits MyBaseFormClass

    ''' <summary>
    ''' Stops the timer and clears Ready, so any later tick or refresh call does nothing once
    ''' closing has begun.
    ''' </summary>
    Public Overrides Sub ExtraFormClosingLogic()
        'About to close the form. Make any changes to data here.

        LedgerTimer.Stop()
        Ready = False
    End Sub

    ''' <summary>
    ''' Date and update notifications refresh the grid. "Account" only fills the account fields; the
    ''' next timer tick picks them up through CalcTransWhere, and only when RestrictAccount is
    ''' checked.
    ''' </summary>
    Public Overrides Sub MyEvent(what As String, id As Object)
        'Handle external events

        Select Case what
            Case "StartDate", "EndDate"
                MyDateUpdate(Me)
                RefreshTransGrid()

            Case "DateRangeChange"
                RefreshTransGrid()

            Case "Deposit Update", "Receipt Update", "Payroll Update", _
                "Reconciliation Update", "Job Update", _
                "Bill Update", "Bill Payment Update", "Supplier Credit Update", "Entry Update", _
                "Transfer Update", "StockTake Update", "Inventory Adjustment"
                RefreshTransGrid()

            Case "Account"
                Dim AccountID As Integer = GetInteger(id)

                Me.AccountID.Text = AccountID.ToString
                Me.Account.Text = GetAccount(AccountID, False)
        End Select
    End Sub

    ''' <summary>
    ''' Stays false during load and is cleared on close. The tick handler, RefreshTransGrid and
    ''' RefreshTransGrid_ all check it before doing any work.
    ''' </summary>
    Private Ready As Boolean

    ''' <summary>
    ''' Windows Forms timer whose interval is set to 1000 ms at load. Text changes restart it, so
    ''' the filter is rebuilt only after a second without typing.
    ''' </summary>
    Private WithEvents LedgerTimer As New Timer

    ''' <summary>
    ''' The last clause built by CalcTransWhere. It is compared against each new clause to detect a
    ''' change, and appended to the query.
    ''' </summary>
    Private WhereClause As String = ""
    ''' <summary>
    ''' The last query run, which the Print button passes to the ledger report.
    ''' </summary>
    Private CurrentSQL As String = ""
    ''' <summary>
    ''' Start and end dates from the most recent CalcTransWhere call, also passed to the report.
    ''' </summary>
    Private CSD As Integer = 0, CED As Integer = 0
    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub LedgerTimer_Tick( _
    ByVal sender As System.Object, _
    ByVal e As System.EventArgs) _
    Handles LedgerTimer.Tick
        ' The static flag blocks a nested tick. The timer is stopped during the work and restarted
        ' afterwards, so the next tick comes a full interval after the work finishes.
        Static InRefresh As Boolean = False

        'Handle occasional NHResults

        If Ready AndAlso Not InRefresh Then
            InRefresh = True

            LedgerTimer.Stop()
            ' A changed clause triggers a full refresh. That refresh calls CalcTransWhere again,
            ' which then returns False. With no change, the tick inserts memos instead. Example:
            ' typing into Reference with RestrictRef checked gives one refresh tick, then memo
            ' ticks after that.
            If CalcTransWhere() Then
                RefreshTransGrid()
            Else
                DoInsertMemos()
            End If
            LedgerTimer.Start()

            InRefresh = False
        End If
    End Sub

    ''' <summary>
    ''' Stop followed by Start resets the countdown, so each keystroke postpones the next tick by
    ''' the whole interval.
    ''' </summary>
    Private Sub ResetTransTimer()
        LedgerTimer.Stop()
        LedgerTimer.Start()
    End Sub

    Private Sub LedgerForm_Load( _
    ByVal sender As System.Object, _
    ByVal e As System.EventArgs) _
    Handles MyBase.Load

        ' Keeps refresh requests made while the combos are being filled from running before the
        ' grid columns exist.
        Ready = False

        MyDateComboLoad(Me, False, "")

        BigForm(Me)

        ' Index 0 adds no type filter in CalcTransWhere; any higher index is used directly as the
        ' TransType value.
        TypeCombo.SelectedIndex = 0

        SetupTransGrid()

        Ready = True

        ' This refresh stores the current WhereClause, so the first tick finds no change and goes
        ' straight to memos.
        RefreshTransGrid()


        LedgerTimer.Interval = 1000
        LedgerTimer.Start()
    End Sub

    Public Sub RefreshTransGrid()
        Static InProgress As Boolean = False

        '.. occasionally we can be called legitimately
        'while still in this method (eg while refreshing
        'the journal entries picklist). So we need that check.

        If Ready AndAlso Not InProgress Then
            InProgress = True

            Try
                RefreshTransGrid_()
            Catch ex As Exception
                ' Errors raised after closing has started are dropped without a message.
                If Ready Then
                    DisplayException(ex, _
                        "refreshing ledger grid", "", _
                        "RefreshTransGrid")
                End If
            End Try

            ' Cleared after the Try/Catch, so a failed refresh does not block later ones.
            InProgress = False
        End If
    End Sub

    Private Sub RefreshTransGrid_()

        If Not Ready Then Exit Sub

        ' The return value is ignored here; the call only makes WhereClause match the current
        ' controls before the query is built.
        CalcTransWhere()

        WaitOn()

        'Disable redraw of grid until finished

        TransGrid.BeginUpdate()
        Try

        TransGrid.Rows.Count = 0

        ' Clients and Suppliers are both joined on OtherID, so SELECT * returns columns from all
        ' four tables. SecondAccountString reads from that same row.
        Dim SQL As String = "SELECT * From ((Transactions " & _
                            "LEFT JOIN Accounts " & _
                            "ON Transactions.TransAccID = Accounts.AccountID) " & _
                            "LEFT JOIN Clients " & _
                            "ON Clients.ClientID = Transactions.OtherID) " & _
                            "LEFT JOIN Suppliers " & _
                            "ON Suppliers.SupplierID = Transactions.OtherID"

        SQL &= Me.WhereClause
        ' BaseID descending keeps each transaction's lines next to each other, which the grouping
        ' loop below depends on. ParentID and TransactionID then order the lines within a group.
        SQL &= " ORDER BY TransDate DESC,BaseID DESC,ParentID,TransactionID"

        CurrentSQL = SQL

        ' Starts at 0, so the first row usually triggers DisplayTrans on the empty list, which
        ' returns at once.
        Dim CurBaseID As Integer = 0
        Dim ShortList As List(Of TransDataType) = New List(Of TransDataType)
        Dim Found As Boolean

        Dim DT As DataTable = Nothing
        Try
        If MySQLQuickQuery(SQL, DT, False) Then

            For RecNo As Integer = 0 To DT.Rows.Count - 1
                Dim Row As DataRow = DT.Rows(RecNo)

                ' A new BaseID means the previous group is complete: its entries go to the grid
                ' and the list is emptied. The final group is written after the loop.
                If Row.Item("BaseID") <> CurBaseID Then
                    DisplayTrans(ShortList)
                    ShortList.Clear()
                    CurBaseID = CInt(Row.Item("BaseID"))
                End If

                ' Zero-amount lines and lines on Acc_WIP are left out of the display.
                If Row.Item("TransAmount") <> 0 And Row.Item("TransAccID") <> Acc_WIP Then
                    '.. we ignore the summary line

                    Found = False
                    ' Lines within one group that share both TransAccID and OtherID are merged
                    ' into a single entry.
                    For Each MyTrans As TransDataType In ShortList
                        If MyTrans.TransAccID = Row.Item("TransAccID") And _
                        MyTrans.OtherID = Row.Item("OtherID") Then
                            Found = True
                            Exit For
                        End If
                    Next

                    If Not Found Then
                        ' The first matching line supplies the entry's IDs, date, type and
                        ' reference. Its amount is added by the loop below, just like later lines.
                        Dim MyTrans As New TransDataType()


                        MyTrans.TransactionID = CInt(Row.Item("TransactionID"))
                        MyTrans.TransLinkID = CInt(Row.Item("TransLinkID"))
                        MyTrans.BaseID = CInt(Row.Item("BaseID"))
                        MyTrans.TransDate = CInt(Row.Item("TransDate"))
                        MyTrans.TransType = CInt(Row.Item("TransType"))
                        MyTrans.TransRef = CStr(Row.Item("TransRef"))
                        MyTrans.TransAmount = CDec(Row.Item("TransAmount"))
                        MyTrans.TransAccID = CInt(Row.Item("TransAccID"))
                        MyTrans.OtherID = CInt(Row.Item("OtherID"))

                        MyTrans.FullAccount = CStr(Row.Item("FullAccount"))
                        ' Appends the row's second account text to the account name shown in the
                        ' grid.
                        Dim Two As String = SecondAccountString(Row, False, False)
                        MyTrans.FullAccount &= Two
                        MyTrans.Credit = 0
                        MyTrans.Debit = 0

                        ShortList.Add(MyTrans)
                    End If

                    ' Adds the amount to the matching entry: positive amounts go to Credit and
                    ' negative ones to Debit. Debit therefore holds a negative sum. Example: lines
                    ' of +50 and +30 give Credit 80, and lines of -20 and -15 give Debit -35.
                    For Each MyTrans As TransDataType In ShortList
                        If MyTrans.TransAccID = Row.Item("TransAccID") And _
                        MyTrans.OtherID = Row.Item("OtherID") Then

                            If Row.Item("TransAmount") > 0 Then
                                MyTrans.Credit += Row.Item("TransAmount")
                            Else
                                MyTrans.Debit += Row.Item("TransAmount")
                            End If
                            Exit For
                        End If
                    Next

                End If
            Next

        End If
        Finally
        ' Runs even if a conversion above throws, so the table is always released.
        CleanupDT(DT)
        End Try

        ' Writes the last group, which no BaseID change flushed.
        DisplayTrans(ShortList)

        ' The footer totals the Debit (8) and Credit (9) columns.
        TransGrid.Footer.Cells(0, 8).AggregateFunction = iGAggregateFunction.Sum
        TransGrid.Footer.Cells(0, 9).AggregateFunction = iGAggregateFunction.Sum
        Finally
        TransGrid.EndUpdate()

        WaitOff()
        End Try

    End Sub

    Private Sub SetupTransGrid()
        ' Column indexes used elsewhere are 0 TransactionID, 1 TransLinkID, 2 BaseID, 4 Type and 6
        ' Memo.
        SetupGridFromArray(TransGrid, {"_TransactionID", "_TransLinkID", "_BaseID", _
                                       "Date", "Type", "Reference", "Memo", "Account", _
                                       "Debit", "Credit"})

        ' TransDate is stored as an integer and displayed through the custom date provider.
        TransGrid.Cols(3).CellStyle.FormatString = "{0:MyDate}"
        TransGrid.Cols(3).CellStyle.FormatProvider = New MyDateFormatProvider()

        TransGrid.Cols(8).CellStyle.FormatString = "{0:C2}"
        TransGrid.Cols(9).CellStyle.FormatString = "{0:C2}"
    End Sub


    ''' <summary>
    ''' Appends one grid row per merged entry. Only a group's first row gets the date, type,
    ''' reference and memo marker. Later rows leave these blank, which is how edit and delete find
    ''' the first row by walking upward.
    ''' </summary>
    Private Sub DisplayTrans(ByVal TransData As List(Of TransDataType))
        Dim FirstDone As Boolean
        Dim RowIndex As Integer

        If TransData.Count = 0 Then Exit Sub

        FirstDone = True
        For Each MyTrans As TransDataType In TransData
            TransGrid.Rows.Count += 1
            RowIndex = TransGrid.Rows.Count - 1

            TransGrid.CellValues(RowIndex, 0) = MyTrans.TransactionID
            TransGrid.CellValues(RowIndex, 1) = MyTrans.TransLinkID
            TransGrid.CellValues(RowIndex, 2) = MyTrans.BaseID

            If FirstDone Then

                TransGrid.CellValues(RowIndex, 3) = MyTrans.TransDate
                TransGrid.CellValues(RowIndex, 4) = GetTransactionTypeString(CType(MyTrans.TransType, TransactionType))
                TransGrid.CellValues(RowIndex, 5) = MyTrans.TransRef

                ' This placeholder goes in the memo column, which is the column DoInsertMemos
                ' passes to InsertMemos.
                TransGrid.CellValues(RowIndex, 6) = "..."
                FirstDone = False
            Else
                TransGrid.CellValues(RowIndex, 3) = ""
                TransGrid.CellValues(RowIndex, 4) = ""
                TransGrid.CellValues(RowIndex, 5) = ""
                TransGrid.CellValues(RowIndex, 6) = ""
            End If

            TransGrid.CellValues(RowIndex, 7) = MyTrans.FullAccount
            ' Debit is stored negative, so negating it shows debits as positive amounts.
            TransGrid.CellValues(RowIndex, 8) = -MyTrans.Debit
            TransGrid.CellValues(RowIndex, 9) = MyTrans.Credit

        Next
    End Sub


    ''' <summary>
    ''' Builds the filter from the controls, saves the date bounds, and returns True only when the
    ''' clause differs from the stored one. Example: type index 3 plus a start date adds "TransType
    ''' = 3" and "TransDate &gt;= SD".
    ''' </summary>
    Private Function CalcTransWhere() As Boolean
        Dim NewWhereClause As String = ""
        Dim SD As Integer, ED As Integer

        If TypeCombo.SelectedIndex > 0 Then
            AddWhereClause(NewWhereClause, _
                "TransType = " & _
                CStr(TypeCombo.SelectedIndex))
        End If

        ' A date that is not greater than zero adds no bound.
        SD = GetMyDateFromString(Me.StartDate.Text)
        ED = GetMyDateFromString(Me.EndDate.Text)

        If SD > 0 Then AddWhereClause(NewWhereClause, "TransDate >= " & SD)
        If ED > 0 Then AddWhereClause(NewWhereClause, "TransDate <= " & ED)

        ' These are saved even when the clause is unchanged, so Print gets the current dates.
        CSD = SD
        CED = ED

        ' The reference text goes through CreateMySQLQueryString before being placed in the SQL.
        If Me.RestrictRef.Checked And Me.Reference.Text <> "" Then
            AddWhereClause(NewWhereClause, "TransRef = " & _
                CreateMySQLQueryString(Me.Reference.Text))
        End If

        If Me.RestrictAccount.Checked And ValidID(Me.AccountID.Text) Then
            AddWhereClause(NewWhereClause, "TransAccID = " & Me.AccountID.Text)
        End If

        ' Matches the amount with either sign. Example: "25" matches both 25 and -25.
        If Me.RestrictAmount.Checked And IsNumeric(Me.Amount.Text) Then
            AddWhereClause(NewWhereClause, "(TransAmount = " & _
                GetCurrency(Me.Amount.Text) & _
                " OR TransAmount = -" & _
                GetCurrency(Me.Amount.Text) & ")")
        End If

        If Me.BasisAccrual.Checked Then
            AddWhereClause(NewWhereClause, "IsAccrual = True")
        End If
        If Me.BasisCash.Checked Then
            AddWhereClause(NewWhereClause, "IsCash = True")
        End If
        ' Summary rows are excluded whatever the other settings are.
        AddWhereClause(NewWhereClause, "TransRef <> '-SUMMARY-'")

        '.. see if new WhereClause is any different than the old one.

        If WhereClause <> NewWhereClause Then
            WhereClause = NewWhereClause
            Return True
        Else
            Return False
        End If
    End Function

    Private Sub Reference_TextChanged( _
    ByVal sender As System.Object, _
    ByVal e As System.EventArgs) _
    Handles Reference.TextChanged

        ' Restarts the timer instead of refreshing, so a refresh waits until typing pauses.
        ResetTransTimer()
    End Sub

    Private Sub Amount_TextChanged( _
    ByVal sender As System.Object, _
    ByVal e As System.EventArgs) _
    Handles Amount.TextChanged

        ResetTransTimer()
    End Sub

    Private Sub SelectAccountBut_Click( _
    ByVal sender As System.Object, _
    ByVal e As System.EventArgs) _
    Handles SelectAccountBut.Click

        DoPicklist(PickMode.PM_Accounts, False, "", Me.FormID, _
            GetInteger(Me.AccountID.Text), "", 0, False, False, False, Nothing)
    End Sub

    ''' <summary>
    ''' Passes the grid with the BaseID, Type and Memo column indexes.
    ''' </summary>
    Private Sub DoInsertMemos()
        InsertMemos(TransGrid, 2, 4, 6)
    End Sub

    Private Sub OKBut_Click( _
    ByVal sender As System.Object, _
    ByVal e As System.EventArgs) _
    Handles OKBut.Click
        Me.Close()
    End Sub

    Private Sub EditBut_Click( _
    ByVal sender As System.Object, _
    ByVal e As System.EventArgs) _
    Handles EditBut.Click
        ' The static flag ignores a second click while the first edit is still running.
        Static ThisTime As Boolean = False

        If Not ThisTime Then
            ThisTime = True
            DoEditButClick()
            ThisTime = False
        End If
    End Sub

    Private Sub DoEditButClick()
        Try
            DoTheEdit()
        Catch ex As Exception
            HandleException(ex, _
                "while viewing transaction", "", _
                "DoEditButClick")
        End Try
    End Sub

    Private Sub DoTheEdit()
        ' Walks up from the current row to the group's first row, where column 4 is non-empty. It
        ' then reads the link ID from column 1 and the type text from column 4.
        If TransGrid.CurRow Is Nothing Then Exit Sub

        Dim RowIndex As Integer = TransGrid.CurRow.Index
        Do While TransGrid.CellValues(RowIndex, 4) = ""
            RowIndex -= 1
        Loop

        Dim TransLinkID As Integer = GetInteger(TransGrid.CellValues(RowIndex, 1))
        Dim TransTypeText As String = CStr(TransGrid.CellValues(RowIndex, 4))
        Select Case TransTypeText
            Case "Receipt"
                DoReceipt(TransLinkID, 0, 0)

            Case "Payroll"
                DoPayroll(TransLinkID, 0)

            Case "Bill"
                DoBill(TransLinkID, 0, 0, 0, False)

            Case "Supplier Credit"
                DoCredit(TransLinkID, 0, 0, 0, 0, False)

            ' Both invoices and credit memos open through the job card.
            Case "Invoice", "Credit Memo"
                DoJobCard(TransLinkID, "", 0, 0, False)

            Case "Bill Payment"
                DoBillPayment(TransLinkID, 0, 0)

            Case "Deposit"
                DoDeposit(TransLinkID)

            Case "Entry"
                DoJournalEntry(TransLinkID)

            Case "Transfer"
                DoTransfer(TransLinkID, 0, 0, 0D, 0)

            Case "Stocktake", "Stock Take"
                DoStockTake(TransLinkID)

            Case "Inv. Adjustment"
                ' Part details open only when the link ID passes ValidID.
                If ValidID(TransLinkID) Then
                    DoPartDetails(TransLinkID, "")
                End If

            Case Else
                MyMsgBox("Unknown transaction type: '" & TransTypeText & "'", "Automation", False, "")
        End Select
    End Sub

    Private Sub TransGrid_CellDoubleClick( _
    ByVal sender As Object, _
    ByVal e As TenTec.Windows.iGridLib.iGCellDoubleClickEventArgs) _
    Handles TransGrid.CellDoubleClick

        DoEditButClick()
    End Sub

    Private Sub DeleteBut_Click( _
    ByVal sender As System.Object, _
    ByVal e As System.EventArgs) _
    Handles DeleteBut.Click
        Static ThisTime As Boolean = False

        If Not ThisTime Then
            ThisTime = True
            DoDelButClick()
            ThisTime = False
        End If
    End Sub

    Private Sub DoDelButClick()
        ' Finds the group's first row the same way DoTheEdit does, then chooses a delete routine
        ' from the type text.
        If TransGrid.Rows.Count = 0 OrElse TransGrid.CurRow Is Nothing Then
            Exit Sub
        End If

        Dim RowIndex As Integer = TransGrid.CurRow.Index
        Do While TransGrid.CellValues(RowIndex, 4) = ""
            RowIndex -= 1
        Loop
        Dim TransactionID As Integer = GetInteger(TransGrid.CellValues(RowIndex, 0))
        Dim TransLinkID As Integer = GetInteger(TransGrid.CellValues(RowIndex, 1))
        Dim TransTypeText As String = CStr(TransGrid.CellValues(RowIndex, 4))

        Select Case TransTypeText
            Case "Receipt"
                DoDeleteReceipt(TransLinkID, False)

            Case "Payroll"
                DoDeletePayroll(TransLinkID, False)

            Case "Bill"
                DoDeletePO(TransLinkID, "Bill", False)

            Case "Supplier Credit"
                DoDeletePO(TransLinkID, "Supplier Credit", False)

            ' Invoice and credit memo rows are left untouched, with no message.
            Case "Invoice", "Credit Memo"

            Case "Bill Payment"
                DoDeleteBillPayment(TransLinkID, False)

            Case "Deposit"
                DoDeleteDeposit(TransLinkID)

            Case "Entry"
                DoDeleteEntry(TransLinkID)

            Case "Transfer"
                DoDeleteTransfer(TransLinkID, False)

            Case "Stocktake"
                MyMsgBox("A stocktake cannot be deleted.", "Automation", False, "")

            Case "Inv. Adjustment"
                ' Inventory adjustments are deleted by TransactionID from column 0, not by the
                ' link ID.
                DoDeleteInvAdjust(TransactionID, 0)

            Case Else
                MyMsgBox("Unknown transaction type: '" & TransTypeText & "'", "Automation", False, "")
        End Select
    End Sub

    Private Sub EntryBut_Click( _
    ByVal sender As System.Object, _
    ByVal e As System.EventArgs) _
    Handles EntryBut.Click
        ' Opens a journal entry with ID 0; the static flag blocks a second click meanwhile.
        Static ThisTime As Boolean = False

        If Not ThisTime Then
            ThisTime = True
            DoJournalEntry(0)
            ThisTime = False
        End If
    End Sub

    Private Sub Button1_Click( _
    ByVal sender As System.Object, _
    ByVal e As System.EventArgs)

        ' Tracks runs of visible rows, recording where one starts and where visibility drops.
        ' Example: with rows 4 to 19 of 20 visible, StartVis is 4 and the check after the loop
        ' sets EndVis to 19. With no rows visible, both stay -1.
        Dim InVisible As Boolean = False
        Dim StartVis As Integer = -1, EndVis As Integer = -1

        For Row As Integer = 0 To TransGrid.Rows.Count - 1
            Dim IsVisible As Boolean = GridRowIsVisible(TransGrid, Row)

            If IsVisible <> InVisible Then
                If IsVisible Then
                    StartVis = Row
                Else
                    EndVis = Row
                End If

                InVisible = IsVisible
            End If
        Next

        If InVisible Then EndVis = TransGrid.Rows.Count - 1

        MyMsgBox("First visible row is " & StartVis.ToString & _
            ", last visible is " & EndVis.ToString, "Automation", False, "")
    End Sub

    Private Sub TransGrid_Click( _
    ByVal sender As Object, _
    ByVal e As System.EventArgs) _
    Handles TransGrid.Click
    End Sub

    Private Sub PrintBut_Click( _
    ByVal sender As System.Object, _
    ByVal e As System.EventArgs) _
    Handles PrintBut.Click
        ' Reuses the last query and the date bounds from CalcTransWhere.
        DoLedgerReport(CurrentSQL, CSD, CED)
    End Sub

    ''' <summary>
    ''' One merged entry per account and other party within a group. Credit holds the positive sum
    ''' and Debit the negative sum.
    ''' </summary>
    Public Class TransDataType
        Public TransactionID As Integer
        Public TransLinkID As Integer
        Public BaseID As Integer
        Public TransDate As Integer
        Public TransType As Integer
        Public TransRef As String
        Public TransAmount As Decimal
        Public TransAccID As Integer
        Public OtherID As Integer
        Public FullAccount As String
        Public Credit As Decimal
        Public Debit As Decimal
    End Class

End Class
