Partial Class EmployeeDetailsForm
    Inherits MyBaseFormClass

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EmployeeDetailsForm))
        Me.EmployeeID = New System.Windows.Forms.TextBox()
        Me.ELastName = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.OKBut = New System.Windows.Forms.Button()
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.EFirstName = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.MiddleInitial = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.EmployeeTab = New System.Windows.Forms.TabControl()
        Me.DetailsTab = New System.Windows.Forms.TabPage()
        Me.Sunday = New System.Windows.Forms.CheckBox()
        Me.Saturday = New System.Windows.Forms.CheckBox()
        Me.Friday = New System.Windows.Forms.CheckBox()
        Me.Thursday = New System.Windows.Forms.CheckBox()
        Me.Wednesday = New System.Windows.Forms.CheckBox()
        Me.Tuesday = New System.Windows.Forms.CheckBox()
        Me.Monday = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.UnToBut = New System.Windows.Forms.Button()
        Me.NAEndDate = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.UnFromBut = New System.Windows.Forms.Button()
        Me.NAStartDate = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.DOBBut = New System.Windows.Forms.Button()
        Me.DOB = New System.Windows.Forms.TextBox()
        Me.JoinedDateBut = New System.Windows.Forms.Button()
        Me.JoinedDate = New System.Windows.Forms.TextBox()
        Me.LeftDateBut = New System.Windows.Forms.Button()
        Me.LeftDate = New System.Windows.Forms.TextBox()
        Me.DLEBut = New System.Windows.Forms.Button()
        Me.DLEDate = New System.Windows.Forms.TextBox()
        Me.AvailBox = New System.Windows.Forms.GroupBox()
        Me.Avail = New System.Windows.Forms.CheckedListBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Contact = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.IsHidden = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.IsTech = New System.Windows.Forms.CheckBox()
        Me.EGender = New System.Windows.Forms.ComboBox()
        Me.EType = New System.Windows.Forms.ComboBox()
        Me.EClass = New System.Windows.Forms.TextBox()
        Me.EmployeeNumber = New System.Windows.Forms.TextBox()
        Me.AddressBox = New System.Windows.Forms.GroupBox()
        Me.GoogleMapsBut = New System.Windows.Forms.Button()
        Me.LookupBut = New System.Windows.Forms.Button()
        Me.State = New System.Windows.Forms.ComboBox()
        Me.Address = New System.Windows.Forms.TextBox()
        Me.PostCode = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Suburb = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.LeftReason = New System.Windows.Forms.ComboBox()
        Me.AltContBut = New System.Windows.Forms.Button()
        Me.Email = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.CPCLabel = New System.Windows.Forms.Label()
        Me.DL = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Mobile = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Phone = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TechHours = New System.Windows.Forms.TextBox()
        Me.ReasonLabel = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ContactLabel = New System.Windows.Forms.Label()
        Me.TFN = New System.Windows.Forms.TextBox()
        Me.FirstNameLabel = New System.Windows.Forms.Label()
        Me.GenderLabel = New System.Windows.Forms.Label()
        Me.PayrollTab = New System.Windows.Forms.TabPage()
        Me.WagesAccountID = New System.Windows.Forms.TextBox()
        Me.ConABN = New System.Windows.Forms.TextBox()
        Me.CountryCode = New System.Windows.Forms.TextBox()
        Me.CCLabel = New System.Windows.Forms.Label()
        Me.ConABNLabel = New System.Windows.Forms.Label()
        Me.TTCBut = New System.Windows.Forms.Button()
        Me.LogBut = New System.Windows.Forms.Button()
        Me.DH = New System.Windows.Forms.ComboBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.CPHLabel = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.CostPerHour = New System.Windows.Forms.TextBox()
        Me.EHourlyRate = New System.Windows.Forms.TextBox()
        Me.WagesBut = New System.Windows.Forms.Button()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.IncomeStream = New System.Windows.Forms.ComboBox()
        Me.PayFreq = New System.Windows.Forms.ComboBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Wages = New System.Windows.Forms.TextBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.LSLDALabel = New System.Windows.Forms.Label()
        Me.LSLDaysB = New System.Windows.Forms.TextBox()
        Me.LSLDPYLabel = New System.Windows.Forms.Label()
        Me.LSLDPY = New System.Windows.Forms.TextBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.RDODALabel = New System.Windows.Forms.Label()
        Me.RDODaysB = New System.Windows.Forms.TextBox()
        Me.RDODPYLabel = New System.Windows.Forms.Label()
        Me.RDODPY = New System.Windows.Forms.TextBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.HolDALabel = New System.Windows.Forms.Label()
        Me.HolDaysB = New System.Windows.Forms.TextBox()
        Me.HolDPYLabel = New System.Windows.Forms.Label()
        Me.HolDPY = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.SickDALabel = New System.Windows.Forms.Label()
        Me.SickDaysB = New System.Windows.Forms.TextBox()
        Me.SickDPYLabel = New System.Windows.Forms.Label()
        Me.SickDPY = New System.Windows.Forms.TextBox()
        Me.DeductFrame = New System.Windows.Forms.GroupBox()
        Me.DeductGrid = New TenTec.Windows.iGridLib.iGrid()
        Me.TotalFrame = New System.Windows.Forms.GroupBox()
        Me.CalcTaxBut = New System.Windows.Forms.Button()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.ESuper = New System.Windows.Forms.TextBox()
        Me.SuperPercent = New System.Windows.Forms.TextBox()
        Me.ENet = New System.Windows.Forms.TextBox()
        Me.EOther = New System.Windows.Forms.TextBox()
        Me.ETax = New System.Windows.Forms.TextBox()
        Me.EGross = New System.Windows.Forms.TextBox()
        Me.PaymentFrame = New System.Windows.Forms.GroupBox()
        Me.PayGrid = New TenTec.Windows.iGridLib.iGrid()
        Me.BankingTab = New System.Windows.Forms.TabPage()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.SalarySacrifice = New System.Windows.Forms.CheckBox()
        Me.EmployeeFundID = New System.Windows.Forms.TextBox()
        Me.EmployeeFundCombo = New System.Windows.Forms.ComboBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.EmployerFundID = New System.Windows.Forms.TextBox()
        Me.SuperAccountID = New System.Windows.Forms.TextBox()
        Me.SuperAccBut = New System.Windows.Forms.Button()
        Me.SuperAcc = New System.Windows.Forms.TextBox()
        Me.EmployerFundCombo = New System.Windows.Forms.ComboBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.RemoveFundBut = New System.Windows.Forms.Button()
        Me.EditFundBut = New System.Windows.Forms.Button()
        Me.AddFundBut = New System.Windows.Forms.Button()
        Me.FundGrid = New TenTec.Windows.iGridLib.iGrid()
        Me.GroupBox16 = New System.Windows.Forms.GroupBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.AccountNumber = New System.Windows.Forms.TextBox()
        Me.Branch = New System.Windows.Forms.TextBox()
        Me.Bank = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.AccountName = New System.Windows.Forms.TextBox()
        Me.CommentsTab = New System.Windows.Forms.TabPage()
        Me.HaveComments = New System.Windows.Forms.TextBox()
        Me.Notes = New System.Windows.Forms.TextBox()
        Me.TTC = New System.Windows.Forms.TextBox()
        Me.EmployeeTab.SuspendLayout()
        Me.DetailsTab.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.AvailBox.SuspendLayout()
        Me.AddressBox.SuspendLayout()
        Me.PayrollTab.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.DeductFrame.SuspendLayout()
        CType(Me.DeductGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TotalFrame.SuspendLayout()
        Me.PaymentFrame.SuspendLayout()
        CType(Me.PayGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BankingTab.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        CType(Me.FundGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox16.SuspendLayout()
        Me.CommentsTab.SuspendLayout()
        Me.SuspendLayout()
        '
        'EmployeeID
        '
        Me.EmployeeID.Location = New System.Drawing.Point(158, -9)
        Me.EmployeeID.Margin = New System.Windows.Forms.Padding(5)
        Me.EmployeeID.MaxLength = 100
        Me.EmployeeID.Name = "EmployeeID"
        Me.EmployeeID.Size = New System.Drawing.Size(75, 22)
        Me.EmployeeID.TabIndex = 24
        Me.EmployeeID.Tag = "AutoField"
        Me.EmployeeID.Text = "EmployeeID"
        Me.EmployeeID.Visible = False
        '
        'ELastName
        '
        Me.ELastName.Location = New System.Drawing.Point(87, 11)
        Me.ELastName.Margin = New System.Windows.Forms.Padding(5)
        Me.ELastName.MaxLength = 100
        Me.ELastName.Name = "ELastName"
        Me.ELastName.Size = New System.Drawing.Size(185, 22)
        Me.ELastName.TabIndex = 23
        Me.ELastName.Tag = "TextField"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(14, 14)
        Me.Label1.Margin = New System.Windows.Forms.Padding(5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(63, 14)
        Me.Label1.TabIndex = 22
        Me.Label1.Text = "Last name"
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBut.Image = CType(resources.GetObject("OKBut.Image"), System.Drawing.Image)
        Me.OKBut.Location = New System.Drawing.Point(760, 665)
        Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 67)
        Me.OKBut.TabIndex = 21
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
        Me.CancelBut.Location = New System.Drawing.Point(13, 665)
        Me.CancelBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.Size = New System.Drawing.Size(78, 67)
        Me.CancelBut.TabIndex = 20
        Me.CancelBut.TabStop = False
        Me.CancelBut.Text = "Cancel"
        Me.CancelBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CancelBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CancelBut.UseMnemonic = False
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'EFirstName
        '
        Me.EFirstName.Location = New System.Drawing.Point(371, 11)
        Me.EFirstName.Margin = New System.Windows.Forms.Padding(5)
        Me.EFirstName.MaxLength = 100
        Me.EFirstName.Name = "EFirstName"
        Me.EFirstName.Size = New System.Drawing.Size(185, 22)
        Me.EFirstName.TabIndex = 26
        Me.EFirstName.Tag = "TextField"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(298, 14)
        Me.Label2.Margin = New System.Windows.Forms.Padding(5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(63, 14)
        Me.Label2.TabIndex = 25
        Me.Label2.Text = "First name"
        '
        'MiddleInitial
        '
        Me.MiddleInitial.Location = New System.Drawing.Point(662, 11)
        Me.MiddleInitial.Margin = New System.Windows.Forms.Padding(5)
        Me.MiddleInitial.MaxLength = 100
        Me.MiddleInitial.Name = "MiddleInitial"
        Me.MiddleInitial.Size = New System.Drawing.Size(65, 22)
        Me.MiddleInitial.TabIndex = 28
        Me.MiddleInitial.Tag = "TextField"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(581, 14)
        Me.Label3.Margin = New System.Windows.Forms.Padding(5)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(71, 14)
        Me.Label3.TabIndex = 27
        Me.Label3.Text = "Middle initial"
        '
        'EmployeeTab
        '
        Me.EmployeeTab.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.EmployeeTab.Controls.Add(Me.DetailsTab)
        Me.EmployeeTab.Controls.Add(Me.PayrollTab)
        Me.EmployeeTab.Controls.Add(Me.BankingTab)
        Me.EmployeeTab.Controls.Add(Me.CommentsTab)
        Me.EmployeeTab.ItemSize = New System.Drawing.Size(200, 19)
        Me.EmployeeTab.Location = New System.Drawing.Point(14, 45)
        Me.EmployeeTab.Name = "EmployeeTab"
        Me.EmployeeTab.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.EmployeeTab.SelectedIndex = 0
        Me.EmployeeTab.Size = New System.Drawing.Size(825, 614)
        Me.EmployeeTab.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.EmployeeTab.TabIndex = 29
        '
        'DetailsTab
        '
        Me.DetailsTab.Controls.Add(Me.Sunday)
        Me.DetailsTab.Controls.Add(Me.Saturday)
        Me.DetailsTab.Controls.Add(Me.Friday)
        Me.DetailsTab.Controls.Add(Me.Thursday)
        Me.DetailsTab.Controls.Add(Me.Wednesday)
        Me.DetailsTab.Controls.Add(Me.Tuesday)
        Me.DetailsTab.Controls.Add(Me.Monday)
        Me.DetailsTab.Controls.Add(Me.GroupBox1)
        Me.DetailsTab.Controls.Add(Me.DOBBut)
        Me.DetailsTab.Controls.Add(Me.DOB)
        Me.DetailsTab.Controls.Add(Me.JoinedDateBut)
        Me.DetailsTab.Controls.Add(Me.JoinedDate)
        Me.DetailsTab.Controls.Add(Me.LeftDateBut)
        Me.DetailsTab.Controls.Add(Me.LeftDate)
        Me.DetailsTab.Controls.Add(Me.DLEBut)
        Me.DetailsTab.Controls.Add(Me.DLEDate)
        Me.DetailsTab.Controls.Add(Me.AvailBox)
        Me.DetailsTab.Controls.Add(Me.Label17)
        Me.DetailsTab.Controls.Add(Me.Contact)
        Me.DetailsTab.Controls.Add(Me.Label12)
        Me.DetailsTab.Controls.Add(Me.Label10)
        Me.DetailsTab.Controls.Add(Me.Label7)
        Me.DetailsTab.Controls.Add(Me.Label5)
        Me.DetailsTab.Controls.Add(Me.IsHidden)
        Me.DetailsTab.Controls.Add(Me.Label4)
        Me.DetailsTab.Controls.Add(Me.IsTech)
        Me.DetailsTab.Controls.Add(Me.EGender)
        Me.DetailsTab.Controls.Add(Me.EType)
        Me.DetailsTab.Controls.Add(Me.EClass)
        Me.DetailsTab.Controls.Add(Me.EmployeeNumber)
        Me.DetailsTab.Controls.Add(Me.AddressBox)
        Me.DetailsTab.Controls.Add(Me.LeftReason)
        Me.DetailsTab.Controls.Add(Me.AltContBut)
        Me.DetailsTab.Controls.Add(Me.Email)
        Me.DetailsTab.Controls.Add(Me.Label13)
        Me.DetailsTab.Controls.Add(Me.CPCLabel)
        Me.DetailsTab.Controls.Add(Me.DL)
        Me.DetailsTab.Controls.Add(Me.Label11)
        Me.DetailsTab.Controls.Add(Me.Mobile)
        Me.DetailsTab.Controls.Add(Me.Label9)
        Me.DetailsTab.Controls.Add(Me.Phone)
        Me.DetailsTab.Controls.Add(Me.Label8)
        Me.DetailsTab.Controls.Add(Me.TechHours)
        Me.DetailsTab.Controls.Add(Me.ReasonLabel)
        Me.DetailsTab.Controls.Add(Me.Label6)
        Me.DetailsTab.Controls.Add(Me.ContactLabel)
        Me.DetailsTab.Controls.Add(Me.TFN)
        Me.DetailsTab.Controls.Add(Me.FirstNameLabel)
        Me.DetailsTab.Controls.Add(Me.GenderLabel)
        Me.DetailsTab.Location = New System.Drawing.Point(4, 23)
        Me.DetailsTab.Name = "DetailsTab"
        Me.DetailsTab.Padding = New System.Windows.Forms.Padding(3)
        Me.DetailsTab.Size = New System.Drawing.Size(817, 587)
        Me.DetailsTab.TabIndex = 0
        Me.DetailsTab.Text = "Details"
        Me.DetailsTab.UseVisualStyleBackColor = True
        '
        'Sunday
        '
        Me.Sunday.AutoSize = True
        Me.Sunday.Location = New System.Drawing.Point(392, 398)
        Me.Sunday.Name = "Sunday"
        Me.Sunday.Size = New System.Drawing.Size(66, 18)
        Me.Sunday.TabIndex = 99
        Me.Sunday.Tag = "CheckField"
        Me.Sunday.Text = "Sunday"
        Me.Sunday.UseVisualStyleBackColor = True
        Me.Sunday.Visible = False
        '
        'Saturday
        '
        Me.Saturday.AutoSize = True
        Me.Saturday.Location = New System.Drawing.Point(331, 398)
        Me.Saturday.Name = "Saturday"
        Me.Saturday.Size = New System.Drawing.Size(74, 18)
        Me.Saturday.TabIndex = 98
        Me.Saturday.Tag = "CheckField"
        Me.Saturday.Text = "Saturday"
        Me.Saturday.UseVisualStyleBackColor = True
        Me.Saturday.Visible = False
        '
        'Friday
        '
        Me.Friday.AutoSize = True
        Me.Friday.Location = New System.Drawing.Point(280, 398)
        Me.Friday.Name = "Friday"
        Me.Friday.Size = New System.Drawing.Size(57, 18)
        Me.Friday.TabIndex = 97
        Me.Friday.Tag = "CheckField"
        Me.Friday.Text = "Friday"
        Me.Friday.UseVisualStyleBackColor = True
        Me.Friday.Visible = False
        '
        'Thursday
        '
        Me.Thursday.AutoSize = True
        Me.Thursday.Location = New System.Drawing.Point(209, 398)
        Me.Thursday.Name = "Thursday"
        Me.Thursday.Size = New System.Drawing.Size(76, 18)
        Me.Thursday.TabIndex = 96
        Me.Thursday.Tag = "CheckField"
        Me.Thursday.Text = "Thursday"
        Me.Thursday.UseVisualStyleBackColor = True
        Me.Thursday.Visible = False
        '
        'Wednesday
        '
        Me.Wednesday.AutoSize = True
        Me.Wednesday.Location = New System.Drawing.Point(131, 398)
        Me.Wednesday.Name = "Wednesday"
        Me.Wednesday.Size = New System.Drawing.Size(90, 18)
        Me.Wednesday.TabIndex = 95
        Me.Wednesday.Tag = "CheckField"
        Me.Wednesday.Text = "Wednesday"
        Me.Wednesday.UseVisualStyleBackColor = True
        Me.Wednesday.Visible = False
        '
        'Tuesday
        '
        Me.Tuesday.AutoSize = True
        Me.Tuesday.Location = New System.Drawing.Point(69, 398)
        Me.Tuesday.Name = "Tuesday"
        Me.Tuesday.Size = New System.Drawing.Size(72, 18)
        Me.Tuesday.TabIndex = 94
        Me.Tuesday.Tag = "CheckField"
        Me.Tuesday.Text = "Tuesday"
        Me.Tuesday.UseVisualStyleBackColor = True
        Me.Tuesday.Visible = False
        '
        'Monday
        '
        Me.Monday.AutoSize = True
        Me.Monday.Location = New System.Drawing.Point(10, 398)
        Me.Monday.Name = "Monday"
        Me.Monday.Size = New System.Drawing.Size(68, 18)
        Me.Monday.TabIndex = 93
        Me.Monday.Tag = "CheckField"
        Me.Monday.Text = "Monday"
        Me.Monday.UseVisualStyleBackColor = True
        Me.Monday.Visible = False
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.UnToBut)
        Me.GroupBox1.Controls.Add(Me.NAEndDate)
        Me.GroupBox1.Controls.Add(Me.Label19)
        Me.GroupBox1.Controls.Add(Me.UnFromBut)
        Me.GroupBox1.Controls.Add(Me.NAStartDate)
        Me.GroupBox1.Controls.Add(Me.Label18)
        Me.GroupBox1.Location = New System.Drawing.Point(631, 275)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(168, 88)
        Me.GroupBox1.TabIndex = 92
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Unavailable"
        '
        'UnToBut
        '
        Me.UnToBut.Location = New System.Drawing.Point(137, 50)
        Me.UnToBut.Name = "UnToBut"
        Me.UnToBut.Size = New System.Drawing.Size(16, 24)
        Me.UnToBut.TabIndex = 91
        Me.UnToBut.UseVisualStyleBackColor = True
        '
        'NAEndDate
        '
        Me.NAEndDate.Location = New System.Drawing.Point(55, 51)
        Me.NAEndDate.Margin = New System.Windows.Forms.Padding(5)
        Me.NAEndDate.MaxLength = 100
        Me.NAEndDate.Name = "NAEndDate"
        Me.NAEndDate.Size = New System.Drawing.Size(82, 22)
        Me.NAEndDate.TabIndex = 90
        Me.NAEndDate.Tag = "DateField"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(12, 54)
        Me.Label19.Margin = New System.Windows.Forms.Padding(5)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(22, 14)
        Me.Label19.TabIndex = 89
        Me.Label19.Text = "To"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'UnFromBut
        '
        Me.UnFromBut.Location = New System.Drawing.Point(137, 18)
        Me.UnFromBut.Name = "UnFromBut"
        Me.UnFromBut.Size = New System.Drawing.Size(16, 24)
        Me.UnFromBut.TabIndex = 88
        Me.UnFromBut.UseVisualStyleBackColor = True
        '
        'NAStartDate
        '
        Me.NAStartDate.Location = New System.Drawing.Point(55, 19)
        Me.NAStartDate.Margin = New System.Windows.Forms.Padding(5)
        Me.NAStartDate.MaxLength = 100
        Me.NAStartDate.Name = "NAStartDate"
        Me.NAStartDate.Size = New System.Drawing.Size(82, 22)
        Me.NAStartDate.TabIndex = 87
        Me.NAStartDate.Tag = "DateField"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(12, 22)
        Me.Label18.Margin = New System.Windows.Forms.Padding(5)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(34, 14)
        Me.Label18.TabIndex = 86
        Me.Label18.Text = "From"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DOBBut
        '
        Me.DOBBut.Location = New System.Drawing.Point(160, 133)
        Me.DOBBut.Name = "DOBBut"
        Me.DOBBut.Size = New System.Drawing.Size(16, 24)
        Me.DOBBut.TabIndex = 91
        Me.DOBBut.UseVisualStyleBackColor = True
        '
        'DOB
        '
        Me.DOB.Location = New System.Drawing.Point(78, 134)
        Me.DOB.Margin = New System.Windows.Forms.Padding(5)
        Me.DOB.MaxLength = 100
        Me.DOB.Name = "DOB"
        Me.DOB.Size = New System.Drawing.Size(82, 22)
        Me.DOB.TabIndex = 90
        Me.DOB.Tag = "DateField"
        '
        'JoinedDateBut
        '
        Me.JoinedDateBut.Location = New System.Drawing.Point(160, 43)
        Me.JoinedDateBut.Name = "JoinedDateBut"
        Me.JoinedDateBut.Size = New System.Drawing.Size(16, 24)
        Me.JoinedDateBut.TabIndex = 89
        Me.JoinedDateBut.UseVisualStyleBackColor = True
        '
        'JoinedDate
        '
        Me.JoinedDate.Location = New System.Drawing.Point(78, 44)
        Me.JoinedDate.Margin = New System.Windows.Forms.Padding(5)
        Me.JoinedDate.MaxLength = 100
        Me.JoinedDate.Name = "JoinedDate"
        Me.JoinedDate.Size = New System.Drawing.Size(82, 22)
        Me.JoinedDate.TabIndex = 88
        Me.JoinedDate.Tag = "DateField"
        '
        'LeftDateBut
        '
        Me.LeftDateBut.Location = New System.Drawing.Point(378, 43)
        Me.LeftDateBut.Name = "LeftDateBut"
        Me.LeftDateBut.Size = New System.Drawing.Size(16, 24)
        Me.LeftDateBut.TabIndex = 87
        Me.LeftDateBut.UseVisualStyleBackColor = True
        '
        'LeftDate
        '
        Me.LeftDate.Location = New System.Drawing.Point(296, 44)
        Me.LeftDate.Margin = New System.Windows.Forms.Padding(5)
        Me.LeftDate.MaxLength = 100
        Me.LeftDate.Name = "LeftDate"
        Me.LeftDate.Size = New System.Drawing.Size(82, 22)
        Me.LeftDate.TabIndex = 86
        Me.LeftDate.Tag = "DateField"
        '
        'DLEBut
        '
        Me.DLEBut.Location = New System.Drawing.Point(378, 263)
        Me.DLEBut.Name = "DLEBut"
        Me.DLEBut.Size = New System.Drawing.Size(16, 24)
        Me.DLEBut.TabIndex = 85
        Me.DLEBut.UseVisualStyleBackColor = True
        '
        'DLEDate
        '
        Me.DLEDate.Location = New System.Drawing.Point(296, 264)
        Me.DLEDate.Margin = New System.Windows.Forms.Padding(5)
        Me.DLEDate.MaxLength = 100
        Me.DLEDate.Name = "DLEDate"
        Me.DLEDate.Size = New System.Drawing.Size(82, 22)
        Me.DLEDate.TabIndex = 84
        Me.DLEDate.Tag = "DateField"
        '
        'AvailBox
        '
        Me.AvailBox.Controls.Add(Me.Avail)
        Me.AvailBox.Location = New System.Drawing.Point(477, 275)
        Me.AvailBox.Name = "AvailBox"
        Me.AvailBox.Size = New System.Drawing.Size(142, 152)
        Me.AvailBox.TabIndex = 59
        Me.AvailBox.TabStop = False
        Me.AvailBox.Text = "Available"
        '
        'Avail
        '
        Me.Avail.CheckOnClick = True
        Me.Avail.FormattingEnabled = True
        Me.Avail.Items.AddRange(New Object() {"Monday", "Tuesday", "Wednesday", "Thursday", "Friday", "Saturday", "Sunday"})
        Me.Avail.Location = New System.Drawing.Point(10, 18)
        Me.Avail.Name = "Avail"
        Me.Avail.Size = New System.Drawing.Size(120, 123)
        Me.Avail.TabIndex = 60
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(15, 304)
        Me.Label17.Margin = New System.Windows.Forms.Padding(5)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(109, 14)
        Me.Label17.TabIndex = 58
        Me.Label17.Text = "Alternate contacts"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Contact
        '
        Me.Contact.Location = New System.Drawing.Point(131, 300)
        Me.Contact.Margin = New System.Windows.Forms.Padding(5)
        Me.Contact.MaxLength = 50
        Me.Contact.Name = "Contact"
        Me.Contact.Size = New System.Drawing.Size(161, 22)
        Me.Contact.TabIndex = 57
        Me.Contact.Tag = "TextField"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(238, 137)
        Me.Label12.Margin = New System.Windows.Forms.Padding(5)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(47, 14)
        Me.Label12.TabIndex = 56
        Me.Label12.Text = "Gender"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(238, 107)
        Me.Label10.Margin = New System.Windows.Forms.Padding(5)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(32, 14)
        Me.Label10.TabIndex = 55
        Me.Label10.Text = "Class"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(15, 137)
        Me.Label7.Margin = New System.Windows.Forms.Padding(5)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(43, 14)
        Me.Label7.TabIndex = 54
        Me.Label7.Text = "D.O.B."
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(15, 107)
        Me.Label5.Margin = New System.Windows.Forms.Padding(5)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(35, 14)
        Me.Label5.TabIndex = 53
        Me.Label5.Text = "Type"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'IsHidden
        '
        Me.IsHidden.AutoSize = True
        Me.IsHidden.Location = New System.Drawing.Point(350, 168)
        Me.IsHidden.Name = "IsHidden"
        Me.IsHidden.Size = New System.Drawing.Size(69, 18)
        Me.IsHidden.TabIndex = 52
        Me.IsHidden.Tag = "CheckField"
        Me.IsHidden.Text = "Inactive"
        Me.IsHidden.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(140, 169)
        Me.Label4.Margin = New System.Windows.Forms.Padding(5)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(65, 14)
        Me.Label4.TabIndex = 51
        Me.Label4.Text = "Daily hours"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'IsTech
        '
        Me.IsTech.AutoSize = True
        Me.IsTech.Location = New System.Drawing.Point(19, 168)
        Me.IsTech.Name = "IsTech"
        Me.IsTech.Size = New System.Drawing.Size(84, 18)
        Me.IsTech.TabIndex = 49
        Me.IsTech.Tag = "CheckField"
        Me.IsTech.Text = "Technician"
        Me.IsTech.UseVisualStyleBackColor = True
        '
        'EGender
        '
        Me.EGender.FormattingEnabled = True
        Me.EGender.Items.AddRange(New Object() {"Female", "Male"})
        Me.EGender.Location = New System.Drawing.Point(296, 134)
        Me.EGender.Name = "EGender"
        Me.EGender.Size = New System.Drawing.Size(123, 22)
        Me.EGender.TabIndex = 48
        Me.EGender.Tag = "TextField"
        '
        'EType
        '
        Me.EType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.EType.FormattingEnabled = True
        Me.EType.Items.AddRange(New Object() {"Full-time", "Part-time", "Casual", "Labour hire", "Voluntary agreement", "Death beneficiary", "Non-employee", ""})
        Me.EType.Location = New System.Drawing.Point(78, 104)
        Me.EType.Name = "EType"
        Me.EType.Size = New System.Drawing.Size(123, 22)
        Me.EType.TabIndex = 46
        Me.EType.Tag = "TextField"
        '
        'EClass
        '
        Me.EClass.Location = New System.Drawing.Point(296, 104)
        Me.EClass.Margin = New System.Windows.Forms.Padding(5)
        Me.EClass.MaxLength = 100
        Me.EClass.Name = "EClass"
        Me.EClass.Size = New System.Drawing.Size(123, 22)
        Me.EClass.TabIndex = 45
        Me.EClass.Tag = "TextField"
        '
        'EmployeeNumber
        '
        Me.EmployeeNumber.Location = New System.Drawing.Point(78, 15)
        Me.EmployeeNumber.Margin = New System.Windows.Forms.Padding(5)
        Me.EmployeeNumber.MaxLength = 100
        Me.EmployeeNumber.Name = "EmployeeNumber"
        Me.EmployeeNumber.Size = New System.Drawing.Size(123, 22)
        Me.EmployeeNumber.TabIndex = 44
        Me.EmployeeNumber.Tag = "TextField"
        '
        'AddressBox
        '
        Me.AddressBox.Controls.Add(Me.GoogleMapsBut)
        Me.AddressBox.Controls.Add(Me.LookupBut)
        Me.AddressBox.Controls.Add(Me.State)
        Me.AddressBox.Controls.Add(Me.Address)
        Me.AddressBox.Controls.Add(Me.PostCode)
        Me.AddressBox.Controls.Add(Me.Label16)
        Me.AddressBox.Controls.Add(Me.Label15)
        Me.AddressBox.Controls.Add(Me.Suburb)
        Me.AddressBox.Controls.Add(Me.Label14)
        Me.AddressBox.Location = New System.Drawing.Point(477, 8)
        Me.AddressBox.Name = "AddressBox"
        Me.AddressBox.Size = New System.Drawing.Size(322, 261)
        Me.AddressBox.TabIndex = 43
        Me.AddressBox.TabStop = False
        Me.AddressBox.Text = "Address"
        '
        'GoogleMapsBut
        '
        Me.GoogleMapsBut.Image = CType(resources.GetObject("GoogleMapsBut.Image"), System.Drawing.Image)
        Me.GoogleMapsBut.Location = New System.Drawing.Point(266, 212)
        Me.GoogleMapsBut.Name = "GoogleMapsBut"
        Me.GoogleMapsBut.Size = New System.Drawing.Size(40, 35)
        Me.GoogleMapsBut.TabIndex = 49
        Me.GoogleMapsBut.UseVisualStyleBackColor = True
        '
        'LookupBut
        '
        Me.LookupBut.Image = CType(resources.GetObject("LookupBut.Image"), System.Drawing.Image)
        Me.LookupBut.Location = New System.Drawing.Point(266, 171)
        Me.LookupBut.Name = "LookupBut"
        Me.LookupBut.Size = New System.Drawing.Size(40, 35)
        Me.LookupBut.TabIndex = 48
        Me.LookupBut.UseVisualStyleBackColor = True
        '
        'State
        '
        Me.State.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.State.FormattingEnabled = True
        Me.State.Items.AddRange(New Object() {"ACT", "NSW", "NT", "QLD", "SA", "TAS", "VIC", "WA"})
        Me.State.Location = New System.Drawing.Point(143, 171)
        Me.State.Name = "State"
        Me.State.Size = New System.Drawing.Size(82, 22)
        Me.State.TabIndex = 47
        Me.State.Tag = "TextField"
        '
        'Address
        '
        Me.Address.Location = New System.Drawing.Point(18, 23)
        Me.Address.Margin = New System.Windows.Forms.Padding(5)
        Me.Address.MaxLength = 100
        Me.Address.Multiline = True
        Me.Address.Name = "Address"
        Me.Address.Size = New System.Drawing.Size(288, 104)
        Me.Address.TabIndex = 46
        Me.Address.Tag = "TextField"
        '
        'PostCode
        '
        Me.PostCode.Location = New System.Drawing.Point(143, 203)
        Me.PostCode.Margin = New System.Windows.Forms.Padding(5)
        Me.PostCode.MaxLength = 50
        Me.PostCode.Name = "PostCode"
        Me.PostCode.Size = New System.Drawing.Size(82, 22)
        Me.PostCode.TabIndex = 45
        Me.PostCode.Tag = "TextField"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(75, 206)
        Me.Label16.Margin = New System.Windows.Forms.Padding(5)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(58, 14)
        Me.Label16.TabIndex = 44
        Me.Label16.Text = "Postcode"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(96, 174)
        Me.Label15.Margin = New System.Windows.Forms.Padding(5)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(37, 14)
        Me.Label15.TabIndex = 43
        Me.Label15.Text = "State"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Suburb
        '
        Me.Suburb.Location = New System.Drawing.Point(143, 139)
        Me.Suburb.Margin = New System.Windows.Forms.Padding(5)
        Me.Suburb.MaxLength = 50
        Me.Suburb.Name = "Suburb"
        Me.Suburb.Size = New System.Drawing.Size(163, 22)
        Me.Suburb.TabIndex = 42
        Me.Suburb.Tag = "TextField"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(87, 142)
        Me.Label14.Margin = New System.Windows.Forms.Padding(5)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(46, 14)
        Me.Label14.TabIndex = 41
        Me.Label14.Text = "Suburb"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LeftReason
        '
        Me.LeftReason.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.LeftReason.FormattingEnabled = True
        Me.LeftReason.Items.AddRange(New Object() {"Voluntary cessation", "Ill health", "Deceased", "Redundancy", "Dismissal", "Contract cessation", "Transfer"})
        Me.LeftReason.Location = New System.Drawing.Point(296, 74)
        Me.LeftReason.Name = "LeftReason"
        Me.LeftReason.Size = New System.Drawing.Size(123, 22)
        Me.LeftReason.TabIndex = 36
        Me.LeftReason.Tag = "TextField"
        '
        'AltContBut
        '
        Me.AltContBut.Location = New System.Drawing.Point(292, 299)
        Me.AltContBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.AltContBut.Name = "AltContBut"
        Me.AltContBut.Size = New System.Drawing.Size(38, 24)
        Me.AltContBut.TabIndex = 34
        Me.AltContBut.Text = "..."
        Me.AltContBut.UseVisualStyleBackColor = True
        '
        'Email
        '
        Me.Email.Location = New System.Drawing.Point(78, 227)
        Me.Email.Margin = New System.Windows.Forms.Padding(5)
        Me.Email.MaxLength = 50
        Me.Email.Name = "Email"
        Me.Email.Size = New System.Drawing.Size(341, 22)
        Me.Email.TabIndex = 32
        Me.Email.Tag = "TextField"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(15, 230)
        Me.Label13.Margin = New System.Windows.Forms.Padding(5)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(34, 14)
        Me.Label13.TabIndex = 31
        Me.Label13.Text = "Email"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CPCLabel
        '
        Me.CPCLabel.AutoSize = True
        Me.CPCLabel.Location = New System.Drawing.Point(253, 267)
        Me.CPCLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.CPCLabel.Name = "CPCLabel"
        Me.CPCLabel.Size = New System.Drawing.Size(39, 14)
        Me.CPCLabel.TabIndex = 29
        Me.CPCLabel.Text = "Expiry"
        Me.CPCLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DL
        '
        Me.DL.Location = New System.Drawing.Point(105, 264)
        Me.DL.Margin = New System.Windows.Forms.Padding(5)
        Me.DL.MaxLength = 50
        Me.DL.Name = "DL"
        Me.DL.Size = New System.Drawing.Size(123, 22)
        Me.DL.TabIndex = 28
        Me.DL.Tag = "TextField"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(15, 267)
        Me.Label11.Margin = New System.Windows.Forms.Padding(5)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(83, 14)
        Me.Label11.TabIndex = 27
        Me.Label11.Text = "Drivers license"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Mobile
        '
        Me.Mobile.Location = New System.Drawing.Point(296, 196)
        Me.Mobile.Margin = New System.Windows.Forms.Padding(5)
        Me.Mobile.MaxLength = 20
        Me.Mobile.Name = "Mobile"
        Me.Mobile.Size = New System.Drawing.Size(123, 22)
        Me.Mobile.TabIndex = 24
        Me.Mobile.Tag = "TextField"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(238, 199)
        Me.Label9.Margin = New System.Windows.Forms.Padding(5)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(41, 14)
        Me.Label9.TabIndex = 23
        Me.Label9.Text = "Mobile"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Phone
        '
        Me.Phone.Location = New System.Drawing.Point(78, 196)
        Me.Phone.Margin = New System.Windows.Forms.Padding(5)
        Me.Phone.MaxLength = 20
        Me.Phone.Name = "Phone"
        Me.Phone.Size = New System.Drawing.Size(123, 22)
        Me.Phone.TabIndex = 22
        Me.Phone.Tag = "TextField"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(15, 199)
        Me.Label8.Margin = New System.Windows.Forms.Padding(5)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(42, 14)
        Me.Label8.TabIndex = 21
        Me.Label8.Text = "Phone"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TechHours
        '
        Me.TechHours.Location = New System.Drawing.Point(215, 166)
        Me.TechHours.Margin = New System.Windows.Forms.Padding(5)
        Me.TechHours.MaxLength = 100
        Me.TechHours.Name = "TechHours"
        Me.TechHours.Size = New System.Drawing.Size(63, 22)
        Me.TechHours.TabIndex = 20
        Me.TechHours.Tag = "SingleField"
        '
        'ReasonLabel
        '
        Me.ReasonLabel.AutoSize = True
        Me.ReasonLabel.Location = New System.Drawing.Point(238, 77)
        Me.ReasonLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.ReasonLabel.Name = "ReasonLabel"
        Me.ReasonLabel.Size = New System.Drawing.Size(46, 14)
        Me.ReasonLabel.TabIndex = 19
        Me.ReasonLabel.Text = "Reason"
        Me.ReasonLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(238, 47)
        Me.Label6.Margin = New System.Windows.Forms.Padding(5)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(29, 14)
        Me.Label6.TabIndex = 17
        Me.Label6.Text = "Left"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ContactLabel
        '
        Me.ContactLabel.AutoSize = True
        Me.ContactLabel.Location = New System.Drawing.Point(15, 47)
        Me.ContactLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.ContactLabel.Name = "ContactLabel"
        Me.ContactLabel.Size = New System.Drawing.Size(42, 14)
        Me.ContactLabel.TabIndex = 15
        Me.ContactLabel.Text = "Joined"
        Me.ContactLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TFN
        '
        Me.TFN.Location = New System.Drawing.Point(296, 15)
        Me.TFN.Margin = New System.Windows.Forms.Padding(5)
        Me.TFN.MaxLength = 100
        Me.TFN.Name = "TFN"
        Me.TFN.Size = New System.Drawing.Size(123, 22)
        Me.TFN.TabIndex = 14
        Me.TFN.Tag = "TextField"
        '
        'FirstNameLabel
        '
        Me.FirstNameLabel.AutoSize = True
        Me.FirstNameLabel.Location = New System.Drawing.Point(236, 18)
        Me.FirstNameLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.FirstNameLabel.Name = "FirstNameLabel"
        Me.FirstNameLabel.Size = New System.Drawing.Size(29, 14)
        Me.FirstNameLabel.TabIndex = 13
        Me.FirstNameLabel.Text = "TFN"
        Me.FirstNameLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GenderLabel
        '
        Me.GenderLabel.AutoSize = True
        Me.GenderLabel.Location = New System.Drawing.Point(15, 18)
        Me.GenderLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.GenderLabel.Name = "GenderLabel"
        Me.GenderLabel.Size = New System.Drawing.Size(58, 14)
        Me.GenderLabel.TabIndex = 11
        Me.GenderLabel.Text = "Emp. No."
        Me.GenderLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PayrollTab
        '
        Me.PayrollTab.Controls.Add(Me.WagesAccountID)
        Me.PayrollTab.Controls.Add(Me.ConABN)
        Me.PayrollTab.Controls.Add(Me.CountryCode)
        Me.PayrollTab.Controls.Add(Me.CCLabel)
        Me.PayrollTab.Controls.Add(Me.ConABNLabel)
        Me.PayrollTab.Controls.Add(Me.TTCBut)
        Me.PayrollTab.Controls.Add(Me.LogBut)
        Me.PayrollTab.Controls.Add(Me.DH)
        Me.PayrollTab.Controls.Add(Me.Label32)
        Me.PayrollTab.Controls.Add(Me.CPHLabel)
        Me.PayrollTab.Controls.Add(Me.Label30)
        Me.PayrollTab.Controls.Add(Me.CostPerHour)
        Me.PayrollTab.Controls.Add(Me.EHourlyRate)
        Me.PayrollTab.Controls.Add(Me.WagesBut)
        Me.PayrollTab.Controls.Add(Me.Label29)
        Me.PayrollTab.Controls.Add(Me.Label28)
        Me.PayrollTab.Controls.Add(Me.IncomeStream)
        Me.PayrollTab.Controls.Add(Me.PayFreq)
        Me.PayrollTab.Controls.Add(Me.Label27)
        Me.PayrollTab.Controls.Add(Me.Wages)
        Me.PayrollTab.Controls.Add(Me.GroupBox5)
        Me.PayrollTab.Controls.Add(Me.GroupBox4)
        Me.PayrollTab.Controls.Add(Me.GroupBox3)
        Me.PayrollTab.Controls.Add(Me.GroupBox2)
        Me.PayrollTab.Controls.Add(Me.DeductFrame)
        Me.PayrollTab.Controls.Add(Me.TotalFrame)
        Me.PayrollTab.Controls.Add(Me.PaymentFrame)
        Me.PayrollTab.Location = New System.Drawing.Point(4, 23)
        Me.PayrollTab.Name = "PayrollTab"
        Me.PayrollTab.Size = New System.Drawing.Size(817, 587)
        Me.PayrollTab.TabIndex = 2
        Me.PayrollTab.Text = "Payroll"
        Me.PayrollTab.UseVisualStyleBackColor = True
        '
        'WagesAccountID
        '
        Me.WagesAccountID.Location = New System.Drawing.Point(216, 474)
        Me.WagesAccountID.Margin = New System.Windows.Forms.Padding(5)
        Me.WagesAccountID.MaxLength = 100
        Me.WagesAccountID.Name = "WagesAccountID"
        Me.WagesAccountID.Size = New System.Drawing.Size(65, 22)
        Me.WagesAccountID.TabIndex = 121
        Me.WagesAccountID.Tag = "NumberField"
        Me.WagesAccountID.Visible = False
        '
        'ConABN
        '
        Me.ConABN.Location = New System.Drawing.Point(529, 545)
        Me.ConABN.Margin = New System.Windows.Forms.Padding(5)
        Me.ConABN.MaxLength = 50
        Me.ConABN.Name = "ConABN"
        Me.ConABN.Size = New System.Drawing.Size(82, 22)
        Me.ConABN.TabIndex = 120
        Me.ConABN.Tag = "TextField"
        Me.ConABN.Visible = False
        '
        'CountryCode
        '
        Me.CountryCode.Location = New System.Drawing.Point(529, 545)
        Me.CountryCode.Margin = New System.Windows.Forms.Padding(5)
        Me.CountryCode.MaxLength = 2
        Me.CountryCode.Name = "CountryCode"
        Me.CountryCode.Size = New System.Drawing.Size(43, 22)
        Me.CountryCode.TabIndex = 119
        Me.CountryCode.Tag = "TextField"
        Me.CountryCode.Visible = False
        '
        'CCLabel
        '
        Me.CCLabel.AutoSize = True
        Me.CCLabel.Location = New System.Drawing.Point(438, 548)
        Me.CCLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.CCLabel.Name = "CCLabel"
        Me.CCLabel.Size = New System.Drawing.Size(81, 14)
        Me.CCLabel.TabIndex = 118
        Me.CCLabel.Text = "Country code"
        Me.CCLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ConABNLabel
        '
        Me.ConABNLabel.AutoSize = True
        Me.ConABNLabel.Location = New System.Drawing.Point(413, 548)
        Me.ConABNLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.ConABNLabel.Name = "ConABNLabel"
        Me.ConABNLabel.Size = New System.Drawing.Size(92, 14)
        Me.ConABNLabel.TabIndex = 117
        Me.ConABNLabel.Text = "Contractor ABN"
        Me.ConABNLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TTCBut
        '
        Me.TTCBut.Location = New System.Drawing.Point(644, 543)
        Me.TTCBut.Name = "TTCBut"
        Me.TTCBut.Size = New System.Drawing.Size(161, 27)
        Me.TTCBut.TabIndex = 116
        Me.TTCBut.Text = "Tax treatment code..."
        Me.TTCBut.UseVisualStyleBackColor = True
        '
        'LogBut
        '
        Me.LogBut.Location = New System.Drawing.Point(644, 482)
        Me.LogBut.Name = "LogBut"
        Me.LogBut.Size = New System.Drawing.Size(161, 27)
        Me.LogBut.TabIndex = 115
        Me.LogBut.Text = "Entitlements log..."
        Me.LogBut.UseVisualStyleBackColor = True
        '
        'DH
        '
        Me.DH.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DH.FormattingEnabled = True
        Me.DH.Items.AddRange(New Object() {"days", "hours"})
        Me.DH.Location = New System.Drawing.Point(529, 484)
        Me.DH.Name = "DH"
        Me.DH.Size = New System.Drawing.Size(82, 22)
        Me.DH.TabIndex = 114
        Me.DH.Tag = "TextField"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Location = New System.Drawing.Point(418, 488)
        Me.Label32.Margin = New System.Windows.Forms.Padding(5)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(101, 14)
        Me.Label32.TabIndex = 113
        Me.Label32.Text = "Entitlement units"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CPHLabel
        '
        Me.CPHLabel.AutoSize = True
        Me.CPHLabel.Location = New System.Drawing.Point(633, 518)
        Me.CPHLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.CPHLabel.Name = "CPHLabel"
        Me.CPHLabel.Size = New System.Drawing.Size(82, 14)
        Me.CPHLabel.TabIndex = 112
        Me.CPHLabel.Text = "Cost per hour"
        Me.CPHLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(344, 518)
        Me.Label30.Margin = New System.Windows.Forms.Padding(5)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(175, 14)
        Me.Label30.TabIndex = 111
        Me.Label30.Text = "Hourly rate for labour allocated"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CostPerHour
        '
        Me.CostPerHour.Location = New System.Drawing.Point(722, 515)
        Me.CostPerHour.Margin = New System.Windows.Forms.Padding(5)
        Me.CostPerHour.MaxLength = 100
        Me.CostPerHour.Name = "CostPerHour"
        Me.CostPerHour.Size = New System.Drawing.Size(82, 22)
        Me.CostPerHour.TabIndex = 110
        Me.CostPerHour.Tag = "MoneyField"
        '
        'EHourlyRate
        '
        Me.EHourlyRate.Location = New System.Drawing.Point(529, 515)
        Me.EHourlyRate.Margin = New System.Windows.Forms.Padding(5)
        Me.EHourlyRate.MaxLength = 100
        Me.EHourlyRate.Name = "EHourlyRate"
        Me.EHourlyRate.Size = New System.Drawing.Size(82, 22)
        Me.EHourlyRate.TabIndex = 109
        Me.EHourlyRate.Tag = "MoneyField"
        '
        'WagesBut
        '
        Me.WagesBut.Location = New System.Drawing.Point(344, 484)
        Me.WagesBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.WagesBut.Name = "WagesBut"
        Me.WagesBut.Size = New System.Drawing.Size(38, 24)
        Me.WagesBut.TabIndex = 66
        Me.WagesBut.Text = "..."
        Me.WagesBut.UseVisualStyleBackColor = True
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(10, 548)
        Me.Label29.Margin = New System.Windows.Forms.Padding(5)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(89, 14)
        Me.Label29.TabIndex = 65
        Me.Label29.Text = "Income stream"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(10, 518)
        Me.Label28.Margin = New System.Windows.Forms.Padding(5)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(114, 14)
        Me.Label28.TabIndex = 64
        Me.Label28.Text = "Payment frequency"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'IncomeStream
        '
        Me.IncomeStream.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.IncomeStream.FormattingEnabled = True
        Me.IncomeStream.Items.AddRange(New Object() {"Salary and wages", "Closely held payees", "Seasonal worker programme", "Working holiday makers", "Voluntary agreement", "Labour hire", "Other specified payments"})
        Me.IncomeStream.Location = New System.Drawing.Point(126, 545)
        Me.IncomeStream.Name = "IncomeStream"
        Me.IncomeStream.Size = New System.Drawing.Size(256, 22)
        Me.IncomeStream.TabIndex = 63
        Me.IncomeStream.Tag = "TextField"
        '
        'PayFreq
        '
        Me.PayFreq.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PayFreq.FormattingEnabled = True
        Me.PayFreq.Items.AddRange(New Object() {"Daily", "Weekly", "Fortnightly", "Monthly"})
        Me.PayFreq.Location = New System.Drawing.Point(126, 515)
        Me.PayFreq.Name = "PayFreq"
        Me.PayFreq.Size = New System.Drawing.Size(123, 22)
        Me.PayFreq.TabIndex = 62
        Me.PayFreq.Tag = "TextField"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(10, 489)
        Me.Label27.Margin = New System.Windows.Forms.Padding(5)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(92, 14)
        Me.Label27.TabIndex = 61
        Me.Label27.Text = "Wages account"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Wages
        '
        Me.Wages.Location = New System.Drawing.Point(126, 485)
        Me.Wages.Margin = New System.Windows.Forms.Padding(5)
        Me.Wages.MaxLength = 50
        Me.Wages.Name = "Wages"
        Me.Wages.Size = New System.Drawing.Size(218, 22)
        Me.Wages.TabIndex = 60
        Me.Wages.Tag = ""
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.LSLDALabel)
        Me.GroupBox5.Controls.Add(Me.LSLDaysB)
        Me.GroupBox5.Controls.Add(Me.LSLDPYLabel)
        Me.GroupBox5.Controls.Add(Me.LSLDPY)
        Me.GroupBox5.Location = New System.Drawing.Point(618, 389)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(195, 86)
        Me.GroupBox5.TabIndex = 13
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Long service leave"
        '
        'LSLDALabel
        '
        Me.LSLDALabel.AutoSize = True
        Me.LSLDALabel.Location = New System.Drawing.Point(79, 56)
        Me.LSLDALabel.Name = "LSLDALabel"
        Me.LSLDALabel.Size = New System.Drawing.Size(78, 14)
        Me.LSLDALabel.TabIndex = 109
        Me.LSLDALabel.Text = "days accrued"
        '
        'LSLDaysB
        '
        Me.LSLDaysB.Location = New System.Drawing.Point(10, 53)
        Me.LSLDaysB.Margin = New System.Windows.Forms.Padding(5)
        Me.LSLDaysB.MaxLength = 100
        Me.LSLDaysB.Name = "LSLDaysB"
        Me.LSLDaysB.Size = New System.Drawing.Size(61, 22)
        Me.LSLDaysB.TabIndex = 108
        Me.LSLDaysB.Tag = ""
        '
        'LSLDPYLabel
        '
        Me.LSLDPYLabel.AutoSize = True
        Me.LSLDPYLabel.Location = New System.Drawing.Point(79, 26)
        Me.LSLDPYLabel.Name = "LSLDPYLabel"
        Me.LSLDPYLabel.Size = New System.Drawing.Size(80, 14)
        Me.LSLDPYLabel.TabIndex = 107
        Me.LSLDPYLabel.Text = "days per year"
        '
        'LSLDPY
        '
        Me.LSLDPY.Location = New System.Drawing.Point(10, 23)
        Me.LSLDPY.Margin = New System.Windows.Forms.Padding(5)
        Me.LSLDPY.MaxLength = 100
        Me.LSLDPY.Name = "LSLDPY"
        Me.LSLDPY.Size = New System.Drawing.Size(61, 22)
        Me.LSLDPY.TabIndex = 106
        Me.LSLDPY.Tag = "SingleField"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.RDODALabel)
        Me.GroupBox4.Controls.Add(Me.RDODaysB)
        Me.GroupBox4.Controls.Add(Me.RDODPYLabel)
        Me.GroupBox4.Controls.Add(Me.RDODPY)
        Me.GroupBox4.Location = New System.Drawing.Point(413, 389)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(195, 86)
        Me.GroupBox4.TabIndex = 12
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Rostered days off"
        '
        'RDODALabel
        '
        Me.RDODALabel.AutoSize = True
        Me.RDODALabel.Location = New System.Drawing.Point(79, 56)
        Me.RDODALabel.Name = "RDODALabel"
        Me.RDODALabel.Size = New System.Drawing.Size(78, 14)
        Me.RDODALabel.TabIndex = 109
        Me.RDODALabel.Text = "days accrued"
        '
        'RDODaysB
        '
        Me.RDODaysB.Location = New System.Drawing.Point(10, 53)
        Me.RDODaysB.Margin = New System.Windows.Forms.Padding(5)
        Me.RDODaysB.MaxLength = 100
        Me.RDODaysB.Name = "RDODaysB"
        Me.RDODaysB.Size = New System.Drawing.Size(61, 22)
        Me.RDODaysB.TabIndex = 108
        Me.RDODaysB.Tag = ""
        '
        'RDODPYLabel
        '
        Me.RDODPYLabel.AutoSize = True
        Me.RDODPYLabel.Location = New System.Drawing.Point(79, 26)
        Me.RDODPYLabel.Name = "RDODPYLabel"
        Me.RDODPYLabel.Size = New System.Drawing.Size(80, 14)
        Me.RDODPYLabel.TabIndex = 107
        Me.RDODPYLabel.Text = "days per year"
        '
        'RDODPY
        '
        Me.RDODPY.Location = New System.Drawing.Point(10, 23)
        Me.RDODPY.Margin = New System.Windows.Forms.Padding(5)
        Me.RDODPY.MaxLength = 100
        Me.RDODPY.Name = "RDODPY"
        Me.RDODPY.Size = New System.Drawing.Size(61, 22)
        Me.RDODPY.TabIndex = 106
        Me.RDODPY.Tag = "SingleField"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.HolDALabel)
        Me.GroupBox3.Controls.Add(Me.HolDaysB)
        Me.GroupBox3.Controls.Add(Me.HolDPYLabel)
        Me.GroupBox3.Controls.Add(Me.HolDPY)
        Me.GroupBox3.Location = New System.Drawing.Point(208, 389)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(195, 86)
        Me.GroupBox3.TabIndex = 11
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Holiday pay"
        '
        'HolDALabel
        '
        Me.HolDALabel.AutoSize = True
        Me.HolDALabel.Location = New System.Drawing.Point(79, 56)
        Me.HolDALabel.Name = "HolDALabel"
        Me.HolDALabel.Size = New System.Drawing.Size(78, 14)
        Me.HolDALabel.TabIndex = 109
        Me.HolDALabel.Text = "days accrued"
        '
        'HolDaysB
        '
        Me.HolDaysB.Location = New System.Drawing.Point(10, 53)
        Me.HolDaysB.Margin = New System.Windows.Forms.Padding(5)
        Me.HolDaysB.MaxLength = 100
        Me.HolDaysB.Name = "HolDaysB"
        Me.HolDaysB.Size = New System.Drawing.Size(61, 22)
        Me.HolDaysB.TabIndex = 108
        Me.HolDaysB.Tag = ""
        '
        'HolDPYLabel
        '
        Me.HolDPYLabel.AutoSize = True
        Me.HolDPYLabel.Location = New System.Drawing.Point(79, 26)
        Me.HolDPYLabel.Name = "HolDPYLabel"
        Me.HolDPYLabel.Size = New System.Drawing.Size(80, 14)
        Me.HolDPYLabel.TabIndex = 107
        Me.HolDPYLabel.Text = "days per year"
        '
        'HolDPY
        '
        Me.HolDPY.Location = New System.Drawing.Point(10, 23)
        Me.HolDPY.Margin = New System.Windows.Forms.Padding(5)
        Me.HolDPY.MaxLength = 100
        Me.HolDPY.Name = "HolDPY"
        Me.HolDPY.Size = New System.Drawing.Size(61, 22)
        Me.HolDPY.TabIndex = 106
        Me.HolDPY.Tag = "SingleField"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.SickDALabel)
        Me.GroupBox2.Controls.Add(Me.SickDaysB)
        Me.GroupBox2.Controls.Add(Me.SickDPYLabel)
        Me.GroupBox2.Controls.Add(Me.SickDPY)
        Me.GroupBox2.Location = New System.Drawing.Point(3, 389)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(195, 86)
        Me.GroupBox2.TabIndex = 10
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Sick pay"
        '
        'SickDALabel
        '
        Me.SickDALabel.AutoSize = True
        Me.SickDALabel.Location = New System.Drawing.Point(79, 56)
        Me.SickDALabel.Name = "SickDALabel"
        Me.SickDALabel.Size = New System.Drawing.Size(78, 14)
        Me.SickDALabel.TabIndex = 105
        Me.SickDALabel.Text = "days accrued"
        '
        'SickDaysB
        '
        Me.SickDaysB.Location = New System.Drawing.Point(10, 53)
        Me.SickDaysB.Margin = New System.Windows.Forms.Padding(5)
        Me.SickDaysB.MaxLength = 100
        Me.SickDaysB.Name = "SickDaysB"
        Me.SickDaysB.Size = New System.Drawing.Size(61, 22)
        Me.SickDaysB.TabIndex = 104
        Me.SickDaysB.Tag = ""
        '
        'SickDPYLabel
        '
        Me.SickDPYLabel.AutoSize = True
        Me.SickDPYLabel.Location = New System.Drawing.Point(79, 26)
        Me.SickDPYLabel.Name = "SickDPYLabel"
        Me.SickDPYLabel.Size = New System.Drawing.Size(80, 14)
        Me.SickDPYLabel.TabIndex = 103
        Me.SickDPYLabel.Text = "days per year"
        '
        'SickDPY
        '
        Me.SickDPY.Location = New System.Drawing.Point(10, 23)
        Me.SickDPY.Margin = New System.Windows.Forms.Padding(5)
        Me.SickDPY.MaxLength = 100
        Me.SickDPY.Name = "SickDPY"
        Me.SickDPY.Size = New System.Drawing.Size(61, 22)
        Me.SickDPY.TabIndex = 96
        Me.SickDPY.Tag = "SingleField"
        '
        'DeductFrame
        '
        Me.DeductFrame.Controls.Add(Me.DeductGrid)
        Me.DeductFrame.Location = New System.Drawing.Point(3, 196)
        Me.DeductFrame.Name = "DeductFrame"
        Me.DeductFrame.Size = New System.Drawing.Size(811, 191)
        Me.DeductFrame.TabIndex = 9
        Me.DeductFrame.TabStop = False
        Me.DeductFrame.Text = "Deductions"
        '
        'DeductGrid
        '
        Me.DeductGrid.DefaultAutoGroupRow.Height = 19
        Me.DeductGrid.DefaultCol.AllowMoving = False
        Me.DeductGrid.DefaultRow.Height = 19
        Me.DeductGrid.DefaultRow.NormalCellHeight = 19
        Me.DeductGrid.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.DeductGrid.Header.Height = 18
        Me.DeductGrid.Location = New System.Drawing.Point(7, 21)
        Me.DeductGrid.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.DeductGrid.Name = "DeductGrid"
        Me.DeductGrid.RowMode = True
        Me.DeductGrid.SingleClickEdit = True
        Me.DeductGrid.Size = New System.Drawing.Size(794, 157)
        Me.DeductGrid.TabIndex = 7
        '
        'TotalFrame
        '
        Me.TotalFrame.Controls.Add(Me.CalcTaxBut)
        Me.TotalFrame.Controls.Add(Me.Label26)
        Me.TotalFrame.Controls.Add(Me.Label25)
        Me.TotalFrame.Controls.Add(Me.Label24)
        Me.TotalFrame.Controls.Add(Me.Label23)
        Me.TotalFrame.Controls.Add(Me.Label22)
        Me.TotalFrame.Controls.Add(Me.Label21)
        Me.TotalFrame.Controls.Add(Me.Label20)
        Me.TotalFrame.Controls.Add(Me.ESuper)
        Me.TotalFrame.Controls.Add(Me.SuperPercent)
        Me.TotalFrame.Controls.Add(Me.ENet)
        Me.TotalFrame.Controls.Add(Me.EOther)
        Me.TotalFrame.Controls.Add(Me.ETax)
        Me.TotalFrame.Controls.Add(Me.EGross)
        Me.TotalFrame.Location = New System.Drawing.Point(651, 3)
        Me.TotalFrame.Name = "TotalFrame"
        Me.TotalFrame.Size = New System.Drawing.Size(163, 191)
        Me.TotalFrame.TabIndex = 8
        Me.TotalFrame.TabStop = False
        Me.TotalFrame.Text = "Totals"
        '
        'CalcTaxBut
        '
        Me.CalcTaxBut.Image = CType(resources.GetObject("CalcTaxBut.Image"), System.Drawing.Image)
        Me.CalcTaxBut.Location = New System.Drawing.Point(135, 47)
        Me.CalcTaxBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CalcTaxBut.Name = "CalcTaxBut"
        Me.CalcTaxBut.Size = New System.Drawing.Size(22, 24)
        Me.CalcTaxBut.TabIndex = 31
        Me.CalcTaxBut.TabStop = False
        Me.CalcTaxBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CalcTaxBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CalcTaxBut.UseMnemonic = False
        Me.CalcTaxBut.UseVisualStyleBackColor = True
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(118, 132)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(19, 14)
        Me.Label26.TabIndex = 103
        Me.Label26.Text = "%"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(11, 159)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(39, 14)
        Me.Label25.TabIndex = 102
        Me.Label25.Text = "Super"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(11, 132)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(54, 14)
        Me.Label24.TabIndex = 101
        Me.Label24.Text = "Super @"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(11, 105)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(27, 14)
        Me.Label23.TabIndex = 100
        Me.Label23.Text = "Net"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(11, 78)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(39, 14)
        Me.Label22.TabIndex = 99
        Me.Label22.Text = "Other"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(11, 51)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(27, 14)
        Me.Label21.TabIndex = 98
        Me.Label21.Text = "Tax"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(11, 24)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(36, 14)
        Me.Label20.TabIndex = 97
        Me.Label20.Text = "Gross"
        '
        'ESuper
        '
        Me.ESuper.Location = New System.Drawing.Point(53, 156)
        Me.ESuper.Margin = New System.Windows.Forms.Padding(5)
        Me.ESuper.MaxLength = 100
        Me.ESuper.Name = "ESuper"
        Me.ESuper.ReadOnly = True
        Me.ESuper.Size = New System.Drawing.Size(82, 22)
        Me.ESuper.TabIndex = 96
        Me.ESuper.Tag = "MoneyField"
        Me.ESuper.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'SuperPercent
        '
        Me.SuperPercent.Location = New System.Drawing.Point(70, 129)
        Me.SuperPercent.Margin = New System.Windows.Forms.Padding(5)
        Me.SuperPercent.MaxLength = 100
        Me.SuperPercent.Name = "SuperPercent"
        Me.SuperPercent.Size = New System.Drawing.Size(47, 22)
        Me.SuperPercent.TabIndex = 95
        Me.SuperPercent.Tag = "SingleField"
        '
        'ENet
        '
        Me.ENet.Location = New System.Drawing.Point(53, 102)
        Me.ENet.Margin = New System.Windows.Forms.Padding(5)
        Me.ENet.MaxLength = 100
        Me.ENet.Name = "ENet"
        Me.ENet.ReadOnly = True
        Me.ENet.Size = New System.Drawing.Size(82, 22)
        Me.ENet.TabIndex = 94
        Me.ENet.Tag = "MoneyField"
        Me.ENet.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'EOther
        '
        Me.EOther.Location = New System.Drawing.Point(53, 75)
        Me.EOther.Margin = New System.Windows.Forms.Padding(5)
        Me.EOther.MaxLength = 100
        Me.EOther.Name = "EOther"
        Me.EOther.ReadOnly = True
        Me.EOther.Size = New System.Drawing.Size(82, 22)
        Me.EOther.TabIndex = 93
        Me.EOther.Tag = "MoneyField"
        Me.EOther.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ETax
        '
        Me.ETax.Location = New System.Drawing.Point(53, 48)
        Me.ETax.Margin = New System.Windows.Forms.Padding(5)
        Me.ETax.MaxLength = 100
        Me.ETax.Name = "ETax"
        Me.ETax.ReadOnly = True
        Me.ETax.Size = New System.Drawing.Size(82, 22)
        Me.ETax.TabIndex = 92
        Me.ETax.Tag = "MoneyField"
        Me.ETax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'EGross
        '
        Me.EGross.Location = New System.Drawing.Point(53, 21)
        Me.EGross.Margin = New System.Windows.Forms.Padding(5)
        Me.EGross.MaxLength = 100
        Me.EGross.Name = "EGross"
        Me.EGross.ReadOnly = True
        Me.EGross.Size = New System.Drawing.Size(82, 22)
        Me.EGross.TabIndex = 91
        Me.EGross.Tag = "MoneyField"
        Me.EGross.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PaymentFrame
        '
        Me.PaymentFrame.Controls.Add(Me.PayGrid)
        Me.PaymentFrame.Location = New System.Drawing.Point(3, 3)
        Me.PaymentFrame.Name = "PaymentFrame"
        Me.PaymentFrame.Size = New System.Drawing.Size(642, 191)
        Me.PaymentFrame.TabIndex = 7
        Me.PaymentFrame.TabStop = False
        Me.PaymentFrame.Text = "Payments"
        '
        'PayGrid
        '
        Me.PayGrid.DefaultAutoGroupRow.Height = 19
        Me.PayGrid.DefaultCol.AllowMoving = False
        Me.PayGrid.DefaultRow.Height = 19
        Me.PayGrid.DefaultRow.NormalCellHeight = 19
        Me.PayGrid.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.PayGrid.Header.Height = 18
        Me.PayGrid.Location = New System.Drawing.Point(7, 21)
        Me.PayGrid.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PayGrid.Name = "PayGrid"
        Me.PayGrid.RowMode = True
        Me.PayGrid.SingleClickEdit = True
        Me.PayGrid.Size = New System.Drawing.Size(624, 157)
        Me.PayGrid.TabIndex = 7
        '
        'BankingTab
        '
        Me.BankingTab.Controls.Add(Me.GroupBox8)
        Me.BankingTab.Controls.Add(Me.GroupBox7)
        Me.BankingTab.Controls.Add(Me.GroupBox6)
        Me.BankingTab.Controls.Add(Me.GroupBox16)
        Me.BankingTab.Location = New System.Drawing.Point(4, 23)
        Me.BankingTab.Name = "BankingTab"
        Me.BankingTab.Size = New System.Drawing.Size(817, 587)
        Me.BankingTab.TabIndex = 3
        Me.BankingTab.Text = "Banking & Super         "
        Me.BankingTab.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.SalarySacrifice)
        Me.GroupBox8.Controls.Add(Me.EmployeeFundID)
        Me.GroupBox8.Controls.Add(Me.EmployeeFundCombo)
        Me.GroupBox8.Controls.Add(Me.Label37)
        Me.GroupBox8.Location = New System.Drawing.Point(420, 400)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(376, 99)
        Me.GroupBox8.TabIndex = 14
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Employee super"
        '
        'SalarySacrifice
        '
        Me.SalarySacrifice.AutoSize = True
        Me.SalarySacrifice.Location = New System.Drawing.Point(74, 56)
        Me.SalarySacrifice.Name = "SalarySacrifice"
        Me.SalarySacrifice.Size = New System.Drawing.Size(103, 18)
        Me.SalarySacrifice.TabIndex = 74
        Me.SalarySacrifice.Tag = "CheckField"
        Me.SalarySacrifice.Text = "Salary sacrifice"
        Me.SalarySacrifice.UseVisualStyleBackColor = True
        '
        'EmployeeFundID
        '
        Me.EmployeeFundID.Location = New System.Drawing.Point(248, 28)
        Me.EmployeeFundID.Margin = New System.Windows.Forms.Padding(5)
        Me.EmployeeFundID.MaxLength = 100
        Me.EmployeeFundID.Name = "EmployeeFundID"
        Me.EmployeeFundID.Size = New System.Drawing.Size(65, 22)
        Me.EmployeeFundID.TabIndex = 73
        Me.EmployeeFundID.Tag = "NumberField"
        Me.EmployeeFundID.Visible = False
        '
        'EmployeeFundCombo
        '
        Me.EmployeeFundCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.EmployeeFundCombo.FormattingEnabled = True
        Me.EmployeeFundCombo.Location = New System.Drawing.Point(74, 25)
        Me.EmployeeFundCombo.Name = "EmployeeFundCombo"
        Me.EmployeeFundCombo.Size = New System.Drawing.Size(286, 22)
        Me.EmployeeFundCombo.TabIndex = 72
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(14, 28)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(34, 14)
        Me.Label37.TabIndex = 71
        Me.Label37.Text = "Fund"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.EmployerFundID)
        Me.GroupBox7.Controls.Add(Me.SuperAccountID)
        Me.GroupBox7.Controls.Add(Me.SuperAccBut)
        Me.GroupBox7.Controls.Add(Me.SuperAcc)
        Me.GroupBox7.Controls.Add(Me.EmployerFundCombo)
        Me.GroupBox7.Controls.Add(Me.Label36)
        Me.GroupBox7.Controls.Add(Me.Label33)
        Me.GroupBox7.Location = New System.Drawing.Point(18, 400)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(376, 99)
        Me.GroupBox7.TabIndex = 13
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Employer super"
        '
        'EmployerFundID
        '
        Me.EmployerFundID.Location = New System.Drawing.Point(248, 28)
        Me.EmployerFundID.Margin = New System.Windows.Forms.Padding(5)
        Me.EmployerFundID.MaxLength = 100
        Me.EmployerFundID.Name = "EmployerFundID"
        Me.EmployerFundID.Size = New System.Drawing.Size(65, 22)
        Me.EmployerFundID.TabIndex = 70
        Me.EmployerFundID.Tag = "NumberField"
        Me.EmployerFundID.Visible = False
        '
        'SuperAccountID
        '
        Me.SuperAccountID.Location = New System.Drawing.Point(248, 60)
        Me.SuperAccountID.Margin = New System.Windows.Forms.Padding(5)
        Me.SuperAccountID.MaxLength = 100
        Me.SuperAccountID.Name = "SuperAccountID"
        Me.SuperAccountID.Size = New System.Drawing.Size(65, 22)
        Me.SuperAccountID.TabIndex = 69
        Me.SuperAccountID.Tag = "NumberField"
        Me.SuperAccountID.Visible = False
        '
        'SuperAccBut
        '
        Me.SuperAccBut.Location = New System.Drawing.Point(322, 55)
        Me.SuperAccBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SuperAccBut.Name = "SuperAccBut"
        Me.SuperAccBut.Size = New System.Drawing.Size(38, 24)
        Me.SuperAccBut.TabIndex = 68
        Me.SuperAccBut.Text = "..."
        Me.SuperAccBut.UseVisualStyleBackColor = True
        '
        'SuperAcc
        '
        Me.SuperAcc.Location = New System.Drawing.Point(74, 56)
        Me.SuperAcc.Margin = New System.Windows.Forms.Padding(5)
        Me.SuperAcc.MaxLength = 50
        Me.SuperAcc.Name = "SuperAcc"
        Me.SuperAcc.ReadOnly = True
        Me.SuperAcc.Size = New System.Drawing.Size(248, 22)
        Me.SuperAcc.TabIndex = 67
        Me.SuperAcc.Tag = ""
        '
        'EmployerFundCombo
        '
        Me.EmployerFundCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.EmployerFundCombo.FormattingEnabled = True
        Me.EmployerFundCombo.Location = New System.Drawing.Point(74, 25)
        Me.EmployerFundCombo.Name = "EmployerFundCombo"
        Me.EmployerFundCombo.Size = New System.Drawing.Size(286, 22)
        Me.EmployerFundCombo.TabIndex = 2
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(14, 60)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(53, 14)
        Me.Label36.TabIndex = 1
        Me.Label36.Text = "Account"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(14, 28)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(34, 14)
        Me.Label33.TabIndex = 0
        Me.Label33.Text = "Fund"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.RemoveFundBut)
        Me.GroupBox6.Controls.Add(Me.EditFundBut)
        Me.GroupBox6.Controls.Add(Me.AddFundBut)
        Me.GroupBox6.Controls.Add(Me.FundGrid)
        Me.GroupBox6.Location = New System.Drawing.Point(18, 166)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(778, 224)
        Me.GroupBox6.TabIndex = 12
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Super funds"
        '
        'RemoveFundBut
        '
        Me.RemoveFundBut.Image = CType(resources.GetObject("RemoveFundBut.Image"), System.Drawing.Image)
        Me.RemoveFundBut.Location = New System.Drawing.Point(671, 184)
        Me.RemoveFundBut.Name = "RemoveFundBut"
        Me.RemoveFundBut.Size = New System.Drawing.Size(100, 30)
        Me.RemoveFundBut.TabIndex = 10
        Me.RemoveFundBut.Text = "Remove"
        Me.RemoveFundBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RemoveFundBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.RemoveFundBut.UseVisualStyleBackColor = True
        '
        'EditFundBut
        '
        Me.EditFundBut.Image = CType(resources.GetObject("EditFundBut.Image"), System.Drawing.Image)
        Me.EditFundBut.Location = New System.Drawing.Point(339, 184)
        Me.EditFundBut.Name = "EditFundBut"
        Me.EditFundBut.Size = New System.Drawing.Size(100, 30)
        Me.EditFundBut.TabIndex = 9
        Me.EditFundBut.Text = "Edit"
        Me.EditFundBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.EditFundBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.EditFundBut.UseVisualStyleBackColor = True
        '
        'AddFundBut
        '
        Me.AddFundBut.Image = CType(resources.GetObject("AddFundBut.Image"), System.Drawing.Image)
        Me.AddFundBut.Location = New System.Drawing.Point(7, 184)
        Me.AddFundBut.Name = "AddFundBut"
        Me.AddFundBut.Size = New System.Drawing.Size(100, 30)
        Me.AddFundBut.TabIndex = 8
        Me.AddFundBut.Text = "Add"
        Me.AddFundBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.AddFundBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.AddFundBut.UseVisualStyleBackColor = True
        '
        'FundGrid
        '
        Me.FundGrid.DefaultAutoGroupRow.Height = 19
        Me.FundGrid.DefaultCol.AllowMoving = False
        Me.FundGrid.DefaultRow.Height = 19
        Me.FundGrid.DefaultRow.NormalCellHeight = 19
        Me.FundGrid.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.FundGrid.Header.Height = 18
        Me.FundGrid.Location = New System.Drawing.Point(7, 21)
        Me.FundGrid.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.FundGrid.Name = "FundGrid"
        Me.FundGrid.ReadOnly = True
        Me.FundGrid.RowMode = True
        Me.FundGrid.Size = New System.Drawing.Size(764, 157)
        Me.FundGrid.TabIndex = 7
        '
        'GroupBox16
        '
        Me.GroupBox16.Controls.Add(Me.Label35)
        Me.GroupBox16.Controls.Add(Me.Label34)
        Me.GroupBox16.Controls.Add(Me.AccountNumber)
        Me.GroupBox16.Controls.Add(Me.Branch)
        Me.GroupBox16.Controls.Add(Me.Bank)
        Me.GroupBox16.Controls.Add(Me.Label38)
        Me.GroupBox16.Controls.Add(Me.Label39)
        Me.GroupBox16.Controls.Add(Me.AccountName)
        Me.GroupBox16.Location = New System.Drawing.Point(18, 16)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Padding = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.GroupBox16.Size = New System.Drawing.Size(376, 144)
        Me.GroupBox16.TabIndex = 11
        Me.GroupBox16.TabStop = False
        Me.GroupBox16.Text = "Banking"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(12, 108)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(99, 14)
        Me.Label35.TabIndex = 48
        Me.Label35.Text = "Account number"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(12, 80)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(74, 14)
        Me.Label34.TabIndex = 47
        Me.Label34.Text = "BSB number"
        '
        'AccountNumber
        '
        Me.AccountNumber.Location = New System.Drawing.Point(116, 105)
        Me.AccountNumber.MaxLength = 20
        Me.AccountNumber.Name = "AccountNumber"
        Me.AccountNumber.Size = New System.Drawing.Size(244, 22)
        Me.AccountNumber.TabIndex = 43
        Me.AccountNumber.Tag = "TextField"
        '
        'Branch
        '
        Me.Branch.Location = New System.Drawing.Point(116, 77)
        Me.Branch.MaxLength = 20
        Me.Branch.Name = "Branch"
        Me.Branch.Size = New System.Drawing.Size(244, 22)
        Me.Branch.TabIndex = 42
        Me.Branch.Tag = "TextField"
        '
        'Bank
        '
        Me.Bank.Location = New System.Drawing.Point(116, 49)
        Me.Bank.MaxLength = 20
        Me.Bank.Name = "Bank"
        Me.Bank.Size = New System.Drawing.Size(244, 22)
        Me.Bank.TabIndex = 37
        Me.Bank.Tag = "TextField"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(12, 52)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(33, 14)
        Me.Label38.TabIndex = 33
        Me.Label38.Text = "Bank"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(12, 24)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(87, 14)
        Me.Label39.TabIndex = 32
        Me.Label39.Text = "Account name"
        '
        'AccountName
        '
        Me.AccountName.Location = New System.Drawing.Point(116, 21)
        Me.AccountName.MaxLength = 20
        Me.AccountName.Name = "AccountName"
        Me.AccountName.Size = New System.Drawing.Size(244, 22)
        Me.AccountName.TabIndex = 29
        Me.AccountName.Tag = "TextField"
        '
        'CommentsTab
        '
        Me.CommentsTab.Controls.Add(Me.HaveComments)
        Me.CommentsTab.Controls.Add(Me.Notes)
        Me.CommentsTab.Location = New System.Drawing.Point(4, 23)
        Me.CommentsTab.Name = "CommentsTab"
        Me.CommentsTab.Size = New System.Drawing.Size(817, 587)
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
        'Notes
        '
        Me.Notes.Location = New System.Drawing.Point(19, 18)
        Me.Notes.Multiline = True
        Me.Notes.Name = "Notes"
        Me.Notes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Notes.Size = New System.Drawing.Size(758, 345)
        Me.Notes.TabIndex = 0
        Me.Notes.Tag = "TextField"
        '
        'TTC
        '
        Me.TTC.Location = New System.Drawing.Point(662, 667)
        Me.TTC.Margin = New System.Windows.Forms.Padding(5)
        Me.TTC.MaxLength = 100
        Me.TTC.Name = "TTC"
        Me.TTC.Size = New System.Drawing.Size(65, 22)
        Me.TTC.TabIndex = 30
        Me.TTC.Tag = "TextField"
        Me.TTC.Visible = False
        '
        'EmployeeDetailsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(851, 744)
        Me.Controls.Add(Me.TTC)
        Me.Controls.Add(Me.EmployeeTab)
        Me.Controls.Add(Me.MiddleInitial)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.EFirstName)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.EmployeeID)
        Me.Controls.Add(Me.ELastName)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.CancelBut)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "EmployeeDetailsForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Employee"
        Me.EmployeeTab.ResumeLayout(False)
        Me.DetailsTab.ResumeLayout(False)
        Me.DetailsTab.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.AvailBox.ResumeLayout(False)
        Me.AddressBox.ResumeLayout(False)
        Me.AddressBox.PerformLayout()
        Me.PayrollTab.ResumeLayout(False)
        Me.PayrollTab.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.DeductFrame.ResumeLayout(False)
        CType(Me.DeductGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TotalFrame.ResumeLayout(False)
        Me.TotalFrame.PerformLayout()
        Me.PaymentFrame.ResumeLayout(False)
        CType(Me.PayGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BankingTab.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        CType(Me.FundGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox16.PerformLayout()
        Me.CommentsTab.ResumeLayout(False)
        Me.CommentsTab.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
