Imports System.IO

<Collection("Program")>
Public Class SettingsTests

    ''' <summary>Opens Site settings from the menu, as the user does.</summary>
    Private Shared Function SiteSettings() As ControlForm
        Ui(Sub() MainOption("Site settings"))
        Dim C = Opened(Of ControlForm)()
        Assert.True(C IsNot Nothing, String.Join(vbLf, Seen))
        Return C
    End Function

    ''' <summary>Clicks a button as the user does: first its tab is brought to the front.</summary>
    Private Shared Sub Press(B As Button)
        Ui(Sub()
               Dim C As Control = B
               While C IsNot Nothing
                   If TypeOf C Is TabPage Then DirectCast(C.Parent, TabControl).SelectedTab = DirectCast(C, TabPage)
                   C = C.Parent
               End While
               B.PerformClick()
           End Sub)
    End Sub

    ''' <summary>Chooses the record with this ID in the picker that the last click opened.</summary>
    Private Shared Sub Pick(ID As Integer)
        Dim P = Opened(Of PicklistForm)()
        Assert.NotNull(P)
        Ui(Sub()
               P.HighlightRecord(ID, False)
               P.OKBut.PerformClick()
           End Sub)
    End Sub

    <Fact>
    Public Sub SiteSettingsAreSavedAndReadBack()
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
            Press(C.SelectTaxCodeBut)
            Pick(TaxID)
            Assert.Equal("CAP", Ui(Function() C.TaxCode.Text))
            Ui(Sub() C.OKBut.PerformClick())

            Assert.Equal("Jobs21 Motors", Scalar("SELECT TradingName FROM Control"))
            Assert.Equal(TaxID, CInt(Scalar("SELECT TaxCodeID FROM Control")))
            Assert.Equal(1, CInt(Scalar("SELECT SMS FROM Control")))
            Assert.Equal("Job view", Ui(Function() GetIniVal("Diary", "Startup")))
            ' In force: the program's settings were read again.
            Assert.Equal("Jobs21 Motors", Sitename)
            Assert.Equal(TaxID, DefaultTaxCode)
            Assert.True(GlobModule.SMS)
            Assert.Null(Opened(Of ControlForm)())
        Finally
            Execute("UPDATE Control SET TradingName = '', TaxCodeID = 1, SMS = 0")
            Ui(Sub()
                   SetIniVal("Diary", "Startup", "")
                   GetControlVariables()
               End Sub)
        End Try
    End Sub

    <Fact>
    Public Sub DateLockStopsAnEditBeforeTheLockDate()
        Try
            Dim C = SiteSettings()
            Ui(Sub()
                   C.DateLockCheck.Checked = True
                   C.LockDate.Text = "30/06/24"
                   C.OKBut.PerformClick()
               End Sub)
            Assert.Equal(20240630, CInt(Scalar("SELECT LockDate FROM Control")))
            Assert.Equal(20240630, LockDate)

            Dim Bank As Integer = CInt(Scalar("SELECT AccountID FROM Accounts INNER JOIN AccountTypes ON Accounts.AccountTypeID = AccountTypes.AccountTypeID WHERE AccountType = 'Bank' LIMIT 1"))
            Ui(Sub() MainOption("Transfer funds"))
            Dim T = Opened(Of TransferForm)()
            Assert.True(T IsNot Nothing, String.Join(vbLf, Seen))
            Ui(Sub()
                   T.FromAccountID.Text = Acc_UF.ToString
                   T.AccountID.Text = Bank.ToString
                   T.PaymentDate.Text = "15/06/24"
                   T.PaymentAmount.Text = "21.21"
                   T.OKBut.PerformClick()
               End Sub)
            Assert.Contains(Seen, Function(s) s.Contains("on or before the lock date"))
            Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM Payments WHERE PaymentAmount = 21.21")))
            Ui(Sub() T.Close())
        Finally
            Execute("UPDATE Control SET LockDate = 0")
            Ui(Sub() GetControlVariables())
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
            Assert.Equal("2.5", Ui(Function() GetIniVal("Print", "HeaderSpace")))
            Assert.Equal("1", Ui(Function() GetIniVal("Print", "PrintLogos")))
            Assert.Equal(25.0!, InvoiceHeaderSpace)
            Assert.True(PrintLogos)
        Finally
            Ui(Sub()
                   SetIniVal("Print", "HeaderSpace", "")
                   SetIniVal("Print", "PrintLogos", "0")
                   GetControlVariables()
               End Sub)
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
        Assert.Contains("You did not enter the same password twice.", Seen.Last())
        Ui(Sub()
               U.NewPassword.Text = "pw21"
               U.RetypePassword.Text = "pw21"
               U.PermList.SetItemChecked(0, True)
               U.OKBut.PerformClick()
           End Sub)
        Dim UserID As Integer = CInt(Scalar("SELECT UserID FROM Users WHERE Username = @p0", "Jobs21User"))
        Assert.Equal(Ui(Function() MyMD5("pw21")), Scalar("SELECT Password FROM Users WHERE UserID = @p0", UserID))
        Ui(Sub()
               L.Close()
               C.Close()
           End Sub)

        Try
            Ui(Sub()
                   GlobModule.Security = True
                   ClearUser()
               End Sub)
            ' The new user logs in and holds the permission ticked for them.
            Answer(Function(F)
                       Dim LL = DirectCast(F, LocalLoginForm)
                       LL.Username.SelectedIndex = LL.Username.FindStringExact("Jobs21User")
                       LL.Password.Text = "pw21"
                       LL.OKBut.PerformClick()
                       Return True
                   End Function)
            Assert.True(Ui(Function() LocalLogin()))
            Assert.Equal(UserID, CurrentUserID)
            Assert.True(Ui(Function() CheckAccess(Access.Classes.Admin, -1, "")))
            Assert.False(Ui(Function() CheckAccess(AccessFunctions.AF_Budget, -1, "")))
        Finally
            Ui(Sub()
                   ClearUser()
                   GlobModule.Security = False
               End Sub)
        End Try
    End Sub

    <Fact>
    Public Sub CommsNodeIsSetToThisWorkstation()
        Try
            Dim C = SiteSettings()
            Press(C.NodeBut)
            Dim N = Opened(Of NodeForm)()
            Assert.NotNull(N)
            Answer(Click("Yes"))
            Ui(Sub() N.NodeSetBut.PerformClick())
            Dim Me_ As String = Ui(Function() ClientModule.GetAutomationClientName())
            Assert.Equal(Me_, Scalar("SELECT SettingValue FROM NodeSettings WHERE SettingName = 'NodeName'"))
            Assert.Equal(Me_, CommsNode)
            Assert.Contains("Node has been set to: " & Me_, Seen.Last())
            Ui(Sub() C.Close())
        Finally
            Execute("DELETE FROM NodeSettings")
            Ui(Sub() GetCommsNode())
        End Try
    End Sub

    <Fact>
    Public Sub SmsAlphaTagIsRequestedFromSiteSettings()
        Dim Pending As String = Path.Combine(If(Environment.GetEnvironmentVariable("STUB_DATA"), "/var/lib/automation-stubs"), "sms", "alphatags", "921021.pending")
        Execute("UPDATE Control SET SMS = 1, SiteID = '921021'")
        Try
            Ui(Sub() GetControlVariables())
            Dim C = SiteSettings()
            Ui(Sub() C.SMSAlpha.Checked = True)
            Dim A = Opened(Of SetAlphaForm)()
            Assert.NotNull(A)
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
            Assert.Equal("Jobs21", File.ReadAllLines(Pending)(0))
            Assert.True(Ui(Function() C.SMSAlpha.Checked))
            Ui(Sub() C.OKBut.PerformClick())
            Assert.Equal(1, CInt(Scalar("SELECT SMSAlpha FROM Control")))
        Finally
            File.Delete(Pending)
            Execute("UPDATE Control SET SMS = 0, SMSAlpha = 0, SiteID = ''")
            Ui(Sub() GetControlVariables())
        End Try
    End Sub

    <Fact>
    Public Sub MyACSettingsAreSaved()
        Execute("INSERT INTO myac_templates (commtype, active, Title) VALUES (1, 0, @p0)", "Jobs21")
        Try
            Dim C = SiteSettings()
            Press(C.MyACBut)
            Dim M = Opened(Of MyACSettingsForm)()
            Assert.NotNull(M)
            Ui(Sub()
                   DirectCast(M.Controls("CheckBox1"), CheckBox).Checked = True
                   M.OKBut.PerformClick()
               End Sub)
            Assert.Equal(1, CInt(Scalar("SELECT active FROM myac_templates WHERE commtype = 1")))
            Ui(Sub() C.Close())
        Finally
            Execute("DELETE FROM myac_templates WHERE Title = @p0", "Jobs21")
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
                   B.CustomInvoicesCheck.Checked = True
                   B.OKBut.PerformClick()
               End Sub)
            Assert.Equal("<p>Jobs21 invoice for <!--ClientName--></p>", File.ReadAllText(Template))
            Assert.Equal("1", Ui(Function() GetIniVal("Custom", "InvoiceEmail")))
            Ui(Sub() C.Close())
        Finally
            File.Delete(Template)
            Ui(Sub() SetIniVal("Custom", "InvoiceEmail", "0"))
        End Try
    End Sub
End Class
