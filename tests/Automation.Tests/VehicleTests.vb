''' <summary>
''' Drives the vehicle details window and the windows around it with the clicks a user makes, then
''' checks the database rows, grid texts and messages in Seen. The private helpers build the
''' fixtures: a client with its own Holden Astra plus any extra columns, a closed invoice job for
''' that vehicle's owner, and the vehicle window reached by searching the vehicles list for its
''' registration. Each test has its own registration (JOB22A to JOB22L) and texts, which keeps its
''' queries to its own rows in the shared Program collection. Tests close the forms they open once
''' their checks are done.
''' </summary>
<Collection("Program")>
Public Class VehicleTests
    ''' <summary>A client and a vehicle of its own, with these other columns and values; returns the vehicle's ID.</summary>
    Private Function OwnedVehicle(Rego As String, ParamArray More() As Object) As Integer
        ' The fixed Make/Model pairs come first and the caller's pairs are appended. For example,
        ' OwnedVehicle("JOB22F", "Odometer", 1000) passes Make, Holden, Model, Astra, Odometer,
        ' 1000 for a client named "Owner of JOB22F".
        Return NewVehicle(NewClient("Owner of " & Rego, "Mobile", "0400 000 222"), Rego, New Object() {"Make", "Holden", "Model", "Astra"}.Concat(More).ToArray())
    End Function

    Private Function ClientOf(VID As Integer) As Integer
        ' Reads the owner from the vehicle row, so jobs are filed under the client that
        ' OwnedVehicle created.
        Return CInt(Scalar("SELECT ClientID FROM Vehicles WHERE VehicleID = @p0", VID))
    End Function

    ''' <summary>A closed job of the vehicle (with its main item, as the history lists it); returns its ID.</summary>
    Private Function NewJob(VID As Integer, Total As Decimal, Paid As Decimal) As Integer
        ' The job is closed today as an Invoice. Total and Paid are set separately, so a test can
        ' make the job fully paid (100, 100) or still owing (100, 40).
        Execute("INSERT INTO Jobs (ClientID, VehicleID, ClosedDate, JobType, JobTotalInc, Paid) VALUES (@p0, @p1, @p2, 'Invoice', @p3, @p4)", ClientOf(VID), VID, GetMyDateFromDate(Date.Today), Total, Paid)
        ' The job just inserted has the highest JobID for this vehicle, so MAX finds it.
        Dim JobID = CInt(Scalar("SELECT MAX(JobID) FROM Jobs WHERE VehicleID = @p0", VID))
        Execute("INSERT INTO JobItems (JobID, Main) VALUES (@p0, 1)", JobID)
        Return JobID
    End Function

    ''' <summary>Opens the vehicle from the vehicles list as its user does: search, choose, Edit.</summary>
    Private Function OpenVehicle(VID As Integer) As VehicleDetailsForm
        ' The search uses the registration read back from the database, which is the text a user
        ' would type.
        Dim F = OpenFromList(Of VehicleDetailsForm)("Vehicles", VID, CStr(Scalar("SELECT Registration FROM Vehicles WHERE VehicleID = @p0", VID)))
        ' Checks that the window is open on the wanted vehicle and not on another match of the
        ' search.
        Assert.Equal(VID.ToString, Ui(Function() F.VehicleID.Text))
        Return F
    End Function

    <Fact>
    Public Sub AVehicleAddedFromTheClientsVehiclesShowsInTheirList()
        ' Starts from the clients list, so the vehicles list that VehiclesBut opens belongs to
        ' this client and a new vehicle takes the client's ID.
        Dim CID = NewClient("Carrow22")
        Ui(Sub() MainOption("Clients"))
        Dim Clients = Opened(Of PicklistForm)()
        Ui(Sub()
               Clients.SearchText.Text = "Carrow22"
               Clients.HighlightRecord(CID, False)
               Clients.VehiclesBut.PerformClick()
           End Sub)
        Dim Vehicles = Opened(Of PicklistForm)()
        Assert.Equal(PickMode.PM_Vehicles, Vehicles.Mode)
        Ui(Sub() Vehicles.NewBut.PerformClick())
        Dim F = Opened(Of VehicleDetailsForm)()
        ' The new vehicle window comes prefilled with the client chosen in the list.
        Assert.Equal(CID.ToString, Ui(Function() F.ClientID.Text))
        Ui(Sub()
               F.Registration.Text = "job22a"
               F.Make.Text = "Mazda"
               F.Model.Text = "BT-50"
               F.Odometer.Text = "12345"
               F.OKBut.PerformClick()
           End Sub)
        ' The registration was typed in lower case, so matching JOB22A also checks that it was
        ' upper-cased on save.
        Dim VID = CInt(Scalar("SELECT VehicleID FROM Vehicles WHERE Registration = 'JOB22A' AND ClientID = @p0 AND Make = 'Mazda' AND Odometer = 12345", CID))
        Assert.False(Ui(Function() F.Visible))
        ' Reads column 0 of each row of the vehicles list as an ID, so this holds only if the list
        ' was refreshed after OK.
        Assert.Contains(VID, Ui(Function() Enumerable.Range(0, Vehicles.TheGrid.Rows.Count).Select(Function(r) CInt(Vehicles.TheGrid.CellValues(r, 0))).ToList()))
        Ui(Sub()
               Vehicles.Close()
               Clients.Close()
           End Sub)
    End Sub

    <Fact>
    Public Sub AVehicleWithoutARegistrationIsRefused()
        Dim VID = OwnedVehicle("JOB22B")
        Dim F = OpenVehicle(VID)
        Ui(Sub()
               ' An empty registration must stop the save: the refusal is the last message shown
               ' and the stored registration stays JOB22B.
               F.Registration.Text = ""
               F.OKBut.PerformClick()
           End Sub)
        Assert.Contains("You must enter a registration for this vehicle.", Seen.Last())
        Assert.Equal("JOB22B", Scalar("SELECT Registration FROM Vehicles WHERE VehicleID = @p0", VID))
        Ui(Sub() F.Close())
    End Sub

    <Fact>
    Public Sub ACommentAddedToAVehicleShowsInItsComments()
        Dim VID = OwnedVehicle("JOB22C")
        Dim F = OpenVehicle(VID)
        Ui(Sub()
               ' The Add comment button sits on the comments tab, so that tab is selected first.
               F.VehicleTab.SelectedTab = F.CommentsTab
               F.AddCommentBut.PerformClick()
           End Sub)
        Dim C = Opened(Of CommentForm)()
        Ui(Sub()
               C.Comment.Text = "Rattle in the dash, jobs22"
               C.OKBut.PerformClick()
           End Sub)
        ' The comment is linked to the vehicle through LinkType and LinkID, and the vehicle's
        ' HaveComments flag is set to 1.
        Assert.Equal(1L, CLng(Scalar("SELECT COUNT(*) FROM Comments WHERE LinkType = 'Vehicle' AND LinkID = @p0 AND Comment = 'Rattle in the dash, jobs22'", VID)))
        Assert.Equal(1, CInt(Scalar("SELECT HaveComments FROM Vehicles WHERE VehicleID = @p0", VID)))
        ' Grid rows are compared as pipe-joined cell texts, with the entry's type in the cell
        ' before the comment text.
        Assert.Contains(GridTexts(F.CommentGrid), Function(t) t.Contains("Comment|Rattle in the dash, jobs22"))
        Ui(Sub() F.Close())
    End Sub

    <Fact>
    Public Sub HistoryIsTransferredToTheClientPickedFromTheList()
        Dim VID = OwnedVehicle("JOB22D")
        ' The job is fully paid (100 of 100), so the transfer may go ahead; the next test shows
        ' that a job still owing blocks it.
        Dim JobID = NewJob(VID, 100, 100)
        Dim NewCID = NewClient("Newowner22")
        Dim F = OpenVehicle(VID)
        Ui(Sub() F.TransHistBut.PerformClick())
        Dim H = Opened(Of HistTransForm)()
        Ui(Sub() H.SelectClientBut.PerformClick())
        ' Filters the client picklist opened by SelectClientBut before picking, so the new
        ' client's row is in the list.
        Ui(Sub() Opened(Of PicklistForm)().SearchText.Text = "Newowner22")
        Pick(NewCID)
        Assert.Equal(NewCID.ToString, Ui(Function() H.ClientID.Text))
        ' Yes is queued for the confirmation before the click that raises it.
        Answer(Click("Yes"))
        Ui(Sub() H.OKBut.PerformClick())
        Assert.Contains(Seen, Function(m) m.Contains("History transferred."))
        Assert.Equal(NewCID, CInt(Scalar("SELECT ClientID FROM Jobs WHERE JobID = @p0", JobID)))
        Ui(Sub() F.Close())
    End Sub

    <Fact>
    Public Sub HistoryWithAnUnpaidJobIsNotTransferred()
        Dim VID = OwnedVehicle("JOB22E")
        ' Paid 40 of 100 leaves 60 owing, so the refusal lists this job's ID after its heading and
        ' the transfer window never opens.
        Dim JobID = NewJob(VID, 100, 40)
        Dim F = OpenVehicle(VID)
        Ui(Sub() F.TransHistBut.PerformClick())
        Assert.Contains("still have outstanding amounts:" & vbCrLf & vbCrLf & JobID & vbCrLf, Seen.Last())
        Assert.Null(Opened(Of HistTransForm)())
        Ui(Sub() F.Close())
    End Sub

    <Fact>
    Public Sub OdometerEnteredOnAJobCardUpdatesTheVehicle()
        ' The vehicle and its job both start at 1000, so a change to 2222 shows in each place.
        Dim VID = OwnedVehicle("JOB22F", "Odometer", 1000)
        ' Unlike NewJob, this insert leaves ClosedDate unset.
        Execute("INSERT INTO Jobs (ClientID, VehicleID, JobType, VehicleOdo) VALUES (@p0, @p1, 'Invoice', 1000)", ClientOf(VID), VID)
        Dim JobID = CInt(Scalar("SELECT MAX(JobID) FROM Jobs WHERE VehicleID = @p0", VID))
        Dim F = OpenVehicle(VID)
        Ui(Sub() DoJobCard(JobID))
        Dim J = Opened(Of JobCardForm)()
        ' Fills the odometer input box that the double-click raises with 2222.
        Answer(Function(M)
                   CType(M, MyInputForm).TheInputBox.Text = "2222"
                   Return False
               End Function)
        DoubleClick(J.VehicleSecondLine)
        ' The new reading must reach the vehicle row, the job row and the vehicle window that is
        ' still open.
        Assert.Equal(2222, CInt(Scalar("SELECT Odometer FROM Vehicles WHERE VehicleID = @p0", VID)))
        Assert.Equal(2222, CInt(Scalar("SELECT VehicleOdo FROM Jobs WHERE JobID = @p0", JobID)))
        Assert.Equal("2222", Ui(Function() F.Odometer.Text))
        Ui(Sub()
               J.Close()
               F.Close()
           End Sub)
    End Sub

    <Fact>
    Public Sub AnRSAIssuedForAVehiclePrintsItsCertificate()
        ' RSA dates are stored as yyyymmdd integers, so 20260305 must show as 05/03/26. The issue
        ' window takes the From and To dates, not the first date.
        Dim VID = OwnedVehicle("JOB22G", "RSANumber", "RSA22", "RSAFirstDate", 20250305, "RSAFromDate", 20260305, "RSAToDate", 20270305)
        NewJob(VID, 50, 50)
        Dim F = OpenVehicle(VID)
        Ui(Sub()
               F.VehicleTab.SelectedTab = F.ServicingTab
               F.RSABut.PerformClick()
           End Sub)
        Dim R = Opened(Of RSAIssueForm)()
        Assert.Equal({"RSA22", "05/03/26", "05/03/27"}, Ui(Function() {R.RSANumber.Text, R.RSAFromDate.Text, R.RSAToDate.Text}))
        ' Only messages after this count are checked, so an earlier printing error does not fail
        ' this test.
        Dim Before = Seen.Count
        Ui(Sub() R.OKBut.PerformClick())
        Pump()
        Assert.False(Ui(Function() R.Visible))
        ' The certificate goes to the printer (its print dialog is accepted), with no error.
        Assert.DoesNotContain(Seen.Skip(Before), Function(s) s.Contains("while printing report"))
        Ui(Sub() F.Close())
    End Sub

    <Fact>
    Public Sub RSAIsRefusedForAVehicleWithoutRSADetails()
        ' No RSA columns are set, so the RSA button refuses with a message and opens no issue
        ' window.
        Dim VID = OwnedVehicle("JOB22H")
        Dim F = OpenVehicle(VID)
        Ui(Sub()
               F.VehicleTab.SelectedTab = F.ServicingTab
               F.RSABut.PerformClick()
           End Sub)
        Assert.Contains("Invalid RSA details.", Seen.Last())
        Assert.Null(Opened(Of RSAIssueForm)())
        Ui(Sub() F.Close())
    End Sub

    <Fact>
    Public Sub ADriverSMSReachesTheGatewayAndIsLogged()
        ' The driver contact is stored with spaces; the SMS window must show it as 0412222022,
        ' with the spaces dropped.
        Dim VID = OwnedVehicle("JOB22I", "Driver", "Sam Driver", "DriverContact", "0412 222 022")
        ' SMS is switched on for this test only; Finally switches it off even when an assertion
        ' fails.
        SetSiteSettings("SMS", True)
        Try
            Dim F = OpenVehicle(VID)
            Ui(Sub()
                   F.VehicleTab.SelectedTab = F.DriverTab
                   F.CreateDriverSMSBut.PerformClick()
               End Sub)
            Dim S = Opened(Of SendSMSForm)()
            Assert.Equal("0412222022", Ui(Function() S.Number.Text))
            ' The GUID makes the text unique, so exactly one log row and one stub file can match
            ' it.
            Dim Text = "Your car is ready, jobs22 " & Guid.NewGuid().ToString("N")
            Ui(Sub()
                   S.Message.Text = Text
                   S.OKBut.PerformClick()
               End Sub)
            Assert.Equal(1L, CLng(Scalar("SELECT COUNT(*) FROM SMSLog WHERE VehicleID = @p0 AND Mobile = '0412222022' AND Message = @p1", VID, Text)))
            ' The message must appear in exactly one file of the stub's sms/sent folder.
            Assert.Single(Found(StubFolder("sms", "sent"), Text))
            Assert.Contains(GridTexts(F.DriverSMSGrid), Function(t) t.EndsWith(Text))
            Ui(Sub() F.Close())
        Finally
            SetSiteSettings("SMS", False)
        End Try
    End Sub

    <Fact>
    Public Sub ADriverWithoutAMobileGetsNoSMS()
        ' The driver has a name but no DriverContact, so there is no number to send to.
        Dim VID = OwnedVehicle("JOB22J", "Driver", "No Phone")
        Dim F = OpenVehicle(VID)
        Ui(Sub()
               F.VehicleTab.SelectedTab = F.DriverTab
               F.CreateDriverSMSBut.PerformClick()
           End Sub)
        Assert.Contains("This driver has no valid mobile number.", Seen.Last())
        Assert.Null(Opened(Of SendSMSForm)())
        Ui(Sub() F.Close())
    End Sub

    <Fact>
    Public Sub AMakeAndModelAddedInTheListIsOfferedForVehicles()
        ' The make and model are added through the Makes/models list and then looked for in a
        ' vehicle window.
        Ui(Sub() MainOption("Makes/models"))
        Dim PL = Opened(Of PicklistForm)()
        Ui(Sub() PL.NewBut.PerformClick())
        Dim M = Opened(Of MMDetailsForm)()
        Ui(Sub()
               M.Make.Text = "Jobsmobile22"
               M.Model.Text = "Twentytwo"
               M.OKBut.PerformClick()
           End Sub)
        Assert.Equal(1L, CLng(Scalar("SELECT COUNT(*) FROM MakeModel WHERE Make = 'Jobsmobile22' AND Model = 'Twentytwo'")))
        Ui(Sub() PL.SearchText.Text = "Jobsmobile22")
        ' After the search, exactly one row must hold the new make.
        Assert.Single(GridTexts(PL.TheGrid), Function(t) t.Contains("Jobsmobile22"))
        Ui(Sub() PL.Close())

        Dim F = OpenVehicle(OwnedVehicle("JOB22K"))
        Ui(Sub() F.Make.Text = "Jobsmobile22")
        Assert.Contains("Jobsmobile22", Ui(Function() F.Make.Items.Cast(Of Object).Select(Function(i) CStr(i)).ToList()))
        Ui(Sub()
               ' Selecting the make should fill the Model items with that make's models, and these
               ' are checked next.
               F.Make.SelectedItem = "Jobsmobile22"
           End Sub)
        Assert.Contains("Twentytwo", Ui(Function() F.Model.Items.Cast(Of Object).Select(Function(i) CStr(i)).ToList()))
        Ui(Sub() F.Close())
    End Sub

    <Fact>
    Public Sub FleetManagementNeedsItsModule()
        ' Without the module unlocked, the menu option gives a message and no fleet window.
        Ui(Sub() MainOption("Fleet management"))
        Assert.Contains("Fleet Management Module has not been unlocked.", Seen.Last())
        Assert.Null(Opened(Of FleetManagementForm)())
        Dim VID = OwnedVehicle("JOB22L")
        Dim F = OpenVehicle(VID)
        ' Or evaluates both sides, so this is False only when both controls are disabled.
        Assert.False(Ui(Function() F.Fleet.Enabled Or F.ServiceScheduleBut.Enabled))
        ' The engine hours go to the vehicle only through the service schedule (the module's button),
        ' so the guarded update is called itself.
        Ui(Sub() VehicleEHUpdated(VID, 750))
        ' The direct call must write 750 to the vehicle row and to the open window's field.
        Assert.Equal(750, CInt(Scalar("SELECT EngineHours FROM Vehicles WHERE VehicleID = @p0", VID)))
        Assert.Equal("750", Ui(Function() F.EngineHours.Text))
        Ui(Sub() F.Close())
    End Sub
End Class
