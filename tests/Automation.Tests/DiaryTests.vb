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

    Private Function Diary() As DiaryForm
        Ui(Sub() MainOption("Diary"))
        Return Opened(Of DiaryForm)()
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

    <Fact>
    Public Sub NewBookingFromTheDiaryShowsInTheDiaryAndReopensWithItsServices()
        Dim vid As Integer
        Dim cid = NewClientVehicle("Bookable", "BK23", vid)
        Execute("INSERT INTO Services (Service, EstHours) VALUES ('Diary test service', 1.5)")
        Dim sid = CInt(Scalar("SELECT MAX(ServiceID) FROM Services"))
        Dim D = Diary()
        Ui(Sub() D.BookingBut.PerformClick())
        Dim B = Opened(Of BookingDetailsForm)()
        Assert.True(B IsNot Nothing, String.Join(vbLf, Seen))
        Pick(B.ChooseClientBut, cid)
        Pick(B.ChooseVehicleBut, vid)
        Pick(B.AddServiceBut, sid, True)
        Ui(Sub() B.OKBut.PerformClick())
        Dim jid = CInt(Scalar("SELECT MAX(JobID) FROM Jobs WHERE VehicleID = @p0 AND JobType = 'Booking'", vid))
        Assert.Equal(sid, CInt(Scalar("SELECT ServiceID FROM JobItems WHERE JobID = @p0", jid)))
        Assert.Contains(jid, GridIDs(D.JobGrid))
        Ui(Sub() B.Close())
        Dim r = GridIDs(D.JobGrid).IndexOf(jid)
        DoubleClickCell(D.JobGrid, r, JobGridCol_Service)
        Dim B2 = Opened(Of BookingDetailsForm)()
        Assert.Equal(jid, Ui(Function() GetInteger(B2.JobID.Text)))
        Assert.Equal(sid, Ui(Function() GetInteger(B2.ServiceGrid.CellValues(0, 0))))
        Ui(Sub() B2.Close())
    End Sub
End Class
