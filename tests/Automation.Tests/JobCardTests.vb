Imports System.IO

''' <summary>Job cards, estimates and invoicing (shared/JOBS.md §5), as their user starts them.</summary>
<Collection("Program")>
Public Class JobCardTests

    ''' <summary>Closes a window the test is done with, dropping what is unsaved on it.</summary>
    Friend Shared Sub Done(F As MyBaseFormClass)
        ' Callers pass what Opened returned, which may be Nothing, and there is then nothing to
        ' close.
        If F Is Nothing Then Exit Sub
        ' IgnoreChanges is set before Close inside the same UI call, so the close runs with the
        ' flag already on.
        Ui(Sub()
               F.IgnoreChanges = True
               F.Close()
           End Sub)
    End Sub

    ''' <summary>The job card that opened last: its type, client and vehicle.</summary>
    Private Shared Function NewCard() As String
        Dim J = Opened(Of JobCardForm)()
        Assert.True(J IsNot Nothing, SeenText())
        ' The result reads like Charge|123|0: type, client ID and vehicle ID, with GetInteger
        ' turning an empty vehicle box into 0.
        Dim R = Ui(Function() J.JobType.Text & "|" & J.ClientID.Text & "|" & GetInteger(J.VehicleID.Text))
        ' The card is closed once it has been read, so no card is left open for later tests.
        Done(J)
        Return R
    End Function

    ''' <summary>The email that the SMTP stand-in received for this address.</summary>
    Friend Shared Function MailTo(Address As String) As String
        For i = 1 To 50
            Dim Mail = Found(StubFolder("mail"), Address).FirstOrDefault()
            If Mail IsNot Nothing Then Return Mail
            Pump(100)
        Next
        Return ""
    End Function

    ''' <summary>The text of the PDF attached to an email.</summary>
    Friend Shared Function AttachedPdfText(Eml As String) As String
        ' Singleline lets .*? cross lines and stop at the first blank line after the PDF part's
        ' header; the group then takes the Base64 characters and line breaks up to the first other
        ' character, such as a boundary dash.
        Dim M = Text.RegularExpressions.Regex.Match(Eml, "Content-Type: application/pdf.*?\r?\n\r?\n([A-Za-z0-9+/=\r\n]+)", Text.RegularExpressions.RegexOptions.Singleline Or Text.RegularExpressions.RegexOptions.IgnoreCase)
        Assert.True(M.Success, "no PDF attached: " & Left(Eml, 2000))
        Dim Pdf = Path.GetTempFileName()
        ' Line breaks are stripped from the wrapped Base64 before it is decoded into a temp file
        ' for PdfText.
        File.WriteAllBytes(Pdf, Convert.FromBase64String(M.Groups(1).Value.Replace(vbCr, "").Replace(vbLf, "")))
        Return PdfText(Pdf)
    End Function

    ''' <summary>A new job card from this main menu item, its client (and vehicle) picked as its user picks them.</summary>
    Friend Shared Function NewJobCard(MenuOption As String, ParamArray Picks() As Integer) As JobCardForm
        Ui(Sub() MainOption(MenuOption))
        ' Each ID answers the next pick in turn, the client first and then the vehicle on cards
        ' that ask for one; with no IDs, as for a cash sale, nothing is picked.
        For Each ID In Picks
            Pick(ID)
        Next
        ' The result is Nothing if no card opened, for example for a blocked client, so callers
        ' assert on it.
        Return Opened(Of JobCardForm)()
    End Function

    ''' <summary>A new cash sale with this part on it, saved; its job card.</summary>
    Friend Shared Function CashSaleWith(PartID As Integer) As JobCardForm
        Dim J = NewJobCard("Cash sale")
        Assert.True(J IsNot Nothing, SeenText())
        ' The part is picked and the sale saved straight away, which gives the job an ID that
        ' callers can read and close.
        PickIn(J.PartBut, PartID)
        Ui(Sub() J.SaveBut.PerformClick())
        Return J
    End Function

    <Fact>
    Public Sub CashSaleClosesWithItsRowsAndInvoice()
        ' The part starts with five in stock at a cost of 8 and a price of 22, and one of them is
        ' sold.
        Dim PID = NewPart("J24-CASH", Qty:=5, Cost:=8, Price:=22, Part:="J24-CASH filter", Units:="")
        Dim J = CashSaleWith(PID)
        Dim JID = Ui(Function() CInt(J.JobID.Text))
        Assert.True(JID > 0, SeenText())
        Ui(Sub() J.CloseJobBut.PerformClick())
        ' The close window must open, because the job has a line on it.
        Dim C = Opened(Of JobCloseForm)()
        Assert.NotNull(C)
        Ui(Sub() C.OKBut.PerformClick())

        ' The ClosedDate > 0 filter returns no row for an unclosed job; 22.00 plus a tenth in tax
        ' gives 24.20.
        Assert.Equal("Cash|24.20", CStr(Scalar("SELECT CONCAT_WS('|', JobType, JobTotalInc) FROM Jobs WHERE JobID = @p0 AND ClosedDate > 0", JID)))
        Assert.Equal("1|22.00|24.20", CStr(Scalar("SELECT CONCAT_WS('|', Qty, TotalEx, TotalInc) FROM JobItems WHERE JobID = @p0 AND PartID = @p1", JID, PID)))
        ' TransactionJob: income, tax, and the part's cost moved from stock to cost of sales.
        Assert.Equal(22D, CDec(Scalar("SELECT SUM(TransAmount) FROM Transactions WHERE BaseID = (SELECT TransactionID FROM Jobs WHERE JobID = @p0) AND TransAccID = 9", JID)))
        ' The tax is 24.20 − 22.00 = 2.20, and the part's 8.00 cost shows as −8 under account 12.
        Assert.Equal(2.2D, CDec(Scalar("SELECT SUM(TransAmount) FROM Transactions WHERE BaseID = (SELECT TransactionID FROM Jobs WHERE JobID = @p0) AND TransAccID = 14", JID)))
        Assert.Equal(-8D, CDec(Scalar("SELECT SUM(TransAmount) FROM Transactions WHERE BaseID = (SELECT TransactionID FROM Jobs WHERE JobID = @p0) AND TransAccID = 12", JID)))
        ' Stock falls from 5 to 4 for the one part sold.
        Assert.Equal(4.0, CDbl(Scalar("SELECT Quantity FROM Parts WHERE PartID = @p0", PID)))

        ' The invoice as its print makes it, to a PDF file.
        Dim Pdf = Path.Combine(Path.GetTempPath(), "jobs24-invoice-" & JID & ".pdf")
        ' DoInvoice writes the invoice to the given PDF path, and PdfText then reads its text back
        ' for the number and total.
        Ui(Sub() DoInvoice(JID, Pdf, True))
        Dim Text = PdfText(Pdf)
        Assert.Contains("InvNo: " & JID, Text)
        Assert.Contains("TotalInc: 24.20", Text)
        Done(J)
    End Sub

    Friend Shared Function NewService(Code As String, Price As Decimal) As Integer
        ' The service is inserted as fixed price with tax code 1 and account 9, and its ID is read
        ' back by Code, so each caller uses a code of its own.
        Execute("INSERT INTO Services (Code, Service, Price1, FixedPrice, TaxCodeID, AccountID) VALUES (@p0, @p1, @p2, 1, 1, 9)", Code, Code & " service", Price)
        Return CInt(Scalar("SELECT ServiceID FROM Services WHERE Code = @p0", Code))
    End Function

    <Fact>
    Public Sub JobCardSavesItsItemsStockAndLedger()
        Dim CID = NewClient("J24 Saved Co", "FirstName", "Pat")
        Dim SID = NewService("J24SVC", 100)
        Dim PID = NewPart("J24-SAVE", Qty:=6, Cost:=8, Price:=30, Part:="J24-SAVE filter", Units:="")
        Dim J = NewJobCard("Charge invoice", CID)
        PickIn(J.ServiceBut, SID)
        ' The user clicks the service's line, then adds the part to it.
        Ui(Sub()
               ' Both steps run in one UI call, so the row is still current when Part is clicked;
               ' Pick then answers the part picker outside that call.
               J.JobGrid.SetCurRow(Enumerable.Range(0, J.JobGrid.Rows.Count).First(Function(r) CStr(J.JobGrid.CellValues(r, "Item")) = "J24SVC"))
               J.PartBut.PerformClick()
           End Sub)
        Pick(PID)
        Ui(Sub()
               J.OrderNumber.Text = "PO-J24"
               J.SaveBut.PerformClick()
           End Sub)
        Dim JID = Ui(Function() CInt(J.JobID.Text))
        Done(J)

        ' A fixed-price service includes the parts put on it: 100 plus tax.
        Assert.Equal("Charge|PO-J24|110.00", CStr(Scalar("SELECT CONCAT_WS('|', JobType, OrderNumber, JobTotalInc) FROM Jobs WHERE JobID = @p0 AND ClientID = @p1", JID, CID)))
        ' The part sits on the added service; the stock it takes is allocated, not yet sold.
        Assert.Equal(1L, CLng(Scalar("SELECT COUNT(*) FROM JobItems WHERE JobID = @p0 AND ServiceID = @p1 AND PartID = @p2", JID, SID, PID)))
        ' The result 6|1 means the stock on hand stays at 6 while one is allocated to the open
        ' job.
        Assert.Equal("6|1", CStr(Scalar("SELECT CONCAT_WS('|', Quantity, Allocated) FROM Parts WHERE PartID = @p0", PID)))
        ' The open job is posted to the ledger as work in progress, at its total.
        Assert.Equal("Work In Progress|110.00", CStr(Scalar("SELECT CONCAT_WS('|', FullAccount, TransAmount) FROM Transactions INNER JOIN Accounts ON TransAccID = AccountID WHERE TransactionID = (SELECT TransactionID FROM Jobs WHERE JobID = @p0)", JID)))

        ' The saved job opens again with its lines.
        Ui(Sub() DoJobCard(JID))
        Dim J2 = Opened(Of JobCardForm)()
        Dim Lines = Ui(Function() String.Join(",", Enumerable.Range(0, J2.JobGrid.Rows.Count).Select(Function(r) CStr(J2.JobGrid.CellValues(r, "Item")))))
        Done(J2)
        ' The part line follows its service, after the card's CHARGE line.
        Assert.Equal("CHARGE,J24SVC,J24-SAVE", Lines)
    End Sub

    Friend Shared Function NewTextItem(TheClass As String, Title As String, Description As String) As Integer
        Execute("INSERT INTO TextItems (Class, Title, Description) VALUES (@p0, @p1, @p2)", TheClass, Title, Description)
        ' MAX picks the newest row if the title already exists.
        Return CInt(Scalar("SELECT MAX(TextItemID) FROM TextItems WHERE Title = @p0", Title))
    End Function

    <Fact>
    Public Sub FaultsAndWorkDonePickedGoOnTheJob()
        Dim FID = NewTextItem("F", "J24 rattle", "Rattle from the rear left wheel")
        Dim WID = NewTextItem("W", "J24 bearing", "Replaced the rear left wheel bearing")
        Dim CID = NewClient("J24 Faults Co", "FirstName", "Pat")
        Dim J = NewJobCard("Charge invoice", CID)
        PickIn(J.FaultsBut, FID)
        PickIn(J.WorkBut, WID)
        Ui(Sub() J.SaveBut.PerformClick())
        Dim JID = Ui(Function() CInt(J.JobID.Text))
        Done(J)
        ' Both are kept as rich text.
        Assert.Contains("Rattle from the rear left wheel", CStr(Scalar("SELECT Faults FROM Jobs WHERE JobID = @p0", JID)))
        Assert.Contains("Replaced the rear left wheel bearing", CStr(Scalar("SELECT WorkDone FROM Jobs WHERE JobID = @p0", JID)))
    End Sub

    <Fact>
    Public Sub TwoFaultsPickedTogetherGoOnTheJobWhenTheFirstEndsInALineBreak()
        Dim F1 = NewTextItem("F", "J56 a squeal", "Squeal from the front brakes" & vbCrLf)
        Dim F2 = NewTextItem("F", "J56 b pull", "Pulls to the left")
        Dim J = NewJobCard("Charge invoice", NewClient("J56 Squeal Co", "FirstName", "Pat"))
        ' Seen holds the messages the program has shown, so counting it first lets the check below
        ' look only at messages shown during the pick.
        Dim N = Seen.Count
        PickIn(J.FaultsBut, F1, F2)
        ' No message may appear while the two faults are picked together.
        Assert.Empty(Seen.Skip(N))
        ' The first fault's trailing line break does not reach the box, and the two texts are
        ' joined by a single space.
        Assert.Equal("Squeal from the front brakes Pulls to the left", Ui(Function() J.Faults.Text))
        Done(J)
    End Sub

    <Fact>
    Public Sub BuyInIsBilledToTheJob()
        Dim SupID = NewSupplier("J24 Parts Supply")
        Dim PID = NewPart("J24-BUY", "Buy-In", Cost:=250, Price:=400, Part:="J24 windscreen", Units:="")
        Dim CID = NewClient("J24 BuyIn Co", "FirstName", "Pat")
        Dim J = NewJobCard("Charge invoice", CID)
        PickIn(J.BuyInBut, SupID)
        Dim B = Opened(Of POForm)()
        Assert.True(B IsNot Nothing, SeenText())
        ' Adding the part on the purchase window and pressing OK ties the bought-in item to the
        ' job the window was opened from.
        PickIn(B.AddBuyInBut, PID)
        Ui(Sub()
               B.PORef.Text = "J24-INV-1"
               B.OKBut.PerformClick()
           End Sub)
        Dim JID = Ui(Function() CInt(J.JobID.Text))
        Dim Lines = Ui(Function() String.Join(",", Enumerable.Range(0, J.JobGrid.Rows.Count).Select(Function(r) CStr(J.JobGrid.CellValues(r, "Item")))))
        Done(J)
        ' There must be exactly one PO item for this part, this job and this supplier.
        Assert.Equal(1L, CLng(Scalar("SELECT COUNT(*) FROM POItems INNER JOIN POs ON POItems.POID = POs.POID WHERE POItems.JobID = @p0 AND POItems.PartID = @p1 AND POs.SupplierID = @p2", JID, PID, SupID)))
        Assert.Contains("J24-BUY", Lines)
    End Sub

    <Fact>
    Public Sub EstimateIsEmailedAsAPdf()
        ' A sender address is set for this test and cleared in Finally, so later tests run without
        ' it even if this one fails.
        SetSiteSettings("Email", "workshop-jobs24@example.com")
        Try
            ' A GUID makes the address unique, so MailTo can find only this test's email.
            Dim Address = "estimate-" & Guid.NewGuid().ToString("N") & "@jobs24.example"
            Dim CID = NewClient("J24 Emailed Co", "FirstName", "Pat", "Email", Address)
            Dim VID = NewVehicle(CID, "J24EML")
            Dim SID = NewService("J24EMAIL", 250)
            Dim J = NewJobCard("Create estimate", CID, VID)
            PickIn(J.ServiceBut, SID)
            Dim Before = Seen.Count
            ' The OK answer is queued before Email is pressed, ready for the message box the send
            ' shows.
            Answer(Click("OK"))
            Ui(Sub() J.EmailBut.PerformClick())
            Dim JID = Ui(Function() CInt(J.JobID.Text))
            Done(J)
            Assert.Contains("Estimate " & JID & " emailed successfully.", String.Join(vbLf, Seen.Skip(Before)))
            Dim Eml = MailTo(Address)
            Assert.Contains("Estimate " & JID & " from ", Eml)
            Dim Text = AttachedPdfText(Eml)
            Assert.Contains("InvNo: " & JID, Text)
            ' 250 plus a tenth in tax gives 275.00 on the attached PDF.
            Assert.Contains("TotalInc: 275.00", Text)
            ' The job is flagged as emailed.
            Assert.Equal(1, CInt(Scalar("SELECT EmailFlag FROM Jobs WHERE JobID = @p0", JID)))
        Finally
            SetSiteSettings("Email", "")
        End Try
    End Sub

    <Fact>
    Public Sub SmsFromAJobReachesTheGatewayAndIsLogged()
        ' SMS turned on in site settings (and off again after).
        SetSiteSettings("SMS", 1)
        Try
            ' 04 plus the tick count's last eight digits, zero-padded, gives a ten-digit number
            ' that changes between runs.
            Dim Mobile = "04" & (DateTime.Now.Ticks Mod 100000000).ToString("00000000")
            Dim CID = NewClient("J24 Texted Co", "FirstName", "Pat", "Mobile", Mobile)
            Dim J = NewJobCard("Charge invoice", CID)
            Ui(Sub() J.SMSBut.PerformClick())
            Dim S = Opened(Of SendSMSForm)()
            Assert.True(S IsNot Nothing, SeenText())
            ' The SMS window takes the client's mobile as its number.
            Assert.Equal(Mobile, Ui(Function() S.Number.Text))
            Dim Before = Seen.Count
            Ui(Sub()
                   S.Message.Text = "Your car is ready, jobs24 " & Mobile
                   S.OKBut.PerformClick()
               End Sub)
            Done(J)
            Assert.Contains("SMS sent.", String.Join(vbLf, Seen.Skip(Before)))
            Assert.Equal(1L, CLng(Scalar("SELECT COUNT(*) FROM SMSLog WHERE ClientID = @p0 AND Mobile = @p1", CID, Mobile)))
            Dim Sent = Found(StubFolder("sms", "sent"), "Your car is ready, jobs24 " & Mobile)
            Assert.Single(Sent)
        Finally
            SetSiteSettings("SMS", 0)
        End Try
    End Sub

    <Fact>
    Public Sub BlockedClientGetsNoSale()
        Dim CID = NewClient("J24 Blocked Co", "FirstName", "Pat")
        ' The client is blocked directly in the table before the sale is started.
        Execute("UPDATE Clients SET Blocked = 1 WHERE ClientID = @p0", CID)
        Dim Before = Seen.Count
        Ui(Sub() MainOption("Charge invoice"))
        Pick(CID)
        Assert.Contains("NOTE - This client has been blocked. No sales can be processed.", String.Join(vbLf, Seen.Skip(Before)))
        ' No open job card may carry the blocked client, and All is also true when no card is open
        ' at all.
        Assert.True(Ui(Function() Application.OpenForms.OfType(Of JobCardForm).All(Function(f) GetInteger(f.ClientID.Text) <> CID)))
    End Sub

    <Fact>
    Public Sub ClosingAJobWithNoLinesIsRefused()
        Dim CID = NewClient("J24 Empty Co", "FirstName", "Pat")
        Dim VID = NewVehicle(CID, "J24NIL")
        ' Two answers are queued in order: OK for the first message box, then Client for the
        ' choice that follows it.
        Answer(Click("OK"), Click("Client"))
        Dim J = NewJobCard("Vehicle invoice", CID, VID)
        Dim Before = Seen.Count
        Ui(Sub() J.CloseJobBut.PerformClick())
        Assert.Contains("There is nothing on this job!", String.Join(vbLf, Seen.Skip(Before)))
        ' A refused close means the close window never opened.
        Assert.Null(Opened(Of JobCloseForm)())
        Done(J)
    End Sub

    <Fact>
    Public Sub ClosedChargeInvoiceIsEmailedAndWrittenForThePos()
        SetSiteSettings("Email", "workshop-jobs24@example.com")
        Try
            ' The POS interface on, writing to this folder (site settings).
            Dim PosDir = Path.Combine(Path.GetTempPath(), "jobs24-pos-" & Guid.NewGuid().ToString("N"))
            ' A new folder for each run lets Single below count only this test's file.
            Directory.CreateDirectory(PosDir)
            Ui(Sub()
                   SetIniVal("POS", "Enabled", "1")
                   SetIniVal("POS", "Folder", PosDir & "\")
               End Sub)
            Dim Address = "invoice-" & Guid.NewGuid().ToString("N") & "@jobs24.example"
            Dim CID = NewClient("J24 Invoiced Co", "FirstName", "Pat", "Email", Address)
            Dim PID = NewPart("J24-CLOSE", Qty:=3, Cost:=8, Price:=50, Part:="J24-CLOSE filter", Units:="")
            Dim J = NewJobCard("Charge invoice", CID)
            PickIn(J.PartBut, PID)
            Ui(Sub() J.CloseJobBut.PerformClick())
            Dim C = Opened(Of JobCloseForm)()
            Dim JID = Ui(Function() CInt(C.JobID.Text))
            ' This OK answer is queued for the message box that pressing OK on the close window
            ' shows.
            Answer(Click("OK"))
            Ui(Sub()
                   C.EmailInvoice.Checked = True
                   C.OKBut.PerformClick()
               End Sub)
            ' POS output is switched off once the close is done.
            Ui(Sub() SetIniVal("POS", "Enabled", "0"))
            Done(J)

            ' A charge invoice is owed by the client (a debit account holds its amounts negated).
            Assert.Equal(-55D, CDec(Scalar("SELECT TransAmount FROM Transactions INNER JOIN Accounts ON TransAccID = AccountID WHERE TransactionID = (SELECT TransactionID FROM Jobs WHERE JobID = @p0 AND ClosedDate > 0) AND FullAccount = 'Accounts Receivable'", JID)))
            Dim Eml = MailTo(Address)
            Assert.Contains("Invoice " & JID & " from ", Eml)
            ' 50 plus a tenth in tax gives 55.00, the same amount the receivable holds negated.
            Assert.Contains("TotalInc: 55.00", AttachedPdfText(Eml))
            Dim Pos = Directory.GetFiles(PosDir, "SR_*.txt")
            Assert.Single(Pos)
            ' The POS file must start with the job ID padded to ten characters, followed by 1.
            Assert.StartsWith(Pad(JID.ToString, 10) & "1", File.ReadAllText(Pos(0)))
        Finally
            SetSiteSettings("Email", "")
        End Try
    End Sub

    <Fact>
    Public Sub ChargeInvoiceOpensForThePickedClient()
        Dim CID = NewClient("J24 Charge Co", "FirstName", "Pat")
        Ui(Sub() MainOption("Charge invoice"))
        Pick(CID)
        ' No vehicle was picked, so the vehicle field reads 0.
        Assert.Equal("Charge|" & CID & "|0", NewCard())
    End Sub

    <Fact>
    Public Sub VehicleInvoiceOpensForTheClientsVehicle()
        Dim CID = NewClient("J24 Vehicle Co", "FirstName", "Pat")
        Dim VID = NewVehicle(CID, "J24VEH")
        ' The note first, then the choice to start from the client.
        Answer(Click("OK"), Click("Client"))
        Ui(Sub() MainOption("Vehicle invoice"))
        Pick(CID)
        Pick(VID)
        ' Both picks reach the card, giving a result such as Vehicle|12|34.
        Assert.Equal("Vehicle|" & CID & "|" & VID, NewCard())
    End Sub

    <Fact>
    Public Sub EstimateOpensForThePickedClientAndVehicle()
        Dim CID = NewClient("J24 Estimate Co", "FirstName", "Pat")
        Dim VID = NewVehicle(CID, "J24EST")
        Ui(Sub() MainOption("Create estimate"))
        Pick(CID)
        Pick(VID)
        Assert.Equal("Estimate|" & CID & "|" & VID, NewCard())
    End Sub

    <Fact>
    Public Sub ViewEstimatesListsTheEstimates()
        Dim CID = NewClient("J24 Listed Estimate Co", "FirstName", "Pat")
        ' The estimate is written straight to the table, with today as its opened date in yyyyMMdd
        ' integer form.
        Execute("INSERT INTO Jobs (JobType, ClientID, OpenedDate, JobTotalInc) VALUES ('Estimate', @p0, @p1, 330)", CID, CInt(Now.ToString("yyyyMMdd")))
        Ui(Sub() MainOption("View estimates"))
        Dim S = Opened(Of SalesForm)()
        Assert.True(S IsNot Nothing, SeenText())
        ' The combo's text comes first, then for each row columns 4, 5 and 7 (type, client name
        ' and total), for example Estimate|J24 Listed Estimate Co|330.
        Dim Rows = Ui(Function() S.TypeCombo.Text & ": " & String.Join(vbLf, Enumerable.Range(0, S.SalesGrid.Rows.Count).Select(Function(r) S.SalesGrid.Cells(r, 4).Value & "|" & S.SalesGrid.Cells(r, 5).Value & "|" & S.SalesGrid.Cells(r, 7).Value)))
        Done(S)
        Assert.StartsWith("Estimates - All: ", Rows)
        Assert.Contains("Estimate|J24 Listed Estimate Co|330", Rows)
    End Sub

    <Fact>
    Public Sub CreditMemoOpensForThePickedClient()
        Dim CID = NewClient("J24 Credit Co", "FirstName", "Pat")
        Ui(Sub() MainOption("Create credit memo"))
        Pick(CID)
        ' A credit memo opens as a card of type Credit with no vehicle.
        Assert.Equal("Credit|" & CID & "|0", NewCard())
    End Sub
End Class
