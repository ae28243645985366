' Starts the desktop application: it connects to a MySQL database, loads site settings and runs a
' fixed series of setup steps behind a splash screen, then runs the main form. Main tries saved
' credentials first, falls back to an account-selection dialog, and ends the process if no
' connection results. DoSetup calls OpenAll, which checks the remote profile, reads the Control
' and Info tables into shared globals, and then runs numbered setup steps, some of which depend on
' globals loaded earlier. SplashStatus reports each stage while the splash is visible. ShutDown,
' CloseEverything and UnloadAllForms close forms and the connection, then either exit or restart.
Imports MySql.Data.MySqlClient
Imports Automation.Glob

Module ProgramModule
    ''' <summary>
    ''' Shared with SplashStatus. After Splash.Close() the field is not cleared, so SplashStatus
    ''' relies on the Visible check rather than on Nothing to stop updating a closed splash.
    ''' </summary>
    Dim Splash As SplashScreen

    Sub Main()
        ' Both calls must come before any window is created, including the message box below.
        ' SetCompatibleTextRenderingDefault throws once a window exists.
        Application.EnableVisualStyles()
        Application.SetCompatibleTextRenderingDefault(False)

        ' The beta notice is shown only when running outside the IDE.
        If Not InIDE() Then
            MyMsgBox("IMPORTANT: This is beta version of the software.", "Automation", False, "")
        End If

        Splash = New SplashScreen
        Splash.Show()
        ' No message loop is running yet, because Application.Run comes last, so Refresh forces
        ' the splash to paint now instead of waiting.
        Splash.Refresh()

        SplashStatus("Connecting...")
        ' A connection that already exists is kept. Otherwise saved credentials are loaded and
        ' tried, and a failed attempt forgets them so that the account selector below is used
        ' instead.
        If Not MySQLIsConnected() Then
            If MySQLLoadCredentials() Then
                If Not MySQLConnect(False) Then
                    MySQLForgetCredentials()
                End If
            End If
        End If

        'auto-connect
        If Not MySQLIsConnected() Then
            'show account selector
            Dim db As New DBSelectForm
            ' Both conditions are needed: the dialog can close with OK and still leave no
            ' connection, and either case ends the program.
            If db.ShowDialog() <> vbOK Or Not MySQLIsConnected() Then
                ' End stops the process at once, so neither DoSetup nor the main form runs without
                ' a database connection.
                Application.Exit()
                End
            End If
        End If

        SplashStatus("Initialising...")

        ' Setup runs while the splash is still visible, so each step's SplashStatus call is shown.
        ' The splash is closed only afterwards.
        DoSetup()

        Splash.Close()

        ' Blocks until the main form closes, and then Main returns.
        Application.Run(New MainForm())
    End Sub

    Public Sub SplashStatus(what As String)
        ' The Static counter keeps its value across calls. It is incremented on every call, even
        ' when the splash is hidden, so the number passed is the call's position. For example,
        ' "Connecting..." gets 1, "Initialising..." gets 2 and "Opening..." in OpenAll gets 3.
        Static So As Integer = 0

        So = So + 1

        If Not Splash Is Nothing Then
            If Splash.Visible Then
                Splash.StatusUpdate(what, So)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs from DoSetup as step 0. The order matters: the remote profile and licence check first,
    ''' then DBID, the full Control row, settings and finally the online ID.
    ''' </summary>
    Private Sub OpenAll()
        SplashStatus("Opening...")

        'do we want to do this here?

        'opens MainDatabase
        OpenMainDatabase()

        SplashStatus("Retrieving...")

        GetDBID()

        'this seems dumb: why do we open and close Data...?

        SplashStatus("Clearing...")


        NoNetworkAccess()

        'just update the database to support anything that might be needed.
        SplashStatus("Updating...")

        SplashStatus("Accessing...")
        ' SiteDetailsOnly is left at False here, so the whole Control row and the ini values are
        ' loaded. Organisation, which DoSetup tests later, is set by this call.
        GetControlVariables()

        SplashStatus("Settings...")
        'this opens databases for Normal and Archived
        MyAC_GetSettings()

        SplashStatus("Sollatia Online ID...")
        GetMBOID()

        SMSModule.GetSMSAlphaTag("")

    End Sub


    Private Sub CloseDatabase()
        ' NoNetworkAccess runs while the connection is still open, and the disconnect comes last.
        NoNetworkAccess()

        MySQLDisconnect()
    End Sub

    Private Sub OpenMainDatabase()
        ' CheckServerConfig must run before the licence test below, because it is the call that
        ' sets AutomationServerLicense.
        CheckServerConfig()

        GetBasicSiteDetails()

        Dim perr = InitOp("Auto-update", False, True, False)

        If perr = True Then EndOp(True)

        ' On a cancelled licence, the saved Database and Server settings are blanked before the
        ' application restarts.
        If AutomationServerLicense = "Cancelled" Then
            MyMsgBox("Your license has been cancelled.", "Automation", False, "")
            MySaveSetting("Settings", "Database", "")
            MySaveSetting("Settings", "Server", "")
            ShutDown(True)
            ' ShutDown(True) calls Application.Restart, and Return keeps this method from going
            ' any further.
            Return
        End If

    End Sub

    Public Sub GetBasicSiteDetails()
        Dim DT As DataTable

        ' Only the first row is read. If the table returns no rows, SiteID and Sitename keep
        ' whatever values they had before.
        DT = MySQLGetDataTable("Select SiteID,TradingName FROM Control", False)
        If DTHasResults(DT, False) Then
            SiteID = DT.Rows(0)("SiteID")
            Sitename = DT.Rows(0)("TradingName")
        End If
        CleanupDT(DT)

    End Sub

    Public Sub CheckServerConfig()
        Dim A As Integer, PC() As String
        Dim PD As New Dictionary(Of String, String)
        Dim URL As String

        URL = "https://www.cloud.example/databases/profilecheck.php"

        PD.Clear()
        ' The only field posted is the current database name, under the key "DBName".
        PD.Add("DBName", MySQLGetCurrentDatabaseName())

        ' When GetSubmission fails, none of the licence or module globals are touched, so they
        ' keep their earlier values.
        If GetSubmission(URL, PD, PC) Then

            ' PC holds key and value tokens in turn. A recognised key takes the token after it.
            ' The A + 1 <= UBound(PC) test stops a key in the last slot from reading past the end.
            ' For example, {"License","Cancelled","Module1","1"} sets AutomationServerLicense to
            ' "Cancelled" and HaveModule1 to True.
            For A = LBound(PC) To UBound(PC)
                If PC(A) = "Registration" And A + 1 <= UBound(PC) Then AutomationServerRegistration = PC(A + 1)
                If PC(A) = "License" And A + 1 <= UBound(PC) Then AutomationServerLicense = PC(A + 1)
                ' Each module flag is True only when the token after its key equals 1. Any other
                ' value turns the flag off.
                If PC(A) = "Module1" And A + 1 <= UBound(PC) Then HaveModule1 = (PC(A + 1) = 1)
                If PC(A) = "Module2" And A + 1 <= UBound(PC) Then HaveModule2 = (PC(A + 1) = 1)
                If PC(A) = "Module3" And A + 1 <= UBound(PC) Then HaveModule3 = (PC(A + 1) = 1)
                If PC(A) = "Module4" And A + 1 <= UBound(PC) Then HaveModule4 = (PC(A + 1) = 1)
                If PC(A) = "Module5" And A + 1 <= UBound(PC) Then HaveModule5 = (PC(A + 1) = 1)
                If PC(A) = "Module6" And A + 1 <= UBound(PC) Then HaveModule6 = (PC(A + 1) = 1)
                If PC(A) = "Support" And A + 1 <= UBound(PC) Then HaveSupport = (PC(A + 1) = 1)
                If PC(A) = "ProfileID" And A + 1 <= UBound(PC) Then RemoteDBID = GetInteger(PC(A + 1))
            Next

            ' This is set on every successful submission. If no ProfileID token came back,
            ' RemoteDBID keeps its earlier value, and that value is copied.
            AutomationServerLocalID = "Remote"
            AutomationServerRemoteID = RemoteDBID
        End If

    End Sub

    Sub ShutDown(Optional restart As Boolean = False)
        ' ShuttingDown is set before any teardown, so a second call made while closing, including
        ' one started from a form being closed, returns at once.
        If ShuttingDown Then Exit Sub

        ShuttingDown = True

        ' Forms are unloaded and the connection dropped first, and the user fields are reset after
        ' that.
        CloseEverything()

        ClearUser()

        If restart Then
            ' Restart launches a new instance and exits this one. Without it, the main form is
            ' closed and the application exits.
            Application.Restart()
        Else
            MainForm.Close()
            Application.Exit()
        End If

    End Sub

    Public Function LocalLogin() As Boolean
        ' With Security off, login always succeeds and no user is set.
        If Not Security Then Return True

        ' An already valid CurrentUserID skips the dialog, so repeated calls do not prompt again.
        If ValidID(CurrentUserID) Then
            'already set.
            Return True
        Else
            Dim L As New LocalLoginForm
            ' The dialog's own result is ignored. Success is judged only by whether the form left
            ' a valid CurrentUserID.
            L.ShowDialog()

            If ValidID(CurrentUserID) Then
                Return True
            End If
        End If

        Return False
    End Function

    Public Sub ClearUser()
        ' Zero and an empty name are the values that make ValidID fail, so LocalLogin will prompt
        ' again after this.
        CurrentUserID = 0
        CurrentUserClass = 0
        CurrentUsername = ""
    End Sub

    Sub CloseEverything()
        ' WaitOn and WaitOff bracket the teardown. Forms are closed while the connection is still
        ' open, and the database is closed last.
        WaitOn()

        UnloadAllForms()

        CloseDatabase()

        WaitOff()
    End Sub
    Public Sub UnloadAllForms(Optional ExceptForm As String = "")
        'closes all forms
        Dim fList As New List(Of Form)

        ' Forms are gathered first and closed in a second loop, because closing a form changes
        ' Application.OpenForms while it is being enumerated. Matching is by Name; the default
        ' ExceptForm of "" keeps none, so unnamed forms (the report windows) are closed too.
        For Each F As Form In Application.OpenForms()
            If F.Name <> "MainForm" And (ExceptForm = "" Or F.Name <> ExceptForm) Then
                fList.Add(F)
            End If
        Next
        For Each F As Form In fList
            F.Close()
            F.Dispose()
        Next
        fList.Clear()
    End Sub

    Public Sub DoSetup()
        ' Every step below runs in a fixed order, and WaitOff runs only at the end. The sp label
        ' is just the step number shown on the splash.
        WaitOn()

        Dim sp As String

        sp = "0"
        ' OpenAll has to come first, because it loads the Control row and settings into the
        ' globals that later steps, such as the Organisation test in step 21, read.
        OpenAll()

        sp = "1"
        SplashStatus("Initialising [" & sp & "]...")
        'sets up current financial year and changes date
        InitChanges()

        sp = "2"
        SplashStatus("Initialising [" & sp & "]...")
        InitAccounts(False) 'we need the accounts loaded even when syncing

        sp = "3"
        SplashStatus("Initialising [" & sp & "]...")
        InitPayroll()

        sp = "4"
        SplashStatus("Initialising [" & sp & "]...")
        SetupCash()

        sp = "5"
        SplashStatus("Initialising [" & sp & "]...")
        SetupCharge()

        sp = "6"
        SplashStatus("Initialising [" & sp & "]...")
        SetupCredit()

        sp = "7"
        SplashStatus("Initialising [" & sp & "]...")
        SetupLabour()

        sp = "8"
        SplashStatus("Initialising [" & sp & "]...")
        SetupDiscount()

        sp = "9"
        SplashStatus("Initialising [" & sp & "]...")
        SetupSpecialParts()

        sp = "10"
        SplashStatus("Initialising [" & sp & "]...")
        SetupLoyalty()

        sp = "11"
        SplashStatus("Initialising [" & sp & "]...")
        SetupDynamic()

        sp = "12"
        SplashStatus("Initialising [" & sp & "]...")
        SetupComments()

        sp = "13"
        SplashStatus("Initialising [" & sp & "]...")
        SetupClientDiscountV2()

        sp = "14"
        SplashStatus("Initialising [" & sp & "]...")
        SetupRoadworthy()

        sp = "15"
        SplashStatus("Initialising [" & sp & "]...")
        Setup65()

        sp = "16"
        SplashStatus("Initialising [" & sp & "]...")
        SetupCardTypes()

        sp = "17"
        SplashStatus("Initialising [" & sp & "]...")
        SetupRSA()

        sp = "18"
        SplashStatus("Initialising [" & sp & "]...")
        SetupOpenpay()

        sp = "19"
        SplashStatus("Initialising [" & sp & "]...")
        SetupPayrollSpecial()

        sp = "20"
        SplashStatus("Initialising [" & sp & "]...")
        SetupAmpol()

        sp = "21"
        SplashStatus("Initialising [" & sp & "]...")
        ' Barcode setup runs only when the Organisation loaded from the Control row matches this
        ' one value. It is skipped for every other value, including an empty one.
        If Organisation = "Repco" Then
            SetupBarcodes()
        End If


        sp = "22"
        SplashStatus("Initialising [" & sp & "]...")
        RememberSources()

        sp = "23"
        SplashStatus("Initialising [" & sp & "]...")
        RememberEmployees()

        sp = "24"
        SplashStatus("Initialising [" & sp & "]...")
        CreateContextMenus()    'have to do this before the MyACMergeMneu gets created.
        CreateMyACMergeMenu()
        CreateEEMergeMenu()

        sp = "25"
        SplashStatus("Initialising [" & sp & "]...")
        ' These three loaders run last, after the menus are built.
        LoadTaxCodeInfo()
        LoadAccountTypeInfo()
        LoadPayTypeInfo()

        WaitOff()
    End Sub


    ''' <summary>
    ''' The Try wrapper shows any exception and still reaches WaitOff, so the wait state stays
    ''' balanced. A failure partway through leaves the globals read up to that point set, and the
    ''' rest unchanged.
    ''' </summary>
    Public Sub GetControlVariables(Optional SiteDetailsOnly As Boolean = False)
        WaitOn()

        Try
            GetControlVariables_(SiteDetailsOnly)
        Catch ex As Exception
            DisplayException(ex, "while accessing control variables", "", "GetControlVariables")
        End Try

        WaitOff()
    End Sub

    Private Sub GetControlVariables_(Optional SiteDetailsOnly As Boolean = False)
        Dim DT As DataTable

        DT = MySQLGetDataTable("Select * FROM Control", False)
        ' With no Control row, the user is told and no globals are changed.
        If Not DTHasResults(DT, False) Then
            MyMsgBox("Unable to get control variables.", "Automation", False, "")
            Exit Sub
        End If

        'we skeep most settings if asked to.
        'useful when we find a remote profile.

        SiteID = DT.Rows(0)("SiteID")

        APD = DT.Rows(0)("AlternativePriceDisplay")

        Security = True
        ' Security starts on and is turned off only when the stored Security value equals MyMD5 of
        ' the literal "Disabled". Any other stored value keeps it on.
        If DT.Rows(0)("Security") = MyMD5("Disabled") Then
            Security = False
        End If

        'general setup
        Organisation = DT.Rows(0)("Organisation")
        If Organisation = "" Then
            'force it to False because we want it to be set seperately at this point
        End If
        LastOrgUpdate = DT.Rows(0)("LastOrgUpdate")

        Sitename = DT.Rows(0)("TradingName")
        SiteABN = DT.Rows(0)("ABN")
        ' GetInteger is used so that a non-numeric branch value still yields an integer. The site
        ' fields above and below are assigned straight from the row.
        SiteABNBranch = GetInteger(DT.Rows(0)("ABNBranch"))
        SiteContact = DT.Rows(0)("SiteContact")
        SitePhone = DT.Rows(0)("Phone")
        SiteFax = DT.Rows(0)("Fax")
        SiteEmail = DT.Rows(0)("Email")
        SiteWeb = DT.Rows(0)("Web")
        SiteAddress = DT.Rows(0)("Address")
        SiteSuburb = DT.Rows(0)("Suburb")
        SiteState = DT.Rows(0)("State")
        SitePostCode = DT.Rows(0)("PostCode")
        SiteRTA = DT.Rows(0)("RTA")


        ' The site identity fields above are always loaded. Everything inside this block is
        ' skipped when only site details are requested.
        If Not SiteDetailsOnly Then

            SiteMessage = DT.Rows(0)("SpecialMessage")
            SiteMessage2 = DT.Rows(0)("SpecialMessage2")
            SignoffText = DT.Rows(0)("SignoffText")
            ReceiptText = DT.Rows(0)("ReceiptText")
            LoanCarText = DT.Rows(0)("LoanCarText")

            ' Column flags go through GetBoolean, while ini flags below use GetInteger(...) = 1,
            ' so only the value 1 turns an ini flag on, and blank or missing turns it off.
            UseLearning = GetBoolean(DT.Rows(0)("UseLearning"))
            HideServiceHours = GetBoolean(DT.Rows(0)("HideServiceHours"))

            'printing
            UsingLetterhead = (GetInteger(GetIniVal("Print", "UsingLetterhead")) = 1)

            ' The ini value is in centimetres. It is clamped at zero and then multiplied by 10, so
            ' "1.5" gives 15 and "-2" gives 0.
            Dim dbl As Single = GetDouble(GetIniVal("Print", "HeaderSpace"))
            If dbl < 0 Then dbl = 0
            InvoiceHeaderSpace = dbl * 10.0 '(convert cm to mm)
            AlwaysShowHeader = (GetInteger(GetIniVal("Print", "AlwaysShowHeader")) = 1)
            HidePageNumber = (GetInteger(GetIniVal("Print", "HidePageNumber")) = 1)
            PrintLogos = (GetInteger(GetIniVal("Print", "PrintLogos")) = 1)

            ReportPrinter = GetIniVal("Print", "ReportPrinter")
            JobCardPrinter = GetIniVal("Print", "JobCardPrinter")
            InvoicePrinter = GetIniVal("Print", "InvoicePrinter")

            InvoiceFormat = GetIniVal("Print", "InvoiceFormat")
            JobCardFormat = GetIniVal("Print", "JobCardFormat")
            BookingSheetFormat = GetIniVal("Print", "BookingSheetFormat")

            MergeServices = (GetInteger(GetIniVal("Print", "MergeServices")) = 1)
            DuplicateInvoices = (GetInteger(GetIniVal("Print", "DuplicateInvoices")) = 1)

            PromptForPrinter = (GetInteger(GetIniVal("Print", "PromptForPrinter")) = 1)
            PromptForCopies = (GetInteger(GetIniVal("Print", "PromptForCopies")) = 1)

            Col_Qty = (GetInteger(GetIniVal("Print", "Col_Qty")) = 1)
            Col_Desc = (GetInteger(GetIniVal("Print", "Col_Desc")) = 1)
            Col_PartNo = (GetInteger(GetIniVal("Print", "Col_PartNo")) = 1)
            Col_RRP = (GetInteger(GetIniVal("Print", "Col_RRP")) = 1)
            Col_UnitPrice = (GetInteger(GetIniVal("Print", "Col_UnitPrice")) = 1)
            Col_TotalEx = (GetInteger(GetIniVal("Print", "Col_TotalEx")) = 1)
            Col_Tax = (GetInteger(GetIniVal("Print", "Col_Tax")) = 1)
            Col_TaxCode = (GetInteger(GetIniVal("Print", "Col_TaxCode")) = 1)
            Col_TotalInc = (GetInteger(GetIniVal("Print", "Col_TotalInc")) = 1)

            'jobs
            BuyInsMustHaveJobs = GetBoolean(DT.Rows(0)("BuyInsMustHaveJobs"))

            InvAutoAlloc = GetBoolean(DT.Rows(0)("InvAutoAlloc"))

            ServiceText = GetBoolean(DT.Rows(0)("ServiceText"))
            UseCostPerHour = GetBoolean(DT.Rows(0)("UseCostPerHour"))

            ' AutoLogout comes from the machine's ini file rather than the shared Control row, so
            ' it can differ from one machine to another.
            AutoLogout = GetInteger(GetIniVal("Users", "Logout"))

            'datacash
            UseTill = (GetInteger(GetIniVal("Till", "UseTill")) = 1)
            TillPort = GetIniVal("Till", "TillPort")
            TillPrinter = (GetInteger(GetIniVal("Till", "TillPrinter")) = 1)

            ReceiptPrinter = GetIniVal("Print", "ReceiptPrinter")
            ReceiptBaud = GetInteger(GetIniVal("Print", "ReceiptBaud"))

            ReceiptCash = (GetInteger(GetIniVal("Print", "ReceiptCash")) = 1)
            ReceiptPayRec = (GetInteger(GetIniVal("Print", "ReceiptPayRec")) = 1)

            InvoiceReceiptPrinter = GetIniVal("Print", "InvoiceReceiptPrinter")

            DBEOff = (GetInteger(GetIniVal("Config", "DBEOff")) = 1)

            TrackLoyalty = GetBoolean(DT.Rows(0)("TrackLoyalty"))
            TrackRSA = GetBoolean(DT.Rows(0)("TrackRSA"))
            RSAContact = DT.Rows(0)("RSAContact")

            JobCloseAuto = GetBoolean(DT.Rows(0)("JobCloseAuto"))

            CheckUN = DT.Rows(0)("CheckUN")

            DoCapitalise = GetBoolean(DT.Rows(0)("DoCapitalise"))
            DoCapitaliseWord = GetBoolean(DT.Rows(0)("DoCapitaliseWord"))

            'techs
            HideTech = GetBoolean(DT.Rows(0)("HideTech"))

            CRBTI = GetBoolean(DT.Rows(0)("CRBTI"))

            ' Labour rates are fetched in the middle of this block, so they are loaded only when
            ' the full settings are requested.
            GetLabourRates()

            'tax
            DefaultTaxCode = DT.Rows(0)("TaxCodeID")
            DefaultTaxInc = GetBoolean(DT.Rows(0)("TaxInc"))
            ' The stored figure is a percentage and is kept as a fraction. For example, 5 becomes
            ' 0.05.
            PAYGInst = DT.Rows(0)("PAYGInst") / 100

            BankAccountName = DT.Rows(0)("AccountName")
            BankBank = DT.Rows(0)("Bank")
            BankBranch = DT.Rows(0)("Branch")
            BankAccountNumber = DT.Rows(0)("AccountNumber")
            BankUID = DT.Rows(0)("BUID")
            ' The code is upper-cased before the empty test, so "nab" becomes "NAB" and an empty
            ' value falls back to "NAB".
            BankCode = UCase(DT.Rows(0)("BCode"))
            If BankCode = "" Then BankCode = "NAB"
            BlinkAccID = DT.Rows(0)("BlinkAccID")

            StepByStep = DT.Rows(0)("StepByStep")
            ShowClientComments = DT.Rows(0)("ShowClientComments")
            ShowVehicleComments = DT.Rows(0)("ShowVehicleComments")

            RetainPromotions = DT.Rows(0)("RetainPromotions")

            'centres
            TrackCentre = DT.Rows(0)("TrackCentre")
            DefCentreID = DT.Rows(0)("CentreID")
            DefAuthID = DT.Rows(0)("AuthoriseID")

            'if we get this wrong, then we can destroy the reporting hierarchy
            DefPartsIncomeAcc = DT.Rows(0)("DefPartsIncomeAccID")
            DefPartsCOGSAcc = DT.Rows(0)("DefPartsCOGSAccID")
            DefServicesIncomeAcc = DT.Rows(0)("DefServicesIncomeAccID")

            'payroll
            UseRounding = GetBoolean(DT.Rows(0)("UseRounding"))
            ShowEmployerSuper = GetBoolean(DT.Rows(0)("ShowEmployerSuper"))
            ShowEmployeeSuper = GetBoolean(DT.Rows(0)("ShowEmployeeSuper"))

            'remote groups (have to use just the raw field for profiles, because we might change the actual ini file
            Dim DBGroup As String = DT.Rows(0)("RemoteGroup")
            ' The list is cleared first, so calling this again does not pile up duplicate groups.
            RemoteGroups.Clear()

            ' Splitting on ";" and skipping empty pieces means "A;;B;" gives just A and B, and an
            ' empty field gives an empty list.
            For Each x As String In Split(DBGroup, ";")
                If x <> "" Then RemoteGroups.Add(x)
            Next

            ' Whether this machine listens and takes remote bookings comes from the ini file,
            ' while the groups come from the shared database field.
            RemoteListen = (GetInteger(GetIniVal("Remote", "Listen")) = 1)
            RemoteBookings = (GetInteger(GetIniVal("Remote", "Bookings")) = 1)

            'messaging
            DBSiteMessages = GetBoolean(DT.Rows(0)("DBSiteMessages"))
            SiteMessages = (GetInteger(GetIniVal("Messages", "Site")) = 1)

            ' Each of these features pairs a database value with per-machine ini switches. The
            ' database value is read as-is, while the ini switches are on only when set to 1.
            DBRID = DT.Rows(0)("DBRID")
            RID = (GetInteger(GetIniVal("RID", "RID")) = 1)
            RIDProfit = (GetInteger(GetIniVal("RID", "RIDProfit")) = 1)
            GLN = DT.Rows(0)("GLN")

            DBCID = DT.Rows(0)("DBCID")
            CID = (GetInteger(GetIniVal("CID", "CID")) = 1)
            CIDProfit = (GetInteger(GetIniVal("CID", "CIDProfit")) = 1)
            CLN = DT.Rows(0)("CLN")

            CSSCheck = (GetInteger(GetIniVal("Repco", "CSS")) = 1)


            HaveAutoRefreshEnabled = (GetInteger(GetIniVal("Diary", "AutoRefresh")) = 1)

            LockDate = DT.Rows(0)("LockDate")

            'SMS
            SMS = DT.Rows(0)("SMS")
            SMSUser = DT.Rows(0)("SMSUser")
            SMSPass = DT.Rows(0)("SMSPass")


            JCSMS = DT.Rows(0)("JCSMS")
            DSMSID = DT.Rows(0)("DSMSID")
            BCSMS = DT.Rows(0)("BCSMS")
            BSMSID = DT.Rows(0)("BSMSID")
            SMSAlpha = DT.Rows(0)("SMSAlpha")
            SMSReplies = (GetInteger(GetIniVal("SMS", "Replies")) = 1)

            UseEstimatedHours = GetBoolean(DT.Rows(0)("UseEstimatedHours"))

            'enhanced
            EstRemind = GetBoolean(DT.Rows(0)("EstRemind"))
            DBEnhancedEmails = GetBoolean(DT.Rows(0)("DBEnhancedEmails"))
            EnhancedResponse = (GetInteger(GetIniVal("Enhanced", "Response")) = 1)

            'other
            RepcoSupplierID = DT.Rows(0)("RepcoSupplierID")
            NAPASupplierID = DT.Rows(0)("COVSupplierID")
            CapSupplierID = DT.Rows(0)("CapSupplierID")
            FutureDateWarn = GetBoolean(DT.Rows(0)("FutureDateWarn"))
            HiddenPartWarn = GetBoolean(DT.Rows(0)("HiddenPartWarn"))

            PPMediaTypeID = DT.Rows(0)("PPMediaTypeID")
            PPAccountID = DT.Rows(0)("PPAccountID")

            BookingTimeOpt = DT.Rows(0)("BookingTimeOpt")
            BookingHours = DT.Rows(0)("BookingHours")

            BookingStartTime = DT.Rows(0)("BookingStartTime")

            BookingEndTime = DT.Rows(0)("BookingEndTime")
            DefaultAKF = DT.Rows(0)("DefaultAKF")

            SuperPayDate = DT.Rows(0)("SuperPayDate")
            SuperPayFreq = DT.Rows(0)("SuperPayFreq")
            YearDays = DT.Rows(0)("YearDays")

            ProfitCheck = GetBoolean(DT.Rows(0)("ProfitCheck"))
            ProfitCheckOpt = DT.Rows(0)("ProfitCheckOpt")

            PUDownload = GetBoolean(DT.Rows(0)("PUDownload"))
            PUManual = GetBoolean(DT.Rows(0)("PUManual"))
            PUConfirm = GetBoolean(DT.Rows(0)("PUConfirm"))

            IAG = DT.Rows(0)("IAG")
            IAL = DT.Rows(0)("IAL")

            ' The sections for the three external parts services follow one pattern: an ini flag
            ' turns each one on, and the site code, login details and options come from the same
            ' section.
            NavEnable = (GetInteger(GetIniVal("Navigator", "NavEnable")) = 1)
            NavSitecode = GetIniVal("Navigator", "NavSitecode")
            NavUsername = GetIniVal("Navigator", "NavUsername")
            NavPassword = GetIniVal("Navigator", "NavPassword")
            NavServiceText = (GetInteger(GetIniVal("Navigator", "NavServiceText")) = 1)
            NavUseQuote = (GetInteger(GetIniVal("Navigator", "NavUseQuote")) = 1)
            NavVehiclePrompt = (GetInteger(GetIniVal("Navigator", "NavVehiclePrompt")) = 1)

            PROEnable = (GetInteger(GetIniVal("PROLink", "PROEnable")) = 1)
            PROSitecode = GetIniVal("PROLink", "PROSitecode")
            PROUsername = GetIniVal("PROLink", "PROUsername")
            PROPassword = GetIniVal("PROLink", "PROPassword")
            PROServiceText = (GetInteger(GetIniVal("PROLink", "PROServiceText")) = 1)
            PROUseQuote = (GetInteger(GetIniVal("PROLink", "PROUseQuote")) = 1)
            PROVehiclePrompt = (GetInteger(GetIniVal("PROLink", "PROVehiclePrompt")) = 1)

            EzyEnable = (GetInteger(GetIniVal("EzyParts", "EzyEnable")) = 1)
            EzySitecode = GetIniVal("EzyParts", "EzySitecode")
            EzyServer = GetIniVal("EzyParts", "EzyServer")
            EzyTerminalID = GetIniVal("EzyParts", "EzyTerminalID")

            EntitleCalculation = DT.Rows(0)("EntitleCalc")

            VVKey = DT.Rows(0)("VVKey")

            DefPartType = DT.Rows(0)("DefPartType")

            LoanPrompt = DT.Rows(0)("LoanPrompt")

            'cache things we want to remember
            GetDefaultPaymentAccounts()
            ' These caches are refreshed only in the full load, after all the Control fields above
            ' have been set.
            GetCommsNode()
            RememberCardTypes()
            GetGrossInclusions()

        End If

        CleanupDT(DT)
    End Sub

    Private Sub GetDBID()
        ' As with GetBasicSiteDetails, DBID is taken from the first row and left unchanged when
        ' Info has no rows.
        Dim DT = MySQLGetDataTable("Select DBID FROM Info", False)
        If DTHasResults(DT, False) Then
            DBID = DT.Rows(0)("DBID")
        End If
        CleanupDT(DT)
    End Sub

    ' The site's online account ID (sent with the vendor's online services), kept beside DBID.
    Private Sub GetMBOID()
        Dim DT = MySQLGetDataTable("Select MBOID FROM Info", False)
        ' GetInteger converts the column value before storing it, unlike DBID, which is assigned
        ' directly.
        If DTHasResults(DT, False) Then MBOID = GetInteger(DT.Rows(0)("MBOID"))
        CleanupDT(DT)
    End Sub

End Module
