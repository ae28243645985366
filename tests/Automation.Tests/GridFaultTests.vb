''' <summary>Slips of the grids seen from the mouse and keyboard.</summary>
<Collection("Program")>
Public Class GridFaultTests

    <Fact>
    Public Sub ClickingTheTickOfABuyInLineUnlinksItFromTheJobAndLinksItAgain()
        Dim SupID = NewSupplier("G52 Parts Supply")
        Dim PID = NewPart("G52-BUY", "Buy-In", Cost:=50, Price:=80, Part:="G52 mirror", Units:="")
        Dim CID = NewClient("G52 Linked Co", "FirstName", "Pat")
        Dim J = JobCardTests.NewJobCard("Charge invoice", CID)
        PickIn(J.BuyInBut, SupID)
        Dim B = Opened(Of POForm)()
        Assert.True(B IsNot Nothing, Why())
        PickIn(B.AddBuyInBut, PID)
        Dim JID = Ui(Function() CInt(J.JobID.Text))
        Dim G = B.POGrid
        Dim R = Ui(Function() Enumerable.Range(0, G.Rows.Count).First(Function(x) GetInteger(G.CellValues(x, "_PartID")) = PID))
        Dim Tick = Ui(Function() G.Cols("^").Index)
        Dim Link = Function() Ui(Function() GetBoolean(G.CellValues(R, "^")) & ":" & GetInteger(G.CellValues(R, "_JobID")) & ":" & GetInteger(G.CellValues(R, "Job")))
        Assert.Equal("True:" & JID & ":" & JID, Link())
        ClickCell(G, R, Tick)
        Assert.Equal("False:0:0", Link())
        ClickCell(G, R, Tick)
        Assert.Equal("True:" & JID & ":" & JID, Link())
        ClickCell(G, R, Tick)
        Ui(Sub()
               B.PORef.Text = "G52-INV-1"
               B.OKBut.PerformClick()
           End Sub)
        JobCardTests.Done(J)
        Assert.Equal(0, CInt(Scalar("SELECT POItems.JobID FROM POItems INNER JOIN POs ON POItems.POID = POs.POID WHERE PORef = 'G52-INV-1' AND PartID = @p0", PID)))
    End Sub

    ''' <summary>
    ''' Under start.sh's window manager the main window fills the screen and is the active window, to
    ''' which the program's SendKeys go; the virtual screen of the tests has none, so this test does both.
    ''' </summary>
    <Fact>
    Public Sub DownFromAnEditedQuantityOpensTheNextOneHoldingItsValue()
        Dim CID = NewClient("G52 Keys Co", "FirstName", "Pat")
        Dim J = JobCardTests.NewJobCard("Create estimate", CID, NewVehicle(CID, "G52KEY"))
        PickIn(J.ServiceBut, JobCardTests.NewService("G52ONE", 10), JobCardTests.NewService("G52TWO", 20))
        Dim G = J.JobGrid
        OnAFullScreen(
            Sub()
                Ui(Sub() J.WindowState = FormWindowState.Maximized)
                Assert.Equal("G52ONE,G52TWO", Ui(Function() String.Join(",", Enumerable.Range(0, G.Rows.Count).Select(Function(x) G.CellValues(x, "Item")))))
                Dim P = CellPoint(G, 0, Ui(Function() G.Cols("Quantity").Index))
                ' The first click opens the first line's Quantity editor, the second lands on it; Down
                ' commits it and opens the next line's.
                XDo("windowfocus " & Ui(Function() GetMainFormRef().Handle.ToInt64()), $"mousemove {P.X} {P.Y} click --repeat 2 --delay 80 1", "type 3", "key Down", "type 2", "key Return")
            End Sub)
        Ui(Sub() J.SaveBut.PerformClick())
        Dim JID = Ui(Function() CInt(J.JobID.Text))
        JobCardTests.Done(J)
        Assert.Equal("G52ONE:3,G52TWO:2", CStr(Scalar("SELECT GROUP_CONCAT(Code, ':', Qty + 0E0 ORDER BY Sequence) FROM JobItems INNER JOIN Services ON JobItems.ServiceID = Services.ServiceID WHERE JobID = @p0", JID)))
    End Sub

End Class
