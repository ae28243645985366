''' <summary>
''' Marketing and communications: the marketing extract into the results window and what its
''' buttons do with the chosen clients (SMS, email, enhanced email, MyAutoConnect, rewards, print,
''' export, notes and tasks), the message templates, promotions, site messages and the error report.
''' </summary>
<Collection("Program")>
Public Class MarketingTests
    ''' <summary>An answer that fills the date range window and clicks its OK.</summary>
    Private Shared Function Range(FromDate As String, ToDate As String) As Func(Of Form, Boolean)
        ' The returned handler gives False for any other form, so that form is not taken as
        ' answered.
        Return Function(F)
                   Dim D = TryCast(F, DateRangeForm)
                   If D Is Nothing Then Return False
                   D.StartDate.Text = FromDate
                   D.EndDate.Text = ToDate
                   D.OKBut.PerformClick()
                   ' A date that the window refuses leaves it open: it is cancelled.
                   If D.Visible Then D.CancelBut.PerformClick()
                   Return True
               End Function
    End Function

    ''' <summary>
    ''' A client of this post code with a vehicle and a service reminder due on 15/06/31; returns the
    ''' client's ID.
    ''' </summary>
    Friend Shared Function ClientDue(Tag As String, PostCode As String, Mobile As String, Email As String) As Integer
        ' Add inserts a row from field and value pairs and returns its ID.
        Dim C = Add("Clients", "FirstName", "Mia", "ClientCompany", Tag, "FullClientCompany", Tag & " Mia", "PostCode", PostCode, "Mobile", Mobile, "Email", Email)
        Dim V = NewVehicle(C, Tag.ToUpper(), "Make", "Mazda", "Model", "3")
        Dim S = Add("Services", "Service", Tag & " service", "Code", Tag)
        ' DateOn 20310615 is why the extracts ask for all of June 2031.
        Add("ServiceReminders", "ClientID", C, "VehicleID", V, "ServiceID", S, "DateOn", 20310615, "OdoOn", 90000)
        Return C
    End Function

    ''' <summary>Runs the marketing extract of the clients due for a service in June 2031 in this post code.</summary>
    Friend Shared Function Extract(PostCode As String) As ResultsForm
        ' Results windows left by a test that failed would take the next test's choices too.
        Ui(Sub() Application.OpenForms.OfType(Of ResultsForm).ToList().ForEach(Sub(x) x.Dispose()))
        Ui(Sub() MainOption("Marketing"))
        Dim M = Opened(Of MarketingForm)()
        ' The date range window opened by SRChoose is answered with June 2031.
        Answer(Range("01/06/31", "30/06/31"))
        Ui(Sub() M.SRChoose.PerformClick())
        Ui(Sub()
               ' Each test uses its own post code, so together with the service reminder check the
               ' extract holds only that test's client.
               M.SRCheck.Checked = True
               M.PostCodes.Text = PostCode
               M.OKBut.PerformClick()
           End Sub)
        Return Opened(Of ResultsForm)()
    End Function

    Private Shared Function Rows(R As ResultsForm) As List(Of String())
        ' Every cell of every row is read as text; Convert.ToString gives an empty string for a
        ' Nothing cell, so rows can be indexed by column number.
        Return Ui(Function() Enumerable.Range(0, R.ResultsGrid.Rows.Count).Select(Function(i) Enumerable.Range(0, R.ResultsGrid.Cols.Count).Select(Function(c) Convert.ToString(R.ResultsGrid.CellValues(i, c))).ToArray()).ToList())
    End Function

    <Fact>
    Public Sub MarketingExtractShowsTheClientsDueInTheRange()
        Dim C = ClientDue("Mkt30a", "9301", "0411300001", "mia@mkt30a.example")
        Dim R = Extract("9301")
        Assert.True(R IsNot Nothing, SeenText())
        Dim L = Rows(R)
        Assert.Equal(1, L.Count)
        ' Columns are checked by position: 0 the client ID, 4 the name as "Company, First", 9 the
        ' registration, 11 the service and 12 the due date as yyyyMMdd.
        Assert.Equal(CStr(C), L(0)(0))
        Assert.Equal("Mkt30a, Mia", L(0)(4))
        Assert.Equal("MKT30A", L(0)(9))
        Assert.Equal("Mkt30a service", L(0)(11))
        Assert.Equal("20310615", L(0)(12))
        Ui(Sub() R.Dispose())
    End Sub

    <Fact>
    Public Sub ExtractLeavingOutBookingsKeepsAClientWithNoVehicle()
        Dim Booked = NewClient("Mkt30b Booked")
        ' The booked client has a booking with a vehicle; the client under test below has neither.
        Add("Jobs", "JobType", "Booking", "ClientID", Booked, "VehicleID", NewVehicle(Booked, "MKT30B"))
        ' Only this client has post code 9302, given with the extra field pairs NewClient takes.
        Dim C = NewClient("Mkt30b", "FirstName", "Noa", "PostCode", "9302")
        ' Leftover results windows are disposed so that Opened finds the one this extract shows.
        Ui(Sub() Application.OpenForms.OfType(Of ResultsForm).ToList().ForEach(Sub(x) x.Dispose()))
        Ui(Sub() MainOption("Marketing"))
        Dim M = Opened(Of MarketingForm)()
        Ui(Sub()
               ' With bookings left out and no date range chosen, a client without a vehicle is
               ' still listed.
               M.ExBookingCheck.Checked = True
               M.PostCodes.Text = "9302"
               M.OKBut.PerformClick()
           End Sub)
        Dim R = Opened(Of ResultsForm)()
        Assert.True(R IsNot Nothing, SeenText())
        Dim L = Rows(R)
        ' The rows are read before the window is disposed, so it is gone even when the checks
        ' below fail.
        Ui(Sub() R.Dispose())
        Assert.Equal(1, L.Count)
        Assert.Equal(CStr(C), L(0)(0))
    End Sub

    ''' <summary>An answer that ticks the confirmation box and clicks Yes.</summary>
    Private Shared Function Confirm() As Func(Of Form, Boolean)
        Return Function(F)
                   Dim C = TryCast(F, ConfirmForm)
                   If C Is Nothing Then Return False
                   ' The box must be ticked before Yes is pressed.
                   C.ConfirmCheck.Checked = True
                   C.YesBut.PerformClick()
                   Return True
               End Function
    End Function

    ''' <summary>Runs the code with the site's own address set in the settings, which sends the mail.</summary>
    Private Shared Sub WithSiteEmail(A As Action)
        SetSiteSettings("Email", "office.jobs30@example.com")
        Try
            A()
        Finally
            ' Finally clears the address even when the action throws, so later tests do not send
            ' mail.
            SetSiteSettings("Email", "")
        End Try
    End Sub

    <Fact>
    Public Sub BulkSMSGoesToTheGatewayAndIsLogged()
        ' The mobile number is stored with spaces.
        Dim C = ClientDue("Mkt30b", "9302", "0411 300 002", "")
        ' A fresh GUID in the message lets Found pick out this run's file from the stub folder.
        Dim Tag = Guid.NewGuid.ToString("N")
        Dim SMSID = Add("SMSs", "Title", "Due 30", "Message", "Hi <!--ClientFirstName-->, your <!--ServiceDue--> is due on <!--ServiceDate--> jobs30 " & Tag)
        ' SMS is switched on for the site and switched off again in Finally.
        SetSiteSettings("SMS", 1)
        Try
            Dim R = Extract("9302")
            ' The SMS button opens the template chooser, and the confirmation follows the pick, so
            ' its answer is queued between the two.
            Ui(Sub() R.SMSBut.PerformClick())
            Answer(Confirm())
            Pick(SMSID)
            Assert.Contains("1 SMS messages sent successfully.", Seen.Last())
            Dim Sms = Found(StubFolder("sms", "sent"), Tag)
            Assert.Single(Sms)
            ' The spaces are stripped from the number, both in the sent message and in SMSLog.
            Assert.Contains("Number: 0411300002", Sms(0))
            ' Merge fields filled from the reminder: the first name, the service, and DateOn
            ' 20310615 as 15/06/31.
            Assert.Contains("Hi Mia, your Mkt30b service is due on 15/06/31 jobs30 " & Tag, Sms(0))
            Assert.Equal("0411300002", CStr(Scalar("SELECT Mobile FROM SMSLog WHERE ClientID = @p0", C)))
            Ui(Sub() R.Dispose())
        Finally
            SetSiteSettings("SMS", 0)
        End Try
    End Sub

    <Fact>
    Public Sub BulkSMSLeavesOutClientsWhoseServiceCannotBeMerged()
        ' This client has no vehicle and so no service reminder.
        Dim C = Add("Clients", "FirstName", "Ivo", "ClientCompany", "Mkt30i", "FullClientCompany", "Mkt30i Ivo", "PostCode", "9309", "Mobile", "0411300009")
        Dim SMSID = Add("SMSs", "Title", "Due 30i", "Message", "Your <!--ServiceDue--> is due jobs30")
        SetSiteSettings("SMS", 1)
        Try
            ' Any client of the post code: a client with no vehicle has no service to merge.
            Ui(Sub() MainOption("Marketing"))
            Dim M = Opened(Of MarketingForm)()
            Ui(Sub()
                   M.PostCodes.Text = "9309"
                   ' Only a post code is given, so every client in it is listed, this one
                   ' included.
                   M.OKBut.PerformClick()
               End Sub)
            Dim R = Opened(Of ResultsForm)()
            Ui(Sub() R.SMSBut.PerformClick())
            Answer(Confirm())
            Pick(SMSID)
            ' The one client counts as failed and as excluded, because <!--ServiceDue--> has
            ' nothing to merge for it.
            Assert.Equal("0 SMS messages sent successfully." & vbCrLf & vbCrLf & "1 SMS messages failed to send." & vbCrLf & vbCrLf &
                         "1 records were excluded due to merge fields that could not be resolved. | SMS results", Seen.Last())
            ' Nothing is logged for a client left out.
            Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM SMSLog WHERE ClientID = @p0", C)))
            Ui(Sub() R.Dispose())
        Finally
            SetSiteSettings("SMS", 0)
        End Try
    End Sub

    <Fact>
    Public Sub BulkEmailGoesOutWithItsMergeFields()
        Dim Tag = Guid.NewGuid.ToString("N")
        ' The tag in the email address lets Found find this mail.
        Dim C = ClientDue("Mkt30c", "9303", "", "mia." & Tag & "@mkt30c.example")
        Dim EmailID = Add("Emails", "Title", "Due jobs30", "Message", "Dear <!--ClientFirstName-->, your <!--VehicleRegistration--> is due for its <!--ServiceDue--> on <!--ServiceDate-->.")
        Dim R = Extract("9303")
        WithSiteEmail(Sub()
                      Ui(Sub() R.EmailBut.PerformClick())
                      Answer(Confirm())
                      Pick(EmailID)
                  End Sub)
        ' Only the start of the summary is compared.
        Assert.True(Seen.Last().StartsWith("1 emails sent successfully."), Seen.Last())
        Dim Mail = Found(StubFolder("mail"), Tag)
        Assert.Single(Mail)
        Assert.Contains("Subject: Due jobs30", Mail(0))
        ' The registration and the service come from the vehicle and the reminder set up by
        ' ClientDue.
        Assert.Contains("Dear Mia, your MKT30C is due for its Mkt30c service on 15/06/31.", Mail(0))
        ' Sending also records one task row with task type 2 against the client.
        Assert.Equal(1L, CLng(Scalar("SELECT COUNT(*) FROM Tasks WHERE LinkID = @p0 AND TaskType = 2", C)))
        Ui(Sub() R.Dispose())
    End Sub

    <Fact>
    Public Sub EnhancedEmailIsSentRecordedAndToldToTheRemindersServer()
        Dim Tag = Guid.NewGuid.ToString("N")
        Dim C = ClientDue("Mkt30d", "9304", "", "mia." & Tag & "@mkt30d.example")
        ' Reminders recorded for this test's site by earlier runs (each run's database starts again at EEID 1).
        For Each Old In IO.Directory.GetFiles(StubFolder("ee", "sent"), "0-930030-*.txt")
            IO.File.Delete(Old)
        Next
        ' Enhanced emails are switched on with a site ID; both the stub's file names and the
        ' booking link carry it.
        Execute("UPDATE Control SET DBEnhancedEmails = 1, SiteID = '930030'")
        Try
            Dim R = Extract("9304")
            WithSiteEmail(Sub()
                          Answer(Confirm())
                          Ui(Sub() R.EnhancedEmailBut.PerformClick())
                      End Sub)
            Assert.True(Seen.Last().StartsWith("1 emails sent successfully."), Seen.Last())
            Dim EEID = CInt(Scalar("SELECT EEID FROM EEs WHERE ClientID = @p0", C))
            ' SentDate is today as yyyyMMdd.
            Assert.Equal(CInt(Now.ToString("yyyyMMdd")), CInt(Scalar("SELECT SentDate FROM EEs WHERE EEID = @p0", EEID)))
            Dim Mail = Found(StubFolder("mail"), Tag)
            Assert.Single(Mail)
            Assert.Contains("Subject: Friendly Service Reminder", Mail(0))
            ' The HTML part is quoted-printable: soft line breaks and "=" as =3D.
            Dim Html = Mail(0).Replace("=" & vbCrLf, "").Replace("=3D", "=")
            ' In the HTML the date is written out as 15 June 2031, unlike the 15/06/31 of the
            ' plain messages.
            Assert.Contains("Dear Mia, your MKT30D is due for its Mkt30d service on 15 June 2031.", Html)
            ' The link ends with the EEID and a closing quote, so EEID 1 cannot match a link for
            ' EEID 12.
            Assert.Contains("https://www.reminders.example/ee/booking.asp?OrgID=0&SiteID=930030&EEID=" & EEID & """", Html)
            ' The mail carries an embedded JPEG part.
            Assert.Contains("Content-Type: image/jpeg", Mail(0), StringComparison.OrdinalIgnoreCase)
            ' The reminders server stub keeps each reminder as a file named from 0, the site ID
            ' and the EEID.
            Dim Sent = IO.Path.Combine(StubFolder("ee", "sent"), "0-930030-" & EEID & ".txt")
            Assert.True(IO.File.Exists(Sent), Sent)
            Assert.Contains("An enhanced email service reminder was sent to this client.", CStr(Scalar("SELECT TaskNotes FROM Tasks WHERE LinkID = @p0 AND TaskType = 2", C)))
            Ui(Sub() R.Dispose())
        Finally
            ' Both settings are restored even on failure.
            SetSiteSettings("DBEnhancedEmails", 0, "SiteID", "")
        End Try
    End Sub

    <Fact>
    Public Sub MyAutoConnectPromotionIsRefusedWhileItsModuleIsOff()
        Dim C = ClientDue("Mkt30e", "9305", "", "")
        Execute("UPDATE Clients SET PersonID = 99030 WHERE ClientID = @p0", C)
        Dim T = Add("myac_templates", "commtype", 0, "title", "Promo jobs30", "body", "Ten percent off", "url", "", "urltitle", "")
        Dim R = Extract("9305")
        Ui(Sub() R.MyACBut.PerformClick())
        Answer(Confirm())
        Pick(T)
        Dim N = Seen.Count
        ' The last two messages are the refusal and then the summary that counts the one client as
        ' failed.
        Assert.Contains("The MyAC Promotion communication is not enabled.", Seen(N - 2))
        Assert.Contains("0 MyAC communications sent successfully." & vbCrLf & "1 MyAC communications failed to send.", Seen(N - 1))
        ' No communication row exists for the client's PersonID.
        Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM myac_comms WHERE toid = 99030")))
        Ui(Sub() R.Dispose())
    End Sub

    <Fact>
    Public Sub RewardBySMSIsTakenFromTheReferralBalance()
        Dim Tag = Guid.NewGuid.ToString("N")
        Dim C = ClientDue("Mkt30f", "9306", "0411300006", "")
        ' A referral balance of 50, enough for the 40 reward.
        Execute("UPDATE Clients SET ReferBalance = 50 WHERE ClientID = @p0", C)
        SetSiteSettings("SMS", 1)
        Try
            Ui(Sub() MainOption("Marketing"))
            Dim M = Opened(Of MarketingForm)()
            Ui(Sub()
                   M.ReferCheck.Checked = True
                   M.ReferValue.Text = "40"
                   M.PostCodes.Text = "9306"
                   M.OKBut.PerformClick()
               End Sub)
            Dim R = Opened(Of ResultsForm)()
            ' Single shows that this client is the only row the referral extract gives for 9306.
            Assert.Equal(CStr(C), Rows(R).Single()(0))
            Ui(Sub() R.RewardBut.PerformClick())
            Dim F = Opened(Of RewardDetailsForm)()
            ' Two answers are queued in order: Yes to the first question, then the confirmation.
            Answer(Click("Yes"), Confirm())
            Ui(Sub()
                   F.RewardTitle.Text = "Thanks 30"
                   F.RewardText.Text = "A free wash for your referrals jobs30 " & Tag
                   F.RewardAmount.Text = "40"
                   F.RewardCom.Text = "SMS"
                   F.OKBut.PerformClick()
               End Sub)
            Assert.True(Seen.Last().Contains("1 SMS messages sent successfully."), SeenText())
            Assert.Single(Found(StubFolder("sms", "sent"), Tag))
            Dim RewardID = CInt(Scalar("SELECT RewardID FROM Rewards WHERE RewardTitle = 'Thanks 30'"))
            ' A Refers row records 40 against this reward, and the balance drops from 50 to 10.
            Assert.Equal(40D, CDec(Scalar("SELECT ReferAmount FROM Refers WHERE ClientID = @p0 AND RewardID = @p1", C, RewardID)))
            Assert.Equal(10D, CDec(Scalar("SELECT ReferBalance FROM Clients WHERE ClientID = @p0", C)))
            Ui(Sub() R.Dispose())
        Finally
            SetSiteSettings("SMS", 0)
        End Try
    End Sub

    <Fact>
    Public Sub MarketingListPrintsAndExportsToAFile()
        Dim C = ClientDue("Mkt30g", "9307", "0411300007", "mia@mkt30g.example")
        Dim R = Extract("9307")
        Ui(Sub() R.PrintBut.PerformClick())
        ' ViewerText reads the print preview.
        Assert.Contains("Mkt30g, Mia", ViewerText())
        ' Staged returns the data prepared for the 74_Marketing report; the row is picked by
        ' client name.
        Dim Row = Staged("74_Marketing").Rows.Cast(Of DataRow).Single(Function(s) CStr(s("Client")) = "Mkt30g, Mia")
        ' DateOn 20310615 is staged as 15/06/31.
        Assert.Equal("15/06/31", CStr(Row("DateOn")))
        Assert.Equal("Yes", CStr(Row("Ticked")))
        Assert.Contains("MKT30G", ReportPdf())
        Ui(Sub() R.ExportBut.PerformClick())
        Dim X = Opened(Of TextExportForm)()
        Ui(Sub() X.OKBut.PerformClick())
        Dim File = IO.Path.Combine(Application.StartupPath, "Letters", "Extract.txt")
        Assert.Contains("Extract To file", Seen.Last())
        Dim Lines = IO.File.ReadAllLines(File)
        ' Tab-separated with a header line; columns are found by header name, so their order does
        ' not matter.
        Dim Head = Lines(0).Split(vbTab(0)).ToList()
        Dim Line = Lines(1).Split(vbTab(0))
        Assert.Equal(CStr(C), Line(Head.IndexOf("ClientID")))
        Assert.Equal("MKT30G", Line(Head.IndexOf("Registration")))
        Assert.Equal("Mkt30g service", Line(Head.IndexOf("Next Service Due")))
        Assert.Equal("15/06/31", Line(Head.IndexOf("Next Service Due Date")))
        Ui(Sub() R.Dispose())
    End Sub

    <Fact>
    Public Sub BookingExtractExportsTheBookingDateAsADate()
        Dim C = Add("Clients", "FirstName", "Mia", "ClientCompany", "Mkt56b", "FullClientCompany", "Mkt56b Mia", "PostCode", "9356")
        ' A booking whose start, end and opened dates are all 20310620.
        Add("Jobs", "ClientID", C, "VehicleID", NewVehicle(C, "MKT56B"), "JobType", "Booking", "StartDate", 20310620, "EndDate", 20310620, "OpenedDate", 20310620)
        Ui(Sub() Application.OpenForms.OfType(Of ResultsForm).ToList().ForEach(Sub(x) x.Dispose()))
        Ui(Sub() MainOption("Marketing"))
        Dim M = Opened(Of MarketingForm)()
        ' The same June range is applied here to bookings, through BChoose.
        Answer(Range("01/06/31", "30/06/31"))
        Ui(Sub() M.BChoose.PerformClick())
        Ui(Sub()
               M.BCheck.Checked = True
               M.PostCodes.Text = "9356"
               M.OKBut.PerformClick()
           End Sub)
        Dim R = Opened(Of ResultsForm)()
        Ui(Sub() R.ExportBut.PerformClick())
        Ui(Sub() Opened(Of TextExportForm)().OKBut.PerformClick())
        Dim Lines = IO.File.ReadAllLines(IO.Path.Combine(Application.StartupPath, "Letters", "Extract.txt"))
        Dim Head = Lines(0).Split(vbTab(0)).ToList()
        ' The booking date lands in the Next Service Due Date column as 20/06/31 rather than as
        ' the stored yyyyMMdd number.
        Assert.Equal("20/06/31", Lines(1).Split(vbTab(0))(Head.IndexOf("Next Service Due Date")))
        Ui(Sub() R.Dispose())
    End Sub

    <Fact>
    Public Sub ResultsRowOpensItsClientVehicleBookingNoteAndTask()
        Dim C = ClientDue("Mkt30h", "9308", "", "")
        Dim R = Extract("9308")
        ' Row 0 is the only client in 9308.
        Ui(Sub() R.ResultsGrid.SetCurRow(0))
        Ui(Sub() R.ClientBut.PerformClick())
        Dim CF = Opened(Of ClientDetailsForm)()
        Assert.Equal(CStr(C), Ui(Function() CF.ClientID.Text))
        Ui(Sub() CF.Close())
        Ui(Sub() R.VehicleBut.PerformClick())
        Dim VF = Opened(Of VehicleDetailsForm)()
        Assert.Equal("MKT30H", Ui(Function() VF.Registration.Text))
        Ui(Sub() VF.Close())

        Ui(Sub() R.BookingBut.PerformClick())
        Dim B = Opened(Of BookingDetailsForm)()
        Ui(Sub()
               B.StartDate.Text = "20/06/31"
               B.EndDate.Text = "20/06/31"
               B.OKBut.PerformClick()
           End Sub)
        Dim J = CInt(Scalar("SELECT JobID FROM Jobs WHERE ClientID = @p0 AND JobType = 'Booking'", C))
        ' The saved booking carries the reminder's service as a job item.
        Assert.Equal("Mkt30h service", CStr(Scalar("SELECT Service FROM JobItems INNER JOIN Services ON JobItems.ServiceID = Services.ServiceID WHERE JobID = @p0", J)))

        Ui(Sub() R.TaskBut.PerformClick())
        Dim T = Opened(Of TaskForm)()
        Ui(Sub()
               T.TaskTitle.Text = "Call Mkt30h"
               T.DueTime.Text = "9:00AM"
               T.OKBut.PerformClick()
           End Sub)
        Assert.Equal(1L, CLng(Scalar("SELECT COUNT(*) FROM Tasks WHERE ItemType = 3 AND TaskType = 2 AND LinkID = @p0 AND TaskTitle = 'Call Mkt30h'", C)))
        ' Column 16 of the results row reads 1 once the task is added.
        Assert.Equal("1", Rows(R)(0)(16))

        Ui(Sub() R.NoteBut.PerformClick())
        Dim N = Opened(Of NoteForm)()
        Ui(Sub()
               N.TaskTitle.Text = "Spoke to Mkt30h"
               N.OKBut.PerformClick()
           End Sub)
        ' The note is stored in Tasks too, with ItemType 1 where the task had 3.
        Assert.Equal(1L, CLng(Scalar("SELECT COUNT(*) FROM Tasks WHERE ItemType = 1 AND TaskType = 2 AND LinkID = @p0 AND TaskTitle = 'Spoke to Mkt30h'", C)))
        Ui(Sub() R.Dispose())
    End Sub

    <Fact>
    Public Sub SMSAndEmailTemplatesAreSavedFromTheirLists()
        ' NewFromList opens the named list and hands back its details window through Details.
        Dim S = NewFromList(Of SMSDetailsForm)("SMS message templates").Details
        Ui(Sub()
               S.Title.Text = "Ready 30"
               S.Message.Text = "Your car is ready jobs30"
               S.OKBut.PerformClick()
           End Sub)
        Assert.Equal("Your car is ready jobs30", CStr(Scalar("SELECT Message FROM SMSs WHERE Title = 'Ready 30'")))
        Dim E = NewFromList(Of EmailDetailsForm)("Email message templates").Details
        Ui(Sub()
               E.Title.Text = "Welcome 30"
               E.Message.Text = "Dear <!--ClientFirstName-->, welcome jobs30"
               E.OKBut.PerformClick()
           End Sub)
        Assert.Equal("Dear <!--ClientFirstName-->, welcome jobs30", CStr(Scalar("SELECT Message FROM Emails WHERE Title = 'Welcome 30'")))
        ' The template lists are closed once both templates are saved.
        Ui(Sub() Application.OpenForms.OfType(Of PicklistForm).ToList().ForEach(Sub(x) x.Close()))
    End Sub

    <Fact>
    Public Sub AnSMSTemplateWithNoMessageIsRefused()
        Dim S = NewFromList(Of SMSDetailsForm)("SMS message templates").Details
        Ui(Sub()
               S.Title.Text = "Empty 30"
               S.OKBut.PerformClick()
           End Sub)
        Assert.Contains("Please enter the content of this SMS.", Seen.Last())
        ' Refused, the window stays open.
        Assert.True(Ui(Function() S.Visible))
        Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM SMSs WHERE Title = 'Empty 30'")))
        Ui(Sub()
               S.Close()
               Opened(Of PicklistForm)().Close()
           End Sub)
    End Sub

    <Fact>
    Public Sub SpellCheckOfAnSMSTemplateReplacesAMisspeltWord()
        Dim S = NewFromList(Of SMSDetailsForm)("SMS message templates").Details
        Dim Offered As New List(Of String)
        Answer(Function(F)
                   ' The handler takes the first form that has a ListBox and gives False for any
                   ' other, leaving that form unanswered.
                   Dim L = AllControls(F).OfType(Of ListBox).FirstOrDefault()
                   If L Is Nothing Then Return False
                   Offered.AddRange(L.Items.Cast(Of Object).Select(Function(x) CStr(x)))
                   ' "ready" is selected and then Change is pressed through the Click handler.
                   L.SelectedItem = "ready"
                   Return Click("Change")(F)
               End Function)
        Ui(Sub()
               S.Message.Text = "Your car is redy for collection"
               S.SpellCheckBut.PerformClick()
           End Sub)
        Assert.Contains("ready", Offered)
        Assert.Equal("Your car is ready for collection", Ui(Function() S.Message.Text))
        Ui(Sub()
               S.Close()
               Opened(Of PicklistForm)().Close()
           End Sub)
    End Sub

    <Fact>
    Public Sub PromotionIsSavedFromItsList()
        Dim P = NewFromList(Of PromotionDetailsForm)("Promotions").Details
        Ui(Sub()
               P.Promotion.Text = "Winter 30"
               P.Code.Text = "W30"
               ' Dates typed as dd/MM/yy are saved as yyyyMMdd: 01/06/31 becomes 20310601 and
               ' 31/08/31 becomes 20310831.
               P.StartDate.Text = "01/06/31"
               P.EndDate.Text = "31/08/31"
               P.OKBut.PerformClick()
           End Sub)
        Assert.Equal(20310601, CInt(Scalar("SELECT StartDate FROM Promotions WHERE Code = 'W30'")))
        Assert.Equal(20310831, CInt(Scalar("SELECT EndDate FROM Promotions WHERE Code = 'W30'")))
        Ui(Sub() Opened(Of PicklistForm)().Close())
    End Sub

    <Fact>
    Public Sub SiteMessageIsHiddenFromItsListAndNoneCanBeCreated()
        Dim ID = Add("SMs", "SM", "Office closed jobs30", "SMDate", 20310101)
        Ui(Sub() MainOption("Site messages"))
        Dim PL = Opened(Of PicklistForm)()
        ' New is disabled, so site messages cannot be created from this list.
        Assert.False(Ui(Function() PL.NewBut.Enabled))
        ' EditRecord opens the message by its ID.
        EditRecord(PL, ID)
        Dim F = Opened(Of SMDetailsForm)()
        Assert.Equal("Office closed jobs30", Ui(Function() F.SM.Text))
        Dim N = Seen.Count
        Ui(Sub()
               F.IsHidden.Checked = True
               F.OKBut.PerformClick()
           End Sub)
        ' Hidden is stored as 1.
        Assert.Equal(1, CInt(Scalar("SELECT Hidden FROM SMs WHERE SMID = @p0", ID)))
        ' Saved, it closes without asking whether to lose the changes.
        Assert.Equal(N, Seen.Count)
        Assert.False(Ui(Function() F.Visible))
        Ui(Sub() PL.Close())
    End Sub

    <Fact>
    Public Sub ErrorBoxSendsItsReportToSupport()
        Dim Tag = Guid.NewGuid.ToString("N")
        Dim Label As String = Nothing
        Answer(Function(F)
                   Dim B = TryCast(F, MyMsgBoxForm)
                   If B Is Nothing Then Return False
                   ' Waits up to 20 seconds, pumping messages, for the label to report the send.
                   Dim Until = Now.AddSeconds(20)
                   Do While Not B.ErrorLabel.Text.StartsWith("Error report ") And Now < Until
                       Application.DoEvents()
                   Loop
                   Label = B.ErrorLabel.Text
                   B.OKBut.PerformClick()
                   Return True
               End Function)
        ' The site address lets the report be mailed; DisplayException shows the error box that
        ' the handler answers.
        WithSiteEmail(Sub() Ui(Sub() DisplayException(New Exception("Disk full jobs30 " & Tag), "while testing")))
        ' Label holds the text the handler captured before pressing OK.
        Assert.Equal("Error report sent.", Label)
        Dim Mail = Found(StubFolder("mail"), Tag)
        Assert.Single(Mail)
        Assert.Contains("To: support@vendor.example", Mail(0))
        Assert.Contains("Subject: V4 error report", Mail(0))
    End Sub
End Class
