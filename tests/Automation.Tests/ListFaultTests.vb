''' <summary>The Delete buttons of the bill payments and purchasing lists, and the parts list's tax.</summary>
<Collection("Program")>
Public Class ListFaultTests

    <Fact>
    Public Sub BillPaymentDeletedFromItsListIsGoneWithItsLedgerLines()
        Dim S = NewSupplier("Payee jobs47")
        ' The bank account is created inline; only the payment's ID is needed later.
        Execute("INSERT INTO Payments (SupplierID, AccountID, MediaTypeID, PaymentDate, PaymentAmount, Remainder, Record) VALUES (@p0, @p1, 1, @p2, 47, 47, 'DEL47')", S, NewAccount("Bank jobs47", "Bank"), CInt(Date.Now.ToString("yyyyMMdd")))
        Dim PID = CInt(Scalar("SELECT PaymentID FROM Payments WHERE Record = 'DEL47'"))
        ' Posting gives the payment ledger lines of the bill payment type, which the delete must
        ' remove too.
        Assert.True(Ui(Function() TransactionBillPayment(PID)))
        Ui(Sub() MainOption("Bill payments"))
        Dim L = Opened(Of BillPayListForm)()
        Ui(Sub() L.BillGrid.SetCurRow(GridTexts(L.BillGrid).FindIndex(Function(x) x.StartsWith(PID & "|"))))
        ' Yes to the delete confirmation.
        Answer(Click("Yes"))
        Ui(Sub() L.DeleteBut.PerformClick())
        Assert.Null(Scalar("SELECT PaymentID FROM Payments WHERE PaymentID = @p0", PID))
        ' COUNT is read as a Long; zero means no ledger line of this payment is left.
        Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM Transactions WHERE TransLinkID = @p0 AND TransType = @p1", PID, TransactionModule.TransactionType.TT_BillPayment)))
        Assert.DoesNotContain(GridTexts(L.BillGrid), Function(x) x.StartsWith(PID & "|"))
    End Sub

    <Fact>
    Public Sub PurchaseOrderDeletedFromTheListLeavesIt()
        ' SaveNew creates the order through its window and returns its POID.
        Dim POID = PurchasingTests.SaveNew("Create purchase order", NewSupplier("Order jobs47", "Terms", "30 days"), "DEL-PO47", NewPart("PO47PART", Cost:=5D))
        Ui(Sub() MainOption("Purchasing"))
        Dim L = Opened(Of POListForm)()
        Ui(Sub() L.TypeOption4.Checked = True)
        ' The order is looked up only after TypeOption4 is ticked and the grid shows that view.
        Ui(Sub() L.POGrid.SetCurRow(GridTexts(L.POGrid).FindIndex(Function(x) x.StartsWith(POID & "|"))))
        Answer(Click("Yes"))
        Ui(Sub() L.DeleteBut.PerformClick())
        Assert.Null(Scalar("SELECT POID FROM POs WHERE POID = @p0", POID))
        Assert.DoesNotContain(GridTexts(L.POGrid), Function(x) x.StartsWith(POID & "|"))
    End Sub

    <Fact>
    Public Sub GstFreePartShowsNoTaxInThePartsList()
        Dim Part = NewPart("FREE47", Price:=50D)
        ' Add creates a tax code with rate 0 and returns its ID, which the part is then given.
        Execute("UPDATE Parts SET TaxCodeID = @p0 WHERE PartID = @p1", Add("TaxCodes", "TaxCode", "FRE47", "Description", "GST free 47", "Rate", 0), Part)
        Ui(Sub() MainOption("Parts"))
        Dim PL = Opened(Of PicklistForm)()
        Dim R = GridTexts(PL.TheGrid).FindIndex(Function(x) x.StartsWith(Part & "|"))
        ' At rate 0, a price of 50.00 gives 0.00 tax, so ex and inc both read $50.00; the cells
        ' are read by column key.
        Assert.Equal({"$50.00", "$0.00", "$50.00"}, Ui(Function() {"Price Ex", "Tax", "Price Inc"}.Select(Function(k) PL.TheGrid.Cells(R, k).Text).ToArray()))
    End Sub
End Class
