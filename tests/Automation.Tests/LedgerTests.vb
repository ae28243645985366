''' <summary>
''' Drives the program's own windows on the UI thread through Ui and then checks the database rows
''' and balances they leave behind. Each test opens a window with MainOption or a button, takes it
''' with Opened, chooses records through PickIn or Pick, and clicks OK inside a Ui block. Tests in
''' the "Program" collection share one database. So every record gets a unique "jobs28" name, and
''' shared accounts such as Undeposited Funds are compared against a baseline read first.
''' LedgerTestData's NewReceipt and ClientDebit skip the windows and post directly through the
''' program's transaction routines.
''' </summary>
<Collection("Program")>
Public Class LedgerTests
    Inherits LedgerTestData

    <Fact>
    Public Sub TransferFundsMovesMoneyBetweenTwoAccountsAndTheBankingWindowShowsIt()
        Dim A = NewAccount("Transfer from jobs28", "Bank")
        Dim B = NewAccount("Transfer to jobs28", "Bank")
        Ui(Sub() MainOption("Transfer funds"))
        Dim F = Opened(Of TransferForm)()
        Assert.NotNull(F)
        PickIn(F.ChooseFromBut, A)
        PickIn(F.ChooseToBut, B)
        Ui(Sub()
               F.PaymentAmount.Text = "125.50"
               F.Record.Text = "T28"
               F.OKBut.PerformClick()
           End Sub)
        ' Money leaving an account is stored positive and money arriving negative, so the source
        ' shows +125.50 and the receiving account -125.50.
        Assert.Equal(125.5D, AccountBalance(A))
        Assert.Equal(-125.5D, AccountBalance(B))
        ' A transfer is one Payments row holding both accounts, found here by the From and To
        ' pair.
        Dim PID = CInt(Scalar("SELECT PaymentID FROM Payments WHERE FromAccountID = @p0 AND AccountID = @p1", A, B))
        ' One posting per account, both linked to the payment by TransLinkID, so the count is 2.
        Assert.Equal(2, CInt(Scalar("SELECT COUNT(*) FROM Transactions WHERE TransLinkID = @p0 AND TransType = @p1", PID, CInt(TransactionType.TT_Transfer))))

        ' The banking window of the receiving account lists the transfer as money in.
        Ui(Sub() MainOption("Transactions"))
        Dim BF = Opened(Of BankingForm)()
        PickIn(BF.ChooseAccountBut, B)
        Dim Rows = GridTexts(BF.TransGrid)
        ' Rows are matched as text with "|" between cells: the type cell, then the reference, plus
        ' the other account's name.
        Dim R = Rows.FindIndex(Function(x) x.Contains("|Transfer|T28|") AndAlso x.Contains("Transfer from jobs28"))
        Assert.True(R >= 0, String.Join(vbLf, Rows))

        ' Its Edit opens the transfer; a new amount replaces the old postings.
        Ui(Sub()
               ' Selecting the row and clicking Edit in one block keeps the click on the selected
               ' transfer.
               BF.TransGrid.SetCurRow(R)
               BF.EditBut.PerformClick()
           End Sub)
        Dim F2 = Opened(Of TransferForm)()
        ' The edit window holds the same PaymentID, so saving rewrites this transfer instead of
        ' adding a new one.
        Assert.Equal(PID.ToString, Ui(Function() F2.PaymentID.Text))
        Ui(Sub()
               F2.PaymentAmount.Text = "100"
               F2.OKBut.PerformClick()
           End Sub)
        Assert.Equal(100D, AccountBalance(A))
        Assert.Equal(-100D, AccountBalance(B))
        ' Still 2 after the edit: the old postings were replaced, not added to, which would have
        ' given 4.
        Assert.Equal(2, CInt(Scalar("SELECT COUNT(*) FROM Transactions WHERE TransLinkID = @p0 AND TransType = @p1", PID, CInt(TransactionType.TT_Transfer))))
        ' The banking window left open already shows the edited amount.
        Assert.Contains(GridTexts(BF.TransGrid), Function(x) x.Contains("|Transfer|T28|") AndAlso x.Contains("|100"))
        Ui(Sub() BF.Close())
    End Sub

    ''' <summary>Fills a journal line as a user does: the account through its picklist, then the debit or credit.</summary>
    Private Shared Sub JournalLine(F As JournalEntryForm, r As Integer, AccountID As Integer, Debit As String, Credit As String)
        ' Column 1 holds the account and is filled through its picklist; columns 2 and 3 hold the
        ' debit and the credit. An empty argument leaves that cell as it was.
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
        ' Skip(n) ignores messages left over from earlier steps.
        Assert.Contains(Seen.Skip(n), Function(s) s.Contains("This journal entry does not balance"))
        ' The refused entry leaves no Entries row and no posting on the expense account.
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM Entries WHERE EntryMemo = 'Journal jobs28'")))
        Assert.Equal(0D, AccountBalance(Exp))

        TypeInCell(F.EntryGrid, 1, 3, "80")
        Ui(Sub() F.OKBut.PerformClick())
        Dim EID = CInt(Scalar("SELECT EntryID FROM Entries WHERE EntryMemo = 'Journal jobs28'"))
        ' A debit is stored negative and a credit positive: the 80 debit to expense gives -80 and
        ' the 80 credit to bank gives +80.
        Assert.Equal(-80D, AccountBalance(Exp))
        Assert.Equal(80D, AccountBalance(Bank))
        Assert.Equal(2, CInt(Scalar("SELECT COUNT(*) FROM Transactions WHERE TransLinkID = @p0 AND TransType = @p1", EID, CInt(TransactionType.TT_Entry))))

        ' The general ledger shows the entry, and its Edit opens the entry again.
        Ui(Sub() MainOption("General ledger"))
        Dim L = Opened(Of LedgerForm)()
        Dim Rows = GridTexts(L.TransGrid)
        ' The ledger shows a journal's EntryID in its reference cell after the "Entry" type.
        Dim R = Rows.FindIndex(Function(x) x.Contains("|Entry|" & EID & "|"))
        Assert.True(R >= 0, String.Join(vbLf, Rows.Take(5)))
        ' The ledger shows the debit as a positive 80.00 in one column, followed by 0 in the
        ' credit column.
        Assert.Contains(Rows, Function(x) x.Contains("Journal expense jobs28|80.00|0"))
        ' Closing the first journal window leaves the window Edit opens as the only
        ' JournalEntryForm.
        Ui(Sub() F.Close())
        Ui(Sub()
               L.TransGrid.SetCurRow(R)
               L.EditBut.PerformClick()
           End Sub)
        Dim F2 = Opened(Of JournalEntryForm)()
        ' The failure message shows every message seen so far.
        Assert.True(F2 IsNot Nothing, SeenText())
        Assert.Equal(EID.ToString, Ui(Function() F2.EntryID.Text))
        Ui(Sub() F2.Close())
        Ui(Sub() L.Close())
    End Sub

    <Fact>
    Public Sub ReceivePaymentAllocatesItToWhatTheClientOwesAndTheReceiptsListShowsIt()
        Dim C = NewClient("Payer jobs28")
        ' The client now owes 200 through one journal, and that journal is the only allocation row
        ' expected below.
        Dim JEID = ClientDebit(C, 200D, "Owed jobs28")
        ' Receipts land in Undeposited Funds, so its balance is measured before this one.
        Dim UF0 = AccountBalance(Acc_UF)
        Ui(Sub() MainOption("Receive payment"))
        Dim F = Opened(Of PaymentForm)()
        Assert.NotNull(F)
        PickIn(F.ChooseClientBut, C)
        Assert.Equal(1, Ui(Function() F.AllocGrid.Rows.Count))
        Ui(Sub()
               F.Media.SelectedIndex = 0
               F.PaymentAmount.Text = "150"
               F.Record.Text = "R28"
               ' AutoApply puts the 150 against the 200 owed before OK saves the receipt.
               F.AutoApplyBut.PerformClick()
               F.OKBut.PerformClick()
           End Sub)
        Dim PID = CInt(Scalar("SELECT PaymentID FROM Payments WHERE ClientID = @p0", C))
        Assert.Equal(150D, CDec(Scalar("SELECT Amount FROM PayAlloc WHERE PaymentID = @p0 AND JEID = @p1", PID, JEID)))
        Assert.Equal(150D, CDec(Scalar("SELECT Paid FROM JEs WHERE JEID = @p0", JEID)))
        ' With all 150 allocated, nothing is left unapplied.
        Assert.Equal(0D, CDec(Scalar("SELECT Remainder FROM Payments WHERE PaymentID = @p0", PID)))
        ' The money waits in Undeposited Funds; the client owes the other 50.
        Assert.Equal(UF0 - 150D, AccountBalance(Acc_UF))
        ' The client owed 200 and paid 150, so 50 is still owed; a client's debt shows as a
        ' negative balance.
        Assert.Equal(-50D, CDec(Scalar("SELECT CurrentBalance FROM Clients WHERE ClientID = @p0", C)))

        Ui(Sub() MainOption("Receipts"))
        Dim L = Opened(Of PayListForm)()
        Assert.Contains(GridTexts(L.PayGrid), Function(r) r.Contains("Payer jobs28") AndAlso r.Contains("R28"))
        Ui(Sub() L.Close())
    End Sub

    <Fact>
    Public Sub MakeDepositMovesUndepositedPaymentsToTheBankAndItsDeleteUndoesThat()
        Dim C = NewClient("Depositor jobs28")
        Dim P1 = NewReceipt(C, 40D, "D28a")
        Dim P2 = NewReceipt(C, 60D, "D28b")
        Dim Bank = NewAccount("Deposit bank jobs28", "Bank")
        ' Read after both receipts, so this baseline already includes their -100.
        Dim UF0 = AccountBalance(Acc_UF)
        Ui(Sub() MainOption("Make deposit"))
        Dim F = Opened(Of DepositForm)()
        Assert.NotNull(F)
        PickIn(F.ChooseAccountBut, Bank)
        ' Tick the two payments (the grid's tick column is 1).
        Dim Rows = GridTexts(F.PayGrid)
        For Each PID In {P1, P2}
            ' Matching the ID with "|" after it keeps payment 12 from matching row 123.
            Dim R = Rows.FindIndex(Function(x) x.StartsWith(PID & "|"))
            Ui(Sub()
                   ' Setting the tick cell directly marks the payment as one to deposit.
                   F.PayGrid.Cells(R, 1).Value = True
               End Sub)
        Next
        Ui(Sub()
               F.DepositMemo.Text = "Deposit jobs28"
               F.OKBut.PerformClick()
           End Sub)
        Dim DID = CInt(Scalar("SELECT DepositID FROM Deposits WHERE DepositMemo = 'Deposit jobs28'"))
        ' 40 + 60 = 100.
        Assert.Equal(100D, CDec(Scalar("SELECT DepositAmount FROM Deposits WHERE DepositID = @p0", DID)))
        ' Both payments now point at the deposit and at the bank instead of Undeposited Funds.
        Assert.Equal(2, CInt(Scalar("SELECT COUNT(*) FROM Payments WHERE DepositID = @p0 AND AccountID = @p1", DID, Bank)))
        Assert.Equal(-100D, AccountBalance(Bank))
        ' Undeposited Funds rises by the 100 that left it, back to where it stood before the two
        ' receipts.
        Assert.Equal(UF0 + 100D, AccountBalance(Acc_UF))

        ' The banking window of the bank shows the deposit and the bank's balance.
        Ui(Sub() MainOption("Transactions"))
        Dim BF = Opened(Of BankingForm)()
        PickIn(BF.ChooseAccountBut, Bank)
        Assert.Contains(GridTexts(BF.TransGrid), Function(r) r.Contains("|Deposit|") AndAlso r.Contains("|100.00|"))
        ' The stored -100 shows as 100. FormatCurrency follows the machine's culture, so the
        ' expected text is built the same way and not written as a literal.
        Assert.Equal(Ui(Function() FormatCurrency(100D)), Ui(Function() BF.Balance.Text))
        ' Opened again, it starts on that bank, with the same balance.
        Ui(Sub() BF.Close())
        Ui(Sub() MainOption("Transactions"))
        BF = Opened(Of BankingForm)()
        ' On reopening, the window starts on the last bank chosen.
        Assert.Equal(Bank.ToString, Ui(Function() BF.AccountID.Text))
        Assert.Equal(Ui(Function() FormatCurrency(100D)), Ui(Function() BF.Balance.Text))
        Ui(Sub() BF.Close())

        ' The deposits list shows it; its Delete undoes the postings and releases the payments.
        Ui(Sub() MainOption("Deposits"))
        Dim L = Opened(Of DepositListForm)()
        Dim LR = GridTexts(L.DepositGrid).FindIndex(Function(x) x.Contains("Deposit jobs28"))
        Assert.True(LR >= 0)
        ' The answer is set up before the Delete click that asks for confirmation.
        Answer(Click("Yes"))
        Ui(Sub()
               L.DepositGrid.SetCurRow(LR)
               L.DeleteBut.PerformClick()
           End Sub)
        Assert.Equal(0D, AccountBalance(Bank))
        Assert.Equal(UF0, AccountBalance(Acc_UF))
        ' Released payments return to Undeposited Funds with DepositID 0.
        Assert.Equal(2, CInt(Scalar("SELECT COUNT(*) FROM Payments WHERE PaymentID IN (@p0, @p1) AND DepositID = 0 AND AccountID = @p2", P1, P2, Acc_UF)))
        ' The deposit's postings are removed, not reversed by new ones.
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM Transactions WHERE TransLinkID = @p0 AND TransType = @p1", DID, CInt(TransactionType.TT_Deposit))))
        ' The deleted deposit is gone from the list.
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM Deposits WHERE DepositID = @p0", DID)))
        ' The list still open refreshes after the delete.
        Assert.DoesNotContain(GridTexts(L.DepositGrid), Function(x) x.Contains("Deposit jobs28"))
        Ui(Sub() L.Close())
    End Sub

    ''' <summary>
    ''' What the integrity check would change: the balances and allocations its recalculations put
    ''' right, plus the postings it reports as unbalanced (its own query).
    ''' </summary>
    Private Shared Function IntegrityFixes() As String
        ' Each routine runs on the UI thread and returns a number kept under its label. These
        ' routines correct what they find, so calling this also settles the data.
        Dim Fixes = Ui(Function() New Dictionary(Of String, Integer) From {
            {"client balances", CalcClientBalances()}, {"supplier balances", CalcSupplierBalances()},
            {"job allocations", RecalcJobPayAlloc()}, {"PO allocations", RecalcPOPayAlloc()},
            {"journal allocations", RecalcJEPayAlloc()}, {"payment remainders", RecalcPayRemainder()},
            {"account balances", RecalcAccounts()}})
        ' Postings are grouped by BaseID, type, link and reference, leaving out mimic rows,
        ' summary rows and the work-in-progress account. Any group whose amounts don't sum to zero
        ' counts as unbalanced.
        Fixes.Add("unbalanced postings", CInt(Scalar("SELECT COUNT(*) FROM (Select BaseID from Transactions WHERE MimicID = 0 AND TransRef <> '-SUMMARY-' AND TransAccID <> @p0" &
                        " GROUP BY BaseID,TransType,TransLinkID,TransRef HAVING Sum(TransAmount) <> 0) AS U", Acc_WIP)))
        ' Only nonzero counts are listed, as in "2 client balances, 1 unbalanced postings". An
        ' empty string means nothing was out.
        Return String.Join(", ", Fixes.Where(Function(x) x.Value <> 0).Select(Function(x) x.Value & " " & x.Key))
    End Function

    <Fact>
    Public Sub PostingsAndTheirUndoBalanceAsTheIntegrityCheckRecomputesThem()
        Dim C = NewClient("Engine client jobs28")
        Execute("INSERT INTO Suppliers (Supplier) VALUES ('Engine supplier jobs28')")
        Dim S = CInt(Scalar("SELECT SupplierID FROM Suppliers WHERE Supplier = 'Engine supplier jobs28'"))
        Dim Bank = NewAccount("Engine bank jobs28", "Bank")
        Dim Bank2 = NewAccount("Engine savings jobs28", "Bank")
        ' Dates are stored as eight-digit yyyyMMdd integers.
        Dim Today = CInt(Date.Now.ToString("yyyyMMdd"))
        ' The result is ignored; the call only settles earlier data so the checks below see this
        ' test's postings alone.
        IntegrityFixes()
        ' After every undo, the Transactions row count must return to this number.
        Dim Before = CInt(Scalar("SELECT COUNT(*) FROM Transactions"))
        Dim UF0 = AccountBalance(Acc_UF), AR0 = AccountBalance(Acc_AR), AP0 = AccountBalance(Acc_AP), TP0 = AccountBalance(Acc_TP), Lab0 = AccountBalance(Acc_Labour)

        ' Post: a journal the client owes, a receipt paying part of it, a deposit of that
        ' receipt, a transfer, a tax payment and a payment to a supplier.
        Dim JEID = ClientDebit(C, 300D, "Engine owed jobs28")
        Dim EID = CInt(Scalar("SELECT EntryID FROM Entries WHERE EntryMemo = 'Engine owed jobs28'"))
        ' The receipt pays 100 of the 300 owed, leaving a 20 remainder.
        Dim PID = NewReceipt(C, 120D, "Engine R jobs28", JEID, 100D)
        Execute("INSERT INTO Deposits (AccountID, FromAccountID, DepositDate, DepositMemo) VALUES (@p0, @p1, @p2, 'Engine D jobs28')", Bank, Acc_UF, Today)
        Dim DID = CInt(Scalar("SELECT DepositID FROM Deposits WHERE DepositMemo = 'Engine D jobs28'"))
        ' The receipt is moved into the deposit by hand, as the deposit window would do, before
        ' DepositUpdate posts it.
        Execute("UPDATE Payments SET DepositID = @p0, AccountID = @p1 WHERE PaymentID = @p2", DID, Bank, PID)
        Assert.True(Ui(Function() DepositUpdate(DID)))
        Execute("INSERT INTO Payments (FromAccountID, AccountID, PaymentDate, PaymentAmount, Record) VALUES (@p0, @p1, @p2, 50, 'Engine T jobs28')", Bank, Bank2, Today)
        Dim TID = CInt(Scalar("SELECT PaymentID FROM Payments WHERE Record = 'Engine T jobs28'"))
        Assert.True(Ui(Function() TransactionTransfer(TID)))
        Execute("INSERT INTO Payments (SupplierID, POID, AccountID, MediaTypeID, PaymentDate, PaymentAmount, Record) VALUES (@p0, -2, @p1, 1, @p2, 30, 'Engine B jobs28')", S, Bank, Today)
        Dim BID = CInt(Scalar("SELECT PaymentID FROM Payments WHERE Record = 'Engine B jobs28'"))
        ' The whole 30 is allocated to the tax payable account.
        Execute("INSERT INTO PayAlloc (PaymentID, AccountID, Amount) VALUES (@p0, @p1, 30)", BID, Acc_TP)
        Assert.True(Ui(Function() TransactionBillPayment(BID)))
        ' This 25 is not allocated; its full remainder goes against the supplier's payable.
        Execute("INSERT INTO Payments (SupplierID, AccountID, MediaTypeID, PaymentDate, PaymentAmount, Remainder, Record) VALUES (@p0, @p1, 1, @p2, 25, 25, 'Engine S jobs28')", S, Bank, Today)
        Dim SID = CInt(Scalar("SELECT PaymentID FROM Payments WHERE Record = 'Engine S jobs28'"))
        Assert.True(Ui(Function() TransactionBillPayment(SID)))

        ' The bank gets -120 from the deposit and +50, +30 and +25 for the money paid out, ending
        ' at -15.
        Assert.Equal(-120D + 50D + 30D + 25D, AccountBalance(Bank))
        Assert.Equal(AP0 - 25D, AccountBalance(Acc_AP))
        ' The unallocated 25 lowers both the payable account and the supplier's balance.
        Assert.Equal(-25D, CDec(Scalar("SELECT CurrentBalance FROM Suppliers WHERE SupplierID = @p0", S)))
        Assert.Equal(-50D, AccountBalance(Bank2))
        ' The receipt came in and then was deposited out, so Undeposited Funds is unchanged
        ' overall.
        Assert.Equal(UF0, AccountBalance(Acc_UF))
        Assert.Equal(AR0 - 300D + 120D, AccountBalance(Acc_AR))
        Assert.Equal(TP0 - 30D, AccountBalance(Acc_TP))
        ' 300 owed less 120 paid leaves 180 owed, shown as -180.
        Assert.Equal(-180D, CDec(Scalar("SELECT CurrentBalance FROM Clients WHERE ClientID = @p0", C)))
        ' No balance, allocation or posting group needs correcting after all six postings.
        Assert.Equal("", IntegrityFixes())

        ' Undo them all, the deposit first (it hands the receipt back to Undeposited Funds).
        Assert.True(Ui(Function() TransactionDepositUndo(DID, True)))
        ' After undoing the deposit, the receipt is back in Undeposited Funds and the data still
        ' checks clean.
        Assert.Equal("", IntegrityFixes())
        Assert.True(Ui(Function() TransactionReceiptUndo(PID, True)))
        Assert.True(Ui(Function() TransactionEntryUndo(EID, True)))
        Assert.True(Ui(Function() TransactionTransferUndo(TID, True)))
        Assert.True(Ui(Function() TransactionBillPaymentUndo(BID, True)))
        Assert.True(Ui(Function() TransactionBillPaymentUndo(SID, True)))
        Assert.Equal("", IntegrityFixes())
        Assert.Equal(Before, CInt(Scalar("SELECT COUNT(*) FROM Transactions")))
        ' Each balance is compared with its baseline element by element; the two new banks end at
        ' zero.
        Assert.Equal({UF0, AR0, AP0, TP0, Lab0, 0D, 0D}, {AccountBalance(Acc_UF), AccountBalance(Acc_AR), AccountBalance(Acc_AP), AccountBalance(Acc_TP), AccountBalance(Acc_Labour), AccountBalance(Bank), AccountBalance(Bank2)})
        Assert.Equal(0D, CDec(Scalar("SELECT CurrentBalance FROM Suppliers WHERE SupplierID = @p0", S)))
        Assert.Equal(0D, CDec(Scalar("SELECT CurrentBalance FROM Clients WHERE ClientID = @p0", C)))
        ' Undoing the receipt and the bill payment also removes their allocations.
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM PayAlloc WHERE PaymentID IN (@p0, @p1)", PID, BID)))
        ' Undoing the entry removes the JEs row that recorded what the client owed.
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
               ' The type is found by its text, because its position in the list isn't fixed;
               ' First throws if the list has no such entry.
               F.AccCombo.SelectedIndex = Enumerable.Range(0, F.AccCombo.Items.Count).First(Function(i) F.AccCombo.Items(i).ToString() = "Fixed Asset")
               ' CBBox holds the opening balance.
               F.CBBox.Text = "1000"
           End Sub)
        ' Asked whether to add it to the equipment register: yes.
        Answer(Click("Yes"))
        Ui(Sub() F.OKBut.PerformClick())
        Pump(200)
        Dim AID = CInt(Scalar("SELECT AccountID FROM Accounts WHERE Account = 'Hoist jobs28'"))
        ' Asset money is stored negative, so a 1000 opening balance shows as -1000.
        Assert.Equal(-1000D, AccountBalance(AID))
        ' The matching +1000 goes to opening balance equity within the same BaseID.
        Assert.Equal(1000D, CDec(Scalar("SELECT SUM(TransAmount) FROM Transactions WHERE TransAccID = @p0 AND BaseID IN (SELECT BaseID FROM Transactions WHERE TransAccID = @p1)", Acc_OBalE, AID)))
        Dim E = Opened(Of EquipmentDetailsForm)()
        Assert.True(E IsNot Nothing, SeenText())
        Assert.Equal("Hoist jobs28", Ui(Function() E.Equipment.Text))
        Ui(Sub()
               E.SerialNo.Text = "SN28"
               E.OKBut.PerformClick()
           End Sub)
        Assert.Equal("SN28", CStr(Scalar("SELECT SerialNo FROM Equipment WHERE Equipment = 'Hoist jobs28'")))

        ' Opened again from the list, the account shows its opening balance and its Ledger button
        ' lists the account's postings.
        EditRecord(PL, AID)
        Dim F2 = Opened(Of AccountDetailsForm)()
        ' GetCurrency turns the formatted box text back into the 1000 saved.
        Assert.Equal(1000D, Ui(Function() GetCurrency(F2.CBBox.Text)))
        Ui(Sub() F2.LedgerBut.PerformClick())
        Dim L = Opened(Of LedgerForm)()
        Pump(1300)
        Dim Rows = GridTexts(L.TransGrid)
        ' Checking Count > 0 first matters because All is true for an empty grid.
        Assert.True(Rows.Count > 0 AndAlso Rows.All(Function(x) x.Contains("Hoist jobs28")), String.Join(vbLf, Rows))
        Ui(Sub()
               L.Close()
               F2.Close()
               PL.Close()
           End Sub)
    End Sub

    <Fact>
    Public Sub GeneralLedgerFindsAPostingOpensItsSourceDocumentAndPrintsIt()
        Dim C = NewClient("Ledger client jobs28")
        Dim PID = NewReceipt(C, 42D, "LG28")
        Ui(Sub() MainOption("General ledger"))
        Dim L = Opened(Of LedgerForm)()
        ' Finally closes the ledger even when a check fails, so later tests in the shared
        ' collection don't find it still open.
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
        Dim Rows = GridTexts(L.TransGrid)
        ' Filtering on the reference leaves the receipt's two postings, and the first row is the
        ' receipt's.
        Assert.True(Rows.Count = 2 AndAlso Rows(0).Contains("|Receipt|LG28|"), String.Join(vbLf, Rows))

        ' Edit opens the receipt the posting came from.
        Ui(Sub()
               ' Row 1 is the receipt's other posting, and Edit on it still opens the same
               ' receipt.
               L.TransGrid.SetCurRow(1)
               L.EditBut.PerformClick()
           End Sub)
        Dim P = Opened(Of PaymentForm)()
        Assert.Equal(PID.ToString, Ui(Function() P.PaymentID.Text))
        Ui(Sub() P.Close())

        ' Print reports what the grid shows.
        Ui(Sub() L.PrintBut.PerformClick())
        Dim T = ReportText("General ledger printout")
        ' The report names the receivable line with the client after the account.
        Assert.True(T IsNot Nothing AndAlso T.Contains("LG28") AndAlso T.Contains("Accounts Receivable - Ledger client"), T & SeenText())

        ' New entry opens a blank journal.
        Ui(Sub() L.EntryBut.PerformClick())
        Dim J = Opened(Of JournalEntryForm)()
        ' A blank journal has no valid EntryID yet.
        Assert.False(Ui(Function() ValidID(J.EntryID.Text)))
        Ui(Sub() J.Close())
    End Sub
End Class

''' <summary>The ledger tests' own data: accounts, clients and postings made for a test, and what the windows show.</summary>
Public MustInherit Class LedgerTestData
    ''' <summary>
    ''' A receipt into Undeposited Funds, with part of it allocated to a journal the client owes,
    ''' saved and posted as the program's TransactionReceipt posts it. Returns the PaymentID.
    ''' </summary>
    Protected Shared Function NewReceipt(ClientID As Integer, Amount As Decimal, Record As String, Optional JEID As Integer = 0, Optional Alloc As Decimal = 0) As Integer
        ' Remainder is the part not allocated: 120 with 100 allocated leaves 20. With no
        ' allocation, the whole amount remains.
        Execute("INSERT INTO Payments (ClientID, AccountID, MediaTypeID, PaymentDate, PaymentAmount, Remainder, Record) VALUES (@p0, @p1, 1, @p2, @p3, @p4, @p5)",
                ClientID, Acc_UF, CInt(Date.Now.ToString("yyyyMMdd")), Amount, Amount - Alloc, Record)
        Dim PID = CInt(Scalar("SELECT PaymentID FROM Payments WHERE Record = @p0", Record))
        ' With no allocation, JEID is ignored and no PayAlloc row is written.
        If Alloc <> 0 Then
            Execute("INSERT INTO PayAlloc (PaymentID, JEID, Amount) VALUES (@p0, @p1, @p2)", PID, JEID, Alloc)
            ' The journal's Paid rises by the allocation, as the payment window would record it.
            Execute("UPDATE JEs SET Paid = Paid + @p0 WHERE JEID = @p1", Alloc, JEID)
        End If
        Assert.True(Ui(Function() TransactionReceipt(PID)))
        Return PID
    End Function

    ''' <summary>
    ''' A journal, posted by the program's TransactionEntry, that debits the client's receivable
    ''' and credits an income account: something the client owes, with its JEs row. Returns the JEID.
    ''' </summary>
    Protected Shared Function ClientDebit(ClientID As Integer, Amount As Decimal, Memo As String) As Integer
        Execute("INSERT INTO Entries (EntryDate, EntryMemo) VALUES (@p0, @p1)", CInt(Date.Now.ToString("yyyyMMdd")), Memo)
        Dim EID = CInt(Scalar("SELECT EntryID FROM Entries WHERE EntryMemo = @p0", Memo))
        ' The receivable is debited as -Amount and labour credited as +Amount, so the two lines
        ' sum to zero. The "C" type with the client's ID ties the receivable line to that client.
        Assert.True(Ui(Function() TransactionEntry(EID, New List(Of EntryDataType) From {
            New EntryDataType With {.AccountID = Acc_AR, .Amount = -Amount, .OtherType = "C", .OtherID = ClientID.ToString},
            New EntryDataType With {.AccountID = Acc_Labour, .Amount = Amount, .OtherType = "", .OtherID = "0"}})))
        ' The JEs row is reached through the posting whose TransLinkID is this entry.
        Return CInt(Scalar("SELECT JEID FROM JEs INNER JOIN Transactions ON JEs.TransactionID = Transactions.TransactionID WHERE TransLinkID = @p0 AND TransType = @p1", EID, CInt(TransactionType.TT_Entry)))
    End Function
End Class
