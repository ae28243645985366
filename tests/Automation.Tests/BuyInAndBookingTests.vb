''' <summary>Removing an ordered buy-in, the step-by-step booking's job card print, and online supplier invoices.</summary>
<Collection("Program")>
Public Class BuyInAndBookingTests

    <Fact>
    Public Sub RemovingAnOrderedBuyInTakesItOffItsOrder()
        Dim SupID = NewSupplier("B43 Parts Supply")
        Dim PID = NewPart("B43-BUY", "Buy-In", Cost:=50, Price:=80, Part:="B43 mirror", Units:="")
        Dim CID = NewClient("B43 Ordered Co", "FirstName", "Pat")
        Dim E = JobCardTests.NewJobCard("Create estimate", CID, NewVehicle(CID, "BI43"))
        ' A service line is added before the buy-in, so the job card holds more than the buy-in
        ' row that is later removed.
        PickIn(E.ServiceBut, JobCardTests.NewService("B43SVC", 100))
        PickIn(E.BuyInBut, SupID)
        ' Choosing the supplier for the buy-in must raise the purchase order window; Why()
        ' explains the failure if none is open.
        Dim O = Opened(Of POForm)()
        Assert.True(O IsNot Nothing, Why())
        PickIn(O.AddBuyInBut, PID)
        Ui(Sub() O.OKBut.PerformClick())
        ' The order is found through its item's PartID and POType 'P', so no ID has to be read
        ' from the window.
        Dim POID = CInt(Scalar("SELECT POs.POID FROM POs INNER JOIN POItems ON POs.POID = POItems.POID WHERE POType = 'P' AND PartID = @p0", PID))
        ' Makes the buy-in row current. First throws if no row's Item is B43-BUY, so the test
        ' fails here.
        Ui(Sub() E.JobGrid.SetCurRow(Enumerable.Range(0, E.JobGrid.Rows.Count).First(Function(r) CStr(E.JobGrid.CellValues(r, "Item")) = "B43-BUY")))
        Seen.Clear()
        ' The Yes reply is queued before the click so that it answers the question that the
        ' removal asks.
        Answer(Click("Yes"))
        Ui(Sub() E.RemoveBut.PerformClick())
        Pump()
        JobCardTests.Done(E)
        ' Exactly one message may be seen, and it must say that the item left its purchase order.
        ' After that, the item row and the emptied order row must both be gone.
        Assert.True(Seen.Count = 1 AndAlso Seen(0).Contains("removed from its corresponding purchase order"), Why())
        Assert.Null(Scalar("SELECT POID FROM POItems WHERE POID = @p0", POID))
        Assert.Null(Scalar("SELECT POID FROM POs WHERE POID = @p0", POID))
    End Sub

    <Fact>
    Public Sub StepByStepBookingPrintsItsJobCardAtTheEnd()
        Dim vid As Integer
        Dim cid = DiaryTests.NewClientVehicle("B43 Stepwise", "SB43", vid)
        Dim sid = JobCardTests.NewService("B43STEP", 90)
        ' Step mode is a site setting, so Finally switches it back off for the other tests in the
        ' same collection.
        SetSiteSettings("StepByStep", 1)
        Try
            DiaryTests.StartStepBooking(cid, vid, sid)
            Ui(Sub() Opened(Of StepFormMaster)().OKBut.PerformClick())          ' work to be done
            Ui(Sub() Opened(Of StepFormMaster)().OKBut.PerformClick())          ' availability
            Ui(Sub() Opened(Of DoubleChoiceForm)().Button2.PerformClick())      ' no booking sheet print
            Ui(Sub() Opened(Of DoubleChoiceForm)().Button1.PerformClick())      ' job card now
            Ui(Sub() Opened(Of StepFormMaster)().OKBut.PerformClick())          ' odometer
            ' Cleared just before the last choice, so Seen.Count = 0 shows that printing raised no
            ' message.
            Seen.Clear()
            Ui(Sub() Opened(Of DoubleChoiceForm)().Button1.PerformClick())      ' print job card now
            Pump()
            Dim P = Opened(Of JobPrintForm)()
            Assert.True(P IsNot Nothing AndAlso Seen.Count = 0, Why())
            Ui(Sub() P.Close())
            JobCardTests.Done(Opened(Of JobCardForm)())
        Finally
            SetSiteSettings("StepByStep", 0)
        End Try
    End Sub

    <Fact>
    Public Sub OnlineInvoicesListedTogetherEachKeepTheirOwnTotal()
        Dim Sup = NewSupplier("Online43 Parts")
        ' Ticks give each run a new GLN and so its own invoice folder.
        Dim Gln = "GLN43-" & Date.Now.Ticks
        Dim Dir = StubFolder("invoices", Gln)
        ' Both invoices list the same item RET43-1 at quantity 1. Only the type (B or C) and the
        ' fourth column differ.
        IO.File.WriteAllText(Dir & "/R43-1.txt", "Type: B" & vbLf & vbLf & "RET43-1" & vbTab & "Pads" & vbTab & "1" & vbTab & "41.80" & vbTab & "60.00" & vbLf)
        IO.File.WriteAllText(Dir & "/R43-2.txt", "Type: C" & vbLf & vbLf & "RET43-1" & vbTab & "Pads" & vbTab & "1" & vbTab & "8.50" & vbTab & "60.00" & vbLf)
        PurchasingTests.TakeInvoices(Gln, Sup)
        Try
            Seen.Clear()
            Ui(Sub() DoInvoiceRetrieval())
            Pump()
            ' GROUP_CONCAT turns the orders into one string of type and total per order, in PORef
            ' order, so a single assertion can compare them.
            Dim Made = CStr(Scalar("SELECT GROUP_CONCAT(POType, ' ', POTotalInc ORDER BY PORef SEPARATOR '|') FROM POs WHERE SupplierID = @p0", Sup))
            ' Each total is its own fourth column plus a tenth: 41.80 × 1.1 = 45.98 and 8.50 × 1.1
            ' = 9.35. Merged orders or the 60.00 column would give other figures.
            Assert.True(Made = "B 45.98|C 9.35", Made & " " & Why())
        Finally
            ' Clears the invoice source even when an assertion fails.
            PurchasingTests.TakeInvoices("", 0)
        End Try
    End Sub
End Class
