Imports TenTec.Windows.iGridLib

<Collection("Program")>
Public Class DiaryTests
    Private Function NewClientVehicle(Name As String, Rego As String, ByRef VehicleID As Integer) As Integer
        Execute("INSERT INTO Clients (FirstName, ClientCompany, FullClientCompany) VALUES (@p0, @p1, @p2)", "Di", Name, Name & " Di")
        Dim cid = CInt(Scalar("SELECT MAX(ClientID) FROM Clients"))
        Execute("INSERT INTO Vehicles (ClientID, Registration, Make, Model) VALUES (@p0, @p1, 'Holden', 'Astra')", cid, Rego)
        VehicleID = CInt(Scalar("SELECT MAX(VehicleID) FROM Vehicles"))
        Return cid
    End Function

    ''' <summary>A booking today (times in quarter hours) for a new client and vehicle, with its main line.</summary>
    Private Function NewBooking(Name As String, Rego As String, StartTime As Integer) As Integer
        Dim vid As Integer
        Dim cid = NewClientVehicle(Name, Rego, vid)
        Execute("INSERT INTO Jobs (ClientID, VehicleID, JobType, StartDate, EndDate, StartTime, EndTime) VALUES (@p0, @p1, 'Booking', @p2, @p2, @p3, @p4)", cid, vid, GetMyDateFromDate(Now), StartTime, StartTime + 4)
        Dim jid = CInt(Scalar("SELECT MAX(JobID) FROM Jobs"))
        Execute("INSERT INTO JobItems (JobID, Main) VALUES (@p0, 1)", jid)
        Return jid
    End Function

    Private Function Diary() As DiaryForm
        Ui(Sub() MainOption("Diary"))
        Dim D = Opened(Of DiaryForm)()
        Ui(Sub() D.NowBut.PerformClick())
        Return D
    End Function

    Private Sub Pick(B As Button, id As Integer, Optional Tick As Boolean = False)
        Ui(Sub() B.PerformClick())
        Dim PL = Opened(Of PicklistForm)()
        Ui(Sub()
               PL.HighlightRecord(id, Tick)
               PL.OKBut.PerformClick()
           End Sub)
    End Sub

    Private Function GridIDs(G As iGrid) As List(Of Integer)
        Return Ui(Function() Enumerable.Range(0, G.Rows.Count).Select(Function(r) GetInteger(G.CellValues(r, 0))).ToList())
    End Function

    Private Function SeenText() As String
        Return String.Join(vbLf, Seen)
    End Function

    <Fact>
    Public Sub NewBookingFromTheDiaryShowsInTheDiaryAndReopensWithItsServices()
        Dim vid As Integer
        Dim cid = NewClientVehicle("Bookable", "BK23", vid)
        Execute("INSERT INTO Services (Service, EstHours) VALUES ('Diary test service', 1.5)")
        Dim sid = CInt(Scalar("SELECT MAX(ServiceID) FROM Services"))
        Dim D = Diary()
        Ui(Sub() D.BookingBut.PerformClick())
        Dim B = Opened(Of BookingDetailsForm)()
        Assert.True(B IsNot Nothing, SeenText())
        Pick(B.ChooseClientBut, cid)
        Pick(B.ChooseVehicleBut, vid)
        Pick(B.AddServiceBut, sid, True)
        Ui(Sub() B.OKBut.PerformClick())
        Dim jid = CInt(Scalar("SELECT MAX(JobID) FROM Jobs WHERE VehicleID = @p0 AND JobType = 'Booking'", vid))
        Assert.Equal(sid, CInt(Scalar("SELECT ServiceID FROM JobItems WHERE JobID = @p0", jid)))
        Dim r = GridIDs(D.JobGrid).IndexOf(jid)
        Assert.True(r >= 0)
        DoubleClickCell(D.JobGrid, r, JobGridCol_Service)
        Dim B2 = Opened(Of BookingDetailsForm)()
        Assert.Equal(jid, Ui(Function() GetInteger(B2.JobID.Text)))
        Assert.Equal(sid, Ui(Function() GetInteger(B2.ServiceGrid.CellValues(0, 0))))
        Ui(Sub() B2.Close())
    End Sub

    <Fact>
    Public Sub DiaryViewsShowTheBookingsOfTheDayAndWeekAndTheTechsAndTasks()
        Dim jid = NewBooking("Viewable", "VW23", 36)
        Execute("INSERT INTO Tasks (ItemType, TaskType, TaskTitle, ForID, StartDT) VALUES (3, 1, 'Diary view task', 0, NOW())")
        Dim D = Diary()
        Ui(Sub() MainOption("Jobs"))
        Assert.True(GridIDs(D.JobGrid).Contains(jid), Ui(Function() D.DiaryDate & " " & D.JobView.Checked & D.DayView.Checked & D.WeekView.Checked & " " & Scalar("SELECT CONCAT(StartDate,'/',EndDate) FROM Jobs WHERE JobID=@p0", jid)) & SeenText())
        Ui(Sub() D.WeekView.PerformClick())
        Assert.True(GridIDs(D.JobWeekGrid0).Contains(jid), "week " & Ui(Function() D.WeekView.Checked & D.WeekView.CanSelect & D.JobWeekGrid0.Header.Cells(1, 1).Value & D.JobWeekGrid0.Rows.Count) & String.Join(",", GridIDs(D.JobWeekGrid0)) & "|" & String.Join(",", GridIDs(D.JobWeekGrid1)))
        Ui(Sub() D.DayView.PerformClick())
        Ui(Sub() D.TechView.PerformClick())
        Assert.True(GridIDs(D.TechGrid).Contains(jid), "tech " & String.Join(",", GridIDs(D.TechGrid)))
        Ui(Sub() MainOption("Local tasks"))
        Assert.True(Ui(Function() D.TaskView.Checked))
        Dim Titles = Ui(Function() Enumerable.Range(0, D.TaskGrid.Rows.Count).Select(Function(r) CStr(D.TaskGrid.CellValues(r, 2))).ToList())
        Assert.Contains(Titles, Function(t) t.EndsWith("Diary view task"))
        Ui(Sub() MainOption("Jobs"))
    End Sub

    <Fact>
    Public Sub DraggingABookingInTheDayViewKeepsTheNewOrder()
        Dim First = NewBooking("Aaa drag", "DR231", 40)
        Dim Second = NewBooking("Aab drag", "DR232", 40)
        Dim D = Diary()
        Ui(Sub() MainOption("Jobs"))
        Dim Ids = GridIDs(D.JobGrid)
        Assert.True(Ids.IndexOf(First) < Ids.IndexOf(Second))
        DragCell(D.JobGrid, Ids.IndexOf(Second), Ids.IndexOf(First), JobGridCol_Client)
        Ui(Sub() D.DiaryRefresh())
        Ids = GridIDs(D.JobGrid)
        Assert.True(Ids.IndexOf(Second) < Ids.IndexOf(First), String.Join(",", Ids) & vbLf & SeenText())
    End Sub
End Class
