<Collection("Program")>
Public Class LedgerTests

    ''' <summary>A new account of the named type (AccountTypes), with a name unique to the test.</summary>
    Private Shared Function NewAccount(Name As String, AccType As String) As Integer
        Dim TypeID = CInt(Scalar("SELECT AccountTypeID FROM AccountTypes WHERE AccountType = @p0", AccType))
        Execute("INSERT INTO Accounts (Account, FullAccount, AccountTypeID) VALUES (@p0, @p0, @p1)", Name, TypeID)
        Return CInt(Scalar("SELECT AccountID FROM Accounts WHERE Account = @p0", Name))
    End Function

    Private Shared Function Balance(AccountID As Integer) As Decimal
        Return CDec(Scalar("SELECT CurrentBalance FROM Accounts WHERE AccountID = @p0", AccountID))
    End Function

    ''' <summary>The text of every cell of a grid, row by row.</summary>
    Private Shared Function GridText(G As TenTec.Windows.iGridLib.iGrid) As List(Of String)
        Return Ui(Function() Enumerable.Range(0, G.Rows.Count).Select(Function(r) String.Join("|", Enumerable.Range(0, G.Cols.Count).Select(Function(c) Convert.ToString(G.CellValues(r, c))))).ToList())
    End Function

    <Fact>
    Public Sub TransferFundsMovesMoneyBetweenTwoAccountsAndTheBankingWindowShowsIt()
        Dim A = NewAccount("Transfer from jobs28", "Bank")
        Dim B = NewAccount("Transfer to jobs28", "Bank")
        Ui(Sub() MainOption("Transfer funds"))
        Dim F = Opened(Of TransferForm)()
        Assert.NotNull(F)
        Ui(Sub() F.ChooseFromBut.PerformClick())
        Pick(A)
        Ui(Sub() F.ChooseToBut.PerformClick())
        Pick(B)
        Ui(Sub()
               F.PaymentAmount.Text = "125.50"
               F.Record.Text = "T28"
               F.OKBut.PerformClick()
           End Sub)
        Assert.Equal(125.5D, Balance(A))
        Assert.Equal(-125.5D, Balance(B))
        Dim PID = CInt(Scalar("SELECT PaymentID FROM Payments WHERE FromAccountID = @p0 AND AccountID = @p1", A, B))
        Assert.Equal(2, CInt(Scalar("SELECT COUNT(*) FROM Transactions WHERE TransLinkID = @p0 AND TransType = @p1", PID, CInt(TransactionType.TT_Transfer))))

        ' The banking window of the receiving account lists the transfer as money in.
        Ui(Sub() MainOption("Transactions"))
        Dim BF = Opened(Of BankingForm)()
        Ui(Sub() BF.ChooseAccountBut.PerformClick())
        Pick(B)
        Dim Rows = GridText(BF.TransGrid)
        Dim R = Rows.FindIndex(Function(x) x.Contains("|Transfer|T28|") AndAlso x.Contains("Transfer from jobs28"))
        Assert.True(R >= 0, String.Join(vbLf, Rows))

        ' Its Edit opens the transfer; a new amount replaces the old postings.
        Ui(Sub()
               BF.TransGrid.SetCurRow(R)
               BF.EditBut.PerformClick()
           End Sub)
        Dim F2 = Opened(Of TransferForm)()
        Assert.Equal(PID.ToString, Ui(Function() F2.PaymentID.Text))
        Ui(Sub()
               F2.PaymentAmount.Text = "100"
               F2.OKBut.PerformClick()
           End Sub)
        Assert.Equal(100D, Balance(A))
        Assert.Equal(-100D, Balance(B))
        Assert.Equal(2, CInt(Scalar("SELECT COUNT(*) FROM Transactions WHERE TransLinkID = @p0 AND TransType = @p1", PID, CInt(TransactionType.TT_Transfer))))
        Assert.Contains(GridText(BF.TransGrid), Function(x) x.Contains("|Transfer|T28|") AndAlso x.Contains("|100"))
        Ui(Sub() BF.Close())
    End Sub

    ''' <summary>Fills a journal line as a user does: the account through its picklist, then the debit or credit.</summary>
    Private Shared Sub JournalLine(F As JournalEntryForm, r As Integer, AccountID As Integer, Debit As String, Credit As String)
        ClickEllipsis(F.EntryGrid, r, 1)
        Pick(AccountID)
        If Debit <> "" Then TypeInCell(F.EntryGrid, r, 2, Debit)
        If Credit <> "" Then TypeInCell(F.EntryGrid, r, 3, Credit)
    End Sub

    <Fact>
    Public Sub JournalEntryPostsBalancedLinesAndRefusesAnUnbalancedOne()
        Dim Exp = NewAccount("Journal expense jobs28", "Expense")
        Dim Bank = NewAccount("Journal bank jobs28", "Bank")
        Ui(Sub() MainOption("Journal entry"))
        Dim F = Opened(Of JournalEntryForm)()
        Assert.NotNull(F)
        Ui(Sub() F.EntryMemo.Text = "Journal jobs28")
        JournalLine(F, 0, Exp, "80", "")
        JournalLine(F, 1, Bank, "", "70")

        ' Out by 10: the window says so and refuses to post.
        Dim n = Seen.Count
        Ui(Sub() F.OKBut.PerformClick())
        Pump(200)
        Assert.Contains(Seen.Skip(n), Function(s) s.Contains("This journal entry does not balance"))
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM Entries WHERE EntryMemo = 'Journal jobs28'")))
        Assert.Equal(0D, Balance(Exp))

        TypeInCell(F.EntryGrid, 1, 3, "80")
        Ui(Sub() F.OKBut.PerformClick())
        Dim EID = CInt(Scalar("SELECT EntryID FROM Entries WHERE EntryMemo = 'Journal jobs28'"))
        Assert.Equal(-80D, Balance(Exp))
        Assert.Equal(80D, Balance(Bank))
        Assert.Equal(2, CInt(Scalar("SELECT COUNT(*) FROM Transactions WHERE TransLinkID = @p0 AND TransType = @p1", EID, CInt(TransactionType.TT_Entry))))

        ' The general ledger shows the entry, and its Edit opens the entry again.
        Ui(Sub() MainOption("General ledger"))
        Dim L = Opened(Of LedgerForm)()
        Dim Rows = GridText(L.TransGrid)
        Dim R = Rows.FindIndex(Function(x) x.Contains("|Entry|" & EID & "|"))
        Assert.True(R >= 0, String.Join(vbLf, Rows.Take(5)))
        Assert.Contains(Rows, Function(x) x.Contains("Journal expense jobs28|80.00|0"))
        Ui(Sub() F.Close())
        Ui(Sub()
               L.TransGrid.SetCurRow(R)
               L.EditBut.PerformClick()
           End Sub)
        Dim F2 = Opened(Of JournalEntryForm)()
        Assert.True(F2 IsNot Nothing, String.Join(vbLf, Seen))
        Assert.Equal(EID.ToString, Ui(Function() F2.EntryID.Text))
        Ui(Sub() F2.Close())
        Ui(Sub() L.Close())
    End Sub

    Private Shared Function NewClient(Name As String) As Integer
        Execute("INSERT INTO Clients (FirstName, ClientCompany, FullClientCompany) VALUES ('', @p0, @p0)", Name)
        Return CInt(Scalar("SELECT ClientID FROM Clients WHERE ClientCompany = @p0", Name))
    End Function

    ''' <summary>
    ''' A journal, posted by the program's TransactionEntry, that debits the client's receivable
    ''' and credits an income account: something the client owes, with its JEs row. Returns the JEID.
    ''' </summary>
    Private Shared Function ClientDebit(ClientID As Integer, Amount As Decimal, Memo As String) As Integer
        Execute("INSERT INTO Entries (EntryDate, EntryMemo) VALUES (@p0, @p1)", CInt(Date.Now.ToString("yyyyMMdd")), Memo)
        Dim EID = CInt(Scalar("SELECT EntryID FROM Entries WHERE EntryMemo = @p0", Memo))
        Assert.True(Ui(Function() TransactionEntry(EID, New List(Of EntryDataType) From {
            New EntryDataType With {.AccountID = Acc_AR, .Amount = -Amount, .OtherType = "C", .OtherID = ClientID.ToString},
            New EntryDataType With {.AccountID = Acc_Labour, .Amount = Amount, .OtherType = "", .OtherID = "0"}})))
        Return CInt(Scalar("SELECT JEID FROM JEs INNER JOIN Transactions ON JEs.TransactionID = Transactions.TransactionID WHERE TransLinkID = @p0 AND TransType = @p1", EID, CInt(TransactionType.TT_Entry)))
    End Function

    <Fact>
    Public Sub ReceivePaymentAllocatesItToWhatTheClientOwesAndTheReceiptsListShowsIt()
        Dim C = NewClient("Payer jobs28")
        Dim JEID = ClientDebit(C, 200D, "Owed jobs28")
        Dim UF0 = Balance(Acc_UF)
        Ui(Sub() MainOption("Receive payment"))
        Dim F = Opened(Of PaymentForm)()
        Assert.NotNull(F)
        Ui(Sub() F.ChooseClientBut.PerformClick())
        Pick(C)
        Assert.Equal(1, Ui(Function() F.AllocGrid.Rows.Count))
        Ui(Sub()
               F.Media.SelectedIndex = 0
               F.PaymentAmount.Text = "150"
               F.Record.Text = "R28"
               F.AutoApplyBut.PerformClick()
               F.OKBut.PerformClick()
           End Sub)
        Dim PID = CInt(Scalar("SELECT PaymentID FROM Payments WHERE ClientID = @p0", C))
        Assert.Equal(150D, CDec(Scalar("SELECT Amount FROM PayAlloc WHERE PaymentID = @p0 AND JEID = @p1", PID, JEID)))
        Assert.Equal(150D, CDec(Scalar("SELECT Paid FROM JEs WHERE JEID = @p0", JEID)))
        Assert.Equal(0D, CDec(Scalar("SELECT Remainder FROM Payments WHERE PaymentID = @p0", PID)))
        ' The money waits in Undeposited Funds; the client owes the other 50.
        Assert.Equal(UF0 - 150D, Balance(Acc_UF))
        Assert.Equal(-50D, CDec(Scalar("SELECT CurrentBalance FROM Clients WHERE ClientID = @p0", C)))

        Ui(Sub() MainOption("Receipts"))
        Dim L = Opened(Of PayListForm)()
        Assert.Contains(GridText(L.PayGrid), Function(r) r.Contains("Payer jobs28") AndAlso r.Contains("R28"))
        Ui(Sub() L.Close())
    End Sub

    ''' <summary>
    ''' A receipt into Undeposited Funds, with part of it allocated to a journal the client owes,
    ''' saved and posted as the program's TransactionReceipt posts it. Returns the PaymentID.
    ''' </summary>
    Private Shared Function NewReceipt(ClientID As Integer, Amount As Decimal, Record As String, Optional JEID As Integer = 0, Optional Alloc As Decimal = 0) As Integer
        Execute("INSERT INTO Payments (ClientID, AccountID, MediaTypeID, PaymentDate, PaymentAmount, Remainder, Record) VALUES (@p0, @p1, 1, @p2, @p3, @p4, @p5)",
                ClientID, Acc_UF, CInt(Date.Now.ToString("yyyyMMdd")), Amount, Amount - Alloc, Record)
        Dim PID = CInt(Scalar("SELECT PaymentID FROM Payments WHERE Record = @p0", Record))
        If Alloc <> 0 Then
            Execute("INSERT INTO PayAlloc (PaymentID, JEID, Amount) VALUES (@p0, @p1, @p2)", PID, JEID, Alloc)
            Execute("UPDATE JEs SET Paid = Paid + @p0 WHERE JEID = @p1", Alloc, JEID)
        End If
        Assert.True(Ui(Function() TransactionReceipt(PID)))
        Return PID
    End Function

    <Fact>
    Public Sub MakeDepositMovesUndepositedPaymentsToTheBankAndItsDeleteUndoesThat()
        Dim C = NewClient("Depositor jobs28")
        Dim P1 = NewReceipt(C, 40D, "D28a")
        Dim P2 = NewReceipt(C, 60D, "D28b")
        Dim Bank = NewAccount("Deposit bank jobs28", "Bank")
        Dim UF0 = Balance(Acc_UF)
        Ui(Sub() MainOption("Make deposit"))
        Dim F = Opened(Of DepositForm)()
        Assert.NotNull(F)
        Ui(Sub() F.ChooseAccountBut.PerformClick())
        Pick(Bank)
        ' Tick the two payments (the grid's tick column is 1).
        Dim Rows = GridText(F.PayGrid)
        For Each PID In {P1, P2}
            Dim R = Rows.FindIndex(Function(x) x.StartsWith(PID & "|"))
            Ui(Sub()
                   F.PayGrid.Cells(R, 1).Value = True
               End Sub)
        Next
        Ui(Sub()
               F.DepositMemo.Text = "Deposit jobs28"
               F.OKBut.PerformClick()
           End Sub)
        Dim DID = CInt(Scalar("SELECT DepositID FROM Deposits WHERE DepositMemo = 'Deposit jobs28'"))
        Assert.Equal(100D, CDec(Scalar("SELECT DepositAmount FROM Deposits WHERE DepositID = @p0", DID)))
        Assert.Equal(2, CInt(Scalar("SELECT COUNT(*) FROM Payments WHERE DepositID = @p0 AND AccountID = @p1", DID, Bank)))
        Assert.Equal(-100D, Balance(Bank))
        Assert.Equal(UF0 + 100D, Balance(Acc_UF))

        ' The banking window of the bank shows the deposit and the bank's balance.
        Ui(Sub() MainOption("Transactions"))
        Dim BF = Opened(Of BankingForm)()
        Ui(Sub() BF.ChooseAccountBut.PerformClick())
        Pick(Bank)
        Assert.Contains(GridText(BF.TransGrid), Function(r) r.Contains("|Deposit|") AndAlso r.Contains("|100.00|"))
        Assert.Equal(Ui(Function() FormatCurrency(100D)), Ui(Function() BF.Balance.Text))
        ' Opened again, it starts on that bank, with the same balance.
        Ui(Sub() BF.Close())
        Ui(Sub() MainOption("Transactions"))
        BF = Opened(Of BankingForm)()
        Assert.Equal(Bank.ToString, Ui(Function() BF.AccountID.Text))
        Assert.Equal(Ui(Function() FormatCurrency(100D)), Ui(Function() BF.Balance.Text))
        Ui(Sub() BF.Close())

        ' The deposits list shows it; its Delete undoes the postings and releases the payments.
        Ui(Sub() MainOption("Deposits"))
        Dim L = Opened(Of DepositListForm)()
        Dim LR = GridText(L.DepositGrid).FindIndex(Function(x) x.Contains("Deposit jobs28"))
        Assert.True(LR >= 0)
        Answer(Click("Yes"))
        Ui(Sub()
               L.DepositGrid.SetCurRow(LR)
               L.DeleteBut.PerformClick()
           End Sub)
        Assert.Equal(0D, Balance(Bank))
        Assert.Equal(UF0, Balance(Acc_UF))
        Assert.Equal(2, CInt(Scalar("SELECT COUNT(*) FROM Payments WHERE PaymentID IN (@p0, @p1) AND DepositID = 0 AND AccountID = @p2", P1, P2, Acc_UF)))
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM Transactions WHERE TransLinkID = @p0 AND TransType = @p1", DID, CInt(TransactionType.TT_Deposit))))
        Ui(Sub() L.Close())
    End Sub

    ''' <summary>
    ''' What the integrity check would change: the balances and allocations its recalculations put
    ''' right, plus the postings it reports as unbalanced (its own query).
    ''' </summary>
    Private Shared Function IntegrityFixes() As String
        Dim Fixes = Ui(Function() New Dictionary(Of String, Integer) From {
            {"client balances", CalcClientBalances()}, {"supplier balances", CalcSupplierBalances()},
            {"job allocations", RecalcJobPayAlloc()}, {"PO allocations", RecalcPOPayAlloc()},
            {"journal allocations", RecalcJEPayAlloc()}, {"payment remainders", RecalcPayRemainder()},
            {"account balances", RecalcAccounts()}})
        Fixes.Add("unbalanced postings", CInt(Scalar("SELECT COUNT(*) FROM (Select BaseID from Transactions WHERE MimicID = 0 AND TransRef <> '-SUMMARY-' AND TransAccID <> @p0" &
                        " GROUP BY BaseID,TransType,TransLinkID,TransRef HAVING Sum(TransAmount) <> 0) AS U", Acc_WIP)))
        Return String.Join(", ", Fixes.Where(Function(x) x.Value <> 0).Select(Function(x) x.Value & " " & x.Key))
    End Function

    <Fact>
    Public Sub PostingsAndTheirUndoBalanceAsTheIntegrityCheckRecomputesThem()
        Dim C = NewClient("Engine client jobs28")
        Execute("INSERT INTO Suppliers (Supplier) VALUES ('Engine tax office jobs28')")
        Dim S = CInt(Scalar("SELECT SupplierID FROM Suppliers WHERE Supplier = 'Engine tax office jobs28'"))
        Dim Bank = NewAccount("Engine bank jobs28", "Bank")
        Dim Bank2 = NewAccount("Engine savings jobs28", "Bank")
        Dim Today = CInt(Date.Now.ToString("yyyyMMdd"))
        IntegrityFixes()
        Dim Before = CInt(Scalar("SELECT COUNT(*) FROM Transactions"))
        Dim UF0 = Balance(Acc_UF), AR0 = Balance(Acc_AR), TP0 = Balance(Acc_TP), Lab0 = Balance(Acc_Labour)

        ' Post: a journal the client owes, a receipt paying part of it, a deposit of that
        ' receipt, a transfer and a tax payment.
        Dim JEID = ClientDebit(C, 300D, "Engine owed jobs28")
        Dim EID = CInt(Scalar("SELECT EntryID FROM Entries WHERE EntryMemo = 'Engine owed jobs28'"))
        Dim PID = NewReceipt(C, 120D, "Engine R jobs28", JEID, 100D)
        Execute("INSERT INTO Deposits (AccountID, FromAccountID, DepositDate, DepositMemo) VALUES (@p0, @p1, @p2, 'Engine D jobs28')", Bank, Acc_UF, Today)
        Dim DID = CInt(Scalar("SELECT DepositID FROM Deposits WHERE DepositMemo = 'Engine D jobs28'"))
        Execute("UPDATE Payments SET DepositID = @p0, AccountID = @p1 WHERE PaymentID = @p2", DID, Bank, PID)
        Assert.True(Ui(Function() DepositUpdate(DID)))
        Execute("INSERT INTO Payments (FromAccountID, AccountID, PaymentDate, PaymentAmount, Record) VALUES (@p0, @p1, @p2, 50, 'Engine T jobs28')", Bank, Bank2, Today)
        Dim TID = CInt(Scalar("SELECT PaymentID FROM Payments WHERE Record = 'Engine T jobs28'"))
        Assert.True(Ui(Function() TransactionTransfer(TID)))
        Execute("INSERT INTO Payments (SupplierID, POID, AccountID, MediaTypeID, PaymentDate, PaymentAmount, Record) VALUES (@p0, -2, @p1, 1, @p2, 30, 'Engine B jobs28')", S, Bank, Today)
        Dim BID = CInt(Scalar("SELECT PaymentID FROM Payments WHERE Record = 'Engine B jobs28'"))
        Execute("INSERT INTO PayAlloc (PaymentID, AccountID, Amount) VALUES (@p0, @p1, 30)", BID, Acc_TP)
        Assert.True(Ui(Function() TransactionBillPayment(BID)))

        Assert.Equal(-120D + 50D + 30D, Balance(Bank))
        Assert.Equal(-50D, Balance(Bank2))
        Assert.Equal(UF0, Balance(Acc_UF))
        Assert.Equal(AR0 - 300D + 120D, Balance(Acc_AR))
        Assert.Equal(TP0 - 30D, Balance(Acc_TP))
        Assert.Equal(-180D, CDec(Scalar("SELECT CurrentBalance FROM Clients WHERE ClientID = @p0", C)))
        Assert.Equal("", IntegrityFixes())

        ' Undo them all, the deposit first (it hands the receipt back to Undeposited Funds).
        Assert.True(Ui(Function() TransactionDepositUndo(DID, True)))
        Assert.Equal("", IntegrityFixes())
        Assert.True(Ui(Function() TransactionReceiptUndo(PID, True)))
        Assert.True(Ui(Function() TransactionEntryUndo(EID, True)))
        Assert.True(Ui(Function() TransactionTransferUndo(TID, True)))
        Assert.True(Ui(Function() TransactionBillPaymentUndo(BID, True)))
        Assert.Equal("", IntegrityFixes())
        Assert.Equal(Before, CInt(Scalar("SELECT COUNT(*) FROM Transactions")))
        Assert.Equal({UF0, AR0, TP0, Lab0, 0D, 0D}, {Balance(Acc_UF), Balance(Acc_AR), Balance(Acc_TP), Balance(Acc_Labour), Balance(Bank), Balance(Bank2)})
        Assert.Equal(0D, CDec(Scalar("SELECT CurrentBalance FROM Clients WHERE ClientID = @p0", C)))
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM PayAlloc WHERE PaymentID IN (@p0, @p1)", PID, BID)))
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM JEs WHERE JEID = @p0", JEID)))
    End Sub

    <Fact>
    Public Sub ChartOfAccountsAddsAFixedAssetWithItsOpeningBalanceAndEquipmentRecord()
        Ui(Sub() MainOption("Chart of accounts"))
        Dim PL = Opened(Of PicklistForm)()
        Ui(Sub() PL.NewBut.PerformClick())
        Dim F = Opened(Of AccountDetailsForm)()
        Assert.NotNull(F)
        Ui(Sub()
               F.Account.Text = "Hoist jobs28"
               F.AccCombo.SelectedIndex = Enumerable.Range(0, F.AccCombo.Items.Count).First(Function(i) F.AccCombo.Items(i).ToString() = "Fixed Asset")
               F.CBBox.Text = "1000"
           End Sub)
        ' Asked whether to add it to the equipment register: yes.
        Answer(Click("Yes"))
        Ui(Sub() F.OKBut.PerformClick())
        Pump(200)
        Dim AID = CInt(Scalar("SELECT AccountID FROM Accounts WHERE Account = 'Hoist jobs28'"))
        Assert.Equal(-1000D, Balance(AID))
        Assert.Equal(1000D, CDec(Scalar("SELECT SUM(TransAmount) FROM Transactions WHERE TransAccID = @p0 AND BaseID IN (SELECT BaseID FROM Transactions WHERE TransAccID = @p1)", Acc_OBalE, AID)))
        Dim E = Opened(Of EquipmentDetailsForm)()
        Assert.True(E IsNot Nothing, String.Join(vbLf, Seen))
        Assert.Equal("Hoist jobs28", Ui(Function() E.Equipment.Text))
        Ui(Sub()
               E.SerialNo.Text = "SN28"
               E.OKBut.PerformClick()
           End Sub)
        Assert.Equal("SN28", CStr(Scalar("SELECT SerialNo FROM Equipment WHERE Equipment = 'Hoist jobs28'")))

        ' Opened again from the list, the account shows its opening balance and its Ledger button
        ' lists the account's postings.
        Ui(Sub()
               PL.HighlightRecord(AID, False)
               PL.EditBut.PerformClick()
           End Sub)
        Dim F2 = Opened(Of AccountDetailsForm)()
        Assert.Equal(1000D, Ui(Function() GetCurrency(F2.CBBox.Text)))
        Ui(Sub() F2.LedgerBut.PerformClick())
        Dim L = Opened(Of LedgerForm)()
        Pump(1300)
        Dim Rows = GridText(L.TransGrid)
        Assert.True(Rows.Count > 0 AndAlso Rows.All(Function(x) x.Contains("Hoist jobs28")), String.Join(vbLf, Rows))
        Ui(Sub()
               L.Close()
               F2.Close()
               PL.Close()
           End Sub)
    End Sub

    ''' <summary>The text of the open report window with this title (closing it), or Nothing.</summary>
    Private Shared Function ReportText(Title As String) As String
        Pump()
        Return Ui(Function()
                      Dim F = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(x) x.Text = Title AndAlso x.Controls.OfType(Of Stimulsoft.Report.Viewer.StiViewerControl).Any())
                      If F Is Nothing Then Return Nothing
                      Dim T = AllControls(F).OfType(Of TextBox).First().Text
                      F.Close()
                      Return T
                  End Function)
    End Function

    <Fact>
    Public Sub GeneralLedgerFindsAPostingOpensItsSourceDocumentAndPrintsIt()
        Dim C = NewClient("Ledger client jobs28")
        Dim PID = NewReceipt(C, 42D, "LG28")
        Ui(Sub() MainOption("General ledger"))
        Dim L = Opened(Of LedgerForm)()
        Try
            LedgerFindsOpensAndPrints(L, PID)
        Finally
            Ui(Sub() L.Close())
        End Try
    End Sub

    Private Shared Sub LedgerFindsOpensAndPrints(L As LedgerForm, PID As Integer)
        Ui(Sub()
               L.Reference.Text = "LG28"
               L.RestrictRef.Checked = True
           End Sub)
        Pump(1300)
        Dim Rows = GridText(L.TransGrid)
        Assert.True(Rows.Count = 2 AndAlso Rows(0).Contains("|Receipt|LG28|"), String.Join(vbLf, Rows))

        ' Edit opens the receipt the posting came from.
        Ui(Sub()
               L.TransGrid.SetCurRow(1)
               L.EditBut.PerformClick()
           End Sub)
        Dim P = Opened(Of PaymentForm)()
        Assert.Equal(PID.ToString, Ui(Function() P.PaymentID.Text))
        Ui(Sub() P.Close())

        ' Print reports what the grid shows.
        Ui(Sub() L.PrintBut.PerformClick())
        Dim T = ReportText("General ledger printout")
        Assert.True(T IsNot Nothing AndAlso T.Contains("LG28") AndAlso T.Contains("Accounts Receivable - Ledger client"), T & String.Join(vbLf, Seen))

        ' New entry opens a blank journal.
        Ui(Sub() L.EntryBut.PerformClick())
        Dim J = Opened(Of JournalEntryForm)()
        Assert.False(Ui(Function() ValidID(J.EntryID.Text)))
        Ui(Sub() J.Close())
    End Sub

    <Fact>
    Public Sub ReconcileMatchesABankStatementAddsChargesAndInterestAndPrints()
        Dim Bank = NewAccount("Reconcile bank jobs28", "Bank")
        Dim Other = NewAccount("Reconcile other jobs28", "Bank")
        Dim Fees = NewAccount("Reconcile fees jobs28", "Expense")
        Dim Interest = NewAccount("Reconcile interest jobs28", "Other Income")
        Dim Today = Date.Now
        ' Money in (200) and out (50), each a transfer with the other account.
        For Each T In {New With {.From = Other, .To_ = Bank, .Amt = 200D, .Ref = "IN28"}, New With {.From = Bank, .To_ = Other, .Amt = 50D, .Ref = "OUT28"}}
            Execute("INSERT INTO Payments (FromAccountID, AccountID, PaymentDate, PaymentAmount, Record) VALUES (@p0, @p1, @p2, @p3, @p4)", T.From, T.To_, CInt(Today.ToString("yyyyMMdd")), T.Amt, T.Ref)
            Dim PID = CInt(Scalar("SELECT PaymentID FROM Payments WHERE Record = @p0", T.Ref))
            Assert.True(Ui(Function() TransactionTransfer(PID)))
        Next
        Dim Csv = IO.Path.Combine(IO.Path.GetTempPath(), "jobs28-statement.csv")
        Dim D = Today.ToString("dd/MM/yy")
        IO.File.WriteAllText(Csv, D & ",200.00,IN28" & vbCrLf & D & ",-50.00,OUT28" & vbCrLf & D & ",-999.00,NOTOURS" & vbCrLf)

        Ui(Sub() MainOption("Reconcile"))
        Pick(Bank)
        Dim F = Opened(Of ReconcileForm)()
        Assert.True(F IsNot Nothing, String.Join(vbLf, Seen))
        Try
            Dim n = Seen.Count
            Answer(ChooseFile(Csv))
            Ui(Sub() F.ImportBut.PerformClick())
            Pump(200)
            Assert.Contains(Seen.Skip(n), Function(s) s.Contains("3 records processed.") AndAlso s.Contains("2 records with good matches.") AndAlso s.Contains("1 records with no match."))
            Assert.Equal(2, GridText(F.TransGrid).Where(Function(r) r.EndsWith("|True")).Count())

            ' Bank charges of 5 and interest of 2, each its own entry, ticked as they are made.
            Ui(Sub() F.ChooseChargesAccount.PerformClick())
            Pick(Fees)
            Ui(Sub()
                   F.ChargesAmount.Text = "5"
                   F.CreateChargeBut.PerformClick()
               End Sub)
            Ui(Sub() F.ChooseEarningsAccount.PerformClick())
            Pick(Interest)
            Ui(Sub()
                   F.EarningsAmount.Text = "2"
                   F.CreateEarnBut.PerformClick()
               End Sub)
            Assert.Equal(-5D, Balance(Fees))
            Assert.Equal(2D, Balance(Interest))
            Assert.Equal(4, GridText(F.TransGrid).Where(Function(r) r.EndsWith("|True")).Count())

            ' 200 - 50 - 5 + 2 leaves nothing to adjust; Print saves the reconciliation and reports it.
            Ui(Sub()
                   F.CBal.Text = "147.00"
                   F.UpdateBal()
               End Sub)
            Assert.Equal(0D, Ui(Function() GetCurrency(F.Difference.Text)))
            Ui(Sub() F.PrintBut.PerformClick())
            Dim RID = CInt(Scalar("SELECT ReconcileID FROM Reconciles WHERE AccountID = @p0", Bank))
            Assert.Equal(147D, CDec(Scalar("SELECT CBal FROM Reconciles WHERE ReconcileID = @p0", RID)))
            Assert.Equal(4, CInt(Scalar("SELECT COUNT(*) FROM Transactions WHERE TransAccID = @p0 AND ReconcileID = @p1", Bank, RID)))
            Dim T = Ui(Function() Application.OpenForms.Cast(Of Form).Select(Function(x) x.Text).ToList())
            Dim Report = ReportText(T.Last(Function(x) x.ToLower().Contains("reconcil") AndAlso Not x.Contains("Reconcile bank")))
            Assert.True(Report IsNot Nothing AndAlso Report.Contains("OUT28"), Report & String.Join(vbLf, T))
        Finally
            Ui(Sub() F.Close())
        End Try
    End Sub

    <Fact>
    Public Sub ReconciliationsListOpensOneAndUndoesOnlyTheLatest()
        Dim Bank = NewAccount("Reconciled bank jobs28", "Bank")
        Dim Other = NewAccount("Reconciled other jobs28", "Bank")
        Dim Today = CInt(Date.Now.ToString("yyyyMMdd"))
        Dim RIDs As New List(Of Integer)
        For Each Ref In {"RL28a", "RL28b"}
            Execute("INSERT INTO Payments (FromAccountID, AccountID, PaymentDate, PaymentAmount, Record) VALUES (@p0, @p1, @p2, 10, @p3)", Other, Bank, Today, Ref)
            Dim PID = CInt(Scalar("SELECT PaymentID FROM Payments WHERE Record = @p0", Ref))
            Assert.True(Ui(Function() TransactionTransfer(PID)))
            Execute("INSERT INTO Reconciles (AccountID, ReconcileDate, StatementNo, OBal, CBal) VALUES (@p0, @p1, @p2, @p3, @p4)", Bank, Today, Ref, 10 * RIDs.Count, 10 * RIDs.Count + 10)
            RIDs.Add(CInt(Scalar("SELECT ReconcileID FROM Reconciles WHERE StatementNo = @p0", Ref)))
            Execute("UPDATE Transactions SET ReconcileID = @p0 WHERE TransAccID = @p1 AND TransLinkID = @p2 AND TransType = @p3", RIDs.Last, Bank, PID, CInt(TransactionType.TT_Transfer))
        Next

        Ui(Sub() MainOption("Reconciliations"))
        Dim L = Opened(Of ReconcileListForm)()
        Try
            Dim Rows = GridText(L.RecGrid)
            Dim Row = Function(RID As Integer) Rows.FindIndex(Function(x) x.StartsWith(RID & "|"))
            Assert.True(Row(RIDs(0)) >= 0 AndAlso Row(RIDs(1)) >= 0, String.Join(vbLf, Rows))

            ' Opened from the list, the older one shows only its own item.
            Ui(Sub()
                   L.RecGrid.SetCurRow(Row(RIDs(0)))
                   L.EditBut.PerformClick()
               End Sub)
            Dim F = Opened(Of ReconcileForm)()
            Assert.Equal(RIDs(0).ToString, Ui(Function() F.ReconcileID.Text))
            Assert.Equal(1, Ui(Function() F.TransGrid.Rows.Count))
            Ui(Sub() F.Close())

            ' The older one cannot be undone; the latest can.
            Dim n = Seen.Count
            Ui(Sub() L.DeleteBut.PerformClick())
            Assert.Contains(Seen.Skip(n), Function(s) s.Contains("only the most recent reconciliation for an account can be undone"))
            Answer(Click("Yes"))
            Ui(Sub()
                   L.RecGrid.SetCurRow(Row(RIDs(1)))
                   L.DeleteBut.PerformClick()
               End Sub)
            Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM Reconciles WHERE ReconcileID = @p0", RIDs(1))))
            Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM Transactions WHERE ReconcileID = @p0", RIDs(1))))
            Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM Transactions WHERE ReconcileID = @p0", RIDs(0))))
            Pump(1200)
            Assert.DoesNotContain(GridText(L.RecGrid), Function(x) x.StartsWith(RIDs(1) & "|"))
        Finally
            Ui(Sub() L.Close())
        End Try
    End Sub

    <Fact>
    Public Sub BillPaymentsListExportsTheTickedPaymentsToABankFileAndPrints()
        Execute("INSERT INTO Suppliers (Supplier, FullSupplier, BankBSB, BankAccountNumber, BankAccountName) VALUES ('Payee jobs28', 'Payee jobs28', '062-000', '12345678', 'PAYEE JOBS28')")
        Dim S = CInt(Scalar("SELECT SupplierID FROM Suppliers WHERE Supplier = 'Payee jobs28'"))
        Dim Bank = NewAccount("Bill pay bank jobs28", "Bank")
        Execute("INSERT INTO Payments (SupplierID, AccountID, MediaTypeID, PaymentDate, PaymentAmount, Remainder, Record) VALUES (@p0, @p1, 1, @p2, 123.45, 123.45, 'ABA28')", S, Bank, CInt(Date.Now.ToString("yyyyMMdd")))
        Dim PID = CInt(Scalar("SELECT PaymentID FROM Payments WHERE Record = 'ABA28'"))
        Assert.True(Ui(Function() TransactionBillPayment(PID)))

        Ui(Sub() MainOption("Bill payments"))
        Dim L = Opened(Of BillPayListForm)()
        Try
            Dim R = GridText(L.BillGrid).FindIndex(Function(x) x.StartsWith(PID & "|"))
            Assert.True(R >= 0)
            ClickCell(L.BillGrid, R, Ui(Function() L.BillGrid.Cols.Count - 1))
            Dim FileName = IO.Path.Combine(IO.Path.GetTempPath(), "jobs28-" & Guid.NewGuid().ToString("N") & ".aba")
            Answer(ChooseFile(FileName))
            Ui(Sub() L.ExportBut.PerformClick())
            Assert.True(IO.File.Exists(FileName), String.Join(vbLf, Seen))
            Dim Lines = IO.File.ReadAllLines(FileName)
            IO.File.Delete(FileName)
            ' Descriptive record, the payment, the balancing debit and the file total.
            Assert.Equal(4, Lines.Length)
            Assert.StartsWith("1062-000 12345678 500000012345PAYEE JOBS28", Lines(1))
            Assert.Contains("ABA28", Lines(1))
            Assert.StartsWith("7999-999", Lines(3))
            Assert.True(CBool(Scalar("SELECT ABAD FROM Payments WHERE PaymentID = @p0", PID)))

            ' The list prints what it shows.
            Ui(Sub() L.PrintBut.PerformClick())
            Dim T = ReportText("Bill payment list")
            Assert.True(T IsNot Nothing AndAlso T.Contains("Payee jobs28"), T & String.Join(vbLf, Seen))
        Finally
            Ui(Sub() L.Close())
        End Try
    End Sub

    <Fact>
    Public Sub BudgetingKeepsTypedFiguresImportsLastYearsAndReports()
        Dim Exp = NewAccount("Budget expense jobs28", "Expense")
        ' Last year's figure for February, waiting to be imported.
        Execute("INSERT INTO Budget (AccountID, Month, Budget) VALUES (@p0, 20270201, 300)", Exp)
        Ui(Sub() MainOption("Budgeting"))
        Dim F = Opened(Of BudgetForm)()
        Try
            Ui(Sub()
                   F.MonthsCombo.Text = "12"
                   F.YearCombo.Text = "2028"
                   F.MonthCombo.Text = "January"
               End Sub)
            Dim R = GridText(F.BudgetGrid).FindIndex(Function(x) x.StartsWith(Exp & "|"))
            TypeInCell(F.BudgetGrid, R, 2, "500")
            Assert.Equal(500D, CDec(Scalar("SELECT Budget FROM Budget WHERE AccountID = @p0 AND Month = 20280101", Exp)))
            Dim Rows = GridText(F.BudgetGrid)
            Dim TotalExp = Rows.First(Function(x) x.StartsWith("-2|Total Expenses|"))
            Assert.StartsWith("-2|Total Expenses|500", TotalExp)

            Answer(Click("Yes"))
            Ui(Sub() F.ImportBut.PerformClick())
            Assert.Equal(300D, CDec(Scalar("SELECT Budget FROM Budget WHERE AccountID = @p0 AND Month = 20280201", Exp)))
            Assert.Equal(300D, Ui(Function() GetCurrency(F.BudgetGrid.CellValues(R, 3))))

            ' The report, without the actual figures.
            Answer(Click("No"))
            Ui(Sub() F.ReportBut.PerformClick())
            Dim T = ReportText("Budget")
            Assert.True(T IsNot Nothing AndAlso T.Contains("Budget expense jobs28") AndAlso T.Contains("300.00"), T & String.Join(vbLf, Seen))
        Finally
            Ui(Sub() F.Close())
        End Try
    End Sub

    <Fact>
    Public Sub TechnicianCostSetupKeepsTheTickedAccounts()
        Dim Tools = NewAccount("Tech tools jobs28", "Expense")
        Ui(Sub() MainOption("Efficiency/productivity report"))
        Dim RO = Opened(Of ReportOptionsForm)()
        Assert.NotNull(RO)
        Try
            Ui(Sub() RO.TechCostBut.PerformClick())
            Dim F = Opened(Of TechCostForm)()
            Assert.NotNull(F)
            Dim R = GridText(F.TCGrid).FindIndex(Function(x) x.StartsWith(Tools & "|"))
            Assert.True(R >= 0)
            ClickCell(F.TCGrid, R, 3)
            Ui(Sub() F.OKBut.PerformClick())
            Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM TechCost WHERE AccountID = @p0", Tools)))

            ' Opened again, the account comes ticked; unticking it takes it out.
            Ui(Sub() RO.TechCostBut.PerformClick())
            F = Opened(Of TechCostForm)()
            Assert.EndsWith("|True", GridText(F.TCGrid)(R))
            ClickCell(F.TCGrid, R, 3)
            Ui(Sub() F.OKBut.PerformClick())
            Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM TechCost WHERE AccountID = @p0", Tools)))
        Finally
            Ui(Sub() RO.Close())
        End Try
    End Sub

    <Fact>
    Public Sub EquipmentRegisterKeepsAnItemWithItsMaintenanceTaskAndDeletesBoth()
        Ui(Sub() MainOption("Equipment maintenance register"))
        Dim L = Opened(Of EquipListForm)()
        Try
            Ui(Sub() L.NewBut.PerformClick())
            Dim E = Opened(Of EquipmentDetailsForm)()
            Ui(Sub()
                   E.Equipment.Text = "Compressor jobs28"
                   E.MainType.Text = "Service"
                   E.FrequencyCombo.SelectedIndex = 3
                   E.TaskBut.PerformClick()
               End Sub)
            Dim EID = CInt(Scalar("SELECT EquipmentID FROM Equipment WHERE Equipment = 'Compressor jobs28'"))
            Dim T = Opened(Of TaskForm)()
            Assert.Equal("Compressor jobs28 - Service", Ui(Function() T.TaskTitle.Text))
            Dim Due = Date.Now.AddDays(30)
            Ui(Sub()
                   T.DueDate.Text = Due.ToString("dd/MM/yy")
                   T.DueTime.Text = "09:00"
                   T.OKBut.PerformClick()
               End Sub)
            Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM Tasks WHERE LinkID = @p0 AND ItemType = 3 AND TaskType = 3", EID)))
            ' The open task is the next service.
            Assert.Equal(CInt(Due.ToString("yyyyMMdd")), CInt(Scalar("SELECT NextServiceDate FROM Equipment WHERE EquipmentID = @p0", EID)))
            Ui(Sub() E.OKBut.PerformClick())
            Assert.Equal(4, CInt(Scalar("SELECT Frequency FROM Equipment WHERE EquipmentID = @p0", EID)))

            Dim Rows = GridText(L.EquipGrid)
            Dim R = Rows.FindIndex(Function(x) x.StartsWith(EID & "|Compressor jobs28|"))
            Assert.True(R >= 0 AndAlso Rows(R).EndsWith("|Yes") AndAlso Rows(R).Contains(Due.ToString("dd/MM/yy")), String.Join(vbLf, Rows))

            ' Deleting it warns that its task goes too.
            Dim n = Seen.Count
            Answer(Click("Yes"))
            Ui(Sub()
                   L.EquipGrid.SetCurRow(R)
                   L.DeleteBut.PerformClick()
               End Sub)
            Assert.Contains(Seen.Skip(n), Function(s) s.Contains("Deleting the item will also delete the associated tasks."))
            Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM Equipment WHERE EquipmentID = @p0", EID)))
            Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM Tasks WHERE LinkID = @p0 AND ItemType = 3 AND TaskType = 3", EID)))
        Finally
            Ui(Sub() L.Close())
        End Try
    End Sub

    <Fact>
    Public Sub SalesListShowsTheInvoicesAndEstimatesAndOpensTheirJobCards()
        Dim C = NewClient("Sales client jobs28")
        Dim Today = CInt(Date.Now.ToString("yyyyMMdd"))
        Execute("INSERT INTO Jobs (ClientID, JobType, OpenedDate, ClosedDate, JobTotalInc, Paid, OrderNumber) VALUES (@p0, 'Invoice', @p1, @p1, 110, 40, 'S28i')", C, Today)
        Execute("INSERT INTO Jobs (ClientID, JobType, OpenedDate, JobTotalInc, OrderNumber) VALUES (@p0, 'Estimate', @p1, 55, 'S28e')", C, Today)
        Dim Inv = CInt(Scalar("SELECT JobID FROM Jobs WHERE OrderNumber = 'S28i'"))
        Dim Est = CInt(Scalar("SELECT JobID FROM Jobs WHERE OrderNumber = 'S28e'"))

        Ui(Sub() MainOption("Sales"))
        Dim S = Opened(Of SalesForm)()
        Try
            ' The unpaid invoices list shows what is still owing.
            Ui(Sub() S.TypeCombo.Text = "Unpaid invoices")
            Dim Rows = GridText(S.SalesGrid)
            Assert.Contains(Rows, Function(x) x.StartsWith(Inv & "|") AndAlso x.Contains("|Invoice|Sales client jobs28|") AndAlso x.EndsWith("|110.00|40.00|70.00"))
            Assert.DoesNotContain(Rows, Function(x) x.StartsWith(Est & "|"))

            ' "View estimates" switches the same window to all estimates.
            Ui(Sub() MainOption("View estimates"))
            Assert.Same(S, Opened(Of SalesForm)())
            Assert.Equal("Estimates - All", Ui(Function() S.TypeCombo.Text))
            Rows = GridText(S.SalesGrid)
            Dim R = Rows.FindIndex(Function(x) x.StartsWith(Est & "|") AndAlso x.Contains("|Estimate|"))
            Assert.True(R >= 0, String.Join(vbLf, Rows))
            Assert.DoesNotContain(Rows, Function(x) x.StartsWith(Inv & "|"))

            ' Open shows the estimate's job card.
            Ui(Sub()
                   S.SalesGrid.SetCurRow(R)
                   S.OpenBut.PerformClick()
               End Sub)
            Dim J = Opened(Of JobCardForm)()
            Assert.True(J IsNot Nothing, String.Join(vbLf, Seen))
            Assert.Equal(Est.ToString, Ui(Function() J.JobID.Text))
            Ui(Sub() J.Close())
        Finally
            Ui(Sub() S.Close())
        End Try
    End Sub
End Class
