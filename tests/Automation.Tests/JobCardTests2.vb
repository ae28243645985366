Imports System.IO
Imports Automation.Tests.JobCardTests

''' <summary>Job cards, estimates and invoicing (shared/JOBS.md §5): the job card's other buttons.</summary>
<Collection("Program")>
Public Class JobCardTests2

    ''' <summary>A cash sale of this part, closed; its job number.</summary>
    Private Shared Function ClosedCashSale(PartID As Integer) As Integer
        ' Builds the cash sale, reads its job number, then closes it through the close window's
        ' OK. The number is read before the close because the card is disposed afterwards.
        ' ClosedJobIsReopenedThenDeleted counts on the close having taken the part out of stock: 3
        ' becomes 2.
        Dim J = CashSaleWith(PartID)
        Dim JID = Ui(Function() CInt(J.JobID.Text))
        Ui(Sub() J.CloseJobBut.PerformClick())
        Dim C = Opened(Of JobCloseForm)()
        Ui(Sub() C.OKBut.PerformClick())
        Done(J)
        Return JID
    End Function

    ''' <summary>Fills the open adjustment log (who and why) and clicks OK.</summary>
    Private Shared Sub LogAdjustment(Why As String)
        ' Called after the reopen or delete click that opens the adjustment window. If no window
        ' opened, the assertion message carries SeenText() so the failure shows what appeared
        ' instead. The Who value is fixed and only Why varies, so callers match on Why alone.
        Dim A = Opened(Of AdjustmentForm)()
        Assert.True(A IsNot Nothing, SeenText())
        Ui(Sub()
               A.Who.Text = "Jobs Tester"
               A.Why.Text = Why
               A.OKBut.PerformClick()
           End Sub)
    End Sub

    ''' <summary>The pages of the report viewer window that opened last (its title and text); the window is closed.</summary>
    Friend Shared Function Viewed() As String
        Return Ui(Function()
                      ' Compares types exactly with Is GetType, so a subclass of MyBaseFormClass
                      ' is not picked. LastOrDefault takes the most recently opened viewer when
                      ' several are open.
                      Dim V = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.GetType() Is GetType(MyBaseFormClass))
                      ' Returns a string instead of throwing, so the caller's StartsWith or
                      ' Contains assertion fails and shows the seen text.
                      If V Is Nothing Then Return "no viewer; " & SeenText()
                      ' The title comes first, so callers can test it with StartsWith, for example
                      ' "Job card" or "Profit report". Every TextBox's text follows, one per line,
                      ' in the order AllControls gives.
                      Dim T = V.Text & vbLf & String.Join(vbLf, AllControls(V).OfType(Of TextBox).Select(Function(b) b.Text))
                      ' Closed before returning so the next PrintShown or Viewed call does not
                      ' pick up this window as the last viewer.
                      V.Close()
                      Return T
                  End Function)
    End Function

    ''' <summary>The job card's Print button, then one of the print window's buttons, shown on screen.</summary>
    Private Shared Function PrintShown(J As JobCardForm, Button As String) As String
        ' Each call goes through the Print button again. The print window is opened fresh for
        ' every report, as the three calls in JobCardWorkOrderAndInvoicePrintToTheViewer do.
        Ui(Sub() J.PrintBut.PerformClick())
        Dim P = Opened(Of JobPrintForm)()
        Assert.True(P IsNot Nothing, SeenText())
        Ui(Sub()
               ' PrintOption0 is set before the report button is clicked, so every report is made
               ' with that same option.
               P.PrintOption0.Checked = True
               ' Finds the report button by control name, such as "PrintInvoiceBut". First throws
               ' if no button has that name, which ends the test there.
               AllControls(P).OfType(Of Button).First(Function(b) b.Name = Button).PerformClick()
           End Sub)
        Return Viewed()
    End Function

    ''' <summary>
    ''' Prints a vehicle invoice three ways and checks each viewer's text. It holds one service
    ''' priced 80 and one part priced 60.
    ''' </summary>
    <Fact>
    Public Sub JobCardWorkOrderAndInvoicePrintToTheViewer()
        Dim CID = NewClient("J24 Printed Co", "FirstName", "Pat")
        Dim VID = NewVehicle(CID, "J24PRT")
        Dim PID = NewPart("J24-PRINT", Qty:=4, Cost:=8, Price:=60, Part:="J24-PRINT filter", Units:="")
        ' Queued before NewJobCard, which brings up two questions for a vehicle invoice: OK, then
        ' Client. The same pair comes before every "Vehicle invoice" card in this class.
        Answer(Click("OK"), Click("Client"))
        Dim J = NewJobCard("Vehicle invoice", CID, VID)
        Dim SID = NewService("J24PRTSVC", 80)
        PickIn(J.ServiceBut, SID)
        PickIn(J.PartBut, PID)

        Dim Card = PrintShown(J, "PrintJobCardBut")
        Assert.StartsWith("Job card", Card)
        Assert.Contains("J24PRT", Card)
        Assert.Contains("J24-PRINT", Card)
        ' The work order is only checked for the registration. The job card print is also checked
        ' for the part number.
        Dim Order = PrintShown(J, "PrintWorkOrderBut")
        Assert.Contains("J24PRT", Order)
        ' An open job prints its invoice as a summary.
        Dim Summary = PrintShown(J, "PrintInvoiceBut")
        Assert.Contains("J24 Printed Co", Summary)
        ' 88.00 is 1.1 times the service's 80. The same ratio links 120 to 132.00 and the part
        ' prices to JobValue further down.
        Assert.Contains("TotalInc: 88.00", Summary)
        Done(J)
    End Sub

    Private Shared Function Items(J As JobCardForm) As String
        ' Reads the Item column of each grid row, top to bottom, joined by commas. Tests compare
        ' it with strings such as "CASH,J24-SCAN", so row order and every row count.
        Return Ui(Function() String.Join(",", Enumerable.Range(0, J.JobGrid.Rows.Count).Select(Function(r) CStr(J.JobGrid.CellValues(r, "Item")))))
    End Function

    ''' <summary>The job card's items once this one is among them (the card polls its supplier's portal every five seconds), or after 15 seconds.</summary>
    Private Shared Function ItemsOnceOn(J As JobCardForm, Item As String) As String
        ' Starts empty so the function still returns a string when the grid never yields a match.
        Dim Lines As String = ""
        ' 60 rounds of 250 ms give the 15 seconds of the summary, enough for about three
        ' five-second polls.
        For i = 1 To 60
            Pump(250)
            Lines = Items(J)
            ' Stops at the first read that holds the item. Otherwise the last read is returned, so
            ' the caller's Contains assertion fails with the items the card actually had.
            If Lines.Contains(Item) Then Exit For
        Next
        Return Lines
    End Function

    ''' <summary>
    ''' Copies a charge job holding a service with a part under it, then pastes it into a cash sale.
    ''' Both the order of lines and the part's link to the service must survive.
    ''' </summary>
    <Fact>
    Public Sub JobIsCopiedAndAppendedToAnother()
        Dim CID = NewClient("J24 Copied Co", "FirstName", "Pat")
        Dim SID = NewService("J24COPY", 70)
        Dim PID = NewPart("J24-COPY", Qty:=5, Cost:=8, Price:=12, Part:="J24-COPY filter", Units:="")
        Dim A = NewJobCard("Charge invoice", CID)
        PickIn(A.ServiceBut, SID)
        Ui(Sub()
               ' Row 1 is the service row; row 0 holds the card's own CHARGE line. Making the
               ' service current first puts the part under it, which the JobItems count at the end
               ' checks.
               A.JobGrid.SetCurRow(1)
               A.PartBut.PerformClick()
           End Sub)
        Pick(PID)
        ' The copy is taken before Done closes card A. The paste in card B reads from that copy.
        Ui(Sub() A.CopyBut.PerformClick())
        Done(A)

        Dim B = NewJobCard("Cash sale")
        ' Append (the first choice), to the cash sale's own line.
        Answer(Click("Convert"))
        Ui(Sub() B.PasteBut.PerformClick())
        ' The cash sale keeps its CASH line, and A's lines follow it unchanged, CHARGE included.
        ' Appending adds to the card's lines and does not replace them.
        Assert.Equal("CASH,CHARGE,J24COPY,J24-COPY", Items(B))
        Ui(Sub() B.SaveBut.PerformClick())
        Dim JID = Ui(Function() CInt(B.JobID.Text))
        Done(B)
        ' Exactly one row with both ServiceID and PartID set shows that the pasted part stayed
        ' under the pasted service and was not duplicated.
        Assert.Equal(1L, CLng(Scalar("SELECT COUNT(*) FROM JobItems WHERE JobID = @p0 AND ServiceID = @p1 AND PartID = @p2", JID, SID, PID)))
    End Sub

    ''' <summary>A new estimate for a new client and vehicle with this service on it; its job card.</summary>
    Private Shared Function EstimateWith(Name As String, SID As Integer) As JobCardForm
        Dim CID = NewClient(Name, "FirstName", "Pat")
        ' The registration is the name without spaces, cut to 10 characters. "J24 Converted Co"
        ' becomes "J24ConvertedCo" and then "J24Convert".
        Dim VID = NewVehicle(CID, Left(Name.Replace(" ", ""), 10))
        Dim E = NewJobCard("Create estimate", CID, VID)
        PickIn(E.ServiceBut, SID)
        Return E
    End Function

    <Fact>
    Public Sub EstimateIsConvertedToAJob()
        Dim SID = NewService("J24CONV", 120)
        Dim E = EstimateWith("J24 Converted Co", SID)
        ' Chooses the job card as the conversion target in the question that ConvertBut raises.
        Answer(Click("Job card"))
        Ui(Sub() E.ConvertBut.PerformClick())
        ' MAX picks the newest estimate, which is the one just saved by the conversion. This holds
        ' only while no other estimate is created at the same time.
        Dim EstID = CInt(Scalar("SELECT MAX(JobID) FROM Jobs WHERE JobType = 'Estimate'"))
        Dim NewID = CInt(Scalar("SELECT Converted FROM Jobs WHERE JobID = @p0", EstID))
        Assert.True(NewID > EstID, SeenText())
        ' Expects type Invoice, the back link, and 132.00, which is the service's 120 times 1.1.
        Assert.Equal("Invoice|" & EstID & "|132.00", CStr(Scalar("SELECT CONCAT_WS('|', JobType, Converted, JobTotalInc) FROM Jobs WHERE JobID = @p0", NewID)))
        Assert.Equal(1L, CLng(Scalar("SELECT COUNT(*) FROM JobItems WHERE JobID = @p0 AND ServiceID = @p1", NewID, SID)))
        ' The new job opens in the booking editor.
        Dim B = Opened(Of BookingDetailsForm)()
        ' GetInteger on the booking editor's JobID text ties the opened editor to the job just
        ' made, not to another open booking.
        Assert.True(B IsNot Nothing AndAlso Ui(Function() GetInteger(B.JobID.Text)) = NewID)
        Done(B)
    End Sub

    <Fact>
    Public Sub EstimateIsConvertedWithAllItsTechNotes()
        Dim E = EstimateWith("J24 Noted Estimate Co", NewService("J24CONVN", 60))
        ' Saved first so the estimate has a job number that the comments can be linked to.
        Ui(Sub() E.SaveBut.PerformClick())
        Dim EstID = Ui(Function() CInt(E.JobID.Text))
        ' Both comments are written straight into the table, linked by LinkType 'Job' and the
        ' estimate's number, the same way TechNoteIsAddedToTheJob finds a note.
        Add("Comments", "LinkType", "Job", "LinkID", EstID, "Comment", "Rattle at idle")
        Add("Comments", "LinkType", "Job", "LinkID", EstID, "Comment", "Check the brakes too")
        Answer(Click("Job card"))
        Ui(Sub() E.ConvertBut.PerformClick())
        Dim NewID = CInt(Scalar("SELECT Converted FROM Jobs WHERE JobID = @p0", EstID))
        ' The conversion opens the booking editor; it is closed so later tests do not pick it up.
        Done(Opened(Of BookingDetailsForm)())
        ' Ordering by Comment makes the result independent of insert order: "Check the brakes too"
        ' sorts before "Rattle at idle".
        Assert.Equal("Check the brakes too|Rattle at idle", CStr(Scalar("SELECT GROUP_CONCAT(Comment ORDER BY Comment SEPARATOR '|') FROM Comments WHERE LinkType = 'Job' AND LinkID = @p0", NewID)))
    End Sub

    <Fact>
    Public Sub PartsShortForAJobAreOrdered()
        Dim SupID = NewSupplier("J24 Order Supply")
        ' Zero stock makes the part short on the job, so the order covers it.
        Dim PID = NewPart("J24-ORDER", Qty:=0, Cost:=8, Price:=35, Part:="J24-ORDER filter", Units:="")
        Dim CID = NewClient("J24 Ordering Co", "FirstName", "Pat")
        Dim J = NewJobCard("Charge invoice", CID)
        PickIn(J.PartBut, PID)
        ' Picks the new supplier, so the resulting order belongs to that supplier. The queries
        ' below then find only this order by SupplierID.
        PickIn(J.OrderBut, SupID)
        Dim O = Opened(Of POForm)()
        Assert.True(O IsNot Nothing, SeenText())
        Ui(Sub()
               O.PORef.Text = "J24-PO-1"
               O.OKBut.PerformClick()
           End Sub)
        Dim JID = Ui(Function() CInt(J.JobID.Text))
        Done(J)
        ' One order line of quantity 1 with POType "P", joined to its order by POID.
        Assert.Equal("P|1", CStr(Scalar("SELECT CONCAT_WS('|', POType, Qty) FROM POs INNER JOIN POItems ON POs.POID = POItems.POID WHERE SupplierID = @p0 AND PartID = @p1", SupID, PID)))
        ' OnOrder on the part rises to 1 with the order.
        Assert.Equal(1.0, CDbl(Scalar("SELECT OnOrder FROM Parts WHERE PartID = @p0", PID)))
        ' The order keeps the job it was raised from in LinkJobID.
        Assert.Equal(JID, CInt(Scalar("SELECT LinkJobID FROM POs WHERE SupplierID = @p0", SupID)))
    End Sub

    <Fact>
    Public Sub OrderedPartHeldByTwoOrdersListsBothOrders()
        Dim SupID = NewSupplier("J24 Two Orders Supply")
        Dim PID = NewPart("J24-TWOPO", Qty:=0, Cost:=8, Price:=35, Part:="J24-TWOPO filter", Units:="")
        ' The first order for the part. The second one raises a warning that the part is already
        ' on order, answered Yes on the next line.
        PurchasingTests.SaveNew("Create purchase order", SupID, "J24-TWOPO-1", PID)
        Answer(Click("Yes"))    ' the part is already on order: go on
        PurchasingTests.SaveNew("Create purchase order", SupID, "J24-TWOPO-2", PID)
        Dim J = NewJobCard("Charge invoice", NewClient("J24 Two Orders Co", "FirstName", "Pat"))
        PickIn(J.PartBut, PID)
        ' Finds the part's row by its hidden _PartID column. First throws if the part did not
        ' reach the grid.
        Dim R = Ui(Function() Enumerable.Range(0, J.JobGrid.Rows.Count).First(Function(i) GetInteger(J.JobGrid.CellValues(i, "_PartID")) = PID))
        ' The column name "Order " includes its trailing space and must be written exactly so.
        DoubleClickCell(J.JobGrid, R, Ui(Function() J.JobGrid.Cols("Order ").Index))
        Dim L = Opened(Of SmallGridForm)()
        Assert.True(L IsNot Nothing, SeenText())
        ' Reference and supplier per row, sorted, so the check does not depend on the order in
        ' which the list shows the two orders.
        Dim Shown = Ui(Function() Enumerable.Range(0, L.SelectGrid.Rows.Count).Select(Function(i) L.SelectGrid.CellValues(i, "Reference") & "|" & L.SelectGrid.CellValues(i, "Supplier")).OrderBy(Function(x) x).ToList())
        Done(L)
        Done(J)
        Assert.Equal({"J24-TWOPO-1|J24 Two Orders Supply", "J24-TWOPO-2|J24 Two Orders Supply"}, Shown)
    End Sub

    Friend Shared Function NewTech(First As String, Last As String) As Integer
        ' Inserts a technician straight into Employees, flagged with IsTech = 1.
        Execute("INSERT INTO Employees (EFirstName, ELastName, IsTech) VALUES (@p0, @p1, 1)", First, Last)
        ' Callers pass a last name unique to their test, so the MAX for that name is the row just
        ' inserted.
        Return CInt(Scalar("SELECT MAX(EmployeeID) FROM Employees WHERE ELastName = @p0", Last))
    End Function

    <Fact>
    Public Sub LabourIsAllocatedToATechnician()
        Dim EID = NewTech("Tess", "J24Allocated")
        ' The labour service is looked up by its code 'LAB' and is not created here.
        Dim LabID = CInt(Scalar("SELECT ServiceID FROM Services WHERE Code = 'LAB'"))
        Dim CID = NewClient("J24 Labour Co", "FirstName", "Pat")
        Dim J = NewJobCard("Charge invoice", CID)
        PickIn(J.ServiceBut, LabID)
        Ui(Sub() J.LabourBut.PerformClick())
        Dim L = Opened(Of LabourAllocationForm)()
        Assert.True(L IsNot Nothing, SeenText())
        ' The technician's row takes what is left to allocate.
        Ui(Sub()
               ' CellValues(r, 0) holds the employee number of each allocation row. The new
               ' technician's row is made current so the remainder goes to that technician.
               L.AllocGrid.SetCurRow(Enumerable.Range(0, L.AllocGrid.Rows.Count).First(Function(r) GetInteger(L.AllocGrid.CellValues(r, 0)) = EID))
               L.RemainderBut.PerformClick()
               L.OKBut.PerformClick()
           End Sub)
        Dim JID = Ui(Function() CInt(J.JobID.Text))
        Done(J)
        ' Charged 1 and Worth 50 are the allocation written for the technician on this job.
        Assert.Equal("1|50", CStr(Scalar("SELECT CONCAT_WS('|', Charged, Worth) FROM LabourAllocations WHERE JobID = @p0 AND EmployeeID = @p1", JID, EID)))
    End Sub

    <Fact>
    Public Sub TechnicianClocksOnFromTheJob()
        Dim EID = NewTech("Tom", "J24Clocked")
        Dim CID = NewClient("J24 Clock Co", "FirstName", "Pat")
        Dim J = NewJobCard("Charge invoice", CID)
        ' Saved first so the job has a number that the clock window can show.
        Ui(Sub() J.SaveBut.PerformClick())
        Dim JID = Ui(Function() CInt(J.JobID.Text))
        Ui(Sub()
               J.Activate()
               J.ClockBut.PerformClick()
           End Sub)
        Dim C = Opened(Of ClockForm)()
        Assert.True(C IsNot Nothing, SeenText())
        ' The clock window opens already filled with the job's number.
        Assert.Equal(JID.ToString, Ui(Function() C.JobID.Text))
        ' Counts the seen messages before selecting, so only messages that follow the selection
        ' are searched.
        Dim Before = Seen.Count
        ' Selecting the technician in the combo clocks them on, without an OK click. Items are
        ' matched by MyComboItem.IntValue against the employee number.
        Ui(Sub() C.TechCombo.SelectedIndex = Enumerable.Range(0, C.TechCombo.Items.Count).First(Function(i) CType(C.TechCombo.Items(i), MyComboItem).IntValue = EID))
        Done(J)
        Assert.Contains("clocked ON to Job " & JID & ".", String.Join(vbLf, Seen.Skip(Before)))
        ' ClockOff IS NULL means the clock-on is still open.
        Assert.Equal(1L, CLng(Scalar("SELECT COUNT(*) FROM Clocks WHERE JobID = @p0 AND EmployeeID = @p1 AND ClockOff IS NULL", JID, EID)))
    End Sub

    <Fact>
    Public Sub DiscountTakesItsAmountOffTheJob()
        Dim PID = NewPart("J24-DISC", Qty:=2, Cost:=8, Price:=100, Part:="J24-DISC filter", Units:="")
        Dim J = NewJobCard("Cash sale")
        PickIn(J.PartBut, PID)
        Ui(Sub() J.DiscountBut.PerformClick())
        ' The user types the discount's total into its line.
        Ui(Sub()
               ' The discount line is found by DiscountPartID in its hidden _PartID column.
               Dim R = Enumerable.Range(0, J.JobGrid.Rows.Count).First(Function(i) GetInteger(J.JobGrid.CellValues(i, "_PartID")) = DiscountPartID)
               ' The cell value is set first, and then JobChange is called with the same row,
               ' column and value a user's edit would give, so the card recalculates its totals
               ' before the save.
               J.JobGrid.CellValues(R, "Total (Inc.)") = -11
               J.JobChange(R, "Total (Inc.)", -11)
               J.SaveBut.PerformClick()
           End Sub)
        Dim JID = Ui(Function() CInt(J.JobID.Text))
        Dim Before = Seen.Count
        ' A second click on the saved job must be refused, not add another discount line.
        Ui(Sub() J.DiscountBut.PerformClick())
        Done(J)
        Assert.Contains("Discount is already part of this job.", String.Join(vbLf, Seen.Skip(Before)))
        ' The part's 100 becomes 110 and the discount of 11 takes it to 99.
        Assert.Equal(99D, CDec(Scalar("SELECT JobTotalInc FROM Jobs WHERE JobID = @p0", JID)))
        Assert.Equal(-11D, CDec(Scalar("SELECT TotalInc FROM JobItems WHERE JobID = @p0 AND PartID = @p1", JID, DiscountPartID)))
    End Sub

    ''' <summary>Clicks an item of one of the job card's own pop-up menus (shown by its button).</summary>
    Private Shared Sub MenuItemClick(J As JobCardForm, Menu As String, Item As String)
        Ui(Sub()
               ' The menu is a non-public instance field of JobCardForm, read by name through
               ' reflection. A misspelt name gives Nothing from GetField, and the call fails
               ' there.
               Dim M = CType(GetType(JobCardForm).GetField(Menu, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(J), ContextMenuStrip)
               ' A mouse click raises the menu's ItemClicked (Mono's PerformClick raises only the item's Click).
               Dim I = M.Items.Cast(Of ToolStripItem).First(Function(x) x.Text = Item)
               ' OnItemClicked is invoked on the ToolStrip base type by reflection, with the item
               ' whose text matched.
               GetType(ToolStrip).GetMethod("OnItemClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(M, {New ToolStripItemClickedEventArgs(I)})
               ' Closed afterwards so the menu does not stay open over the windows that follow.
               M.Close()
           End Sub)
    End Sub

    <Fact>
    Public Sub TechNoteIsAddedToTheJob()
        Dim CID = NewClient("J24 Noted Co", "FirstName", "Pat")
        Dim J = NewJobCard("Charge invoice", CID)
        ' The job is saved before the note is added, so the comment can be linked to its number.
        Ui(Sub() J.SaveBut.PerformClick())
        Dim JID = Ui(Function() CInt(J.JobID.Text))
        ' NoteBut shows NotesMenu, and MenuItemClick then picks "Tech notes" from it.
        Ui(Sub() J.NoteBut.PerformClick())
        MenuItemClick(J, "NotesMenu", "Tech notes")
        Dim T = Opened(Of TechNotesForm)()
        Assert.True(T IsNot Nothing, SeenText())
        Ui(Sub() T.AddNoteBut.PerformClick())
        Dim C = Opened(Of CommentForm)()
        Ui(Sub()
               C.Comment.Text = "Customer says it pulls left"
               C.OKBut.PerformClick()
           End Sub)
        ' The row count is read before the window is closed. A count of 1 shows the grid refreshed
        ' after the note was added.
        Dim Shown = Ui(Function() T.CommentGrid.Rows.Count)
        Done(T)
        Done(J)
        ' The note is stored as a Comments row with LinkType 'Job' and the job's number, the same
        ' link EstimateIsConvertedWithAllItsTechNotes relies on.
        Assert.Equal("Customer says it pulls left", CStr(Scalar("SELECT Comment FROM Comments WHERE LinkType = 'Job' AND LinkID = @p0", JID)))
        Assert.Equal(1, Shown)
    End Sub

    <Fact>
    Public Sub ChecklistOfTheJobsServiceIsPassed()
        ' A checklist template with two items, attached to a service.
        Dim TID = NewTextItem("A", "J24 safety check", "")
        ' Activated so the template is offered for the service.
        Execute("UPDATE TextItems SET Active = 1 WHERE TextItemID = @p0", TID)
        ' Two items for the template; their AAItemID order is the order of the final GROUP_CONCAT.
        Execute("INSERT INTO AAItems (TextItemID, Item) VALUES (@p0, 'Brakes'), (@p0, 'Lights')", TID)
        Dim SID = NewService("J24CHECK", 90)
        ' ItemType 'A' attaches the template to the service. Picking the service then brings the
        ' checklist to the job.
        Execute("INSERT INTO ServiceItems (ServiceID, ItemID, ItemType) VALUES (@p0, @p1, 'A')", SID, TID)
        Dim CID = NewClient("J24 Checked Co", "FirstName", "Pat")
        Dim J = NewJobCard("Charge invoice", CID)
        PickIn(J.ServiceBut, SID)
        Ui(Sub() J.ChecklistsBut.PerformClick())
        Dim A = Opened(Of AttachmentShowForm)()
        Assert.True(A IsNot Nothing, SeenText())
        ' Row 0, column 1 of the grid shows the checklist's name.
        Assert.Equal("J24 safety check", Ui(Function() CStr(A.AttachmentGrid.CellValues(0, 1))))
        ' Queued before PassBut, which asks to confirm passing every item.
        Answer(Click("Yes"))
        Ui(Sub()
               A.PassBut.PerformClick()
               A.OKBut.PerformClick()
           End Sub)
        Dim JID = Ui(Function() CInt(J.JobID.Text))
        Done(J)
        ' Both items passed (value 1).
        Assert.Equal("1,1", CStr(Scalar("SELECT GROUP_CONCAT(ItemValue ORDER BY AAItemID) FROM AAValues WHERE JobID = @p0 AND TextItemID = @p1", JID, TID)))
    End Sub

    <Fact>
    Public Sub PaymentIsTakenWhileClosingTheJob()
        Dim CID = NewClient("J24 Paying Co", "FirstName", "Pat")
        Dim PID = NewPart("J24-PAY", Qty:=2, Cost:=8, Price:=50, Part:="J24-PAY filter", Units:="")
        Dim J = NewJobCard("Charge invoice", CID)
        PickIn(J.PartBut, PID)
        Ui(Sub() J.CloseJobBut.PerformClick())
        Dim C = Opened(Of JobCloseForm)()
        ' The job number is read from the close window, since the job gets its number during the
        ' close.
        Dim JID = Ui(Function() CInt(C.JobID.Text))
        Ui(Sub() C.PaymentBut.PerformClick())
        Dim P = Opened(Of PaymentForm)()
        Assert.True(P IsNot Nothing, SeenText())
        Ui(Sub()
               ' The payment type is chosen by its shown text "Cash". First throws if the list has
               ' no such entry.
               P.Media.SelectedIndex = Enumerable.Range(0, P.Media.Items.Count).First(Function(i) P.Media.Items(i).ToString = "Cash")
               P.PaymentAmount.Text = "55.00"
               P.OKBut.PerformClick()
           End Sub)
        ' The close window's ReportList is read before OK closes it, then checked for the payment
        ' line.
        Dim Listed = Ui(Function() String.Join(vbLf, C.ReportList.Items.Cast(Of Object)))
        Ui(Sub() C.OKBut.PerformClick())
        Done(J)
        Assert.Contains("Payment made - amount: $55.00", Listed)
        ' The payment is stored against both the job and the client.
        Assert.Equal("55.00", CStr(Scalar("SELECT PaymentAmount FROM Payments WHERE JobID = @p0 AND ClientID = @p1", JID, CID)))
        ' ClosedDate is an integer field that is 0 while the job is open, as
        ' ClosedJobIsReopenedThenDeleted checks after reopening.
        Assert.True(CInt(Scalar("SELECT ClosedDate FROM Jobs WHERE JobID = @p0", JID)) > 0)
    End Sub

    <Fact>
    Public Sub ProfitReportShowsTheJobAndIsLogged()
        Dim PID = NewPart("J24-PROFIT", Qty:=2, Cost:=40, Price:=100, Part:="J24-PROFIT filter", Units:="")
        Dim J = NewJobCard("Cash sale")
        PickIn(J.PartBut, PID)
        ' No wages taken into account.
        Answer(Click("No"))
        Ui(Sub() J.ReportBut.PerformClick())
        Dim Report = Viewed()
        Dim JID = Ui(Function() CInt(J.JobID.Text))
        Done(J)
        Assert.StartsWith("Profit report", Report)
        Assert.Contains("J24-PROFIT", Report)
        ' Making the report also writes a JRV row for the job. Its JobValue of 110 is the part's
        ' 100 times 1.1.
        Assert.Equal(110D, CDec(Scalar("SELECT JobValue FROM JRV WHERE JobID = @p0", JID)))
    End Sub

    <Fact>
    Public Sub ProfitCheckStopsACloseUntilTheReportIsSeen()
        ' Turns the profit check on for this test only. The Finally block turns it off again,
        ' since other tests in the collection share these settings.
        SetSiteSettings("ProfitCheck", 1, "ProfitCheckOpt", 2)
        Try
            Dim PID = NewPart("J24-CHECKED", Qty:=2, Cost:=8, Price:=80, Part:="J24-CHECKED filter", Units:="")
            Dim J = CashSaleWith(PID)
            Dim JID = Ui(Function() CInt(J.JobID.Text))
            ' The first close shows the profit report instead of the close window.
            Ui(Sub() J.CloseJobBut.PerformClick())
            ' Null shows the close window did not open on the first try; the profit report opened
            ' in its place.
            Assert.Null(Opened(Of JobCloseForm)())
            Assert.StartsWith("Profit report", Viewed())
            ' The check records the job's value, 80 times 1.1 = 88, in JRV, the same table the
            ' profit report writes to.
            Assert.Equal(88D, CDec(Scalar("SELECT JobValue FROM JRV WHERE JobID = @p0", JID)))
            ' With the job unchanged since, the next close goes ahead.
            Ui(Sub() J.CloseJobBut.PerformClick())
            Dim C = Opened(Of JobCloseForm)()
            Assert.NotNull(C)
            Done(C)
            Done(J)
        Finally
            ' Runs even if an assertion fails. xUnit runs tests of one collection one at a time,
            ' so the next test starts with the check off.
            SetSiteSettings("ProfitCheck", 0)
        End Try
    End Sub

    <Fact>
    Public Sub SpellCheckReplacesAMisspeltWordWithTheChosenSuggestion()
        Dim CID = NewClient("J24 Spelled Co", "FirstName", "Pat")
        Dim J = NewJobCard("Charge invoice", CID)
        Ui(Sub() J.WorkDone.Text = "Replaced the brkae pads")
        ' Filled in by the answer handler when the spelling window opens, and checked only after
        ' the card is closed.
        Dim Marked As String = Nothing
        ' The checker marks the unknown word; the user picks "brake" from its suggestions and clicks Change.
        Answer(Function(F)
                   ' The labels' texts are taken before any check on the window, so Marked holds
                   ' them even for a window that is not the checker.
                   Marked = String.Join("|", AllControls(F).OfType(Of Label).Select(Function(x) x.Text))
                   Dim L = AllControls(F).OfType(Of ListBox).FirstOrDefault()
                   ' Returning False leaves any other window, or a list without "brake",
                   ' unanswered.
                   If L Is Nothing OrElse Not L.Items.Contains("brake") Then Return False
                   L.SelectedItem = "brake"
                   ' Click returns a handler that takes the window. It is applied here to the same
                   ' window after the suggestion has been selected.
                   Return Click("Change")(F)
               End Function)
        Ui(Sub() J.SP1But.PerformClick())
        Dim Text = Ui(Function() J.WorkDone.Text)
        Done(J)
        Assert.Contains("Not in dictionary: brkae", Marked)
        ' Only the misspelt word changes; the rest of the text stays as typed.
        Assert.Equal("Replaced the brake pads", Text)
    End Sub

    <Fact>
    Public Sub ScannedCodeAddsThePartBehindItsModule()
        Dim PID = NewPart("J24-SCAN", Qty:=4, Cost:=8, Price:=15, Part:="J24-SCAN filter", Units:="")
        ' Sets the barcode straight in Parts, so the scan can find the part.
        Execute("UPDATE Parts SET Barcode = 'J24SCAN001' WHERE PartID = @p0", PID)
        Dim J = NewJobCard("Cash sale")
        ' Module 1 is off: the scan button gives the code's own answer.
        Dim Before = Seen.Count
        Ui(Sub() J.ScanBut.PerformClick())
        Assert.Contains("This feature has not been unlocked.", String.Join(vbLf, Seen.Skip(Before)))
        ' Null shows that the gate refused before any scan window opened.
        Assert.Null(Opened(Of ScanForm)())
        ' What the gate guards: the scan window for this job card, and a code scanned into it.
        Ui(Sub()
               ' SetCurrentService runs before the scan window opens, as the button would do when
               ' module 1 is on. GoToUniqueForm is given the card's FormID so scans go to this
               ' card.
               J.SetCurrentService()
               GoToUniqueForm(GetType(ScanForm), , J.FormID)
           End Sub)
        Dim S = Opened(Of ScanForm)()
        Ui(Sub()
               S.ScanCode.Text = "J24SCAN001"
               S.OKBut.PerformClick()
           End Sub)
        ' The result label shows the code, part number and description: "J24SCAN001: J24-SCAN
        ' J24-SCAN filter".
        Dim Result = Ui(Function() S.ResultLabel.Text)
        Done(S)
        ' The scanned part follows the cash sale's CASH line.
        Assert.Equal("CASH,J24-SCAN", Items(J))
        Assert.Equal("J24SCAN001: J24-SCAN J24-SCAN filter", Result)
        Done(J)
    End Sub

    <Fact>
    Public Sub JobFilesAreListedFromTheWebApp()
        Dim CID = NewClient("J24 Photo Co", "FirstName", "Pat")
        Dim J = NewJobCard("Charge invoice", CID)
        ' Saved first so the job has a number, which names the folder that the files are read
        ' from.
        Ui(Sub() J.SaveBut.PerformClick())
        Dim JID = Ui(Function() CInt(J.JobID.Text))
        ' A file the user added to the job through the web app (the site's online ID is 0: the
        ' licence server gives it no profile).
        Dim Name = "jobs24-" & Guid.NewGuid().ToString("N") & ".pdf"
        ' The folder path is "webapp", then the online ID "0", then the job's number.
        Dim Dir = StubFolder("webapp", "0", CStr(JID))
        ' Only the name matters for the listing; the content just begins like a PDF file.
        File.WriteAllText(Path.Combine(Dir, Name), "%PDF-1.4 jobs24")
        Try
            Ui(Sub() J.FilesBut.PerformClick())
            Dim T = Opened(Of ThumbForm)()
            Assert.True(T IsNot Nothing, SeenText())
            Assert.Equal("Files for Job " & JID, Ui(Function() T.Text))
            ' Column 2 of the grid holds each file's name.
            Dim Listed = Ui(Function() Enumerable.Range(0, T.PicGrid.Rows.Count).Select(Function(r) CStr(T.PicGrid.CellValues(r, 2))).ToList())
            Done(T)
            Done(J)
            Assert.Contains(Name, Listed)
        Finally
            ' Deletes the file even if an assertion fails, so later runs do not see it.
            File.Delete(Path.Combine(Dir, Name))
        End Try
    End Sub

    <Fact>
    Public Sub DiagnosticSheetOfAJobIsSavedAndPrinted()
        Dim CID = NewClient("J24 Diagnosed Co", "FirstName", "Pat")
        Dim VID = NewVehicle(CID, "J24DIAG")
        Answer(Click("OK"), Click("Client"))
        Dim J = NewJobCard("Vehicle invoice", CID, VID)
        Ui(Sub() J.SaveBut.PerformClick())
        Dim JID = Ui(Function() CInt(J.JobID.Text))
        ' The card is closed first, and the diagnostic window is opened by job number through
        ' DoDiagnostic.
        Done(J)
        Ui(Sub() DoDiagnostic(JID))
        Dim D = Opened(Of DiagnosticForm)()
        Assert.True(D IsNot Nothing, SeenText())
        Dim Tag = Ui(Function()
                         ' Takes the first checkbox among D's direct controls other than HaveDiag.
                         ' Its Tag is what Choices should hold once it is ticked.
                         Dim Box = D.Controls.OfType(Of CheckBox).First(Function(c) c.Name <> "HaveDiag")
                         Box.Checked = True
                         D.Other1.Text = "Knock when cold"
                         ' Printing saves the sheet and opens it in the viewer, which Viewed then
                         ' reads.
                         D.PrintBut.PerformClick()
                         Return CStr(Box.Tag)
                     End Function)
        Dim Sheet = Viewed()
        Assert.StartsWith("Diagnostic sheet", Sheet)
        Assert.Contains("Knock when cold", Sheet)
        Assert.Contains("J24DIAG", Sheet)
        ' HaveDiag 1, the ticked box's Tag, and Other1's text are all saved on the job row.
        Assert.Equal("1|" & Tag & "|Knock when cold", CStr(Scalar("SELECT CONCAT_WS('|', HaveDiag, Choices, Other1) FROM Jobs WHERE JobID = @p0", JID)))
    End Sub

    <Fact>
    Public Sub ServiceInspectionOfTheJobOpens()
        Dim CID = NewClient("J24 Inspected Co", "FirstName", "Pat")
        Dim VID = NewVehicle(CID, "J24SI")
        Answer(Click("OK"), Click("Client"))
        Dim J = NewJobCard("Vehicle invoice", CID, VID)
        Ui(Sub() J.SaveBut.PerformClick())
        ' Saved so the inspection can be linked to this job's number.
        Dim JID = Ui(Function() CInt(J.JobID.Text))
        ' Inspections go through Navigator or PRO link: with both off in the INI the button is not shown.
        Assert.False(Ui(Function() J.SIBut.Visible))
        ' That card is closed before the setting changes. The button is checked again on a fresh
        ' card opened after the change.
        Done(J)
        ' An inspection on the job (as a Navigator link leaves it), with Navigator on.
        Execute("INSERT INTO Inspections (InspectionName, FurtherNotes) VALUES ('J24 logbook 60000', 'Rear tyres at 3mm')")
        ' Links the newest inspection to the job, the one just inserted.
        Execute("UPDATE Jobs SET InspectionID = (SELECT MAX(InspectionID) FROM Inspections) WHERE JobID = @p0", JID)
        SetIniSettings("Navigator", "NavEnable", "1")
        Try
            ' Opens the job again by number, now with Navigator turned on.
            Ui(Sub() DoJobCard(JID))
            Dim J2 = Opened(Of JobCardForm)()
            Ui(Sub() J2.SIBut.PerformClick())
            Dim I = Opened(Of InspectionForm)()
            Assert.True(I IsNot Nothing, SeenText())
            Assert.Equal("J24 logbook 60000|Rear tyres at 3mm", Ui(Function() I.InspectionName.Text & "|" & I.FurtherNotes.Text))
            Done(I)
            Done(J2)
        Finally
            ' Turned off even on failure, since tests in the collection share the INI settings.
            SetIniSettings("Navigator", "NavEnable", "0")
        End Try
    End Sub

    <Fact>
    Public Sub NavigatorQuoteIsImportedIntoTheJob()
        ' Navigator turned on in site settings, with this site's portal login (which the portal
        ' stand-in knows).
        Dim Dir = StubFolder("navlink")
        ' One account line, fields split by tabs: site code, user name, password. They match the
        ' INI values set on the next line.
        StubLine(Path.Combine(Dir, "accounts.txt"), "J24SITE" & vbTab & "jobs24" & vbTab & "pw-jobs24")
        ' SetIniSettings takes section, key and value triples: four Navigator keys here.
        SetIniSettings("Navigator", "NavEnable", "1", "Navigator", "NavSitecode", "J24SITE", "Navigator", "NavUsername", "jobs24", "Navigator", "NavPassword", "pw-jobs24")
        Try
            Dim CID = NewClient("J24 Quoted Co", "FirstName", "Pat")
            Dim VID = NewVehicle(CID, "J24NAV")
            Answer(Click("OK"), Click("Client"))
            Dim J = NewJobCard("Vehicle invoice", CID, VID)
            Ui(Sub() J.NavBut.PerformClick())
            ' The user picks a part in the portal (in the browser), which posts it back to the portal.
            Dim Session = Directory.GetFiles(Path.Combine(Dir, "sessions")).Select(Function(f) New With {.F = f, .T = File.ReadAllText(f)}).
                Where(Function(s) s.T.Contains("J24SITE") AndAlso s.T.Contains("J24NAV")).OrderBy(Function(s) File.GetLastWriteTimeUtc(s.F)).Last()
            ' The session file is the latest one written that mentions both the site code and the
            ' registration. Its file name is the NavID that the portal expects.
            Dim NavID = Path.GetFileNameWithoutExtension(Session.F)
            Using W As New Net.WebClient()
                ' Posts one item in the portal's form field names under NavID. The job card picks
                ' it up on a later poll.
                W.UploadValues("https://www.navlink.example/client/nav3.php", New Specialized.NameValueCollection From {
                    {"NavID", NavID},
                    {"NEW_ITEM-EXT_PRODUCT_ID[1]", "J24NAVSKU1"}, {"NEW_ITEM-CUST_FIELD30[1]", "J24-NAV-PAD"},
                    {"NEW_ITEM-DESCRIPTION[1]", "Brake pad set"}, {"NEW_ITEM-CUST_FIELD33[1]", "1"},
                    {"NEW_ITEM-CUST_FIELD35[1]", "90.00"}, {"NEW_ITEM-CUST_FIELD36[1]", "99.00"}, {"NEW_ITEM-CUST_FIELD38[1]", "45.00"}})
            End Using
            ' The job card polls the portal every five seconds and then takes the part.
            Dim Lines = ItemsOnceOn(J, "J24-NAV-PAD")
            Done(J)
            Assert.Contains("J24-NAV-PAD", Lines)
            ' The imported part is added to Parts with its description and the SKU that was
            ' posted.
            Assert.Equal("Brake pad set|J24NAVSKU1", CStr(Scalar("SELECT CONCAT_WS('|', Part, SKU) FROM Parts WHERE PartNumber = 'J24-NAV-PAD'")))
        Finally
            SetIniSettings("Navigator", "NavEnable", "0")
        End Try
    End Sub

    <Fact>
    Public Sub EzyPartsQuoteIsImportedIntoTheJob()
        ' The EzyParts stand-in knows this site and has the part in its catalogue.
        Dim Dir = StubFolder("ezyparts")
        ' The account line holds the site code and the terminal ID, split by a tab.
        StubLine(Path.Combine(Dir, "accounts.txt"), "J24EZY" & vbTab & "J24TERM")
        ' One catalogue line, tab-separated. It carries the SKU, part number and description that
        ' the assertions check, along with group, brand, an empty field, unit, cost and price.
        StubLine(Path.Combine(Dir, "catalogue.txt"), String.Join(vbTab, "J24EZYSKU", "J24-EZY-FILTER", "Oil filter jobs24", "Filters", "Ryco", "", "EA", "8.00", "15.00"))
        ' EzyParts turned on, with its settings, as site settings save them.
        SetIniSettings("EzyParts", "EzySitecode", "J24EZY", "EzyParts", "EzyServer", "ezyparts.example", "EzyParts", "EzyTerminalID", "", "EzyParts", "EzyEnable", "1")
        Try
            Dim CID = NewClient("J24 Ezy Co", "FirstName", "Pat")
            Dim VID = NewVehicle(CID, "J24EZY")
            Answer(Click("OK"), Click("Client"))
            Dim J = NewJobCard("Vehicle invoice", CID, VID)
            ' Incomplete settings are refused with the code's own message.
            Dim Before = Seen.Count
            Ui(Sub() J.EzyBut.PerformClick())
            Assert.Contains("Your EzyParts settings are incomplete.", String.Join(vbLf, Seen.Skip(Before)))
            Ui(Sub()
                   ' Sets the terminal ID in the INI, then GetControlVariables reads the settings
                   ' again before the second click.
                   SetIniVal("EzyParts", "EzyTerminalID", "J24TERM")
                   GetControlVariables()
                   J.EzyBut.PerformClick()
               End Sub)
            ' The user builds the quote in EzyParts (in the browser) and finalises it.
            Dim Request = Directory.GetFiles(Path.Combine(Dir, "requests")).Select(Function(f) New With {.F = f, .T = File.ReadAllText(f)}).
                Where(Function(s) s.T.Contains("J24EZY") AndAlso s.T.Contains("Open")).OrderBy(Function(s) File.GetLastWriteTimeUtc(s.F)).Last()
            Using W As New Net.WebClient()
                ' Posts a quantity of 1 for the catalogue SKU against that request. The job card
                ' picks it up on a later poll.
                W.UploadValues("http://ezyparts.example/OconneX/quote.aspx?RequestID=" & Path.GetFileNameWithoutExtension(Request.F),
                               New Specialized.NameValueCollection From {{"qty_J24EZYSKU", "1"}})
            End Using
            Dim Lines = ItemsOnceOn(J, "J24-EZY-FILTER")
            Done(J)
            Assert.Contains("J24-EZY-FILTER", Lines)
            Assert.Equal("Oil filter jobs24", CStr(Scalar("SELECT Part FROM Parts WHERE PartNumber = 'J24-EZY-FILTER'")))
        Finally
            ' Only EzyEnable is reset; the other EzyParts values stay set.
            SetIniSettings("EzyParts", "EzyEnable", "0")
        End Try
    End Sub

    <Fact>
    Public Sub ClosedJobIsReopenedThenDeleted()
        Dim PID = NewPart("J24-REOPEN", Qty:=3, Cost:=8, Price:=40, Part:="J24-REOPEN filter", Units:="")
        Dim JID = ClosedCashSale(PID)
        ' The part started with 3 in stock and the closed sale took 1, leaving 2.
        Assert.Equal(2.0, CDbl(Scalar("SELECT Quantity FROM Parts WHERE PartID = @p0", PID)))

        Ui(Sub() DoJobCard(JID))
        Dim J = Opened(Of JobCardForm)()
        ' Queued before ReopenJobBut to confirm the reopening.
        Answer(Click("Yes"))
        Ui(Sub() J.ReopenJobBut.PerformClick())
        ' Reopening asks for an adjustment entry, filled in with the reason "Wrong part".
        LogAdjustment("Wrong part")
        ' Open again: the stock goes back to allocated.
        Assert.Equal(0, CInt(Scalar("SELECT ClosedDate FROM Jobs WHERE JobID = @p0", JID)))
        ' Reopened, the part is back to 3 in stock with 1 allocated to the job.
        Assert.Equal("3|1", CStr(Scalar("SELECT CONCAT_WS('|', Quantity, Allocated) FROM Parts WHERE PartID = @p0", PID)))
        Assert.Equal("Re-opening|Wrong part", CStr(Scalar("SELECT CONCAT_WS('|', AdjType, Why) FROM Adjustments WHERE JobID = @p0", JID)))
        Done(J)

        ' Queued before DoDeleteJob to confirm the deletion. A second adjustment entry then
        ' records the deletion.
        Answer(Click("Yes"))
        Ui(Sub() DoDeleteJob(JID))
        LogAdjustment("Sold in error")
        ' Filtered by AdjType, since the job now has both the reopening and the deletion entries.
        Assert.Equal("Deletion|Sold in error", CStr(Scalar("SELECT CONCAT_WS('|', AdjType, Why) FROM Adjustments WHERE JobID = @p0 AND AdjType = 'Deletion'", JID)))
        ' The job, its lines and its ledger postings are gone.
        Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM Jobs WHERE JobID = @p0", JID)))
        Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM JobItems WHERE JobID = @p0", JID)))
        ' TransLinkID ties the postings to the job, so a count of 0 means none are left.
        Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM Transactions WHERE TransLinkID = @p0", JID)))
    End Sub

    ''' <summary>Types this item text for a grid row as a user does: its "..." cell, the text, OK.</summary>
    Private Shared Sub TypeItemText(J As JobCardForm, R As Integer, Text As String)
        ' Each row's "..." cell opens the item text window for that row.
        ClickCell(J.JobGrid, R, Ui(Function() J.JobGrid.Cols("...").Index))
        Dim T = Opened(Of ItemTextForm)()
        Assert.True(T IsNot Nothing, SeenText())
        Ui(Sub()
               T.ItemText.Text = Text
               T.OKBut.PerformClick()
           End Sub)
    End Sub

    ''' <summary>The item text that a grid row's "..." cell shows; the window is closed again.</summary>
    Private Shared Function ItemTextShown(J As JobCardForm, R As Integer) As String
        ClickCell(J.JobGrid, R, Ui(Function() J.JobGrid.Cols("...").Index))
        Dim T = Opened(Of ItemTextForm)()
        Assert.True(T IsNot Nothing, SeenText())
        Return Ui(Function()
                      ' TrimEnd drops trailing white space such as a line ending, so the text
                      ' compares equal to what was typed.
                      Dim Text = T.ItemText.Text.TrimEnd()
                      ' Closed without OK, so nothing is changed by reading.
                      T.Close()
                      Return Text
                  End Function)
    End Function

    ''' <summary>The grid rows whose item is this one.</summary>
    Private Shared Function RowsOf(J As JobCardForm, Item As String) As List(Of Integer)
        ' Returns row indexes in grid order. Two rows of the same part come back in the order that
        ' TypeItemText and ItemTextShown use.
        Return Ui(Function() Enumerable.Range(0, J.JobGrid.Rows.Count).Where(Function(r) CStr(J.JobGrid.CellValues(r, "Item")) = Item).ToList())
    End Function

    <Fact>
    Public Sub SamePartTwiceUnderAServiceKeepsEachRowsItemText()
        ' The service fits two filters; the first is out of stock and the user takes the second
        ' as its alternative, so the second stands twice under the service.
        Dim Alt = NewPart("J24-ALT", Qty:=5, Cost:=8, Price:=20, Part:="J24-ALT filter", Units:="")
        Dim Out = NewPart("J24-OUT", Qty:=0, Cost:=8, Price:=20, Part:="J24-OUT filter", Units:="")
        ' J24-ALT is set as the alternative part for J24-OUT.
        Execute("UPDATE Parts SET AltPartID = @p0 WHERE PartID = @p1", Alt, Out)
        Dim SID = NewService("J24TWICE", 60)
        ' The service lists both parts, so one service brings two lines.
        Execute("INSERT INTO ServiceParts (ServiceID, PartID, Quantity) VALUES (@p0, @p1, 1), (@p0, @p2, 1)", SID, Out, Alt)
        Dim J = NewJobCard("Charge invoice", NewClient("J24 Twice Co", "FirstName", "Pat"))
        Answer(Function(F)
                   ' TryCast returns Nothing for other windows, and False leaves them unanswered.
                   ' The alternative window is answered with its first row.
                   Dim A = TryCast(F, SelectAltPartForm)
                   If A Is Nothing Then Return False
                   A.PartGrid.SetCurRow(0)
                   A.OKBut.PerformClick()
                   Return True
               End Function)
        ' J24-OUT has no stock, so the alternative window appears and row 0 is taken. J24-ALT then
        ' stands twice under the service, which the count of 2 checks.
        PickIn(J.ServiceBut, SID)
        Dim Rows = RowsOf(J, "J24-ALT")
        Assert.Equal(2, Rows.Count)
        ' The texts are typed in row order.
        TypeItemText(J, Rows(0), "First filter note")
        TypeItemText(J, Rows(1), "Second filter note")
        Ui(Sub() J.SaveBut.PerformClick())
        Dim JID = Ui(Function() CInt(J.JobID.Text))
        Done(J)

        ' Saved and reopened, so both texts come from the database.
        Ui(Sub() DoJobCard(JID))
        Dim J2 = Opened(Of JobCardForm)()
        ' Each J24-ALT row's text is read in grid order. The two notes must come back in that
        ' order, with neither overwritten by the other.
        Dim Shown = RowsOf(J2, "J24-ALT").Select(Function(r) ItemTextShown(J2, r)).ToList()
        Done(J2)
        Assert.Equal({"First filter note", "Second filter note"}, Shown)
    End Sub

    ''' <summary>A new rebuild of this part, saved in the part window; then the rebuild's job card, opened
    ''' from the part's Allocations tab. With its Labour line removed, the part stands under no service line.</summary>
    Private Shared Function RebuildJobCardOf(PartID As Integer, RebuildNumber As String) As JobCardForm
        ' NewFromList gives the new part's detail window and the list it came from. The list is
        ' closed once the fields are filled.
        Dim N = NewFromList(Of PartDetailsForm)("Parts")
        Dim F = N.Details
        Ui(Sub()
               F.PartType.Text = "Rebuild"
               F.Part.Text = RebuildNumber & " rebuilt pump"
               F.PartNumber.Text = RebuildNumber
               N.List.Close()
           End Sub)
        ' PickIn uses the select-account button to pick item 9 in the window it opens.
        PickIn(F.SelectAccountBut, 9)
        PickIn(F.AddPartBut, PartID)
        ' No labour is charged for it: the user removes its Labour line.
        Ui(Sub()
               ' Row 0 of the rebuild grid is the Labour line. Removing it leaves the part with no
               ' service line above it.
               F.RebuildGrid.SetCurRow(0)
               F.RemoveBut.PerformClick()
               F.OKBut.PerformClick()
           End Sub)
        ' The part is opened again after OK so the Allocations tab lists the rebuild.
        Dim P = PartsTests.OpenPart(PartID)
        Ui(Sub() P.PartTab.SelectedTab = P.AllocationsTab)
        ' Double-clicking row 0, column 1 of the allocations opens the rebuild's job card.
        DoubleClickCell(P.AllocGrid, 0, 1)
        Ui(Sub() P.Close())
        ' The part window is closed, so the last opened job card is the one from the double-click.
        Dim J = Opened(Of JobCardForm)()
        Assert.True(J IsNot Nothing, SeenText())
        Return J
    End Function

    <Fact>
    Public Sub PartWithoutItsServiceLineCannotBeMadeFixedPrice()
        Dim PID = NewPart("J24-FPSEAL", Qty:=3, Cost:=10, Price:=25, Part:="J24-FPSEAL seal", Units:="")
        Dim J = RebuildJobCardOf(PID, "J24-FPRB")
        ' Single throws unless the part stands on exactly one row.
        Dim R = RowsOf(J, "J24-FPSEAL").Single()
        ' FP on the part: with no service line above it, it stays unticked.
        ClickCell(J.JobGrid, R, Ui(Function() J.JobGrid.Cols("^FP").Index))
        ' The value is read back from the grid after the click.
        Dim Ticked = Ui(Function() GetBoolean(J.JobGrid.CellValues(R, "^FP")))
        Done(J)
        Assert.False(Ticked)
    End Sub

    <Fact>
    Public Sub PastedPartWithoutItsServiceLineIsOnTheJob()
        Dim PID = NewPart("J24-PSEAL", Qty:=3, Cost:=10, Price:=25, Part:="J24-PSEAL seal", Units:="")
        ' The rebuild's card is copied and pasted into a new estimate (empty, so it takes the whole copy).
        Dim A = RebuildJobCardOf(PID, "J24-PRB")
        ' The copy is taken before the card is closed.
        Ui(Sub() A.CopyBut.PerformClick())
        Done(A)
        Dim CID = NewClient("J24 Pasted Co", "FirstName", "Pat")
        Dim E = NewJobCard("Create estimate", CID, NewVehicle(CID, "J24PASTE"))
        ' The paste goes into an empty estimate, so it takes the whole copy.
        Ui(Sub() E.PasteBut.PerformClick())
        Dim Lines = Items(E)
        ' Row 0 is the only row, the part, and its FP stays unticked after the paste.
        Dim Ticked = Ui(Function() GetBoolean(E.JobGrid.CellValues(0, "^FP")))
        Done(E)
        ' The seal is the only line on the estimate, with no service line above it.
        Assert.Equal("J24-PSEAL", Lines)
        Assert.False(Ticked)
    End Sub
End Class
