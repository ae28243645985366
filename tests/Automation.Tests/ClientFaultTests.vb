''' <summary>A head office's Parent box, and a job charged from its close window to another client.</summary>
<Collection("Program")>
Public Class ClientFaultTests

    ''' <summary>The job IDs that the client window's history lists under "Jobs - all"; the window is closed.</summary>
    Private Shared Function HistoryJobs(ClientID As Integer, Name As String) As List(Of Integer)
        ' Opens the client from the list by ID and name, then shows the history tab filtered to
        ' all jobs.
        Dim F = OpenFromList(Of ClientDetailsForm)("Clients", ClientID, Name)
        Ui(Sub()
               F.ClientTab.SelectedTab = F.HistoryTab
               F.ShowBox.Text = "Jobs - all"
           End Sub)
        ' Column 0 of each history row holds the job ID. The rows are read on the UI thread before
        ' the window is closed.
        Dim IDs = Ui(Function() Enumerable.Range(0, F.HistGrid.Rows.Count).Select(Function(r) CInt(F.HistGrid.CellValues(r, 0))).ToList())
        JobCardTests.Done(F)
        Return IDs
    End Function

    <Fact>
    Public Sub AHeadOfficeWithABranchCannotBeGivenAParentWhileAClientWithoutBranchesCan()
        Dim Head = NewClient("Head53 Office")
        ' The extra field pair makes Branch53 a branch of Head through SubOfID.
        NewClient("Branch53 Office", "SubOfID", Head)
        Dim Lone = NewClient("Lone53 Office")

        Dim H = OpenFromList(Of ClientDetailsForm)("Clients", Head, "Head53")
        Assert.Equal(Head.ToString, Ui(Function() H.ClientID.Text))
        ' A head office that has a branch gets a disabled Parent combo.
        Assert.False(Ui(Function() H.SubCombo.Enabled))
        JobCardTests.Done(H)

        Dim L = OpenFromList(Of ClientDetailsForm)("Clients", Lone, "Lone53")
        Assert.True(Ui(Function() L.SubCombo.Enabled))
        Ui(Sub()
               ' Selects the head office by its number value, and OK stores it as Lone's SubOfID.
               FindComboNumberValue(L.SubCombo, Head)
               L.OKBut.PerformClick()
           End Sub)
        Assert.Equal(Head, CInt(Scalar("SELECT SubOfID FROM Clients WHERE ClientID = @p0", Lone)))
    End Sub

    <Fact>
    Public Sub AJobChargedFromItsCloseWindowToAnotherClientIsInBothClientsHistories()
        Dim First = NewClient("First53 Charged", "FirstName", "Fay")
        Dim Other = NewClient("Other53 Charged", "FirstName", "Oli")
        Dim PID = NewPart("J53-CHARGE", Qty:=3, Cost:=8, Price:=40, Part:="J53-CHARGE filter", Units:="")
        Dim J = JobCardTests.NewJobCard("Charge invoice", First)
        PickIn(J.PartBut, PID)
        Ui(Sub() J.CloseJobBut.PerformClick())
        Dim C = Opened(Of JobCloseForm)()
        Dim JID = Ui(Function() CInt(C.JobID.Text))
        ' "..." beside Charge to, the other client, Yes.
        Answer(Click("Yes"))
        ' PickIn chooses Other through the Charge to chooser.
        PickIn(C.ChooseClientBut, Other)
        ' Changing the client reopens the close window. The result is a new JobCloseForm instance
        ' that must carry the same job ID.
        Dim C2 = Opened(Of JobCloseForm)()
        Assert.NotSame(C, C2)
        Assert.Equal(JID.ToString, Ui(Function() C2.JobID.Text))
        Ui(Sub() C2.OKBut.PerformClick())
        JobCardTests.Done(J)

        ' CONCAT_WS gives ClientID then OrigClientID. A job charged from client 11 to client 12
        ' reads "12|11". ClosedDate > 0 also requires that the job is closed.
        Assert.Equal(Other & "|" & First, CStr(Scalar("SELECT CONCAT_WS('|', ClientID, OrigClientID) FROM Jobs WHERE JobID = @p0 AND ClosedDate > 0", JID)))
        ' The job must be listed in the histories of both the new client and the original client.
        Assert.Contains(JID, HistoryJobs(Other, "Other53"))
        Assert.Contains(JID, HistoryJobs(First, "First53"))
    End Sub
End Class
