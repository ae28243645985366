' Lists the transactions of one bank or credit card account in a grid, with debit, credit and
' running balance columns, limited by a date range and a type filter. On load, the form builds the
' tick image list, sets up the date combos and grid, and picks an account. It then sets FormReady
' and fills the grid. RefreshTransGrid does nothing while FormReady is False, so events raised
' during setup cause no queries. MyEvent turns notices about account choice, dates and transaction
' changes into balance and grid reloads. Edit or a double-click opens the editor for the row's
' type, and closing stores the account id in the ini file.
Imports TenTec.Windows.iGridLib

Public Class BankingForm

    Private Sub OKBut_Click(sender As Object, e As System.EventArgs) Handles OKBut.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' The tick is the only image, so it sits at index 0, which RefreshTransGrid gives to
    ''' reconciled rows in the Rec. column.
    ''' </summary>
    Private Sub CreateImageList()

        ' Creates a small image list to hold a tick mark

        Dim MyImageList As New ImageList

        MyImageList.Images.Add(My.Resources.ImageResource.tickpic)

        TransGrid.ImageList = MyImageList

    End Sub
    Private Sub BankingForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        FormReady = False

        CreateImageList()

        MyDateComboLoad(Me, False, "")

        BigForm(Me)

        SetupTransGrid()

        LoadBaseAccount()

        FormReady = True

        RefreshTransGrid()
    End Sub

    Private Sub LoadBaseAccount()
        Dim MyTable As DataTable = Nothing
        Dim GotAccount As Boolean
        ' Setting the index raises SelectedIndexChanged, but FormReady is still False, so no
        ' refresh runs here.
        TypeCombo.SelectedIndex = 0
        'Try to get the last used bank account
        Dim LastAccount As String = GetIniVal("Banking", "LastAccount")


        GotAccount = False
        ' The stored id counts only if it is still a Bank or Credit Card account; otherwise the
        ' fallback below is used.
        If ValidID(LastAccount) Then
            If MySQLQuickQuery("Select * from Accounts INNER JOIN AccountTypes ON Accounts.AccountTypeID = AccountTypes.AccountTypeID WHERE (AccountType = 'Bank' OR AccountType = 'Credit Card') AND AccountID = " & GetInteger(LastAccount), MyTable, False) Then
                GotAccount = True
            End If
        End If

        If Not GotAccount Then
            ' The fallback takes the first Bank account by name and skips credit cards; Rows(0) is
            ' read below whenever either query returns True.
            If MySQLQuickQuery("Select * from Accounts INNER JOIN AccountTypes ON Accounts.AccountTypeID = AccountTypes.AccountTypeID WHERE AccountType = 'Bank' ORDER BY Account", MyTable, False) Then
                GotAccount = True
            End If
        End If

        If GotAccount Then
            AccountID.Text = MyTable.Rows(0)("AccountID")
            Account.Text = MyTable.Rows(0)("FullAccount")
            Balance.Text = FormatCurrency(GetAccountBalance(GetInteger(AccountID.Text)))
            DBCR.Text = MyTable.Rows(0)("DBCR")
        Else

            MyMsgBox("Unable to find account.", "Automation", False, "")
        End If


        CleanupDT(MyTable)
    End Sub

    Public Overrides Sub MyEvent(what As String, id As Object)
        Select Case what
            Case "StartDate", "EndDate"
                MyDateUpdate(Me)
                RefreshTransGrid()
            Case "DateRangeChange"
                RefreshTransGrid()
            Case "Receipt Update", "Job Close Update", "Job Update"
                RefreshTransGrid()
            Case "Account"

                ' The id of the chosen account arrives in id, and the name, balance and DB/CR flag
                ' are reloaded for it.
                Dim aid As Integer = GetInteger(id)
                Dim theName As String = ""
                Dim E As String = ""
                Dim theBalance As Decimal
                Dim theDBCR As String = ""
                GetAccountDetails(aid, theName, E, theBalance, theDBCR)
                AccountID.Text = aid.ToString
                Account.Text = GetAccount(aid, False)
                Balance.Text = FormatCurrency(theBalance)
                DBCR.Text = theDBCR
                RefreshTransGrid()

            ' These changes can move the account balance, so it is read again before the grid is
            ' rebuilt.
            Case "Deposit Update", "Payroll Update", "Reconciliation Update", "Entry Update", "Bill Payment Update", "Transfer Update"
                Balance.Text = FormatCurrency(GetAccountBalance(GetInteger(AccountID.Text)))
                RefreshTransGrid()
        End Select
    End Sub


    Private Sub ChooseAccountBut_Click(sender As Object, e As EventArgs) Handles ChooseAccountBut.Click
        ' The picklist gets this form's FormID and the current account, and is limited to the same
        ' Bank or Credit Card types as LoadBaseAccount.
        DoPicklist(PickMode.PM_Accounts, False, "(AccountType = 'Bank' OR AccountType = 'Credit Card')", FormID, GetInteger(AccountID.Text), "", 0, False, False, False, Nothing)
    End Sub

    Private Sub EditBut_Click(sender As Object, e As EventArgs) Handles EditBut.Click
        DoEdit()
    End Sub

    ''' <summary>
    ''' Column 1 holds TransLinkID, not TransactionID, so each editor gets the linked record's id; a
    ''' type not listed here does nothing.
    ''' </summary>
    Private Sub DoEdit()
        If TransGrid.CurRow IsNot Nothing Then
            Dim id As Integer = CInt(TransGrid.CurRow.Cells(1).Value)
            Select Case CStr(TransGrid.CurRow.Cells(3).Value)
                Case "Receipt"
                    DoReceipt(id, 0, 0)
                Case "Payroll"
                    DoPayroll(id, 0)
                Case "Bill Payment"
                    DoBillPayment(id, 0, 0)
                Case "Invoice", "Credit Memo"
                    DoJobCard(id, "", 0, 0, False)
                Case "Deposit"
                    DoDeposit(id)
                Case "Entry"
                    DoJournalEntry(id)
                Case "Transfer"
                    DoTransfer(id, 0, 0, 0D, 0)
            End Select
        End If


    End Sub

    Private Sub TransGrid_Click(sender As Object, e As EventArgs) Handles TransGrid.Click

    End Sub

    Private Sub TransGrid_CellDoubleClick(sender As Object, e As iGCellDoubleClickEventArgs) Handles TransGrid.CellDoubleClick
        DoEdit()
    End Sub

    Private Sub BankingForm_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed

        ' Saved as text, then checked with ValidID the next time the form loads.
        SetIniVal("Banking", "LastAccount", AccountID.Text)


    End Sub

    Private Sub TypeCombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TypeCombo.SelectedIndexChanged
        If FormReady Then RefreshTransGrid()
    End Sub


    Private Sub SetupTransGrid()

        ' The column order is fixed, because RefreshTransGrid and DoEdit read and write cells by
        ' index, from 0 to 9.
        SetupGridFromArray(TransGrid, {"_TransactionID", "_LinkID", "Date", "Type", "Reference", "Account", "Debit", "Credit", "Balance", "Rec."})

    End Sub

    Private Sub RefreshTransGrid()
        If FormReady Then

            Dim myTable As DataTable = Nothing
            Dim showIncomeOnly As Boolean = False
            Dim showExpensesOnly As Boolean = False
            Dim sWhere As String = ""

            Dim runningTotal As Decimal
            runningTotal = 0
            Dim sd As Integer = GetMyDateFromString(StartDate.Text)
            Dim ed As Integer = GetMyDateFromString(EndDate.Text)
            ' Without a start date there is no opening balance, and the running total starts at
            ' zero.
            If sd > 0 Then
                AddWhereClause(sWhere, "TransDate >= " & sd)
                ' The opening balance is the sum of every earlier accrual transaction for this account. It
                ' is negated for "DB" accounts to match the sign used for each row below.
                If MySQLQuickQuery("SELECT Sum(TransAmount) as `OBal` From Transactions WHERE TransDate < " & sd & " AND IsAccrual = True AND TransAccID = " & GetInteger(AccountID.Text), myTable, False) Then
                    If Not IsDBNull(myTable.Rows(0)("OBal")) Then
                        runningTotal = CDec(myTable.Rows(0)("OBal"))
                        If DBCR.Text = "DB" Then runningTotal = -runningTotal
                    End If
                End If
            End If

            If ed > 0 Then
                AddWhereClause(sWhere, "TransDate<= " & ed)
            End If

            AddWhereClause(sWhere, "IsAccrual = True")

            WaitOn()

            TransGrid.BeginUpdate()
            TransGrid.Rows.Clear()

            ' The Accounts join takes the payment's account on the other side from the current
            ' one, which gives OppositeAccount the counter account for a transfer.
            Dim sSQL As String = "SELECT TransactionID,TransLinkID,TransDate,TransType,TransRef,Accounts.FullAccount,TransAmount,TransAmount,TransAmount,False,OtherType,ReconcileID,Clients.ClientID,Clients.Private,Clients.FirstName,Clients.ClientCompany,Suppliers.SupplierID,Suppliers.Supplier,Employees.EmployeeID,EFirstName,ELastName,Accounts.FullAccount From ((((Transactions LEFT JOIN Clients ON Clients.ClientID = Transactions.OtherID) LEFT JOIN Suppliers ON Suppliers.SupplierID = Transactions.OtherID) LEFT JOIN Payments ON Transactions.TransLinkID = Payments.PaymentID) LEFT JOIN Employees ON Employees.EmployeeID = Payments.EmployeeID) LEFT JOIN Accounts ON ((Payments.AccountID = Accounts.AccountID AND Payments.FromAccountID = " & GetInteger(AccountID.Text) & ") OR (Payments.FromAccountID = Accounts.AccountID AND Payments.AccountID = " & GetInteger(AccountID.Text) & "))"

            AddWhereClause(sWhere, "TransAccID = " & GetInteger(AccountID.Text))

            ' The filter flags are flipped for DB accounts. showIncomeOnly keeps rows with a zero
            ' or positive amount, which show as credits. showExpensesOnly keeps zero or negative
            ' ones, which show as debits. Index 0 keeps every row.
            If TypeCombo.SelectedIndex = 1 Then
                If DBCR.Text = "DB" Then
                    showIncomeOnly = True
                Else
                    showExpensesOnly = True
                End If
            End If

            If TypeCombo.SelectedIndex = 2 Then
                If DBCR.Text = "DB" Then
                    showExpensesOnly = True
                Else
                    showIncomeOnly = True
                End If
            End If


            ' Rows come newest first, so the running balance below is built from the bottom row
            ' upward.
            If MySQLQuickQuery(sSQL & sWhere & " ORDER BY TransDate DESC,TransactionID DESC", myTable, False) Then

                Grid_SetColTypes(PickMode.PM_Nothing, myTable, TransGrid, False)

                For i = 0 To myTable.Rows.Count - 1

                    Dim row As DataRow = myTable.Rows(i)

                    TransGrid.Rows.Add()
                    Dim n As Integer = TransGrid.Rows.Count - 1


                    TransGrid.Cells(n, 0).Value = row("TransactionID")
                    TransGrid.Cells(n, 1).Value = row("TransLinkID")
                    TransGrid.Cells(n, 2).Value = row("TransDate")
                    TransGrid.Cells(n, 3).Value = GetTransactionTypeString(row("TransType"))
                    TransGrid.Cells(n, 4).Value = row("TransRef")
                    TransGrid.Cells(n, 5).Value = OppositeAccount(row, True)
                    ' For example, a TransAmount of 50 on a DB account becomes a = -50, which
                    ' gives Debit 50 and Credit 0; zero fills both columns with 0.
                    Dim a As Decimal = row("TransAmount")
                    If DBCR.Text = "DB" Then a = -a
                    Dim am As Decimal
                    If a < 0 Then
                        am = -a
                    Else
                        am = 0
                    End If
                    TransGrid.Cells(n, 6).Value = am

                    If a > 0 Then
                        am = a
                    Else
                        am = 0
                    End If
                    TransGrid.Cells(n, 7).Value = am

                    ' And binds tighter than Or. Filtered rows are only tagged here so that their
                    ' amounts still count toward the running balance.
                    If a > 0 And showExpensesOnly Or a < 0 And showIncomeOnly Then
                        TransGrid.Rows(n).Tag = "Remove"
                    Else

                        TransGrid.Rows(n).Tag = "Keep"
                    End If

                    ' Reconciled rows show the tick image from CreateImageList.
                    If ValidID(row("ReconcileID")) Then
                        TransGrid.Cells(n, 9).Value = " "
                        TransGrid.Cells(n, 9).ImageIndex = 0
                    End If

                Next

            End If

            ' The loop runs from the oldest row to the newest. It adds credit and subtracts debit,
            ' so an opening 100, then credit 30, then debit 20 gives 130 and then 110. A row is
            ' removed only after it has been counted, and going backward keeps the lower indexes
            ' valid.
            For i = TransGrid.Rows.Count - 1 To 0 Step -1
                runningTotal = runningTotal - TransGrid.Cells(i, 6).Value + TransGrid.Cells(i, 7).Value
                TransGrid.Cells(i, 8).Value = runningTotal

                If TransGrid.Rows(i).Tag = "Remove" Then
                    TransGrid.Rows.RemoveAt(i)

                End If

            Next

            TransGrid.EndUpdate()
            CleanupDT(myTable)
            WaitOff()

        End If

    End Sub

    Private Sub TransferBut_Click(sender As Object, e As EventArgs) Handles TransferBut.Click

        ' A transfer opened with 0 as the first argument, where DoEdit passes a link id, and with
        ' the current account id.
        DoTransfer(0, GetInteger(AccountID.Text), 0, 0D, 0)


    End Sub

    Private Sub ReconcileBut_Click(sender As Object, e As EventArgs) Handles ReconcileBut.Click

        ' Reconciliation works on the current account; ticks show in Rec. after the
        ' "Reconciliation Update" event reloads the grid.
        DoNewReconcile(GetInteger(AccountID.Text))

    End Sub
End Class
