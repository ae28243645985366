''' <summary>
''' Drives the ledger windows end to end through the running program: bank reconciliation and its
''' list, bill payment export, budgeting, technician cost accounts, the equipment register and the
''' sales list. Each test seeds its rows straight into the database with Execute and Scalar. Where a
''' window lists ledger lines, the test posts them with TransactionTransfer or
''' TransactionBillPayment, then opens the window with MainOption and Opened and works its controls
''' inside Ui. Dialogs are answered by handlers queued with Answer before the click that raises
''' them. Messages are read back from Seen after a mark taken beforehand, so only new ones are
''' searched, and grids are compared as rows that GridTexts joins with "|".
''' </summary>
<Collection("Program")>
Public Class LedgerTests2
    Inherits LedgerTestData

    <Fact>
    Public Sub ReconcileMatchesABankStatementAddsChargesAndInterestAndPrints()
        ' The account being reconciled; Other is only the far side of the two transfers, so money
        ' moves in and out of Bank without touching income or expense.
        Dim Bank = NewAccount("Reconcile bank jobs28", "Bank")
        Dim Other = NewAccount("Reconcile other jobs28", "Bank")
        Dim Fees = NewAccount("Reconcile fees jobs28", "Expense")
        Dim Interest = NewAccount("Reconcile interest jobs28", "Other Income")
        ' One timestamp feeds both the payment dates, as a yyyyMMdd integer, and the statement
        ' lines, as dd/MM/yy, so the statement dates agree with the posted transactions.
        Dim Today = Date.Now
        ' Money in (200) and out (50), each a transfer with the other account.
        For Each T In {New With {.From = Other, .To_ = Bank, .Amt = 200D, .Ref = "IN28"}, New With {.From = Bank, .To_ = Other, .Amt = 50D, .Ref = "OUT28"}}
            ' The Record text is unique to this test, so the new payment's ID can be read back by
            ' it.
            Execute("INSERT INTO Payments (FromAccountID, AccountID, PaymentDate, PaymentAmount, Record) VALUES (@p0, @p1, @p2, @p3, @p4)", T.From, T.To_, CInt(Today.ToString("yyyyMMdd")), T.Amt, T.Ref)
            Dim PID = CInt(Scalar("SELECT PaymentID FROM Payments WHERE Record = @p0", T.Ref))
            ' TransactionTransfer posts the ledger lines of the payment; the reconcile window
            ' works on those lines, not on the Payments row.
            Assert.True(Ui(Function() TransactionTransfer(PID)))
        Next
        Dim Csv = IO.Path.Combine(IO.Path.GetTempPath(), "jobs28-statement.csv")
        Dim D = Today.ToString("dd/MM/yy")
        ' Three statement lines: 200.00 and -50.00 carry the references of the two transfers and
        ' should match, while -999.00 with NOTOURS has no ledger line, which gives the 3
        ' processed, 2 matched and 1 unmatched counts asserted below.
        IO.File.WriteAllText(Csv, D & ",200.00,IN28" & vbCrLf & D & ",-50.00,OUT28" & vbCrLf & D & ",-999.00,NOTOURS" & vbCrLf)

        ' Pick answers the account chooser that the Reconcile option shows, so the window opens on
        ' Bank.
        Ui(Sub() MainOption("Reconcile"))
        Pick(Bank)
        Dim F = Opened(Of ReconcileForm)()
        Assert.True(F IsNot Nothing, SeenText())
        Try
            ' Count of messages already seen, so the assertion searches only what the import
            ' reports.
            Dim n = Seen.Count
            ' The file dialog opened by Import is answered with the statement's path.
            Answer(ChooseFile(Csv))
            Ui(Sub() F.ImportBut.PerformClick())
            ' Gives the import time to finish and show its summary.
            Pump(200)
            Assert.Contains(Seen.Skip(n), Function(s) s.Contains("3 records processed.") AndAlso s.Contains("2 records with good matches.") AndAlso s.Contains("1 records with no match."))
            ' Grid rows end with the tick column, so counting "|True" counts ticked transactions:
            ' only the two matched transfers.
            Assert.Equal(2, GridTexts(F.TransGrid).Where(Function(r) r.EndsWith("|True")).Count())

            ' Bank charges of 5 and interest of 2, each its own entry, ticked as they are made.
            PickIn(F.ChooseChargesAccount, Fees)
            Ui(Sub()
                   F.ChargesAmount.Text = "5"
                   F.CreateChargeBut.PerformClick()
               End Sub)
            PickIn(F.ChooseEarningsAccount, Interest)
            Ui(Sub()
                   F.EarningsAmount.Text = "2"
                   F.CreateEarnBut.PerformClick()
               End Sub)
            ' The charge goes to the Fees expense account and the interest to the income account,
            ' so their balances read -5 and 2 in the signs AccountBalance returns.
            Assert.Equal(-5D, AccountBalance(Fees))
            Assert.Equal(2D, AccountBalance(Interest))
            ' The two new entries come ticked, giving 4 with the two transfers.
            Assert.Equal(4, GridTexts(F.TransGrid).Where(Function(r) r.EndsWith("|True")).Count())

            ' 200 - 50 - 5 + 2 leaves nothing to adjust; Print saves the reconciliation and reports it.
            Ui(Sub()
                   F.CBal.Text = "147.00"
                   ' UpdateBal is called to recompute Difference from the typed closing balance
                   ' before it is read.
                   F.UpdateBal()
               End Sub)
            ' GetCurrency turns the displayed difference back into a Decimal, so the zero is
            ' compared as a number rather than as formatted text.
            Assert.Equal(0D, Ui(Function() GetCurrency(F.Difference.Text)))
            Ui(Sub() F.PrintBut.PerformClick())
            ' Bank is new to this test, so it has exactly one reconciliation to find.
            Dim RID = CInt(Scalar("SELECT ReconcileID FROM Reconciles WHERE AccountID = @p0", Bank))
            Assert.Equal(147D, CDec(Scalar("SELECT CBal FROM Reconciles WHERE ReconcileID = @p0", RID)))
            ' All four ticked lines are stamped with the new ReconcileID: the two transfers, the
            ' charge and the interest.
            Assert.Equal(4, CInt(Scalar("SELECT COUNT(*) FROM Transactions WHERE TransAccID = @p0 AND ReconcileID = @p1", Bank, RID)))
            Dim T = Ui(Function() Application.OpenForms.Cast(Of Form).Select(Function(x) x.Text).ToList())
            ' The report is taken from the last open form whose title mentions reconciling but not
            ' the bank account's name; ReportText reads that window's text.
            Dim Report = ReportText(T.Last(Function(x) x.ToLower().Contains("reconcil") AndAlso Not x.Contains("Reconcile bank")))
            ' OUT28 appears only as a transfer reference, so finding it shows that the report
            ' lists the reconciled items; on failure the message carries the report and every open
            ' window title.
            Assert.True(Report IsNot Nothing AndAlso Report.Contains("OUT28"), Report & String.Join(vbLf, T))
        Finally
            ' Closing in Finally keeps a failed assertion from leaving the window open for the
            ' later tests of the shared collection.
            Ui(Sub() F.Close())
        End Try
    End Sub

    <Fact>
    Public Sub ReconciliationsListOpensOneAndUndoesOnlyTheLatest()
        Dim Bank = NewAccount("Reconciled bank jobs28", "Bank")
        Dim Other = NewAccount("Reconciled other jobs28", "Bank")
        ' The date as the yyyyMMdd integer that the Payments and Reconciles tables store.
        Dim Today = CInt(Date.Now.ToString("yyyyMMdd"))
        Dim RIDs As New List(Of Integer)
        For Each Ref In {"RL28a", "RL28b"}
            Execute("INSERT INTO Payments (FromAccountID, AccountID, PaymentDate, PaymentAmount, Record) VALUES (@p0, @p1, @p2, 10, @p3)", Other, Bank, Today, Ref)
            Dim PID = CInt(Scalar("SELECT PaymentID FROM Payments WHERE Record = @p0", Ref))
            Assert.True(Ui(Function() TransactionTransfer(PID)))
            ' The balances chain: 10 * RIDs.Count is 0 and then 10 before each ID is added, so the
            ' first statement runs from 0 to 10 and the second from 10 to 20.
            Execute("INSERT INTO Reconciles (AccountID, ReconcileDate, StatementNo, OBal, CBal) VALUES (@p0, @p1, @p2, @p3, @p4)", Bank, Today, Ref, 10 * RIDs.Count, 10 * RIDs.Count + 10)
            RIDs.Add(CInt(Scalar("SELECT ReconcileID FROM Reconciles WHERE StatementNo = @p0", Ref)))
            ' Only the bank side of each transfer, picked by TransAccID, TransLinkID and the
            ' transfer type, is marked as reconciled, so each reconciliation owns one transaction.
            Execute("UPDATE Transactions SET ReconcileID = @p0 WHERE TransAccID = @p1 AND TransLinkID = @p2 AND TransType = @p3", RIDs.Last, Bank, PID, CInt(TransactionType.TT_Transfer))
        Next

        Ui(Sub() MainOption("Reconciliations"))
        Dim L = Opened(Of ReconcileListForm)()
        Try
            Dim Rows = GridTexts(L.RecGrid)
            ' Index of the grid row whose first column is the given ID, or -1; the trailing "|"
            ' stops ID 12 from matching a row for 123.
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
            ' The older row is still selected from opening it, so this Delete targets the older
            ' reconciliation and is refused with a message.
            Ui(Sub() L.DeleteBut.PerformClick())
            Assert.Contains(Seen.Skip(n), Function(s) s.Contains("only the most recent reconciliation for an account can be undone"))
            ' Yes is queued for the confirmation that deleting the latest reconciliation raises.
            Answer(Click("Yes"))
            Ui(Sub()
                   L.RecGrid.SetCurRow(Row(RIDs(1)))
                   L.DeleteBut.PerformClick()
               End Sub)
            Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM Reconciles WHERE ReconcileID = @p0", RIDs(1))))
            ' Undoing clears the ReconcileID from its transaction as well as deleting the
            ' Reconciles row, while the older reconciliation keeps its own transaction.
            Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM Transactions WHERE ReconcileID = @p0", RIDs(1))))
            Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM Transactions WHERE ReconcileID = @p0", RIDs(0))))
            ' Lets the list refresh before its rows are read again.
            Pump(1200)
            Assert.DoesNotContain(GridTexts(L.RecGrid), Function(x) x.StartsWith(RIDs(1) & "|"))
        Finally
            Ui(Sub() L.Close())
        End Try
    End Sub

    <Fact>
    Public Sub ReconciliationsListRestrictedToAnAccountShowsOnlyThatAccountsReconciliations()
        Dim Today = CInt(Date.Now.ToString("yyyyMMdd"))
        Dim Banks As New List(Of Integer)
        Dim RIDs As New List(Of Integer)
        For Each Ref In {"RR28a", "RR28b"}
            ' Each reconciliation gets its own new bank account, so restricting the list to the
            ' first account must hide the second.
            Banks.Add(NewAccount("Restricted bank " & Ref, "Bank"))
            Execute("INSERT INTO Reconciles (AccountID, ReconcileDate, StatementNo, OBal, CBal) VALUES (@p0, @p1, @p2, 0, 10)", Banks.Last, Today, Ref)
            RIDs.Add(CInt(Scalar("SELECT ReconcileID FROM Reconciles WHERE StatementNo = @p0", Ref)))
        Next

        Ui(Sub() MainOption("Reconciliations"))
        Dim L = Opened(Of ReconcileListForm)()
        ' PickIn chooses the first bank through the account button's chooser; ticking
        ' RestrictAccount afterwards applies it.
        PickIn(L.SelectAccountBut, Banks(0))
        Ui(Sub() L.RestrictAccount.Checked = True)
        ' Time for the list to reload under the restriction.
        Pump(1200)
        Dim Rows = GridTexts(L.RecGrid)
        Assert.Contains(Rows, Function(x) x.StartsWith(RIDs(0) & "|"))
        Assert.DoesNotContain(Rows, Function(x) x.StartsWith(RIDs(1) & "|"))
    End Sub

    <Fact>
    Public Sub HeldReconciliationKeepsItsTicksWhenTheUserDeclinesTheAdjustment()
        Dim Bank = NewAccount("Held bank jobs28", "Bank")
        Dim Other = NewAccount("Held other jobs28", "Bank")
        ' One 80.00 transfer into Bank is the only item this reconciliation can show, so it sits
        ' in row 0.
        Execute("INSERT INTO Payments (FromAccountID, AccountID, PaymentDate, PaymentAmount, Record) VALUES (@p0, @p1, @p2, 80, 'HELD28')", Other, Bank, CInt(Date.Now.ToString("yyyyMMdd")))
        Dim PID = CInt(Scalar("SELECT PaymentID FROM Payments WHERE Record = 'HELD28'"))
        Assert.True(Ui(Function() TransactionTransfer(PID)))

        ' The transfer is ticked and the reconciliation put on hold.
        Ui(Sub() MainOption("Reconcile"))
        Pick(Bank)
        Dim F = Opened(Of ReconcileForm)()
        ' Clicking the last column of row 0 ticks the transfer.
        ClickCell(F.TransGrid, 0, Ui(Function() F.TransGrid.Cols.Count - 1))
        Ui(Sub()
               F.OnHold.Checked = True
               F.OKBut.PerformClick()
           End Sub)
        Dim RID = CInt(Scalar("SELECT ReconcileID FROM Reconciles WHERE AccountID = @p0", Bank))
        ' Put on hold, the tick is kept as one ReconcileItems row of the new reconciliation.
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM ReconcileItems WHERE ReconcileID = @p0", RID)))

        ' Reopened to finish it, the closing balance does not match and the user declines the adjustment.
        Ui(Sub() MainOption("Reconciliations"))
        Dim L = Opened(Of ReconcileListForm)()
        Ui(Sub()
               ' The held reconciliation is found in the list by its ID in the first column and
               ' reopened.
               L.RecGrid.SetCurRow(GridTexts(L.RecGrid).FindIndex(Function(x) x.StartsWith(RID & "|")))
               L.EditBut.PerformClick()
           End Sub)
        Dim F2 = Opened(Of ReconcileForm)()
        ' The tick saved while held comes back.
        Assert.Equal(1, GridTexts(F2.TransGrid).Where(Function(r) r.EndsWith("|True")).Count())
        Dim n = Seen.Count
        ' No is queued for the adjustment question that the mismatch raises.
        Answer(Click("No"))
        Ui(Sub()
               F2.OnHold.Checked = False
               ' 50.00 against the 80.00 ticked leaves a difference, which is what makes OK ask
               ' about adjusting.
               F2.CBal.Text = "50.00"
               F2.UpdateBal()
               F2.OKBut.PerformClick()
           End Sub)
        Assert.Contains(Seen.Skip(n), Function(s) s.Contains("Do you want to automatically adjust this account?"))
        ' Declining leaves the single held tick in place.
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM ReconcileItems WHERE ReconcileID = @p0", RID)))
    End Sub

    <Fact>
    Public Sub BillPaymentsListExportsTheTickedPaymentsToABankFileAndPrints()
        ' The supplier's bank fields, given as name and value pairs, supply the BSB, account
        ' number and account name written to the bank file.
        Dim S = NewSupplier("Payee jobs28", "BankBSB", "062-000", "BankAccountNumber", "12345678", "BankAccountName", "PAYEE JOBS28")
        Dim Bank = NewAccount("Bill pay bank jobs28", "Bank")
        Execute("INSERT INTO Payments (SupplierID, AccountID, MediaTypeID, PaymentDate, PaymentAmount, Remainder, Record) VALUES (@p0, @p1, 1, @p2, 123.45, 123.45, 'ABA28')", S, Bank, CInt(Date.Now.ToString("yyyyMMdd")))
        Dim PID = CInt(Scalar("SELECT PaymentID FROM Payments WHERE Record = 'ABA28'"))
        ' TransactionBillPayment posts the payment's ledger lines before the list is opened.
        Assert.True(Ui(Function() TransactionBillPayment(PID)))

        Ui(Sub() MainOption("Bill payments"))
        Dim L = Opened(Of BillPayListForm)()
        Try
            Dim R = GridTexts(L.BillGrid).FindIndex(Function(x) x.StartsWith(PID & "|"))
            Assert.True(R >= 0)
            ' Clicking the last column ticks the payment for export.
            ClickCell(L.BillGrid, R, Ui(Function() L.BillGrid.Cols.Count - 1))
            ' A GUID in the name keeps the file apart from earlier runs, so its existence shows
            ' that this export wrote it.
            Dim FileName = IO.Path.Combine(IO.Path.GetTempPath(), "jobs28-" & Guid.NewGuid().ToString("N") & ".aba")
            ' Answers the save dialog with that path.
            Answer(ChooseFile(FileName))
            Ui(Sub() L.ExportBut.PerformClick())
            Assert.True(IO.File.Exists(FileName), SeenText())
            Dim Lines = IO.File.ReadAllLines(FileName)
            IO.File.Delete(FileName)
            ' Descriptive record, the payment, the balancing debit and the file total.
            Assert.Equal(4, Lines.Length)
            ' The payment line carries the supplier's BSB 062-000 and account 12345678, then the
            ' amount 123.45 as the ten-digit cents field 0000012345, then the account name.
            Assert.StartsWith("1062-000 12345678 500000012345PAYEE JOBS28", Lines(1))
            Assert.Contains("ABA28", Lines(1))
            Assert.StartsWith("7999-999", Lines(3))
            ' After export the payment is flagged in its ABAD column, read as a Boolean.
            Assert.True(CBool(Scalar("SELECT ABAD FROM Payments WHERE PaymentID = @p0", PID)))

            ' The list prints what it shows.
            Ui(Sub() L.PrintBut.PerformClick())
            Dim T = ReportText("Bill payment list")
            ' ReportText looks the report window up by title; the check allows for Nothing when no
            ' such window is found.
            Assert.True(T IsNot Nothing AndAlso T.Contains("Payee jobs28"), T & SeenText())
        Finally
            Ui(Sub() L.Close())
        End Try
    End Sub

    <Fact>
    Public Sub BillPaymentsListFilteredByAnUnknownInvoiceShowsNoPayments()
        Dim S = NewSupplier("Payee jobs56")
        ' The payment only has to exist, so the list is not empty before it is filtered.
        Execute("INSERT INTO Payments (SupplierID, AccountID, MediaTypeID, PaymentDate, PaymentAmount, Remainder, Record) VALUES (@p0, @p1, 1, @p2, 56, 56, 'INV56')", S, NewAccount("Bill pay bank jobs56", "Bank"), CInt(Date.Now.ToString("yyyyMMdd")))
        Ui(Sub() MainOption("Bill payments"))
        Dim L = Opened(Of BillPayListForm)()
        Try
            ' A non-empty list first shows that the empty list below comes from the filter.
            Assert.NotEmpty(GridTexts(L.BillGrid))
            Ui(Sub()
                   L.InvNo.Text = "NO-SUCH-INV56"
                   ' RestrictInv applies the invoice filter; no payment carries NO-SUCH-INV56, so
                   ' every row goes.
                   L.RestrictInv.Checked = True
               End Sub)
            Assert.Empty(GridTexts(L.BillGrid))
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
            ' The window is set to 12 months from January 2028, so grid column 2 is January and
            ' column 3 February, as the Month values 20280101 and 20280201 checked below bear out.
            Ui(Sub()
                   F.MonthsCombo.Text = "12"
                   F.YearCombo.Text = "2028"
                   F.MonthCombo.Text = "January"
               End Sub)
            Dim R = GridTexts(F.BudgetGrid).FindIndex(Function(x) x.StartsWith(Exp & "|"))
            ' The cell edit is saved without pressing OK, since the Budget row is read straight
            ' after.
            TypeInCell(F.BudgetGrid, R, 2, "500")
            Assert.Equal(500D, CDec(Scalar("SELECT Budget FROM Budget WHERE AccountID = @p0 AND Month = 20280101", Exp)))
            Dim Rows = GridTexts(F.BudgetGrid)
            ' The total row is keyed -2 rather than an account ID, and its first month column sums
            ' the 500 just typed.
            Dim TotalExp = Rows.First(Function(x) x.StartsWith("-2|Total Expenses|"))
            Assert.StartsWith("-2|Total Expenses|500", TotalExp)

            ' Yes to the import question, which copies last year's figures a year forward:
            ' 20270201 becomes 20280201.
            Answer(Click("Yes"))
            Ui(Sub() F.ImportBut.PerformClick())
            Assert.Equal(300D, CDec(Scalar("SELECT Budget FROM Budget WHERE AccountID = @p0 AND Month = 20280201", Exp)))
            ' The imported 300 also shows in the February column of the grid.
            Assert.Equal(300D, Ui(Function() GetCurrency(F.BudgetGrid.CellValues(R, 3))))

            ' The report, without the actual figures.
            Answer(Click("No"))
            Ui(Sub() F.ReportBut.PerformClick())
            Dim T = ReportText("Budget")
            ' "300.00" is the imported February figure, formatted as currency.
            Assert.True(T IsNot Nothing AndAlso T.Contains("Budget expense jobs28") AndAlso T.Contains("300.00"), T & SeenText())
        Finally
            Ui(Sub() F.Close())
        End Try
    End Sub

    <Fact>
    Public Sub TechnicianCostSetupKeepsTheTickedAccounts()
        Dim Tools = NewAccount("Tech tools jobs28", "Expense")
        ' The technician cost setup is reached from the report options of this report.
        Ui(Sub() MainOption("Efficiency/productivity report"))
        Dim RO = Opened(Of ReportOptionsForm)()
        Assert.NotNull(RO)
        Try
            Ui(Sub() RO.TechCostBut.PerformClick())
            Dim F = Opened(Of TechCostForm)()
            Assert.NotNull(F)
            Dim R = GridTexts(F.TCGrid).FindIndex(Function(x) x.StartsWith(Tools & "|"))
            Assert.True(R >= 0)
            ' Column 3 holds the tick.
            ClickCell(F.TCGrid, R, 3)
            Ui(Sub() F.OKBut.PerformClick())
            ' OK stores each ticked account as a TechCost row.
            Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM TechCost WHERE AccountID = @p0", Tools)))

            ' Opened again, the account comes ticked; unticking it takes it out.
            Ui(Sub() RO.TechCostBut.PerformClick())
            F = Opened(Of TechCostForm)()
            ' The same row index R is reused, so the grid is expected in the same order when
            ' reopened.
            Assert.EndsWith("|True", GridTexts(F.TCGrid)(R))
            ' A second click unticks the account.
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
            ' The equipment row already exists at this point, so pressing Task saves the item
            ' first, giving the ID its task links to.
            Dim EID = CInt(Scalar("SELECT EquipmentID FROM Equipment WHERE Equipment = 'Compressor jobs28'"))
            Dim T = Opened(Of TaskForm)()
            ' The task title is the equipment name and the maintenance type joined by " - ".
            Assert.Equal("Compressor jobs28 - Service", Ui(Function() T.TaskTitle.Text))
            Dim Due = Date.Now.AddDays(30)
            Ui(Sub()
                   T.DueDate.Text = Due.ToString("dd/MM/yy")
                   T.DueTime.Text = "09:00"
                   T.OKBut.PerformClick()
               End Sub)
            ' Exactly one task is linked to the equipment's ID with item type 3 and task type 3.
            Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM Tasks WHERE LinkID = @p0 AND ItemType = 3 AND TaskType = 3", EID)))
            ' The open task is the next service.
            Assert.Equal(CInt(Due.ToString("yyyyMMdd")), CInt(Scalar("SELECT NextServiceDate FROM Equipment WHERE EquipmentID = @p0", EID)))
            Ui(Sub() E.OKBut.PerformClick())
            ' FrequencyCombo index 3 is saved as Frequency 4.
            Assert.Equal(4, CInt(Scalar("SELECT Frequency FROM Equipment WHERE EquipmentID = @p0", EID)))

            Dim Rows = GridTexts(L.EquipGrid)
            Dim R = Rows.FindIndex(Function(x) x.StartsWith(EID & "|Compressor jobs28|"))
            ' The list row carries the ID and name and the due date in dd/MM/yy, and it ends with
            ' "|Yes".
            Assert.True(R >= 0 AndAlso Rows(R).EndsWith("|Yes") AndAlso Rows(R).Contains(Due.ToString("dd/MM/yy")), String.Join(vbLf, Rows))

            ' Deleting it warns that its task goes too.
            Dim n = Seen.Count
            ' Yes to the warning about the linked tasks.
            Answer(Click("Yes"))
            Ui(Sub()
                   L.EquipGrid.SetCurRow(R)
                   L.DeleteBut.PerformClick()
               End Sub)
            Assert.Contains(Seen.Skip(n), Function(s) s.Contains("Deleting the item will also delete the associated tasks."))
            Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM Equipment WHERE EquipmentID = @p0", EID)))
            ' The linked task is removed with the equipment.
            Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM Tasks WHERE LinkID = @p0 AND ItemType = 3 AND TaskType = 3", EID)))
        Finally
            Ui(Sub() L.Close())
        End Try
    End Sub

    <Fact>
    Public Sub SalesListShowsTheInvoicesAndEstimatesAndOpensTheirJobCards()
        Dim C = NewClient("Sales client jobs28")
        Dim Today = CInt(Date.Now.ToString("yyyyMMdd"))
        ' An invoice of 110 with 40 paid and a ClosedDate; the estimate below is left open at 55.
        Execute("INSERT INTO Jobs (ClientID, JobType, OpenedDate, ClosedDate, JobTotalInc, Paid, OrderNumber) VALUES (@p0, 'Invoice', @p1, @p1, 110, 40, 'S28i')", C, Today)
        Execute("INSERT INTO Jobs (ClientID, JobType, OpenedDate, JobTotalInc, OrderNumber) VALUES (@p0, 'Estimate', @p1, 55, 'S28e')", C, Today)
        Dim Inv = CInt(Scalar("SELECT JobID FROM Jobs WHERE OrderNumber = 'S28i'"))
        Dim Est = CInt(Scalar("SELECT JobID FROM Jobs WHERE OrderNumber = 'S28e'"))

        Ui(Sub() MainOption("Sales"))
        Dim S = Opened(Of SalesForm)()
        Try
            ' The unpaid invoices list shows what is still owing.
            Ui(Sub() S.TypeCombo.Text = "Unpaid invoices")
            Dim Rows = GridTexts(S.SalesGrid)
            ' The row ends with total, paid and owing: 110.00 - 40.00 = 70.00.
            Assert.Contains(Rows, Function(x) x.StartsWith(Inv & "|") AndAlso x.Contains("|Invoice|Sales client jobs28|") AndAlso x.EndsWith("|110.00|40.00|70.00"))
            ' Estimates are kept out of the unpaid invoices list.
            Assert.DoesNotContain(Rows, Function(x) x.StartsWith(Est & "|"))

            ' "View estimates" switches the same window to all estimates.
            Ui(Sub() MainOption("View estimates"))
            ' View estimates reuses the open SalesForm instead of opening a second one.
            Assert.Same(S, Opened(Of SalesForm)())
            Assert.Equal("Estimates - All", Ui(Function() S.TypeCombo.Text))
            Rows = GridTexts(S.SalesGrid)
            Dim R = Rows.FindIndex(Function(x) x.StartsWith(Est & "|") AndAlso x.Contains("|Estimate|"))
            Assert.True(R >= 0, String.Join(vbLf, Rows))
            ' The invoice is not among the estimates.
            Assert.DoesNotContain(Rows, Function(x) x.StartsWith(Inv & "|"))

            ' Open shows the estimate's job card.
            Ui(Sub()
                   S.SalesGrid.SetCurRow(R)
                   S.OpenBut.PerformClick()
               End Sub)
            Dim J = Opened(Of JobCardForm)()
            Assert.True(J IsNot Nothing, SeenText())
            ' The job card shows the estimate's own JobID.
            Assert.Equal(Est.ToString, Ui(Function() J.JobID.Text))
            Ui(Sub() J.Close())
        Finally
            Ui(Sub() S.Close())
        End Try
    End Sub
End Class
