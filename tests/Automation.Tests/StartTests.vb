Imports System.IO

<Collection("Program")>
Public Class StartTests
    <Fact>
    Public Sub ProgramStartsIntoTheMainWindow()
        Dim M = Opened(Of MainForm)()
        Assert.NotNull(M)
        Assert.True(Ui(Function() M.Visible))
        ' DoSetup's own setup routines made the default rows.
        Assert.True(CInt(Scalar("SELECT COUNT(*) FROM MediaTypes")) > 0)
    End Sub

    ''' <summary>The stand-in server's record of a service (scripts/server.sh's data folder).</summary>
    Private Shared Function StubLog(ParamArray Parts() As String) As String()
        ' The path parts are joined under StubFolder, and the log is returned one entry per line.
        Return File.ReadAllLines(Path.Combine(StubFolder(), Path.Combine(Parts)))
    End Function

    <Fact>
    Public Sub StartOpensTheGatewayAndTheRefusedLicenceLeavesTheModulesOff()
        ' The "s" format is sortable, so ordinal comparison orders timestamps correctly. The
        ' process start, less one second, marks entries written during this run.
        Dim Since As String = Process.GetCurrentProcess.StartTime.ToUniversalTime.AddSeconds(-1).ToString("s")
        ' MySQLConnect at the start opened the gateway, once for the run.
        Assert.True(Ui(Function() CheckRemoteFirewall()))
        ' Each log line is tab-separated: field 0 is the time and field 2 the event. The gateway
        ' must have been opened at or after this run started.
        Assert.Contains(StubLog("gateway", "gateway.log"), Function(l) l.Split(vbTab)(2) = "opened" AndAlso String.CompareOrdinal(l.Split(vbTab)(0), Since) >= 0)

        ' The count of messages is kept so the test can show that the config check opened no
        ' message box.
        Dim Boxes As Integer = Seen.Count
        Ui(Sub() CheckServerConfig())
        ' The licence log line ends with a tab, the current database name, a tab and "refused".
        Assert.Contains(StubLog("licence", "checks.log"), Function(l) l.EndsWith(vbTab & Ui(Function() MySQLGetCurrentDatabaseName()) & vbTab & "refused"))
        ' With the licence refused, all six module flags stay off.
        Assert.False(HaveModule1 Or HaveModule2 Or HaveModule3 Or HaveModule4 Or HaveModule5 Or HaveModule6)
        Assert.NotEqual("Cancelled", AutomationServerLicense)
        Assert.Equal(Boxes, Seen.Count)
    End Sub

    <Fact>
    Public Sub ChangeDatabaseForgetsTheAccountAndConnectsToTheOneChosen()
        ' The saved account is read first. It is needed to find the entry in the list and to type
        ' its password again.
        Dim DBName As String = Ui(Function() GetIniVal("Credentials", "DBName"))
        Dim DBPass As String = Ui(Function() GetIniVal("Credentials", "DBPass"))
        Dim D As DBSelectForm = Nothing
        Ui(Sub()
               ' "Change database" forgets the saved account; the restarted program finds no
               ' connection and shows the account list.
               MySQLForgetCredentials()
               ' Once forgotten, the credentials no longer load, which leaves the program needing
               ' the account list.
               Assert.False(MySQLLoadCredentials())
               MySQLDisconnect()
               D = New DBSelectForm
               D.Show()
           End Sub)
        Dim Listed = Ui(Function() D.DBList.Items.Cast(Of Object).ToList())
        ' Each list item carries the database name as its hidden value, which is how the saved
        ' account is found.
        Dim Mine = Listed.FirstOrDefault(Function(x) CStr(CObj(x).GetHiddenValue()) = DBName)
        Assert.NotNull(Mine)
        Ui(Sub() D.DBList.SelectedItem = Mine)

        ' A wrong master password does not connect and leaves the list open.
        Answer(Function(F) Typed(F, "not the password"))
        Ui(Sub() D.OKBut.PerformClick())
        Assert.False(Ui(Function() MySQLIsConnected()))
        Assert.True(Ui(Function() D.Visible))
        Assert.Contains("An error has occurred while connecting.", Seen.Last())

        Answer(Function(F) Typed(F, DBPass))
        Ui(Sub() D.OKBut.PerformClick())
        Assert.True(Ui(Function() MySQLIsConnected()))
        Assert.Equal(DBName, Ui(Function() MySQLGetCurrentDatabaseName()))
        ' The password and database typed in are saved as the credentials again.
        Assert.Equal(DBPass, Ui(Function() GetIniVal("Credentials", "DBPass")))
        Assert.Equal(DBName, Ui(Function() GetIniVal("Credentials", "DBName")))
        Assert.False(Ui(Function() D.Visible))
    End Sub

    Private Shared Function Typed(F As Form, Text As String) As Boolean
        ' DirectCast throws if some other form comes up, which fails the test.
        Dim I = DirectCast(F, MyInputForm)
        I.TheInputBox.Text = Text
        I.OKBut.PerformClick()
        Return True
    End Function

    ''' <summary>Turns security on and logs Name in through the start's login window; LogOut ends it.</summary>
    Friend Shared Function LogIn(Name As String, Password As String) As Boolean
        ' Security is turned on and any current user cleared, so LocalLogin must show the login
        ' window and take the queued answer.
        Ui(Sub()
               GlobModule.Security = True
               ClearUser()
           End Sub)
        Answer(Function(F)
                   Dim LL = DirectCast(F, LocalLoginForm)
                   LL.Username.SelectedIndex = LL.Username.FindStringExact(Name)
                   LL.Password.Text = Password
                   LL.OKBut.PerformClick()
                   Return True
               End Function)
        Return Ui(Function() LocalLogin())
    End Function

    Friend Shared Sub LogOut()
        Ui(Sub()
               ClearUser()
               GlobModule.Security = False
           End Sub)
    End Sub

    <Fact>
    Public Sub LoginRefusesAWrongPasswordAndLetsTheUserIn()
        ' The stored password is MyMD5 of the plain text, and logging in with that plain text
        ' succeeds below.
        Execute("INSERT INTO Users (Username, Password, Usertype) VALUES (@p0, @p1, @p2)", "Login21", Ui(Function() MyMD5("right21")), "Office")
        Try
            Ui(Sub()
                   GlobModule.Security = True
                   ' Logout clears the user before the program starts again.
                   ClearUser()
               End Sub)
            ' The login window refuses a wrong password and stays open.
            Dim L As LocalLoginForm = Ui(Function()
                                             Dim F As New LocalLoginForm
                                             F.Show()
                                             Return F
                                         End Function)
            Ui(Sub()
                   L.Username.SelectedIndex = L.Username.FindStringExact("Login21")
                   L.Password.Text = "wrong"
                   L.OKBut.PerformClick()
               End Sub)
            Assert.Contains("Invalid password.", Seen.Last())
            ' A refused password leaves no valid current user.
            Assert.False(ValidID(CurrentUserID))
            Assert.True(Ui(Function() L.Visible))
            Ui(Sub() L.Close())

            ' With security on, the start's login shows the window and lets the user in.
            Assert.True(LogIn("Login21", "right21"))
            Assert.Equal("Login21", CurrentUsername)
            Assert.Equal(-2, CurrentUserClass)
        Finally
            ' LogOut runs in Finally, so security is off again even when an assertion fails.
            LogOut()
        End Try
    End Sub

    <Fact>
    Public Sub TheStartupScreenIsTheOneSet()
        Dim M = Opened(Of MainForm)()
        ' The marker left by an installation over the old version offers its settings, once.
        Dim Marker As String = Path.Combine(Ui(Function() AppDotPath()), "fr.txt")
        ' An empty marker file is enough to raise the import offer. The "No" answer is queued
        ' before FirstActivate shows it.
        File.WriteAllText(Marker, "")
        Try
            Answer(Click("No"))
            Ui(Sub()
                   SetIniVal("Diary", "Startup", "Sales screen")
                   ' FirstActivate reads the Startup setting, so the setting is changed before the
                   ' call. "Sales screen" opens the sales window.
                   M.FirstActivate()
               End Sub)
            Dim S = Opened(Of SalesForm)()
            Assert.NotNull(S)
            Ui(Sub() S.Close())
            Assert.Contains("Would you like to import V3 settings now?", Seen.Last())
            ' The marker is deleted after the offer, which keeps the offer from coming back.
            Assert.False(File.Exists(Marker))
        Finally
            ' Startup is cleared in Finally so later tests in the collection start without it.
            Ui(Sub() SetIniVal("Diary", "Startup", ""))
        End Try
    End Sub
End Class
