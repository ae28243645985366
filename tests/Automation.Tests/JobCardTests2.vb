Imports System.IO
Imports Automation.Tests.JobCardTests

''' <summary>Job cards, estimates and invoicing (shared/JOBS.md §5): the job card's other buttons.</summary>
<Collection("Program")>
Public Class JobCardTests2

    ''' <summary>A cash sale of this part, closed; its job number.</summary>
    Private Shared Function ClosedCashSale(PartID As Integer) As Integer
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
        Dim A = Opened(Of AdjustmentForm)()
        Assert.True(A IsNot Nothing, String.Join(vbLf, Seen))
        Ui(Sub()
               A.Who.Text = "Jobs Tester"
               A.Why.Text = Why
               A.OKBut.PerformClick()
           End Sub)
    End Sub

    <Fact>
    Public Sub ClosedJobIsReopenedThenDeleted()
        Dim PID = NewPart("J24-REOPEN", 40, 3)
        Dim JID = ClosedCashSale(PID)
        Assert.Equal(2.0, CDbl(Scalar("SELECT Quantity FROM Parts WHERE PartID = @p0", PID)))

        Ui(Sub() DoJobCard(JID))
        Dim J = Opened(Of JobCardForm)()
        Answer(Click("Yes"))
        Ui(Sub() J.ReopenJobBut.PerformClick())
        LogAdjustment("Wrong part")
        ' Open again: the stock goes back to allocated.
        Assert.Equal(0, CInt(Scalar("SELECT ClosedDate FROM Jobs WHERE JobID = @p0", JID)))
        Assert.Equal("3|1", CStr(Scalar("SELECT CONCAT_WS('|', Quantity, Allocated) FROM Parts WHERE PartID = @p0", PID)))
        Assert.Equal("Re-opening|Wrong part", CStr(Scalar("SELECT CONCAT_WS('|', AdjType, Why) FROM Adjustments WHERE JobID = @p0", JID)))
        Done(J)

        Answer(Click("Yes"))
        Ui(Sub() DoDeleteJob(JID))
        LogAdjustment("Sold in error")
        Assert.Equal("Deletion|Sold in error", CStr(Scalar("SELECT CONCAT_WS('|', AdjType, Why) FROM Adjustments WHERE JobID = @p0 AND AdjType = 'Deletion'", JID)))
        ' The job, its lines and its ledger postings are gone.
        Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM Jobs WHERE JobID = @p0", JID)))
        Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM JobItems WHERE JobID = @p0", JID)))
        Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM Transactions WHERE TransLinkID = @p0", JID)))
    End Sub
End Class
