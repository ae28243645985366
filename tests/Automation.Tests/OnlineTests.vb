Imports System.IO
Imports System.Text.RegularExpressions

''' <summary>
''' The online jobs (JOBS.md §12) as their user starts them, against the stand-in servers: online
''' requests on the comms node, the module requests behind HaveModule3/4, MyAutoConnect, vehicle
''' visuals, site pictures, online backups, auto-update, remote support and the vendor's pages (the
''' site communications report is ReportTests3's). MyAutoConnect's own work sits behind HaveModule4:
''' its tests show the code's answer with the module off, then call the guarded code itself.
''' </summary>
<Collection("Program")>
Public Class OnlineTests

    ''' <summary>
    ''' Runs the action and returns the URL that the code handed to the browser launcher: there is
    ''' no browser here, so the launcher's failure is reported with that URL (after the first WindowsBefore
    ''' windows, which are answered as usual).
    ''' </summary>
    Private Shared Function Launched(Act As Action, Optional WindowsBefore As Integer = 0) As String
        Dim Details As String = Nothing
        For i = 1 To WindowsBefore
            Answer(Function(M) False)
        Next
        Answer(Function(M)
                   Details = String.Join(vbLf, AllControls(M).OfType(Of TextBoxBase).Select(Function(t) t.Text))
                   Return False
               End Function)
        Ui(Act)
        If Details Is Nothing Then PumpUntil(Function() Details IsNot Nothing)
        Assert.True(Details IsNot Nothing, "No launch was reported. " & SeenText())
        Return Regex.Match(Details, "Extra: (\S+)").Groups(1).Value
    End Function

    <Fact>
    Public Sub OnlineRequestsAreShownOnlyOnTheNodeAndAnOrderRequestBecomesAPurchaseOrder()
        Dim Machine = Ui(Function() GetAutomationClientName())
        ' Another computer is the node: the code's own refusal.
        Execute("DELETE FROM NodeSettings WHERE SettingName = 'NodeName'")
        Execute("INSERT INTO NodeSettings (SettingName, SettingValue) VALUES ('NodeName', @p0)", "Elsewhere31")
        Ui(Sub() GetCommsNode())
        Ui(Sub() MainOption("Online requests"))
        Assert.Contains("This computer is not the node. Only the node can view online requests.", Seen.Last())
        Assert.Contains("[Elsewhere31]", Seen.Last())
        Assert.Null(Opened(Of OnlineRequestForm)())
        Try
            Execute("UPDATE NodeSettings SET SettingValue = @p0 WHERE SettingName = 'NodeName'", Machine)
            Ui(Sub() GetCommsNode())
            Execute("INSERT INTO Parts (Part, PartNumber) VALUES ('Wiper31', 'WIP31')")
            Dim PartID = CInt(Scalar("SELECT MAX(PartID) FROM Parts WHERE PartNumber = 'WIP31'"))
            Execute("INSERT INTO IntMsgs (`From`, `To`, Subject, Status) VALUES ('Counter31', @p0, 'Order', 0)", Machine)
            Dim IMID = CInt(Scalar("SELECT MAX(IMID) FROM IntMsgs WHERE `From` = 'Counter31'"))
            Execute("INSERT INTO IntMsgItems (IMID, ItemName, ItemValue) VALUES (@p0, 'PartID_1', @p1), (@p0, 'Qty_1', '3'), (@p0, 'Note', 'For bay 31')", IMID, PartID)
            ' The tasks button's menu counts the requests; its entry opens them.
            Dim Entry = Ui(Function()
                               GetMainFormRef().ShowTaskPic()
                               Return MyTasksContextMenu.Items(1).Text
                           End Function)
            Assert.Matches("^Online requests \(\d+\)$", Entry)
            Ui(Sub() MainOption(Entry))
            Dim F = Opened(Of OnlineRequestForm)()
            Assert.NotNull(F)
            Dim Row = Ui(Function() Enumerable.Range(0, F.RequestGrid.Rows.Count).First(Function(r) CInt(F.RequestGrid.CellValues(r, 0)) = IMID))
            Assert.Equal("Counter31", Ui(Function() CStr(F.RequestGrid.CellValues(Row, 3))))
            ' Listing it marks it read.
            Assert.Equal(1, CInt(Scalar("SELECT Status FROM IntMsgs WHERE IMID = @p0", IMID)))
            Ui(Sub() F.RequestGrid.SetCurRow(Row))
            GridMouse.DoubleClickCell(F.RequestGrid, Row, 2)
            Dim O = Opened(Of OrderRequestForm)()
            Assert.NotNull(O)
            Assert.Equal("Order request from Counter31", Ui(Function() O.Text))
            Assert.Equal("WIP31", Ui(Function() CStr(O.OrderGrid.CellValues(0, 1))))
            Assert.Equal(3.0, Ui(Function() CDbl(O.OrderGrid.CellValues(0, 3))))
            ' OK puts the ticked parts on a new purchase order and drops the request.
            Ui(Sub() O.OKBut.PerformClick())
            Dim PO = Opened(Of POForm)()
            Assert.NotNull(PO)
            Assert.Contains("For bay 31", Ui(Function() PO.Comments.Text))
            Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM IntMsgs WHERE IMID = @p0", IMID)))
            Ui(Sub()
                   PO.Close()
                   F.Close()
               End Sub)
        Finally
            Execute("DELETE FROM NodeSettings WHERE SettingName = 'NodeName'")
            Ui(Sub() GetCommsNode())
        End Try
    End Sub

    ''' <summary>
    ''' Answers the terms dialog: ticks the box when asked, then clicks Yes once this answer is
    ''' done (a message that Yes shows is then answered in its turn).
    ''' </summary>
    Private Shared Function Terms(Tick As Boolean) As Func(Of Form, Boolean)
        Return Function(F)
                   AllControls(F).OfType(Of CheckBox).First().Checked = Tick
                   Dim Yes = AllControls(F).OfType(Of Button).First(Function(b) b.Text = "Yes")
                   F.BeginInvoke(Sub() Yes.PerformClick())
                   Return True
               End Function
    End Function

    ''' <summary>The lines of the stand-in's module request log that name this module.</summary>
    Private Shared Function ModuleRequests(What As String) As Integer
        Dim F = Path.Combine(StubFolder("cloud"), "requests.tsv")
        Return If(File.Exists(F), File.ReadAllLines(F).Count(Function(L) L.EndsWith(vbTab & What & vbTab & "requested")), 0)
    End Function

    <Fact>
    Public Sub OnlineJobCardWithoutItsModuleSendsARequestOnceTheTermsAreAgreed()
        ' The licence is refused, so HaveModule3 is off: the terms dialog, not the page.
        Assert.False(HaveModule3)
        Dim Before = ModuleRequests("online modules")
        ' Yes without the tick is refused and the dialog stays; No then sends nothing.
        Answer(Terms(False), Click("OK"), Click("No"))
        Menu("Online job card")
        Assert.Contains(Seen, Function(m) m.Contains("You have not ticked the confirmation box."))
        Assert.Equal(Before, ModuleRequests("online modules"))
        ' Agreed: the request reaches the vendor's cloud and its answer is shown.
        Answer(Terms(True))
        Menu("Online booking form")
        Assert.Contains("Request for online modules access has been sent.", Seen.Last())
        Assert.Equal(Before + 1, ModuleRequests("online modules"))
    End Sub

    <Fact>
    Public Sub MyAutoConnectRegistrationWithoutItsModuleSendsARequest()
        Assert.False(HaveModule4)
        Dim Before = ModuleRequests("MyAutoConnect")
        Answer(Terms(True))
        Menu("MyAutoConnect registration")
        Assert.Contains("Request for MyAutoConnect access has been sent.", Seen.Last())
        Assert.Equal(Before + 1, ModuleRequests("MyAutoConnect"))
    End Sub

    <Fact>
    Public Sub VendorPagesAndHelpHandTheirURLsToTheBrowser()
        Dim Online = MenuItem("Online")
        ' The vendor's website and support page are the first two entries of the Online menu.
        Assert.Equal("https://www.vendor.example", Launched(Sub() Online.DropDownItems(0).PerformClick()))
        Assert.Equal("https://www.vendor.example/support.html", Launched(Sub() Online.DropDownItems(1).PerformClick()))
        For Each P In {({"Release notes", "https://www.vendor.example/version.html"}),
                       ({"Contact us", "https://www.vendor.example/contact.html"}),
                       ({"Suggestion box", "https://www.vendor.example/suggestions.php"}),
                       ({"MyAutoConnect info", "http://www.carportal.example/dealer"}),
                       ({"Vehicle visuals website", "http://au.vehiclevisuals.com"}),
                       ({"Automation help", "https://www.vendor.example/help%204.html"}),
                       ({"Online job card help", "https://cloud.vendor.example/jobcard/help.php"}),
                       ({"Online booking form & reports help", "https://cloud.vendor.example/booking/help.php"}),
                       ({"MyAutoConnect help", "http://www.vendor.example/OnlineHelp/MyAC"}),
                       ({"Single Touch Payroll (STP) help", "https://www.vendor.example/V4help/PS/index.htm"})}
            Dim Item = MenuItem(P(0))
            Assert.Equal(P(1), Launched(Sub() Item.PerformClick()))
        Next
        ' The main window's Help button opens the same help as the menu.
        Assert.Equal("https://www.vendor.example/help%204.html", Launched(Sub() GetMainFormRef().HelpBut.PerformClick()))
    End Sub

    <Fact>
    Public Sub OnlineBackupsAreListedAndTheTickedOnesDownloaded()
        Dim DBName = Ui(Function() MySQLGetCurrentDatabaseName())
        Dim Name = DBName & "-jobs31-backup.sql"
        Dim Content = "-- backup of " & DBName & " " & Guid.NewGuid().ToString("N")
        File.WriteAllText(Path.Combine(StubFolder("backupcloud", DBName), Name), Content)
        Dim Local = Path.Combine(Ui(Function() AppDotPath()), "Online backups", Name)
        If File.Exists(Local) Then File.Delete(Local)
        Menu("Online backups")
        Dim F = Opened(Of OnlineBackupForm)()
        Assert.NotNull(F)
        Dim Row = Ui(Function() Enumerable.Range(0, F.OBGrid.Rows.Count).First(Function(r) CStr(F.OBGrid.CellValues(r, 1)) = Name))
        Assert.Equal("1 KB", Ui(Function() CStr(F.OBGrid.CellValues(Row, 2))))
        ' Nothing ticked: the code's own refusal.
        Ui(Sub() F.DownloadBut.PerformClick())
        Assert.Contains("You have not selected any files to download.", Seen.Last())
        Ui(Sub() F.AllBut.PerformClick())
        Ui(Sub() F.DownloadBut.PerformClick())
        Assert.Contains("backup files downloaded successfully to:", Seen.Last())
        Assert.Equal(Content, File.ReadAllText(Local))
        Ui(Sub() F.Close())
    End Sub

    <Fact>
    Public Sub AutoUpdateFindsTheProgramUpToDateAndReplacesNothing()
        Dim Download = Path.Combine(Ui(Function() AppDotPath()), "download")
        If Directory.Exists(Download) Then Directory.Delete(Download, True)
        Dim Checks = Path.Combine(StubFolder("cloud"), "versionchecks.tsv")
        Dim DBName = Ui(Function() MySQLGetCurrentDatabaseName())
        Dim Before = If(File.Exists(Checks), File.ReadAllLines(Checks).Count(Function(L) L.Contains(vbTab & DBName & vbTab)), 0)
        Dim Said = InItsOwnDomain(Function(O) O.Run("Auto-update"))
        Dim Version = Reflection.CustomAttributeExtensions.GetCustomAttribute(Of Reflection.AssemblyInformationalVersionAttribute)(GetType(MainForm).Assembly).InformationalVersion
        Assert.True(Said.Any(Function(m) m.Contains("You already have the latest version of Automation Client (" & Version & ").")), String.Join(vbLf, Said))
        Assert.Equal(Before + 1, File.ReadAllLines(Checks).Count(Function(L) L.Contains(vbTab & DBName & vbTab)))
        Assert.False(Directory.Exists(Download) AndAlso Directory.GetFiles(Download).Any())
    End Sub

    <Fact>
    Public Sub AutoUpdateWhenTheCloudCannotBeReachedSaysToTryAgainLater()
        ' The vendor's cloud cannot be reached: the check's post fails and its reply is the one line
        ' "Error: ...".
        Dim Said = InItsOwnDomain(Function(O) O.RunWithTheWebDown("Auto-update"))
        Assert.True(Said.Any(Function(m) m.Contains("Unable to check for update. Please try again later.")), String.Join(vbLf, Said))
    End Sub

    ''' <summary>
    ''' Runs the program in a domain of its own and returns what Act returns. Here the test runner is
    ''' the entry assembly, whose version the program would take for its own; in a domain of its own
    ''' the program has its own version, as when it runs by itself.
    ''' </summary>
    Private Shared Function InItsOwnDomain(Act As Func(Of OwnDomain, String())) As String()
        Dim D = AppDomain.CreateDomain("Program31", Nothing, AppDomain.CurrentDomain.SetupInformation)
        Try
            Return Act(CType(D.CreateInstanceAndUnwrap(GetType(OwnDomain).Assembly.FullName, GetType(OwnDomain).FullName), OwnDomain))
        Finally
            AppDomain.Unload(D)
        End Try
    End Function

    ''' <summary>A client with a vehicle and an open job; the client has this MyAutoConnect person. Returns the job's ID.</summary>
    Private Shared Function NewJob(Name As String, Rego As String, PersonID As Integer) As Integer
        Dim CID = NewClient(Name, "FirstName", "Mia", "PersonID", PersonID)
        If PersonID <> 0 Then Execute("INSERT INTO myac_persons (clientid, personid) VALUES (@p0, @p1)", CID, PersonID)
        Dim VID = NewVehicle(CID, Rego, "Make", "Mazda", "Model", "3")
        Return Add("Jobs", "ClientID", CID, "VehicleID", VID, "JobType", "Invoice")
    End Function

    ''' <summary>
    ''' Behind the HaveModule4 gate: an active MyAutoConnect template of this type, as
    ''' MyAC_GetSettings loads it from myac_templates only with the module on.
    ''' </summary>
    Private Shared Sub MyACTemplate(CT As MyACModule.MyAC_CommType, Body As String)
        Ui(Sub()
               Dim L = MyACTemplates()
               L.RemoveAll(Function(t) t.CommType = CT)
               L.Add(New MyACModule.MyACTemplateType With {.CommType = CT, .Active = True, .Title = MyAC_GetCommType(CT) & " 31", .Body = Body, .Days = 1, .URL = "", .URLTitle = ""})
           End Sub)
    End Sub

    Private Shared Function MyACTemplates() As List(Of MyACModule.MyACTemplateType)
        Return CType(GetType(MyACModule).GetField("MyAC_Template", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing), List(Of MyACModule.MyACTemplateType))
    End Function

    ''' <summary>The push notification that the stand-in recorded for this comm, or Nothing.</summary>
    Private Shared Function Pushed(PersonID As Integer, CommID As Integer) As String
        Return Directory.GetFiles(StubFolder("notify", "myac"), "*.txt").Select(Function(f) File.ReadAllText(f)).
            LastOrDefault(Function(t) t.Contains("ProfilePerson: " & RemoteDBID & "." & PersonID & vbLf) AndAlso t.Contains("CommID: " & CommID & vbLf))
    End Function

    <Fact>
    Public Sub MyACMessageToACustomerIsRefusedWithoutTheModuleAndBehindItGetsJobPhotosAndIsSentOnlyWithText()
        Dim JobID = NewJob("MyACMsg31", "MSG31", 3101)
        Dim CID = CInt(Scalar("SELECT ClientID FROM Jobs WHERE JobID = @p0", JobID))
        ' From the client's window: with the module off no person is looked up for the client.
        Ui(Sub() DoClientDetails(CID, 0))
        Dim C = Opened(Of ClientDetailsForm)()
        Press(C.NewMyACMessageBut)
        Assert.True(Ui(Function() C.NewMyACMessageBut.Visible))
        Assert.Contains("Unable to find client.", Seen.Last())
        Dim M = Opened(Of MyACMessageForm)()
        Assert.NotNull(M)
        Ui(Sub() M.OKBut.PerformClick())
        Assert.Contains("No valid ClientID.", Seen.Last())
        Ui(Sub()
               M.Close()
               C.Close()
           End Sub)
        Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM myac_comms WHERE toid = 3101")))
        ' Behind the gate: the job card's MyAC window, Message, with a photo of the job attached
        ' from the job's files at the web app.
        Dim Photo = "jobs31-" & Guid.NewGuid().ToString("N").Substring(0, 8) & ".jpg"
        Using B As New Drawing.Bitmap(60, 40)
            Drawing.Graphics.FromImage(B).Clear(Drawing.Color.OrangeRed)
            B.Save(Path.Combine(StubFolder("webapp", CStr(RemoteDBID), CStr(JobID)), Photo), Drawing.Imaging.ImageFormat.Jpeg)
        End Using
        Ui(Sub()
               Dim F As New MyACMsgTypeForm With {.JobID = JobID, .JobType = "Invoice", .ClosedDate = "", .ClientID = CID, .PersonID = 3101}
               F.PrepMe()
               MyShowForm(F)
               F.MessageBut.PerformClick()
           End Sub)
        M = Opened(Of MyACMessageForm)()
        Assert.Equal(CStr(JobID), Ui(Function() M.JobID.Text))
        Ui(Sub() M.AttachBut.PerformClick())
        Dim T = Opened(Of ThumbForm)()
        Assert.NotNull(T)
        Try
            Dim Row = Ui(Function() Enumerable.Range(0, T.PicGrid.Rows.Count).First(Function(r) CStr(T.PicGrid.CellValues(r, 2)) = Photo))
            GridMouse.ClickCell(T.PicGrid, Row, 4)
            Ui(Sub() T.OKBut.PerformClick())
        Finally
            File.Delete(Path.Combine(StubFolder("webapp", CStr(RemoteDBID), CStr(JobID)), Photo))
        End Try
        Assert.Equal("Attach (1)", Ui(Function() M.AttachBut.Text))
        Assert.True(Ui(Function() M.HaveThisAttachment(Photo)))
        Ui(Sub() M.Close())
        ' Behind the gate, the send that OK makes: a message with no text is not sent.
        Try
            MyACTemplate(MyACModule.MyAC_CommType.MCT_Message, "")
            Assert.False(Ui(Function() MyAC_CreateComm(MyACModule.MyAC_CommType.MCT_Message, CID, 3101, 0, JobID, 0, 0, "Hello31", "")))
            Assert.Contains("No body for MyAC Message communication.", Seen.Last())
            Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM myac_comms WHERE toid = 3101")))
            Assert.True(Ui(Function() MyAC_CreateComm(MyACModule.MyAC_CommType.MCT_Message, CID, 3101, 0, JobID, 0, 0, "Hello31", "Your car is ready, <!--ClientFirstName-->.", 0, New List(Of String) From {Photo})))
            Dim CommID = CInt(Scalar("SELECT MAX(commid) FROM myac_comms WHERE toid = 3101 AND commtype = 1 AND jobid = @p0", JobID))
            Assert.Equal("Your car is ready, Mia.", CStr(Scalar("SELECT itemvalue FROM myac_commitems WHERE commid = @p0 AND itemname = 'Body'", CommID)))
            Assert.Equal(Photo, CStr(Scalar("SELECT itemvalue FROM myac_commitems WHERE commid = @p0 AND itemname = 'Attachment'", CommID)))
            Assert.Equal(1, CInt(Scalar("SELECT notified FROM myac_comms WHERE commid = @p0", CommID)))
            Dim Push = Pushed(3101, CommID)
            Assert.NotNull(Push)
            Assert.Contains("MsgTitle: Hello31" & vbLf, Push)
            Assert.EndsWith("Your car is ready, Mia.", Push)
        Finally
            Ui(Sub() MyACTemplates().Clear())
        End Try
    End Sub

    <Fact>
    Public Sub MyACNoticesAreNotSentWithoutTheModuleAndBehindItTheirTemplateIsMerged()
        Dim JobID = NewJob("MyACNote31", "NTC31", 3102)
        Dim CID = CInt(Scalar("SELECT ClientID FROM Jobs WHERE JobID = @p0", JobID))
        Dim VID = CInt(Scalar("SELECT VehicleID FROM Jobs WHERE JobID = @p0", JobID))
        ' Saving the job is where the work commenced notice goes out; the module is off.
        Ui(Sub() DoJobCard(JobID))
        Dim J = Opened(Of JobCardForm)()
        Ui(Sub() J.SaveBut.PerformClick())
        Assert.False(Ui(Function() J.MyACBut.Enabled))
        Ui(Sub() J.Close())
        Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM myac_comms WHERE toid = 3102")))
        ' Behind the gate, the notice as MyAC_CheckJob sends it from its template.
        Dim WC = MyACModule.MyAC_CommType.MCT_WorkCommenced
        Try
            ' A merge field that the job cannot fill (it has no service) stops it.
            MyACTemplate(WC, "<!--ServiceDue--> has begun.")
            Assert.False(Ui(Function() MyAC_CreateComm(WC, CID, 3102, 0, JobID, VID, 0)))
            Assert.Contains("Unable to resolve Service merge fields in MyAC Work commenced communication.", Seen.Last())
            MyACTemplate(WC, "Hi <!--ClientFirstName-->, work on <!--VehicleRegistration--> has begun.")
            Assert.True(Ui(Function() MyAC_CreateComm(WC, CID, 3102, 0, JobID, VID, 0)))
            Dim CommID = CInt(Scalar("SELECT MAX(commid) FROM myac_comms WHERE toid = 3102 AND commtype = 8 AND jobid = @p0 AND vehicleid = @p1", JobID, VID))
            Assert.Equal("Work commenced 31", CStr(Scalar("SELECT itemvalue FROM myac_commitems WHERE commid = @p0 AND itemname = 'Title'", CommID)))
            Assert.EndsWith("Hi Mia, work on NTC31 has begun.", Pushed(3102, CommID))
        Finally
            Ui(Sub() MyACTemplates().Clear())
        End Try
    End Sub

    <Fact>
    Public Sub MyACInvoiceIsNotOfferedWithoutTheModuleAndBehindItIsUploadedAndSent()
        Dim JobID = NewJob("MyACInv31", "INV31", 3103)
        Dim Upload = Path.Combine(StubFolder("myac-upload", CStr(RemoteDBID), CStr(JobID)), "Summary " & JobID & ".pdf")
        If File.Exists(Upload) Then File.Delete(Upload)
        Ui(Sub() DoJobCard(JobID))
        Dim J = Opened(Of JobCardForm)()
        ' The job card's MyAC button stays off without the module.
        Assert.False(Ui(Function() J.MyACBut.Enabled))
        ' Behind the gate: the window that the button opens, for this job card.
        Try
            MyACTemplate(MyACModule.MyAC_CommType.MCT_Invoice, "Your document is attached.")
            Dim T = Ui(Function()
                           Dim F As New MyACMsgTypeForm With {.JobID = JobID, .JobType = J.JobType.Text, .ClosedDate = J.ClosedDate.Text, .ClientID = GetInteger(J.ClientID.Text), .VehicleID = GetInteger(J.VehicleID.Text), .PersonID = 3103, .DependencyID = J.FormID}
                           F.PrepMe()
                           MyShowForm(F)
                           Return F
                       End Function)
            Assert.Equal("Send Summary", Ui(Function() T.InvoiceBut.Text))
            Ui(Sub() T.InvoiceBut.PerformClick())
            Assert.True(PumpUntil(Function() Seen.Any(Function(m) m.Contains("Summary " & JobID & " sent to MyAutoConnect."))), SeenText())
            Assert.True(File.Exists(Upload))
            Assert.Equal("%PDF", File.ReadAllText(Upload).Substring(0, 4))
            Dim CommID = CInt(Scalar("SELECT MAX(commid) FROM myac_comms WHERE toid = 3103 AND commtype = 4 AND jobid = @p0", JobID))
            Assert.Equal("Summary " & JobID & ".pdf", CStr(Scalar("SELECT itemvalue FROM myac_commitems WHERE commid = @p0 AND itemname = 'Attachment'", CommID)))
        Finally
            Ui(Sub() MyACTemplates().Clear())
            Ui(Sub() J.Close())
        End Try
    End Sub

    <Fact>
    Public Sub VehicleVisualsCatalogueIsListedPreviewedAndAnAnimationLinkedIntoTheJob()
        Dim Catalog = Path.Combine(StubFolder("vehiclevisuals"), "catalog.txt")
        For Each Line In {String.Join(vbTab, {"31000", "0", "0", "Brakes31", "brakes", "How brakes work"}),
                          String.Join(vbTab, {"31000", "31001", "0", "Pads31", "pads", "Brake pads wear down"})}
            StubLine(Catalog, Line)
        Next
        Dim JobID = NewJob("VV31", "VVR31", 0)
        ' The catalogue is loaded once, when first asked for (as after the program's start).
        Ui(Sub() VVData.Clear())
        ' Without the site's key (Control.VVKey) the vendor refuses the catalogue.
        Menu("Vehicle visuals animations")
        Assert.Contains("Unable to obtain Vehicle Visuals catalog: error: no API key given", Seen.Last())
        Assert.Null(Opened(Of VVForm)())
        Try
            SetSiteSettings("VVKey", "key31")
            Menu("Vehicle visuals animations")
            Dim V = Opened(Of VVForm)()
            Assert.NotNull(V)
            Dim Pads = Ui(Function() Enumerable.Range(0, V.VVGrid.Rows.Count).First(Function(r) CStr(V.VVGrid.CellValues(r, 1)) = "Pads31"))
            Assert.Equal("Brake pads wear down", Ui(Function() CStr(V.VVGrid.CellValues(Pads, 2))))
            ' The sub-animation sits under its group.
            Assert.Equal(1, Ui(Function() V.VVGrid.Rows(Pads).Level))
            Ui(Sub() V.VVGrid.SetCurRow(Pads))
            Assert.Equal("https://au.vehiclevisuals.com/api/animation_link/view/interactive_animation.php?api_key=key31&part_id=31001&is_interactive=0", Launched(Sub() V.PreviewBut.PerformClick()))
            Ui(Sub() V.Close())
            ' From the job card's work done: a link for the customer, made by the vendor, goes into the text.
            Ui(Sub() DoJobCard(JobID))
            Dim J = Opened(Of JobCardForm)()
            Press(J.VVBut1)
            V = Opened(Of VVForm)()
            Pads = Ui(Function() Enumerable.Range(0, V.VVGrid.Rows.Count).First(Function(r) CStr(V.VVGrid.CellValues(r, 1)) = "Pads31"))
            Ui(Sub()
                   V.VVGrid.SetCurRow(Pads)
                   V.OKBut.PerformClick()
               End Sub)
            Dim Link = Regex.Match(Ui(Function() J.WorkDone.Text), "https://au\.vehiclevisuals\.com/animation\.php\?id=(\d+)")
            Assert.True(Link.Success, Ui(Function() J.WorkDone.Text) & SeenText())
            Dim Made = File.ReadAllText(Path.Combine(StubFolder("vehiclevisuals", "links"), Link.Groups(1).Value & ".txt"))
            Assert.Contains("PartID: 31001" & vbLf, Made)
            Assert.Contains("APIKey: key31" & vbLf, Made)
            Ui(Sub() J.Close())
        Finally
            SetSiteSettings("VVKey", "")
        End Try
    End Sub

    <Fact>
    Public Sub SitePicturesForEnhancedEmailsAreUploadedListedInsertedAndRemoved()
        Dim Name = "jobs31-" & Guid.NewGuid().ToString("N").Substring(0, 8) & ".png"
        Dim Local = Path.Combine(Path.GetTempPath(), Name)
        Using B As New Drawing.Bitmap(40, 30)
            Drawing.Graphics.FromImage(B).Clear(Drawing.Color.SteelBlue)
            B.Save(Local, Drawing.Imaging.ImageFormat.Png)
        End Using
        Dim Empty = Path.Combine(Path.GetTempPath(), "jobs31-empty.png")
        File.WriteAllBytes(Empty, {})
        Dim Stored = Path.Combine(StubFolder("sitestore", CStr(RemoteDBID)), Name)
        ' Site settings, Custom emails, the invoice email's editor, its Images.
        Ui(Sub() MainOption("Site settings"))
        Dim C = Opened(Of ControlForm)()
        Press(C.CustomEmailsButton)
        Dim BF = Opened(Of EEEBaseForm)()
        Ui(Sub() BF.InvoicesBut.PerformClick())
        Dim E = Opened(Of EEEForm)()
        Ui(Sub() E.ImagesBut.PerformClick())
        Dim P = Opened(Of RemotePicForm)()
        Assert.NotNull(P)
        ' An empty file is refused before any transfer.
        Answer(ChooseFile(Empty))
        Ui(Sub() P.UploadBut.PerformClick())
        Assert.Contains("File is zero length: " & Empty, Seen.Last())
        Answer(ChooseFile(Local))
        Ui(Sub() P.UploadBut.PerformClick())
        Assert.Equal(File.ReadAllBytes(Local), File.ReadAllBytes(Stored))
        Dim Listed = Function() Ui(Function() Enumerable.Range(0, P.PicGrid.Rows.Count).Select(Function(r) CStr(P.PicGrid.CellValues(r, 2))).ToList())
        Dim Row = Listed().IndexOf(Name)
        Assert.True(Row >= 0, SeenText())
        ' Its thumbnail came from the store.
        Assert.True(File.Exists(Path.Combine(Ui(Function() AppDotPath()), "temp", Name)))
        ' Insert puts the picture's address into the email.
        Ui(Sub()
               P.PicGrid.SetCurRow(Row)
               P.InsertBut.PerformClick()
           End Sub)
        Assert.Contains("<img src='https://www.sitestore.example/databases/files/" & RemoteDBID & "/" & Name & "'>", Ui(Function() E.EEBox.Text))
        Assert.False(Ui(Function() P.Visible))
        ' Removed from the store after the user agrees.
        Ui(Sub() E.ImagesBut.PerformClick())
        P = Opened(Of RemotePicForm)()
        Row = Listed().IndexOf(Name)
        Answer(Click("Yes"))
        Ui(Sub()
               P.PicGrid.SetCurRow(Row)
               P.DeleteBut.PerformClick()
           End Sub)
        Assert.Contains("Remote file deleted.", Seen.Last())
        Assert.False(File.Exists(Stored))
        Assert.DoesNotContain(Name, Listed())
        Ui(Sub()
               P.Close()
               E.Close()
               BF.Close()
               C.Close()
           End Sub)
    End Sub

    <Fact>
    Public Sub RemoteSupportIsDownloadedFromTheVendorAndStartedOrElseTheAlternateSiteOpened()
        Dim Item = Ui(Function() MenuItems(GetMainFormRef().MainMenuStrip.Items).First(Function(i) i.Text.EndsWith(" QuickSupport")))
        Dim SystemDir = Path.Combine(Ui(Function() AppDotPath()), "System")
        Dim Log = Path.Combine(StubFolder(), "server.log")
        Dim Since = File.ReadAllLines(Log).Length
        ' The vendor holds no support program yet: the code turns to the alternate site.
        Assert.Matches("^https://get\.teamviewer\.com/", Launched(Sub() Item.PerformClick(), 1))
        Assert.Contains(Seen, Function(m) m.Contains("Trying alternate site."))
        Assert.True(PumpUntil(Function() Not CurrentlyPerformingOperation()))
        ' The file it asked for, as the stand-in logged the request.
        Dim Asked = File.ReadAllLines(Log).Skip(Since).Select(Function(L) Regex.Match(L, " 404 GET https://[^/]+/client/([^/\s]+\.zip)$")).Last(Function(M) M.Success).Groups(1).Value
        Dim Offered = Path.Combine(StubFolder("support"), Asked)
        File.WriteAllBytes(Offered, Text.Encoding.ASCII.GetBytes("PK support program of jobs31 " & Guid.NewGuid().ToString("N")))
        Try
            ' Now it is downloaded into System\ and started from there.
            Dim Started = Launched(Sub() Item.PerformClick())
            Assert.Equal(SystemDir, Path.GetDirectoryName(Started))
            Assert.Equal(File.ReadAllBytes(Offered), File.ReadAllBytes(Started))
            PumpUntil(Function() Not CurrentlyPerformingOperation())
            Assert.True(PumpUntil(Function() Not CurrentlyPerformingOperation()))
            File.Delete(Started)
        Finally
            File.Delete(Offered)
        End Try
    End Sub
End Class

''' <summary>
''' The program in an application domain of its own (no entry assembly there, so the program's
''' version is its own): it connects with the saved account and runs a main menu option on a UI
''' thread of its own, answering No to each question and OK to each message.
''' </summary>
Public Class OwnDomain
    Inherits MarshalByRefObject

    ''' <summary>Runs the option; returns the text of each window it showed.</summary>
    Public Function Run(OptionText As String) As String()
        Dim Said As New List(Of String)
        Dim T As New Threading.Thread(Sub()
                                          If Not MySQLLoadCredentials() OrElse Not MySQLConnect(False) Then Said.Add("No database") : Return
                                          Dim Tick As New Windows.Forms.Timer With {.Interval = 50}
                                          AddHandler Tick.Tick, Sub()
                                                                    For Each F In Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal AndAlso x.Visible).ToList()
                                                                        Said.Add(String.Join(" | ", AllControls(F).Where(Function(c) (TypeOf c Is Label OrElse TypeOf c Is TextBoxBase) AndAlso c.Text <> "").Select(Function(c) c.Text)))
                                                                        F.DialogResult = If(TypeOf F Is YesNoForm, DialogResult.No, DialogResult.OK)
                                                                    Next
                                                                End Sub
                                          Tick.Start()
                                          MainOption(OptionText)
                                          Tick.Stop()
                                          MySQLDisconnect()
                                      End Sub)
        T.SetApartmentState(Threading.ApartmentState.STA)
        T.Start()
        T.Join(60000)
        Return Said.ToArray()
    End Function

    ''' <summary>
    ''' Runs the option while the web answers nothing but the database's host (its gateway): the
    ''' computer's https proxy, which every other host goes through, is down.
    ''' </summary>
    Public Function RunWithTheWebDown(OptionText As String) As String()
        Dim Was = {Environment.GetEnvironmentVariable("https_proxy"), Environment.GetEnvironmentVariable("no_proxy")}
        Environment.SetEnvironmentVariable("https_proxy", "http://127.0.0.1:9")
        Environment.SetEnvironmentVariable("no_proxy", "www.cloudhost.example")
        Try
            Return Run(OptionText)
        Finally
            Environment.SetEnvironmentVariable("https_proxy", Was(0))
            Environment.SetEnvironmentVariable("no_proxy", Was(1))
        End Try
    End Function
End Class
