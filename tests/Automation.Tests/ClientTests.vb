''' <summary>
''' Drives the client list and the client details window as a user would, and checks each action
''' twice: in the window's controls and in the database rows that Scalar reads back. Form properties
''' are set and buttons clicked inside Ui, and Opened picks up the window that the previous click
''' raised. Most tests make their own client through NewClient, with the shared Addressed fields and
''' a name ending in 22, then reach it through ClientsList or OpenClient. The one site setting
''' changed here is reset in Finally.
''' </summary>
<Collection("Program")>
Public Class ClientTests
    <Fact>
    Public Sub ClientsListShowsTheClientsInTheDatabase()
        ' The client is inserted directly rather than through the window, so only the list is
        ' under test.
        Execute("INSERT INTO Clients (FirstName, ClientCompany, FullClientCompany) VALUES (@p0, @p1, @p2)", "Ada", "Listable", "Listable Ada")
        Ui(Sub() MainOption("Clients"))
        Dim PL = Opened(Of PicklistForm)()
        Assert.NotNull(PL)
        Dim Names = GridTexts(PL.TheGrid)
        ' On failure, the message adds the messages seen and the grid's row count.
        Assert.True(Names.Any(Function(n) n.Contains("Listable")), SeenText() & " rows=" & Ui(Function() PL.TheGrid.Rows.Count))
        Ui(Sub() PL.Close())
    End Sub

    <Fact>
    Public Sub NewClientIsSavedByOKAndShowsInTheList()
        Ui(Sub() MainOption("Clients"))
        Dim PL = Opened(Of PicklistForm)()
        Ui(Sub() PL.NewBut.PerformClick())
        Dim F = Opened(Of ClientDetailsForm)()
        ' A new client window has no valid ID until it is saved.
        Assert.False(Ui(Function() ValidID(F.ClientID.Text)))
        Ui(Sub()
               F.ClientCompany.Text = "Newbury22"
               F.FirstName.Text = "Nina"
               F.Address.Text = "4 Gate St"
               F.Suburb.Text = "Hilltown"
               F.State.Text = "NSW"
               F.PostCode.Text = "2222"
               F.HomePhone.Text = "02 9999 2222"
               F.Email.Text = "nina@newbury22.example"
               F.OKBut.PerformClick()
           End Sub)
        ' The query matches every entered field, so finding the ID shows that each field was
        ' saved.
        Dim ID = CInt(Scalar("SELECT ClientID FROM Clients WHERE ClientCompany = @p0 AND FirstName = @p1 AND Address = @p2 AND Suburb = @p3 AND PostCode = @p4 AND HomePhone = @p5 AND Email = @p6",
                             "Newbury22", "Nina", "4 Gate St", "Hilltown", "2222", "02 9999 2222", "nina@newbury22.example"))
        ' After a successful OK the window is no longer visible.
        Assert.False(Ui(Function() F.Visible))
        Ui(Sub() PL.SearchText.Text = "Newbury22")
        ' Searching for the name must leave exactly this one client shown.
        Assert.Equal({ID}, ShownIDs(PL))
        Ui(Sub() PL.Close())
    End Sub

    <Fact>
    Public Sub AnEmptyClientNameIsRefused()
        Ui(Sub() MainOption("Clients"))
        Dim PL = Opened(Of PicklistForm)()
        Ui(Sub() PL.NewBut.PerformClick())
        Dim F = Opened(Of ClientDetailsForm)()
        Ui(Sub()
               F.FirstName.Text = "Nameless22"
               F.OKBut.PerformClick()
           End Sub)
        ' OK without a Client/Company shows this refusal, keeps the window open and saves no row.
        Assert.Contains("You must enter a value for Client/Company.", Seen.Last())
        Assert.True(Ui(Function() F.Visible))
        Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM Clients WHERE FirstName = @p0", "Nameless22")))
        Ui(Sub()
               F.Close()
               PL.Close()
           End Sub)
    End Sub

    ''' <summary>The address of the clients that these tests make.</summary>
    Private Shared ReadOnly Addressed As Object() = {"Address", "9 Test Rd", "Suburb", "Testville", "State", "NSW", "PostCode", "2999"}

    ''' <summary>Opens the clients list narrowed to this name.</summary>
    Private Function ClientsList(Name As String) As PicklistForm
        Ui(Sub() MainOption("Clients"))
        Dim PL = Opened(Of PicklistForm)()
        Ui(Sub() PL.SearchText.Text = Name)
        Return PL
    End Function

    ''' <summary>Opens the client from the clients list as its user does: search, choose, Edit.</summary>
    Private Function OpenClient(ID As Integer, Name As String) As ClientDetailsForm
        Dim F = OpenFromList(Of ClientDetailsForm)("Clients", ID, Name)
        ' Checks that the window that opened belongs to the requested client and not to another
        ' match for the name.
        Assert.Equal(ID.ToString, Ui(Function() F.ClientID.Text))
        Return F
    End Function

    <Fact>
    Public Sub EmailButtonSendsTheInvoiceChosenInTheClientsHistory()
        ' A fresh GUID in the address lets MailTo find only this test's mail.
        Dim Address = "history-" & Guid.NewGuid().ToString("N") & "@jobs22.example"
        Dim CID = NewClient("Emailed22", "FirstName", "Pat", "Email", Address)
        Dim PID = NewPart("J22-MAIL", Qty:=3, Cost:=8, Price:=20, Units:="")
        ' A workshop address is set for this test and cleared in Finally.
        SetSiteSettings("Email", "workshop-jobs22@example.com")
        Try
            Dim J = JobCardTests.NewJobCard("Charge invoice", CID)
            PickIn(J.PartBut, PID)
            Ui(Sub() J.CloseJobBut.PerformClick())
            Dim C = Opened(Of JobCloseForm)()
            ' The job ID is read from the close window before OK so the invoice can be found later
            ' in the history.
            Dim JID = Ui(Function() CInt(C.JobID.Text))
            Ui(Sub() C.OKBut.PerformClick())
            JobCardTests.Done(J)

            Ui(Sub() DoClientDetails(CID))
            Dim F = Opened(Of ClientDetailsForm)()
            Ui(Sub()
                   F.ClientTab.SelectedTab = F.HistoryTab
                   F.ShowBox.Text = "Jobs - all"
                   ' Makes the closed job's row current so that Email sends that invoice. First
                   ' throws if the job is not listed.
                   F.HistGrid.SetCurRow(Enumerable.Range(0, F.HistGrid.Rows.Count).First(Function(r) CInt(F.HistGrid.CellValues(r, 0)) = JID))
                   F.EmailBut.PerformClick()
               End Sub)
            Dim Eml = JobCardTests.MailTo(Address)
            ' The captured mail must name the invoice by its job ID.
            Assert.Contains("Invoice " & JID & " from ", Eml)
            Ui(Sub() F.Close())
        Finally
            SetSiteSettings("Email", "")
        End Try
    End Sub

    <Fact>
    Public Sub AClientDoubleClickedInTheListOpensWithItsHistoryTasksReferralsAndDrivers()
        Dim ID = NewClient("Tabbard22", Addressed)
        ' The history, tasks, referrals and drivers tabs are seeded with direct inserts so that
        ' each has a known row to show.
        Execute("INSERT INTO Jobs (ClientID, ClosedDate, JobType, JobTotalInc) VALUES (@p0, @p1, 'Invoice', 110)", ID, GetMyDateFromDate(Date.Today))
        ' MAX(JobID) for this client is the job just inserted.
        Dim JobID = CInt(Scalar("SELECT MAX(JobID) FROM Jobs WHERE ClientID = @p0", ID))
        Execute("INSERT INTO JobItems (JobID, Main) VALUES (@p0, 1)", JobID)
        Execute("INSERT INTO Tasks (TaskType, LinkID, ItemType, TaskTitle, StartDT) VALUES (2, @p0, 3, 'Ring Tabbard', NOW())", ID)
        Execute("INSERT INTO Refers (ClientID, ReferDate, ReferType, ReferAmount) VALUES (@p0, @p1, 'Referral', 20)", ID, GetMyDateFromDate(Date.Today))
        Execute("INSERT INTO Drivers (ClientID, DriverName, LicenseNumber) VALUES (@p0, 'Dee Tabbard', 'L22')", ID)

        Dim PL = ClientsList("Tabbard22")
        ' Finds the grid row whose column 0 is the client ID, then double-clicks column 1 of it
        ' instead of pressing Edit.
        Dim Row = Ui(Function() Enumerable.Range(0, PL.TheGrid.Rows.Count).First(Function(r) CInt(PL.TheGrid.CellValues(r, 0)) = ID))
        DoubleClickCell(PL.TheGrid, Row, 1)
        Dim F = Opened(Of ClientDetailsForm)()
        Assert.Equal(ID.ToString, Ui(Function() F.ClientID.Text))
        Assert.Equal("Tabbard22", Ui(Function() F.ClientCompany.Text))

        Ui(Sub()
               F.ClientTab.SelectedTab = F.HistoryTab
               F.ShowBox.Text = "Jobs - all"
           End Sub)
        ' Each GridTexts row splits on '|' with the job ID first. Exactly one job, the seeded one,
        ' must be listed.
        Assert.Equal({JobID.ToString}, GridTexts(F.HistGrid).Select(Function(t) t.Split("|"c)(0)))
        Ui(Sub() F.ClientTab.SelectedTab = F.TasksTab)
        ' The task only has to be present. The referral and driver must each match exactly one
        ' row.
        Assert.Contains(GridTexts(F.TaskGrid), Function(t) t.EndsWith("Ring Tabbard"))
        Ui(Sub() F.ClientTab.SelectedTab = F.ReferralsTab)
        Assert.Single(GridTexts(F.ReferGrid), Function(t) t.Contains("Referral"))
        Ui(Sub() F.ClientTab.SelectedTab = F.DriversTab)
        Assert.Single(GridTexts(F.DriverGrid), Function(t) t.Contains("Dee Tabbard"))
        Ui(Sub()
               F.Close()
               PL.Close()
           End Sub)
    End Sub

    <Fact>
    Public Sub ATaskAddedFromTheClientWindowShowsInItsTasks()
        Dim ID = NewClient("Tasker22", Addressed)
        Dim F = OpenClient(ID, "Tasker22")
        Ui(Sub()
               F.ClientTab.SelectedTab = F.TasksTab
               F.TaskBut.PerformClick()
           End Sub)
        Dim T = Opened(Of TaskForm)()
        Ui(Sub()
               T.TaskTitle.Text = "Chase Tasker22"
               T.DueTime.Text = "9:00AM"
               T.OKBut.PerformClick()
           End Sub)
        ' A client's task is stored as TaskType 2 with LinkID holding the client ID, as in the
        ' seeded task above. Exactly one must exist.
        Assert.Equal(1L, CLng(Scalar("SELECT COUNT(*) FROM Tasks WHERE TaskType = 2 AND LinkID = @p0 AND TaskTitle = 'Chase Tasker22'", ID)))
        ' The tasks grid shows the new task without the window being reopened.
        Assert.Contains(GridTexts(F.TaskGrid), Function(x) x.EndsWith("Chase Tasker22"))
        Ui(Sub() F.Close())
    End Sub

    <Fact>
    Public Sub AClientChosenInTheListIsEditedAndDeleted()
        Dim ID = NewClient("Editha22", Addressed)
        Dim PL = ClientsList("Editha22")
        EditRecord(PL, ID)
        Dim F = Opened(Of ClientDetailsForm)()
        Ui(Sub()
               F.WorkPhone.Text = "02 5555 2222"
               F.OKBut.PerformClick()
           End Sub)
        Assert.Equal("02 5555 2222", Scalar("SELECT WorkPhone FROM Clients WHERE ClientID = @p0", ID))

        ' Yes is queued before Delete so that it confirms the deletion question.
        Answer(Click("Yes"))
        Ui(Sub()
               ' Highlights the client's row so that Delete acts on it.
               PL.HighlightRecord(ID, False)
               PL.DeleteBut.PerformClick()
           End Sub)
        Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM Clients WHERE ClientID = @p0", ID)))
        Ui(Sub() PL.Close())
    End Sub

    <Fact>
    Public Sub PreferredPaymentAndDiscountAreSetFromTheClientWindow()
        Dim ID = NewClient("Payne22", Addressed)
        Dim F = OpenClient(ID, "Payne22")
        Ui(Sub()
               F.ClientTab.SelectedTab = F.ProfileTab
               F.PrefPayBut.PerformClick()
           End Sub)
        Dim PP = Opened(Of ClientPPForm)()
        ' Takes the lowest-numbered media type with Receipt = True, so the test does not rely on a
        ' fixed ID.
        Dim Cash = CInt(Scalar("SELECT MediaTypeID FROM MediaTypes WHERE Receipt = True ORDER BY MediaTypeID LIMIT 1"))
        Ui(Sub()
               FindComboNumberValue(PP.PPMedia, Cash)
               PP.OKBut.PerformClick()
           End Sub)
        ' Checked before the client window's OK, so the preferred payment is stored by its own
        ' window's OK.
        Assert.Equal(Cash, CInt(Scalar("SELECT PPMediaTypeID FROM Clients WHERE ClientID = @p0", ID)))

        Ui(Sub() F.SetDiscountBut.PerformClick())
        Dim D = Opened(Of ClientDiscountForm)()
        Ui(Sub()
               D.PDisc.Text = "10"
               D.LDisc.Text = "5"
               D.DiscDoneBut.PerformClick()
           End Sub)
        ' The label shows both rates together, parts first.
        Assert.Equal("10% parts / 5% labour", Ui(Function() F.DiscLabel.Text))
        Ui(Sub() F.OKBut.PerformClick())
        ' The discounts are checked only after the client window's OK.
        Assert.Equal(10D, CDec(Scalar("SELECT ClientDiscountParts FROM Clients WHERE ClientID = @p0", ID)))
        Assert.Equal(5D, CDec(Scalar("SELECT ClientDiscountLabour FROM Clients WHERE ClientID = @p0", ID)))
    End Sub

    <Fact>
    Public Sub SetEmailKeepsTheClientsAddressesInEMS()
        Dim ID = NewClient("Emsley22", Addressed)
        Dim F = OpenClient(ID, "Emsley22")
        Ui(Sub() F.SetEmailBut.PerformClick())
        Dim E = Opened(Of EMSDetailsForm)()
        Ui(Sub()
               E.EMValueBox1.Text = "main@emsley22.example"
               E.EMValueBox2.Text = "accounts@emsley22.example"
               ' Box 1 is the default and box 2 is copied. The default becomes the client's Email,
               ' and box 2 is stored as EMS row 2 with CC = 1.
               E.CCCheck2.Checked = True
               E.DefaultCheck1.Checked = True
               E.OKBut.PerformClick()
           End Sub)
        Assert.Equal("main@emsley22.example", Ui(Function() F.Email.Text))
        Assert.Equal("main@emsley22.example", Scalar("SELECT Email FROM Clients WHERE ClientID = @p0", ID))
        Assert.Equal(1, CInt(Scalar("SELECT CC FROM EMS WHERE EMType = 'E' AND LinkType = 'C' AND LinkID = @p0 AND EMNum = 2 AND EMValue = @p1", ID, "accounts@emsley22.example")))
        Ui(Sub() F.Close())
    End Sub

    <Fact>
    Public Sub ADriverAddedFromTheClientWindowShowsInItsDriversTab()
        Dim ID = NewClient("Drivell22", Addressed)
        Dim F = OpenClient(ID, "Drivell22")
        Ui(Sub()
               F.ClientTab.SelectedTab = F.DriversTab
               F.AddDriverBut.PerformClick()
           End Sub)
        Dim D = Opened(Of DriverDetailsForm)()
        Ui(Sub()
               D.DriverName.Text = "Dora Drivell"
               D.LicenseNumber.Text = "DL2222"
               D.OKBut.PerformClick()
           End Sub)
        Assert.Equal("DL2222", Scalar("SELECT LicenseNumber FROM Drivers WHERE ClientID = @p0 AND DriverName = 'Dora Drivell'", ID))
        Assert.Single(GridTexts(F.DriverGrid), Function(t) t.Contains("Dora Drivell"))
        Ui(Sub() F.Close())
    End Sub

    <Fact>
    Public Sub LookupPlacesTheAddressThatTheAddressServiceFinds()
        Dim Line = "22 Jobstwentytwo St, LOOKUPVILLE NSW 2922"
        ' Registers the line so that Lookup has this address to find.
        KnownAddress(Line)
        Dim ID = NewClient("Lookup22", Addressed)
        Dim F = OpenClient(ID, "Lookup22")
        Ui(Sub()
               F.Address.Text = "22 Jobstwentytwo"
               ' Suburb, state and postcode are blanked so the final assertion shows that Lookup
               ' filled them in.
               F.Suburb.Text = ""
               F.State.Text = ""
               F.PostCode.Text = ""
               F.LookupBut.PerformClick()
           End Sub)
        ' Lookup's matches appear in the only ListBox on the window. Single fails if there is none
        ' or more than one.
        Dim LB = Ui(Function() AllControls(F).OfType(Of ListBox).Single())
        Assert.Equal({Line}, Ui(Function() LB.Items.Cast(Of String).ToArray()))
        Ui(Sub() LB.SelectedIndex = 0)
        ' Double-clicking the chosen line splits it into its parts: "22 Jobstwentytwo St,
        ' LOOKUPVILLE NSW 2922" gives address, suburb, state and postcode as asserted.
        DoubleClick(LB)
        Assert.Equal({"22 Jobstwentytwo St", "LOOKUPVILLE", "NSW", "2922"}, Ui(Function() {F.Address.Text, F.Suburb.Text, F.State.Text, F.PostCode.Text}))
        Ui(Sub() F.Close())
    End Sub

    <Fact>
    Public Sub GoogleMapsHandsTheAddressURLToTheBrowserLauncher()
        Dim ID = NewClient("Mapper22", Addressed)
        Dim F = OpenClient(ID, "Mapper22")
        Dim Details As String = ""
        ' No browser here: the launcher's failure is shown with the URL that the code handed to it.
        Answer(Function(M)
                   ' Collects the text of every text box in the shown message and returns False.
                   Details = String.Join(vbLf, AllControls(M).OfType(Of TextBoxBase).Select(Function(t) t.Text))
                   Return False
               End Function)
        Ui(Sub()
               F.Address.Text = "1 Map St"
               F.GoogleMapsBut.PerformClick()
           End Sub)
        ' The query joins address, suburb, state and postcode with commas. "1 Map St" plus
        ' Testville, NSW and 2999 from Addressed becomes 1+Map+St%2cTestville%2cNSW%2c2999, with
        ' spaces as + and commas as %2c.
        Assert.Contains("Extra: https://www.google.com/maps/?q=1+Map+St%2cTestville%2cNSW%2c2999", Details)
        Ui(Sub() F.Close())
    End Sub
End Class
