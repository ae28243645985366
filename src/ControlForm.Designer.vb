Partial Class ControlForm
    Inherits MyBaseFormClass

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ControlForm))
        Me.OKBut = New System.Windows.Forms.Button()
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.ControlTabs = New System.Windows.Forms.TabControl()
        Me.TabPage0 = New System.Windows.Forms.TabPage()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.SpecialTabs = New System.Windows.Forms.TabControl()
        Me.TabPage5 = New System.Windows.Forms.TabPage()
        Me.SpecialMessage = New System.Windows.Forms.RichTextBox()
        Me.TabPage6 = New System.Windows.Forms.TabPage()
        Me.SpecialMessage2 = New System.Windows.Forms.RichTextBox()
        Me.TabPage7 = New System.Windows.Forms.TabPage()
        Me.SignoffText = New System.Windows.Forms.TextBox()
        Me.TabPage8 = New System.Windows.Forms.TabPage()
        Me.ReceiptText = New System.Windows.Forms.TextBox()
        Me.TabPage9 = New System.Windows.Forms.TabPage()
        Me.LoanCarText = New System.Windows.Forms.TextBox()
        Me.AddressBox = New System.Windows.Forms.GroupBox()
        Me.State = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.PostCode = New System.Windows.Forms.TextBox()
        Me.Suburb = New System.Windows.Forms.TextBox()
        Me.Address = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Fax = New System.Windows.Forms.TextBox()
        Me.ABNBranch = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.RTA = New System.Windows.Forms.TextBox()
        Me.Web = New System.Windows.Forms.TextBox()
        Me.Email = New System.Windows.Forms.TextBox()
        Me.Phone = New System.Windows.Forms.TextBox()
        Me.ABN = New System.Windows.Forms.TextBox()
        Me.SiteContact = New System.Windows.Forms.TextBox()
        Me.TradingName = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SiteID = New System.Windows.Forms.TextBox()
        Me.Organisation = New System.Windows.Forms.ComboBox()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.BookingTimeOpt = New System.Windows.Forms.TextBox()
        Me.BookingHours = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.BookingEndTime = New System.Windows.Forms.TextBox()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.BookingStartTime = New System.Windows.Forms.TextBox()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.DefPartType = New System.Windows.Forms.ComboBox()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.PUDownload = New System.Windows.Forms.CheckBox()
        Me.PUConfirm = New System.Windows.Forms.CheckBox()
        Me.PUManual = New System.Windows.Forms.CheckBox()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.YearDays = New System.Windows.Forms.TextBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.DefaultAKF = New System.Windows.Forms.TextBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.LPO = New System.Windows.Forms.TextBox()
        Me.CalcLPOBut = New System.Windows.Forms.Button()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.CapSupplier = New System.Windows.Forms.TextBox()
        Me.CapSupplierID = New System.Windows.Forms.TextBox()
        Me.ChooseCapSupplierBut = New System.Windows.Forms.Button()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.CentreLabel2 = New System.Windows.Forms.Label()
        Me.Authorise = New System.Windows.Forms.TextBox()
        Me.SelectAuthoriseBut = New System.Windows.Forms.Button()
        Me.CentreLabel1 = New System.Windows.Forms.Label()
        Me.Centre = New System.Windows.Forms.TextBox()
        Me.CentreID = New System.Windows.Forms.TextBox()
        Me.AuthoriseID = New System.Windows.Forms.TextBox()
        Me.SelectCentreBut = New System.Windows.Forms.Button()
        Me.TrackCentre = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.LockDateBut = New System.Windows.Forms.Button()
        Me.LockDate = New System.Windows.Forms.TextBox()
        Me.DateLockCheck = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.ManageUsersBut = New System.Windows.Forms.Button()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.AutoLogout = New System.Windows.Forms.TextBox()
        Me.SecurityCheck = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.LoanPrompt = New System.Windows.Forms.CheckBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.ProfitCheckOption = New System.Windows.Forms.ComboBox()
        Me.ProfitCheckOpt = New System.Windows.Forms.TextBox()
        Me.CheckUN = New System.Windows.Forms.CheckBox()
        Me.ProfitCheck = New System.Windows.Forms.CheckBox()
        Me.HiddenPartWarn = New System.Windows.Forms.CheckBox()
        Me.FutureDateWarn = New System.Windows.Forms.CheckBox()
        Me.EstRemind = New System.Windows.Forms.CheckBox()
        Me.DoCapitaliseWord = New System.Windows.Forms.CheckBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.RSAContact = New System.Windows.Forms.TextBox()
        Me.UseEstimatedHours = New System.Windows.Forms.CheckBox()
        Me.CRBTI = New System.Windows.Forms.CheckBox()
        Me.UseCostPerHour = New System.Windows.Forms.CheckBox()
        Me.ServiceText = New System.Windows.Forms.CheckBox()
        Me.InvAutoAlloc = New System.Windows.Forms.CheckBox()
        Me.BuyinsMustHaveJobs = New System.Windows.Forms.CheckBox()
        Me.UseRounding = New System.Windows.Forms.CheckBox()
        Me.RetainPromotions = New System.Windows.Forms.CheckBox()
        Me.ShowVehicleComments = New System.Windows.Forms.CheckBox()
        Me.ShowClientComments = New System.Windows.Forms.CheckBox()
        Me.StepByStep = New System.Windows.Forms.CheckBox()
        Me.AlternativePriceDisplay = New System.Windows.Forms.CheckBox()
        Me.DoCapitalise = New System.Windows.Forms.CheckBox()
        Me.JobCloseAuto = New System.Windows.Forms.CheckBox()
        Me.TrackRSA = New System.Windows.Forms.CheckBox()
        Me.HideServiceHours = New System.Windows.Forms.CheckBox()
        Me.TrackLoyalty = New System.Windows.Forms.CheckBox()
        Me.UseLearning = New System.Windows.Forms.CheckBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.GroupBox23 = New System.Windows.Forms.GroupBox()
        Me.SuperPayFreq = New System.Windows.Forms.ComboBox()
        Me.SuperMonthCombo = New System.Windows.Forms.ComboBox()
        Me.SuperDayCombo = New System.Windows.Forms.ComboBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.SuperPayDate = New System.Windows.Forms.TextBox()
        Me.GroupBox22 = New System.Windows.Forms.GroupBox()
        Me.PPMediaTypeID = New System.Windows.Forms.TextBox()
        Me.PPMedia = New System.Windows.Forms.ComboBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.PPAccount = New System.Windows.Forms.TextBox()
        Me.PPAccountID = New System.Windows.Forms.TextBox()
        Me.SelectPPAccBut = New System.Windows.Forms.Button()
        Me.GroupBox21 = New System.Windows.Forms.GroupBox()
        Me.ShowEmployeeSuper = New System.Windows.Forms.CheckBox()
        Me.ShowEmployerSuper = New System.Windows.Forms.CheckBox()
        Me.GroupBox20 = New System.Windows.Forms.GroupBox()
        Me.EntCalc = New System.Windows.Forms.ComboBox()
        Me.EntitleCalc = New System.Windows.Forms.TextBox()
        Me.GroupBox19 = New System.Windows.Forms.GroupBox()
        Me.CCSBut = New System.Windows.Forms.Button()
        Me.GroupBox18 = New System.Windows.Forms.GroupBox()
        Me.STPCheck = New System.Windows.Forms.CheckBox()
        Me.GroupBox17 = New System.Windows.Forms.GroupBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage10 = New System.Windows.Forms.TabPage()
        Me.APGrid = New TenTec.Windows.iGridLib.iGrid()
        Me.IGrid1DefaultCellStyle = New TenTec.Windows.iGridLib.iGCellStyle()
        Me.IGrid1DefaultColHdrStyle = New TenTec.Windows.iGridLib.iGColHdrStyle()
        Me.TabPage11 = New System.Windows.Forms.TabPage()
        Me.ARGrid = New TenTec.Windows.iGridLib.iGrid()
        Me.GroupBox16 = New System.Windows.Forms.GroupBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.BCode = New System.Windows.Forms.TextBox()
        Me.BUID = New System.Windows.Forms.TextBox()
        Me.AccountNumber = New System.Windows.Forms.TextBox()
        Me.Branch = New System.Windows.Forms.TextBox()
        Me.BlinkAccID = New System.Windows.Forms.TextBox()
        Me.BlinkAccount = New System.Windows.Forms.TextBox()
        Me.SelectBlinkBut = New System.Windows.Forms.Button()
        Me.Bank = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.AccountName = New System.Windows.Forms.TextBox()
        Me.GroupBox15 = New System.Windows.Forms.GroupBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.PAYGInst = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.TaxCode = New System.Windows.Forms.TextBox()
        Me.TaxCodeID = New System.Windows.Forms.TextBox()
        Me.SelectTaxCodeBut = New System.Windows.Forms.Button()
        Me.TaxInc = New System.Windows.Forms.CheckBox()
        Me.GroupBox14 = New System.Windows.Forms.GroupBox()
        Me.GrossGrid = New TenTec.Windows.iGridLib.iGrid()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.IAL = New System.Windows.Forms.TextBox()
        Me.InvAccLoss = New System.Windows.Forms.TextBox()
        Me.SelectIALBut = New System.Windows.Forms.Button()
        Me.IAG = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.InvAccGain = New System.Windows.Forms.TextBox()
        Me.SelectIAGBut = New System.Windows.Forms.Button()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.DefServicesIncomeAccID = New System.Windows.Forms.TextBox()
        Me.ServicesIncome = New System.Windows.Forms.TextBox()
        Me.SelectSIBut = New System.Windows.Forms.Button()
        Me.DefPartsCOGSAccID = New System.Windows.Forms.TextBox()
        Me.PartsCOGS = New System.Windows.Forms.TextBox()
        Me.SelectPCBut = New System.Windows.Forms.Button()
        Me.DefPartsIncomeAccID = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.PartsIncome = New System.Windows.Forms.TextBox()
        Me.SelectPIBut = New System.Windows.Forms.Button()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.GroupBox31 = New System.Windows.Forms.GroupBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.ClockCheckTimeBut = New System.Windows.Forms.Button()
        Me.ClockCheckTime = New System.Windows.Forms.TextBox()
        Me.ClockCheckCheck = New System.Windows.Forms.CheckBox()
        Me.PrintSetBut = New System.Windows.Forms.Button()
        Me.ResetPLBut = New System.Windows.Forms.Button()
        Me.GroupBox30 = New System.Windows.Forms.GroupBox()
        Me.DCShow = New System.Windows.Forms.CheckBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.DCPercent = New System.Windows.Forms.TextBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.DCEnable = New System.Windows.Forms.CheckBox()
        Me.GroupBox29 = New System.Windows.Forms.GroupBox()
        Me.POSFolder = New System.Windows.Forms.TextBox()
        Me.Button4 = New System.Windows.Forms.Button()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.POSInterface = New System.Windows.Forms.CheckBox()
        Me.GroupBox28 = New System.Windows.Forms.GroupBox()
        Me.ARDCheck = New System.Windows.Forms.CheckBox()
        Me.GroupBox27 = New System.Windows.Forms.GroupBox()
        Me.PrintoutSASP = New System.Windows.Forms.CheckBox()
        Me.DiarySASP = New System.Windows.Forms.CheckBox()
        Me.GroupBox26 = New System.Windows.Forms.GroupBox()
        Me.ShowRebuild = New System.Windows.Forms.CheckBox()
        Me.ShowBuyIns = New System.Windows.Forms.CheckBox()
        Me.ShowInventory = New System.Windows.Forms.CheckBox()
        Me.ShowCatalog = New System.Windows.Forms.CheckBox()
        Me.GroupBox25 = New System.Windows.Forms.GroupBox()
        Me.JobCardLayout = New System.Windows.Forms.ComboBox()
        Me.GroupBox24 = New System.Windows.Forms.GroupBox()
        Me.Startup = New System.Windows.Forms.ComboBox()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.GroupBox39 = New System.Windows.Forms.GroupBox()
        Me.Label53 = New System.Windows.Forms.Label()
        Me.VVKey = New System.Windows.Forms.TextBox()
        Me.CustomEmailsButton = New System.Windows.Forms.Button()
        Me.GroupBox38 = New System.Windows.Forms.GroupBox()
        Me.EditEEBut = New System.Windows.Forms.Button()
        Me.EnhancedResponse = New System.Windows.Forms.CheckBox()
        Me.DBEnhancedEmails = New System.Windows.Forms.CheckBox()
        Me.GroupBox37 = New System.Windows.Forms.GroupBox()
        Me.CSSCheck = New System.Windows.Forms.CheckBox()
        Me.GroupBox36 = New System.Windows.Forms.GroupBox()
        Me.RemoteBookings = New System.Windows.Forms.CheckBox()
        Me.GroupBox35 = New System.Windows.Forms.GroupBox()
        Me.RemoteGroup = New System.Windows.Forms.TextBox()
        Me.RemoveRemoteBut = New System.Windows.Forms.Button()
        Me.AddRemoteBut = New System.Windows.Forms.Button()
        Me.RemoteList = New System.Windows.Forms.ListBox()
        Me.RemoteListen = New System.Windows.Forms.CheckBox()
        Me.GroupBox34 = New System.Windows.Forms.GroupBox()
        Me.SiteMessages = New System.Windows.Forms.CheckBox()
        Me.DBSiteMessages = New System.Windows.Forms.CheckBox()
        Me.TabControl2 = New System.Windows.Forms.TabControl()
        Me.RepcoTab = New System.Windows.Forms.TabPage()
        Me.GroupBox42 = New System.Windows.Forms.GroupBox()
        Me.NavVehiclePrompt = New System.Windows.Forms.CheckBox()
        Me.Label57 = New System.Windows.Forms.Label()
        Me.NavPassword = New System.Windows.Forms.TextBox()
        Me.Label56 = New System.Windows.Forms.Label()
        Me.NavUsername = New System.Windows.Forms.TextBox()
        Me.Label55 = New System.Windows.Forms.Label()
        Me.NavSitecode = New System.Windows.Forms.TextBox()
        Me.NavUseQuote = New System.Windows.Forms.CheckBox()
        Me.NavServiceText = New System.Windows.Forms.CheckBox()
        Me.NavEnable = New System.Windows.Forms.CheckBox()
        Me.GroupBox41 = New System.Windows.Forms.GroupBox()
        Me.Label54 = New System.Windows.Forms.Label()
        Me.GLN = New System.Windows.Forms.TextBox()
        Me.RIDProfit = New System.Windows.Forms.CheckBox()
        Me.RID = New System.Windows.Forms.CheckBox()
        Me.DBRID = New System.Windows.Forms.CheckBox()
        Me.GroupBox40 = New System.Windows.Forms.GroupBox()
        Me.RepcoSupplierID = New System.Windows.Forms.TextBox()
        Me.RepcoSupplier = New System.Windows.Forms.TextBox()
        Me.ChooseRepcoSupplierBut = New System.Windows.Forms.Button()
        Me.Button13 = New System.Windows.Forms.Button()
        Me.Button14 = New System.Windows.Forms.Button()
        Me.NAPATab = New System.Windows.Forms.TabPage()
        Me.GroupBox43 = New System.Windows.Forms.GroupBox()
        Me.PROVehiclePrompt = New System.Windows.Forms.CheckBox()
        Me.Label58 = New System.Windows.Forms.Label()
        Me.PROPassword = New System.Windows.Forms.TextBox()
        Me.Label59 = New System.Windows.Forms.Label()
        Me.PROUsername = New System.Windows.Forms.TextBox()
        Me.Label60 = New System.Windows.Forms.Label()
        Me.PROSitecode = New System.Windows.Forms.TextBox()
        Me.PROUseQuote = New System.Windows.Forms.CheckBox()
        Me.PROServiceText = New System.Windows.Forms.CheckBox()
        Me.PROEnable = New System.Windows.Forms.CheckBox()
        Me.GroupBox44 = New System.Windows.Forms.GroupBox()
        Me.Label61 = New System.Windows.Forms.Label()
        Me.CLN = New System.Windows.Forms.TextBox()
        Me.CIDProfit = New System.Windows.Forms.CheckBox()
        Me.CID = New System.Windows.Forms.CheckBox()
        Me.DBCID = New System.Windows.Forms.CheckBox()
        Me.GroupBox45 = New System.Windows.Forms.GroupBox()
        Me.COVSupplierID = New System.Windows.Forms.TextBox()
        Me.COVSupplier = New System.Windows.Forms.TextBox()
        Me.ChooseCOVSupplierBut = New System.Windows.Forms.Button()
        Me.Button7 = New System.Windows.Forms.Button()
        Me.Button15 = New System.Windows.Forms.Button()
        Me.BursonTab = New System.Windows.Forms.TabPage()
        Me.GroupBox46 = New System.Windows.Forms.GroupBox()
        Me.Label62 = New System.Windows.Forms.Label()
        Me.EzyTerminalID = New System.Windows.Forms.TextBox()
        Me.Label63 = New System.Windows.Forms.Label()
        Me.EzyServer = New System.Windows.Forms.TextBox()
        Me.Label64 = New System.Windows.Forms.Label()
        Me.EzySitecode = New System.Windows.Forms.TextBox()
        Me.EzyEnable = New System.Windows.Forms.CheckBox()
        Me.MyACBut = New System.Windows.Forms.Button()
        Me.NodeBut = New System.Windows.Forms.Button()
        Me.GroupBox33 = New System.Windows.Forms.GroupBox()
        Me.UMMBut = New System.Windows.Forms.Button()
        Me.SMTPReplyTo = New System.Windows.Forms.TextBox()
        Me.SMTPFrom = New System.Windows.Forms.TextBox()
        Me.SMTPPass = New System.Windows.Forms.TextBox()
        Me.SMTPUser = New System.Windows.Forms.TextBox()
        Me.SMTPPort = New System.Windows.Forms.TextBox()
        Me.Label52 = New System.Windows.Forms.Label()
        Me.Label51 = New System.Windows.Forms.Label()
        Me.Label50 = New System.Windows.Forms.Label()
        Me.Label49 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.MailServer = New System.Windows.Forms.TextBox()
        Me.GroupBox32 = New System.Windows.Forms.GroupBox()
        Me.BSMSID = New System.Windows.Forms.TextBox()
        Me.DSMSID = New System.Windows.Forms.TextBox()
        Me.ShowSMSAlphaTag = New System.Windows.Forms.TextBox()
        Me.SMSAlpha = New System.Windows.Forms.CheckBox()
        Me.BSMS = New System.Windows.Forms.TextBox()
        Me.ChooseBSMSBut = New System.Windows.Forms.Button()
        Me.DSMS = New System.Windows.Forms.TextBox()
        Me.ChooseDSMSBut = New System.Windows.Forms.Button()
        Me.SMSReplies = New System.Windows.Forms.CheckBox()
        Me.BCSMS = New System.Windows.Forms.CheckBox()
        Me.JCSMS = New System.Windows.Forms.CheckBox()
        Me.SMS = New System.Windows.Forms.CheckBox()
        Me.ControlID = New System.Windows.Forms.TextBox()
        Me.ControlTabs.SuspendLayout()
        Me.TabPage0.SuspendLayout()
        Me.SpecialTabs.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.TabPage6.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.TabPage8.SuspendLayout()
        Me.TabPage9.SuspendLayout()
        Me.AddressBox.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox23.SuspendLayout()
        Me.GroupBox22.SuspendLayout()
        Me.GroupBox21.SuspendLayout()
        Me.GroupBox20.SuspendLayout()
        Me.GroupBox19.SuspendLayout()
        Me.GroupBox18.SuspendLayout()
        Me.GroupBox17.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage10.SuspendLayout()
        CType(Me.APGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPage11.SuspendLayout()
        CType(Me.ARGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox16.SuspendLayout()
        Me.GroupBox15.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        CType(Me.GrossGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox13.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox31.SuspendLayout()
        Me.GroupBox30.SuspendLayout()
        Me.GroupBox29.SuspendLayout()
        Me.GroupBox28.SuspendLayout()
        Me.GroupBox27.SuspendLayout()
        Me.GroupBox26.SuspendLayout()
        Me.GroupBox25.SuspendLayout()
        Me.GroupBox24.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.GroupBox39.SuspendLayout()
        Me.GroupBox38.SuspendLayout()
        Me.GroupBox37.SuspendLayout()
        Me.GroupBox36.SuspendLayout()
        Me.GroupBox35.SuspendLayout()
        Me.GroupBox34.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.RepcoTab.SuspendLayout()
        Me.GroupBox42.SuspendLayout()
        Me.GroupBox41.SuspendLayout()
        Me.GroupBox40.SuspendLayout()
        Me.NAPATab.SuspendLayout()
        Me.GroupBox43.SuspendLayout()
        Me.GroupBox44.SuspendLayout()
        Me.GroupBox45.SuspendLayout()
        Me.BursonTab.SuspendLayout()
        Me.GroupBox46.SuspendLayout()
        Me.GroupBox33.SuspendLayout()
        Me.GroupBox32.SuspendLayout()
        Me.SuspendLayout()
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBut.Image = CType(resources.GetObject("OKBut.Image"), System.Drawing.Image)
        Me.OKBut.Location = New System.Drawing.Point(917, 588)
        Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 67)
        Me.OKBut.TabIndex = 7
        Me.OKBut.TabStop = False
        Me.OKBut.Text = "OK"
        Me.OKBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.OKBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.OKBut.UseMnemonic = False
        Me.OKBut.UseVisualStyleBackColor = True
        '
        'CancelBut
        '
        Me.CancelBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CancelBut.Image = CType(resources.GetObject("CancelBut.Image"), System.Drawing.Image)
        Me.CancelBut.Location = New System.Drawing.Point(13, 588)
        Me.CancelBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.Size = New System.Drawing.Size(78, 67)
        Me.CancelBut.TabIndex = 6
        Me.CancelBut.TabStop = False
        Me.CancelBut.Text = "Cancel"
        Me.CancelBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CancelBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CancelBut.UseMnemonic = False
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'ControlTabs
        '
        Me.ControlTabs.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ControlTabs.Controls.Add(Me.TabPage0)
        Me.ControlTabs.Controls.Add(Me.TabPage1)
        Me.ControlTabs.Controls.Add(Me.TabPage2)
        Me.ControlTabs.Controls.Add(Me.TabPage3)
        Me.ControlTabs.Controls.Add(Me.TabPage4)
        Me.ControlTabs.ItemSize = New System.Drawing.Size(190, 19)
        Me.ControlTabs.Location = New System.Drawing.Point(12, 12)
        Me.ControlTabs.Name = "ControlTabs"
        Me.ControlTabs.SelectedIndex = 0
        Me.ControlTabs.Size = New System.Drawing.Size(984, 570)
        Me.ControlTabs.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.ControlTabs.TabIndex = 8
        '
        'TabPage0
        '
        Me.TabPage0.Controls.Add(Me.Label15)
        Me.TabPage0.Controls.Add(Me.SpecialTabs)
        Me.TabPage0.Controls.Add(Me.AddressBox)
        Me.TabPage0.Controls.Add(Me.Label11)
        Me.TabPage0.Controls.Add(Me.Label10)
        Me.TabPage0.Controls.Add(Me.Fax)
        Me.TabPage0.Controls.Add(Me.ABNBranch)
        Me.TabPage0.Controls.Add(Me.Label9)
        Me.TabPage0.Controls.Add(Me.Label8)
        Me.TabPage0.Controls.Add(Me.Label7)
        Me.TabPage0.Controls.Add(Me.Label6)
        Me.TabPage0.Controls.Add(Me.Label5)
        Me.TabPage0.Controls.Add(Me.Label4)
        Me.TabPage0.Controls.Add(Me.RTA)
        Me.TabPage0.Controls.Add(Me.Web)
        Me.TabPage0.Controls.Add(Me.Email)
        Me.TabPage0.Controls.Add(Me.Phone)
        Me.TabPage0.Controls.Add(Me.ABN)
        Me.TabPage0.Controls.Add(Me.SiteContact)
        Me.TabPage0.Controls.Add(Me.TradingName)
        Me.TabPage0.Controls.Add(Me.Label3)
        Me.TabPage0.Controls.Add(Me.Label2)
        Me.TabPage0.Controls.Add(Me.Label1)
        Me.TabPage0.Controls.Add(Me.SiteID)
        Me.TabPage0.Controls.Add(Me.Organisation)
        Me.TabPage0.Location = New System.Drawing.Point(4, 23)
        Me.TabPage0.Name = "TabPage0"
        Me.TabPage0.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage0.Size = New System.Drawing.Size(976, 543)
        Me.TabPage0.TabIndex = 0
        Me.TabPage0.Text = "Site details"
        Me.TabPage0.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.Label15.Location = New System.Drawing.Point(389, 45)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(115, 14)
        Me.Label15.TabIndex = 24
        Me.Label15.Text = "Special Messages:"
        '
        'SpecialTabs
        '
        Me.SpecialTabs.Controls.Add(Me.TabPage5)
        Me.SpecialTabs.Controls.Add(Me.TabPage6)
        Me.SpecialTabs.Controls.Add(Me.TabPage7)
        Me.SpecialTabs.Controls.Add(Me.TabPage8)
        Me.SpecialTabs.Controls.Add(Me.TabPage9)
        Me.SpecialTabs.ItemSize = New System.Drawing.Size(110, 30)
        Me.SpecialTabs.Location = New System.Drawing.Point(389, 65)
        Me.SpecialTabs.Multiline = True
        Me.SpecialTabs.Name = "SpecialTabs"
        Me.SpecialTabs.SelectedIndex = 0
        Me.SpecialTabs.Size = New System.Drawing.Size(569, 334)
        Me.SpecialTabs.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.SpecialTabs.TabIndex = 23
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.SpecialMessage)
        Me.TabPage5.Location = New System.Drawing.Point(4, 34)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(561, 296)
        Me.TabPage5.TabIndex = 0
        Me.TabPage5.Text = "Invoices"
        Me.TabPage5.UseVisualStyleBackColor = True
        '
        'SpecialMessage
        '
        Me.SpecialMessage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SpecialMessage.Location = New System.Drawing.Point(3, 3)
        Me.SpecialMessage.Name = "SpecialMessage"
        Me.SpecialMessage.Size = New System.Drawing.Size(555, 290)
        Me.SpecialMessage.TabIndex = 0
        Me.SpecialMessage.Tag = "TextField"
        Me.SpecialMessage.Text = ""
        Me.SpecialMessage.WordWrap = False
        '
        'TabPage6
        '
        Me.TabPage6.Controls.Add(Me.SpecialMessage2)
        Me.TabPage6.Location = New System.Drawing.Point(4, 34)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.Size = New System.Drawing.Size(561, 296)
        Me.TabPage6.TabIndex = 1
        Me.TabPage6.Text = "Statements"
        Me.TabPage6.UseVisualStyleBackColor = True
        '
        'SpecialMessage2
        '
        Me.SpecialMessage2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SpecialMessage2.Location = New System.Drawing.Point(3, 3)
        Me.SpecialMessage2.Name = "SpecialMessage2"
        Me.SpecialMessage2.Size = New System.Drawing.Size(555, 290)
        Me.SpecialMessage2.TabIndex = 1
        Me.SpecialMessage2.Tag = "TextField"
        Me.SpecialMessage2.Text = ""
        Me.SpecialMessage2.WordWrap = False
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.SignoffText)
        Me.TabPage7.Location = New System.Drawing.Point(4, 34)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Size = New System.Drawing.Size(561, 296)
        Me.TabPage7.TabIndex = 2
        Me.TabPage7.Text = "Sign-off"
        Me.TabPage7.UseVisualStyleBackColor = True
        '
        'SignoffText
        '
        Me.SignoffText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SignoffText.Location = New System.Drawing.Point(0, 0)
        Me.SignoffText.Multiline = True
        Me.SignoffText.Name = "SignoffText"
        Me.SignoffText.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.SignoffText.Size = New System.Drawing.Size(561, 296)
        Me.SignoffText.TabIndex = 0
        Me.SignoffText.Tag = "TextField"
        Me.SignoffText.WordWrap = False
        '
        'TabPage8
        '
        Me.TabPage8.Controls.Add(Me.ReceiptText)
        Me.TabPage8.Location = New System.Drawing.Point(4, 34)
        Me.TabPage8.Name = "TabPage8"
        Me.TabPage8.Size = New System.Drawing.Size(561, 296)
        Me.TabPage8.TabIndex = 3
        Me.TabPage8.Text = "Receipts"
        Me.TabPage8.UseVisualStyleBackColor = True
        '
        'ReceiptText
        '
        Me.ReceiptText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ReceiptText.Location = New System.Drawing.Point(0, 0)
        Me.ReceiptText.Multiline = True
        Me.ReceiptText.Name = "ReceiptText"
        Me.ReceiptText.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.ReceiptText.Size = New System.Drawing.Size(561, 296)
        Me.ReceiptText.TabIndex = 1
        Me.ReceiptText.Tag = "TextField"
        Me.ReceiptText.WordWrap = False
        '
        'TabPage9
        '
        Me.TabPage9.Controls.Add(Me.LoanCarText)
        Me.TabPage9.Location = New System.Drawing.Point(4, 34)
        Me.TabPage9.Name = "TabPage9"
        Me.TabPage9.Size = New System.Drawing.Size(561, 296)
        Me.TabPage9.TabIndex = 4
        Me.TabPage9.Text = "Loan cars"
        Me.TabPage9.UseVisualStyleBackColor = True
        '
        'LoanCarText
        '
        Me.LoanCarText.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LoanCarText.Location = New System.Drawing.Point(0, 0)
        Me.LoanCarText.Multiline = True
        Me.LoanCarText.Name = "LoanCarText"
        Me.LoanCarText.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.LoanCarText.Size = New System.Drawing.Size(561, 296)
        Me.LoanCarText.TabIndex = 1
        Me.LoanCarText.Tag = "TextField"
        Me.LoanCarText.WordWrap = False
        '
        'AddressBox
        '
        Me.AddressBox.Controls.Add(Me.State)
        Me.AddressBox.Controls.Add(Me.Label14)
        Me.AddressBox.Controls.Add(Me.Label13)
        Me.AddressBox.Controls.Add(Me.Label12)
        Me.AddressBox.Controls.Add(Me.PostCode)
        Me.AddressBox.Controls.Add(Me.Suburb)
        Me.AddressBox.Controls.Add(Me.Address)
        Me.AddressBox.Location = New System.Drawing.Point(52, 313)
        Me.AddressBox.Margin = New System.Windows.Forms.Padding(5)
        Me.AddressBox.Name = "AddressBox"
        Me.AddressBox.Padding = New System.Windows.Forms.Padding(6)
        Me.AddressBox.Size = New System.Drawing.Size(300, 157)
        Me.AddressBox.TabIndex = 22
        Me.AddressBox.TabStop = False
        Me.AddressBox.Text = "Address"
        '
        'State
        '
        Me.State.FormattingEnabled = True
        Me.State.Items.AddRange(New Object() {"ACT", "NSW", "NT", "QLD", "SA", "TAS", "VIC", "WA"})
        Me.State.Location = New System.Drawing.Point(64, 124)
        Me.State.Name = "State"
        Me.State.Size = New System.Drawing.Size(70, 22)
        Me.State.TabIndex = 2
        Me.State.Tag = "TextField"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(156, 129)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(58, 14)
        Me.Label14.TabIndex = 24
        Me.Label14.Text = "Postcode"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(21, 129)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(37, 14)
        Me.Label13.TabIndex = 23
        Me.Label13.Text = "State"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(12, 98)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(46, 14)
        Me.Label12.TabIndex = 22
        Me.Label12.Text = "Suburb"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PostCode
        '
        Me.PostCode.Location = New System.Drawing.Point(220, 123)
        Me.PostCode.MaxLength = 100
        Me.PostCode.Name = "PostCode"
        Me.PostCode.Size = New System.Drawing.Size(70, 22)
        Me.PostCode.TabIndex = 3
        Me.PostCode.Tag = "TextField"
        '
        'Suburb
        '
        Me.Suburb.Location = New System.Drawing.Point(64, 95)
        Me.Suburb.MaxLength = 100
        Me.Suburb.Name = "Suburb"
        Me.Suburb.Size = New System.Drawing.Size(226, 22)
        Me.Suburb.TabIndex = 1
        Me.Suburb.Tag = "TextField"
        '
        'Address
        '
        Me.Address.Location = New System.Drawing.Point(9, 21)
        Me.Address.MaxLength = 100
        Me.Address.Multiline = True
        Me.Address.Name = "Address"
        Me.Address.Size = New System.Drawing.Size(281, 68)
        Me.Address.TabIndex = 0
        Me.Address.Tag = "TextField"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(270, 159)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(44, 14)
        Me.Label11.TabIndex = 21
        Me.Label11.Text = "Branch"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(231, 187)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(25, 14)
        Me.Label10.TabIndex = 20
        Me.Label10.Text = "Fax"
        '
        'Fax
        '
        Me.Fax.Location = New System.Drawing.Point(261, 184)
        Me.Fax.MaxLength = 100
        Me.Fax.Name = "Fax"
        Me.Fax.Size = New System.Drawing.Size(109, 22)
        Me.Fax.TabIndex = 7
        Me.Fax.Tag = "TextField"
        '
        'ABNBranch
        '
        Me.ABNBranch.Location = New System.Drawing.Point(320, 156)
        Me.ABNBranch.MaxLength = 100
        Me.ABNBranch.Name = "ABNBranch"
        Me.ABNBranch.Size = New System.Drawing.Size(50, 22)
        Me.ABNBranch.TabIndex = 5
        Me.ABNBranch.Tag = "TextField"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(18, 271)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(47, 14)
        Me.Label9.TabIndex = 17
        Me.Label9.Text = "License"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(18, 243)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(52, 14)
        Me.Label8.TabIndex = 16
        Me.Label8.Text = "Website"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(18, 215)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(34, 14)
        Me.Label7.TabIndex = 15
        Me.Label7.Text = "Email"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(18, 187)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(42, 14)
        Me.Label6.TabIndex = 14
        Me.Label6.Text = "Phone"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(18, 159)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(30, 14)
        Me.Label5.TabIndex = 13
        Me.Label5.Text = "ABN"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(18, 131)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(74, 14)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Site contact"
        '
        'RTA
        '
        Me.RTA.Location = New System.Drawing.Point(106, 268)
        Me.RTA.MaxLength = 100
        Me.RTA.Name = "RTA"
        Me.RTA.Size = New System.Drawing.Size(264, 22)
        Me.RTA.TabIndex = 10
        Me.RTA.Tag = "TextField"
        '
        'Web
        '
        Me.Web.Location = New System.Drawing.Point(106, 240)
        Me.Web.MaxLength = 100
        Me.Web.Name = "Web"
        Me.Web.Size = New System.Drawing.Size(264, 22)
        Me.Web.TabIndex = 9
        Me.Web.Tag = "TextField"
        '
        'Email
        '
        Me.Email.Location = New System.Drawing.Point(106, 212)
        Me.Email.MaxLength = 100
        Me.Email.Name = "Email"
        Me.Email.Size = New System.Drawing.Size(264, 22)
        Me.Email.TabIndex = 8
        Me.Email.Tag = "TextField"
        '
        'Phone
        '
        Me.Phone.Location = New System.Drawing.Point(106, 184)
        Me.Phone.MaxLength = 100
        Me.Phone.Name = "Phone"
        Me.Phone.Size = New System.Drawing.Size(109, 22)
        Me.Phone.TabIndex = 6
        Me.Phone.Tag = "TextField"
        '
        'ABN
        '
        Me.ABN.Location = New System.Drawing.Point(106, 156)
        Me.ABN.MaxLength = 100
        Me.ABN.Name = "ABN"
        Me.ABN.Size = New System.Drawing.Size(134, 22)
        Me.ABN.TabIndex = 4
        Me.ABN.Tag = "TextField"
        '
        'SiteContact
        '
        Me.SiteContact.Location = New System.Drawing.Point(106, 128)
        Me.SiteContact.MaxLength = 100
        Me.SiteContact.Name = "SiteContact"
        Me.SiteContact.Size = New System.Drawing.Size(264, 22)
        Me.SiteContact.TabIndex = 3
        Me.SiteContact.Tag = "TextField"
        '
        'TradingName
        '
        Me.TradingName.Location = New System.Drawing.Point(106, 45)
        Me.TradingName.MaxLength = 100
        Me.TradingName.Multiline = True
        Me.TradingName.Name = "TradingName"
        Me.TradingName.Size = New System.Drawing.Size(264, 77)
        Me.TradingName.TabIndex = 2
        Me.TradingName.Tag = "TextField"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(18, 48)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(82, 14)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Trading name"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(231, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(44, 14)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Site ID"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(18, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(74, 14)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Organisation"
        '
        'SiteID
        '
        Me.SiteID.Location = New System.Drawing.Point(281, 17)
        Me.SiteID.MaxLength = 20
        Me.SiteID.Name = "SiteID"
        Me.SiteID.Size = New System.Drawing.Size(89, 22)
        Me.SiteID.TabIndex = 1
        Me.SiteID.Tag = "TextField"
        '
        'Organisation
        '
        Me.Organisation.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Organisation.FormattingEnabled = True
        Me.Organisation.Items.AddRange(New Object() {"", "Repco", "Auto Edge", "Iveco"})
        Me.Organisation.Location = New System.Drawing.Point(106, 17)
        Me.Organisation.Name = "Organisation"
        Me.Organisation.Size = New System.Drawing.Size(109, 22)
        Me.Organisation.TabIndex = 0
        Me.Organisation.Tag = "TextField"
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox11)
        Me.TabPage1.Controls.Add(Me.GroupBox10)
        Me.TabPage1.Controls.Add(Me.GroupBox9)
        Me.TabPage1.Controls.Add(Me.GroupBox8)
        Me.TabPage1.Controls.Add(Me.GroupBox7)
        Me.TabPage1.Controls.Add(Me.GroupBox6)
        Me.TabPage1.Controls.Add(Me.GroupBox5)
        Me.TabPage1.Controls.Add(Me.GroupBox4)
        Me.TabPage1.Controls.Add(Me.GroupBox3)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Location = New System.Drawing.Point(4, 23)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(976, 543)
        Me.TabPage1.TabIndex = 1
        Me.TabPage1.Text = "Database settings"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.BookingTimeOpt)
        Me.GroupBox11.Controls.Add(Me.BookingHours)
        Me.GroupBox11.Controls.Add(Me.Label23)
        Me.GroupBox11.Controls.Add(Me.Label22)
        Me.GroupBox11.Controls.Add(Me.Button3)
        Me.GroupBox11.Controls.Add(Me.BookingEndTime)
        Me.GroupBox11.Controls.Add(Me.RadioButton2)
        Me.GroupBox11.Controls.Add(Me.RadioButton1)
        Me.GroupBox11.Controls.Add(Me.Button1)
        Me.GroupBox11.Controls.Add(Me.BookingStartTime)
        Me.GroupBox11.Location = New System.Drawing.Point(479, 363)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(266, 114)
        Me.GroupBox11.TabIndex = 10
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "Default vehicle availability"
        '
        'BookingTimeOpt
        '
        Me.BookingTimeOpt.Location = New System.Drawing.Point(25, 83)
        Me.BookingTimeOpt.MaxLength = 20
        Me.BookingTimeOpt.Name = "BookingTimeOpt"
        Me.BookingTimeOpt.Size = New System.Drawing.Size(74, 22)
        Me.BookingTimeOpt.TabIndex = 30
        Me.BookingTimeOpt.Tag = "NumberField"
        Me.BookingTimeOpt.Visible = False
        '
        'BookingHours
        '
        Me.BookingHours.Location = New System.Drawing.Point(164, 25)
        Me.BookingHours.MaxLength = 20
        Me.BookingHours.Name = "BookingHours"
        Me.BookingHours.Size = New System.Drawing.Size(73, 22)
        Me.BookingHours.TabIndex = 29
        Me.BookingHours.Tag = "SingleField"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(140, 89)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(19, 14)
        Me.Label23.TabIndex = 28
        Me.Label23.Text = "to"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(127, 62)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(32, 14)
        Me.Label22.TabIndex = 27
        Me.Label22.Text = "from"
        '
        'Button3
        '
        Me.Button3.Location = New System.Drawing.Point(237, 85)
        Me.Button3.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(16, 24)
        Me.Button3.TabIndex = 26
        Me.Button3.UseVisualStyleBackColor = True
        '
        'BookingEndTime
        '
        Me.BookingEndTime.Location = New System.Drawing.Point(164, 86)
        Me.BookingEndTime.MaxLength = 20
        Me.BookingEndTime.Name = "BookingEndTime"
        Me.BookingEndTime.Size = New System.Drawing.Size(73, 22)
        Me.BookingEndTime.TabIndex = 25
        Me.BookingEndTime.Tag = "TimeField"
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Location = New System.Drawing.Point(17, 60)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(72, 18)
        Me.RadioButton2.TabIndex = 24
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "Set time"
        Me.RadioButton2.UseVisualStyleBackColor = True


        Call InitializeComponentPart2()
        Call InitializeComponentPart3()
        Call InitializeComponentPart4()
        Call InitializeComponentPart5()

    End Sub

End Class
