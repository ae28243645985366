Partial Class ClientDetailsForm
    Inherits MyBaseFormClass

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ClientDetailsForm))
        Me.OKBut = New System.Windows.Forms.Button()
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.ClientTab = New System.Windows.Forms.TabControl()
        Me.ContactTab = New System.Windows.Forms.TabPage()
        Me.MobileTitle = New System.Windows.Forms.Label()
        Me.IsSystem = New System.Windows.Forms.CheckBox()
        Me.LocalOptOut = New System.Windows.Forms.CheckBox()
        Me.OptOut = New System.Windows.Forms.CheckBox()
        Me.Export = New System.Windows.Forms.CheckBox()
        Me.IsHidden = New System.Windows.Forms.CheckBox()
        Me.Gender = New System.Windows.Forms.ComboBox()
        Me.SetMobileBut = New System.Windows.Forms.Button()
        Me.SetEmailBut = New System.Windows.Forms.Button()
        Me.AddressTab = New System.Windows.Forms.TabControl()
        Me.ATab1 = New System.Windows.Forms.TabPage()
        Me.GoogleMapsBut = New System.Windows.Forms.Button()
        Me.LookupBut = New System.Windows.Forms.Button()
        Me.UseParent = New System.Windows.Forms.CheckBox()
        Me.State = New System.Windows.Forms.ComboBox()
        Me.Address = New System.Windows.Forms.TextBox()
        Me.PostCode = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Suburb = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.ATab2 = New System.Windows.Forms.TabPage()
        Me.GoogleMapsBut2 = New System.Windows.Forms.Button()
        Me.LookupBut2 = New System.Windows.Forms.Button()
        Me.UseAddress = New System.Windows.Forms.CheckBox()
        Me.BillingState = New System.Windows.Forms.ComboBox()
        Me.BillingAddress = New System.Windows.Forms.TextBox()
        Me.BillingPostCode = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.BillingSuburb = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Email = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.CPC = New System.Windows.Forms.TextBox()
        Me.CPCLabel = New System.Windows.Forms.Label()
        Me.Fax = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Mobile = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.HomePhone = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.WorkPhone = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.ABN = New System.Windows.Forms.TextBox()
        Me.ABNLabel = New System.Windows.Forms.Label()
        Me.LetterSalutation = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.CompanyContact = New System.Windows.Forms.TextBox()
        Me.ContactLabel = New System.Windows.Forms.Label()
        Me.FirstName = New System.Windows.Forms.TextBox()
        Me.FirstNameLabel = New System.Windows.Forms.Label()
        Me.GenderLabel = New System.Windows.Forms.Label()
        Me.ProfileTab = New System.Windows.Forms.TabPage()
        Me.ClientDiscountLabourNote = New System.Windows.Forms.TextBox()
        Me.ClientDiscountPartsNote = New System.Windows.Forms.TextBox()
        Me.ClientDiscountLabour = New System.Windows.Forms.TextBox()
        Me.ClientDiscountParts = New System.Windows.Forms.TextBox()
        Me.PromptOrder = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.MediaTV = New System.Windows.Forms.CheckBox()
        Me.MediaGoogle = New System.Windows.Forms.CheckBox()
        Me.MediaRadio = New System.Windows.Forms.CheckBox()
        Me.MediaTwitter = New System.Windows.Forms.CheckBox()
        Me.MediaInternet = New System.Windows.Forms.CheckBox()
        Me.MediaNewspaper = New System.Windows.Forms.CheckBox()
        Me.MediaPassing = New System.Windows.Forms.CheckBox()
        Me.MediaFacebook = New System.Windows.Forms.CheckBox()
        Me.MediaDirect = New System.Windows.Forms.CheckBox()
        Me.MediaYellow = New System.Windows.Forms.CheckBox()
        Me.MediaRec = New System.Windows.Forms.CheckBox()
        Me.MediaOther = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.PriceBox = New System.Windows.Forms.GroupBox()
        Me.PPParts = New System.Windows.Forms.TextBox()
        Me.PPLabour = New System.Windows.Forms.TextBox()
        Me.PPMech = New System.Windows.Forms.TextBox()
        Me.PPFP = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.PartsPanel = New System.Windows.Forms.Panel()
        Me.Parts3 = New System.Windows.Forms.RadioButton()
        Me.Parts2 = New System.Windows.Forms.RadioButton()
        Me.Parts1 = New System.Windows.Forms.RadioButton()
        Me.LabourPanel = New System.Windows.Forms.Panel()
        Me.Labour3 = New System.Windows.Forms.RadioButton()
        Me.Labour2 = New System.Windows.Forms.RadioButton()
        Me.Labour1 = New System.Windows.Forms.RadioButton()
        Me.MechPanel = New System.Windows.Forms.Panel()
        Me.Mech3 = New System.Windows.Forms.RadioButton()
        Me.Mech2 = New System.Windows.Forms.RadioButton()
        Me.Mech1 = New System.Windows.Forms.RadioButton()
        Me.FPPanel = New System.Windows.Forms.Panel()
        Me.FP3 = New System.Windows.Forms.RadioButton()
        Me.FP2 = New System.Windows.Forms.RadioButton()
        Me.FP1 = New System.Windows.Forms.RadioButton()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.BalanceBox = New System.Windows.Forms.GroupBox()
        Me.YTDSales = New System.Windows.Forms.Label()
        Me.CurrentBalance = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.LoyaltyBox = New System.Windows.Forms.GroupBox()
        Me.LoyaltyPoints = New System.Windows.Forms.Label()
        Me.LoyaltyStarted = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.GKA = New System.Windows.Forms.CheckBox()
        Me.PaymentBox = New System.Windows.Forms.GroupBox()
        Me.CreditLimit = New System.Windows.Forms.TextBox()
        Me.PaymentTerms = New System.Windows.Forms.ComboBox()
        Me.ChequeOK = New System.Windows.Forms.CheckBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.DiscountBox = New System.Windows.Forms.GroupBox()
        Me.SetDiscountBut = New System.Windows.Forms.Button()
        Me.DiscLabel = New System.Windows.Forms.Label()
        Me.AKF = New System.Windows.Forms.CheckBox()
        Me.PrefPayBut = New System.Windows.Forms.Button()
        Me.Blocked = New System.Windows.Forms.CheckBox()
        Me.ChargeAccountCheck = New System.Windows.Forms.CheckBox()
        Me.SelectCatBut = New System.Windows.Forms.Button()
        Me.Category = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.AccountNumber = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.HistoryTab = New System.Windows.Forms.TabPage()
        Me.DatePanel = New System.Windows.Forms.Panel()
        Me.ChangeEndDateBut = New System.Windows.Forms.Button()
        Me.ChangeStartDateBut = New System.Windows.Forms.Button()
        Me.EndDate = New System.Windows.Forms.TextBox()
        Me.StartDate = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.DateCombo = New System.Windows.Forms.ComboBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.ShowBox = New System.Windows.Forms.ComboBox()
        Me.HistGrid = New TenTec.Windows.iGridLib.iGrid()
        Me.TasksTab = New System.Windows.Forms.TabPage()
        Me.NewMyACMessageBut = New System.Windows.Forms.Button()
        Me.MyACGrid = New TenTec.Windows.iGridLib.iGrid()
        Me.EmailsOnlyCheck = New System.Windows.Forms.CheckBox()
        Me.TaskGrid = New TenTec.Windows.iGridLib.iGrid()
        Me.CommentsTab = New System.Windows.Forms.TabPage()
        Me.HaveComments = New System.Windows.Forms.TextBox()
        Me.Comments = New System.Windows.Forms.TextBox()
        Me.ReferralsTab = New System.Windows.Forms.TabPage()
        Me.ReferBalance = New System.Windows.Forms.Label()
        Me.ReferGrid = New TenTec.Windows.iGridLib.iGrid()
        Me.DriversTab = New System.Windows.Forms.TabPage()
        Me.DeleteDriverBut = New System.Windows.Forms.Button()
        Me.EditDriverBut = New System.Windows.Forms.Button()
        Me.AddDriverBut = New System.Windows.Forms.Button()
        Me.DriverGrid = New TenTec.Windows.iGridLib.iGrid()
        Me.DiscBox = New System.Windows.Forms.Panel()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.LNote = New System.Windows.Forms.TextBox()
        Me.LDisc = New System.Windows.Forms.TextBox()
        Me.PNote = New System.Windows.Forms.TextBox()
        Me.PDisc = New System.Windows.Forms.TextBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.PLNote = New System.Windows.Forms.TextBox()
        Me.PLDisc = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ClientCompany = New System.Windows.Forms.TextBox()
        Me.IsPrivate = New System.Windows.Forms.CheckBox()
        Me.IsBusiness = New System.Windows.Forms.CheckBox()
        Me.ParentLabel = New System.Windows.Forms.Label()
        Me.ClientID = New System.Windows.Forms.TextBox()
        Me.SubOfID = New System.Windows.Forms.TextBox()
        Me.ChargeAccount = New System.Windows.Forms.TextBox()
        Me.ClientCatID = New System.Windows.Forms.TextBox()
        Me.Created = New System.Windows.Forms.TextBox()
        Me.PersonID = New System.Windows.Forms.TextBox()
        Me.VehiclesBut = New System.Windows.Forms.Button()
        Me.EstimateBut = New System.Windows.Forms.Button()
        Me.PrintBut = New System.Windows.Forms.Button()
        Me.NoteBut = New System.Windows.Forms.Button()
        Me.EmailBut = New System.Windows.Forms.Button()
        Me.TaskBut = New System.Windows.Forms.Button()
        Me.DeleteBut = New System.Windows.Forms.Button()
        Me.SubCombo = New System.Windows.Forms.ComboBox()
        Me.ClientTab.SuspendLayout()
        Me.ContactTab.SuspendLayout()
        Me.AddressTab.SuspendLayout()
        Me.ATab1.SuspendLayout()
        Me.ATab2.SuspendLayout()
        Me.ProfileTab.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.PriceBox.SuspendLayout()
        Me.PartsPanel.SuspendLayout()
        Me.LabourPanel.SuspendLayout()
        Me.MechPanel.SuspendLayout()
        Me.FPPanel.SuspendLayout()
        Me.BalanceBox.SuspendLayout()
        Me.LoyaltyBox.SuspendLayout()
        Me.PaymentBox.SuspendLayout()
        Me.DiscountBox.SuspendLayout()
        Me.HistoryTab.SuspendLayout()
        Me.DatePanel.SuspendLayout()
        CType(Me.HistGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TasksTab.SuspendLayout()
        CType(Me.MyACGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TaskGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CommentsTab.SuspendLayout()
        Me.ReferralsTab.SuspendLayout()
        CType(Me.ReferGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DriversTab.SuspendLayout()
        CType(Me.DriverGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DiscBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBut.Image = CType(resources.GetObject("OKBut.Image"), System.Drawing.Image)
        Me.OKBut.Location = New System.Drawing.Point(739, 467)
        Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 67)
        Me.OKBut.TabIndex = 8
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
        Me.CancelBut.Location = New System.Drawing.Point(15, 467)
        Me.CancelBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.Size = New System.Drawing.Size(78, 67)
        Me.CancelBut.TabIndex = 0
        Me.CancelBut.TabStop = False
        Me.CancelBut.Text = "Cancel"
        Me.CancelBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CancelBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CancelBut.UseMnemonic = False
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'ClientTab
        '
        Me.ClientTab.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ClientTab.Controls.Add(Me.ContactTab)
        Me.ClientTab.Controls.Add(Me.ProfileTab)
        Me.ClientTab.Controls.Add(Me.HistoryTab)
        Me.ClientTab.Controls.Add(Me.TasksTab)
        Me.ClientTab.Controls.Add(Me.CommentsTab)
        Me.ClientTab.Controls.Add(Me.ReferralsTab)
        Me.ClientTab.Controls.Add(Me.DriversTab)
        Me.ClientTab.ItemSize = New System.Drawing.Size(114, 19)
        Me.ClientTab.Location = New System.Drawing.Point(15, 44)
        Me.ClientTab.Name = "ClientTab"
        Me.ClientTab.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ClientTab.SelectedIndex = 0
        Me.ClientTab.Size = New System.Drawing.Size(804, 410)
        Me.ClientTab.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.ClientTab.TabIndex = 8
        '
        'ContactTab
        '
        Me.ContactTab.Controls.Add(Me.MobileTitle)
        Me.ContactTab.Controls.Add(Me.IsSystem)
        Me.ContactTab.Controls.Add(Me.LocalOptOut)
        Me.ContactTab.Controls.Add(Me.OptOut)
        Me.ContactTab.Controls.Add(Me.Export)
        Me.ContactTab.Controls.Add(Me.IsHidden)
        Me.ContactTab.Controls.Add(Me.Gender)
        Me.ContactTab.Controls.Add(Me.SetMobileBut)
        Me.ContactTab.Controls.Add(Me.SetEmailBut)
        Me.ContactTab.Controls.Add(Me.AddressTab)
        Me.ContactTab.Controls.Add(Me.Email)
        Me.ContactTab.Controls.Add(Me.Label13)
        Me.ContactTab.Controls.Add(Me.CPC)
        Me.ContactTab.Controls.Add(Me.CPCLabel)
        Me.ContactTab.Controls.Add(Me.Fax)
        Me.ContactTab.Controls.Add(Me.Label11)
        Me.ContactTab.Controls.Add(Me.Mobile)
        Me.ContactTab.Controls.Add(Me.Label10)
        Me.ContactTab.Controls.Add(Me.HomePhone)
        Me.ContactTab.Controls.Add(Me.Label9)
        Me.ContactTab.Controls.Add(Me.WorkPhone)
        Me.ContactTab.Controls.Add(Me.Label8)
        Me.ContactTab.Controls.Add(Me.ABN)
        Me.ContactTab.Controls.Add(Me.ABNLabel)
        Me.ContactTab.Controls.Add(Me.LetterSalutation)
        Me.ContactTab.Controls.Add(Me.Label6)
        Me.ContactTab.Controls.Add(Me.CompanyContact)
        Me.ContactTab.Controls.Add(Me.ContactLabel)
        Me.ContactTab.Controls.Add(Me.FirstName)
        Me.ContactTab.Controls.Add(Me.FirstNameLabel)
        Me.ContactTab.Controls.Add(Me.GenderLabel)
        Me.ContactTab.Location = New System.Drawing.Point(4, 23)
        Me.ContactTab.Name = "ContactTab"
        Me.ContactTab.Padding = New System.Windows.Forms.Padding(3)
        Me.ContactTab.Size = New System.Drawing.Size(796, 383)
        Me.ContactTab.TabIndex = 0
        Me.ContactTab.Text = "Contact details"
        Me.ContactTab.UseVisualStyleBackColor = True
        '
        'MobileTitle
        '
        Me.MobileTitle.AutoSize = True
        Me.MobileTitle.Location = New System.Drawing.Point(255, 166)
        Me.MobileTitle.Name = "MobileTitle"
        Me.MobileTitle.Size = New System.Drawing.Size(19, 14)
        Me.MobileTitle.TabIndex = 42
        Me.MobileTitle.Text = "..."
        '
        'IsSystem
        '
        Me.IsSystem.AutoSize = True
        Me.IsSystem.Location = New System.Drawing.Point(223, 312)
        Me.IsSystem.Name = "IsSystem"
        Me.IsSystem.Size = New System.Drawing.Size(66, 18)
        Me.IsSystem.TabIndex = 41
        Me.IsSystem.TabStop = False
        Me.IsSystem.Tag = "CheckField"
        Me.IsSystem.Text = "System"
        Me.IsSystem.UseVisualStyleBackColor = True
        Me.IsSystem.Visible = False
        '
        'LocalOptOut
        '
        Me.LocalOptOut.AutoSize = True
        Me.LocalOptOut.Location = New System.Drawing.Point(565, 336)
        Me.LocalOptOut.Name = "LocalOptOut"
        Me.LocalOptOut.Size = New System.Drawing.Size(194, 18)
        Me.LocalOptOut.TabIndex = 16
        Me.LocalOptOut.Tag = "CheckField"
        Me.LocalOptOut.Text = "Opt-out of standard marketing"
        Me.LocalOptOut.UseVisualStyleBackColor = True
        '
        'OptOut
        '
        Me.OptOut.AutoSize = True
        Me.OptOut.Location = New System.Drawing.Point(565, 312)
        Me.OptOut.Name = "OptOut"
        Me.OptOut.Size = New System.Drawing.Size(181, 18)
        Me.OptOut.TabIndex = 14
        Me.OptOut.Tag = "CheckField"
        Me.OptOut.Text = "Opt-out of Zalveno marketing"
        Me.OptOut.UseVisualStyleBackColor = True
        '
        'Export
        '
        Me.Export.AutoSize = True
        Me.Export.Location = New System.Drawing.Point(443, 336)
        Me.Export.Name = "Export"
        Me.Export.Size = New System.Drawing.Size(62, 18)
        Me.Export.TabIndex = 15
        Me.Export.Tag = "CheckField"
        Me.Export.Text = "Export"
        Me.Export.UseVisualStyleBackColor = True
        '
        'IsHidden
        '
        Me.IsHidden.AutoSize = True
        Me.IsHidden.Location = New System.Drawing.Point(443, 312)
        Me.IsHidden.Name = "IsHidden"
        Me.IsHidden.Size = New System.Drawing.Size(69, 18)
        Me.IsHidden.TabIndex = 13
        Me.IsHidden.Tag = "CheckField"
        Me.IsHidden.Text = "Inactive"
        Me.IsHidden.UseVisualStyleBackColor = True
        '
        'Gender
        '
        Me.Gender.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Gender.FormattingEnabled = True
        Me.Gender.Items.AddRange(New Object() {"Mr", "Miss", "Mrs", "Ms", "Rev", "Dr", "Mr & Mrs"})
        Me.Gender.Location = New System.Drawing.Point(83, 12)
        Me.Gender.Name = "Gender"
        Me.Gender.Size = New System.Drawing.Size(123, 22)
        Me.Gender.TabIndex = 0
        Me.Gender.Tag = "TextField"
        '
        'SetMobileBut
        '
        Me.SetMobileBut.Location = New System.Drawing.Point(206, 162)
        Me.SetMobileBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SetMobileBut.Name = "SetMobileBut"
        Me.SetMobileBut.Size = New System.Drawing.Size(38, 24)
        Me.SetMobileBut.TabIndex = 8
        Me.SetMobileBut.Text = "..."
        Me.SetMobileBut.UseVisualStyleBackColor = True
        '
        'SetEmailBut
        '
        Me.SetEmailBut.Location = New System.Drawing.Point(379, 239)
        Me.SetEmailBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SetEmailBut.Name = "SetEmailBut"
        Me.SetEmailBut.Size = New System.Drawing.Size(38, 24)
        Me.SetEmailBut.TabIndex = 12
        Me.SetEmailBut.Text = "..."
        Me.SetEmailBut.UseVisualStyleBackColor = True
        '
        'AddressTab
        '
        Me.AddressTab.Controls.Add(Me.ATab1)
        Me.AddressTab.Controls.Add(Me.ATab2)
        Me.AddressTab.ItemSize = New System.Drawing.Size(170, 19)
        Me.AddressTab.Location = New System.Drawing.Point(437, 12)
        Me.AddressTab.Name = "AddressTab"
        Me.AddressTab.SelectedIndex = 0
        Me.AddressTab.Size = New System.Drawing.Size(344, 279)
        Me.AddressTab.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.AddressTab.TabIndex = 33
        '
        'ATab1
        '
        Me.ATab1.Controls.Add(Me.GoogleMapsBut)
        Me.ATab1.Controls.Add(Me.LookupBut)
        Me.ATab1.Controls.Add(Me.UseParent)
        Me.ATab1.Controls.Add(Me.State)
        Me.ATab1.Controls.Add(Me.Address)
        Me.ATab1.Controls.Add(Me.PostCode)
        Me.ATab1.Controls.Add(Me.Label16)
        Me.ATab1.Controls.Add(Me.Label15)
        Me.ATab1.Controls.Add(Me.Suburb)
        Me.ATab1.Controls.Add(Me.Label14)
        Me.ATab1.Location = New System.Drawing.Point(4, 23)
        Me.ATab1.Name = "ATab1"
        Me.ATab1.Padding = New System.Windows.Forms.Padding(3)
        Me.ATab1.Size = New System.Drawing.Size(336, 252)
        Me.ATab1.TabIndex = 0
        Me.ATab1.Text = "Address"
        Me.ATab1.UseVisualStyleBackColor = True
        '
        'GoogleMapsBut
        '
        Me.GoogleMapsBut.Image = CType(resources.GetObject("GoogleMapsBut.Image"), System.Drawing.Image)
        Me.GoogleMapsBut.Location = New System.Drawing.Point(270, 201)
        Me.GoogleMapsBut.Name = "GoogleMapsBut"
        Me.GoogleMapsBut.Size = New System.Drawing.Size(40, 35)
        Me.GoogleMapsBut.TabIndex = 6
        Me.GoogleMapsBut.UseVisualStyleBackColor = True
        '
        'LookupBut
        '
        Me.LookupBut.Image = CType(resources.GetObject("LookupBut.Image"), System.Drawing.Image)
        Me.LookupBut.Location = New System.Drawing.Point(270, 160)
        Me.LookupBut.Name = "LookupBut"
        Me.LookupBut.Size = New System.Drawing.Size(40, 35)
        Me.LookupBut.TabIndex = 5
        Me.LookupBut.UseVisualStyleBackColor = True
        '
        'UseParent
        '
        Me.UseParent.AutoSize = True
        Me.UseParent.Location = New System.Drawing.Point(22, 222)
        Me.UseParent.Name = "UseParent"
        Me.UseParent.Size = New System.Drawing.Size(131, 18)
        Me.UseParent.TabIndex = 4
        Me.UseParent.Tag = "CheckField"
        Me.UseParent.Text = "Use parent address"
        Me.UseParent.UseVisualStyleBackColor = True
        '
        'State
        '
        Me.State.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.State.FormattingEnabled = True
        Me.State.Items.AddRange(New Object() {"ACT", "NSW", "NT", "QLD", "SA", "TAS", "VIC", "WA"})
        Me.State.Location = New System.Drawing.Point(147, 160)
        Me.State.Name = "State"
        Me.State.Size = New System.Drawing.Size(82, 22)
        Me.State.TabIndex = 2
        Me.State.Tag = "TextField"
        '
        'Address
        '
        Me.Address.Location = New System.Drawing.Point(22, 12)
        Me.Address.Margin = New System.Windows.Forms.Padding(5)
        Me.Address.MaxLength = 100
        Me.Address.Multiline = True
        Me.Address.Name = "Address"
        Me.Address.Size = New System.Drawing.Size(288, 104)
        Me.Address.TabIndex = 0
        Me.Address.Tag = "TextField"
        '
        'PostCode
        '
        Me.PostCode.Location = New System.Drawing.Point(147, 192)
        Me.PostCode.Margin = New System.Windows.Forms.Padding(5)
        Me.PostCode.MaxLength = 100
        Me.PostCode.Name = "PostCode"
        Me.PostCode.Size = New System.Drawing.Size(82, 22)
        Me.PostCode.TabIndex = 3
        Me.PostCode.Tag = "TextField"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(79, 195)
        Me.Label16.Margin = New System.Windows.Forms.Padding(5)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(58, 14)
        Me.Label16.TabIndex = 21
        Me.Label16.Text = "Postcode"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(100, 163)
        Me.Label15.Margin = New System.Windows.Forms.Padding(5)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(37, 14)
        Me.Label15.TabIndex = 19
        Me.Label15.Text = "State"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Suburb
        '
        Me.Suburb.Location = New System.Drawing.Point(147, 128)
        Me.Suburb.Margin = New System.Windows.Forms.Padding(5)
        Me.Suburb.MaxLength = 100
        Me.Suburb.Name = "Suburb"
        Me.Suburb.Size = New System.Drawing.Size(163, 22)
        Me.Suburb.TabIndex = 1
        Me.Suburb.Tag = "TextField"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(91, 131)
        Me.Label14.Margin = New System.Windows.Forms.Padding(5)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(46, 14)
        Me.Label14.TabIndex = 17
        Me.Label14.Text = "Suburb"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ATab2
        '
        Me.ATab2.Controls.Add(Me.GoogleMapsBut2)
        Me.ATab2.Controls.Add(Me.LookupBut2)
        Me.ATab2.Controls.Add(Me.UseAddress)
        Me.ATab2.Controls.Add(Me.BillingState)
        Me.ATab2.Controls.Add(Me.BillingAddress)
        Me.ATab2.Controls.Add(Me.BillingPostCode)
        Me.ATab2.Controls.Add(Me.Label17)
        Me.ATab2.Controls.Add(Me.Label18)
        Me.ATab2.Controls.Add(Me.BillingSuburb)
        Me.ATab2.Controls.Add(Me.Label19)
        Me.ATab2.Location = New System.Drawing.Point(4, 23)
        Me.ATab2.Name = "ATab2"
        Me.ATab2.Padding = New System.Windows.Forms.Padding(3)
        Me.ATab2.Size = New System.Drawing.Size(336, 252)
        Me.ATab2.TabIndex = 1
        Me.ATab2.Text = "Billing Address"
        Me.ATab2.UseVisualStyleBackColor = True
        '
        'GoogleMapsBut2
        '
        Me.GoogleMapsBut2.Image = CType(resources.GetObject("GoogleMapsBut2.Image"), System.Drawing.Image)
        Me.GoogleMapsBut2.Location = New System.Drawing.Point(270, 201)
        Me.GoogleMapsBut2.Name = "GoogleMapsBut2"
        Me.GoogleMapsBut2.Size = New System.Drawing.Size(40, 35)
        Me.GoogleMapsBut2.TabIndex = 48
        Me.GoogleMapsBut2.UseVisualStyleBackColor = True
        '
        'LookupBut2
        '
        Me.LookupBut2.Image = CType(resources.GetObject("LookupBut2.Image"), System.Drawing.Image)
        Me.LookupBut2.Location = New System.Drawing.Point(270, 160)
        Me.LookupBut2.Name = "LookupBut2"
        Me.LookupBut2.Size = New System.Drawing.Size(40, 35)
        Me.LookupBut2.TabIndex = 47
        Me.LookupBut2.UseVisualStyleBackColor = True
        '
        'UseAddress
        '
        Me.UseAddress.AutoSize = True
        Me.UseAddress.Location = New System.Drawing.Point(22, 222)
        Me.UseAddress.Name = "UseAddress"
        Me.UseAddress.Size = New System.Drawing.Size(116, 18)
        Me.UseAddress.TabIndex = 28
        Me.UseAddress.Tag = "CheckField"
        Me.UseAddress.Text = "Same as address"
        Me.UseAddress.UseVisualStyleBackColor = True
        '
        'BillingState
        '
        Me.BillingState.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.BillingState.FormattingEnabled = True
        Me.BillingState.Items.AddRange(New Object() {"ACT", "NSW", "NT", "QLD", "SA", "TAS", "VIC", "WA"})
        Me.BillingState.Location = New System.Drawing.Point(147, 160)
        Me.BillingState.Name = "BillingState"
        Me.BillingState.Size = New System.Drawing.Size(82, 22)
        Me.BillingState.TabIndex = 26
        Me.BillingState.Tag = "TextField"
        '
        'BillingAddress
        '
        Me.BillingAddress.Location = New System.Drawing.Point(22, 12)
        Me.BillingAddress.Margin = New System.Windows.Forms.Padding(5)
        Me.BillingAddress.MaxLength = 100
        Me.BillingAddress.Multiline = True
        Me.BillingAddress.Name = "BillingAddress"
        Me.BillingAddress.Size = New System.Drawing.Size(288, 104)
        Me.BillingAddress.TabIndex = 24
        Me.BillingAddress.Tag = "TextField"
        '
        'BillingPostCode
        '
        Me.BillingPostCode.Location = New System.Drawing.Point(147, 192)
        Me.BillingPostCode.Margin = New System.Windows.Forms.Padding(5)
        Me.BillingPostCode.MaxLength = 100
        Me.BillingPostCode.Name = "BillingPostCode"
        Me.BillingPostCode.Size = New System.Drawing.Size(82, 22)
        Me.BillingPostCode.TabIndex = 27
        Me.BillingPostCode.Tag = "TextField"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(79, 195)
        Me.Label17.Margin = New System.Windows.Forms.Padding(5)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(58, 14)
        Me.Label17.TabIndex = 42
        Me.Label17.Text = "Postcode"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(100, 163)
        Me.Label18.Margin = New System.Windows.Forms.Padding(5)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(37, 14)
        Me.Label18.TabIndex = 41
        Me.Label18.Text = "State"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BillingSuburb
        '
        Me.BillingSuburb.Location = New System.Drawing.Point(147, 128)
        Me.BillingSuburb.Margin = New System.Windows.Forms.Padding(5)
        Me.BillingSuburb.MaxLength = 100
        Me.BillingSuburb.Name = "BillingSuburb"
        Me.BillingSuburb.Size = New System.Drawing.Size(163, 22)
        Me.BillingSuburb.TabIndex = 25
        Me.BillingSuburb.Tag = "TextField"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(91, 131)
        Me.Label19.Margin = New System.Windows.Forms.Padding(5)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(46, 14)
        Me.Label19.TabIndex = 39
        Me.Label19.Text = "Suburb"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Email
        '
        Me.Email.Location = New System.Drawing.Point(83, 240)
        Me.Email.Margin = New System.Windows.Forms.Padding(5)
        Me.Email.MaxLength = 100
        Me.Email.Name = "Email"
        Me.Email.Size = New System.Drawing.Size(296, 22)
        Me.Email.TabIndex = 11
        Me.Email.Tag = "TextField"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(41, 243)
        Me.Label13.Margin = New System.Windows.Forms.Padding(5)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(34, 14)
        Me.Label13.TabIndex = 31
        Me.Label13.Text = "Email"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CPC
        '
        Me.CPC.Location = New System.Drawing.Point(296, 208)
        Me.CPC.Margin = New System.Windows.Forms.Padding(5)
        Me.CPC.MaxLength = 100
        Me.CPC.Name = "CPC"
        Me.CPC.Size = New System.Drawing.Size(123, 22)
        Me.CPC.TabIndex = 10
        Me.CPC.Tag = "TextField"
        '
        'CPCLabel
        '
        Me.CPCLabel.AutoSize = True
        Me.CPCLabel.Location = New System.Drawing.Point(262, 211)
        Me.CPCLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.CPCLabel.Name = "CPCLabel"
        Me.CPCLabel.Size = New System.Drawing.Size(28, 14)
        Me.CPCLabel.TabIndex = 29
        Me.CPCLabel.Text = "CPC"
        Me.CPCLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Fax
        '
        Me.Fax.Location = New System.Drawing.Point(83, 208)
        Me.Fax.Margin = New System.Windows.Forms.Padding(5)
        Me.Fax.MaxLength = 100
        Me.Fax.Name = "Fax"
        Me.Fax.Size = New System.Drawing.Size(123, 22)
        Me.Fax.TabIndex = 9
        Me.Fax.Tag = "TextField"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(50, 211)
        Me.Label11.Margin = New System.Windows.Forms.Padding(5)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(25, 14)
        Me.Label11.TabIndex = 27
        Me.Label11.Text = "Fax"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Mobile
        '
        Me.Mobile.Location = New System.Drawing.Point(83, 163)
        Me.Mobile.Margin = New System.Windows.Forms.Padding(5)
        Me.Mobile.MaxLength = 100
        Me.Mobile.Name = "Mobile"
        Me.Mobile.Size = New System.Drawing.Size(123, 22)
        Me.Mobile.TabIndex = 7
        Me.Mobile.Tag = "TextField"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(34, 166)
        Me.Label10.Margin = New System.Windows.Forms.Padding(5)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(41, 14)
        Me.Label10.TabIndex = 25
        Me.Label10.Text = "Mobile"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'HomePhone
        '
        Me.HomePhone.Location = New System.Drawing.Point(296, 131)
        Me.HomePhone.Margin = New System.Windows.Forms.Padding(5)
        Me.HomePhone.MaxLength = 100
        Me.HomePhone.Name = "HomePhone"
        Me.HomePhone.Size = New System.Drawing.Size(123, 22)
        Me.HomePhone.TabIndex = 6
        Me.HomePhone.Tag = "TextField"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(223, 134)
        Me.Label9.Margin = New System.Windows.Forms.Padding(5)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(67, 14)
        Me.Label9.TabIndex = 23
        Me.Label9.Text = "Ph (Home)"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'WorkPhone
        '
        Me.WorkPhone.Location = New System.Drawing.Point(83, 131)
        Me.WorkPhone.Margin = New System.Windows.Forms.Padding(5)
        Me.WorkPhone.MaxLength = 100
        Me.WorkPhone.Name = "WorkPhone"
        Me.WorkPhone.Size = New System.Drawing.Size(123, 22)
        Me.WorkPhone.TabIndex = 5
        Me.WorkPhone.Tag = "TextField"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(11, 134)
        Me.Label8.Margin = New System.Windows.Forms.Padding(5)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(64, 14)
        Me.Label8.TabIndex = 21
        Me.Label8.Text = "Ph (Work)"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ABN
        '
        Me.ABN.Location = New System.Drawing.Point(83, 87)
        Me.ABN.Margin = New System.Windows.Forms.Padding(5)
        Me.ABN.MaxLength = 100
        Me.ABN.Name = "ABN"
        Me.ABN.Size = New System.Drawing.Size(123, 22)
        Me.ABN.TabIndex = 4
        Me.ABN.Tag = "TextField"
        '
        'ABNLabel
        '
        Me.ABNLabel.AutoSize = True
        Me.ABNLabel.Location = New System.Drawing.Point(45, 90)
        Me.ABNLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.ABNLabel.Name = "ABNLabel"
        Me.ABNLabel.Size = New System.Drawing.Size(30, 14)
        Me.ABNLabel.TabIndex = 19
        Me.ABNLabel.Text = "ABN"
        Me.ABNLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LetterSalutation
        '
        Me.LetterSalutation.Location = New System.Drawing.Point(296, 44)
        Me.LetterSalutation.Margin = New System.Windows.Forms.Padding(5)
        Me.LetterSalutation.MaxLength = 100
        Me.LetterSalutation.Name = "LetterSalutation"
        Me.LetterSalutation.Size = New System.Drawing.Size(123, 22)
        Me.LetterSalutation.TabIndex = 3
        Me.LetterSalutation.Tag = "TextField"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(229, 47)
        Me.Label6.Margin = New System.Windows.Forms.Padding(5)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(61, 14)
        Me.Label6.TabIndex = 17
        Me.Label6.Text = "Salutation"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CompanyContact
        '
        Me.CompanyContact.Location = New System.Drawing.Point(83, 44)
        Me.CompanyContact.Margin = New System.Windows.Forms.Padding(5)
        Me.CompanyContact.MaxLength = 100
        Me.CompanyContact.Name = "CompanyContact"
        Me.CompanyContact.Size = New System.Drawing.Size(123, 22)
        Me.CompanyContact.TabIndex = 2
        Me.CompanyContact.Tag = "TextField"
        '
        'ContactLabel
        '
        Me.ContactLabel.AutoSize = True
        Me.ContactLabel.Location = New System.Drawing.Point(25, 47)
        Me.ContactLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.ContactLabel.Name = "ContactLabel"
        Me.ContactLabel.Size = New System.Drawing.Size(50, 14)
        Me.ContactLabel.TabIndex = 15
        Me.ContactLabel.Text = "Contact"
        Me.ContactLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'FirstName
        '
        Me.FirstName.Location = New System.Drawing.Point(296, 12)
        Me.FirstName.Margin = New System.Windows.Forms.Padding(5)
        Me.FirstName.MaxLength = 100
        Me.FirstName.Name = "FirstName"
        Me.FirstName.Size = New System.Drawing.Size(123, 22)
        Me.FirstName.TabIndex = 1
        Me.FirstName.Tag = "TextField"
        '
        'FirstNameLabel
        '
        Me.FirstNameLabel.AutoSize = True
        Me.FirstNameLabel.Location = New System.Drawing.Point(227, 15)
        Me.FirstNameLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.FirstNameLabel.Name = "FirstNameLabel"
        Me.FirstNameLabel.Size = New System.Drawing.Size(63, 14)
        Me.FirstNameLabel.TabIndex = 13
        Me.FirstNameLabel.Text = "First name"
        Me.FirstNameLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GenderLabel
        '
        Me.GenderLabel.AutoSize = True
        Me.GenderLabel.Location = New System.Drawing.Point(44, 15)
        Me.GenderLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.GenderLabel.Name = "GenderLabel"
        Me.GenderLabel.Size = New System.Drawing.Size(31, 14)
        Me.GenderLabel.TabIndex = 11
        Me.GenderLabel.Text = "Title"
        Me.GenderLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ProfileTab
        '
        Me.ProfileTab.Controls.Add(Me.ClientDiscountLabourNote)
        Me.ProfileTab.Controls.Add(Me.ClientDiscountPartsNote)
        Me.ProfileTab.Controls.Add(Me.ClientDiscountLabour)
        Me.ProfileTab.Controls.Add(Me.ClientDiscountParts)
        Me.ProfileTab.Controls.Add(Me.PromptOrder)
        Me.ProfileTab.Controls.Add(Me.GroupBox1)
        Me.ProfileTab.Controls.Add(Me.PriceBox)
        Me.ProfileTab.Controls.Add(Me.BalanceBox)
        Me.ProfileTab.Controls.Add(Me.LoyaltyBox)
        Me.ProfileTab.Controls.Add(Me.GKA)
        Me.ProfileTab.Controls.Add(Me.PaymentBox)
        Me.ProfileTab.Controls.Add(Me.DiscountBox)
        Me.ProfileTab.Controls.Add(Me.AKF)
        Me.ProfileTab.Controls.Add(Me.PrefPayBut)
        Me.ProfileTab.Controls.Add(Me.Blocked)
        Me.ProfileTab.Controls.Add(Me.ChargeAccountCheck)
        Me.ProfileTab.Controls.Add(Me.SelectCatBut)
        Me.ProfileTab.Controls.Add(Me.Category)
        Me.ProfileTab.Controls.Add(Me.Label20)
        Me.ProfileTab.Controls.Add(Me.AccountNumber)
        Me.ProfileTab.Controls.Add(Me.Label21)
        Me.ProfileTab.Location = New System.Drawing.Point(4, 23)
        Me.ProfileTab.Name = "ProfileTab"
        Me.ProfileTab.Padding = New System.Windows.Forms.Padding(3)
        Me.ProfileTab.Size = New System.Drawing.Size(796, 383)
        Me.ProfileTab.TabIndex = 1
        Me.ProfileTab.Text = "Profile"
        Me.ProfileTab.UseVisualStyleBackColor = True
        '
        'ClientDiscountLabourNote
        '
        Me.ClientDiscountLabourNote.Location = New System.Drawing.Point(274, 340)
        Me.ClientDiscountLabourNote.Margin = New System.Windows.Forms.Padding(5)
        Me.ClientDiscountLabourNote.MaxLength = 50
        Me.ClientDiscountLabourNote.Name = "ClientDiscountLabourNote"
        Me.ClientDiscountLabourNote.Size = New System.Drawing.Size(112, 22)
        Me.ClientDiscountLabourNote.TabIndex = 55
        Me.ClientDiscountLabourNote.Tag = "TextField"
        Me.ClientDiscountLabourNote.Visible = False
        '
        'ClientDiscountPartsNote
        '
        Me.ClientDiscountPartsNote.Location = New System.Drawing.Point(85, 340)
        Me.ClientDiscountPartsNote.Margin = New System.Windows.Forms.Padding(5)
        Me.ClientDiscountPartsNote.MaxLength = 50
        Me.ClientDiscountPartsNote.Name = "ClientDiscountPartsNote"
        Me.ClientDiscountPartsNote.Size = New System.Drawing.Size(112, 22)
        Me.ClientDiscountPartsNote.TabIndex = 54
        Me.ClientDiscountPartsNote.Tag = "TextField"
        Me.ClientDiscountPartsNote.Visible = False
        '
        'ClientDiscountLabour
        '
        Me.ClientDiscountLabour.Location = New System.Drawing.Point(217, 340)
        Me.ClientDiscountLabour.Margin = New System.Windows.Forms.Padding(5)
        Me.ClientDiscountLabour.MaxLength = 100
        Me.ClientDiscountLabour.Name = "ClientDiscountLabour"
        Me.ClientDiscountLabour.Size = New System.Drawing.Size(57, 22)
        Me.ClientDiscountLabour.TabIndex = 53
        Me.ClientDiscountLabour.Tag = "SingleField"
        Me.ClientDiscountLabour.Visible = False
        '
        'ClientDiscountParts
        '
        Me.ClientDiscountParts.Location = New System.Drawing.Point(28, 340)
        Me.ClientDiscountParts.Margin = New System.Windows.Forms.Padding(5)
        Me.ClientDiscountParts.MaxLength = 100
        Me.ClientDiscountParts.Name = "ClientDiscountParts"
        Me.ClientDiscountParts.Size = New System.Drawing.Size(57, 22)
        Me.ClientDiscountParts.TabIndex = 52
        Me.ClientDiscountParts.Tag = "SingleField"
        Me.ClientDiscountParts.Visible = False
        '
        'PromptOrder
        '
        Me.PromptOrder.AutoSize = True
        Me.PromptOrder.Location = New System.Drawing.Point(444, 167)
        Me.PromptOrder.Name = "PromptOrder"
        Me.PromptOrder.Size = New System.Drawing.Size(260, 18)
        Me.PromptOrder.TabIndex = 12
        Me.PromptOrder.Tag = "CheckField"
        Me.PromptOrder.Text = "Prompt for order number when closing job"
        Me.PromptOrder.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.MediaTV)
        Me.GroupBox1.Controls.Add(Me.MediaGoogle)
        Me.GroupBox1.Controls.Add(Me.MediaRadio)
        Me.GroupBox1.Controls.Add(Me.MediaTwitter)
        Me.GroupBox1.Controls.Add(Me.MediaInternet)
        Me.GroupBox1.Controls.Add(Me.MediaNewspaper)
        Me.GroupBox1.Controls.Add(Me.MediaPassing)
        Me.GroupBox1.Controls.Add(Me.MediaFacebook)
        Me.GroupBox1.Controls.Add(Me.MediaDirect)
        Me.GroupBox1.Controls.Add(Me.MediaYellow)
        Me.GroupBox1.Controls.Add(Me.MediaRec)
        Me.GroupBox1.Controls.Add(Me.MediaOther)
        Me.GroupBox1.Controls.Add(Me.Label33)
        Me.GroupBox1.Location = New System.Drawing.Point(445, 191)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(335, 160)
        Me.GroupBox1.TabIndex = 50
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "How did this client hear of us?"
        '
        'MediaTV
        '
        Me.MediaTV.AutoSize = True
        Me.MediaTV.Location = New System.Drawing.Point(246, 48)
        Me.MediaTV.Name = "MediaTV"
        Me.MediaTV.Size = New System.Drawing.Size(42, 18)
        Me.MediaTV.TabIndex = 5
        Me.MediaTV.Tag = "CheckField"
        Me.MediaTV.Text = "TV"
        Me.MediaTV.UseVisualStyleBackColor = True
        '
        'MediaGoogle
        '
        Me.MediaGoogle.AutoSize = True
        Me.MediaGoogle.Location = New System.Drawing.Point(246, 72)
        Me.MediaGoogle.Name = "MediaGoogle"
        Me.MediaGoogle.Size = New System.Drawing.Size(64, 18)
        Me.MediaGoogle.TabIndex = 8
        Me.MediaGoogle.Tag = "CheckField"
        Me.MediaGoogle.Text = "Google"
        Me.MediaGoogle.UseVisualStyleBackColor = True
        '
        'MediaRadio
        '
        Me.MediaRadio.AutoSize = True
        Me.MediaRadio.Location = New System.Drawing.Point(246, 24)
        Me.MediaRadio.Name = "MediaRadio"
        Me.MediaRadio.Size = New System.Drawing.Size(55, 18)
        Me.MediaRadio.TabIndex = 2
        Me.MediaRadio.Tag = "CheckField"
        Me.MediaRadio.Text = "Radio"
        Me.MediaRadio.UseVisualStyleBackColor = True
        '
        'MediaTwitter
        '
        Me.MediaTwitter.AutoSize = True
        Me.MediaTwitter.Location = New System.Drawing.Point(136, 96)
        Me.MediaTwitter.Name = "MediaTwitter"
        Me.MediaTwitter.Size = New System.Drawing.Size(67, 18)
        Me.MediaTwitter.TabIndex = 10
        Me.MediaTwitter.Tag = "CheckField"
        Me.MediaTwitter.Text = "Twitter"
        Me.MediaTwitter.UseVisualStyleBackColor = True
        '
        'MediaInternet
        '
        Me.MediaInternet.AutoSize = True
        Me.MediaInternet.Location = New System.Drawing.Point(136, 72)
        Me.MediaInternet.Name = "MediaInternet"
        Me.MediaInternet.Size = New System.Drawing.Size(72, 18)
        Me.MediaInternet.TabIndex = 7
        Me.MediaInternet.Tag = "CheckField"
        Me.MediaInternet.Text = "Internet"
        Me.MediaInternet.UseVisualStyleBackColor = True
        '
        'MediaNewspaper
        '
        Me.MediaNewspaper.AutoSize = True
        Me.MediaNewspaper.Location = New System.Drawing.Point(136, 48)
        Me.MediaNewspaper.Name = "MediaNewspaper"
        Me.MediaNewspaper.Size = New System.Drawing.Size(87, 18)
        Me.MediaNewspaper.TabIndex = 4
        Me.MediaNewspaper.Tag = "CheckField"
        Me.MediaNewspaper.Text = "Newspaper"
        Me.MediaNewspaper.UseVisualStyleBackColor = True
        '
        'MediaPassing
        '
        Me.MediaPassing.AutoSize = True
        Me.MediaPassing.Location = New System.Drawing.Point(136, 24)
        Me.MediaPassing.Name = "MediaPassing"
        Me.MediaPassing.Size = New System.Drawing.Size(91, 18)
        Me.MediaPassing.TabIndex = 1
        Me.MediaPassing.Tag = "CheckField"
        Me.MediaPassing.Text = "Just passing"
        Me.MediaPassing.UseVisualStyleBackColor = True
        '
        'MediaFacebook
        '
        Me.MediaFacebook.AutoSize = True
        Me.MediaFacebook.Location = New System.Drawing.Point(15, 96)
        Me.MediaFacebook.Name = "MediaFacebook"
        Me.MediaFacebook.Size = New System.Drawing.Size(78, 18)
        Me.MediaFacebook.TabIndex = 9
        Me.MediaFacebook.Tag = "CheckField"
        Me.MediaFacebook.Text = "Facebook"
        Me.MediaFacebook.UseVisualStyleBackColor = True
        '
        'MediaDirect
        '
        Me.MediaDirect.AutoSize = True
        Me.MediaDirect.Location = New System.Drawing.Point(15, 72)
        Me.MediaDirect.Name = "MediaDirect"
        Me.MediaDirect.Size = New System.Drawing.Size(82, 18)
        Me.MediaDirect.TabIndex = 6
        Me.MediaDirect.Tag = "CheckField"
        Me.MediaDirect.Text = "Direct mail"
        Me.MediaDirect.UseVisualStyleBackColor = True
        '
        'MediaYellow
        '
        Me.MediaYellow.AutoSize = True
        Me.MediaYellow.Location = New System.Drawing.Point(15, 48)
        Me.MediaYellow.Name = "MediaYellow"
        Me.MediaYellow.Size = New System.Drawing.Size(98, 18)
        Me.MediaYellow.TabIndex = 3
        Me.MediaYellow.Tag = "CheckField"
        Me.MediaYellow.Text = "Yellow pages"
        Me.MediaYellow.UseVisualStyleBackColor = True
        '
        'MediaRec
        '
        Me.MediaRec.AutoSize = True
        Me.MediaRec.Location = New System.Drawing.Point(15, 24)
        Me.MediaRec.Name = "MediaRec"
        Me.MediaRec.Size = New System.Drawing.Size(108, 18)
        Me.MediaRec.TabIndex = 0
        Me.MediaRec.Tag = "CheckField"
        Me.MediaRec.Text = "Recommended"
        Me.MediaRec.UseVisualStyleBackColor = True
        '
        'MediaOther
        '
        Me.MediaOther.Location = New System.Drawing.Point(55, 125)
        Me.MediaOther.Margin = New System.Windows.Forms.Padding(5)
        Me.MediaOther.MaxLength = 100
        Me.MediaOther.Name = "MediaOther"
        Me.MediaOther.Size = New System.Drawing.Size(123, 22)
        Me.MediaOther.TabIndex = 12
        Me.MediaOther.Tag = "TextField"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(10, 128)
        Me.Label33.Margin = New System.Windows.Forms.Padding(5)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(39, 14)
        Me.Label33.TabIndex = 11
        Me.Label33.Text = "Other"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PriceBox
        '
        Me.PriceBox.Controls.Add(Me.PPParts)
        Me.PriceBox.Controls.Add(Me.PPLabour)
        Me.PriceBox.Controls.Add(Me.PPMech)
        Me.PriceBox.Controls.Add(Me.PPFP)
        Me.PriceBox.Controls.Add(Me.Label31)
        Me.PriceBox.Controls.Add(Me.PartsPanel)
        Me.PriceBox.Controls.Add(Me.LabourPanel)
        Me.PriceBox.Controls.Add(Me.MechPanel)
        Me.PriceBox.Controls.Add(Me.FPPanel)
        Me.PriceBox.Controls.Add(Me.Label35)
        Me.PriceBox.Controls.Add(Me.Label34)
        Me.PriceBox.Controls.Add(Me.Label32)
        Me.PriceBox.Controls.Add(Me.Label27)
        Me.PriceBox.Controls.Add(Me.Label26)
        Me.PriceBox.Controls.Add(Me.Label30)
        Me.PriceBox.Location = New System.Drawing.Point(444, 17)
        Me.PriceBox.Name = "PriceBox"
        Me.PriceBox.Size = New System.Drawing.Size(336, 142)
        Me.PriceBox.TabIndex = 49
        Me.PriceBox.TabStop = False
        Me.PriceBox.Text = "Pricing profile"
        '
        'PPParts
        '
        Me.PPParts.Location = New System.Drawing.Point(254, -5)
        Me.PPParts.Margin = New System.Windows.Forms.Padding(5)
        Me.PPParts.MaxLength = 100
        Me.PPParts.Name = "PPParts"
        Me.PPParts.Size = New System.Drawing.Size(46, 22)
        Me.PPParts.TabIndex = 59
        Me.PPParts.TabStop = False
        Me.PPParts.Tag = "NumberField"
        Me.PPParts.Text = "PPParts"
        Me.PPParts.Visible = False
        '
        'PPLabour
        '
        Me.PPLabour.Location = New System.Drawing.Point(203, -5)
        Me.PPLabour.Margin = New System.Windows.Forms.Padding(5)
        Me.PPLabour.MaxLength = 100
        Me.PPLabour.Name = "PPLabour"
        Me.PPLabour.Size = New System.Drawing.Size(46, 22)
        Me.PPLabour.TabIndex = 58
        Me.PPLabour.TabStop = False
        Me.PPLabour.Tag = "NumberField"
        Me.PPLabour.Text = "PPLabour"
        Me.PPLabour.Visible = False
        '
        'PPMech
        '
        Me.PPMech.Location = New System.Drawing.Point(152, -5)
        Me.PPMech.Margin = New System.Windows.Forms.Padding(5)
        Me.PPMech.MaxLength = 100
        Me.PPMech.Name = "PPMech"
        Me.PPMech.Size = New System.Drawing.Size(46, 22)
        Me.PPMech.TabIndex = 57
        Me.PPMech.TabStop = False
        Me.PPMech.Tag = "NumberField"
        Me.PPMech.Text = "PPMech"
        Me.PPMech.Visible = False
        '
        'PPFP
        '
        Me.PPFP.Location = New System.Drawing.Point(101, -5)
        Me.PPFP.Margin = New System.Windows.Forms.Padding(5)
        Me.PPFP.MaxLength = 100
        Me.PPFP.Name = "PPFP"
        Me.PPFP.Size = New System.Drawing.Size(46, 22)
        Me.PPFP.TabIndex = 56
        Me.PPFP.TabStop = False
        Me.PPFP.Tag = "NumberField"
        Me.PPFP.Text = "PPFP"
        Me.PPFP.Visible = False
        '
        'Label31
        '
        Me.Label31.Location = New System.Drawing.Point(129, 19)
        Me.Label31.Margin = New System.Windows.Forms.Padding(5)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(62, 14)
        Me.Label31.TabIndex = 55
        Me.Label31.Text = "Standard"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PartsPanel
        '
        Me.PartsPanel.Controls.Add(Me.Parts3)
        Me.PartsPanel.Controls.Add(Me.Parts2)
        Me.PartsPanel.Controls.Add(Me.Parts1)
        Me.PartsPanel.Location = New System.Drawing.Point(129, 110)
        Me.PartsPanel.Name = "PartsPanel"
        Me.PartsPanel.Size = New System.Drawing.Size(190, 22)
        Me.PartsPanel.TabIndex = 54
        '
        'Parts3
        '
        Me.Parts3.AutoSize = True
        Me.Parts3.Location = New System.Drawing.Point(157, 4)
        Me.Parts3.Name = "Parts3"
        Me.Parts3.Size = New System.Drawing.Size(14, 13)
        Me.Parts3.TabIndex = 11
        Me.Parts3.TabStop = True
        Me.Parts3.UseVisualStyleBackColor = True
        '
        'Parts2
        '
        Me.Parts2.AutoSize = True
        Me.Parts2.Location = New System.Drawing.Point(88, 4)
        Me.Parts2.Name = "Parts2"
        Me.Parts2.Size = New System.Drawing.Size(14, 13)
        Me.Parts2.TabIndex = 10
        Me.Parts2.TabStop = True
        Me.Parts2.UseVisualStyleBackColor = True
        '
        'Parts1
        '
        Me.Parts1.AutoSize = True
        Me.Parts1.Location = New System.Drawing.Point(23, 4)
        Me.Parts1.Name = "Parts1"
        Me.Parts1.Size = New System.Drawing.Size(14, 13)
        Me.Parts1.TabIndex = 9
        Me.Parts1.TabStop = True
        Me.Parts1.UseVisualStyleBackColor = True
        '
        'LabourPanel
        '
        Me.LabourPanel.BackColor = System.Drawing.Color.Transparent
        Me.LabourPanel.Controls.Add(Me.Labour3)
        Me.LabourPanel.Controls.Add(Me.Labour2)
        Me.LabourPanel.Controls.Add(Me.Labour1)
        Me.LabourPanel.Location = New System.Drawing.Point(129, 86)
        Me.LabourPanel.Name = "LabourPanel"
        Me.LabourPanel.Size = New System.Drawing.Size(190, 22)
        Me.LabourPanel.TabIndex = 2
        '
        'Labour3
        '
        Me.Labour3.AutoSize = True
        Me.Labour3.Location = New System.Drawing.Point(157, 4)
        Me.Labour3.Name = "Labour3"
        Me.Labour3.Size = New System.Drawing.Size(14, 13)
        Me.Labour3.TabIndex = 8
        Me.Labour3.TabStop = True
        Me.Labour3.UseVisualStyleBackColor = True
        '
        'Labour2
        '
        Me.Labour2.AutoSize = True
        Me.Labour2.Location = New System.Drawing.Point(88, 4)
        Me.Labour2.Name = "Labour2"
        Me.Labour2.Size = New System.Drawing.Size(14, 13)
        Me.Labour2.TabIndex = 7
        Me.Labour2.TabStop = True
        Me.Labour2.UseVisualStyleBackColor = True
        '
        'Labour1
        '
        Me.Labour1.AutoSize = True
        Me.Labour1.Location = New System.Drawing.Point(23, 4)
        Me.Labour1.Name = "Labour1"
        Me.Labour1.Size = New System.Drawing.Size(14, 13)
        Me.Labour1.TabIndex = 6
        Me.Labour1.TabStop = True
        Me.Labour1.UseVisualStyleBackColor = True
        '
        'MechPanel
        '
        Me.MechPanel.Controls.Add(Me.Mech3)
        Me.MechPanel.Controls.Add(Me.Mech2)
        Me.MechPanel.Controls.Add(Me.Mech1)
        Me.MechPanel.Location = New System.Drawing.Point(129, 62)
        Me.MechPanel.Name = "MechPanel"
        Me.MechPanel.Size = New System.Drawing.Size(190, 22)
        Me.MechPanel.TabIndex = 1
        '
        'Mech3
        '
        Me.Mech3.AutoSize = True
        Me.Mech3.Location = New System.Drawing.Point(157, 4)
        Me.Mech3.Name = "Mech3"
        Me.Mech3.Size = New System.Drawing.Size(14, 13)
        Me.Mech3.TabIndex = 5
        Me.Mech3.TabStop = True
        Me.Mech3.UseVisualStyleBackColor = True
        '
        'Mech2
        '
        Me.Mech2.AutoSize = True
        Me.Mech2.Location = New System.Drawing.Point(88, 4)
        Me.Mech2.Name = "Mech2"
        Me.Mech2.Size = New System.Drawing.Size(14, 13)
        Me.Mech2.TabIndex = 4
        Me.Mech2.TabStop = True
        Me.Mech2.UseVisualStyleBackColor = True
        '
        'Mech1
        '
        Me.Mech1.AutoSize = True
        Me.Mech1.Location = New System.Drawing.Point(23, 4)
        Me.Mech1.Name = "Mech1"
        Me.Mech1.Size = New System.Drawing.Size(14, 13)
        Me.Mech1.TabIndex = 3
        Me.Mech1.TabStop = True
        Me.Mech1.UseVisualStyleBackColor = True
        '
        'FPPanel
        '
        Me.FPPanel.Controls.Add(Me.FP3)
        Me.FPPanel.Controls.Add(Me.FP2)
        Me.FPPanel.Controls.Add(Me.FP1)
        Me.FPPanel.Location = New System.Drawing.Point(129, 38)
        Me.FPPanel.Name = "FPPanel"
        Me.FPPanel.Size = New System.Drawing.Size(190, 22)
        Me.FPPanel.TabIndex = 0
        '
        'FP3
        '
        Me.FP3.AutoSize = True
        Me.FP3.Location = New System.Drawing.Point(157, 4)
        Me.FP3.Name = "FP3"
        Me.FP3.Size = New System.Drawing.Size(14, 13)
        Me.FP3.TabIndex = 2
        Me.FP3.TabStop = True
        Me.FP3.UseVisualStyleBackColor = True
        '
        'FP2
        '
        Me.FP2.AutoSize = True
        Me.FP2.Location = New System.Drawing.Point(88, 4)
        Me.FP2.Name = "FP2"
        Me.FP2.Size = New System.Drawing.Size(14, 13)
        Me.FP2.TabIndex = 1
        Me.FP2.TabStop = True
        Me.FP2.UseVisualStyleBackColor = True
        '
        'FP1
        '
        Me.FP1.AutoSize = True
        Me.FP1.Location = New System.Drawing.Point(23, 4)
        Me.FP1.Name = "FP1"
        Me.FP1.Size = New System.Drawing.Size(14, 13)
        Me.FP1.TabIndex = 0
        Me.FP1.TabStop = True
        Me.FP1.UseVisualStyleBackColor = True
        '
        'Label35
        '
        Me.Label35.Location = New System.Drawing.Point(263, 19)
        Me.Label35.Margin = New System.Windows.Forms.Padding(5)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(62, 14)
        Me.Label35.TabIndex = 52
        Me.Label35.Text = "Trade"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label34
        '
        Me.Label34.Location = New System.Drawing.Point(196, 19)
        Me.Label34.Margin = New System.Windows.Forms.Padding(5)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(62, 14)
        Me.Label34.TabIndex = 51
        Me.Label34.Text = "Wholesale"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label32
        '
        Me.Label32.Location = New System.Drawing.Point(1, 113)
        Me.Label32.Margin = New System.Windows.Forms.Padding(5)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(123, 14)
        Me.Label32.TabIndex = 49
        Me.Label32.Text = "Parts"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(1, 89)
        Me.Label27.Margin = New System.Windows.Forms.Padding(5)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(123, 14)
        Me.Label27.TabIndex = 48
        Me.Label27.Text = "Labour"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(1, 65)
        Me.Label26.Margin = New System.Windows.Forms.Padding(5)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(123, 14)
        Me.Label26.TabIndex = 47
        Me.Label26.Text = "Mechanical services"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label30
        '
        Me.Label30.Location = New System.Drawing.Point(1, 41)
        Me.Label30.Margin = New System.Windows.Forms.Padding(5)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(123, 14)
        Me.Label30.TabIndex = 46
        Me.Label30.Text = "Fixed price services"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BalanceBox
        '
        Me.BalanceBox.Controls.Add(Me.YTDSales)
        Me.BalanceBox.Controls.Add(Me.CurrentBalance)
        Me.BalanceBox.Controls.Add(Me.Label28)
        Me.BalanceBox.Controls.Add(Me.Label29)
        Me.BalanceBox.Location = New System.Drawing.Point(225, 242)
        Me.BalanceBox.Name = "BalanceBox"
        Me.BalanceBox.Size = New System.Drawing.Size(180, 74)
        Me.BalanceBox.TabIndex = 48
        Me.BalanceBox.TabStop = False
        Me.BalanceBox.Text = "Balance"
        '
        'YTDSales
        '
        Me.YTDSales.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.YTDSales.Location = New System.Drawing.Point(98, 47)
        Me.YTDSales.Margin = New System.Windows.Forms.Padding(5)
        Me.YTDSales.Name = "YTDSales"
        Me.YTDSales.Size = New System.Drawing.Size(69, 14)
        Me.YTDSales.TabIndex = 48
        Me.YTDSales.Tag = ""
        Me.YTDSales.Text = "..."
        Me.YTDSales.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CurrentBalance
        '
        Me.CurrentBalance.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.CurrentBalance.Location = New System.Drawing.Point(98, 23)
        Me.CurrentBalance.Margin = New System.Windows.Forms.Padding(5)
        Me.CurrentBalance.Name = "CurrentBalance"
        Me.CurrentBalance.Size = New System.Drawing.Size(69, 14)
        Me.CurrentBalance.TabIndex = 47
        Me.CurrentBalance.Tag = "MoneyField"
        Me.CurrentBalance.Text = "..."
        Me.CurrentBalance.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(8, 47)
        Me.Label28.Margin = New System.Windows.Forms.Padding(5)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(62, 14)
        Me.Label28.TabIndex = 46
        Me.Label28.Text = "Sales TYD"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(8, 23)
        Me.Label29.Margin = New System.Windows.Forms.Padding(5)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(48, 14)
        Me.Label29.TabIndex = 45
        Me.Label29.Text = "Current"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'LoyaltyBox
        '
        Me.LoyaltyBox.Controls.Add(Me.LoyaltyPoints)
        Me.LoyaltyBox.Controls.Add(Me.LoyaltyStarted)
        Me.LoyaltyBox.Controls.Add(Me.Label24)
        Me.LoyaltyBox.Controls.Add(Me.Label25)
        Me.LoyaltyBox.Location = New System.Drawing.Point(17, 242)
        Me.LoyaltyBox.Name = "LoyaltyBox"
        Me.LoyaltyBox.Size = New System.Drawing.Size(180, 74)
        Me.LoyaltyBox.TabIndex = 47
        Me.LoyaltyBox.TabStop = False
        Me.LoyaltyBox.Text = "Loyalty program"
        '
        'LoyaltyPoints
        '
        Me.LoyaltyPoints.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LoyaltyPoints.Location = New System.Drawing.Point(103, 47)
        Me.LoyaltyPoints.Margin = New System.Windows.Forms.Padding(5)
        Me.LoyaltyPoints.Name = "LoyaltyPoints"
        Me.LoyaltyPoints.Size = New System.Drawing.Size(66, 14)
        Me.LoyaltyPoints.TabIndex = 48
        Me.LoyaltyPoints.Tag = "ZNumberField"
        Me.LoyaltyPoints.Text = "..."
        Me.LoyaltyPoints.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LoyaltyStarted
        '
        Me.LoyaltyStarted.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.LoyaltyStarted.Location = New System.Drawing.Point(103, 23)
        Me.LoyaltyStarted.Margin = New System.Windows.Forms.Padding(5)
        Me.LoyaltyStarted.Name = "LoyaltyStarted"
        Me.LoyaltyStarted.Size = New System.Drawing.Size(66, 14)
        Me.LoyaltyStarted.TabIndex = 47
        Me.LoyaltyStarted.Tag = "DateField"
        Me.LoyaltyStarted.Text = "..."
        Me.LoyaltyStarted.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(8, 47)
        Me.Label24.Margin = New System.Windows.Forms.Padding(5)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(85, 14)
        Me.Label24.TabIndex = 46
        Me.Label24.Text = "Points to date"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(8, 23)
        Me.Label25.Margin = New System.Windows.Forms.Padding(5)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(60, 14)
        Me.Label25.TabIndex = 45
        Me.Label25.Text = "Triggered"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'GKA
        '
        Me.GKA.AutoSize = True
        Me.GKA.Location = New System.Drawing.Point(17, 216)
        Me.GKA.Name = "GKA"
        Me.GKA.Size = New System.Drawing.Size(134, 18)
        Me.GKA.TabIndex = 7
        Me.GKA.Tag = "CheckField"
        Me.GKA.Text = "Gold key advantage"
        Me.GKA.UseVisualStyleBackColor = True
        '
        'PaymentBox
        '
        Me.PaymentBox.Controls.Add(Me.CreditLimit)
        Me.PaymentBox.Controls.Add(Me.PaymentTerms)
        Me.PaymentBox.Controls.Add(Me.ChequeOK)
        Me.PaymentBox.Controls.Add(Me.Label23)
        Me.PaymentBox.Controls.Add(Me.Label22)
        Me.PaymentBox.Location = New System.Drawing.Point(225, 122)
        Me.PaymentBox.Name = "PaymentBox"
        Me.PaymentBox.Size = New System.Drawing.Size(180, 108)
        Me.PaymentBox.TabIndex = 45
        Me.PaymentBox.TabStop = False
        Me.PaymentBox.Text = "Payment"
        '
        'CreditLimit
        '
        Me.CreditLimit.Location = New System.Drawing.Point(79, 49)
        Me.CreditLimit.Margin = New System.Windows.Forms.Padding(5)
        Me.CreditLimit.MaxLength = 100
        Me.CreditLimit.Name = "CreditLimit"
        Me.CreditLimit.Size = New System.Drawing.Size(93, 22)
        Me.CreditLimit.TabIndex = 1
        Me.CreditLimit.Tag = "MoneyField"
        '
        'PaymentTerms
        '
        Me.PaymentTerms.FormattingEnabled = True
        Me.PaymentTerms.Items.AddRange(New Object() {"Cash", "Cash on delivery", "7 days", "14 days", "21 days", "30 days", "30 days EOM"})
        Me.PaymentTerms.Location = New System.Drawing.Point(79, 19)
        Me.PaymentTerms.Name = "PaymentTerms"
        Me.PaymentTerms.Size = New System.Drawing.Size(93, 22)
        Me.PaymentTerms.TabIndex = 0
        Me.PaymentTerms.Tag = "TextField"
        '
        'ChequeOK
        '
        Me.ChequeOK.AutoSize = True
        Me.ChequeOK.Location = New System.Drawing.Point(8, 79)
        Me.ChequeOK.Name = "ChequeOK"
        Me.ChequeOK.Size = New System.Drawing.Size(142, 18)
        Me.ChequeOK.TabIndex = 2
        Me.ChequeOK.Tag = "CheckField"
        Me.ChequeOK.Text = "Cheque authorisation"
        Me.ChequeOK.UseVisualStyleBackColor = True
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(8, 52)
        Me.Label23.Margin = New System.Windows.Forms.Padding(5)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(64, 14)
        Me.Label23.TabIndex = 44
        Me.Label23.Text = "Credit limit"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(8, 23)
        Me.Label22.Margin = New System.Windows.Forms.Padding(5)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(41, 14)
        Me.Label22.TabIndex = 43
        Me.Label22.Text = "Terms"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DiscountBox
        '
        Me.DiscountBox.Controls.Add(Me.SetDiscountBut)
        Me.DiscountBox.Controls.Add(Me.DiscLabel)
        Me.DiscountBox.Location = New System.Drawing.Point(17, 122)
        Me.DiscountBox.Name = "DiscountBox"
        Me.DiscountBox.Size = New System.Drawing.Size(180, 85)
        Me.DiscountBox.TabIndex = 44
        Me.DiscountBox.TabStop = False
        Me.DiscountBox.Text = "Discount"
        '
        'SetDiscountBut
        '
        Me.SetDiscountBut.Image = CType(resources.GetObject("SetDiscountBut.Image"), System.Drawing.Image)
        Me.SetDiscountBut.Location = New System.Drawing.Point(45, 45)
        Me.SetDiscountBut.Name = "SetDiscountBut"
        Me.SetDiscountBut.Size = New System.Drawing.Size(90, 30)
        Me.SetDiscountBut.TabIndex = 0
        Me.SetDiscountBut.Text = "Set..."
        Me.SetDiscountBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.SetDiscountBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SetDiscountBut.UseVisualStyleBackColor = True
        '
        'DiscLabel
        '
        Me.DiscLabel.Location = New System.Drawing.Point(0, 22)
        Me.DiscLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.DiscLabel.Name = "DiscLabel"
        Me.DiscLabel.Size = New System.Drawing.Size(180, 14)
        Me.DiscLabel.TabIndex = 43
        Me.DiscLabel.Text = "Discount"
        Me.DiscLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'AKF
        '
        Me.AKF.AutoSize = True
        Me.AKF.Location = New System.Drawing.Point(273, 87)
        Me.AKF.Name = "AKF"
        Me.AKF.Size = New System.Drawing.Size(141, 18)
        Me.AKF.TabIndex = 6
        Me.AKF.Tag = "CheckField"
        Me.AKF.Text = "Account keeping fee"
        Me.AKF.UseVisualStyleBackColor = True
        '
        'PrefPayBut
        '
        Me.PrefPayBut.Image = CType(resources.GetObject("PrefPayBut.Image"), System.Drawing.Image)
        Me.PrefPayBut.Location = New System.Drawing.Point(17, 81)
        Me.PrefPayBut.Name = "PrefPayBut"
        Me.PrefPayBut.Size = New System.Drawing.Size(230, 30)
        Me.PrefPayBut.TabIndex = 5
        Me.PrefPayBut.Text = "Preferred payment type..."
        Me.PrefPayBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.PrefPayBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.PrefPayBut.UseVisualStyleBackColor = True
        '
        'Blocked
        '
        Me.Blocked.AutoSize = True
        Me.Blocked.Location = New System.Drawing.Point(352, 19)
        Me.Blocked.Name = "Blocked"
        Me.Blocked.Size = New System.Drawing.Size(68, 18)
        Me.Blocked.TabIndex = 2
        Me.Blocked.Tag = "CheckField"
        Me.Blocked.Text = "Blocked"
        Me.Blocked.UseVisualStyleBackColor = True
        '
        'ChargeAccountCheck
        '
        Me.ChargeAccountCheck.AutoSize = True
        Me.ChargeAccountCheck.Location = New System.Drawing.Point(223, 19)
        Me.ChargeAccountCheck.Name = "ChargeAccountCheck"
        Me.ChargeAccountCheck.Size = New System.Drawing.Size(112, 18)
        Me.ChargeAccountCheck.TabIndex = 1
        Me.ChargeAccountCheck.Tag = ""
        Me.ChargeAccountCheck.Text = "Charge account"
        Me.ChargeAccountCheck.UseVisualStyleBackColor = True
        '
        'SelectCatBut
        '
        Me.SelectCatBut.Location = New System.Drawing.Point(370, 48)
        Me.SelectCatBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SelectCatBut.Name = "SelectCatBut"
        Me.SelectCatBut.Size = New System.Drawing.Size(38, 24)
        Me.SelectCatBut.TabIndex = 4
        Me.SelectCatBut.Text = "..."
        Me.SelectCatBut.UseVisualStyleBackColor = True
        '
        'Category
        '
        Me.Category.Location = New System.Drawing.Point(74, 49)
        Me.Category.Margin = New System.Windows.Forms.Padding(5)
        Me.Category.MaxLength = 100
        Me.Category.Name = "Category"
        Me.Category.ReadOnly = True
        Me.Category.Size = New System.Drawing.Size(296, 22)
        Me.Category.TabIndex = 3
        Me.Category.Tag = "ClientCat_TextField"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(14, 52)
        Me.Label20.Margin = New System.Windows.Forms.Padding(5)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(56, 14)
        Me.Label20.TabIndex = 37
        Me.Label20.Text = "Category"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'AccountNumber
        '
        Me.AccountNumber.Location = New System.Drawing.Point(74, 17)
        Me.AccountNumber.Margin = New System.Windows.Forms.Padding(5)
        Me.AccountNumber.MaxLength = 100
        Me.AccountNumber.Name = "AccountNumber"
        Me.AccountNumber.Size = New System.Drawing.Size(123, 22)
        Me.AccountNumber.TabIndex = 0
        Me.AccountNumber.Tag = "TextField"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(17, 20)
        Me.Label21.Margin = New System.Windows.Forms.Padding(5)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(53, 14)
        Me.Label21.TabIndex = 35
        Me.Label21.Text = "Account"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'HistoryTab
        '
        Me.HistoryTab.Controls.Add(Me.DatePanel)
        Me.HistoryTab.Controls.Add(Me.Label36)
        Me.HistoryTab.Controls.Add(Me.ShowBox)
        Me.HistoryTab.Controls.Add(Me.HistGrid)
        Me.HistoryTab.Location = New System.Drawing.Point(4, 23)
        Me.HistoryTab.Name = "HistoryTab"
        Me.HistoryTab.Size = New System.Drawing.Size(796, 383)
        Me.HistoryTab.TabIndex = 2
        Me.HistoryTab.Text = "History"
        Me.HistoryTab.UseVisualStyleBackColor = True
        '
        'DatePanel
        '
        Me.DatePanel.Controls.Add(Me.ChangeEndDateBut)
        Me.DatePanel.Controls.Add(Me.ChangeStartDateBut)
        Me.DatePanel.Controls.Add(Me.EndDate)
        Me.DatePanel.Controls.Add(Me.StartDate)
        Me.DatePanel.Controls.Add(Me.Label38)
        Me.DatePanel.Controls.Add(Me.Label37)
        Me.DatePanel.Controls.Add(Me.DateCombo)
        Me.DatePanel.Location = New System.Drawing.Point(357, 3)
        Me.DatePanel.Name = "DatePanel"
        Me.DatePanel.Size = New System.Drawing.Size(423, 29)
        Me.DatePanel.TabIndex = 9
        '
        'ChangeEndDateBut
        '
        Me.ChangeEndDateBut.Location = New System.Drawing.Point(395, 3)
        Me.ChangeEndDateBut.Name = "ChangeEndDateBut"
        Me.ChangeEndDateBut.Size = New System.Drawing.Size(16, 24)
        Me.ChangeEndDateBut.TabIndex = 40
        Me.ChangeEndDateBut.UseVisualStyleBackColor = True
        '
        'ChangeStartDateBut
        '
        Me.ChangeStartDateBut.Location = New System.Drawing.Point(278, 3)
        Me.ChangeStartDateBut.Name = "ChangeStartDateBut"
        Me.ChangeStartDateBut.Size = New System.Drawing.Size(16, 24)
        Me.ChangeStartDateBut.TabIndex = 39
        Me.ChangeStartDateBut.UseVisualStyleBackColor = True
        '
        'EndDate
        '
        Me.EndDate.Location = New System.Drawing.Point(327, 4)
        Me.EndDate.Margin = New System.Windows.Forms.Padding(5)
        Me.EndDate.MaxLength = 100
        Me.EndDate.Name = "EndDate"
        Me.EndDate.Size = New System.Drawing.Size(68, 22)
        Me.EndDate.TabIndex = 38
        Me.EndDate.Tag = ""
        '
        'StartDate
        '
        Me.StartDate.Location = New System.Drawing.Point(210, 4)
        Me.StartDate.Margin = New System.Windows.Forms.Padding(5)
        Me.StartDate.MaxLength = 100
        Me.StartDate.Name = "StartDate"
        Me.StartDate.Size = New System.Drawing.Size(68, 22)
        Me.StartDate.TabIndex = 37
        Me.StartDate.Tag = ""
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(302, 7)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(22, 14)
        Me.Label38.TabIndex = 11
        Me.Label38.Text = "To"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(171, 7)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(34, 14)
        Me.Label37.TabIndex = 10
        Me.Label37.Text = "From"
        '
        'DateCombo
        '
        Me.DateCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DateCombo.FormattingEnabled = True
        Me.DateCombo.Location = New System.Drawing.Point(3, 4)
        Me.DateCombo.Name = "DateCombo"
        Me.DateCombo.Size = New System.Drawing.Size(150, 22)
        Me.DateCombo.TabIndex = 9
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(13, 10)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(38, 14)
        Me.Label36.TabIndex = 8
        Me.Label36.Text = "Show"
        '
        'ShowBox
        '
        Me.ShowBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ShowBox.FormattingEnabled = True
        Me.ShowBox.Items.AddRange(New Object() {"Jobs - all", "Jobs - loyalty", "Jobs - RSA", "Bookings", "Estimates", "Payments", "Service reminders"})
        Me.ShowBox.Location = New System.Drawing.Point(58, 7)
        Me.ShowBox.Name = "ShowBox"
        Me.ShowBox.Size = New System.Drawing.Size(150, 22)
        Me.ShowBox.TabIndex = 7
        '
        'HistGrid
        '
        Me.HistGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.HistGrid.DefaultAutoGroupRow.Height = 19
        Me.HistGrid.DefaultCol.AllowMoving = False
        Me.HistGrid.DefaultRow.Height = 19
        Me.HistGrid.DefaultRow.NormalCellHeight = 19
        Me.HistGrid.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.HistGrid.Footer.Visible = True
        Me.HistGrid.Header.Height = 18
        Me.HistGrid.Location = New System.Drawing.Point(4, 32)
        Me.HistGrid.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.HistGrid.Name = "HistGrid"
        Me.HistGrid.ReadOnly = True
        Me.HistGrid.RowMode = True
        Me.HistGrid.Size = New System.Drawing.Size(789, 348)
        Me.HistGrid.TabIndex = 6
        '
        'TasksTab
        '
        Me.TasksTab.Controls.Add(Me.NewMyACMessageBut)
        Me.TasksTab.Controls.Add(Me.MyACGrid)
        Me.TasksTab.Controls.Add(Me.EmailsOnlyCheck)
        Me.TasksTab.Controls.Add(Me.TaskGrid)
        Me.TasksTab.Location = New System.Drawing.Point(4, 23)
        Me.TasksTab.Name = "TasksTab"
        Me.TasksTab.Size = New System.Drawing.Size(796, 383)
        Me.TasksTab.TabIndex = 3
        Me.TasksTab.Text = "Tasks"
        Me.TasksTab.UseVisualStyleBackColor = True
        '
        'NewMyACMessageBut
        '
        Me.NewMyACMessageBut.Image = CType(resources.GetObject("NewMyACMessageBut.Image"), System.Drawing.Image)
        Me.NewMyACMessageBut.Location = New System.Drawing.Point(584, 353)
        Me.NewMyACMessageBut.Name = "NewMyACMessageBut"
        Me.NewMyACMessageBut.Size = New System.Drawing.Size(90, 30)
        Me.NewMyACMessageBut.TabIndex = 15
        Me.NewMyACMessageBut.Text = "Message"
        Me.NewMyACMessageBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.NewMyACMessageBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.NewMyACMessageBut.UseVisualStyleBackColor = True
        '
        'MyACGrid
        '
        Me.MyACGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MyACGrid.DefaultAutoGroupRow.Height = 19
        Me.MyACGrid.DefaultCol.AllowMoving = False
        Me.MyACGrid.DefaultRow.Height = 19
        Me.MyACGrid.DefaultRow.NormalCellHeight = 19
        Me.MyACGrid.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.MyACGrid.Header.Height = 18
        Me.MyACGrid.Location = New System.Drawing.Point(463, 3)
        Me.MyACGrid.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MyACGrid.Name = "MyACGrid"
        Me.MyACGrid.ReadOnly = True
        Me.MyACGrid.RowMode = True
        Me.MyACGrid.Size = New System.Drawing.Size(333, 348)
        Me.MyACGrid.TabIndex = 13
        '
        'EmailsOnlyCheck
        '
        Me.EmailsOnlyCheck.AutoSize = True
        Me.EmailsOnlyCheck.Location = New System.Drawing.Point(11, 357)
        Me.EmailsOnlyCheck.Name = "EmailsOnlyCheck"
        Me.EmailsOnlyCheck.Size = New System.Drawing.Size(205, 18)
        Me.EmailsOnlyCheck.TabIndex = 12
        Me.EmailsOnlyCheck.Tag = ""
        Me.EmailsOnlyCheck.Text = "Show email communications only"
        Me.EmailsOnlyCheck.UseVisualStyleBackColor = True
        '
        'TaskGrid
        '
        Me.TaskGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TaskGrid.DefaultAutoGroupRow.Height = 19
        Me.TaskGrid.DefaultCol.AllowMoving = False
        Me.TaskGrid.DefaultRow.Height = 19
        Me.TaskGrid.DefaultRow.NormalCellHeight = 19
        Me.TaskGrid.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.TaskGrid.Header.Height = 18
        Me.TaskGrid.Location = New System.Drawing.Point(4, 3)
        Me.TaskGrid.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TaskGrid.Name = "TaskGrid"
        Me.TaskGrid.ReadOnly = True
        Me.TaskGrid.RowMode = True
        Me.TaskGrid.Size = New System.Drawing.Size(455, 348)
        Me.TaskGrid.TabIndex = 7
        '
        'CommentsTab
        '
        Me.CommentsTab.Controls.Add(Me.HaveComments)
        Me.CommentsTab.Controls.Add(Me.Comments)
        Me.CommentsTab.Location = New System.Drawing.Point(4, 23)
        Me.CommentsTab.Name = "CommentsTab"
        Me.CommentsTab.Size = New System.Drawing.Size(796, 383)
        Me.CommentsTab.TabIndex = 4
        Me.CommentsTab.Text = "Comments"
        Me.CommentsTab.UseVisualStyleBackColor = True
        '
        'HaveComments
        '
        Me.HaveComments.Location = New System.Drawing.Point(513, 136)
        Me.HaveComments.Margin = New System.Windows.Forms.Padding(5)
        Me.HaveComments.MaxLength = 100
        Me.HaveComments.Name = "HaveComments"
        Me.HaveComments.Size = New System.Drawing.Size(99, 22)
        Me.HaveComments.TabIndex = 20
        Me.HaveComments.Tag = "NumberField"
        Me.HaveComments.Text = "HaveComments"
        Me.HaveComments.Visible = False
        '
        'Comments
        '
        Me.Comments.Location = New System.Drawing.Point(19, 18)
        Me.Comments.Multiline = True
        Me.Comments.Name = "Comments"
        Me.Comments.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Comments.Size = New System.Drawing.Size(758, 345)
        Me.Comments.TabIndex = 0
        Me.Comments.Tag = "TextField"
        '
        'ReferralsTab
        '
        Me.ReferralsTab.Controls.Add(Me.ReferBalance)
        Me.ReferralsTab.Controls.Add(Me.ReferGrid)
        Me.ReferralsTab.Location = New System.Drawing.Point(4, 23)
        Me.ReferralsTab.Name = "ReferralsTab"
        Me.ReferralsTab.Size = New System.Drawing.Size(796, 383)
        Me.ReferralsTab.TabIndex = 5
        Me.ReferralsTab.Text = "Referrals"
        Me.ReferralsTab.UseVisualStyleBackColor = True
        '
        'ReferBalance
        '
        Me.ReferBalance.AutoSize = True
        Me.ReferBalance.Location = New System.Drawing.Point(686, 140)
        Me.ReferBalance.Name = "ReferBalance"
        Me.ReferBalance.Size = New System.Drawing.Size(77, 14)
        Me.ReferBalance.TabIndex = 25
        Me.ReferBalance.Tag = "MoneyField"
        Me.ReferBalance.Text = "ReferBalance"
        Me.ReferBalance.Visible = False
        '
        'ReferGrid
        '
        Me.ReferGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ReferGrid.DefaultAutoGroupRow.Height = 19
        Me.ReferGrid.DefaultCol.AllowMoving = False
        Me.ReferGrid.DefaultRow.Height = 19
        Me.ReferGrid.DefaultRow.NormalCellHeight = 19
        Me.ReferGrid.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.ReferGrid.Footer.Visible = True
        Me.ReferGrid.Header.Height = 18
        Me.ReferGrid.Location = New System.Drawing.Point(4, 3)
        Me.ReferGrid.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ReferGrid.Name = "ReferGrid"
        Me.ReferGrid.ReadOnly = True
        Me.ReferGrid.RowMode = True
        Me.ReferGrid.Size = New System.Drawing.Size(789, 377)
        Me.ReferGrid.TabIndex = 7
        '
        'DriversTab
        '
        Me.DriversTab.Controls.Add(Me.DeleteDriverBut)
        Me.DriversTab.Controls.Add(Me.EditDriverBut)
        Me.DriversTab.Controls.Add(Me.AddDriverBut)
        Me.DriversTab.Controls.Add(Me.DriverGrid)
        Me.DriversTab.Location = New System.Drawing.Point(4, 23)
        Me.DriversTab.Name = "DriversTab"
        Me.DriversTab.Size = New System.Drawing.Size(796, 383)
        Me.DriversTab.TabIndex = 6
        Me.DriversTab.Text = "Drivers"
        Me.DriversTab.UseVisualStyleBackColor = True
        '
        'DeleteDriverBut
        '
        Me.DeleteDriverBut.Image = CType(resources.GetObject("DeleteDriverBut.Image"), System.Drawing.Image)
        Me.DeleteDriverBut.Location = New System.Drawing.Point(686, 316)
        Me.DeleteDriverBut.Name = "DeleteDriverBut"
        Me.DeleteDriverBut.Size = New System.Drawing.Size(100, 30)
        Me.DeleteDriverBut.TabIndex = 11
        Me.DeleteDriverBut.Text = "Delete"
        Me.DeleteDriverBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.DeleteDriverBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.DeleteDriverBut.UseVisualStyleBackColor = True
        '
        'EditDriverBut
        '
        Me.EditDriverBut.Image = CType(resources.GetObject("EditDriverBut.Image"), System.Drawing.Image)
        Me.EditDriverBut.Location = New System.Drawing.Point(686, 167)
        Me.EditDriverBut.Name = "EditDriverBut"
        Me.EditDriverBut.Size = New System.Drawing.Size(100, 30)
        Me.EditDriverBut.TabIndex = 10
        Me.EditDriverBut.Text = "Edit"
        Me.EditDriverBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.EditDriverBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.EditDriverBut.UseVisualStyleBackColor = True
        '
        'AddDriverBut
        '
        Me.AddDriverBut.Image = CType(resources.GetObject("AddDriverBut.Image"), System.Drawing.Image)
        Me.AddDriverBut.Location = New System.Drawing.Point(686, 25)
        Me.AddDriverBut.Name = "AddDriverBut"
        Me.AddDriverBut.Size = New System.Drawing.Size(100, 30)
        Me.AddDriverBut.TabIndex = 9
        Me.AddDriverBut.Text = "Add"
        Me.AddDriverBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.AddDriverBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.AddDriverBut.UseVisualStyleBackColor = True
        '
        'DriverGrid
        '
        Me.DriverGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DriverGrid.DefaultAutoGroupRow.Height = 19
        Me.DriverGrid.DefaultCol.AllowMoving = False
        Me.DriverGrid.DefaultRow.Height = 19
        Me.DriverGrid.DefaultRow.NormalCellHeight = 19
        Me.DriverGrid.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.DriverGrid.Header.Height = 18
        Me.DriverGrid.Location = New System.Drawing.Point(4, 3)
        Me.DriverGrid.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.DriverGrid.Name = "DriverGrid"
        Me.DriverGrid.ReadOnly = True
        Me.DriverGrid.RowMode = True
        Me.DriverGrid.Size = New System.Drawing.Size(671, 377)
        Me.DriverGrid.TabIndex = 8
        '
        'DiscBox
        '
        Me.DiscBox.BackColor = System.Drawing.Color.White
        Me.DiscBox.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DiscBox.Controls.Add(Me.Label45)
        Me.DiscBox.Controls.Add(Me.Label44)
        Me.DiscBox.Controls.Add(Me.Label43)
        Me.DiscBox.Controls.Add(Me.LNote)
        Me.DiscBox.Controls.Add(Me.LDisc)
        Me.DiscBox.Controls.Add(Me.PNote)
        Me.DiscBox.Controls.Add(Me.PDisc)
        Me.DiscBox.Controls.Add(Me.Label42)
        Me.DiscBox.Controls.Add(Me.Label41)
        Me.DiscBox.Controls.Add(Me.Label40)
        Me.DiscBox.Controls.Add(Me.PLNote)
        Me.DiscBox.Controls.Add(Me.PLDisc)
        Me.DiscBox.Location = New System.Drawing.Point(856, 105)
        Me.DiscBox.Name = "DiscBox"
        Me.DiscBox.Size = New System.Drawing.Size(362, 142)
        Me.DiscBox.TabIndex = 56
        Me.DiscBox.Visible = False
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Location = New System.Drawing.Point(184, 5)
        Me.Label45.Margin = New System.Windows.Forms.Padding(5)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(54, 14)
        Me.Label45.TabIndex = 66
        Me.Label45.Text = "Notation"
        Me.Label45.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label45.UseMnemonic = False
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Location = New System.Drawing.Point(105, 5)
        Me.Label44.Margin = New System.Windows.Forms.Padding(5)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(70, 14)
        Me.Label44.TabIndex = 65
        Me.Label44.Text = "% Discount"
        Me.Label44.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label44.UseMnemonic = False
        '
        'Label43
        '
        Me.Label43.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label43.Location = New System.Drawing.Point(18, 57)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(320, 1)
        Me.Label43.TabIndex = 64
        '
        'LNote
        '
        Me.LNote.Location = New System.Drawing.Point(184, 99)
        Me.LNote.Margin = New System.Windows.Forms.Padding(5)
        Me.LNote.MaxLength = 50
        Me.LNote.Name = "LNote"
        Me.LNote.Size = New System.Drawing.Size(164, 22)
        Me.LNote.TabIndex = 63
        Me.LNote.Tag = ""
        Me.LNote.Visible = False
        '
        'LDisc
        '
        Me.LDisc.Location = New System.Drawing.Point(110, 99)
        Me.LDisc.Margin = New System.Windows.Forms.Padding(5)
        Me.LDisc.MaxLength = 100
        Me.LDisc.Name = "LDisc"
        Me.LDisc.Size = New System.Drawing.Size(64, 22)
        Me.LDisc.TabIndex = 62
        Me.LDisc.Tag = ""
        Me.LDisc.Visible = False
        '
        'PNote
        '
        Me.PNote.Location = New System.Drawing.Point(184, 67)
        Me.PNote.Margin = New System.Windows.Forms.Padding(5)
        Me.PNote.MaxLength = 50
        Me.PNote.Name = "PNote"
        Me.PNote.Size = New System.Drawing.Size(164, 22)
        Me.PNote.TabIndex = 61
        Me.PNote.Tag = ""
        Me.PNote.Visible = False
        '
        'PDisc
        '
        Me.PDisc.Location = New System.Drawing.Point(110, 67)
        Me.PDisc.Margin = New System.Windows.Forms.Padding(5)
        Me.PDisc.MaxLength = 100
        Me.PDisc.Name = "PDisc"
        Me.PDisc.Size = New System.Drawing.Size(64, 22)
        Me.PDisc.TabIndex = 60
        Me.PDisc.Tag = ""
        Me.PDisc.Visible = False
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Location = New System.Drawing.Point(15, 102)
        Me.Label42.Margin = New System.Windows.Forms.Padding(5)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(44, 14)
        Me.Label42.TabIndex = 59
        Me.Label42.Text = "Labour"
        Me.Label42.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label42.UseMnemonic = False
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(15, 70)
        Me.Label41.Margin = New System.Windows.Forms.Padding(5)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(34, 14)
        Me.Label41.TabIndex = 58
        Me.Label41.Text = "Parts"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label41.UseMnemonic = False
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(15, 29)
        Me.Label40.Margin = New System.Windows.Forms.Padding(5)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(87, 14)
        Me.Label40.TabIndex = 57
        Me.Label40.Text = "Parts & Labour"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label40.UseMnemonic = False
        '
        'PLNote
        '
        Me.PLNote.Location = New System.Drawing.Point(184, 26)
        Me.PLNote.Margin = New System.Windows.Forms.Padding(5)
        Me.PLNote.MaxLength = 50
        Me.PLNote.Name = "PLNote"
        Me.PLNote.Size = New System.Drawing.Size(164, 22)
        Me.PLNote.TabIndex = 56
        Me.PLNote.Tag = ""
        Me.PLNote.Visible = False
        '
        'PLDisc
        '
        Me.PLDisc.Location = New System.Drawing.Point(110, 26)
        Me.PLDisc.Margin = New System.Windows.Forms.Padding(5)
        Me.PLDisc.MaxLength = 100
        Me.PLDisc.Name = "PLDisc"
        Me.PLDisc.Size = New System.Drawing.Size(64, 22)
        Me.PLDisc.TabIndex = 55
        Me.PLDisc.Tag = ""
        Me.PLDisc.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(14, 17)
        Me.Label1.Margin = New System.Windows.Forms.Padding(5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(37, 14)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Client"
        '
        'ClientCompany
        '
        Me.ClientCompany.Location = New System.Drawing.Point(61, 14)
        Me.ClientCompany.Margin = New System.Windows.Forms.Padding(5)
        Me.ClientCompany.MaxLength = 100
        Me.ClientCompany.Name = "ClientCompany"
        Me.ClientCompany.Size = New System.Drawing.Size(250, 22)
        Me.ClientCompany.TabIndex = 0
        Me.ClientCompany.Tag = "TextField"
        '
        'IsPrivate
        '
        Me.IsPrivate.AutoSize = True
        Me.IsPrivate.Location = New System.Drawing.Point(329, 16)
        Me.IsPrivate.Name = "IsPrivate"
        Me.IsPrivate.Size = New System.Drawing.Size(63, 18)
        Me.IsPrivate.TabIndex = 1
        Me.IsPrivate.Tag = "CheckField"
        Me.IsPrivate.Text = "Private"
        Me.IsPrivate.UseVisualStyleBackColor = True
        '
        'IsBusiness
        '
        Me.IsBusiness.AutoSize = True
        Me.IsBusiness.Location = New System.Drawing.Point(398, 16)
        Me.IsBusiness.Name = "IsBusiness"
        Me.IsBusiness.Size = New System.Drawing.Size(71, 18)
        Me.IsBusiness.TabIndex = 2
        Me.IsBusiness.Tag = "CheckField"
        Me.IsBusiness.Text = "Business"
        Me.IsBusiness.UseVisualStyleBackColor = True
        '
        'ParentLabel
        '
        Me.ParentLabel.AutoSize = True
        Me.ParentLabel.Location = New System.Drawing.Point(482, 17)
        Me.ParentLabel.Name = "ParentLabel"
        Me.ParentLabel.Size = New System.Drawing.Size(43, 14)
        Me.ParentLabel.TabIndex = 13
        Me.ParentLabel.Text = "Parent"
        '
        'ClientID
        '
        Me.ClientID.Location = New System.Drawing.Point(110, -3)
        Me.ClientID.Margin = New System.Windows.Forms.Padding(5)
        Me.ClientID.MaxLength = 100
        Me.ClientID.Name = "ClientID"
        Me.ClientID.Size = New System.Drawing.Size(75, 22)
        Me.ClientID.TabIndex = 19
        Me.ClientID.TabStop = False
        Me.ClientID.Tag = "AutoField"
        Me.ClientID.Text = "ClientID"
        Me.ClientID.Visible = False
        '
        'SubOfID
        '
        Me.SubOfID.Location = New System.Drawing.Point(195, -3)
        Me.SubOfID.Margin = New System.Windows.Forms.Padding(5)
        Me.SubOfID.MaxLength = 100
        Me.SubOfID.Name = "SubOfID"
        Me.SubOfID.Size = New System.Drawing.Size(75, 22)
        Me.SubOfID.TabIndex = 20
        Me.SubOfID.TabStop = False
        Me.SubOfID.Tag = "NumberField"
        Me.SubOfID.Text = "SubOfID"
        Me.SubOfID.Visible = False
        '
        'ChargeAccount
        '
        Me.ChargeAccount.Location = New System.Drawing.Point(280, -3)
        Me.ChargeAccount.Margin = New System.Windows.Forms.Padding(5)
        Me.ChargeAccount.MaxLength = 100
        Me.ChargeAccount.Name = "ChargeAccount"
        Me.ChargeAccount.Size = New System.Drawing.Size(75, 22)
        Me.ChargeAccount.TabIndex = 21
        Me.ChargeAccount.TabStop = False
        Me.ChargeAccount.Tag = "ZNumberField"
        Me.ChargeAccount.Text = "ChargeAccount"
        Me.ChargeAccount.Visible = False
        '
        'ClientCatID
        '
        Me.ClientCatID.Location = New System.Drawing.Point(365, -3)
        Me.ClientCatID.Margin = New System.Windows.Forms.Padding(5)
        Me.ClientCatID.MaxLength = 100
        Me.ClientCatID.Name = "ClientCatID"
        Me.ClientCatID.Size = New System.Drawing.Size(75, 22)
        Me.ClientCatID.TabIndex = 22
        Me.ClientCatID.TabStop = False
        Me.ClientCatID.Tag = "NumberField"
        Me.ClientCatID.Text = "ClientCatID"
        Me.ClientCatID.Visible = False
        '
        'Created
        '
        Me.Created.Location = New System.Drawing.Point(450, -3)
        Me.Created.Margin = New System.Windows.Forms.Padding(5)
        Me.Created.MaxLength = 100
        Me.Created.Name = "Created"
        Me.Created.Size = New System.Drawing.Size(75, 22)
        Me.Created.TabIndex = 23
        Me.Created.TabStop = False
        Me.Created.Tag = "DateField"
        Me.Created.Text = "Created"
        Me.Created.Visible = False
        '
        'PersonID
        '
        Me.PersonID.Location = New System.Drawing.Point(535, -3)
        Me.PersonID.Margin = New System.Windows.Forms.Padding(5)
        Me.PersonID.MaxLength = 100
        Me.PersonID.Name = "PersonID"
        Me.PersonID.Size = New System.Drawing.Size(75, 22)
        Me.PersonID.TabIndex = 24
        Me.PersonID.TabStop = False
        Me.PersonID.Tag = "NumberField"
        Me.PersonID.Text = "PersonID"
        Me.PersonID.Visible = False
        '
        'VehiclesBut
        '
        Me.VehiclesBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.VehiclesBut.Image = CType(resources.GetObject("VehiclesBut.Image"), System.Drawing.Image)
        Me.VehiclesBut.Location = New System.Drawing.Point(120, 467)
        Me.VehiclesBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.VehiclesBut.Name = "VehiclesBut"
        Me.VehiclesBut.Size = New System.Drawing.Size(78, 67)
        Me.VehiclesBut.TabIndex = 1
        Me.VehiclesBut.Text = "Vehicles"
        Me.VehiclesBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.VehiclesBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.VehiclesBut.UseVisualStyleBackColor = True
        '
        'EstimateBut
        '
        Me.EstimateBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.EstimateBut.Image = CType(resources.GetObject("EstimateBut.Image"), System.Drawing.Image)
        Me.EstimateBut.Location = New System.Drawing.Point(206, 467)
        Me.EstimateBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.EstimateBut.Name = "EstimateBut"
        Me.EstimateBut.Size = New System.Drawing.Size(78, 67)
        Me.EstimateBut.TabIndex = 2
        Me.EstimateBut.Text = "Estimate"
        Me.EstimateBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.EstimateBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.EstimateBut.UseVisualStyleBackColor = True
        '
        'PrintBut
        '
        Me.PrintBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.PrintBut.Image = CType(resources.GetObject("PrintBut.Image"), System.Drawing.Image)
        Me.PrintBut.Location = New System.Drawing.Point(292, 467)
        Me.PrintBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PrintBut.Name = "PrintBut"
        Me.PrintBut.Size = New System.Drawing.Size(78, 67)
        Me.PrintBut.TabIndex = 3
        Me.PrintBut.Text = "Print"
        Me.PrintBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PrintBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.PrintBut.UseVisualStyleBackColor = True
        '
        'NoteBut
        '
        Me.NoteBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.NoteBut.Image = CType(resources.GetObject("NoteBut.Image"), System.Drawing.Image)
        Me.NoteBut.Location = New System.Drawing.Point(378, 467)
        Me.NoteBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.NoteBut.Name = "NoteBut"
        Me.NoteBut.Size = New System.Drawing.Size(78, 67)
        Me.NoteBut.TabIndex = 4
        Me.NoteBut.Text = "Note"
        Me.NoteBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.NoteBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.NoteBut.UseVisualStyleBackColor = True
        '
        'EmailBut
        '
        Me.EmailBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.EmailBut.Image = CType(resources.GetObject("EmailBut.Image"), System.Drawing.Image)
        Me.EmailBut.Location = New System.Drawing.Point(464, 467)
        Me.EmailBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.EmailBut.Name = "EmailBut"
        Me.EmailBut.Size = New System.Drawing.Size(78, 67)
        Me.EmailBut.TabIndex = 5
        Me.EmailBut.Text = "Email"
        Me.EmailBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.EmailBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.EmailBut.UseVisualStyleBackColor = True
        '
        'TaskBut
        '
        Me.TaskBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.TaskBut.Image = CType(resources.GetObject("TaskBut.Image"), System.Drawing.Image)
        Me.TaskBut.Location = New System.Drawing.Point(550, 467)
        Me.TaskBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TaskBut.Name = "TaskBut"
        Me.TaskBut.Size = New System.Drawing.Size(78, 67)
        Me.TaskBut.TabIndex = 6
        Me.TaskBut.Text = "Task"
        Me.TaskBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.TaskBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.TaskBut.UseVisualStyleBackColor = True
        '
        'DeleteBut
        '
        Me.DeleteBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.DeleteBut.Image = CType(resources.GetObject("DeleteBut.Image"), System.Drawing.Image)
        Me.DeleteBut.Location = New System.Drawing.Point(636, 467)
        Me.DeleteBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.DeleteBut.Name = "DeleteBut"
        Me.DeleteBut.Size = New System.Drawing.Size(78, 67)
        Me.DeleteBut.TabIndex = 7
        Me.DeleteBut.Text = "Delete"
        Me.DeleteBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.DeleteBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.DeleteBut.UseVisualStyleBackColor = True
        '
        'SubCombo
        '
        Me.SubCombo.DropDownHeight = 500
        Me.SubCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SubCombo.IntegralHeight = False
        Me.SubCombo.Location = New System.Drawing.Point(532, 14)
        Me.SubCombo.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SubCombo.Name = "SubCombo"
        Me.SubCombo.Size = New System.Drawing.Size(284, 22)
        Me.SubCombo.TabIndex = 3
        '
        'ClientDetailsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CancelBut
        Me.ClientSize = New System.Drawing.Size(832, 550)
        Me.Controls.Add(Me.DiscBox)
        Me.Controls.Add(Me.SubCombo)
        Me.Controls.Add(Me.DeleteBut)
        Me.Controls.Add(Me.TaskBut)
        Me.Controls.Add(Me.EmailBut)
        Me.Controls.Add(Me.NoteBut)
        Me.Controls.Add(Me.PrintBut)
        Me.Controls.Add(Me.EstimateBut)
        Me.Controls.Add(Me.VehiclesBut)
        Me.Controls.Add(Me.PersonID)
        Me.Controls.Add(Me.Created)
        Me.Controls.Add(Me.ClientCatID)
        Me.Controls.Add(Me.ChargeAccount)
        Me.Controls.Add(Me.SubOfID)
        Me.Controls.Add(Me.ClientID)
        Me.Controls.Add(Me.ParentLabel)
        Me.Controls.Add(Me.IsBusiness)
        Me.Controls.Add(Me.IsPrivate)
        Me.Controls.Add(Me.ClientCompany)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ClientTab)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.CancelBut)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ClientDetailsForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Client Form"
        Me.ClientTab.ResumeLayout(False)
        Me.ContactTab.ResumeLayout(False)
        Me.ContactTab.PerformLayout()
        Me.AddressTab.ResumeLayout(False)
        Me.ATab1.ResumeLayout(False)
        Me.ATab1.PerformLayout()
        Me.ATab2.ResumeLayout(False)
        Me.ATab2.PerformLayout()
        Me.ProfileTab.ResumeLayout(False)
        Me.ProfileTab.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.PriceBox.ResumeLayout(False)
        Me.PriceBox.PerformLayout()
        Me.PartsPanel.ResumeLayout(False)
        Me.PartsPanel.PerformLayout()
        Me.LabourPanel.ResumeLayout(False)
        Me.LabourPanel.PerformLayout()
        Me.MechPanel.ResumeLayout(False)
        Me.MechPanel.PerformLayout()
        Me.FPPanel.ResumeLayout(False)
        Me.FPPanel.PerformLayout()
        Me.BalanceBox.ResumeLayout(False)
        Me.BalanceBox.PerformLayout()
        Me.LoyaltyBox.ResumeLayout(False)
        Me.LoyaltyBox.PerformLayout()
        Me.PaymentBox.ResumeLayout(False)
        Me.PaymentBox.PerformLayout()
        Me.DiscountBox.ResumeLayout(False)
        Me.HistoryTab.ResumeLayout(False)
        Me.HistoryTab.PerformLayout()
        Me.DatePanel.ResumeLayout(False)
        Me.DatePanel.PerformLayout()
        CType(Me.HistGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TasksTab.ResumeLayout(False)
        Me.TasksTab.PerformLayout()
        CType(Me.MyACGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TaskGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CommentsTab.ResumeLayout(False)
        Me.CommentsTab.PerformLayout()
        Me.ReferralsTab.ResumeLayout(False)
        Me.ReferralsTab.PerformLayout()
        CType(Me.ReferGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DriversTab.ResumeLayout(False)
        CType(Me.DriverGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DiscBox.ResumeLayout(False)
        Me.DiscBox.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
