''' <summary>
''' These tests drive the purchasing windows as a user does: purchase orders, bills, supplier
''' credits, bill payments, the purchasing list, e-mailing, an order portal, online invoices, a
''' supplier statement, online order requests and recurring bills and journals. After each action
''' they check the rows stored in the database. SaveNew opens a POForm through a menu option, picks
''' the supplier, adds parts, sets the reference and clicks OK, then finds the record by its PORef,
''' so each test's references must be unique in the shared database. PayFrom fills whichever bill
''' payment window is open. Tests that change site or machine settings put them back in a Finally
''' block.
''' </summary>
<Collection("Program")>
Public Class PurchasingTests

    ''' <summary>The site's GST code posts its tax to the GST account, as a site sets it up.</summary>
    Public Sub New()
        ' xUnit constructs the class for every test, so this runs before each one; the AccountID =
        ' 0 condition leaves an account that is already set alone. Acc_TPG is read on the UI
        ' thread.
        Execute("UPDATE TaxCodes SET AccountID = @p0 WHERE TaxCodeID = 1 AND AccountID = 0", Ui(Function() Acc_TPG))
    End Sub

    ''' <summary>What the suppliers of these tests are made with: an email address for orders and their terms.</summary>
    Private Shared ReadOnly Ordering As Object() = {"Email", "orders@example.com", "Terms", "30 days"}

    ''' <summary>
    ''' Returns the ID of the "Direct deposit" media type that is marked for bill payments; CInt
    ''' fails if no such row exists.
    ''' </summary>
    Private Shared Function BillMedia() As Integer
        Return CInt(Scalar("SELECT MediaTypeID FROM MediaTypes WHERE MediaType = @p0 AND BillPayment = 1", "Direct deposit"))
    End Function

    ''' <summary>
    ''' Fills the POForm that a menu option opened as a user does: the supplier from its pick list,
    ''' the parts through Add part, the reference; then OK. Returns the saved record's ID.
    ''' </summary>
    Friend Shared Function SaveNew(MenuOption As String, Supplier As Integer, Ref As String, ParamArray Parts() As Integer) As Integer
        ' Passes Nothing for Fill, so the form is saved with only the supplier, parts and
        ' reference.
        Return SaveNew(MenuOption, Supplier, Ref, Nothing, Parts)
    End Function

    ''' <summary>
    ''' Fill runs after the reference is set and before OK, which lets a caller set other fields
    ''' such as the repeat options.
    ''' </summary>
    Private Shared Function SaveNew(MenuOption As String, Supplier As Integer, Ref As String, Fill As Action(Of POForm), ParamArray Parts() As Integer) As Integer
        Ui(Sub() MainOption(MenuOption))
        ' The menu option first shows a supplier pick list, and the POForm is fetched only after
        ' the supplier has been chosen in it.
        Pick(Supplier)
        Dim F = Opened(Of POForm)()
        PickIn(F.AddPartBut, Parts)
        Ui(Sub()
               F.PORef.Text = Ref
               Fill?.Invoke(F)
               F.OKBut.PerformClick()
           End Sub)
        Dim ID = Scalar("SELECT POID FROM POs WHERE PORef = @p0", Ref)
        Assert.True(ID IsNot Nothing, Why())
        ' The POForm must be closed after OK, which shows the save went through instead of
        ' stopping on a message.
        Assert.False(Ui(Function() Application.OpenForms.OfType(Of POForm).Any()), Why())
        Return CInt(ID)
    End Function

    ''' <summary>Fills the bill payment window that is open: account and media type, as the user picks them.</summary>
    Private Shared Function PayFrom(Bank As Integer, Media As Integer) As BillPaymentForm
        Dim F = Opened(Of BillPaymentForm)()
        Assert.True(F IsNot Nothing, Why())
        PickIn(F.ChooseAccountBut, Bank)
        ' Selects the list index whose item IntValue equals Media; First throws if that media type
        ' is not in the list.
        Ui(Sub() F.Media.SelectedIndex = Enumerable.Range(0, F.Media.Items.Count).First(Function(i) F.Media.Items(i).IntValue = Media))
        Return F
    End Function

    Private Shared Function SupplierBalance(ID As Integer) As Decimal
        Return CDec(Scalar("SELECT CurrentBalance FROM Suppliers WHERE SupplierID = @p0", ID))
    End Function

    <Fact>
    Public Sub PurchaseOrderForTwoPartsIsSavedAndReceivedAsABill()
        Dim Sup = NewSupplier("Order Supplier", Ordering)
        Dim P1 = NewPart("ORDPART1", Cost:=10D, Price:=10D, Part:="ORDPART1", Units:=""), P2 = NewPart("ORDPART2", Cost:=20D, Price:=20D, Part:="ORDPART2", Units:="")
        Dim POID = SaveNew("Create purchase order", Sup, "ORD-26", P1, P2)
        Assert.Equal("P", Scalar("SELECT POType FROM POs WHERE POID = @p0", POID))
        ' 33 = (10 + 20) × 1.1, one of each part with tax added.
        Assert.Equal(33D, CDec(Scalar("SELECT POTotalInc FROM POs WHERE POID = @p0", POID)))
        ' Each part added through Add part counts once as on order.
        Assert.Equal(1.0, CDbl(Scalar("SELECT OnOrder FROM Parts WHERE PartID = @p0", P1)))
        ' An order alone leaves the supplier owing nothing.
        Assert.Equal(0D, CDec(Scalar("SELECT CurrentBalance FROM Suppliers WHERE SupplierID = @p0", Sup)))

        ' The order is opened from the purchasing list and copied into a bill as the goods arrive.
        Ui(Sub() DoPurchaseOrder(POID))
        Dim F = Opened(Of POForm)()
        ' The Copy answer is queued for the prompt raised when the order is switched to a bill,
        ' which makes a new bill linked to the order instead of changing it.
        Answer(Click("Copy"))
        Ui(Sub() F.TypeOption0.Checked = True)
        Ui(Sub()
               F.PORef.Text = "INV-26"
               F.OKBut.PerformClick()
           End Sub)
        Dim Bill = CInt(Scalar("SELECT POID FROM POs WHERE PORef = 'INV-26'"))
        Assert.True(Bill > 0, Why())
        Assert.Equal("B", Scalar("SELECT POType FROM POs WHERE POID = @p0", Bill))
        ' LinkPOID ties the bill back to the order it was copied from.
        Assert.Equal(POID, CInt(Scalar("SELECT LinkPOID FROM POs WHERE POID = @p0", Bill)))
        Assert.Equal(1.0, CDbl(Scalar("SELECT Quantity FROM Parts WHERE PartID = @p0", P1)))
        Assert.Equal(1.0, CDbl(Scalar("SELECT Quantity FROM Parts WHERE PartID = @p0", P2)))
        ' Every order line is now received in full.
        Assert.Equal(0.0, CDbl(Scalar("SELECT SUM(Qty - Received) FROM POItems WHERE POID = @p0", POID)))
        ' Only the bill counts toward the balance: 33.
        Assert.Equal(33D, CDec(Scalar("SELECT CurrentBalance FROM Suppliers WHERE SupplierID = @p0", Sup)))
    End Sub

    <Fact>
    Public Sub PurchaseOrderWithNoSupplierIsRefused()
        Dim P1 = NewPart("NOSUPPART", Cost:=5D, Price:=5D, Part:="NOSUPPART", Units:="")
        Ui(Sub() MainOption("Create purchase order"))
        Dim PL = Opened(Of PicklistForm)()
        ' Cancelling the supplier pick list still opens the POForm, but with no supplier set.
        Ui(Sub() PL.CancelBut.PerformClick())
        Dim F = Opened(Of POForm)()
        PickIn(F.AddPartBut, P1)
        ' Seen is cleared so that only messages raised by OK are checked.
        Seen.Clear()
        Ui(Sub()
               F.PORef.Text = "NOSUP-26"
               F.OKBut.PerformClick()
           End Sub)
        ' Pumping lets the message box be shown and recorded in Seen.
        Pump()
        Assert.Contains("You must select a supplier. | Automation", Seen)
        Assert.Null(Scalar("SELECT POID FROM POs WHERE PORef = 'NOSUP-26'"))
        Ui(Sub() F.Close())
    End Sub

    <Fact>
    Public Sub BillRaisesStockAndSupplierBalanceAndACreditLowersThem()
        Dim Sup = NewSupplier("Bill Supplier", Ordering)
        Dim P1 = NewPart("BILLPART1", Cost:=10D, Price:=10D, Part:="BILLPART1", Units:=""), P2 = NewPart("BILLPART2", Cost:=20D, Price:=20D, Part:="BILLPART2", Units:="")
        SaveNew("Enter bill / receive items", Sup, "BILL-26", P1, P2)
        ' Receiving the bill raises stock from 0 to 1.
        Assert.Equal(1.0, CDbl(Scalar("SELECT Quantity FROM Parts WHERE PartID = @p0", P2)))
        Assert.Equal(33D, SupplierBalance(Sup))

        ' A credit for P2 removes 20 × 1.1 = 22, so 33 − 22 = 11 and P2's stock falls back to 0.
        Dim Credit = SaveNew("Supplier credit", Sup, "CR-26", P2)
        Assert.Equal("C", Scalar("SELECT POType FROM POs WHERE POID = @p0", Credit))
        Assert.Equal(0.0, CDbl(Scalar("SELECT Quantity FROM Parts WHERE PartID = @p0", P2)))
        Assert.Equal(11D, SupplierBalance(Sup))
    End Sub

    <Fact>
    Public Sub BillIsPaidThroughItsPaymentButton()
        Dim Sup = NewSupplier("Paid Supplier", Ordering)
        Dim Bank = NewAccount("Jobs26 Cheque", "Bank"), Media = BillMedia()
        Dim Bill = SaveNew("Enter bill / receive items", Sup, "PAY-26", NewPart("PAYPART", Cost:=50D, Price:=50D, Part:="PAYPART", Units:=""))
        Ui(Sub() DoBill(Bill))
        Dim F = Opened(Of POForm)()
        Ui(Sub() F.PaymentBut.PerformClick())
        Dim P = PayFrom(Bank, Media)
        ' The payment opens at the bill's outstanding amount, 50 × 1.1 = 55.
        Assert.Equal(55D, Ui(Function() GetCurrency(P.PaymentAmount.Text)))
        Ui(Sub() P.OKBut.PerformClick())
        Assert.Equal(55D, CDec(Scalar("SELECT Paid FROM POs WHERE POID = @p0", Bill)))
        ' The full payment clears the balance to 0.
        Assert.Equal(0D, SupplierBalance(Sup))
        Ui(Sub() F.Close())
    End Sub

    <Fact>
    Public Sub PayBillsPaysOneBillInFullAndOneInPart()
        Dim Sup = NewSupplier("Two Bills Supplier", Ordering)
        Dim Bank = NewAccount("Jobs26 Savings", "Bank"), Media = BillMedia()
        Dim B1 = SaveNew("Enter bill / receive items", Sup, "TWO-1", NewPart("TWOPART1", Cost:=100D, Price:=100D, Part:="TWOPART1", Units:=""))
        Dim B2 = SaveNew("Enter bill / receive items", Sup, "TWO-2", NewPart("TWOPART2", Cost:=200D, Price:=200D, Part:="TWOPART2", Units:=""))
        Ui(Sub() MainOption("Pay bills"))
        Dim F = Opened(Of BillPaymentForm)()
        PickIn(F.ChooseSupplierBut, Sup)
        PayFrom(Bank, Media)
        Ui(Sub()
               ' 150 is allocated in order: B1's 110 is paid in full and the remaining 40 goes to
               ' B2, leaving 220 − 40 = 180 owing on B2, 330 − 150 = 180 for the supplier, and the
               ' bank at −150.
               F.PaymentAmount.Text = "150.00"
               F.AllocRemainderBut.PerformClick()
               F.OKBut.PerformClick()
           End Sub)
        Dim Pay = CInt(Scalar("SELECT PaymentID FROM Payments WHERE SupplierID = @p0", Sup))
        Assert.Equal(150D, CDec(Scalar("SELECT PaymentAmount FROM Payments WHERE PaymentID = @p0", Pay)))
        Assert.Equal(110D, CDec(Scalar("SELECT Amount FROM PayAlloc WHERE PaymentID = @p0 AND POID = @p1", Pay, B1)))
        Assert.Equal(40D, CDec(Scalar("SELECT Amount FROM PayAlloc WHERE PaymentID = @p0 AND POID = @p1", Pay, B2)))
        Assert.Equal(0D, CDec(Scalar("SELECT POTotalInc - Paid FROM POs WHERE POID = @p0", B1)))
        Assert.Equal(180D, CDec(Scalar("SELECT POTotalInc - Paid FROM POs WHERE POID = @p0", B2)))
        Assert.Equal(180D, SupplierBalance(Sup))
        Assert.Equal(-150D, Ui(Function() GetAccountBalance(Bank)))

        ' The bill payments list shows the payment.
        Ui(Sub() GoToUniqueForm(GetType(BillPayListForm), False, 0))
        Dim L = Opened(Of BillPayListForm)()
        Pump()
        Dim Rows = GridTexts(L.BillGrid)
        Assert.True(Rows.Any(Function(r) r.Contains("Two Bills Supplier")), String.Join(vbLf, Rows))
        Ui(Sub() L.Close())
    End Sub

    <Fact>
    Public Sub PurchaseOrderIsPrintedAndEmailedToTheSupplier()
        ' The site's e-mail address and trading name are set before the purchase order is
        ' e-mailed.
        SetSiteSettings("Email", "workshop@example.com", "TradingName", "Jobs26 Motors")
        Dim Sup = NewSupplier("Mail Supplier", Ordering)
        Execute("UPDATE Suppliers SET Email = 'po-jobs26@example.com' WHERE SupplierID = @p0", Sup)
        Dim POID = SaveNew("Create purchase order", Sup, "MAIL-26", NewPart("MAILPART", Cost:=12D, Price:=12D, Part:="MAILPART", Units:=""))
        Ui(Sub() DoPurchaseOrder(POID))
        Dim F = Opened(Of POForm)()
        Seen.Clear()
        ' Answers the confirmation raised by the e-mail button.
        Answer(Click("OK"))
        Ui(Sub() F.EmailBut.PerformClick())
        Pump()
        Assert.Contains("Purchase order emailed successfully. | Automation", Seen)
        ' The sent mail is read back from the stub mail folder: the message to the supplier's
        ' address that carries this order's reference.
        Dim Mail = Found(StubFolder("mail"), "po-jobs26@example.com").FirstOrDefault(Function(t) t.Contains("MAIL-26"))
        Assert.True(Mail IsNot Nothing, Why())
        Assert.Contains("application/pdf", Mail)
        ' Sent is set to 1 once the order has been e-mailed.
        Assert.Equal(1, CInt(Scalar("SELECT Sent FROM POs WHERE POID = @p0", POID)))

        Seen.Clear()
        Ui(Sub() F.PrintBut.PerformClick())
        Pump()
        ' Printing asks whether to include prices; the test checks only that the question was
        ' shown.
        Assert.True(Seen.Any(Function(m) m.Contains("include prices")), Why())
        ' The report opens in a window titled "Purchase order" that holds the report viewer
        ' control; LastOrDefault takes the newest such window.
        Dim Viewer = Ui(Function() Application.OpenForms.Cast(Of Form).LastOrDefault(Function(v) v.Text = "Purchase order" AndAlso AllControls(v).OfType(Of Stimulsoft.Report.Viewer.StiViewerControl).Any()))
        Assert.True(Viewer IsNot Nothing, Why())
        Ui(Sub()
               Viewer.Close()
               F.Close()
           End Sub)
    End Sub

    <Fact>
    Public Sub OrderIsPlacedThroughTheSuppliersOrderPortal()
        Dim Dir = StubFolder("orderportal")
        ' The stub portal keeps one file per session in this folder.
        IO.Directory.CreateDirectory(Dir & "/sessions")
        ' The account line's three tab-separated fields match the Nav settings set below.
        StubLine(Dir & "/accounts.txt", "JOBS26" & vbTab & "jobs26" & vbTab & "portal26")
        Dim Sup = NewSupplier("Repco26", Ordering)
        Dim Part = NewPart("NAVPART", Cost:=15D, Price:=15D, Part:="NAVPART", Units:="")
        ' The SKU is what the portal page uses to name the quantity field, qty_SKU26NAV.
        Execute("UPDATE Parts SET SKU = 'SKU26NAV' WHERE PartID = @p0", Part)
        ' The site's Navigator settings, as the settings window keeps them.
        Ui(Sub()
               ' These settings are held in the program, so they are set on the UI thread and
               ' switched off again in Finally.
               RepcoSupplierID = Sup
               NavEnable = True
               NavSitecode = "JOBS26"
               NavUsername = "jobs26"
               NavPassword = "portal26"
           End Sub)
        Try
            ' Ticks make the reference unique, since the session is found by it and the order is
            ' looked up by it.
            Dim Ref = "NAV26-" & Date.Now.Ticks
            Ui(Sub() MainOption("Create purchase order"))
            Pick(Sup)
            Dim F = Opened(Of POForm)()
            PickIn(F.AddPartBut, Part)
            Ui(Sub() F.PORef.Text = Ref)
            Ui(Sub() F.NavBut.PerformClick())

            ' The portal's page, where the user orders three and places the order.
            Dim Session = IO.Directory.GetFiles(Dir & "/sessions").FirstOrDefault(Function(s) IO.File.ReadAllText(s).Contains(": " & Ref & vbLf))
            Assert.True(Session IsNot Nothing, Why())
            Using W As New Net.WebClient
                ' Posts as the portal page does when the user orders three of the SKU and places
                ' the order, naming the session by its file name.
                W.UploadValues("https://www.orderportal.example/client/nav3.php", New Specialized.NameValueCollection From {{"NavID", IO.Path.GetFileNameWithoutExtension(Session)}, {"qty_SKU26NAV", "3"}})
            End Using

            ' The program polls the portal and takes the order as placed.
            Dim Until = Date.Now.AddSeconds(30)
            ' Waits up to 30 seconds for the program's polling to fill NavSentDate.
            Do While Ui(Function() F.NavSentDate.Text) = "" AndAlso Date.Now < Until
                Pump(500)
            Loop
            ' The portal's quantity of 3 replaces the 1 that Add part entered.
            Assert.Equal(3.0, Ui(Function() GetDouble(F.POGrid.Cells(0, "Quantity").Value)))
            Ui(Sub() F.OKBut.PerformClick())
            Dim POID = CInt(Scalar("SELECT POID FROM POs WHERE PORef = @p0", Ref))
            Assert.Equal(3.0, CDbl(Scalar("SELECT Qty FROM POItems WHERE POID = @p0", POID)))
            ' NavSentDate is stored as today in the program's own date form.
            Assert.Equal(Ui(Function() GetMyDateFromDate(Date.Now)), CInt(Scalar("SELECT NavSentDate FROM POs WHERE POID = @p0", POID)))
        Finally
            Ui(Sub()
                   NavEnable = False
                   RepcoSupplierID = 0
               End Sub)
        End Try
    End Sub

    <Fact>
    Public Sub PurchasingListOpensPaysLocatesAndRemovesCompletedOrders()
        Dim Sup = NewSupplier("Listed Supplier", Ordering)
        Dim Part = NewPart("LISTPART", Cost:=8D, Price:=8D, Part:="LISTPART", Units:="")
        Dim Order = SaveNew("Create purchase order", Sup, "LIST-PO", Part)
        Dim Bill = SaveNew("Enter bill / receive items", Sup, "LIST-BILL", Part)
        Ui(Sub() MainOption("Purchasing"))
        Dim L = Opened(Of POListForm)()
        Assert.True(L IsNot Nothing, Why())
        ' Maps the reference in column 4 to its row index. The map is rebuilt on each call because
        ' the grid reloads, and ToDictionary throws if the list shows the same reference twice.
        Dim Rows = Function() Ui(Function() Enumerable.Range(0, L.POGrid.Rows.Count).ToDictionary(Function(r) CStr(L.POGrid.CellValues(r, 4)), Function(r) r))

        ' Bills: Edit opens the bill, Payment starts its payment, Locate the bill payments list.
        Ui(Sub() L.TypeOption1.Checked = True)
        Assert.True(Rows().ContainsKey("LIST-BILL"), Why())
        Ui(Sub() L.POGrid.SetCurRow(Rows()("LIST-BILL")))
        Ui(Sub() L.EditBut.PerformClick())
        Assert.Equal(Bill, Ui(Function() GetInteger(Opened(Of POForm).POID.Text)))
        Ui(Sub() Opened(Of POForm).Close())
        Ui(Sub() L.PaymentBut.PerformClick())
        Dim P = Opened(Of BillPaymentForm)()
        ' The payment opens at the bill's outstanding amount: 8 × 1.1 = 8.8.
        Assert.Equal(8.8D, Ui(Function() GetCurrency(P.PaymentAmount.Text)))
        Ui(Sub() P.Close())
        Ui(Sub() L.LocateBut.PerformClick())
        Assert.True(Opened(Of BillPayListForm)() IsNot Nothing, Why())
        Ui(Sub() Opened(Of BillPayListForm).Close())

        ' Stock required: the reorder report, after its options.
        Ui(Sub() L.StockBut.PerformClick())
        Dim RO = Opened(Of ReportOptionsForm)()
        Assert.True(RO IsNot Nothing, Why())
        Ui(Sub() RO.OKBut.PerformClick())
        Dim Viewer = Ui(Function() Application.OpenForms.Cast(Of Form).LastOrDefault(Function(v) v.Text = "Stock required"))
        Assert.True(Viewer IsNot Nothing, Why())
        Ui(Sub() Viewer.Close())

        ' Orders: New opens a new order; an order received in full is removed.
        Ui(Sub() L.TypeOption4.Checked = True)
        Assert.True(Rows().ContainsKey("LIST-PO"), Why())
        Ui(Sub() L.NewBut.PerformClick())
        Assert.Equal("P", Ui(Function() Opened(Of POForm).POType.Text))
        ' New opens a type P POForm along with its supplier pick list, and both are closed
        ' unsaved.
        Ui(Sub() Opened(Of PicklistForm).Close())
        Ui(Sub() Opened(Of POForm).Close())
        ' Marking every line received in full is what lets Remove take the order.
        Execute("UPDATE POItems SET Received = Qty WHERE POID = @p0", Order)
        Seen.Clear()
        ' Answers the removal's confirmation.
        Answer(Click("OK"))
        Ui(Sub() L.RemoveBut.PerformClick())
        Pump()
        Assert.True(Seen.Any(Function(m) m.StartsWith("Successfully removed ")), Why())
        Assert.Null(Scalar("SELECT POID FROM POs WHERE POID = @p0", Order))
        Assert.False(Rows().ContainsKey("LIST-PO"))
        Ui(Sub() L.Close())
    End Sub

    ''' <summary>The site takes Repco invoices for this GLN from this supplier, or none when Gln is "".</summary>
    Friend Shared Sub TakeInvoices(Gln As String, Sup As Integer)
        ' DBRID is 1 when a GLN is given and 0 otherwise. The statement has no WHERE clause, so
        ' every Control row is changed.
        Execute("UPDATE Control SET DBRID = @p0, GLN = @p1, RepcoSupplierID = @p2", If(Gln = "", 0, 1), Gln, Sup)
        Ui(Sub()
               ' GetControlVariables reloads the changed Control row, and RID is set in the
               ' program alongside it.
               GetControlVariables()
               RID = Gln <> ""
           End Sub)
    End Sub

    <Fact>
    Public Sub SupplierInvoicesOnlineBecomeBillsAndADuplicateIsAskedAbout()
        Dim Sup = NewSupplier("Online26 Parts", Ordering)
        Dim Gln = "GLN26-" & Date.Now.Ticks
        Dim Dir = StubFolder("invoices", Gln)
        ' The invoice file has a header of Type and Date, a blank line, then one tab-separated
        ' item: part number, description, 2, 12.50 and 30.00.
        Dim Invoice = "Type: B" & vbLf & "Date: " & Date.Today.ToString("yyyy-MM-dd") & vbLf & vbLf &
                      "RET26-1" & vbTab & "Retrieved filter" & vbTab & "2" & vbTab & "12.50" & vbTab & "30.00" & vbLf
        IO.File.WriteAllText(Dir & "/R26-100.txt", Invoice)
        ' The site takes Repco invoices (the database's and this machine's settings).
        TakeInvoices(Gln, Sup)
        Try
            Seen.Clear()
            Ui(Sub() DoInvoiceRetrieval())
            Pump()
            Assert.True(Seen.Any(Function(m) m.StartsWith("Repco Invoice Retrieval Complete.") AndAlso m.Contains("1 bills created.") AndAlso m.Contains("1 new part records created.")), Why())
            Dim Bill = CInt(Scalar("SELECT POID FROM POs WHERE PORef = 'R26-100' AND SupplierID = @p0", Sup))
            ' 27.5 = 2 × 12.50 × 1.1, saved as a type B bill with RIT = 1.
            Assert.Equal(27.5D, CDec(Scalar("SELECT POTotalInc FROM POs WHERE POID = @p0 AND POType = 'B' AND RIT = 1", Bill)))
            ' The unknown part number becomes a new part holding the 2 received.
            Assert.Equal(2.0, CDbl(Scalar("SELECT Quantity FROM Parts WHERE PartNumber = 'RET26-1'")))
            Assert.Equal(27.5D, SupplierBalance(Sup))
            ' A retrieved invoice file is moved into the got folder.
            Assert.True(IO.File.Exists(Dir & "/got/R26-100.txt"))

            ' The supplier puts the same invoice up again: the user is asked, and New keeps both.
            IO.File.WriteAllText(Dir & "/R26-100.txt", Invoice)
            Seen.Clear()
            ' The New answer to the duplicate prompt keeps both, saving the second as R26-100_1
            ' and raising the balance to 55.
            Answer(Click("New"))
            Ui(Sub() DoInvoiceRetrieval())
            Pump()
            Assert.True(Seen.Any(Function(m) m.Contains("New data has been downloaded for the existing Bill R26-100.")), Why())
            Assert.Equal(27.5D, CDec(Scalar("SELECT POTotalInc FROM POs WHERE PORef = 'R26-100_1' AND SupplierID = @p0", Sup)))
            Assert.Equal(55D, SupplierBalance(Sup))
        Finally
            ' Turns invoice retrieval off again even when an assertion fails.
            TakeInvoices("", 0)
        End Try
    End Sub

    <Fact>
    Public Sub CapricornStatementIsMatchedToItsBillAndPaid()
        Dim Cap = NewSupplier("Capricorn26", Ordering)
        Dim Member = NewSupplier("Member26 Spares", Ordering)
        ' The member supplier sits under the statement's supplier with account number 2626.
        Execute("UPDATE Suppliers SET SubOfID = @p0, CapNo = '2626' WHERE SupplierID = @p1", Cap, Member)
        Dim Bank = NewAccount("Jobs26 Cap Account", "Bank"), Media = BillMedia()
        Dim Bill = SaveNew("Enter bill / receive items", Member, "CAP26-1", NewPart("CAPPART", Cost:=25D, Price:=25D, Part:="CAPPART", Units:=""))
        Dim Statement = IO.Path.Combine(IO.Path.GetTempPath(), "jobs26-capricorn.csv")
        ' The first item line gives 0002626, which must match the member's 2626 through the bill
        ' CAP26-1; the second gives 0009999, which matches no supplier.
        IO.File.WriteAllLines(Statement, {"Payables Supplier Statement,,", ",Statement," & Date.Today.ToString("dd/MM/yyyy") & ",,,,",
                                          "77001," & Date.Today.ToString("dd/MM/yyyy") & ",SUP,0002626,MEM26,CAP26-1,27.50",
                                          "77002," & Date.Today.ToString("dd/MM/yyyy") & ",SUP,0009999,OTHER,X1,10.00"})
        SetSiteSettings("CapSupplierID", Cap)
        Try
            Ui(Sub() DoCapricorn(Statement))
            Dim C = Opened(Of CapForm)()
            Assert.True(C IsNot Nothing, Why())
            Dim Rows = Ui(Function() Enumerable.Range(0, C.CapGrid.Rows.Count).Select(Function(r) CStr(C.CapGrid.CellValues(r, 0)) & "|" & CStr(C.CapGrid.CellValues(r, 3)) & "|" & CStr(C.CapGrid.CellValues(r, 11))).ToList())
            ' The matched row carries the bill's POID. The unmatched row carries −1 and the
            ' message in column 11.
            Assert.Equal({Bill & "| |", "-1||Could not find matching supplier."}, Rows)
            Ui(Sub() C.PrintBut.PerformClick())
            Dim Viewer = Ui(Function() Application.OpenForms.Cast(Of Form).LastOrDefault(Function(v) v.Text = "Capricorn reconciliation"))
            Assert.True(Viewer IsNot Nothing, Why())
            Ui(Sub() Viewer.Close())

            ' Payment pays the matched bills from the Capricorn account.
            Ui(Sub() C.PaymentBut.PerformClick())
            Dim P = PayFrom(Bank, Media)
            ' The payment is made to the statement's supplier for the matched 27.50, and that
            ' amount lands on the member's bill.
            Assert.Equal(Cap, Ui(Function() GetInteger(P.SupplierID.Text)))
            Assert.Equal(27.5D, Ui(Function() GetCurrency(P.PaymentAmount.Text)))
            Ui(Sub() P.OKBut.PerformClick())
            Assert.Equal(27.5D, CDec(Scalar("SELECT Paid FROM POs WHERE POID = @p0", Bill)))
            Ui(Sub() C.Close())
        Finally
            ' Clears the site setting even when the test fails.
            SetSiteSettings("CapSupplierID", 0)
        End Try
    End Sub

    <Fact>
    Public Sub OrderRequestFromTheOnlineJobCardBecomesAPurchaseOrder()
        Dim Sup = NewSupplier("Requested26 Supplier", Ordering)
        Dim Part = NewPart("REQPART", Cost:=9D, Price:=9D, Part:="REQPART", Units:="")
        ' This machine is the comms node, which alone shows the online requests.
        Dim Node = Ui(Function() GetAutomationClientName())
        Execute("DELETE FROM NodeSettings WHERE SettingName = 'NodeName'")
        Execute("INSERT INTO NodeSettings (SettingName, SettingValue) VALUES ('NodeName', @p0)", Node)
        Ui(Sub() GetCommsNode())
        ' A message addressed to the node with the subject Order, and a Status of 0, makes up the
        ' request.
        Execute("INSERT INTO IntMsgs (`From`, ReplyToID, Status, Subject, `To`) VALUES ('Tech26', 0, 0, 'Order', @p0)", Node)
        Dim IMID = CInt(Scalar("SELECT MAX(IMID) FROM IntMsgs"))
        ' The request's items are a note, a part and its quantity as PartID_1 and Qty_1, and the
        ' preferred supplier as Pref.
        For Each Item In {({"Note", "Pads for the jobs26 brake job"}), ({"PartID_1", CStr(Part)}), ({"Qty_1", "4"}), ({"Pref", CStr(Sup)})}
            Execute("INSERT INTO IntMsgItems (IMID, ItemName, ItemValue) VALUES (@p0, @p1, @p2)", IMID, Item(0), Item(1))
        Next
        Try
            Ui(Sub() MainOption("Online requests"))
            Dim R = Opened(Of OnlineRequestForm)()
            Assert.True(R IsNot Nothing, Why())
            Dim Row = Ui(Function() Enumerable.Range(0, R.RequestGrid.Rows.Count).First(Function(i) CInt(R.RequestGrid.CellValues(i, 0)) = IMID))
            ' Double-clicking column 2 of the request's row opens it.
            DoubleClickCell(R.RequestGrid, Row, 2)
            Dim O = Opened(Of OrderRequestForm)()
            Assert.True(O IsNot Nothing, Why())
            Ui(Sub() O.OKBut.PerformClick())
            Dim F = Opened(Of POForm)()
            Assert.Equal(Sup, Ui(Function() GetInteger(F.SupplierID.Text)))
            Assert.Equal(4.0, Ui(Function() GetDouble(F.POGrid.Cells(0, "Quantity").Value)))
            Assert.Contains("Pads for the jobs26 brake job", Ui(Function() F.Comments.Text))
            ' Once the request is accepted, its message is deleted.
            Assert.Null(Scalar("SELECT IMID FROM IntMsgs WHERE IMID = @p0", IMID))
            Ui(Sub()
                   F.PORef.Text = "REQ-26"
                   F.OKBut.PerformClick()
               End Sub)
            Assert.Equal(4.0, CDbl(Scalar("SELECT Qty FROM POItems INNER JOIN POs ON POItems.POID = POs.POID WHERE PORef = 'REQ-26' AND POType = 'P'")))
            Ui(Sub() R.Close())
        Finally
            ' Removes the node name and reloads it, so later tests do not run as the comms node.
            Execute("DELETE FROM NodeSettings WHERE SettingName = 'NodeName'")
            Ui(Sub() GetCommsNode())
        End Try
    End Sub

    <Fact>
    Public Sub RecurringBillAndJournalDueTodayAreCopiedOnce()
        Dim Sup = NewSupplier("Rent Supplier", Ordering)
        ' The due date is entered in the dd/MM/yy form the date boxes take.
        Dim Today = Date.Now.ToString("dd/MM/yy")
        Dim Bill = SaveNew("Enter bill / receive items", Sup, "REC-26", Sub(F)
                                                                          F.RepeatCheck.Checked = True
                                                                          F.RepeatCombo.SelectedIndex = 3
                                                                          F.RepeatDate.Text = Today
                                                                      End Sub, NewPart("RENTPART", Cost:=100D, Price:=100D, Part:="RENTPART", Units:=""))
        ' RepeatCombo index 3 is saved as a Repeat of 4.
        Assert.Equal(4, CInt(Scalar("SELECT `Repeat` FROM POs WHERE POID = @p0", Bill)))
        ' A monthly journal moving 40.00 from cash to a bank account, due today as well.
        Dim Bank = NewAccount("Jobs26 Recurring Bank", "Bank")
        Ui(Sub() DoJournalEntry(0))
        Dim J = Opened(Of JournalEntryForm)()
        Ui(Sub()
               J.EntryMemo.Text = "Jobs26 monthly float"
               ' Row 0 puts 40 in column 2 against the bank, and row 1 puts 40 in column 3 against
               ' cash on hand.
               J.EntryGrid.Cells(0, 0).Value = Bank
               J.EntryGrid.Cells(0, 1).Value = GetAccount(Bank, False)
               J.EntryGrid.Cells(0, 2).Value = 40D
               J.EntryGrid.Rows.Add()
               J.EntryGrid.Cells(1, 0).Value = Acc_COH
               J.EntryGrid.Cells(1, 1).Value = GetAccount(Acc_COH, False)
               J.EntryGrid.Cells(1, 3).Value = 40D
               J.RepeatCheck.Checked = True
               J.RepeatCombo.SelectedIndex = 3
               J.RepeatDate.Text = Today
               J.OKBut.PerformClick()
           End Sub)
        Dim Entry = CInt(Scalar("SELECT EntryID FROM Entries WHERE EntryMemo = 'Jobs26 monthly float'"))

        ' The menu item opens the window once.
        Ui(Sub() GetMainFormRef().RecurringBillsJournalsToolStripMenuItem.PerformClick())
        ' Exactly one RecBillsForm must be open after the menu click.
        Assert.Equal(1, Ui(Function() Application.OpenForms.OfType(Of RecBillsForm).Count()))
        Dim R = Opened(Of RecBillsForm)()
        Seen.Clear()
        Ui(Sub() R.ProcessBut.PerformClick())
        Pump()
        Assert.Contains("1 bill(s) and 1 journal(s) created. | Automation", Seen)
        ' The copy is saved under REC-26-002.
        Dim Copy = CInt(Scalar("SELECT POID FROM POs WHERE PORef = 'REC-26-002'"))
        Assert.Equal(Ui(Function() GetMyDateFromDate(Date.Now)), CInt(Scalar("SELECT PODate FROM POs WHERE POID = @p0", Copy)))
        ' The originals drop to a Repeat of 0, leaving the copies to carry the repeat forward.
        Assert.Equal(0, CInt(Scalar("SELECT `Repeat` FROM POs WHERE POID = @p0", Bill)))
        ' The original bill and its copy of 110 each make 220.
        Assert.Equal(220D, SupplierBalance(Sup))
        Assert.Equal(0, CInt(Scalar("SELECT `Repeat` FROM Entries WHERE EntryID = @p0", Entry)))
        ' The journal and its copy put 40 each into the bank: 80.
        Assert.Equal(80D, Ui(Function() GetAccountBalance(Bank)))

        ' The copy repeats next month, so nothing more is due today.
        Seen.Clear()
        ' "&&" is the menu text's escaped ampersand.
        Ui(Sub() MainOption("Recurring bills && journals"))
        Pump()
        Assert.Contains("There are no recurring bills or journals due. | Automation", Seen)
        ' Only the original bill and its one copy exist: 2.
        Assert.Equal(2, CInt(Scalar("SELECT COUNT(*) FROM POs WHERE SupplierID = @p0", Sup)))
    End Sub
End Class
