''' <summary>Receipts a new user took: for a job being closed, of a credit, by a medium with its own account.</summary>
<Collection("Program")>
Public Class ReceiptTests

    <Fact>
    Public Sub PaymentMadeWhileClosingACashSalePaysIt()
        ' Builds a cash sale whose only line is a new part, then closes the job and takes the
        ' payment from the closing form, as its user would.
        Dim J = JobCardTests.CashSaleWith(NewPart("R47-PAY", Qty:=2, Cost:=8, Price:=50, Units:=""))
        Dim JID = Ui(Function() CInt(J.JobID.Text))
        Ui(Sub() J.CloseJobBut.PerformClick())
        Dim C = Opened(Of JobCloseForm)()
        Ui(Sub() C.PaymentBut.PerformClick())
        Dim P = Opened(Of PaymentForm)()
        Ui(Sub()
               ' Picks the medium whose number value is 4 in the media combo, then enters the
               ' amount and confirms the payment form before the close form is confirmed.
               FindComboNumberValue(P.Media, 4)
               P.PaymentAmount.Text = "55.00"
               P.OKBut.PerformClick()
           End Sub)
        Ui(Sub() C.OKBut.PerformClick())
        JobCardTests.Done(J)
        ' Expects exactly one payment linked to the job; its ID is then used to check the
        ' allocation and the postings.
        Dim PayID = CInt(Scalar("SELECT PaymentID FROM Payments WHERE JobID = @p0", JID))
        Assert.Equal(55D, CDec(Scalar("SELECT Amount FROM PayAlloc WHERE PaymentID = @p0 AND JobID = @p1", PayID, JID)))
        ' The ClosedDate > 0 condition means this also fails if the job was left open, so one
        ' query checks both the amount paid and that the job is closed.
        Assert.Equal(55D, CDec(Scalar("SELECT Paid FROM Jobs WHERE JobID = @p0 AND ClosedDate > 0", JID)))
        ' The cash-basis copy of the invoice, posted as the job closed.
        Assert.True(CLng(Scalar("SELECT COUNT(*) FROM Transactions WHERE TransLinkID = @p0 AND PaymentID = @p1 AND IsCash = 1 AND IsAccrual = 0", JID, PayID)) > 0)
        Ui(Sub() MainOption("Sales"))
        Dim S = Opened(Of SalesForm)()
        Ui(Sub() S.TypeCombo.Text = "Unpaid invoices")
        ' Rows are matched by their leading "ID|" field, so a paid and closed job must be gone
        ' from the unpaid list.
        Assert.DoesNotContain(GridTexts(S.SalesGrid), Function(r) r.StartsWith(JID & "|"))
    End Sub

    <Fact>
    Public Sub AReceiptOfNothingAppliesACreditToAnInvoice()
        Dim Today = CInt(Date.Today.ToString("yyyyMMdd"))
        Dim CID = NewClient("Credited47")
        ' The invoice totals 297 and already has 242 paid, which leaves 55 owing. That is exactly
        ' the 55 of the credit created next.
        Dim Inv = Add("Jobs", "ClientID", CID, "JobType", "Charge", "OpenedDate", Today, "ClosedDate", Today, "JobTotalInc", 297, "Paid", 242)
        Dim Cr = Add("Jobs", "ClientID", CID, "JobType", "Credit", "OpenedDate", Today, "ClosedDate", Today, "JobTotalInc", 55)
        ' A payment with an empty amount and medium 0 is a receipt of nothing, so the allocation
        ' can only move the credit.
        Dim F = SalesTests.NewPayment(CID, "", 0)
        ' The credit is ticked first, then the invoice it covers.
        For Each ID In {Cr, Inv}
            ' Finds the grid row whose column 0 holds the job ID and clicks its column 9 to tick
            ' it; First throws if the job is not offered for allocation.
            ClickCell(F.AllocGrid, Ui(Function() Enumerable.Range(0, F.AllocGrid.Rows.Count).First(Function(r) CInt(F.AllocGrid.Cells(r, 0).Value) = ID)), 9)
        Next
        Ui(Sub() F.OKBut.PerformClick())
        ' The invoice was added before the credit, so ordered by JobID it comes first: 242 + 55
        ' gives its Paid of 297.00. The credit is marked as used with Paid 55.00.
        Assert.Equal("297.00|55.00", CStr(Scalar("SELECT GROUP_CONCAT(Paid ORDER BY JobID SEPARATOR '|') FROM Jobs WHERE ClientID = @p0", CID)))
        ' A receipt that only applies a credit is stored with MediaTypeID -1, and the receipts
        ' list shows it as "Applied credit".
        Assert.Equal(-1, CInt(Scalar("SELECT MediaTypeID FROM Payments WHERE ClientID = @p0", CID)))
        Assert.Contains(GridTexts(SalesTests.ReceiptsList(CID).PayGrid), Function(r) r.Contains("Applied credit"))
    End Sub

    <Fact>
    Public Sub CashReceiptDepositsToTheAccountSetForCash()
        Dim C = SettingsTests.SiteSettings()
        ' In site settings, finds the row of the AR grid whose column 0 is 1 and opens the picker
        ' in its column 3, so that Acc_COH becomes the deposit account for medium 1.
        ClickEllipsis(C.ARGrid, Ui(Function() Enumerable.Range(0, C.ARGrid.Rows.Count).First(Function(r) CInt(C.ARGrid.Cells(r, 0).Value) = 1)), 3)
        Pick(Acc_COH)
        Ui(Sub() C.OKBut.PerformClick())
        Try
            Dim CID = NewClient("Cash49")
            ' Medium 1 is the one set above, so the payment's AccountID must follow that setting.
            Dim F = SalesTests.NewPayment(CID, "20.00", 1)
            Ui(Sub() F.OKBut.PerformClick())
            Assert.Equal(Acc_COH, CInt(Scalar("SELECT AccountID FROM Payments WHERE ClientID = @p0", CID)))
        Finally
            ' Runs even if an assertion fails. It clears the deposit account on every medium and
            ' reloads the program's settings, so later tests in the shared "Program" collection do
            ' not inherit Acc_COH.
            Execute("UPDATE MediaTypes SET DAccID2 = 0")
            Ui(Sub() GetControlVariables())
        End Try
    End Sub
End Class
