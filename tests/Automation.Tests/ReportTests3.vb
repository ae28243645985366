''' <summary>
''' Reports, part 2 (ledger, bank, payroll, technicians, service, marketing, lists, other, graphs,
''' online): each runs from the Reports menu with its criteria on rows of the local database and
''' shows them in the viewer and in a PDF.
''' </summary>
<Collection("Program")>
Public Class ReportTests3
    ' The ledger rows: an invoice of a service line and a part line, its receipt banked by a
    ' deposit, a supplier bill, a wages journal, a loan journal and a transfer, all on 15 February
    ' 2012 and posted by the program's own routines.
    Private Const Day As Integer = 20120215
    ''' <summary>
    ''' These IDs stay 0 until the first call of Ledger sets them, and every test of the class then
    ''' reuses them. JobID also serves as Ledger's guard, so the rows are added to the shared
    ''' database only once.
    ''' </summary>
    Private Shared ClientID, VehicleID, TaxID, ServiceID, PartID, SupplierID, JobID, PaymentID, BillID, BankID, TillID, WagesID, LoanID, DepositID As Integer

    ''' <summary>
    ''' The February 2012 criteria, typed in the dd/MM/yy form the date boxes take. Every ledger row
    ''' is dated on Day, 15 February, so each falls inside this range. 29/02 is a valid end date
    ''' because 2012 is a leap year.
    ''' </summary>
    Private Shared ReadOnly February As Action(Of ReportOptionsForm) = Sub(RO)
                                                                          RO.StartDate.Text = "01/02/12"
                                                                          RO.EndDate.Text = "29/02/12"
                                                                      End Sub

    ''' <summary>A journal entry of these account, amount pairs, posted by the program.</summary>
    Private Shared Function Journal(TheDay As Integer, Memo As String, ParamArray AccAmt() As Object) As Integer
        ' The entry header is added first so its new ID can be passed to TransactionEntry with the
        ' lines. That same ID is returned to the caller.
        Dim E = Add("Entries", "EntryDate", TheDay, "EntryMemo", Memo)
        Dim Items As New List(Of EntryDataType)
        ' The arguments come as account, amount pairs, so the loop steps by two. An odd count
        ' would make AccAmt(i + 1) run past the end. For example, (Wages34, -70, Bank34, 70) gives
        ' two lines: a debit of 70 and a credit of 70.
        For i = 0 To AccAmt.Length - 1 Step 2
            ' OtherID "0" with an empty OtherType leaves each line unattached to any client,
            ' supplier or employee. Only the account and amount vary between lines.
            Items.Add(New EntryDataType With {.AccountID = CInt(AccAmt(i)), .Amount = CDec(AccAmt(i + 1)), .OtherID = "0", .OtherType = ""})
        Next
        ' Posting has to succeed. When it fails, the message carries SeenText, which holds what
        ' the program said while posting.
        Assert.True(Ui(Function() TransactionEntry(E, Items)), "TransactionEntry: " & SeenText())
        Return E
    End Function

    ''' <summary>
    ''' First ticks the box for chosen employees, then picks this one ID through the select button.
    ''' Both PAYG reports use it, so their runs cover only this employee.
    ''' </summary>
    Private Shared Sub PickEmployee(RO As ReportOptionsForm, ID As Integer)
        RO.EmployeesSelected.Checked = True
        PickIn(RO.SelectEmployeesBut, ID)
    End Sub

    ''' <summary>A month as the graphs and the AYB report name it ("MMM yy" in the program's culture: "Feb 12", or "Feb. 12" in Mono's en-AU).</summary>
    Private Shared Function MonthText(Year As Integer, Month As Integer) As String
        ' Formatting goes through Ui, so the callers compare the TheDate and PeriodString cells
        ' against this text rather than against a fixed "Feb 12".
        Return Ui(Function() New Date(Year, Month, 1).ToString("MMM yy"))
    End Function

    Private Shared Function Row(DT As DataTable, Col As String, Value As String) As DataRow
        ' Returns the first row whose column, read as text, equals Value. First throws when
        ' nothing matches, which fails the test. Convert.ToString turns a DBNull cell into an
        ' empty string, so an empty cell simply doesn't match, where CStr would throw.
        Return DT.Rows.Cast(Of DataRow).First(Function(x) Convert.ToString(x(Col)) = Value)
    End Function

    Private Shared Sub Ledger()
        ' Once JobID is set, all of the rows below already exist, and later callers only reuse the
        ' shared IDs.
        If JobID <> 0 Then Exit Sub
        Scalar("SELECT 1") ' the program is started, so its account IDs (Acc_...) are set
        ' A rate of 0.1 applies to every line below. The 200 service line therefore carries 20 of
        ' tax and the 100 part line carries 10.
        TaxID = Add("TaxCodes", "TaxCode", "T34", "Description", "Tax 34", "Rate", 0.1, "AccountID", Acc_TPG)
        ClientID = Add("Clients", "FirstName", "Lee", "ClientCompany", "Gl34Co", "FullClientCompany", "Gl34Co Lee")
        VehicleID = NewVehicle(ClientID, "GL34", "Make", "Ford", "Model", "Falcon")
        SupplierID = NewSupplier("Sup34")
        ' Price1 is 200 before tax. The service list later shows it as 220, with its tax added.
        ServiceID = Add("Services", "Service", "Svc34 service", "Code", "S34", "AccountID", Acc_Labour, "TaxCodeID", TaxID, "Price1", 200)
        ' An inventory part with five in stock, a total value of 200 and a cost of 40 each. It
        ' sells at 100 and posts its cost to Acc_COGS.
        PartID = Add("Parts", "Part", "Pad34", "PartNumber", "P34", "PartType", "Inventory", "AccountID", Acc_Parts, "COGSAccountID", Acc_COGS, "TaxCodeID", TaxID, "Quantity", 5, "TotalValue", 200, "Cost", 40, "Price1", 100)
        ' The job's totals agree with its two items: 200 + 100 = 300 before tax, 20 + 10 = 30 of
        ' tax, and 330 including tax. The job is opened and closed on Day.
        JobID = Add("Jobs", "ClientID", ClientID, "VehicleID", VehicleID, "JobType", "Charge", "OpenedDate", Day, "ClosedDate", Day, "JobTotalEx", 300, "JobTaxAmt", 30, "JobTotalInc", 330)
        ' The service line, marked Main, at 200 before tax and 20 of tax. This is the Labour
        ' income of 200 that the profit and loss, KPI and client history reports expect.
        Add("JobItems", "JobID", JobID, "ServiceID", ServiceID, "ServiceAmt", 200, "ServiceTax", 20, "TotalEx", 200, "TaxAmt", 20, "TotalInc", 220, "TaxCodeID", TaxID, "TaxRate", 0.1, "Qty", 1, "UnitPrice", 200, "Sequence", 1, "Main", 1)
        ' The part line at 100. Its TV of 40 matches the part's cost, and it is the 40 the reports
        ' show as cost of goods sold.
        Add("JobItems", "JobID", JobID, "ServiceID", ServiceID, "PartID", PartID, "Qty", 1, "UnitPrice", 100, "TotalEx", 100, "TaxAmt", 10, "TotalInc", 110, "TV", 40, "TaxCodeID", TaxID, "TaxRate", 0.1, "Sequence", 2)
        ' The invoice is posted only after both of its items are in place. The receipt, deposit
        ' and bill below follow it in that order.
        Assert.True(Ui(Function() TransactionJob(JobID)), "TransactionJob: " & SeenText())
        ' A receipt of 110 against the 330 invoice, paid into Acc_UF. The deposit below moves the
        ' same 110 on to Bank34.
        PaymentID = Add("Payments", "ClientID", ClientID, "JobID", JobID, "PaymentDate", Day, "PaymentAmount", 110, "MediaTypeID", 1, "AccountID", Acc_UF, "Record", "Rcpt34")
        Assert.True(Ui(Function() TransactionReceipt(PaymentID)), "TransactionReceipt: " & SeenText())
        ' The bank account that the deposit, the wages, the loan and the transfer all touch. Its
        ' balance of 510 is worked out in the balance sheet test.
        BankID = Add("Accounts", "Account", "Bank34", "FullAccount", "Bank34", "AccountNo", "1-34", "AccountTypeID", 1)
        TillID = Add("Accounts", "Account", "Till34", "FullAccount", "Till34", "AccountTypeID", 1)
        ' The deposit moves the 110 from Acc_UF into Bank34 on the same day.
        DepositID = Add("Deposits", "AccountID", BankID, "FromAccountID", Acc_UF, "DepositDate", Day, "DepositAmount", 110, "DepositMemo", "Dep34")
        ' The payment is linked to the deposit before TransactionDeposit runs. That link is how
        ' the deposit detail report lists Rcpt34 under Dep34.
        Execute("UPDATE Payments SET DepositID = @p0 WHERE PaymentID = @p1", DepositID, PaymentID)
        ' The deposit is posted only after the payment has been tied to it.
        Assert.True(Ui(Function() TransactionDeposit(DepositID)), "TransactionDeposit: " & SeenText())
        ' A supplier bill of 80 before tax, 8 of tax and 88 in total. DueDate is Day + 10, which
        ' is 20120225 as a yyyyMMdd integer. Adding days this way works only while the result
        ' stays inside the month.
        BillID = Add("POs", "SupplierID", SupplierID, "POType", "B", "PODate", Day, "DueDate", Day + 10, "PORef", "Bill34", "POTotalEx", 80, "POTaxAmt", 8, "POTotalInc", 88)
        ' Two of the part at 40 each: 80 before tax, 8 of tax and 88 in total, which matches the
        ' bill's header.
        Add("POItems", "POID", BillID, "PartID", PartID, "Qty", 2, "UnitPrice", 40, "TotalEx", 80, "TaxAmt", 8, "TotalInc", 88, "TaxCodeID", TaxID, "TaxRate", 0.1, "Received", 2)
        Assert.True(Ui(Function() TransactionPO(BillID)), "TransactionPO: " & SeenText())
        ' Debits are stored negative, credits positive.
        WagesID = Add("Accounts", "Account", "Wages34", "FullAccount", "Wages:Wages34", "AccountTypeID", 10, "SubOfID", Acc_Wages)
        ' Wages34 is debited 70 and Bank34 credited 70. This is the 70 of expenses that the profit
        ' and loss, KPI and income and expenses reports show.
        Journal(Day, "JE34 wages", WagesID, -70, BankID, 70)
        ' The loan account, credited in the journal below.
        LoanID = Add("Accounts", "Account", "Loan34", "FullAccount", "Loan34", "AccountTypeID", 14)
        ' Bank34 is debited 500 and Loan34 credited 500. The balance sheet shows this 500 under
        ' liabilities and equity.
        Journal(Day, "JE34 loan", BankID, -500, LoanID, 500)
        ' The transfer is a Payments row with FromAccountID set, moving 30 from Bank34 to Till34.
        ' Its Comments value, Float34, is what the journals report shows as the memo.
        Dim T = Add("Payments", "FromAccountID", BankID, "AccountID", TillID, "PaymentDate", Day, "PaymentAmount", 30, "Record", "Xfer34", "Comments", "Float34")
        Assert.True(Ui(Function() TransactionTransfer(T)), "TransactionTransfer: " & SeenText())
    End Sub

    ' ----- General ledger -----

    Private Shared Function Kpi(DT As DataTable, Item As String) As DataRow
        ' The Section 6 filter makes sure an item name that also appears in another section does
        ' not match first.
        Return DT.Rows.Cast(Of DataRow).First(Function(x) CStr(x("Item")) = Item AndAlso CInt(x("Section")) = 6)
    End Function

    <Fact>
    Public Sub ProfitAndLossTotalsIncomeCostsAndExpensesOfThePeriod()
        Ledger()
        ' The third argument is a text the report is expected to show. Labour is the income
        ' account the invoice posted to.
        ReportShows("Profit & loss", "25_ProfitLossIncome", "Labour", February)
        ' Labour carries only the invoice's service line: 200.
        Assert.Equal(200D, CDec(Row(Staged("25_ProfitLossIncome"), "Account", "Labour")("Amount")))
        ' Expense lines are grouped by sub-account, so Wages34's 70 is found through its "Sub"
        ' column.
        Assert.Equal(70D, CDec(Row(Staged("25_ProfitLossExpenses"), "Sub", "Wages34")("Amount")))
        ' The part line's cost of 40, posted when the job was posted.
        Assert.Equal(40D, CDec(Row(Staged("25_ProfitLossCOGS"), "Sub", "Cost Of Goods Sold")("Amount")))
        ' The totals carry the signs of their lines: income 300, cost of goods 40, expenses 70.
        Dim M = Staged("25_ProfitLossMain").Rows(0)
        ' The income total of 300 is Labour's 200 plus the part sale's 100.
        Assert.Equal(300D, CDec(M("TotalIncome")))
        Assert.Equal(40D, CDec(M("COGS")))
        Assert.Equal(70D, CDec(M("TotalExpenses")))
    End Sub

    <Fact>
    Public Sub ProfitAndLossComparisonSetsThePeriodBesideTheYearBefore()
        Ledger()
        ' February 2013 holds none of the ledger rows. The current Amount is therefore null, and
        ' the year-before Amount2 holds February 2012's 200.
        Dim DT = ReportShows("Profit & loss comparison", "94_ProfitLossIncome", "Labour", Sub(RO)
                                                                                             RO.StartDate.Text = "01/02/13"
                                                                                             RO.EndDate.Text = "28/02/13"
                                                                                         End Sub)
        Dim R = Row(DT, "Account", "Labour")
        Assert.True(IsDBNull(R("Amount")))
        Assert.Equal(200D, CDec(R("Amount2")))
        Dim M = Staged("94_ProfitLossMain").Rows(0)
        ' The year before 01/02/13 to 28/02/13 runs from 01/02/12 to 28/02/12. It ends a day short
        ' of the 2012 month but still covers Day.
        Assert.Equal("01/02/12 - 28/02/12", CStr(M("Period2")))
        ' February 2012's wages of 70 appear only in the year-before column.
        Assert.Equal(70D, CDec(M("TotalExpenses2")))
        ' The number of messages seen so far. Seen.Skip(N) below keeps only those raised by the
        ' next run.
        Dim N = Seen.Count
        ' 01/02/12 to 01/02/13 spans a year and a day, so the run is refused. RunReport returns
        ' Nothing when no report is shown.
        Assert.Null(RunReport("Profit & loss comparison", Sub(RO)
                                                               RO.StartDate.Text = "01/02/12"
                                                               RO.EndDate.Text = "01/02/13"
                                                           End Sub))
        Assert.Contains("This report must be run with a start and end date within a year of each other.", String.Join(vbLf, Seen.Skip(N)))
    End Sub

    <Fact>
    Public Sub BalanceSheetShowsAssetsLiabilitiesAndTheYearsProfit()
        Ledger()
        ' The balance sheet takes a single date, TheDate, rather than a range.
        Dim DT = ReportShows("Balance sheet", "26_Balance", "Bank34", Sub(RO) RO.TheDate.Text = "29/02/12")
        ' 110 banked, 70 wages paid, 500 borrowed, 30 moved to the till.
        Assert.Equal(510D, CDec(Row(DT, "Account", "Bank34")("Amount")))
        Assert.Equal("ASSETS", CStr(Row(DT, "Account", "Bank34")("GeneralType")))
        ' The loan account's row.
        Dim L = Row(DT, "Account", "Loan34")
        Assert.Equal("LIABILITIES & EQUITY", CStr(L("GeneralType")))
        Assert.Equal(500D, CDec(L("Amount")))
        ' The year's profit is income 300, less cost of goods 40, less expenses 70: 190.
        Assert.Equal(190D, CDec(Row(DT, "Account", "Net Profit")("Amount")))
    End Sub

    <Fact>
    Public Sub TrialBalanceSetsEachAccountOnItsSide()
        Ledger()
        ' The trial balance is run on the February range.
        Dim DT = ReportShows("Trial balance", "27_Trial", "Loan34", February)
        ' Loan34's stored credit of 500 falls in the Credit column.
        Assert.Equal(500D, CDec(Row(DT, "Account", "Loan34")("Credit")))
        ' Bank34's balance of 510 is a debit, so it falls in the Debit column.
        Assert.Equal(510D, CDec(Row(DT, "Account", "Bank34")("Debit")))
        ' Every posting is balanced, so the Debit and Credit columns must add up to the same total
        ' across all rows. This holds even with other tests' data present in the database.
        Assert.Equal(DT.Rows.Cast(Of DataRow).Sum(Function(x) CDec(x("Debit"))), DT.Rows.Cast(Of DataRow).Sum(Function(x) CDec(x("Credit"))))
    End Sub

    <Fact>
    Public Sub JournalsAndTransfersListTheEntriesAndTheTransfer()
        Ledger()
        ' The journals and transfers report is run on February.
        Dim DT = ReportShows("Journals & transfers", "28_JournalTransfer", "JE34 wages", February)
        ' The row is picked by both memo and account, because one entry has a line on each side.
        ' The Wages:Wages34 line carries the 70 debit.
        Assert.Equal(70D, CDec(DT.Rows.Cast(Of DataRow).First(Function(x) CStr(x("Memo")) = "JE34 wages" AndAlso CStr(x("TransAccount")) = "Wages:Wages34")("Debit")))
        ' Only the rows of type Transfers, which come from the Payments row added in Ledger.
        Dim Xs = DT.Rows.Cast(Of DataRow).Where(Function(x) CStr(x("TransType")) = "Transfers").ToList()
        ' The transfer's Comments become its memo.
        Assert.Equal("Float34", CStr(Xs.First()("Memo")))
        ' Till34 receives the 30, so its line is on the debit side.
        Assert.Equal(30D, CDec(Xs.First(Function(x) CStr(x("TransAccount")) = "Till34")("Debit")))
    End Sub

    <Fact>
    Public Sub AccountantsReviewMergesEachPostingByAccount()
        Ledger()
        ' The client's company name is the text the report is expected to show.
        Dim DT = ReportShows("Accountant's review", "29_Journal", "Gl34Co", February)
        ' The invoice's postings share its base; the client is named on its receivable.
        Dim Base = DT.Rows.Cast(Of DataRow).First(Function(x) Convert.ToString(x("Who")).Contains("Gl34Co") AndAlso CStr(x("TransType")) = "Invoice")("BaseID")
        ' All postings of the invoice, found by that shared base.
        Dim Inv = DT.Rows.Cast(Of DataRow).Where(Function(x) x("BaseID").Equals(Base)).ToList()
        Assert.Equal(200D, CDec(Inv.First(Function(x) CStr(x("Account")) = "Labour")("Credit")))
        ' The receivable is debited the full 330: 300 of sales plus 30 of tax.
        Assert.Equal(330D, CDec(Inv.First(Function(x) CStr(x("Account")) = "Accounts Receivable")("Debit")))
        ' The part's cost of 40 is debited to cost of goods sold within the same invoice.
        Assert.Equal(40D, CDec(Inv.First(Function(x) CStr(x("Account")) = "Cost Of Goods Sold")("Debit")))
    End Sub

    <Fact>
    Public Sub FinancialSummarySortsTheIncomeCostsAndBalances()
        Ledger()
        ' One row sums the February range.
        Dim R = ReportShows("Financial summary", "91_FinancialSummary", "29", February).Rows(0)
        Assert.Equal(200D, CDec(R("Labour")))
        ' Parts holds the part line's sale of 100, kept apart from Labour's 200.
        Assert.Equal(100D, CDec(R("Parts")))
        Assert.Equal(70D, CDec(R("Wages")))
        Assert.Equal(40D, CDec(R("COGS")))
        ' The Bank figure in this summary.
        Assert.Equal(540D, CDec(R("Bank")))
        ' The count taken before the refused run.
        Dim N = Seen.Count
        Assert.Null(RunReport("Financial summary", Sub(RO)
                                                        ' An empty start date makes the range open ended,
                                                        ' which this report rejects.
                                                        RO.StartDate.Text = ""
                                                        RO.EndDate.Text = "29/02/12"
                                                    End Sub))
        Assert.Contains("This report cannot be run open ended. Please specify a starting and ending date.", String.Join(vbLf, Seen.Skip(N)))
    End Sub

    <Fact>
    Public Sub KPIReportSplitsTheDirectCosts()
        Ledger()
        Dim DT = ReportShows("KPI report", "105_KPI", "Wages:Wages34", February)
        ' The wages sub-account is placed in section 2 of the report.
        Assert.Equal(2, CInt(Row(DT, "Item", "Wages:Wages34")("Section")))
        ' Gross profit is 300 of income, less 40 of cost of goods, less the 70 of wages: 190.
        Assert.Equal(190D, CDec(Row(DT, "Item", "Gross profit")("Amount")))
        ' Section 6 sets the sales of labour, parts and other beside their costs.
        Assert.Equal(70D, CDec(Kpi(DT, "Labour")("Amount3")))
        ' Section 6 sets each sale beside its cost. Labour's sales are 200 against 70 of wages,
        ' and Parts' cost is the 40 of cost of goods sold.
        Assert.Equal(200D, CDec(Kpi(DT, "Labour")("Amount")))
        Assert.Equal(40D, CDec(Kpi(DT, "Parts")("Amount3")))
    End Sub

    <Fact>
    Public Sub CostCalculationsSaveTheClassThatTheKPIReportAndFinancialSummaryRead()
        ' Wages of their own, in March 2012, sorted as a parts cost.
        Dim B = Add("Accounts", "Account", "BankCC34", "FullAccount", "BankCC34", "AccountTypeID", 1)
        ' This test uses its own accounts and a March date. February's figures from Ledger stay
        ' untouched, and March holds only this 60.
        Dim W = Add("Accounts", "Account", "WagesCC34", "FullAccount", "Wages:WagesCC34", "AccountTypeID", 10, "SubOfID", Acc_Wages)
        ' WagesCC34 is debited 60 and BankCC34 credited 60, on 10 March 2012.
        Journal(20120310, "JE34 cc", W, -60, B, 60)
        RunReport("Cost calculations")
        ' Opened returns the window that the report run has left open.
        Dim F = Opened(Of CostCalcForm)()
        Ui(Sub()
               Dim G = AllControls(F).OfType(Of TenTec.Windows.iGridLib.iGrid).First()
               ' Finds the grid row whose column 0 holds the new account's ID. Column 3 holds that
               ' account's class.
               Dim I = Enumerable.Range(0, G.Rows.Count).First(Function(x) CInt(G.Cells(x, 0).Value) = W)
               ' A new wages sub-account starts in the Labour class.
               Assert.Equal("Labour", CStr(G.Cells(I, 3).Value))
               G.Cells(I, 3).Value = "Parts"
               ' OK saves the changed class.
               F.OKBut.PerformClick()
           End Sub)
        ' The Parts choice is saved as CostClass 2.
        Assert.Equal(2, CInt(Scalar("SELECT CostClass FROM Accounts WHERE AccountID = @p0", W)))
        Dim March As Action(Of ReportOptionsForm) = Sub(RO)
                                                        RO.StartDate.Text = "01/03/12"
                                                        RO.EndDate.Text = "31/03/12"
                                                    End Sub
        ' March's KPI report now reads the new class.
        Dim K = ReportShows("KPI report", "105_KPI", "Wages:WagesCC34", March)
        ' The 60 moves to the Parts cost, and Labour's cost is 0.
        Assert.Equal(60D, CDec(Kpi(K, "Parts")("Amount3")))
        Assert.Equal(0D, CDec(Kpi(K, "Labour")("Amount3")))
        ' The financial summary reads the same saved class, with "31" as its expected text for
        ' March.
        Dim S = ReportShows("Financial summary", "91_FinancialSummary", "31", March).Rows(0)
        ' The 60 is counted under COGS and none of it under Wages.
        Assert.Equal(60D, CDec(S("COGS")))
        Assert.Equal(0D, CDec(S("Wages")))
    End Sub

    ' ----- Bank -----

    <Fact>
    Public Sub BankTransactionDetailListsTheBankAccountsPostings()
        Ledger()
        ' Transaction detail lists postings for every account, so only Bank34's rows are kept
        ' below.
        Dim DT = ReportShows("Transaction detail", "30_TransAccount", "Bank34", February)
        Dim Mine = DT.Rows.Cast(Of DataRow).Where(Function(x) CStr(x("Account")) = "Bank34").ToList()
        ' The deposit brings in the receipt's 110.
        Assert.Equal(110D, CDec(Mine.First(Function(x) CStr(x("TransType")) = "Deposit")("TransAmount")))
        ' The transfer takes 30 out to the till, so it appears as a negative amount.
        Assert.Equal(-30D, CDec(Mine.First(Function(x) CStr(x("TransType")) = "Transfer")("TransAmount")))
    End Sub

    <Fact>
    Public Sub DepositDetailListsThePaymentsOfEachDeposit()
        Ledger()
        Dim DT = ReportShows("Deposit detail", "32_Deposit", "Bank34", February)
        ' The deposit's payment is found by its Record reference, Rcpt34.
        Dim R = Row(DT, "TransRef", "Rcpt34")
        ' The payment row is named after the client's company.
        Assert.Equal("Gl34Co", CStr(R("Account")))
        Assert.Equal(110D, CDec(R("Amount")))
        ' The deposit's own total beside the payment's amount. Both are 110 because the deposit
        ' holds only this one receipt.
        Assert.Equal(110D, CDec(R("DepositAmount")))
    End Sub
    ' ----- Payroll -----

    Private Shared EmployeeID, FundID, PayID As Integer

    ''' <summary>An employee paid on 15 February 2012 for the first half of the month, with super to a fund.</summary>
    Private Shared Sub Payroll()
        ' Guard: the employee, fund and pay are added only once and then shared.
        If EmployeeID <> 0 Then Exit Sub
        ' HolDays 10 and SickDays 5 are the current balances. The leave test works back from them
        ' to the opening figures.
        EmployeeID = Add("Employees", "EFirstName", "Kim", "ELastName", "Pay34", "TFN", "123456782", "DOB", 19800101, "Address", "1 Pay St", "Suburb", "Paytown", "State", "VIC", "PostCode", "3000",
                         "EGender", "Female", "EmployeeNumber", "E34", "DH", "D", "CostPerHour", 30, "HolDays", 10, "SickDays", 5, "JoinedDate", 20100101)
        ' The fund carries an ABN and a USI. The super and employee details reports show it
        ' together with member number M34.
        FundID = Add("Funds", "EmployeeID", EmployeeID, "Fund", "Fund34", "ABN", "11 222 333 444", "USI", "USI34", "MemberNo", "M34", "JoinedDate", 20100101, "Method", "BPAY", "BPAYBiller", "1234")
        ' The same fund is set as both the employer's and the employee's fund.
        Execute("UPDATE Employees SET EmployerFundID = @p0, EmployeeFundID = @p0 WHERE EmployeeID = @p1", FundID, EmployeeID)
        ' The payroll media type is looked up by name, not by a fixed ID. The payroll detail
        ' report expects "Direct deposit".
        Dim Media = CInt(Scalar("SELECT MediaTypeID FROM MediaTypes WHERE MediaType = 'Direct deposit' AND Payroll = 1"))
        ' The net of 760 is the gross of 1000, less 200 of tax, less the 40 item below. HolAcc 1.5
        ' is leave gained, HolPaid 1 is leave taken and SickAcc 0.5 is sick leave gained, all for
        ' the period 1 to 14 February.
        PayID = Add("Payments", "EmployeeID", EmployeeID, "PaymentDate", Day, "PFromDate", 20120201, "PToDate", 20120214, "Gross", 1000, "Tax", 200, "PaymentAmount", 760, "Super", 95,
                    "MediaTypeID", Media, "Record", "Pay34", "HolAcc", 1.5, "HolPaid", 1, "SickAcc", 0.5, "EmployerFundID", FundID, "EmployeeFundID", FundID)
        ' 40 at 25 gives the gross of 1000.
        Add("PayrollItems", "PaymentID", PayID, "PayTypeID", 1, "Quantity", 40, "Rate", 25, "Total", 1000)
        ' The reports show this 95 item as the employer guarantee.
        Add("PayrollItems", "PaymentID", PayID, "PayTypeID", 23, "Total", 95)
        ' The 40 item is what the payroll transaction report shows as VSuper and the super report
        ' as the employee contribution.
        Add("PayrollItems", "PaymentID", PayID, "PayTypeID", 24, "Total", 40)
        ' 8:00 to 16:30 is 510 minutes. The time report shows it as 8.5 hours.
        Add("Times", "EmployeeID", EmployeeID, "TimeOn", New Date(2012, 2, 15, 8, 0, 0), "TimeOff", New Date(2012, 2, 15, 16, 30, 0), "CalcTime", 510)
    End Sub

    <Fact>
    Public Sub PayrollSummaryAndDetailShowThePay()
        Payroll()
        ' The employee is named "surname, first name".
        Dim S = Row(ReportShows("Payroll summary", "34_PayrollSummary", "Pay34, Kim", February), "Employee", "Pay34, Kim")
        Assert.Equal(1000D, CDec(S("Gross")))
        Assert.Equal(760D, CDec(S("Net")))
        Assert.Equal(95D, CDec(S("Super")))
        ' The payroll detail row is found by the pay's Record reference.
        Dim D = Row(ReportShows("Payroll detail", "35_PayrollDetail", "Pay34", February), "Ref", "Pay34")
        Assert.Equal("Direct deposit", CStr(D("Media")))
        ' The pay date is shown in dd/MM/yy form.
        Assert.Equal("15/02/12", CStr(D("PayDate")))
        Assert.Equal(200D, CDec(D("Tax")))
    End Sub

    <Fact>
    Public Sub PayrollTransactionSplitsThePayByType()
        Payroll()
        Dim R = Row(ReportShows("Payroll transaction", "87_PayrollTrans", "Pay34, Kim", February), "Employee", "Pay34, Kim")
        ' Base holds the ordinary pay of 1000.
        Assert.Equal(1000D, CDec(R("Base")))
        Assert.Equal(40D, CDec(R("VSuper")))
        ' PTo shows the pay's PToDate.
        Assert.Equal("14/02/12", CStr(R("PTo")))
    End Sub

    <Fact>
    Public Sub LeaveAllocationsOpenWithTheBalanceAndListThePay()
        Payroll()
        Dim DT = ReportShows("Holiday, sick, RDO and LSL allocations", "88_SickHoliday", "Pay34, Kim", February)
        ' Only this employee's rows are kept.
        Dim Mine = DT.Rows.Cast(Of DataRow).Where(Function(x) CStr(x("Employee")) = "Pay34, Kim").ToList()
        ' The opening balance row is marked by the text "Opening" in its PTo column.
        Dim Opening = Mine.First(Function(x) CStr(x("PTo")) = "Opening")
        ' 10 days of holiday now, 0.5 of them gained in the period: 9.5 at its start.
        Assert.Equal(9.5, CDbl(Opening("HolPlus")))
        ' Sick leave works back the same way: 5 now, less the 0.5 gained, gives 4.5 at the start.
        Assert.Equal(4.5, CDbl(Opening("SickPlus")))
        ' The pay's own row, keyed by its period end.
        Dim P = Mine.First(Function(x) CStr(x("PTo")) = "14/02/12")
        Assert.Equal(1.5, CDbl(P("HolPlus")))
        ' HolMinus shows the 1 day of holiday paid.
        Assert.Equal(1.0, CDbl(P("HolMinus")))
    End Sub

    <Fact>
    Public Sub PAYGPaymentSummariesPrintOnePerEmployee()
        Payroll()
        ' Each summary goes straight to the printer (PrinterTests reads a print back): the staged
        ' summary is read back through the program's PDF route.
        RunReport("PAYG payment summaries", Sub(RO)
                                                ' The February range, limited to the one employee.
                                                February(RO)
                                                PickEmployee(RO, EmployeeID)
                                            End Sub)
        ' The staged row behind the printed summary.
        Dim R = Staged("103_GroupCertificate").Rows(0)
        Assert.Equal("Pay34", CStr(R("Surname")))
        ' Amounts on the summary are whole dollars with a dollar sign and thousands separator.
        Assert.Equal("$1,000", CStr(R("Gross")))
        Assert.Equal("$200", CStr(R("TTW")))
        Assert.Equal("two", CStr(R("Hundreds")))
        ' The PDF route shows the summary carries the surname.
        Assert.Contains("Pay34", ReportPdf())
        ' With no pay in the period there is nothing to print.
        Dim N = Seen.Count
        ' January 2012 holds no pay for this employee.
        RunReport("PAYG payment summaries", Sub(RO)
                                                RO.StartDate.Text = "01/01/12"
                                                RO.EndDate.Text = "31/01/12"
                                                PickEmployee(RO, EmployeeID)
                                            End Sub)
        ' The count of skipped summaries is 1, the chosen employee.
        Assert.Contains("1 certificates were skipped as they had no activity for the period.", String.Join(vbLf, Seen.Skip(N)))
    End Sub

    <Fact>
    Public Sub PAYGPaymentSummaryPutsToolAndVehicleAllowancesTogetherOnTheFirstLine()
        ' A new employee and an open pay window, both made through the payroll tests' helpers.
        Dim EID = PayrollTests.NewEmployee("Allow34", 38, 30D)
        Dim P = PayrollTests.NewPay(EID, "01/04/24")
        ' Rows 1 and 2 of the pay grid get a pay type in column 1 and an amount in column 6.
        TypeInCell(P.PayGrid, 1, 1, "Tool allowance")
        TypeInCell(P.PayGrid, 1, 6, "15")
        TypeInCell(P.PayGrid, 2, 1, "Vehicle allowance")
        TypeInCell(P.PayGrid, 2, 6, "40")
        ' OK saves the pay. The payroll list it leaves open is closed before the report runs.
        Ui(Sub() P.OKBut.PerformClick())
        Ui(Sub() Opened(Of PayrollListForm)().Close())
        ' April 2024 covers the pay dated 01/04/24.
        RunReport("PAYG payment summaries", Sub(RO)
                                                RO.StartDate.Text = "01/04/24"
                                                RO.EndDate.Text = "30/04/24"
                                                PickEmployee(RO, EID)
                                            End Sub)
        Dim R = Staged("103_GroupCertificate").Rows(0)
        Assert.Equal("Allow34", CStr(R("Surname")))
        Assert.Equal("Tool and vehicle allowance", CStr(R("Allow1")))
        ' The tool allowance of 15 and the vehicle allowance of 40 share one line: 55.
        Assert.Equal("$55", CStr(R("Allow1Amt")))
    End Sub

    <Fact>
    Public Sub PAYGPaymentSummaryStatementCountsThePaidEmployees()
        Payroll()
        ' The expected text is the period's end date.
        Dim R = ReportShows("PAYG payment summary statement", "115_PAYGPSS", "29/02/12", Sub(RO)
                                                                                                 February(RO)
                                                                                                 PickEmployee(RO, EmployeeID)
                                                                                             End Sub).Rows(0)
        ' Number counts the one paid employee chosen.
        Assert.Equal(1, CInt(R("Number")))
        Assert.Equal(1000D, CDec(R("Gross")))
        Assert.Equal(200D, CDec(R("TTW")))
    End Sub

    <Fact>
    Public Sub SuperContributionReportSplitsEmployerAndEmployeeSuper()
        Payroll()
        ' The super report is run on February, with the fund name as its expected text.
        Dim DT = ReportShows("Super contribution report", "113_Super", "Fund34", February)
        ' The employer guarantee row is the 95 item.
        Dim Er = Row(DT, "Type", "Employer guarantee")
        Assert.Equal("Fund34", CStr(Er("Fund")))
        Assert.Equal(95D, CDec(Er("Cont")))
        ' The employee contribution row is the 40 item, paid to the same fund.
        Dim Ee = Row(DT, "Type", "Employee contribution")
        Assert.Equal("Fund34", CStr(Ee("Fund")))
        Assert.Equal(40D, CDec(Ee("Cont")))
    End Sub

    <Fact>
    Public Sub EmployeeDetailsReportShowsTheEmployeeAndFunds()
        Payroll()
        ' The employee is chosen by ID in the SpecificEmployeeID box.
        Dim R = ReportShows("Employee details report", "114_EDetails", "Pay34", Sub(RO) RO.SpecificEmployeeID.Text = CStr(EmployeeID)).Rows(0)
        Assert.Equal("Kim", CStr(R("FirstName")))
        ' Super1 and Super2 are text fields holding the fund name and the member number.
        Assert.Contains("Fund34", CStr(R("Super1")))
        Assert.Contains("M34", CStr(R("Super2")))
    End Sub

    <Fact>
    Public Sub EmployeeTimeOnOffListsTheClockedTimes()
        Payroll()
        ' The time on/off report is run on February.
        Dim R = Row(ReportShows("Employee time on/off", "135_Times", "Pay34, Kim", February), "Employee", "Pay34, Kim")
        ' Times are shown as dd/MM/yy with a 12-hour time.
        Assert.Equal("15/02/12 8:00AM", CStr(R("TimeOn")))
        ' The stored 510 minutes are shown as 8.5 hours.
        Assert.Equal(8.5, CDbl(R("CalcTime")))
    End Sub

    <Fact>
    Public Sub SAFFDataFileWindowReportsTheChosenFilesLog()
        ' A file written before (its making is the payroll tests' SuperFileIsWrittenAndLogged): the
        ' window lists its log, newest first, and its report button shows it.
        Ui(Sub() CreateLog("SAFF", "SAFF File: SAFF034.CSV" & vbCrLf & "Line 1: Log34, Amy, Fund34, $12.00"))
        ' The log entry exists before the window opens, so the window can list it.
        RunReport("SAFF data file")
        Dim SF = Opened(Of SAFFForm)()
        Ui(Sub()
               ' The newest log is in row 0, and column 2 holds its text.
               Assert.Contains("Log34", CStr(SF.SAFFGrid.CellValues(0, 2)))
               ' Selects row 0, so the report button reports this log.
               SF.SAFFGrid.SetCurCell(0, 1)
               SF.ReportBut.PerformClick()
           End Sub)
        ' The viewer wraps the log's lines at the column's width.
        Assert.Contains("Line 1: Log34, Amy, Fund34", Text.RegularExpressions.Regex.Replace(ViewerText(), "\r?\n\s*", ""))
        ' The log's file name reaches the PDF.
        Assert.Contains("SAFF034", ReportPdf())
        Ui(Sub() SF.Close())
    End Sub

    <Fact>
    Public Sub SAFFDataFileIsNotWrittenForAFundWithoutUSI()
        ' An employee whose fund has an ABN of "1" and no USI.
        Dim E = Add("Employees", "EFirstName", "Ann", "ELastName", "NoUSI34")
        Dim F = Add("Funds", "EmployeeID", E, "Fund", "FundNoUSI34", "ABN", "1")
        ' March 2013 holds a payment with 9 of super to that fund.
        Add("Payments", "EmployeeID", E, "PaymentDate", 20130315, "Gross", 100, "Super", 9, "EmployerFundID", F)
        Dim N = Seen.Count
        ' Opens the criteria window for the SAFF file.
        Ui(Sub() DoReport("SAFF", 1))
        Ui(Sub()
               Dim RO = Opened(Of ReportOptionsForm)()
               RO.StartDate.Text = "01/03/13"
               RO.EndDate.Text = "31/03/13"
               ' OK starts the file. The missing USI stops it.
               RO.OKBut.PerformClick()
           End Sub)
        Dim Said = String.Join(vbLf, Seen.Skip(N))
        ' The message names the fund and the employee as "surname, first name".
        Assert.Contains("No ABN and/or USI is specified for the super fund 'FundNoUSI34' for the employee NoUSI34, Ann. Cannot continue.", Said)
        ' A second message says no file was made.
        Assert.Contains("SAFF file was not created.", Said)
    End Sub

    ' ----- Technician time -----

    ' A technician's job closed on Monday 16 April 2012: labour allocated, clocked on the job and
    ' on a non-chargeable item, worked on in the diary from 9 to 10, and paid that month.
    Private Const TechDay As Integer = 20120416
    ''' <summary>
    ''' TechID guards Technician the same way JobID guards Ledger.
    ''' </summary>
    Private Shared TechID, TechJobID, ToolsID As Integer

    ''' <summary>
    ''' The April 2012 range, which covers TechDay.
    ''' </summary>
    Private Shared ReadOnly April As Action(Of ReportOptionsForm) = Sub(RO)
                                                                       RO.StartDate.Text = "01/04/12"
                                                                       RO.EndDate.Text = "30/04/12"
                                                                   End Sub

    Private Shared Sub Technician()
        If TechID <> 0 Then Exit Sub
        ' Ledger runs first, because the job below uses its ClientID, VehicleID and ServiceID, and
        ' the tools journal uses its BankID.
        Ledger()
        ' A technician with 8 hours a day, working Monday to Friday. The productivity figure of
        ' 166 follows from these settings.
        TechID = Add("Employees", "EFirstName", "Joe", "ELastName", "Tech34", "IsTech", 1, "TechHours", 8, "Monday", 1, "Tuesday", 1, "Wednesday", 1, "Thursday", 1, "Friday", 1)
        ' A second job for the same client and vehicle, opened and closed on TechDay.
        TechJobID = Add("Jobs", "ClientID", ClientID, "VehicleID", VehicleID, "JobType", "Charge", "OpenedDate", TechDay, "ClosedDate", TechDay)
        ' The estimate of 2.5 hours that the hours by job and clocked/estimated reports expect.
        Add("JobItems", "JobID", TechJobID, "ServiceID", ServiceID, "Est", 2.5, "Main", 1, "Sequence", 1)
        ' Charged 2, Actual 1.5 and Worth 110 feed the hours, incentive, labour allocation and
        ' efficiency reports.
        Add("LabourAllocations", "JobID", TechJobID, "EmployeeID", TechID, "Charged", 2, "Actual", 1.5, "Worth", 110)
        ' 9:00 to 10:30 is 90 minutes, shown as 1.5 clocked hours.
        Add("Clocks", "JobID", TechJobID, "EmployeeID", TechID, "ClockOn", New Date(2012, 4, 16, 9, 0, 0), "ClockOff", New Date(2012, 4, 16, 10, 30, 0), "CalcTime", 90)
        Dim NC = Add("NCs", "NC", "Cleaning34")
        ' A negative JobID puts the clock against the non-chargeable item. Its 30 minutes show as
        ' 0.5 hours of NC time.
        Add("Clocks", "JobID", -NC, "EmployeeID", TechID, "ClockOn", New Date(2012, 4, 16, 11, 0, 0), "ClockOff", New Date(2012, 4, 16, 11, 30, 0), "CalcTime", 30)
        ' Four diary slots, 36 to 39, on the job. The reports show them as 9:00AM - 10:00AM and
        ' 1.0 allocated hours, a quarter hour per slot.
        For T = 36 To 39
            Add("TechTime2", "JobID", TechJobID, "EmployeeID", TechID, "TheDate", TechDay, "TheTime", T)
        Next
        ' He works 6 hours instead of 8 that day.
        Add("TechTime3", "EmployeeID", TechID, "TheDate", TechDay, "Hours", 6)
        ' A gross of 900 and super of 85. The efficiency report expects these as Wages and Super.
        Add("Payments", "EmployeeID", TechID, "PaymentDate", TechDay, "Gross", 900, "Super", 85, "PaymentAmount", 700)
        ' An expense account whose 50 journal becomes a technician cost once it is ticked in the
        ' efficiency test.
        ToolsID = Add("Accounts", "Account", "Tools34", "FullAccount", "Tools34", "AccountTypeID", 10)
        Journal(TechDay, "JE34 tools", ToolsID, -50, BankID, 50)
    End Sub

    <Fact>
    Public Sub HoursByJobSetsTheEstimateBesideTheHoursWorked()
        Technician()
        Dim R = Row(ReportShows("Hours by job", "36_TotalHours", "Tech34, Joe", Sub(RO)
                                                                                  April(RO)
                                                                                  ' The job is closed on TechDay, so the report is run
                                                                                  ' on closed jobs.
                                                                                  RO.JobsClosed.Checked = True
                                                                              End Sub), "InvNo", CStr(TechJobID))
        Assert.Equal(2.5, CDbl(R("Estimated")))
        Assert.Equal(2.0, CDbl(R("Charged")))
        Assert.Equal(1.5, CDbl(R("Actual")))
        Assert.Equal(1.5, CDbl(R("Clocked")))
        ' The job's date, shown as dd/MM/yy.
        Assert.Equal("16/04/12", CStr(R("TheDate")))
    End Sub

    <Fact>
    Public Sub HoursByTechnicianAddsTheDiaryAllocation()
        Technician()
        Dim R = Row(ReportShows("Hours by technician", "38_ChargedActual", "Tech34, Joe", Sub(RO)
                                                                                             April(RO)
                                                                                             RO.TechsSelected.Checked = True
                                                                                             ' Only this technician is chosen.
                                                                                             PickIn(RO.SelectTechsBut, TechID)
                                                                                         End Sub), "InvNo", CStr(TechJobID))
        Assert.Equal("Ford Falcon", CStr(R("MakeModel")))
        ' Allocated shows the four diary slots as 1.0 hour.
        Assert.Equal(1.0, CDbl(R("Allocated")))
        ' Clocked shows the 90-minute clock as 1.5.
        Assert.Equal(1.5, CDbl(R("Clocked")))
    End Sub

    <Fact>
    Public Sub IncentiveReportListsTheTechniciansJobsWithItsRates()
        Technician()
        Dim R = Row(ReportShows("Incentive report", "37_Incentive", "Tech34, Joe", Sub(RO)
                                                                                      April(RO)
                                                                                      ' One technician. Hours charged are used, with an
                                                                                      ' incentive point of 3 and a value of 20.
                                                                                      RO.SpecificEmployeeID.Text = CStr(TechID)
                                                                                      RO.HoursCharged.Checked = True
                                                                                      RO.IncentivePoint.Text = "3"
                                                                                      RO.IncentiveValue.Text = "20"
                                                                                  End Sub), "InvNo", CStr(TechJobID))
        ' Hours is the Charged 2 from the labour allocation, because HoursCharged is ticked.
        Assert.Equal(2.0, CDbl(R("Hours")))
        Assert.Equal(3.0, CDbl(R("IPoint")))
        Assert.Equal(20D, CDec(R("IValue")))
        Dim N = Seen.Count
        Assert.Null(RunReport("Incentive report", Sub(RO)
                                                       RO.SpecificEmployeeID.Text = CStr(TechID)
                                                       ' An incentive point of 0 is refused.
                                                       RO.IncentivePoint.Text = "0"
                                                   End Sub))
        Assert.Contains("Invalid incentive point.", String.Join(vbLf, Seen.Skip(N)))
    End Sub

    <Fact>
    Public Sub LabourAllocationTotalsEachTechniciansDay()
        Technician()
        ' One row per technician and day.
        Dim R = Row(ReportShows("Labour allocation", "39_Labour", "Tech34, Joe", April), "Technician", "Tech34, Joe")
        Assert.Equal("16/04/12", CStr(R("TheDate")))
        ' Worth carries the allocation's 110.
        Assert.Equal(110.0, CDbl(R("Worth")))
    End Sub

    <Fact>
    Public Sub WorksheetShowsTheDiaryTimesAndHiddenTechniciansOnlyWhenAsked()
        Technician()
        ' A hidden technician with his own diary slot on the same job.
        Dim H = Add("Employees", "EFirstName", "Hid", "ELastName", "Hidden34", "IsTech", 1, "Hidden", 1)
        Add("TechTime2", "JobID", TechJobID, "EmployeeID", H, "TheDate", TechDay, "TheTime", 40)
        Dim R = Row(ReportShows("Worksheet", "97_TechWorksheet", "Tech34, Joe", April), "Technician", "Tech34, Joe")
        ' The same four slots, shown as one hour.
        Assert.Equal(1.0, CDbl(R("Allocated")))
        Assert.Equal("9:00AM - 10:00AM", CStr(R("Times")))
        ' Without TechsHidden, the hidden technician's row is left out.
        Assert.DoesNotContain(Staged("97_TechWorksheet").Rows.Cast(Of DataRow), Function(x) CStr(x("Technician")) = "Hidden34, Hid")
        ' With TechsHidden ticked, the report is expected to show the hidden name.
        ReportShows("Worksheet", "97_TechWorksheet", "Hidden34, Hid", Sub(RO)
                                                                         April(RO)
                                                                         RO.TechsHidden.Checked = True
                                                                     End Sub)
    End Sub

    <Fact>
    Public Sub ProductivityReportSetsTheClockedTimeAgainstTheHoursAvailable()
        Technician()
        ' The productivity report is run on April.
        Dim DT = ReportShows("Productivity report", "99_Productivity", "Tech34, Joe", April)
        Dim Mine = DT.Rows.Cast(Of DataRow).Where(Function(x) CStr(x("Technician")) = "Tech34, Joe").ToList()
        ' 21 working days of 8 hours, one of them 6.
        Assert.Equal(166.0, CDbl(Mine(0)("Avail")))
        ' The job row's label joins the job ID and the rego. ChargeTime is the 1.5 clocked hours.
        Assert.Equal(1.5, CDbl(Mine.First(Function(x) CStr(x("JobNo")) = "Job: " & TechJobID & "   Rego: GL34")("ChargeTime")))
        ' The non-chargeable item's row carries its 0.5 hours.
        Assert.Equal(0.5, CDbl(Mine.First(Function(x) CStr(x("JobNo")) = "Cleaning34")("NCTime")))
        Dim N = Seen.Count
        ' A blank start date is refused.
        Assert.Null(RunReport("Productivity report", Sub(RO) RO.StartDate.Text = ""))
        Assert.Contains("You must specify a starting and ending date for this report.", String.Join(vbLf, Seen.Skip(N)))
    End Sub

    <Fact>
    Public Sub NonChargeableTimeReportTotalsEachItem()
        Technician()
        Dim DT = ReportShows("Non-chargeable time report", "111_NCTime", "Cleaning34", April)
        ' The row is picked by technician and item together.
        Assert.Equal(0.5, CDbl(DT.Rows.Cast(Of DataRow).First(Function(x) CStr(x("Technician")) = "Tech34, Joe" AndAlso CStr(x("NC")) = "Cleaning34")("NCTime")))
        ' The item also has a row whose technician column reads "ZZZZZ".
        Assert.Contains(DT.Rows.Cast(Of DataRow), Function(x) CStr(x("Technician")) = "ZZZZZ" AndAlso CStr(x("NC")) = "Cleaning34")
    End Sub

    <Fact>
    Public Sub ClockedEstimatedTimeReportComparesTheJobsHours()
        Technician()
        ' The vehicle's rego is the expected text. The row is keyed by job ID.
        Dim R = Row(ReportShows("Clocked/estimated time report", "120_ClockedEstimated", "GL34", April), "JobID", CStr(TechJobID))
        ' The estimate of 2.5 is set beside the 1.5 clocked hours.
        Assert.Equal(2.5, CDbl(R("Estimated")))
        Assert.Equal(1.5, CDbl(R("Clocked")))
    End Sub

    <Fact>
    Public Sub EfficiencyReportSharesTheTickedCostsAmongTheTechnicians()
        Technician()
        ' The costs it shares are ticked in the technician costs of the cost calculations.
        RunReport("Cost calculations")
        ' The cost calculations window opened by the report run.
        Dim CC = Opened(Of CostCalcForm)()
        ' This button opens the technician cost window.
        Ui(Sub() CC.TechCostBut.PerformClick())
        Dim TC = Opened(Of TechCostForm)()
        ' The tick is the form's own cell click handler (the grid stand-in also ticks a check cell
        ' on the mouse press, so a simulated mouse click would tick it twice).
        Ui(Sub()
               ' The row whose column 0 holds Tools34's ID.
               Dim I = Enumerable.Range(0, TC.TCGrid.Rows.Count).First(Function(x) CInt(TC.TCGrid.CellValues(x, 0)) = ToolsID)
               ' The grid's private CellClickEvent delegate is read by reflection, so the form's
               ' handler can be called directly.
               Dim H = CType(GetType(TenTec.Windows.iGridLib.iGrid).GetField("CellClickEvent", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(TC.TCGrid), [Delegate])
               ' Column 3 is the tick cell. The handler receives the row found above.
               H.DynamicInvoke(TC.TCGrid, New TenTec.Windows.iGridLib.iGCellClickEventArgs With {.RowIndex = I, .ColIndex = 3})
           End Sub)
        Ui(Sub()
               ' OK saves the ticks, and the cost calculations window is then closed.
               TC.OKBut.PerformClick()
               CC.Close()
           End Sub)
        Dim DT = ReportShows("Efficiency/productivity report", "126_Efficiency", "Tech34, Joe", April)
        ' The tick was saved as exactly one TechCost row for Tools34.
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM TechCost WHERE AccountID = @p0", ToolsID)))
        ' Only this technician's rows are kept.
        Dim Mine = DT.Rows.Cast(Of DataRow).Where(Function(x) CStr(x("Employee")) = "Tech34, Joe").ToList()
        Dim W = Mine.First(Function(x) CStr(x("AccountName")) = "Wages")
        ' Wages is the 900 gross paid in April.
        Assert.Equal(900D, CDec(W("AccountValue")))
        ' Sales is the allocation's worth of 110.
        Assert.Equal(110D, CDec(W("Sales")))
        ' Hours available: the same 166 as the productivity report.
        Assert.Equal(166.0, CDbl(W("Avail")))
        Assert.Equal(85D, CDec(Mine.First(Function(x) CStr(x("AccountName")) = "Super")("AccountValue")))
        ' The ticked Tools34 account carries its 50 journal.
        Assert.Equal(50D, CDec(Mine.First(Function(x) CStr(x("AccountName")) = "Tools34")("AccountValue")))
        ' Cost of goods sold is not one of this technician's cost rows.
        Assert.DoesNotContain(Mine, Function(x) CStr(x("AccountName")) = "Cost Of Goods Sold")
    End Sub

    ' ----- Service -----

    <Fact>
    Public Sub ClientServiceHistoryShowsTheJobsAndTheirAmounts()
        Ledger()
        Dim R = Row(ReportShows("Client service history", "40_ClientServices", "Svc34 service", Sub(RO)
                                                                                                     February(RO)
                                                                                                     ' The report is limited to Ledger's client.
                                                                                                     RO.SpecificClientID.Text = CStr(ClientID)
                                                                                                 End Sub), "Job", "Svc34 service")
        Assert.Equal("GL34", CStr(R("Rego")))
        ' Labour 200 and Parts 100 come from the invoice's two lines.
        Assert.Equal(200D, CDec(R("Labour")))
        Assert.Equal(100D, CDec(R("Parts")))
        ' COGS is the part's cost of 40.
        Assert.Equal(40D, CDec(R("COGS")))
    End Sub

    <Fact>
    Public Sub VehicleServiceReportShowsEachServiceOfTheVehicle()
        Ledger()
        Dim R = Row(ReportShows("Vehicle service report", "41_VehicleServices", "Svc34 service", Sub(RO)
                                                                                                    February(RO)
                                                                                                    ' The report is limited to Ledger's vehicle.
                                                                                                    RO.SpecificVehicleID.Text = CStr(VehicleID)
                                                                                                End Sub), "JobID", CStr(JobID))
        Assert.Equal(200D, CDec(R("Labour")))
        Assert.Equal(100D, CDec(R("Parts")))
        ' The tax is the job's 30.
        Assert.Equal(30D, CDec(R("Tax")))
        Dim N = Seen.Count
        ' With no vehicle given, the report is refused.
        Assert.Null(RunReport("Vehicle service report", Sub(RO) RO.SpecificVehicleID.Text = ""))
        Assert.Contains("You have not chosen a vehicle.", String.Join(vbLf, Seen.Skip(N)))
    End Sub

    <Fact>
    Public Sub ServicesDueListTheUnansweredRemindersAndRegoChecks()
        Ledger()
        ' A reminder due on 20 February at 50000 km for Ledger's vehicle.
        Add("ServiceReminders", "ClientID", ClientID, "VehicleID", VehicleID, "ServiceID", ServiceID, "DateOn", 20120220, "OdoOn", 50000)
        ' A second vehicle with a rego check date of 21 February.
        Dim V = NewVehicle(ClientID, "RC34", "Make", "Kia", "Model", "Rio", "RegoCheckDate", 20120221)
        Dim DT = ReportShows("Services due/no response", "42_ServicesDue", "Svc34 service", February)
        ' DueKms shows the reminder's odometer.
        Assert.Equal(50000, CInt(Row(DT, "DueService", "Svc34 service")("DueKms")))
        Assert.Equal("21/02/12", CStr(Row(DT, "Rego", "RC34")("DueDate")))
        ' The rego check row carries its date and the label "Rego Check".
        Assert.Equal("Rego Check", CStr(Row(DT, "Rego", "RC34")("DueService")))
    End Sub

    <Fact>
    Public Sub EstimationReportListsEachEstimatesServices()
        Ledger()
        ' A second service for the estimate.
        Dim S2 = Add("Services", "Service", "Align34", "Code", "A34")
        ' An estimate job with a total of 440. It has no closed date.
        Dim E = Add("Jobs", "ClientID", ClientID, "VehicleID", VehicleID, "JobType", "Estimate", "OpenedDate", Day, "JobTotalInc", 440)
        Add("JobItems", "JobID", E, "ServiceID", ServiceID, "Sequence", 1)
        Add("JobItems", "JobID", E, "ServiceID", S2, "Sequence", 2)
        ' The estimation report is run on February, with the second service's name as its expected
        ' text.
        Dim R = Row(ReportShows("Estimation report", "44_Estimates", "Align34", February), "JID", CStr(E))
        Assert.Equal(440D, CDec(R("Cost")))
        ' Job joins the estimate's service names with CRLF. Their order is not fixed, so both
        ' sides are sorted before comparing.
        Assert.Equal({"Align34", "Svc34 service"}, CStr(R("Job")).Split({vbCrLf}, StringSplitOptions.None).OrderBy(Function(x) x))
    End Sub

    ' ----- Marketing -----

    <Fact>
    Public Sub DemographicAnalysisCountsTheClientsAndVehiclesOfThePeriod()
        Ledger()
        ' Ledger's client is given the TV media flag and its own suburb.
        Execute("UPDATE Clients SET MediaTV = 1, Suburb = 'Demotown34' WHERE ClientID = @p0", ClientID)
        ReportShows("Demographic analysis", "DEM_CustomerSuburb", "Demotown34", February)
        Dim S = Row(Staged("DEM_CustomerSuburb"), "Suburb", "Demotown34")
        ' A share of the clients with a job closed in the period.
        Dim Clients = CInt(Scalar("SELECT COUNT(DISTINCT ClientID) FROM Jobs WHERE ClosedDate >= 20120201 AND ClosedDate <= 20120229 AND JobType <> 'Estimate' AND JobType <> 'Rebuild'"))
        Assert.Equal(1, CInt(S("Count")))
        ' The suburb's share is 1 over that count, compared to six decimal places.
        Assert.Equal(1.0 / Clients, CDbl(S("Percentage")), 6)
        ' The media and make tables count Ledger's one client and its Ford.
        Assert.Equal(1, CInt(Row(Staged("DEM_CustomerMedia"), "Media", "TV")("Count")))
        Assert.Equal(1, CInt(Row(Staged("DEM_VehicleMake"), "Make", "Ford")("Count")))
    End Sub

    <Fact>
    Public Sub LoyaltyReportAndStatementShowThePointsEarnedAndRedeemed()
        ' A client whose loyalty started on 1 February 2012.
        Dim C = Add("Clients", "FirstName", "Lou", "ClientCompany", "Loyal34", "LoyaltyStarted", 20120201)
        Dim V = NewVehicle(C, "LOY34", "Make", "Mazda", "Model", "2")
        Dim S = Add("Services", "Service", "Loyal34 service")
        Dim J = Add("Jobs", "ClientID", C, "VehicleID", V, "JobType", "Charge", "OpenedDate", Day, "ClosedDate", Day)
        ' A line earning 30 points.
        Add("JobItems", "JobID", J, "ServiceID", S, "Points", 30, "TotalInc", 300, "Sequence", 1)
        ' A line of -10 points, which the reports show as redeemed.
        Add("JobItems", "JobID", J, "ServiceID", S, "Points", -10, "TotalInc", -10, "Sequence", 2)
        Dim R = Row(ReportShows("Loyalty report", "46_LoyaltyReport", "LOY34", February), "Rego", "LOY34")
        Assert.Equal(30.0, CDbl(R("Accrued")))
        ' Redeemed is shown as a positive 10.
        Assert.Equal(10.0, CDbl(R("Redeemed")))
        ' The start date is shown in dd/MM/yy form.
        Assert.Equal("01/02/12", CStr(R("Started")))
        ' The statement is run for this one client.
        Dim I = ReportShows("Loyalty statement", "47_LoyaltyStatementItems", "Loyal34 service", Sub(RO) RO.SpecificClientID.Text = CStr(C))
        ' Earned and redeemed points sit on separate rows, so each is read from the first row
        ' where it isn't null.
        Assert.Equal(30.0, CDbl(I.Rows.Cast(Of DataRow).First(Function(x) Not IsDBNull(x("Accrued")))("Accrued")))
        Assert.Equal(10.0, CDbl(I.Rows.Cast(Of DataRow).First(Function(x) Not IsDBNull(x("Redeemed")))("Redeemed")))
        ' The statement's main row carries the client details.
        Assert.Contains("Loyal34", CStr(Staged("47_LoyaltyStatementMain").Rows(0)("ClientDetails")))
    End Sub

    <Fact>
    Public Sub RSAClientListSplitsCurrentAndExpiredCover()
        Dim C = Add("Clients", "FirstName", "Rae", "ClientCompany", "Rsa34")
        ' Today as a yyyyMMdd integer.
        Dim Today = CInt(Now.ToString("yyyyMMdd"))
        ' Adding 10000 to a yyyyMMdd integer moves the date on one year, for example 20240310 to
        ' 20250310, so this cover is current.
        NewVehicle(C, "RSAC34", "RSANumber", "N-CUR34", "RSAFromDate", 20120101, "RSAToDate", Today + 10000)
        ' This cover ended on 1 January 2012, so it has expired.
        NewVehicle(C, "RSAX34", "RSANumber", "N-EXP34", "RSAFromDate", 20110101, "RSAToDate", 20120101)
        Dim Cur = ReportShows("RSA client list", "48_RSA", "N-CUR34", Sub(RO)
                                                                         ' Only current cover is asked for.
                                                                         RO.RSACurrent.Checked = True
                                                                         RO.RSAExpired.Checked = False
                                                                     End Sub)
        ' The expired number is left out.
        Assert.DoesNotContain(Cur.Rows.Cast(Of DataRow), Function(x) CStr(x("RSANumber")) = "N-EXP34")
        Dim Exp = ReportShows("RSA client list", "48_RSA", "N-EXP34", Sub(RO)
                                                                         RO.RSACurrent.Checked = False
                                                                         RO.RSAExpired.Checked = True
                                                                     End Sub)
        ' The expired cover's end date is shown.
        Assert.Equal("01/01/12", CStr(Row(Exp, "RSANumber", "N-EXP34")("ToDate")))
        Assert.DoesNotContain(Exp.Rows.Cast(Of DataRow), Function(x) CStr(x("RSANumber")) = "N-CUR34")
    End Sub

    <Fact>
    Public Sub ClientIntroReportCountsHowNewClientsHeardOfTheWorkshop()
        Ledger()
        ' A client created in February 2012 with the radio media flag.
        Add("Clients", "ClientCompany", "Intro34", "Created", 20120210, "MediaRadio", 1)
        Dim P = Add("Promotions", "Promotion", "Promo34", "Code", "PR34")
        ' A February job carrying the promotion.
        Add("Jobs", "ClientID", ClientID, "JobType", "Charge", "OpenedDate", Day, "ClosedDate", Day, "PromotionID", P)
        Dim DT = ReportShows("Client intro report", "82_Intro", "PR34", February)
        ' Radio counts the new client.
        Assert.Equal(1, CInt(DT.Rows.Cast(Of DataRow).First(Function(x) CStr(x("Code")) = "Radio")("Cnt")))
        Assert.Equal(1, CInt(Row(DT, "Code", "PR34")("Cnt")))
        ' The promotion is named by its description.
        Assert.Equal("Promo34", CStr(Row(DT, "Code", "PR34")("Desc")))
    End Sub

    <Fact>
    Public Sub MarketingResponseReportListsTheAnsweredReminders()
        Ledger()
        Dim S = Add("Services", "Service", "Answered34")
        ' A reminder marked Converted on 22 February 2012.
        Add("ServiceReminders", "ClientID", ClientID, "VehicleID", VehicleID, "ServiceID", S, "DateOn", 20120222, "OdoOn", 60000, "Converted", 1)
        ' This report fills the same staged table as services due.
        Dim R = Row(ReportShows("Marketing response report", "42_ServicesDue", "Answered34", February), "DueService", "Answered34")
        Assert.Equal("GL34", CStr(R("Rego")))
        Assert.Equal("22/02/12", CStr(R("DueDate")))
    End Sub

    <Fact>
    Public Sub MyAutoConnectCommsReportIsLockedAndBehindItsGateListsTheMessagesSent()
        ' The module is off for the whole test.
        Assert.False(HaveModule4)
        Dim N = Seen.Count
        ' The menu run is refused.
        Assert.Null(RunReport("MyAutoConnect comms report"))
        Assert.Contains("You do not have MyAutoConnect enabled.", String.Join(vbLf, Seen.Skip(N)))
        ' PersonID 3434 ties the client to the message's toid below.
        Dim C = Add("Clients", "FirstName", "Max", "ClientCompany", "MyAC34", "PersonID", 3434)
        Dim V = NewVehicle(C, "MAC34", "Make", "Audi", "Model", "A3")
        ' A message of type 9, sent on 15 February 2012 and read.
        Dim M = Add("myac_comms", "commtype", 9, "toid", 3434, "vehicleid", V, "sent", New Date(2012, 2, 15, 10, 0, 0), "read", 1)
        ' The message's title item.
        Add("myac_commitems", "commid", M, "itemname", "title", "itemvalue", "Ready34")
        ' Behind the HaveModule4 gate: the criteria window as the report opens it (its OK goes back
        ' through DoReport, which keeps the gate), then the report itself with those criteria.
        Ui(Sub() DoMyACReport(1))
        ' The count taken before OK is clicked.
        N = Seen.Count
        Ui(Sub()
               Dim RO = Opened(Of ReportOptionsForm)()
               February(RO)
               RO.MyAC_All.Checked = True
               ' OK is refused in the same way.
               RO.OKBut.PerformClick()
           End Sub)
        Assert.Contains("You do not have MyAutoConnect enabled.", String.Join(vbLf, Seen.Skip(N)))
        ' The report itself runs. The viewer shows the message title.
        Ui(Sub() DoMyACReport(2))
        Assert.Contains("Ready34", ViewerText())
        Dim R = Row(Staged("132_MyAC"), "MsgTitle", "Ready34")
        ' Type 9 is shown as "Work completed" and read 1 as "Yes".
        Assert.Equal("Work completed", CStr(R("MsgType")))
        Assert.Equal("Yes", CStr(R("Read")))
        ' The client column contains the company name.
        Assert.Contains("MyAC34", CStr(R("Client")))
        Assert.Contains("Ready34", ReportPdf())
    End Sub

    ' ----- Lists -----

    <Fact>
    Public Sub FaultsAndWorkDoneListsShowTheirTextItems()
        ' Class F items feed the faults list, and class W the work done list.
        Add("TextItems", "Class", "F", "Title", "Fault34", "Description", "Rattles at speed")
        Add("TextItems", "Class", "W", "Title", "Work34", "Description", "Tightened the heat shield")
        ' Each list shows the item's description under its title.
        Assert.Equal("Rattles at speed", CStr(Row(ReportShows("Faults list", "49_Faults", "Fault34"), "Title", "Fault34")("Description")))
        Assert.Equal("Tightened the heat shield", CStr(Row(ReportShows("Work done list", "50_WorkDone", "Work34"), "Title", "Work34")("Description")))
    End Sub

    <Fact>
    Public Sub CategoriesListShowsEachCategory()
        ' AppliesTo is shown in the Grouping column.
        Add("Categories", "Category", "Cat34", "FullCategory", "Brakes:Cat34", "AppliesTo", "Parts")
        Assert.Equal("Parts", CStr(Row(ReportShows("Categories list", "71_Categories", "Brakes:Cat34"), "Description", "Brakes:Cat34")("Grouping")))
    End Sub

    <Fact>
    Public Sub ClientListGroupsTheClientsByCategory()
        Dim Cat = Add("ClientCats", "Category", "Fleet34")
        ' A client in the new category, with a suburb and mobile.
        Add("Clients", "FirstName", "Cal", "ClientCompany", "List34", "ClientCatID", Cat, "Suburb", "Listville", "Mobile", "0400 034 034")
        Dim R = Row(ReportShows("Client list", "90_ClientList", "List34", Sub(RO)
                                                                             RO.ClientCatsSelected.Checked = True
                                                                             ' Only this category is chosen.
                                                                             PickIn(RO.ClientCatsBut, Cat)
                                                                         End Sub), "Group", "Fleet34")
        Assert.Contains("List34", CStr(R("Client")))
        Assert.Equal("0400 034 034", CStr(R("Mobile")))
    End Sub

    <Fact>
    Public Sub AccountListShowsTheBalancesOrHidesThem()
        Ledger()
        ' The list is run with balances shown.
        Dim DT = ReportShows("Account list", "69_Accounts", "Bank34", Sub(RO) RO.AccountWithBalance.Checked = True)
        Assert.Equal("Bank", CStr(Row(DT, "Account", "Bank34")("AccountType")))
        ' Balance shows the stored CurrentBalance with its sign reversed.
        Assert.Equal(CDec(Scalar("SELECT -CurrentBalance FROM Accounts WHERE AccountID = @p0", BankID)), CDec(Row(DT, "Account", "Bank34")("Balance")))
        DT = ReportShows("Account list", "69_Accounts", "Bank34", Sub(RO)
                                                                    RO.AccountWithBalance.Checked = False
                                                                    RO.AccountHideBalance.Checked = True
                                                                End Sub)
        ' With balances hidden, 0 is shown.
        Assert.Equal(0D, CDec(Row(DT, "Account", "Bank34")("Balance")))
    End Sub

    <Fact>
    Public Sub SupplierServiceAndOtherItemListsShowTheirRecords()
        Ledger()
        ' The supplier is given a suburb so the list has one to show.
        Execute("UPDATE Suppliers SET Suburb = 'Supville34' WHERE SupplierID = @p0", SupplierID)
        Assert.Equal("Supville34", CStr(Row(ReportShows("Supplier list", "20_SupplierList", "Sup34"), "Supplier", "Sup34")("Suburb")))
        ' Prices are shown with their tax.
        Assert.Equal(220D, CDec(Row(ReportShows("Service list", "100_ServiceList", "Svc34 service"), "Service", "Svc34 service")("Price1")))
        ' An other item costing 10 with the 0.1 tax code. The list shows 11.
        Add("Parts", "Part", "Other34", "PartType", "Other", "Cost", 10, "TaxCodeID", TaxID)
        Assert.Equal(11D, CDec(Row(ReportShows("Other items list", "101_OtherList", "Other34"), "Description", "Other34")("Cost")))
    End Sub

    <Fact>
    Public Sub OtherItemsListShowsAnItemWithoutATaxCodeAtItsCost()
        ' With no tax code, the cost stays at 10.
        Add("Parts", "Part", "Untaxed34", "PartType", "Other", "Cost", 10)
        Assert.Equal(10D, CDec(Row(ReportShows("Other items list", "101_OtherList", "Untaxed34"), "Description", "Untaxed34")("Cost")))
    End Sub

    ' ----- Other -----

    <Fact>
    Public Sub NewClientBookingFormCarriesTheSiteDetails()
        ' The site's name is the expected text, and the site's ABN is carried on the row.
        Dim R = ReportShows("New client/booking form", "72_Booking", Ui(Function() Sitename)).Rows(0)
        Assert.Equal(Ui(Function() SiteABN), CStr(R("ABN")))
    End Sub

    <Fact>
    Public Sub EmployeeBarcodesListTheTechniciansAndNonChargeableItems()
        Technician()
        ' Only technicians and non-chargeable items are listed.
        Dim DT = ReportShows("Employee barcodes", "96_TechBarcodes", "Tech34, Joe", Sub(RO) RO.EmpTypesTechs.Checked = True)
        ' The technician's ID is padded to six digits between asterisks. For example, 42 gives
        ' "*000042*".
        Assert.Equal("*" & TechID.ToString("000000") & "*", CStr(Row(DT, "Technician", "Tech34, Joe")("Barcode")))
        ' The item's ID is negated and formatted "00000", which keeps a leading minus. For
        ' example, NCID 7 gives "*-00007*".
        Assert.Equal("*" & (-CInt(Scalar("SELECT NCID FROM NCs WHERE NC = 'Cleaning34'"))).ToString("00000") & "*", CStr(Row(DT, "Technician", "Cleaning34")("Barcode")))
        ' The payroll employee is not a technician, so he isn't listed.
        Assert.DoesNotContain(DT.Rows.Cast(Of DataRow), Function(x) CStr(x("Technician")) = "Pay34, Kim")
    End Sub

    <Fact>
    Public Sub SMSLogListsTheMessagesOfThePeriod()
        Ledger()
        ' One message sent on Day to Ledger's client.
        Add("SMSLog", "ClientID", ClientID, "SentDate", Day, "Mobile", "0400 111 034", "Message", "Your car is ready 34", "Messages", 1)
        Dim R = Row(ReportShows("SMS log", "98_SMSLog", "Your car is ready 34", February), "Message", "Your car is ready 34")
        ' Who names the client.
        Assert.Contains("Gl34Co", CStr(R("Who")))
        ' The send date is shown in dd/MM/yy form.
        Assert.Equal("15/02/12", CStr(R("SentDateText")))
    End Sub

    <Fact>
    Public Sub LoanCarReportListsTheLoansOfThePeriod()
        Ledger()
        ' A loan vehicle.
        Dim L = Add("Vehicles", "Registration", "LOAN34", "Make", "Toyota", "Model", "Yaris", "Loan", 1)
        ' Times 36 and 68 are shown below as 9:00AM and 5:00PM, so each step is a quarter hour
        ' from midnight.
        Add("Loans", "ClientID", ClientID, "VehicleID", L, "StartDate", 20120210, "StartTime", 36, "StartOdo", 1000, "EndDate", 20120212, "EndTime", 68, "EndOdo", 1100)
        Dim R = Row(ReportShows("Loan car report", "108_LoanCars", "LOAN34", February), "Registration", "LOAN34")
        Assert.Equal("9:00AM", CStr(R("StartTime")))
        Assert.Equal("5:00PM", CStr(R("EndTime")))
        ' The end odometer is 1100.
        Assert.Equal(1100, CInt(R("EndOdo")))
    End Sub

    <Fact>
    Public Sub BookingsListTheBookingsOfThePeriod()
        Ledger()
        ' A booking on 20 February 2012 with StartTime 40, which is shown below as 10:00AM.
        Dim B = Add("Jobs", "ClientID", ClientID, "VehicleID", VehicleID, "JobType", "Booking", "OpenedDate", 20120220, "StartDate", 20120220, "StartTime", 40, "EndDate", 20120220, "EndTime", 44)
        Add("JobItems", "JobID", B, "ServiceID", ServiceID, "Main", 1, "Sequence", 1)
        ' The row is keyed by job ID.
        Dim R = Row(ReportShows("Bookings", "73_Diary", "GL34", February), "JobNo", CStr(B))
        Assert.Equal("Svc34 service", CStr(R("JobDesc")))
        Assert.Equal("10:00AM", CStr(R("StartTime")))
        ' Rows are grouped by date.
        Assert.Equal("20/02/12", CStr(R("Group")))
    End Sub

    <Fact>
    Public Sub BouncedEmailsListTheClientsWhoseMailBounced()
        Ledger()
        ' A bounce recorded against Ledger's client on 16 February 2012.
        Add("SReps", "LinkID", ClientID, "RepType", "Bounce", "RepValue", "bounce34@example.com", "SRepDT", New Date(2012, 2, 16, 9, 0, 0))
        Assert.Equal("16/02/12", CStr(Row(ReportShows("Bounced emails", "134_Bounce", "bounce34@example.com", February), "Email", "bounce34@example.com")("TheDate")))
    End Sub

    <Fact>
    Public Sub RoadworthyRegisterCountsAndListsTheCertificates()
        Technician()
        ' A certificate on Ledger's job, with Test1Status 3, RVE 1 and the technician as tester.
        ' The rows below show them as "Passed", the job's rego and "Tech34, Joe".
        Add("JobPics", "JobID", JobID, "Folder", "RWC34", "Test1Date", 20120215, "Test1Status", 3, "RVE", 1, "EmployeeID", TechID)
        ReportShows("Register of certificates of roadworthiness", "118_RoadworthyItems", "RWC34", February)
        Dim R = Row(Staged("118_RoadworthyItems"), "Certificate", "RWC34")
        Assert.Equal("Passed", CStr(R("Test1Status")))
        Assert.Equal("GL34", CStr(R("RVE")))
        Assert.Equal("Tech34, Joe", CStr(R("Technician")))
        ' Other certificates may already exist, so Num6 is checked only as at least 1.
        Assert.True(CInt(Staged("118_Roadworthy").Rows(0)("Num6")) >= 1)
    End Sub

    <Fact>
    Public Sub LicensedVehicleTesterAuditIsReportedOnceEveryItemIsConfirmed()
        RunReport("Licensed vehicle tester audits")
        Dim RF = Opened(Of RoadworthyForm)()
        ' The new button opens the audit window.
        Ui(Sub() RF.NewBut.PerformClick())
        Dim AF = Opened(Of AuditForm)()
        ' The requirements that the program ships (Data\roadworthy.sql).
        Dim Items = GridTexts(AF.AuditGrid).Select(Function(x) x.Split("|"c)(1)).ToList()
        ' Finds the item's row, writes a note into column 3 and calls the grid's cell click
        ' handler on column 2.
        Dim Tick = Sub(Text As String)
                       Ui(Sub()
                              Dim I = Enumerable.Range(0, AF.AuditGrid.Rows.Count).First(Function(x) CStr(AF.AuditGrid.CellValues(x, 1)) = Text)
                              AF.AuditGrid.CellValues(I, 3) = "ok 34"
                              Dim H = CType(GetType(TenTec.Windows.iGridLib.iGrid).GetField("CellClickEvent", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(AF.AuditGrid), [Delegate])
                              H.DynamicInvoke(AF.AuditGrid, New TenTec.Windows.iGridLib.iGCellClickEventArgs With {.RowIndex = I, .ColIndex = 2})
                          End Sub)
                   End Sub
        Ui(Sub() AF.Auditor.Text = "Auditor34")
        ' Only the first item is ticked.
        Tick(Items(0))
        Dim N = Seen.Count
        ' The report is refused while any item is left.
        Ui(Sub() AF.ReportBut.PerformClick())
        Assert.Contains("You have not completed all items.", String.Join(vbLf, Seen.Skip(N)))
        ' The remaining items are ticked.
        Items.Skip(1).ToList().ForEach(Tick)
        Ui(Sub() AF.ReportBut.PerformClick())
        Dim V = ViewerText()
        Assert.Contains(Items(0), V)
        Assert.Contains("Auditor34", V)
        Assert.Contains(Items.Last(), ReportPdf())
        Dim A = CInt(Scalar("SELECT AuditID FROM Audits WHERE Auditor = 'Auditor34'"))
        ' Every item was saved as done under this auditor's audit.
        Assert.Equal(Items.Count, CInt(Scalar("SELECT COUNT(*) FROM AuditItems WHERE AuditID = @p0 AND AuditItemDone = 1", A)))
        Ui(Sub()
               AF.Close()
               RF.Close()
           End Sub)
    End Sub

    ' ----- Graphs -----

    <Fact>
    Public Sub IncomeAndExpensesGraphTotalsEachMonth()
        Ledger()
        ' The month's row is named in "MMM yy" form.
        Dim M = Row(ReportShows("Income & expenses", "51_IncomeExpenses", MonthText(2012, 2), February), "TheDate", MonthText(2012, 2))
        ' Income is 300 and expenses are 70.
        Assert.Equal(300D, CDec(M("Income")))
        Assert.Equal(70D, CDec(M("Expenses")))
        Assert.Equal(200D, CDec(Row(Staged("51_Income"), "Account", "Labour")("Amount")))
        Assert.Equal(70D, CDec(Row(Staged("51_Expenses"), "Account", "Wages34")("Amount")))
        Dim N = Seen.Count
        ' 01/02/11 to 29/02/12 is longer than 12 months, so the run is refused.
        Assert.Null(RunReport("Income & expenses", Sub(RO)
                                                        RO.StartDate.Text = "01/02/11"
                                                        RO.EndDate.Text = "29/02/12"
                                                    End Sub))
        Assert.Contains("A 12 month period is the largest that can be specified for this report.", String.Join(vbLf, Seen.Skip(N)))
    End Sub

    <Fact>
    Public Sub AYBManagementReportSpreadsTheYearFromTheChosenMonth()
        Ledger()
        ' The chosen month comes from TheDate.
        Dim DT = ReportShows("AYB management report", "117_AYB", MonthText(2012, 2), Sub(RO) RO.TheDate.Text = "15/02/12")
        ' Twelve rows, one per month.
        Assert.Equal(12, DT.Rows.Count)
        Dim R = Row(DT, "Period", "1")
        Assert.Equal(MonthText(2012, 2), CStr(R("PeriodString")))
        Assert.Equal(1, CInt(R("Val4")))
        ' Val5 holds the invoice's 330.
        Assert.Equal(330D, CDec(R("Val5")))
        ' Labour 200, and the part's 100 less its cost of 40.
        Assert.Equal(260D, CDec(R("Val3")))
        ' Period 12 is January 2013, eleven months after February 2012.
        Assert.Equal(MonthText(2013, 1), CStr(Row(DT, "Period", "12")("PeriodString")))
    End Sub

    ' ----- Online -----

    <Fact>
    Public Sub SiteCommunicationsReportShowsWhatTheVendorSent()
        ' The vendor's record of the site's communications, kept by its stand-in.
        Dim F = IO.Path.Combine(StubFolder("vendor", "sitecomms"), Ui(Function() GetOrgID(Organisation) & "-" & SiteID) & ".txt")
        ' A tab-separated line of the fields the report reads: date, type, client, title, phone,
        ' make, model, rego and others.
        Dim Line = String.Join(vbTab, {"2012-02-15", "Service reminder", "Comms34", "Ms", "0299990034", "", "Subaru", "Forester", "SC34", "7", "2012-03-01", "Logbook", "", ""})
        ' The line is appended only once, so repeat runs don't list it twice.
        If Not IO.File.Exists(F) OrElse Not IO.File.ReadAllText(F).Contains("Comms34") Then IO.File.AppendAllText(F, Line & vbLf)
        Dim R = Row(ReportShows("Site communications report", "Comms", "Comms34", February), "Rego", "SC34")
        ' The title and name are joined.
        Assert.Equal("Ms Comms34", CStr(R("Client")))
        ' The make and model are joined.
        Assert.Equal("Subaru Forester", CStr(R("MakeModel")))
        ' LP reads the 7.
        Assert.Equal(7, CInt(R("LP")))
        Assert.Equal("Logbook", CStr(R("NextServiceType")))
    End Sub

    ' ----- Fleet -----

    <Fact>
    Public Sub FleetReportIsBehindTheFleetModuleAndShowsEachScheduledService()
        ' The fleet module is off.
        Assert.False(HaveModule2)
        Dim N = Seen.Count
        ' The menu refuses to open the fleet window.
        Ui(Sub() MainOption("Fleet management"))
        Pump()
        Assert.Contains("Fleet Management Module has not been unlocked.", String.Join(vbLf, Seen.Skip(N)))
        Dim C = Add("Clients", "FirstName", "Flo", "ClientCompany", "Fleet34Co")
        ' A fleet vehicle with its odometer at 20000.
        Dim V = NewVehicle(C, "FLT34", "Make", "Isuzu", "Model", "D-Max", "Fleet", 1, "Odometer", 20000, "FleetStartOdo", 10000)
        Dim S = Add("Services", "Service", "20,000 km service 34")
        ' A service scheduled at 20000.
        Add("ServiceSchedules", "VehicleID", V, "ServiceID", S, "ServiceOdo", 20000)
        ' Behind the gate: the fleet window's own report button.
        Ui(Sub() GoToUniqueForm(GetType(FleetManagementForm), False, 0))
        Dim FM = Opened(Of FleetManagementForm)()
        ' The window's report button opens the criteria.
        Ui(Sub() FM.ReportBut.PerformClick())
        Ui(Sub()
               Dim RO = Opened(Of ReportOptionsForm)()
               ' Only services with a status of Due are asked for.
               RO.ServiceStatusDue.Checked = True
               RO.OKBut.PerformClick()
           End Sub)
        Assert.Contains("FLT34", ViewerText())
        Dim R = Row(Staged("60_FleetReport"), "Rego", "FLT34")
        Assert.Equal("Due", CStr(R("Status")))
        ' Kilometers is the schedule's 20000.
        Assert.Equal(20000, CInt(R("Kilometers")))
        Assert.Contains("FLT34", ReportPdf())
        Ui(Sub() FM.Close())
    End Sub

    ' ----- No data -----

    <Fact>
    Public Sub ReportsOfAPeriodWithNoDataShowAnEmptyReportWithoutAMessage()
        ' The code has no message for an empty period (PAYG payment summaries apart, which say how
        ' many were skipped): the report shows its headings and no rows.
        Dim Year1990 As Action(Of ReportOptionsForm) = Sub(RO)
                                                           ' 1990 holds no rows of any kind.
                                                           RO.StartDate.Text = "01/01/90"
                                                           RO.EndDate.Text = "31/12/90"
                                                       End Sub
        ' Pairs of report name and staged table name.
        For Each T In {({"Journals & transfers", "28_JournalTransfer"}), ({"Deposit detail", "32_Deposit"}), ({"Payroll summary", "34_PayrollSummary"}),
                       ({"Hours by job", "36_TotalHours"}), ({"SMS log", "98_SMSLog"}), ({"Bookings", "73_Diary"})}
            Dim N = Seen.Count
            ' RunReport returns the viewer's text, or Nothing when the run is refused.
            Dim V = RunReport(T(0), Year1990)
            Assert.True(V IsNot Nothing, T(0))
            ' The period line is still printed.
            Assert.Contains("For the period 01/01/90 to 31/12/90.", V)
            ' The staged table is empty.
            Assert.Empty(Staged(T(1)).Rows)
            ' No message was shown.
            Assert.Empty(Seen.Skip(N))
        Next
    End Sub
End Class
