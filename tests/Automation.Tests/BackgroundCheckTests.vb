Imports System.Drawing
Imports System.IO

''' <summary>
''' The checks that MainForm's timer runs by itself (MainForm.MyCheckClass.DoCheck), each made due
''' with CheckDue and left to the timer, on the stand-in servers under names of these tests' own.
''' </summary>
<Collection("Program")>
Public Class BackgroundCheckTests
    ''' <summary>
    ''' Makes the check due and lets the timer run it. The checks run one a tick in their list's
    ''' order, so just after the start, when all are due, a later one waits its turn a few seconds.
    ''' </summary>
    Private Shared Sub RunCheck(Name As String)
        ' CheckDue comes first so that the timer's next pass counts this check as due. The wait
        ' below looks only at LastRun, so it shows that the check ran, not what it did, and each
        ' test asserts the effect itself.
        CheckDue(Name)
        ' Any stops at the first PumpUntil that returns True, so the check gets up to four
        ' PumpUntil waits in a row before the assertion fails. This covers the case in the
        ' summary, where several due checks are queued ahead of this one.
        Assert.True(Enumerable.Range(0, 4).Any(Function(i) PumpUntil(Function() LastRun(Name) > Date.MinValue)), "The timer did not run " & Name)
    End Sub

    ''' <summary>A site ID of these tests' own, so the stand-ins' folders are theirs.</summary>
    Private Shared Function OwnSite() As String
        ' The "N" format writes the GUID as 32 hex digits with no hyphens, and eight of them
        ' follow the fixed prefix, so two runs almost never share a site ID.
        Return "jobs32-" & Guid.NewGuid.ToString("N").Substring(0, 8)
    End Function

    ''' <summary>Runs the code with Control.SiteID and the INI settings given (section, key, value, ...), then puts them back.</summary>
    Private Shared Sub WithSettings(Site As String, Ini As String(), A As Action)
        Dim WasSite = Scalar("SELECT SiteID FROM Control")
        ' Each old value is read before anything changes and kept in the same section, key, value
        ' layout, so that SetIniSettings can take it back in the Finally. For example {"Messages",
        ' "Site", "1"} gives {"Messages", "Site", whatever GetIniVal returned}. Integer division
        ' drops a trailing one or two elements that do not make a whole triple.
        Dim Was = Enumerable.Range(0, Ini.Length \ 3).SelectMany(Function(i) {Ini(3 * i), Ini(3 * i + 1), Ui(Function() GetIniVal(Ini(3 * i), Ini(3 * i + 1)))}).ToArray()
        ' The site ID changes before the INI settings. Both are put back in the Finally whether A
        ' passes or throws.
        Execute("UPDATE Control SET SiteID = @p0", Site)
        SetIniSettings(Ini)
        Try
            A()
        Finally
            Execute("UPDATE Control SET SiteID = @p0", WasSite)
            SetIniSettings(Was)
        End Try
    End Sub

    <Fact>
    Public Sub DiaryClockShowsTheTimeInTheDiaryTitle()
        Ui(Sub() MainOption("Diary"))
        Dim D = Opened(Of DiaryForm)()
        ' Resetting the title first means that a title ending in the date can only have come from
        ' this run of the check.
        Ui(Sub() D.Text = "Diary")
        RunCheck("DateTime")
        ' Now is read again on each poll, so the expected date follows the clock. The failure
        ' message is evaluated after PumpUntil returns, so it shows the title as it stood when the
        ' wait ended.
        Assert.True(PumpUntil(Function() D.Text.StartsWith("Diary - ") AndAlso D.Text.EndsWith(Now.ToString("dddd d MMMM yyyy"))), Ui(Function() D.Text))
    End Sub

    <Fact>
    Public Sub AutoLogoutKeepsAUserWhoUsedTheKeyboardWithinTheLogoutMinutes()
        ' The user presses a key (the X server's last input, which GetLastInputInfo reads).
        Using P = Process.Start(New ProcessStartInfo("xdotool", "key shift") With {.UseShellExecute = False})
            P.WaitForExit()
        End Using
        ' Past the logout minutes the program would restart itself (ShutDown(True)), and this test
        ' process with it: the check runs only once the key press has been seen.
        Assert.InRange(Ui(Function() GetIdleTime()), 0, 20)
        Dim WasUser = Ui(Function() CurrentUserID)
        Dim U = Add("Users", "Username", "Idle32", "Password", Ui(Function() MyMD5("idle32")), "Usertype", "Office")
        Try
            Ui(Sub()
                   ' GetControlVariables is called after SetIniVal so that the new Logout value
                   ' reaches AutoLogout. The next assertion confirms this before the check runs.
                   SetIniVal("Users", "Logout", "1")
                   GetControlVariables()
                   GlobModule.Security = True
                   CurrentUserID = U
               End Sub)
            ' AutoLogout must read 1 here. Otherwise the check below would not apply the logout
            ' rule at all, and the test would pass without testing anything.
            Assert.Equal(1, Ui(Function() AutoLogout))
            RunCheck("Autologout")
            ' The test sees that the check kept the user by two results: the same user is still
            ' current, and no shutdown is under way.
            Assert.Equal(U, Ui(Function() CurrentUserID))
            Assert.False(Ui(Function() ShuttingDown))
        Finally
            Ui(Sub()
                   SetIniVal("Users", "Logout", "")
                   ' GetControlVariables runs again after the Logout value is cleared, so the
                   ' program stops applying the one-minute rule once the test ends.
                   GetControlVariables()
                   CurrentUserID = WasUser
               End Sub)
        End Try
    End Sub

    <Fact>
    Public Sub ActiveFormsShowWhichRecordAnotherWorkstationAlsoHasOpen()
        Dim C = NewClient("Shared32")
        Dim F = OpenFromList(Of ClientDetailsForm)("Clients", C, "Shared32")
        ' This finds the panel entry for this form by matching its Tag, read as an integer, to the
        ' form's FormID. It then takes the first Label inside that entry.
        Dim Label = Ui(Function() GetMainFormRef().FormListPanel.Controls.Cast(Of Control).First(Function(p) GetInteger(p.Tag) = F.FormID).Controls.OfType(Of Label).First())
        ' Tip is a function rather than a value, so each call reads the tool tip as it stands at
        ' that moment. FormUsersTip is a Shared non-public field of MainModule, reached by
        ' reflection, and GetToolTip gives only the text set for this one label.
        Dim Tip = Function() Ui(Function() CType(GetType(MainModule).GetField("FormUsersTip", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).GetValue(Nothing), ToolTip).GetToolTip(Label))
        ' This workstation's own access is recorded; another workstation opens the same client.
        Assert.Equal(1L, CLng(Scalar("SELECT COUNT(*) FROM NetworkAccess WHERE Mode = @p0 AND ID = @p1 AND MID = @p2", CInt(PickMode.PM_Clients), C, Ui(Function() GetAutomationClientName()))))
        Add("NetworkAccess", "Mode", CInt(PickMode.PM_Clients), "ID", C, "MID", "Front32", "User", "Sue32")
        Try
            RunCheck("Active forms")
            Assert.Equal(Color.Red, Ui(Function() Label.ForeColor))
            ' The tip is a heading line, then each other user as "user on workstation". The
            ' assertion is an exact match, so this workstation's own row does not appear in it.
            Assert.Equal("Also open by:" & vbCrLf & "Sue32 on Front32", Tip())
            ' The other workstation closes it.
            Execute("DELETE FROM NetworkAccess WHERE MID = 'Front32'")
            RunCheck("Active forms")
            ' When the other row is gone, the label goes back to the system's normal text colour
            ' and the tip to an empty string. So the check clears the warning as well as setting
            ' it.
            Assert.Equal(SystemColors.ControlText, Ui(Function() Label.ForeColor))
            Assert.Equal("", Tip())
        Finally
            ' Deleting again covers a failure before the first delete. When the first delete
            ' already ran, this removes no rows.
            Execute("DELETE FROM NetworkAccess WHERE MID = 'Front32'")
            Ui(Sub() F.Close())
        End Try
        ' With the form closed and the other row gone, no row is left for this client. So closing
        ' the form also removed this workstation's own access row.
        Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM NetworkAccess WHERE Mode = @p0 AND ID = @p1", CInt(PickMode.PM_Clients), C)))
    End Sub

    <Fact>
    Public Sub SiteMessagesAreShownLoggedAndToldDone()
        Dim Site = OwnSite()
        Dim Dir = StubFolder("sitemessages", "0-" & Site)
        ' The file separates its lines with a bare LF. The assertions look for CRLF, so the check
        ' turns the line break into CRLF both on screen and in the SMs table.
        File.WriteAllText(Path.Combine(Dir, "a.txt"), "Closed on Friday 32" & vbLf & "for the upgrade")
        Dim Was = Scalar("SELECT DBSiteMessages FROM Control")
        Execute("UPDATE Control SET DBSiteMessages = 1")
        Try
            WithSettings(Site, {"Messages", "Site", "1"},
                         Sub()
                             ' Seen is counted before the run, so that only messages shown
                             ' afterwards are searched.
                             Dim N = Seen.Count
                             RunCheck("Site messages")
                             Assert.Contains(Seen.Skip(N), Function(t) t.Contains("Closed on Friday 32" & vbCrLf & "for the upgrade"))
                             ' SMDate is compared with GetMyDateFromDate of today, so the message
                             ' is logged under the day the check ran.
                             Assert.Equal(1L, CLng(Scalar("SELECT COUNT(*) FROM SMs WHERE SM = @p0 AND SMDate = @p1", "Closed on Friday 32" & vbCrLf & "for the upgrade", GetMyDateFromDate(Date.Today))))
                             Assert.False(File.Exists(Path.Combine(Dir, "a.txt")))
                             ' The file is moved into a done subfolder under a name matching
                             ' *-a.txt. Single proves that exactly one such copy exists.
                             Assert.Single(Directory.GetFiles(Path.Combine(Dir, "done"), "*-a.txt"))
                         End Sub)
        Finally
            ' This runs whether the assertions pass or not, after WithSettings has already put
            ' back the site ID and INI values.
            SetSiteSettings("DBSiteMessages", Was)
        End Try
    End Sub

    <Fact>
    Public Sub SMSReplyFromAClientIsShownAndMadeATask()
        ' This makes a ten-digit mobile starting 04 from the clock. For example, if Ticks \ 7 ends
        ' in 12345678, the number is 0412345678. Dividing by 7 keeps it apart from the number the
        ' delivery test builds from the same clock.
        Dim Mobile = "04" & ((Now.Ticks \ 7) Mod 100000000).ToString("00000000")
        Dim CID = NewClient("Replied32", "Mobile", Mobile)
        Dim Was = Scalar("SELECT SMS FROM Control")
        Execute("UPDATE Control SET SMS = 1")
        ' The sender is written with country code 61 and the leading 0 dropped, so 0412345678
        ' becomes +61412345678. The check must match that form back to the local number stored on
        ' the client. The message follows after one LF.
        File.WriteAllText(Path.Combine(StubFolder("sms", "replies"), "jobs32-" & Guid.NewGuid.ToString("N") & ".txt"), "+61" & Mobile.Substring(1) & vbLf & "Yes please book it in 32")
        Try
            WithSettings("3232", {"SMS", "Replies", "1"},
                         Sub()
                             RunCheck("SMS replies")
                             ' The form opening is the first sign that the reply was read. If it
                             ' never opens, the failure shows every message seen.
                             Assert.True(PumpUntil(Function() Application.OpenForms.OfType(Of SMSRepliesForm).Any()), SeenText())
                             Dim R = Opened(Of SMSRepliesForm)()
                             ' Each grid row becomes its cell values joined with "|". The
                             ' assertions can then look for the client and the text anywhere in
                             ' the row, whatever the columns are.
                             Dim Rows = Ui(Function() Enumerable.Range(0, R.SMSGrid.Rows.Count).Select(Function(x) String.Join("|", Enumerable.Range(0, R.SMSGrid.Cols.Count).Select(Function(c) CStr(R.SMSGrid.CellValues(x, c))))).ToList())
                             Assert.True(Rows.Any(Function(x) x.Contains("Replied32") AndAlso x.Contains("Yes please book it in 32")), String.Join(vbLf, Rows))
                             Ui(Sub() R.Close())
                         End Sub)
        Finally
            SetSiteSettings("SMS", Was)
        End Try
        ' A reply from a client's mobile is a task for the client and a log row.
        Assert.Equal("Yes please book it in 32", CStr(Scalar("SELECT TaskNotes FROM Tasks WHERE LinkID = @p0 AND TaskTitle = 'SMS Reply Received'", CID)))
        Assert.Equal(1L, CLng(Scalar("SELECT COUNT(*) FROM SMSLog WHERE ClientID = @p0 AND IsReply", CID)))
    End Sub

    <Fact>
    Public Sub SMSDeliveryUpdateIsShownAgainstItsClient()
        ' Unlike the reply test, the ticks are not divided by 7, so the two tests seldom build the
        ' same number.
        Dim Mobile = "04" & (Now.Ticks Mod 100000000).ToString("00000000")
        Dim CID = NewClient("Texted32", "Mobile", Mobile)
        Dim Was = Scalar("SELECT SMS FROM Control")
        Execute("UPDATE Control SET SMS = 1")
        ' A delivery update has four LF-separated lines: the sender in the same +61 form, a
        ' status, a code and the original message.
        File.WriteAllText(Path.Combine(StubFolder("sms", "updates"), "jobs32-" & Guid.NewGuid.ToString("N") & ".txt"), "+61" & Mobile.Substring(1) & vbLf & "Delivered" & vbLf & "201" & vbLf & "Your car is ready 32")
        Try
            WithSettings("3232", {"SMS", "Replies", "1"},
                         Sub()
                             RunCheck("SMS replies")
                             Assert.True(PumpUntil(Function() Application.OpenForms.OfType(Of SMSRepliesForm).Any()), SeenText())
                             Dim R = Opened(Of SMSRepliesForm)()
                             Dim Rows = Ui(Function() Enumerable.Range(0, R.SMSGrid.Rows.Count).Select(Function(x) String.Join("|", Enumerable.Range(0, R.SMSGrid.Cols.Count).Select(Function(c) CStr(R.SMSGrid.CellValues(x, c))))).ToList())
                             Assert.True(Rows.Any(Function(x) x.Contains("Texted32") AndAlso x.Contains(Mobile) AndAlso x.Contains("Your car is ready 32")), String.Join(vbLf, Rows))
                             ' The grid shows the status and code as "status (code): " ahead of
                             ' the rest of the entry.
                             Assert.True(Rows.Any(Function(x) x.Contains("Delivered (201): ")), String.Join(vbLf, Rows))
                             Ui(Sub() R.Close())
                         End Sub)
        Finally
            SetSiteSettings("SMS", Was)
        End Try
        ' A delivery update makes no task and no log row.
        Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM SMSLog WHERE ClientID = @p0", CID)))
    End Sub

    <Fact>
    Public Sub PingTellsTheVendorThisClientAndItsVersion()
        Dim Log = Path.Combine(StubFolder("vendor"), "pings.tsv")
        ' Lines already in the shared log are counted first. A missing file counts as zero lines.
        Dim Before = If(File.Exists(Log), File.ReadAllLines(Log).Length, 0)
        RunCheck("Ping")
        ' Only lines added after Before are looked at, and of those only the last, so an older
        ' ping cannot satisfy the test. LastOrDefault gives Nothing when no line was added, which
        ' fails the NotNull assertion instead of an index.
        Dim Line = File.ReadAllLines(Log).Skip(Before).Select(Function(l) l.Split(CChar(vbTab))).LastOrDefault()
        Assert.NotNull(Line)
        ' In a tab-separated ping line, the fourth, fifth and sixth fields carry the client name,
        ' the program version and the OS version string.
        Assert.Equal(Ui(Function() GetAutomationClientName()), Line(3))
        Assert.Equal(Ui(Function() GetProgramVersionNumber()).ToString(), Line(4))
        Assert.Equal(Environment.OSVersion.VersionString, Line(5))
    End Sub

    <Fact>
    Public Sub AutoUpdateAsksTheCloudForTheNewestVersion()
        ' The timer runs the check soon after the start, then hourly. (Under the test runner
        ' Application.ProductVersion is the runner's, which the check cannot compare, so only its
        ' first run asks; Automation.exe's own version is the plain "1.0.0".)
        Dim Log = Path.Combine(StubFolder("cloud"), "versionchecks.tsv")
        Dim Db = Ui(Function() MySQLGetCurrentDatabaseName())
        ' The "s" format puts the year first and uses fixed-width fields, so comparing two such
        ' strings ordinally orders them as times. The one second taken off lets a line written in
        ' the same second as the start still count.
        Dim Since = Process.GetCurrentProcess().StartTime.ToUniversalTime().AddSeconds(-1).ToString("s")
        ' A line counts only if it has more than three fields, this program's database in the
        ' third, and a first field no earlier as text than Since. Lines from earlier processes are
        ' therefore ignored.
        Dim Asked = Function() File.Exists(Log) AndAlso File.ReadAllLines(Log).Select(Function(l) l.Split(CChar(vbTab))).Any(Function(c) c.Length > 3 AndAlso c(2) = Db AndAlso String.CompareOrdinal(c(0), Since) >= 0)
        ' There is no CheckDue here. The test waits for the timer's own run after the start, for
        ' up to four PumpUntil waits.
        Assert.True(Enumerable.Range(0, 4).Any(Function(i) PumpUntil(Asked)), SeenText())
        ' This program is the newest version that the cloud holds: nothing is downloaded and it keeps running.
        Assert.False(Ui(Function() ShuttingDown))
        Assert.True(Ui(Function() Application.OpenForms.OfType(Of MainForm).Any()))
    End Sub

    <Fact>
    Public Sub EnhancedEmailBookingResponseOpensABookingForItsClient()
        Dim Site = OwnSite()
        Dim C = NewClient("Responder32", "FirstName", "Rae", "Mobile", "0400 032 032")
        Dim V = NewVehicle(C, "EE32", "Make", "Subaru", "Model", "Forester")
        Dim S = Add("Services", "Service", "Logbook 32", "Code", "LB32")
        Dim EE = Add("EEs", "ClientID", C, "VehicleID", V, "ServiceID", S, "SentDate", GetMyDateFromDate(Date.Today.AddDays(-3)))
        Dim Day = Date.Today.AddDays(5)
        ' The response file is named after the organisation 0, this test's own site and the EEs
        ' row's ID, and the same three values appear in its header.
        Dim Response = Path.Combine(StubFolder("ee", "responses"), "0-" & Site & "-" & EE & ".txt")
        ' The file holds header lines of the form "name: value", then an empty line, then a body
        ' that the form shows as the work to do. SentDate is written yyyyMMdd, while the other
        ' dates use yyyy-MM-dd.
        File.WriteAllText(Response, "OrgID: 0" & vbLf & "SiteID: " & Site & vbLf & "EEID: " & EE & vbLf & "SentDate: " & Date.Today.AddDays(-3).ToString("yyyyMMdd") & vbLf &
                          "ResponseDate: " & Date.Today.ToString("yyyy-MM-dd") & vbLf & "StartDate: " & Day.ToString("yyyy-MM-dd") & vbLf & "StartTime: 14:30" & vbLf &
                          "EndDate: " & Day.ToString("yyyy-MM-dd") & vbLf & "EndTime: 16:00" & vbLf & vbLf & "Brakes pulling left 32")
        Dim Was = Scalar("SELECT DBEnhancedEmails FROM Control")
        Execute("UPDATE Control SET DBEnhancedEmails = 1")
        Try
            WithSettings(Site, {"Enhanced", "Response", "1"},
                         Sub()
                             RunCheck("Booking responses")
                             Dim R = Opened(Of RemoteBookingForm)()
                             Assert.True(R IsNot Nothing, SeenText())
                             Assert.Equal(EE.ToString, Ui(Function() R.EEID.Text))
                             Assert.Equal("Responder32", Ui(Function() R.ClientCompany.Text))
                             Assert.Equal("EE32", Ui(Function() R.Registration.Text))
                             Assert.Equal("Logbook 32", Ui(Function() R.Service.Text))
                             ' The 24-hour 14:30 from the file shows in 12-hour form, with no
                             ' space before PM.
                             Assert.Equal("2:30PM", Ui(Function() R.StartTime.Text))
                             Assert.Equal("Brakes pulling left 32", Ui(Function() R.WorkDone.Text))
                             ' Opening the response also stamps today's date, in GetMyDateFromDate
                             ' form, on the EEs row.
                             Assert.Equal(GetMyDateFromDate(Date.Today), CInt(Scalar("SELECT ResponseDate FROM EEs WHERE EEID = @p0", EE)))
                             ' Accepted once the client is called: the booking opens with the response's time and work.
                             Answer(Click("Yes"))
                             Ui(Sub() R.AcceptBut.PerformClick())
                             Dim B = Opened(Of BookingDetailsForm)()
                             Assert.True(B IsNot Nothing, SeenText())
                             ' The booking shows the response's StartDate in dd/MM/yy form, not
                             ' the date the response came in.
                             Assert.Equal(Day.ToString("dd/MM/yy"), Ui(Function() B.StartDate.Text))
                             Assert.Equal("Brakes pulling left 32", Ui(Function() B.WorkDone.Text))
                             ' Accepting writes a "Received: " line into the response file itself.
                             Assert.Contains("Received: ", File.ReadAllText(Response))
                             Ui(Sub() B.OKBut.PerformClick())
                             ' Pressing OK saves a job for this client and vehicle whose StartDate
                             ' is the response's day.
                             Assert.Equal(GetMyDateFromDate(Day), CInt(Scalar("SELECT StartDate FROM Jobs WHERE VehicleID = @p0 AND ClientID = @p1", V, C)))
                         End Sub)
        Finally
            SetSiteSettings("DBEnhancedEmails", Was)
            ' File.Delete does not throw when the file is already gone, so this cleans up whatever
            ' state the test left.
            File.Delete(Response)
        End Try
    End Sub

    ''' <summary>Runs the code with this workstation as the comms node, then puts the node back.</summary>
    Private Shared Sub AsCommsNode(A As Action(Of String))
        Dim Node = Ui(Function() GetAutomationClientName())
        Dim Was = Scalar("SELECT SettingValue FROM NodeSettings WHERE SettingName = 'NodeName'")
        ' Deleting before inserting leaves a single NodeName row, whether or not one existed
        ' before.
        Execute("DELETE FROM NodeSettings WHERE SettingName = 'NodeName'")
        Execute("INSERT INTO NodeSettings (SettingName, SettingValue) VALUES ('NodeName', @p0)", Node)
        ' GetCommsNode is called after each change to the table so the program reads the node
        ' again. Without it the node change would not take effect.
        Ui(Sub() GetCommsNode())
        Try
            A(Node)
        Finally
            Execute("DELETE FROM NodeSettings WHERE SettingName = 'NodeName'")
            ' If there was no NodeName row before, none is put back.
            If Was IsNot Nothing Then Execute("INSERT INTO NodeSettings (SettingName, SettingValue) VALUES ('NodeName', @p0)", Was)
            Ui(Sub() GetCommsNode())
        End Try
    End Sub

    <Fact>
    Public Sub CommsNodeSendsTheEmailAskedForAndShowsARequestToCloseAJob()
        Dim Addr = "node." & Guid.NewGuid.ToString("N").Substring(0, 8) & ".jobs32@example.com"
        Dim C = NewClient("Noded32", "FirstName", "Ned", "Email", Addr)
        Dim V = NewVehicle(C, "ND32")
        Dim J = Add("Jobs", "ClientID", C, "VehicleID", V, "JobType", "Job", "OpenedDate", GetMyDateFromDate(Date.Today))
        SetSiteSettings("Email", "office.jobs32@example.com")
        Try
            AsCommsNode(Sub(Node)
                            ' A workstation asks the node to email the client about the vehicle.
                            Dim M = Add("IntMsgs", "From", "Front32", "Subject", "Email", "To", Node, "Status", 0)
                            ' Each pair is an item name and its value, stored as text in
                            ' IntMsgItems under the message's IMID.
                            For Each Item In {({"ClientID", CStr(C)}), ({"VehicleID", CStr(V)}), ({"Message", "Your Subaru is ready 32"})}
                                Add("IntMsgItems", "IMID", M, "ItemName", Item(0), "ItemValue", Item(1))
                            Next
                            RunCheck("Node")
                            ' The mail is found by the client's unique address in the mail folder,
                            ' so older mail for other tests is not picked up.
                            Dim Mail = Found(StubFolder("mail"), Addr).FirstOrDefault()
                            Assert.True(Mail IsNot Nothing, SeenText())
                            Assert.Contains("Your Subaru is ready 32", Mail)
                            ' TaskNotes is matched with LIKE and a trailing %, so only its start
                            ' must be the message. The title names this site through Sitename, and
                            ' Method records the send as an email.
                            Assert.Equal("Email|Message from " & Ui(Function() Sitename), CStr(Scalar("SELECT CONCAT(Method, '|', TaskTitle) FROM Tasks WHERE LinkID = @p0 AND TaskType = 2 AND ItemType = 1 AND TaskNotes LIKE 'Your Subaru is ready 32%'", C)))
                            ' Null shows that the message row is deleted once the node has handled
                            ' it.
                            Assert.Null(Scalar("SELECT IMID FROM IntMsgs WHERE IMID = @p0", M))

                            ' Another asks to close the job: it is flagged and the request waits in the Tasks button.
                            Dim K = Add("IntMsgs", "From", "Front32", "Subject", "Close Job " & J, "To", Node, "Status", 0)
                            RunCheck("Node")
                            ' SpecialFlag 1 on the job is how the close request is marked.
                            Assert.Equal(1, CInt(Scalar("SELECT SpecialFlag FROM Jobs WHERE JobID = @p0", J)))
                            Assert.True(Opened(Of OnlineRequestForm)() IsNot Nothing, SeenText())
                            ' The second item of the Tasks menu now starts with the
                            ' online-requests heading. A count follows the opening parenthesis.
                            Assert.StartsWith("Online requests (", Ui(Function() MyTasksContextMenu.Items(1).Text))
                            Execute("DELETE FROM IntMsgs WHERE IMID = @p0", K)
                        End Sub)
        Finally
            SetSiteSettings("Email", "")
        End Try
    End Sub

    <Fact>
    Public Sub MyAutoConnectSyncStaysBehindItsModule()
        Dim C = NewClient("AppUser32")
        NewVehicle(C, "APP32")
        Add("myac_persons", "clientid", C, "personid", 3232)
        Dim R = Add("myac_comms", "commtype", 22, "fromid", 3232, "toid", 0, "read", 0)
        Add("myac_commitems", "commid", R, "itemname", "personid", "itemvalue", "3232")
        Add("myac_commitems", "commid", R, "itemname", "rego", "itemvalue", "APP32")
        AsCommsNode(Sub(Node)
                        ' The assertions below mean something only while this module is off, so
                        ' that is checked first.
                        Assert.False(Ui(Function() HaveModule4))
                        RunCheck("MyAC-Small")
                        ' The extra Pump gives a form that the check might open the chance to
                        ' appear before the Null assertion.
                        Pump()
                        Assert.Null(Opened(Of RemoteBookingForm)())
                        ' read is quoted with backticks because it is a reserved word in MySQL.
                        ' Its staying 0 shows the check left the message unhandled.
                        Assert.Equal(0, CInt(Scalar("SELECT `read` FROM myac_comms WHERE commid = @p0", R)))
                    End Sub)
    End Sub

    <Fact>
    Public Sub EndOfDayClockCheckListsWhoIsStillClockedOn()
        Dim E = PayrollTests.NewEmployee("Overtime32", 1, 1D)
        Dim J = Add("Jobs", "JobType", "Job", "OpenedDate", GetMyDateFromDate(Date.Today))
        ' The clock row sets only ClockOn, at five minutes past midnight today, so the employee
        ' counts as still on when the check time has passed.
        Dim K = Add("Clocks", "EmployeeID", E, "JobID", J, "ClockOn", Date.Today.AddMinutes(5))
        Dim CheckTime = PassedClockCheckTime()
        ' ClockCheckTime is set from PassedClockCheckTime, and the Finally clears it back to an
        ' empty string.
        Ui(Sub() SetIniVal("General", "ClockCheckTime", CheckTime))
        Try
            RunCheck("Clocked")
            Dim F = Opened(Of ClockCheckForm)()
            Assert.True(F IsNot Nothing, SeenText())
            ' Column 2 of the grid holds the employee ID. Contains allows other employees still
            ' clocked on to be listed too.
            Assert.Contains(E, Ui(Function() Enumerable.Range(0, F.ClockGrid.Rows.Count).Select(Function(x) GetInteger(F.ClockGrid.CellValues(x, 2))).ToList()))
            Ui(Sub() F.Close())
        Finally
            Ui(Sub() SetIniVal("General", "ClockCheckTime", ""))
            Execute("DELETE FROM Clocks WHERE ClockID = @p0", K)
        End Try
    End Sub

    <Fact>
    Public Sub ListRefreshesWhenAnotherUserAddsARecord()
        Ui(Sub() MainOption("Clients"))
        Dim PL = Opened(Of PicklistForm)()
        Ui(Sub() PL.SearchText.Text = "Elsewhere32")
        ' Only visible rows count, so a row that is loaded but hidden by the search filter does
        ' not pass.
        Dim Shown = Function() Enumerable.Range(0, PL.TheGrid.Rows.Count).Any(Function(r) PL.TheGrid.Rows(r).Visible AndAlso CStr(PL.TheGrid.CellValues(r, 1)).Contains("Elsewhere32"))
        ' Another workstation adds a client and records the change, as RecordChange does.
        Dim C = NewClient("Elsewhere32")
        Add("Changes", "Mode", CInt(PickMode.PM_Clients), "ID", C, "Action", 1, "MID", "Front32", "User", "Sue32")
        ' The client exists before the Changes row is added, so whenever the list reloads on
        ' seeing the change, the new row is there to show. Up to three PumpUntil waits are
        ' allowed.
        Assert.True(Enumerable.Range(0, 3).Any(Function(i) PumpUntil(Shown)), SeenText())
        Ui(Sub() PL.Close())
    End Sub

    <Fact>
    Public Sub SupplierCreditIsRetrievedByTheTimer()
        Dim Sup = NewSupplier("NAPA32", "Terms", "30 days")
        ' Ticks make the CLN, and with it the invoice folder, new for each run.
        Dim Gln = "CLN32-" & Date.Now.Ticks
        Dim Dir = StubFolder("invoices", Gln)
        ' The file is one credit note (Type: C) with one line of tab-separated fields after the
        ' empty line: a part code, a description, quantity 1, price 40.00, then 0.
        File.WriteAllText(Path.Combine(Dir, "N32-7.txt"), "Type: C" & vbLf & "Date: " & Date.Today.ToString("yyyy-MM-dd") & vbLf & vbLf & "RET32-1" & vbTab & "Returned core" & vbTab & "1" & vbTab & "40.00" & vbTab & "0" & vbLf)
        Dim Was = {Scalar("SELECT DBCID FROM Control"), Scalar("SELECT CLN FROM Control"), Scalar("SELECT COVSupplierID FROM Control"), Ui(Function() GetIniVal("CID", "CID"))}
        ' The credit can be retrieved only with DBCID on, this run's CLN and this supplier as
        ' COVSupplierID, together with the CID INI flag set just below.
        Execute("UPDATE Control SET DBCID = 1, CLN = @p0, COVSupplierID = @p1", Gln, Sup)
        SetIniSettings("CID", "CID", "1")
        Try
            Dim N = Seen.Count
            RunCheck("Invoice retrieval")
            Pump()
            ' The completion message must also report one credit note created. Only messages shown
            ' after N are searched.
            Assert.True(Seen.Skip(N).Any(Function(m) m.StartsWith("NAPA Invoice Retrieval Complete.") AndAlso m.Contains("1 credit notes created.")), SeenText())
            ' 44 is the line's 1 × 40.00 = 40 plus 10 percent, so the stored total includes tax.
            ' PORef is the file name without .txt.
            Assert.Equal(44D, CDec(Scalar("SELECT POTotalInc FROM POs WHERE PORef = 'N32-7' AND SupplierID = @p0 AND POType = 'C'", Sup)))
            ' A retrieved file is moved into a got subfolder under its own name.
            Assert.True(File.Exists(Path.Combine(Dir, "got", "N32-7.txt")))
        Finally
            ' This puts back the three Control values and the INI value read into Was, in the
            ' order they were saved.
            Execute("UPDATE Control SET DBCID = @p0, CLN = @p1, COVSupplierID = @p2", Was(0), Was(1), Was(2))
            SetIniSettings("CID", "CID", CStr(Was(3)))
        End Try
    End Sub

    <Fact>
    Public Sub RemoteEnquiryForAPartNotStockedIsAnsweredNone()
        Const Here = "320321", There = "320322"
        Dim WasGroup = Scalar("SELECT RemoteGroup FROM Control")
        ' The remote group is set to the other site, so that site is the one whose enquiries this
        ' site answers.
        Execute("UPDATE Control SET RemoteGroup = @p0", There)
        Try
            WithSettings(Here, {"Remote", "Listen", "1"},
                         Sub()
                             Dim Org = Ui(Function() GetOrgID())
                             ' The enquiry is posted as if from the other site to this one. Its
                             ' body is a part code this site does not stock.
                             Dim Sent = Ui(Function() MyGetURL($"https://www.vendor.example/client/msg_send.asp?OrgID={Org}&FromSiteID={There}&ToSiteID={Here}&Subject=Parts%20Inquiry&Body=NOSUCH-J32"))
                             ' The answer to a post is "Ok" followed directly by the new message's
                             ' ID, which Substring(2) takes below.
                             Assert.StartsWith("Ok", Sent)
                             RunCheck("Remote enquiries")
                             Dim Replies = Ui(Function() MyGetURL($"https://www.vendor.example/client/msg_check.asp?OrgID={Org}&SiteID={There}"))
                             ' The reply entry holds, between semicolons, the enquiry's ID, this
                             ' site as sender, the reply subject and a trailing 0. That 0 is the
                             ' answer the test's name calls none.
                             Assert.Contains($";{Sent.Substring(2)};{Here};Parts Inquiry Reply;0", Replies)
                         End Sub)
        Finally
            ' RemoteGroup is put back after WithSettings has already put back the site ID and the
            ' Listen setting.
            SetSiteSettings("RemoteGroup", WasGroup)
        End Try
    End Sub
End Class
