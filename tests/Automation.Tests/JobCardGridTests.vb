Imports Automation.Tests.JobCardTests

''' <summary>The job card's item grid (shared/JOBS.md §5) after several services are picked at once.</summary>
<Collection("Program")>
Public Class JobCardGridTests

    <Fact>
    Public Sub ServicesPickedTogetherAreEditedAndGetPartsOnTheirOwnLines()
        Dim CID = NewClient("J42 Grid Co", "FirstName", "Pat")
        Dim Align = NewService("J42ALIGN", 0)
        Dim Log = NewService("J42LOG15", 0)
        Dim Lab = CInt(Scalar("SELECT ServiceID FROM Services WHERE Code = 'LAB'"))
        Dim Oil = NewPart("J42-OIL", Qty:=5, Cost:=8, Price:=12, Part:="J42 oil", Units:="")
        Dim Wiper = NewPart("J42-WIPER", Qty:=5, Cost:=8, Price:=15, Part:="J42 wiper", Units:="")
        ' Linking the oil part to the LOG15 service makes picking that service bring the oil in on
        ' a line of its own.
        Execute("INSERT INTO ServiceParts (ServiceID, PartID, Quantity) VALUES (@p0, @p1, 1)", Log, Oil)
        Dim J = NewJobCard("Charge invoice", CID)
        PickIn(J.ServiceBut, Align, Log, Lab)
        Dim G = J.JobGrid
        ' Each row is found by its item at the moment it is needed, because lines move as parts
        ' are added.
        Dim RowOf = Function(Item As String) Ui(Function() Enumerable.Range(0, G.Rows.Count).First(Function(r) CStr(G.CellValues(r, "Item")) = Item))
        Dim Qty = Ui(Function() G.Cols("Quantity").Index), Rate = Ui(Function() G.Cols("Rate").Index)
        TypeInCell(G, RowOf("J42ALIGN"), Qty, "2")
        TypeInCell(G, RowOf("J42LOG15"), Rate, "70")
        TypeInCell(G, RowOf("LAB"), Qty, "1.5")
        ' The user selects the LOG15 line and adds a part to it.
        ClickCell(G, RowOf("J42LOG15"), Ui(Function() G.Cols("Description").Index))
        PickIn(J.PartBut, Wiper)
        Dim Lines = Ui(Function() String.Join(",", Enumerable.Range(0, G.Rows.Count).Select(Function(r) G.CellValues(r, "Item") & ":" & GetDouble(G.CellValues(r, "Quantity")) & ":" & GetDouble(G.CellValues(r, "Rate")))))
        Ui(Sub() J.SaveBut.PerformClick())
        Dim JID = Ui(Function() CInt(J.JobID.Text))
        Done(J)

        ' CHARGE leads, the oil follows LOG15, then comes the wiper added while LOG15 was
        ' selected, and LAB stays last; each line reads item:quantity:rate, giving ALIGN at 2,
        ' LOG15 at the typed 70 and LAB at 1.5 of its 50 rate.
        Const Expected = "CHARGE:1:0,J42ALIGN:2:0,J42LOG15:1:70,J42-OIL:1:12,J42-WIPER:1:15,LAB:1.5:50"
        Assert.Equal(Expected, Lines)
        ' The saved lines, in Sequence order and printed the same way, must equal what the grid
        ' showed.
        Assert.Equal(Expected, CStr(Scalar("SELECT GROUP_CONCAT(CONCAT_WS(':', IF(JobItems.PartID > 0, PartNumber, Code), Qty, UnitPrice + 0E0) ORDER BY Sequence) FROM (JobItems INNER JOIN Services ON JobItems.ServiceID = Services.ServiceID) LEFT JOIN Parts ON JobItems.PartID = Parts.PartID WHERE JobID = @p0", JID)))
        ' Exactly one row ties the wiper to the LOG15 service, so the part sits on the line that
        ' was selected when it was added.
        Assert.Equal(1L, CLng(Scalar("SELECT COUNT(*) FROM JobItems WHERE JobID = @p0 AND ServiceID = @p1 AND PartID = @p2", JID, Log, Wiper)))
    End Sub

End Class
