Imports Automation.Tests.JobCardTests

''' <summary>The job card's lines under the real mouse of the virtual screen (xdotool), and a typed tax amount.</summary>
<Collection("Program")>
Public Class JobCardFaultTests

    ''' <summary>The job card's lines in the grid's order: item and quantity.</summary>
    Private Shared Function Lines(G As TenTec.Windows.iGridLib.iGrid) As String
        ' Each line is written as item:quantity in grid order, and GetDouble prints a whole
        ' quantity as 1 rather than 1.00, so the result reads like CHARGE:1,J52-PAD:3,LAB:1.
        Return Ui(Function() String.Join(",", Enumerable.Range(0, G.Rows.Count).Select(Function(r) G.CellValues(r, "Item") & ":" & GetDouble(G.CellValues(r, "Quantity")))))
    End Function

    ''' <summary>The job's saved lines in their order: item and quantity.</summary>
    Private Shared Function SavedLines(JID As Integer) As String
        ' Lines with a part are named by PartNumber and the rest by the service Code; the LEFT
        ' JOIN keeps lines that have no part, and Qty + 0E0 turns the quantity into a double so it
        ' prints the way Lines prints it.
        Return CStr(Scalar("SELECT GROUP_CONCAT(CONCAT_WS(':', IF(JobItems.PartID > 0, PartNumber, Code), Qty + 0E0) ORDER BY Sequence) FROM (JobItems INNER JOIN Services ON JobItems.ServiceID = Services.ServiceID) LEFT JOIN Parts ON JobItems.PartID = Parts.PartID WHERE JobID = @p0", JID))
    End Function

    <Fact>
    Public Sub MovingTheMouseOverAReopenedJobsLinesLeavesThemInTheirOrder()
        Dim CID = NewClient("J52 Hover Co", "FirstName", "Pat")
        Dim Lab = CInt(Scalar("SELECT ServiceID FROM Services WHERE Code = 'LAB'"))
        Dim Pad = NewPart("J52-PAD", Qty:=5, Cost:=8, Price:=20, Part:="J52 brake pad", Units:="")
        Dim J = NewJobCard("Charge invoice", CID)
        PickIn(J.PartBut, Pad)
        PickIn(J.ServiceBut, Lab)
        Ui(Sub() J.SaveBut.PerformClick())
        Dim JID = Ui(Function() CInt(J.JobID.Text))
        Done(J)
        Dim Saved = SavedLines(JID)
        ' The card's own CHARGE line comes first, followed by the part and the labour in the order
        ' they were picked.
        Assert.Equal("CHARGE:1,J52-PAD:1,LAB:1", Saved)

        OnAFullScreen(
            Sub()
                ' The user opens the job from the open invoices of the Sales list.
                Ui(Sub() MainOption("Sales"))
                Dim S = Opened(Of SalesForm)()
                Ui(Sub()
                       S.TypeCombo.Text = "Open invoices"
                       ' The open-invoice row whose first column holds the job's ID is made
                       ' current before Open is pressed; First throws if the job is not listed.
                       S.SalesGrid.SetCurRow(Enumerable.Range(0, S.SalesGrid.Rows.Count).First(Function(i) CInt(S.SalesGrid.CellValues(i, 0)) = JID))
                       S.OpenBut.PerformClick()
                       S.Close()
                   End Sub)
                J = Opened(Of JobCardForm)()
                Assert.Equal(JID.ToString, Ui(Function() J.JobID.Text))
                Dim G = J.JobGrid
                Assert.Equal(Saved, Lines(G))

                ' The mouse passes over every line, down and up again, with no button pressed.
                Dim Item = Ui(Function() G.Cols("Item").Index), Qty = Ui(Function() G.Cols("Quantity").Index)
                ' The mouse visits rows 0, 1 and 2, goes back up, then jumps to 2; each visit
                ' makes two moves inside the Item cell, the second 20 right and 2 down, so every
                ' row gets motion and not just an entry.
                For Each r In {0, 1, 2, 1, 0, 2}
                    Dim P = CellPoint(G, r, Item)
                    XDo($"mousemove {P.X} {P.Y}", $"mousemove {P.X + 20} {P.Y + 2}")
                Next
                Assert.Equal(Saved, Lines(G))

                ' The part's quantity, clicked and typed, goes on the part's line.
                TypeWithMouse(G, Ui(Function() Enumerable.Range(0, G.Rows.Count).First(Function(r) CStr(G.CellValues(r, "Item")) = "J52-PAD")), Qty, "3")
                Assert.Equal("CHARGE:1,J52-PAD:3,LAB:1", Lines(G))
                Ui(Sub() J.SaveBut.PerformClick())
                Done(J)
            End Sub)
        ' After saving and closing, the stored lines must match what the grid showed.
        Assert.Equal("CHARGE:1,J52-PAD:3,LAB:1", SavedLines(JID))
    End Sub

    <Fact>
    Public Sub TaxAmountTypedIntoALineIsStoredAndTotalled()
        Dim CID = NewClient("J52 Tax Co", "FirstName", "Pat")
        Dim Rotor = NewPart("J52-ROTOR", Qty:=5, Cost:=20, Price:=50, Part:="J52 rotor", Units:="")
        ' JID is declared outside the lambda so the stored figures can be checked after the
        ' full-screen run ends.
        Dim JID As Integer
        OnAFullScreen(
            Sub()
                Dim J = NewJobCard("Charge invoice", CID)
                PickIn(J.PartBut, Rotor)
                Dim G = J.JobGrid
                Dim R = Ui(Function() Enumerable.Range(0, G.Rows.Count).First(Function(x) CStr(G.CellValues(x, "Item")) = "J52-ROTOR"))
                ' The default tax is 5, a tenth of the 50 price.
                Assert.Equal(5D, Ui(Function() GetCurrency(G.CellValues(R, "Tax amt"))))
                TypeWithMouse(G, R, Ui(Function() G.Cols("Tax amt").Index), "6")
                Assert.Equal(6D, Ui(Function() GetCurrency(G.CellValues(R, "Tax amt"))))
                ' The typed 6 replaces the computed tax, and the job total follows it: 50 + 6 =
                ' 56.
                Assert.Equal(56D, Ui(Function() GetCurrency(J.JobTotalInc.Text)))
                Ui(Sub() J.SaveBut.PerformClick())
                JID = Ui(Function() CInt(J.JobID.Text))
                Done(J)
            End Sub)
        ' Both the line and the job store 50, 6 and 56, so the typed tax is kept on save and not
        ' computed again.
        Assert.Equal("50.00|6.00|56.00", CStr(Scalar("SELECT CONCAT_WS('|', TotalEx, TaxAmt, TotalInc) FROM JobItems WHERE JobID = @p0 AND PartID = @p1", JID, Rotor)))
        Assert.Equal("50.00|6.00|56.00", CStr(Scalar("SELECT CONCAT_WS('|', JobTotalEx, JobTaxAmt, JobTotalInc) FROM Jobs WHERE JobID = @p0", JID)))
    End Sub

End Class
