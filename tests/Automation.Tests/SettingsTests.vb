Imports System.IO

<Collection("Program")>
Public Class SettingsTests

    ''' <summary>Opens Site settings from the menu, as the user does.</summary>
    Friend Shared Function SiteSettings() As ControlForm
        Ui(Sub() MainOption("Site settings"))
        Dim C = Opened(Of ControlForm)()
        ' The assertion carries what was shown, so if the window is refused, the reason appears in
        ' the failure.
        Assert.True(C IsNot Nothing, SeenText())
        Return C
    End Function

    <Fact>
    Public Sub SiteSettingsAreSavedAndReadBack()
        ' A known trading name lets the test check what the form loads before anything is edited.
        Execute("UPDATE Control SET TradingName = @p0", "Jobs21 Before")
        Dim TaxID As Integer = CInt(Scalar("SELECT TaxCodeID FROM TaxCodes WHERE TaxCode = 'CAP'"))
        Try
            Dim C = SiteSettings()
            Assert.Equal("Jobs21 Before", Ui(Function() C.TradingName.Text))
            Ui(Sub()
                   C.TradingName.Text = "Jobs21 Motors"
                   C.SMS.Checked = True
                   C.Startup.SelectedItem = "Job view"
               End Sub)
            ' The tax code is chosen through its picker, and the form then shows the code of the
            ' ID that was picked.
            Press(C.SelectTaxCodeBut)
            Pick(TaxID)
            Assert.Equal("CAP", Ui(Function() C.TaxCode.Text))
            Ui(Sub() C.OKBut.PerformClick())

            Assert.Equal("Jobs21 Motors", Scalar("SELECT TradingName FROM Control"))
            Assert.Equal(TaxID, CInt(Scalar("SELECT TaxCodeID FROM Control")))
            Assert.Equal(1, CInt(Scalar("SELECT SMS FROM Control")))
            ' Startup is kept in the ini file under [Diary], not in the Control table.
            Assert.Equal("Job view", Ui(Function() GetIniVal("Diary", "Startup")))
            ' In force: the program's settings were read again.
            Assert.Equal("Jobs21 Motors", Sitename)
            Assert.Equal(TaxID, DefaultTaxCode)
            Assert.True(GlobModule.SMS)
            Assert.Null(Opened(Of ControlForm)())
        Finally
            ' Restores the three Control fields changed here: a blank name, tax code 1 and SMS
            ' off.
            Execute("UPDATE Control SET TradingName = '', TaxCodeID = 1, SMS = 0")
            SetIniSettings("Diary", "Startup", "")
        End Try
    End Sub

    <Fact>
    Public Sub DateLockStopsAnEditBeforeTheLockDate()
        Try
            Dim C = SiteSettings()
            Ui(Sub()
                   C.DateLockCheck.Checked = True
                   ' Dates are typed as dd/MM/yy and stored as yyyyMMdd, so 30/06/24 is stored as
                   ' 20240630.
                   C.LockDate.Text = "30/06/24"
                   C.OKBut.PerformClick()
               End Sub)
            Assert.Equal(20240630, CInt(Scalar("SELECT LockDate FROM Control")))
            Assert.Equal(20240630, LockDate)

            ' Any bank account will do as the transfer target, and LIMIT 1 takes the first one.
            Dim Bank As Integer = CInt(Scalar("SELECT AccountID FROM Accounts INNER JOIN AccountTypes ON Accounts.AccountTypeID = AccountTypes.AccountTypeID WHERE AccountType = 'Bank' LIMIT 1"))
            Ui(Sub() MainOption("Transfer funds"))
            Dim T = Opened(Of TransferForm)()
            Assert.True(T IsNot Nothing, SeenText())
            Ui(Sub()
                   T.FromAccountID.Text = Acc_UF.ToString
                   T.AccountID.Text = Bank.ToString
                   ' 15/06/24 falls before the 30/06/24 lock, so the save must be refused.
                   T.PaymentDate.Text = "15/06/24"
                   T.PaymentAmount.Text = "21.21"
                   T.OKBut.PerformClick()
               End Sub)
            Assert.Contains(Seen, Function(s) s.Contains("on or before the lock date"))
            ' The refusal leaves no payment row with this amount.
            Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM Payments WHERE PaymentAmount = 21.21")))
            Ui(Sub() T.Close())
        Finally
            ' The lock date is set back to 0 for the tests that follow.
            SetSiteSettings("LockDate", 0)
        End Try
    End Sub

    <Fact>
    Public Sub PrinterSettingsAreKeptInTheIni()
        Try
            Ui(Sub() MainOption("Printer settings"))
            Dim P = Opened(Of PrinterSettingsForm)()
            Assert.NotNull(P)
            Ui(Sub()
                   P.HeaderSpace.Text = "2.5"
                   P.PrintLogos.Checked = True
                   P.OKBut.PerformClick()
               End Sub)
            ' Printer settings are kept as text in the [Print] section of the ini file.
            Assert.Equal("2.5", Ui(Function() GetIniVal("Print", "HeaderSpace")))
            Assert.Equal("1", Ui(Function() GetIniVal("Print", "PrintLogos")))
            ' The program reads the header space back scaled by ten, so 2.5 becomes 25.
            Assert.Equal(25.0!, InvoiceHeaderSpace)
            Assert.True(PrintLogos)
        Finally
            SetIniSettings("Print", "HeaderSpace", "", "Print", "PrintLogos", "0")
        End Try
    End Sub

    <Fact>
    Public Sub ManageUsersAddsAUserWhoCanLogIn()
        Dim C = SiteSettings()
        Press(C.ManageUsersBut)
        Dim L = Opened(Of PicklistForm)()
        Ui(Sub() L.NewBut.PerformClick())
        Dim U = Opened(Of UserDetailsForm)()
        Assert.NotNull(U)
        Ui(Sub()
               U.Username.Text = "Jobs21User"
               U.UserType.SelectedItem = "Manager"
               U.NewPassword.Text = "pw21"
               U.RetypePassword.Text = "pw12"
               U.OKBut.PerformClick()
           End Sub)
        ' Mismatched passwords are refused first. The same window is then corrected and saved.
        Assert.Contains("You did not enter the same password twice.", Seen.Last())
        Ui(Sub()
               U.NewPassword.Text = "pw21"
               U.RetypePassword.Text = "pw21"
               ' Only the first permission item is ticked. After login the user holds Admin access
               ' but not the budget function.
               U.PermList.SetItemChecked(0, True)
               U.OKBut.PerformClick()
           End Sub)
        Dim UserID As Integer = CInt(Scalar("SELECT UserID FROM Users WHERE Username = @p0", "Jobs21User"))
        ' The stored password is the program's MyMD5 of the typed password, not the text itself.
        Assert.Equal(Ui(Function() MyMD5("pw21")), Scalar("SELECT Password FROM Users WHERE UserID = @p0", UserID))
        Ui(Sub()
               L.Close()
               C.Close()
           End Sub)

        ' The login happens after the windows are closed. The Finally logs out so later tests run
        ' as the earlier user.
        Try
            ' The new user logs in and holds the permission ticked for them.
            Assert.True(StartTests.LogIn("Jobs21User", "pw21"))
            Assert.Equal(UserID, CurrentUserID)
            Assert.True(Ui(Function() CheckAccess(Access.Classes.Admin, -1, "")))
            Assert.False(Ui(Function() CheckAccess(AccessFunctions.AF_Budget, -1, "")))
        Finally
            StartTests.LogOut()
        End Try
    End Sub

    <Fact>
    Public Sub CommsNodeIsSetToThisWorkstation()
        Try
            Dim C = SiteSettings()
            Press(C.NodeBut)
            Dim N = Opened(Of NodeForm)()
            Assert.NotNull(N)
            ' Setting the node asks for confirmation, so Yes is queued before the click.
            Answer(Click("Yes"))
            Ui(Sub() N.NodeSetBut.PerformClick())
            ' The expected node is the name the program itself gives this workstation.
            Dim Me_ As String = Ui(Function() ClientModule.GetAutomationClientName())
            Assert.Equal(Me_, Scalar("SELECT SettingValue FROM NodeSettings WHERE SettingName = 'NodeName'"))
            Assert.Equal(Me_, CommsNode)
            Assert.Contains("Node has been set to: " & Me_, Seen.Last())
            Ui(Sub() C.Close())
        Finally
            ' Clearing NodeSettings and reloading the node leaves none set for the other tests.
            Execute("DELETE FROM NodeSettings")
            Ui(Sub() GetCommsNode())
        End Try
    End Sub

    <Fact>
    Public Sub SmsAlphaTagIsRequestedFromSiteSettings()
        ' The pending file is named after the SiteID set on the next line.
        Dim Pending As String = Path.Combine(StubFolder("sms", "alphatags"), "921021.pending")
        Execute("UPDATE Control SET SMS = 1, SiteID = '921021'")
        Try
            ' The Control values are read again so that the program sees SMS switched on before
            ' the window opens.
            Ui(Sub() GetControlVariables())
            Dim C = SiteSettings()
            Ui(Sub() C.SMSAlpha.Checked = True)
            Dim A = Opened(Of SetAlphaForm)()
            Assert.NotNull(A)
            ' Ticking the box opens the request window, and the box stays unticked until a request
            ' has been made.
            Assert.False(Ui(Function() C.SMSAlpha.Checked))
            Ui(Sub()
                   A.AlphaOne.Text = "Jobs21"
                   A.AlphaTwo.Text = "Jobs21"
                   A.OKBut.PerformClick()
               End Sub)
            Assert.Contains("You must tick the confirmation checkbox", Seen.Last())
            Ui(Sub()
                   A.ConfirmCheck.Checked = True
                   A.OKBut.PerformClick()
               End Sub)
            Assert.Contains("pending approval", Seen.Last())
            ' The request is written to the stub folder, with the alpha tag on its first line.
            Assert.Equal("Jobs21", File.ReadAllLines(Pending)(0))
            Assert.True(Ui(Function() C.SMSAlpha.Checked))
            Ui(Sub() C.OKBut.PerformClick())
            Assert.Equal(1, CInt(Scalar("SELECT SMSAlpha FROM Control")))
        Finally
            File.Delete(Pending)
            ' Puts back all three Control values that this test changed.
            SetSiteSettings("SMS", 0, "SMSAlpha", 0, "SiteID", "")
        End Try
    End Sub

    <Fact>
    Public Sub EmailTemplatesAreEditedFromSiteSettings()
        ' The templates are kept in ee beside the program, as an installation has it.
        Dim Template As String = Path.Combine(Directory.CreateDirectory(Path.Combine(Ui(Function() AppDotPath()), "ee")).FullName, "invoice_email.html")
        Try
            Dim C = SiteSettings()
            Press(C.CustomEmailsButton)
            Dim B = Opened(Of EEEBaseForm)()
            Assert.NotNull(B)
            Ui(Sub() B.InvoicesBut.PerformClick())
            Dim E = Opened(Of EEEForm)()
            Assert.NotNull(E)
            Ui(Sub()
                   E.EEBox.Text = "<p>Jobs21 invoice for <!--ClientName--></p>"
                   E.OKBut.PerformClick()
                   ' The template is saved first, and only then is the custom invoice email
                   ' switched on in the base window.
                   B.CustomInvoicesCheck.Checked = True
                   B.OKBut.PerformClick()
               End Sub)
            Assert.Equal("<p>Jobs21 invoice for <!--ClientName--></p>", File.ReadAllText(Template))
            ' The custom flag is kept in the [Custom] section of the ini file.
            Assert.Equal("1", Ui(Function() GetIniVal("Custom", "InvoiceEmail")))
            Ui(Sub() C.Close())
        Finally
            File.Delete(Template)
            Ui(Sub() SetIniVal("Custom", "InvoiceEmail", "0"))
        End Try
    End Sub

    <Fact>
    Public Sub ResetInTheInvoiceEmailTemplateLeavesTheEnhancedTemplateAsEdited()
        ' The enhanced template must already exist. It is read first so the Finally can write it
        ' back unchanged.
        Dim Template As String = Path.Combine(Ui(Function() AppDotPath()), "ee", "template.html")
        Dim Before As String = File.ReadAllText(Template)
        Try
            Dim C = SiteSettings()
            Press(C.EditEEBut)
            Dim EE = Opened(Of EEEForm)()
            Assert.True(EE IsNot Nothing, SeenText())
            Ui(Sub()
                   EE.EEBox.Text = "<p>Jobs21 enhanced</p>"
                   EE.OKBut.PerformClick()
               End Sub)
            Press(C.CustomEmailsButton)
            Dim B = Opened(Of EEEBaseForm)()
            Ui(Sub() B.InvoicesBut.PerformClick())
            Dim E = Opened(Of EEEForm)()
            Answer(Click("Yes"))
            ' Reset applies to the invoice template only, so template.html keeps the text saved
            ' above.
            Ui(Sub() E.ResetBut.PerformClick())
            Assert.Equal("<p>Jobs21 enhanced</p>", File.ReadAllText(Template))
            Ui(Sub()
                   E.Close()
                   B.Close()
                   C.Close()
               End Sub)
        Finally
            File.WriteAllText(Template, Before)
        End Try
    End Sub

    ''' <summary>
    ''' Runs a routine that ends by restarting the program (ShutDown(True)) up to that point: its
    ''' re-entry guard keeps the test process from restarting.
    ''' </summary>
    Private Shared Sub UpToTheRestart(A As Action)
        ' The flag is set before the routine runs and is cleared in the Finally, so it is reset
        ' even if A throws.
        Ui(Sub() GlobModule.ShuttingDown = True)
        Try
            Ui(A)
        Finally
            Ui(Sub() GlobModule.ShuttingDown = False)
        End Try
    End Sub

    <Fact>
    Public Sub IntegrityCheckRecalculatesTheBalances()
        Dim ID As Integer = NewClient("Jobs21 Integrity", "FirstName", "Jobs21 Integrity")
        ' The stored balance is set wrong on purpose. The check rebuilds it from the client's
        ' records, here only a brought-forward amount of 40.
        Execute("UPDATE Clients SET CurrentBalance = 99 WHERE ClientID = @p0", ID)
        Execute("INSERT INTO BBF (ClientID, BBF) VALUES (@p0, 40)", ID)
        UpToTheRestart(Sub() MainOption("Integrity check"))
        Assert.Equal(40D, CDec(Scalar("SELECT CurrentBalance FROM Clients WHERE ClientID = @p0", ID)))
    End Sub

    <Fact>
    Public Sub UpdateListsFlagsUnusedClientsAsInactive()
        Dim Used As Integer = NewClient("Jobs21 Used", "FirstName", "Jobs21 Used")
        Dim Unused As Integer = NewClient("Jobs21 Unused", "FirstName", "Jobs21 Unused")
        ' A payment dated today marks this client as used within the 30 days chosen below.
        Execute("INSERT INTO Payments (ClientID, PaymentDate, PaymentAmount) VALUES (@p0, @p1, 5)", Used, CInt(Date.Today.ToString("yyyyMMdd")))
        ' The clients already hidden are kept as a comma list, or '0' if there are none, so the
        ' Finally unhides only what this test hid.
        Dim WasHidden = CStr(Scalar("SELECT IFNULL(GROUP_CONCAT(ClientID), '0') FROM Clients WHERE Hidden <> 0"))
        Try
            Ui(Sub() MainOption("Update lists"))
            Dim U = Opened(Of UpdateListsForm)()
            Assert.NotNull(U)
            Ui(Sub() U.ProcessBut.PerformClick())
            Assert.Contains("You must select a date.", Seen.Last())
            Ui(Sub()
                   ' The cutoff is 30 days ago, written in the dd/MM/yy format the field takes.
                   U.UnusedDate.Text = Date.Today.AddDays(-30).ToString("dd/MM/yy")
                   U.ClientsTable.Checked = True
                   U.ProcessBut.PerformClick()
               End Sub)
            Assert.Contains("unused client records flagged as inactive.", Seen.Last())
            Assert.Equal(0, CInt(Scalar("SELECT Hidden FROM Clients WHERE ClientID = @p0", Used)))
            Assert.NotEqual(0, CInt(Scalar("SELECT Hidden FROM Clients WHERE ClientID = @p0", Unused)))
            Ui(Sub() U.Close())
        Finally
            ' The other tests' clients are shown again.
            Execute("UPDATE Clients SET Hidden = 0 WHERE NOT FIND_IN_SET(ClientID, @p0)", WasHidden)
        End Try
    End Sub

    <Fact>
    Public Sub ResetClientAccountNumbersNumbersThemByTheirTerms()
        Dim Cash As Integer = NewClient("Jobs21 Cash", "FirstName", "Jobs21 Cash")
        Dim Account As Integer = NewClient("Jobs21 Account", "FirstName", "Jobs21 Account", "PaymentTerms", "30 days")
        ' The reset asks before it runs, so Yes is queued first.
        Answer(Click("Yes"))
        Ui(Sub() MainOption("Reset client account numbers"))
        ' A client without terms gets its ID as its account number, and one with terms gets C
        ' before it, for example C57.
        Assert.Equal(Cash.ToString, Scalar("SELECT AccountNumber FROM Clients WHERE ClientID = @p0", Cash))
        Assert.Equal("C" & Account, Scalar("SELECT AccountNumber FROM Clients WHERE ClientID = @p0", Account))
        Assert.Contains("Client account numbers reset.", Seen.Last())
    End Sub

    <Fact>
    Public Sub ImportV3SettingsCopiesTheOldClientsFiles()
        Dim Here As String = Ui(Function() AppDotPath())
        ' A new temporary folder holds an old-style ini and a Letters file for the import to copy.
        Dim Old As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "jobs21-v3-" & Guid.NewGuid.ToString("N"))).FullName
        File.WriteAllText(Path.Combine(Old, "Workshop.ini"), "[Diary]" & vbLf & "Startup=Job view" & vbLf)
        Directory.CreateDirectory(Path.Combine(Old, "Letters"))
        File.WriteAllText(Path.Combine(Old, "Letters", "jobs21-letter.txt"), "Dear client")
        ' The whole ini is kept so the Finally can undo what the import writes into it.
        Dim Ini As String = File.ReadAllText(Path.Combine(Here, "Automation.ini"))
        Try
            ' The import window takes the old folder from this ini key, as the check below
            ' confirms.
            Ui(Sub() SetIniVal("Utils", "Automation Client", Old))
            Ui(Sub() MainOption("Import V3 settings"))
            Dim I = Opened(Of ImportSettingsForm)()
            Assert.NotNull(I)
            Assert.Equal(Old, Ui(Function() I.ClientLocation.Text))
            ' The logo import is disabled for this folder, so only the local settings and letters
            ' are chosen.
            Assert.False(Ui(Function() I.ImportLogos.Enabled))
            Ui(Sub()
                   I.ImportLocal.Checked = True
                   I.ImportLetters.Checked = True
               End Sub)
            UpToTheRestart(Sub() I.OKBut.PerformClick())
            Assert.Contains("Local settings imported." & vbCrLf & "Letters imported.", Seen.Last())
            Assert.Equal("Job view", Ui(Function() GetIniVal("Diary", "Startup")))
            Assert.Equal("Dear client", File.ReadAllText(Path.Combine(Here, "Letters", "jobs21-letter.txt")))
            Ui(Sub() I.Close())
        Finally
            File.WriteAllText(Path.Combine(Here, "Automation.ini"), Ini)
            File.Delete(Path.Combine(Here, "Letters", "jobs21-letter.txt"))
            Directory.Delete(Old, True)
        End Try
    End Sub

    Private Shared Sub RunUtility(Code As String)
        Ui(Sub() MainOption("Online utility"))
        Dim O = Opened(Of OnlineUtilityForm)()
        Assert.NotNull(O)
        Ui(Sub()
               O.UtilityCode.Text = Code
               O.UtilityBut.PerformClick()
           End Sub)
        Ui(Sub() O.Close())
    End Sub

    <Fact>
    Public Sub OnlineUtilityRunsItsScript()
        Dim ID As Integer = NewClient("Jobs21 Utility", "FirstName", "Jobs21 Utility")
        Dim Code As String = "jobs21-" & Guid.NewGuid.ToString("N")
        Dim Script As String = Path.Combine(StubFolder("utility"), Code & ".txt")
        ' Only the lines between START and FINISH run. The first UPDATE lies outside them and must
        ' not apply, so one record ends as 'Jobs21 utility'.
        File.WriteAllText(Script, "UPDATE Clients SET Comments = 'not run' WHERE ClientID = " & ID & vbLf & "START" & vbLf &
                          "UPDATE Clients SET Comments = 'Jobs21 utility' WHERE ClientID = " & ID & vbLf & "FINISH" & vbLf)
        Try
            RunUtility("")
            Assert.Contains("Please enter a utility code.", Seen.Last())
            ' A code with no matching script in the stub folder cannot be downloaded.
            RunUtility(Code & "-none")
            Assert.Contains("Unable to download utility.", Seen.Last())
            RunUtility(Code)
            Assert.True(Seen.Last().Contains("Records modified: 1"), Seen.Last())
            Assert.Equal("Jobs21 utility", Scalar("SELECT Comments FROM Clients WHERE ClientID = @p0", ID))
        Finally
            File.Delete(Script)
        End Try
    End Sub

    <Fact>
    Public Sub TransactionResetIsReachedThroughTheOnlineUtility()
        Dim Code As String = "jobs21-" & Guid.NewGuid.ToString("N")
        Dim Script As String = Path.Combine(StubFolder("utility"), Code & ".txt")
        Dim Secret As String = "jobs21-" & Guid.NewGuid.ToString("N")
        ' The reset asks for a security code, and the code added to private/codes.txt is the one
        ' accepted.
        File.WriteAllText(Script, "START" & vbLf & "TRANSACTIONRESET" & vbLf & "FINISH" & vbLf)
        File.AppendAllText(Path.Combine(StubFolder("utility", "private"), "codes.txt"), Secret & vbLf)
        Execute("INSERT INTO Payments (PaymentDate, PaymentAmount, Comments) VALUES (20240101, 21, @p0)", "Jobs21 reset")
        Try
            ' A wrong security code resets nothing.
            Answer(AnswerInput("not a code"))
            RunUtility(Code)
            Assert.Contains(Seen, Function(s) s.Contains("Invalid security code."))
            Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM Payments WHERE Comments = @p0", "Jobs21 reset")))

            ' Three answers are used in order: the security code prompt, the reset window, and Yes
            ' to the reset window's question.
            Answer(AnswerInput(Secret),
                   Function(F)
                       ' The reset window's OK asks first: the click runs once this answer has returned.
                       Dim T = DirectCast(F, TransResetForm)
                       T.BeginInvoke(Sub() T.OKBut.PerformClick())
                       Return True
                   End Function,
                   Click("Yes"))
            RunUtility(Code)
            Assert.Contains(Seen, Function(s) s.Contains("Transactions reset."))
            ' The reset deletes payments, including the one inserted above.
            Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM Payments WHERE Comments = @p0", "Jobs21 reset")))
        Finally
            File.Delete(Script)
        End Try
    End Sub

    <Fact>
    Public Sub TaxCodeIsAddedThroughItsList()
        Ui(Sub() MainOption("Tax codes"))
        Dim L = Opened(Of PicklistForm)()
        Ui(Sub() L.NewBut.PerformClick())
        Dim T = Opened(Of TaxDetailsForm)()
        Assert.NotNull(T)
        ' An empty code is refused before anything is saved.
        Ui(Sub() T.OKBut.PerformClick())
        Assert.Contains("The tax code must have a code.", Seen.Last())
        Ui(Sub()
               T.TaxCode.Text = "J21"
               T.Description.Text = "Jobs21 exempt"
               T.Rate.Text = "0"
               T.OKBut.PerformClick()
           End Sub)
        Dim ID As Integer = CInt(Scalar("SELECT TaxCodeID FROM TaxCodes WHERE TaxCode = @p0", "J21"))
        ' The program's tax code list was loaded again.
        Assert.Equal("J21", Ui(Function() GetTaxCode(ID, False)))
        Ui(Sub() L.Close())
    End Sub

    ''' <summary>Adds a record through the last list's New button and the detail window's OK.</summary>
    Private Shared Sub AddThroughList(Of T As Form)(Fill As Action(Of T))
        Dim L = Opened(Of PicklistForm)()
        Assert.NotNull(L)
        Ui(Sub() L.NewBut.PerformClick())
        Dim D = Opened(Of T)()
        Assert.NotNull(D)
        Ui(Sub()
               Fill(D)
               ' The OK button is found by its name among all the window's controls, because each
               ' detail window is a different type.
               AllControls(D).OfType(Of Button).First(Function(b) b.Name = "OKBut").PerformClick()
           End Sub)
        ' The list is closed once the detail window has saved.
        Ui(Sub() L.Close())
    End Sub

    <Fact>
    Public Sub CentresSourcesCardTypesAndClientCategoriesAreAddedThroughTheirLists()
        Ui(Sub() MainOption("Cost centres"))
        AddThroughList(Of CentreDetailsForm)(Sub(F) F.Centre.Text = "Jobs21 centre")
        Ui(Sub() MainOption("Sources"))
        AddThroughList(Of SourceDetailsForm)(Sub(F) F.Source.Text = "Jobs21 source")
        ' Card types are reached from Site settings, and client categories from a client's details
        ' window.
        Dim C = SiteSettings()
        Press(C.CCSBut)
        AddThroughList(Of CardTypeForm)(Sub(F)
                                            F.CardType.Text = "Jobs21 card"
                                            F.Surcharge.Text = "1.5"
                                        End Sub)
        Ui(Sub() C.Close())
        Ui(Sub() MainOption("Clients"))
        Dim Clients = Opened(Of PicklistForm)()
        Ui(Sub() Clients.NewBut.PerformClick())
        Dim CD = Opened(Of ClientDetailsForm)()
        Assert.NotNull(CD)
        Press(CD.SelectCatBut)
        AddThroughList(Of ClientCatForm)(Sub(F) F.Category.Text = "Jobs21 category")
        Ui(Sub()
               CD.Close()
               Clients.Close()
           End Sub)

        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM Centres WHERE Centre = @p0", "Jobs21 centre")))
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM Sources WHERE Source = @p0", "Jobs21 source")))
        ' Surcharge is compared as a Double, so 1.5 must come back exactly.
        Assert.Equal(1.5, CDbl(Scalar("SELECT Surcharge FROM CardTypes WHERE CardType = @p0", "Jobs21 card")))
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM ClientCats WHERE Category = @p0", "Jobs21 category")))
    End Sub

    <Fact>
    Public Sub ExternalUtilityIsOpenedFromItsPath()
        Dim Marker As String = Path.Combine(Path.GetTempPath(), "jobs21-util-" & Guid.NewGuid.ToString("N"))
        Dim Program As String = Marker & ".sh"
        ' The script only creates the marker file, so the file's existence shows that the program
        ' ran it.
        File.WriteAllText(Program, "#!/bin/sh" & vbLf & "touch '" & Marker & "'" & vbLf)
        ' chmod makes the script executable, and WaitForExit makes sure it is before the script is
        ' used.
        Process.Start("chmod", "+x " & Program).WaitForExit()
        Try
            ' A missing program gives the code's own message; declining leaves it unset.
            Ui(Sub() SetIniVal("Utils", "Technical Specs List", Marker & ".missing"))
            ' No declines the offer to set the path, leaving the ini key pointing at the missing
            ' program.
            Answer(Click("No"))
            Ui(Sub() MainOption("Technical specs"))
            Assert.Contains("Unable to find " & Marker & ".missing (Technical Specs List)", Seen.Last())

            Ui(Sub() SetIniVal("Utils", "Technical Specs List", Program))
            Ui(Sub() MainOption("Technical specs"))
            ' The program is started without waiting, so the marker is polled for up to five
            ' seconds: 50 x 100 ms.
            For i As Integer = 1 To 50
                If File.Exists(Marker) Then Exit For
                Threading.Thread.Sleep(100)
            Next
            Assert.True(File.Exists(Marker))
        Finally
            Ui(Sub() SetIniVal("Utils", "Technical Specs List", ""))
            File.Delete(Program)
            File.Delete(Marker)
        End Try
    End Sub

    <Fact>
    Public Sub AboutShowsTheVersion()
        Dim Before As Integer = Seen.Count
        Ui(Sub() MainOption("About"))
        ' Only messages shown since Before are searched, and one must carry the assembly's product
        ' version.
        Assert.Contains(Seen.Skip(Before), Function(s) s.Contains("Version " & Application.ProductVersion))
    End Sub
End Class
