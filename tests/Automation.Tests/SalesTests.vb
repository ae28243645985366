Imports System.Runtime.InteropServices

''' <summary>
''' Sales and receivables as their user starts them: the sales list, receiving a payment and its
''' receipt, the receipts list, statements, account keeping fees, the email export list and the till.
''' </summary>
<Collection("Program")>
Public Class SalesTests

    ''' <summary>
    ''' Dates are stored as yyyyMMdd integers, for example 20240630. Because the field is Shared
    ''' ReadOnly, it is read once per run and every test here uses the same day.
    ''' </summary>
    Private Shared ReadOnly Today As Integer = CInt(Date.Today.ToString("yyyyMMdd"))

    ''' <summary>A client with a closed invoice of 110 posted to the ledger; returns (client, job).</summary>
    Private Shared Function ClientOwing(Name As String) As (Client As Integer, Job As Integer)
        ' The address is built from the name, so each test's own name gives its client an address
        ' that the mail lookups later in this file can search for.
        Dim C = NewClient(Name, "Email", LCase(Name) & "@jobs27.example")
        ' The job is already closed with 100 ex, 10 tax and 110 inc. These match the one item line
        ' below: 1 x 100 at rate 0.1 gives 10 tax.
        Dim J = Add("Jobs", "ClientID", C, "JobType", "Charge", "OpenedDate", Today, "ClosedDate", Today, "JobTotalEx", 100, "JobTaxAmt", 10, "JobTotalInc", 110)
        ' Left(Name, 6) gives each caller its own short code, for example "Payer2" from "Payer27".
        ' The code posts to the Acc_TPG account.
        Dim T = Add("TaxCodes", "TaxCode", Left(Name, 6), "Description", Name & " tax", "Rate", 0.1, "AccountID", Acc_TPG)
        Dim S = Add("Services", "Service", Name & " service", "AccountID", Acc_Labour, "TaxCodeID", T, "Price1", 100)
        Add("JobItems", "JobID", J, "ServiceID", S, "Main", 1, "Qty", 1, "UnitPrice", 100, "ServiceAmt", 100, "ServiceTax", 10, "TotalEx", 100, "TaxAmt", 10, "TotalInc", 110, "TaxCodeID", T, "TaxRate", 0.1, "Sequence", 1)
        ' This posts the invoice. Afterwards the stored balance is -110, as the first test checks.
        ' On failure the message carries whatever text the program showed.
        Assert.True(Ui(Function() TransactionJob(J)), "TransactionJob: " & SeenText())
        Return (C, J)
    End Function

    ''' <summary>A receipt media type that the program made at its start (not a credit card).</summary>
    Private Shared Function Openpay() As Integer
        ' The row is found by name and by Receipt = True rather than by ID, because the ID is
        ' whatever the program assigned when it created the row.
        Return CInt(Scalar("SELECT MediaTypeID FROM MediaTypes WHERE MediaType = 'Openpay' AND Receipt = True"))
    End Function

    Private Shared Function Balance(ClientID As Integer) As Decimal
        ' @p0 is filled from the arguments that follow the SQL, in order, as in the other queries
        ' in this file.
        Return CDec(Scalar("SELECT CurrentBalance FROM Clients WHERE ClientID = @p0", ClientID))
    End Function

    ''' <summary>Opens "Receive payment" and fills in the client, amount and media.</summary>
    Friend Shared Function NewPayment(ClientID As Integer, Amount As String, MediaID As Integer) As PaymentForm
        ' The window is looked up only after the menu call returns, so the menu option must
        ' already have shown it.
        Ui(Sub() MainOption("Receive payment"))
        Dim F = Opened(Of PaymentForm)()
        Assert.NotNull(F)
        ' The client is chosen through the form's own picker button rather than typed in.
        PickIn(F.ChooseClientBut, ClientID)
        Ui(Sub()
               F.PaymentAmount.Text = Amount
               ' The media combo is selected by its numeric value, which is the media type ID, not
               ' by its displayed text.
               FindComboNumberValue(F.Media, MediaID)
           End Sub)
        Return F
    End Function

    <Fact>
    Public Sub ReceivedPaymentPaysTheInvoiceAndLowersTheClientBalance()
        Dim X = ClientOwing("Payer27")
        ' The stored balance is what the client owes, negated (the receipt shows it reversed).
        Assert.Equal(-110D, Balance(X.Client))
        ' Balances are read before the payment so that the checks below compare differences. This
        ' keeps them independent of what other tests have posted to these shared accounts.
        Dim UF = AccountBalance(Acc_UF), AR = AccountBalance(Acc_AR)
        Dim F = NewPayment(X.Client, "110.00", Openpay())
        Ui(Sub()
               F.Record.Text = "Rec27"
               ' Auto apply spreads the amount over the client's open invoices. ClientOwing made
               ' only one, so all 110 should land on that job.
               F.AutoApplyBut.PerformClick()
               F.OKBut.PerformClick()
           End Sub)
        ' The payment is found by the record text typed in above, because its ID is assigned when
        ' it is saved.
        Dim PayID = CInt(Scalar("SELECT PaymentID FROM Payments WHERE ClientID = @p0 AND Record = 'Rec27'", X.Client))
        Assert.Equal(110D, CDec(Scalar("SELECT Paid FROM Jobs WHERE JobID = @p0", X.Job)))
        Assert.Equal(110D, CDec(Scalar("SELECT Amount FROM PayAlloc WHERE PaymentID = @p0 AND JobID = @p1", PayID, X.Job)))
        Assert.Equal(0D, Balance(X.Client))
        ' Posted as the ledger keeps it: the money comes off receivables into undeposited funds.
        Assert.Equal(UF - 110D, AccountBalance(Acc_UF))
        Assert.Equal(AR + 110D, AccountBalance(Acc_AR))
        ' A successful OK closes the window. If it stayed open, the failure message lists what was
        ' shown.
        Assert.False(Ui(Function() F.Visible), SeenText())
    End Sub

    <Fact>
    Public Sub APaymentOfZeroIsRefused()
        Dim X = ClientOwing("Zero27")
        Dim F = NewPayment(X.Client, "0", Openpay())
        ' Counting Seen first lets the assertion look only at the messages this click produced.
        Dim N = Seen.Count
        Ui(Sub() F.OKBut.PerformClick())
        Assert.Contains("You must enter the amount of this payment.", String.Join(vbLf, Seen.Skip(N)))
        ' A refused payment keeps the window open and writes no Payments row, as the count below
        ' confirms.
        Assert.True(Ui(Function() F.Visible))
        Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM Payments WHERE ClientID = @p0", X.Client)))
        Ui(Sub() F.Close())
    End Sub

    <Fact>
    Public Sub SalesListShowsTheInvoicesAndEstimatesAndOpensTheJob()
        Dim X = ClientOwing("Seller27")
        Dim Est = Add("Jobs", "ClientID", X.Client, "JobType", "Estimate", "OpenedDate", Today, "JobTotalInc", 55)
        Ui(Sub() MainOption("Sales"))
        Dim F = Opened(Of SalesForm)()
        Assert.NotNull(F)
        ' The unpaid invoices filter should list the closed 110 invoice but not the estimate.
        Ui(Sub() F.TypeCombo.Text = "Unpaid invoices")
        Dim Rows = GridTexts(F.SalesGrid)
        ' GridTexts gives each row as its cells joined by "|". Matching the ID plus a bar tests
        ' the first column exactly: "12|" matches job 12 but not job 123.
        Assert.Contains(Rows, Function(r) r.StartsWith(X.Job & "|") AndAlso r.Contains("Seller27"))
        Assert.DoesNotContain(Rows, Function(r) r.StartsWith(Est & "|"))

        Ui(Sub() MainOption("View estimates"))
        ' The estimates option reuses the sales window that is already open and switches its
        ' filter instead of opening another window.
        Assert.Same(F, Opened(Of SalesForm)())
        Assert.Equal("Estimates - All", Ui(Function() F.TypeCombo.Text))
        Rows = GridTexts(F.SalesGrid)
        Assert.Contains(Rows, Function(r) r.StartsWith(Est & "|") AndAlso r.Contains("Estimate"))

        Ui(Sub()
               ' The row is found by the ID in column 0, because other tests' jobs appear in the
               ' same list.
               Dim r = Enumerable.Range(0, F.SalesGrid.Rows.Count).First(Function(i) CInt(F.SalesGrid.CellValues(i, 0)) = Est)
               F.SalesGrid.SetCurRow(r)
               F.OpenBut.PerformClick()
           End Sub)
        Dim J = Opened(Of JobCardForm)()
        Assert.NotNull(J)
        Assert.Equal(Est.ToString, Ui(Function() J.JobID.Text))
        Ui(Sub()
               J.Close()
               F.Close()
           End Sub)
    End Sub

    ''' <summary>Sets [Print] keys through the Printer settings window, as its user does.</summary>
    Private Shared Sub ReceiptPrinterSettings(Port As String, PayRec As Boolean)
        ' The Printer settings window is used both to set the port and, later, to clear it again.
        Ui(Sub() MainOption("Printer settings"))
        Dim P = Opened(Of PrinterSettingsForm)()
        Ui(Sub()
               P.ReceiptPrinter.Text = Port
               P.ReceiptPayRec.Checked = PayRec
               P.OKBut.PerformClick()
           End Sub)
    End Sub

    ''' <summary>A receipt of the client's invoice, saved and posted as PaymentForm posts it.</summary>
    Private Shared Function Receipt(X As (Client As Integer, Job As Integer), Record As String) As Integer
        ' These rows copy what a saved payment leaves behind: a payment into undeposited funds,
        ' its allocation of 110 to the job, and the job's Paid total. TransactionReceipt then
        ' posts it.
        Dim P = Add("Payments", "ClientID", X.Client, "PaymentDate", Today, "PaymentAmount", 110, "MediaTypeID", Openpay(), "AccountID", Acc_UF, "Record", Record)
        Add("PayAlloc", "PaymentID", P, "JobID", X.Job, "Amount", 110)
        Execute("UPDATE Jobs SET Paid = 110 WHERE JobID = @p0", X.Job)
        Assert.True(Ui(Function() TransactionReceipt(P)), "TransactionReceipt: " & SeenText())
        Return P
    End Function

    ''' <summary>Opens the receipts list narrowed to the client.</summary>
    Friend Shared Function ReceiptsList(ClientID As Integer) As PayListForm
        Ui(Sub() MainOption("Receipts"))
        Dim L = Opened(Of PayListForm)()
        Assert.NotNull(L)
        PickIn(L.SelectClientBut, ClientID)
        ' Restricting the list to this client leaves only this test's receipts, which is what lets
        ' the tests take row 0.
        Ui(Sub() L.RestrictClient.Checked = True)
        Return L
    End Function

    <Fact>
    Public Sub AReceiptEditedFromTheReceiptsListPrintsAndGoesToTheReceiptPrinter()
        Dim X = ClientOwing("Printee27")
        Dim P = Receipt(X, "Slip27")
        Dim L = ReceiptsList(X.Client)
        ' The list must hold exactly one receipt, this one, so row 0 below is it.
        Assert.Equal({P.ToString}, GridTexts(L.PayGrid).Select(Function(r) r.Split("|"c)(0)))
        Ui(Sub()
               L.PayGrid.SetCurRow(0)
               L.EditBut.PerformClick()
           End Sub)
        Dim F = Opened(Of PaymentForm)()
        Assert.Equal(P.ToString, Ui(Function() F.PaymentID.Text))

        ' With no receipt printer the receipt is a report.
        Ui(Sub() F.PrintBut.PerformClick())
        ' ViewerText returns the report's text. The check further down expects Nothing when the
        ' receipt goes to a port instead of a report.
        Dim V = ViewerText()
        Assert.Contains("Printee27", V)
        Assert.Contains("Payment allocated to Invoice# " & X.Job, V)

        ' With one, the receipt goes to its serial port instead. Mono 6.8 opens no pseudo-terminal
        ' or file as a serial port (SerialPort.Open: "Inappropriate ioctl for device"), so what
        ' is seen here is the program trying the port named in the printer settings.
        Dim Port = "/dev/jobs27-receipt-printer"
        ReceiptPrinterSettings(Port, True)
        ' The Finally clears the receipt printer so that later tests print receipts as reports
        ' again.
        Try
            Dim N = Seen.Count
            Ui(Sub() F.PrintBut.PerformClick())
            Assert.Null(ViewerText())
            Assert.Contains("An error has occurred while opening " & Port, String.Join(vbLf, Seen.Skip(N)))
        Finally
            ReceiptPrinterSettings("", False)
        End Try

        Ui(Sub()
               F.Record.Text = "Slip27b"
               F.OKBut.PerformClick()
           End Sub)
        ' Saving the edited receipt keeps its allocation, so the job stays paid and the client's
        ' balance stays at 0.
        Assert.Equal("Slip27b", Scalar("SELECT Record FROM Payments WHERE PaymentID = @p0", P))
        Assert.Equal(110D, CDec(Scalar("SELECT Paid FROM Jobs WHERE JobID = @p0", X.Job)))
        Assert.Equal(0D, Balance(X.Client))
        Assert.Contains(GridTexts(L.PayGrid), Function(r) r.Contains("Slip27b"))
        Ui(Sub() L.Close())
    End Sub

    <Fact>
    Public Sub ReceiptsListMakesNewReceiptsDepositsTransfersAndItsReport()
        Dim X = ClientOwing("Lister27")
        Dim P = Receipt(X, "Bank27")
        Dim L = ReceiptsList(X.Client)

        Ui(Sub() L.NewBut.PerformClick())
        Dim F = Opened(Of PaymentForm)()
        ' New opens a payment without a valid ID rather than the receipt selected in the list.
        Assert.False(Ui(Function() ValidID(F.PaymentID.Text)))
        Ui(Sub() F.Close())

        Ui(Sub() L.TransferBut.PerformClick())
        Dim T = Opened(Of TransferForm)()
        Assert.NotNull(T)
        Ui(Sub() T.Close())

        Ui(Sub() L.PrintBut.PerformClick())
        Dim V = ViewerText()
        Assert.Contains("Bank27", V)

        Ui(Sub() L.DepositBut.PerformClick())
        Dim D = Opened(Of DepositForm)()
        Assert.NotNull(D)
        ' Cash On Hand is found by its full account name and becomes the deposit's account.
        Dim Bank = CInt(Scalar("SELECT AccountID FROM Accounts WHERE FullAccount = 'Cash On Hand'"))
        Ui(Sub()
               Dim r = Enumerable.Range(0, D.PayGrid.Rows.Count).First(Function(i) CInt(D.PayGrid.CellValues(i, 0)) = P)
               ' Ticking column 1 marks this receipt for the deposit.
               D.PayGrid.Cells(r, 1).Value = True
               D.ChooseAccountBut.PerformClick()
           End Sub)
        ' Pick answers the account picker that the button above opened.
        Pick(Bank)
        Ui(Sub() D.OKBut.PerformClick())
        ' A DepositID greater than 0 on the payment shows that the deposit took it.
        Assert.True(CInt(Scalar("SELECT DepositID FROM Payments WHERE PaymentID = @p0", P)) > 0, SeenText())
        ' The receipts list is refreshed and now shows the deposit account beside the receipt.
        Assert.Contains(GridTexts(L.PayGrid), Function(r) r.Contains("Bank27") AndAlso r.Contains("Cash On Hand"))
        Ui(Sub() L.Close())
    End Sub

    ''' <summary>Opens "Create statements", answers Selective and picks the client.</summary>
    Private Shared Function SelectiveStatements(ClientID As Integer) As ESRForm
        Ui(Sub() MainOption("Create statements"))
        Dim DC = Opened(Of DoubleChoiceForm)()
        ' Button2 is the selective answer. PickIn presses it and then picks the client in the
        ' picker that follows.
        PickIn(DC.Button2, ClientID)
        Dim E = Opened(Of ESRForm)()
        Assert.NotNull(E)
        Return E
    End Function

    <Fact>
    Public Sub StatementsOfOutstandingClientsArePreviewedAndPrinted()
        Dim X = ClientOwing("Stated27")
        Ui(Sub() MainOption("Create statements"))
        Dim DC = Opened(Of DoubleChoiceForm)()
        ' Button1 takes the other answer, which fills the list with clients who owe money.
        Ui(Sub() DC.Button1.PerformClick())
        Dim E = Opened(Of ESRForm)()
        Dim Row = Ui(Function() Enumerable.Range(0, E.PickGrid.Rows.Count).First(Function(i) CInt(E.PickGrid.CellValues(i, 0)) = X.Client))
        ' Column 4 shows the balance as it is stored, -110 for the 110 owed.
        Assert.Equal(-110D, CDec(Ui(Function() E.PickGrid.CellValues(Row, 4))))
        Ui(Sub()
               E.PickGrid.SetCurRow(Row)
               E.PreviewBut.PerformClick()
           End Sub)
        Assert.Contains("Stated27", ViewerText())

        Dim N = Seen.Count
        ' The Yes reply is queued before the click, because printing asks a question first.
        Answer(Click("Yes"))
        Ui(Sub() E.PrintBut.PerformClick())
        Assert.Contains("statements successfully printed.", String.Join(vbLf, Seen.Skip(N)))
        ' The window may close after printing. If it stays open, the printed client must have
        ' dropped out of its list.
        If Ui(Function() E.Visible) Then
            Assert.DoesNotContain(Ui(Function() Enumerable.Range(0, E.PickGrid.Rows.Count).Select(Function(i) CInt(E.PickGrid.CellValues(i, 0))).ToList()), Function(c) c = X.Client)
            Ui(Sub() E.Close())
        End If
    End Sub

    <Fact>
    Public Sub AChosenClientsStatementIsEmailed()
        ' The random suffix keeps the address unique, so the mail search finds only this run's
        ' message.
        Dim Name = "Mailed27x" & Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim X = ClientOwing(Name)
        ' The site's own address is read now so the Finally can restore it after a sending address
        ' is set for the test.
        Dim SiteMail = CStr(Scalar("SELECT Email FROM Control"))
        SetSiteSettings("Email", "office@jobs27.example")
        Try
            Dim E = SelectiveStatements(X.Client)
            Dim N = Seen.Count
            Answer(Click("Yes"))
            Ui(Sub() E.EmailBut.PerformClick())
            Assert.Contains("1 statements successfully emailed.", String.Join(vbLf, Seen.Skip(N)))
            Assert.False(Ui(Function() E.Visible))
            ' The sent mail is searched by the client's address, and exactly one message must
            ' match.
            Dim Mail = Found(StubFolder("mail"), LCase(Name) & "@jobs27.example")
            Assert.Single(Mail)
            ' The statement goes out as a PDF attachment named after the client.
            Assert.Contains("filename=""Statement for " & Name & ".pdf""", Mail(0))
        Finally
            SetSiteSettings("Email", SiteMail)
        End Try
    End Sub

    <Fact>
    Public Sub AStatementsCopyGoesToTheCCAddressWithoutTheClientsName()
        Dim Name = "Copied27x" & Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim X = ClientOwing(Name)
        Dim Copy = "books." & LCase(Name) & "@jobs27.example"
        ' The extra address is added as the client's second entry, with CC set to 1.
        Execute("INSERT INTO EMS (EMType, LinkType, LinkID, EMNum, EMValue, CC) VALUES ('E', 'C', @p0, 2, @p1, 1)", X.Client, Copy)
        Dim SiteMail = CStr(Scalar("SELECT Email FROM Control"))
        SetSiteSettings("Email", "office@jobs27.example")
        Try
            Dim E = SelectiveStatements(X.Client)
            Answer(Click("Yes"))
            Ui(Sub() E.EmailBut.PerformClick())
            Dim Mail = Found(StubFolder("mail"), Copy)
            Assert.Single(Mail)
            ' Lines are split on both CRLF and LF, so the Cc header is found whichever line ending
            ' the message uses.
            Dim Cc = Mail(0).Split({vbCrLf, vbLf}, StringSplitOptions.None).First(Function(l) l.StartsWith("Cc:", StringComparison.OrdinalIgnoreCase))
            ' The copy's Cc header must not carry the client's name.
            Assert.DoesNotContain(Name, Cc)
        Finally
            SetSiteSettings("Email", SiteMail)
        End Try
    End Sub

    <Fact>
    Public Sub AccountKeepingFeesAreChargedToTheirClients()
        ' The fee line takes tax code 1 (GST), whose account the user sets in Tax codes.
        Execute("UPDATE TaxCodes SET AccountID = @p0 WHERE TaxCodeID = 1 AND AccountID = 0", Acc_TPG)
        Dim C = NewClient("Keeper27", "AKF", 1)
        Ui(Sub() MainOption("Process account keeping fees"))
        Dim F = Opened(Of AKFForm)()
        Assert.NotNull(F)
        Ui(Sub()
               ' Rows are removed from the last one down so that the indices still to be visited
               ' stay valid. This leaves only this test's client to be charged.
               For r = F.PickGrid.Rows.Count - 1 To 0 Step -1
                   If CInt(F.PickGrid.CellValues(r, 0)) <> C Then
                       F.PickGrid.SetCurRow(r)
                       F.RemoveBut.PerformClick()
                   End If
               Next
               F.AKF.Text = "5.50"
               F.ProcessBut.PerformClick()
           End Sub)
        Assert.True(SeenText().Contains("All account keeping fees processed successfully."), SeenText())
        Dim J = CInt(Scalar("SELECT JobID FROM Jobs WHERE ClientID = @p0", C))
        Assert.Equal("Account keeping fee", Scalar("SELECT OrderNumber FROM Jobs WHERE JobID = @p0", J))
        Assert.Equal(5.5D, CDec(Scalar("SELECT JobTotalInc FROM Jobs WHERE JobID = @p0", J)))
        ' A non-zero ClosedDate shows that the fee job is created already closed and posted. That
        ' is why the balance drops straight to -5.50.
        Assert.NotEqual(0, CInt(Scalar("SELECT ClosedDate FROM Jobs WHERE JobID = @p0", J)))
        Assert.Equal(-5.5D, Balance(C))
    End Sub

    <Fact>
    Public Sub ClientsTickedInTheExportListAreMarkedForExport()
        Dim C = NewClient("Exporter27", "Email", "exporter27@jobs27.example")
        Ui(Sub() MainOption("Clients to export"))
        Dim F = Opened(Of EmailExportForm)()
        Dim Row = Ui(Function() Enumerable.Range(0, F.ClientGrid.Rows.Count).First(Function(i) CInt(F.ClientGrid.CellValues(i, 0)) = C))
        ' The tick is made by clicking the cell, as a user would, rather than by setting its
        ' value.
        ClickCell(F.ClientGrid, Row, 1)
        Ui(Sub() F.OKBut.PerformClick())
        Assert.Equal(1, CInt(Scalar("SELECT Export FROM Clients WHERE ClientID = @p0", C)))
        Assert.False(Ui(Function() F.Visible))
    End Sub

    ''' <summary>
    ''' These libc calls redirect file descriptor 2, so that text written straight to standard error
    ''' by native code can be captured.
    ''' </summary>
    <DllImport("libc", SetLastError:=True)> Private Shared Function dup(fd As Integer) As Integer
    End Function
    <DllImport("libc", SetLastError:=True)> Private Shared Function dup2(fd As Integer, fd2 As Integer) As Integer
    End Function
    <DllImport("libc", SetLastError:=True)> Private Shared Function open(path As String, flags As Integer, mode As Integer) As Integer
    End Function
    <DllImport("libc", SetLastError:=True)> Private Shared Function close(fd As Integer) As Integer
    End Function

    ''' <summary>What native code wrote to standard error while A ran.</summary>
    Private Shared Function StdErrOf(A As Action) As String
        Dim F = IO.Path.GetTempFileName()
        ' dup keeps a copy of the real standard error so it can be put back afterwards.
        Dim Saved = dup(2)
        ' 1 | 512 are the Linux values of O_WRONLY and O_TRUNC. GetTempFileName has already
        ' created the file, so O_CREAT is not needed.
        Dim Fd = open(F, 1 Or 512, 0)   ' O_WRONLY | O_TRUNC
        ' From this point, everything written to descriptor 2 goes into the temporary file.
        dup2(Fd, 2)
        Try
            A()
        Finally
            ' Standard error is restored before the file is read, and both extra descriptors are
            ' closed so none leak.
            dup2(Saved, 2)
            close(Fd)
            close(Saved)
        End Try
        Dim T = IO.File.ReadAllText(F)
        IO.File.Delete(F)
        Return T
    End Function

    ''' <summary>Sets the [Till] keys, which no window sets, and has the program read them again.</summary>
    Private Shared Sub Till(Use As String, Port As String, Printer As String)
        ' Each group of three arguments is a section, a key and a value.
        SetIniSettings("Till", "UseTill", Use, "Till", "TillPort", Port, "Till", "TillPrinter", Printer)
    End Sub

    <Fact>
    Public Sub OpenTillOpensTheUsbCashDrawer()
        Try
            ' The USB drawer reports on standard error rather than through a message window, so
            ' its output is captured there.
            Till("1", "USB", "0")
            Dim N = Seen.Count
            Assert.Contains("cash drawer 7 opened", StdErrOf(Sub() Ui(Sub() MainOption("Open till"))))
            ' Opening the USB drawer must not show any message.
            Assert.Empty(Seen.Skip(N))
            ' A serial till is sent its open command on its port (tried here, see the receipt printer).
            Till("1", "/dev/jobs27-till", "1")
            Ui(Sub() MainOption("Open till"))
            Assert.Contains("An error has occurred while opening /dev/jobs27-till", String.Join(vbLf, Seen.Skip(N)))
        Finally
            ' Turning the till off again stops later tests from trying a port.
            Till("0", "", "0")
        End Try
    End Sub
End Class
