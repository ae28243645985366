Partial Class PayrollForm
    Inherits MyBaseFormClass

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PayrollForm))
        Me.TickPic = New System.Windows.Forms.PictureBox()
        Me.SentDate = New System.Windows.Forms.Label()
        Me.DFrame = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Comments = New System.Windows.Forms.TextBox()
        Me.ChangeDateBut = New System.Windows.Forms.Button()
        Me.DateLabel = New System.Windows.Forms.Label()
        Me.PaymentDate = New System.Windows.Forms.TextBox()
        Me.SupplierLabel = New System.Windows.Forms.Label()
        Me.ChooseEmployeeBut = New System.Windows.Forms.Button()
        Me.EmployeeName = New System.Windows.Forms.TextBox()
        Me.STPStatus = New System.Windows.Forms.TextBox()
        Me.Email = New System.Windows.Forms.Label()
        Me.ELastName = New System.Windows.Forms.Label()
        Me.EFirstName = New System.Windows.Forms.Label()
        Me.PaymentID = New System.Windows.Forms.TextBox()
        Me.EmployeeID = New System.Windows.Forms.TextBox()
        Me.MediaTypeID = New System.Windows.Forms.TextBox()
        Me.DepositID = New System.Windows.Forms.TextBox()
        Me.AccountID = New System.Windows.Forms.TextBox()
        Me.EmailBut = New System.Windows.Forms.Button()
        Me.PrintBut = New System.Windows.Forms.Button()
        Me.OKBut = New System.Windows.Forms.Button()
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.DH = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Record = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ChooseAccountBut = New System.Windows.Forms.Button()
        Me.FullAccount = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Media = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.DeductFrame = New System.Windows.Forms.GroupBox()
        Me.DeductGrid = New TenTec.Windows.iGridLib.iGrid()
        Me.IGrid1DefaultCellStyle = New TenTec.Windows.iGridLib.iGCellStyle()
        Me.IGrid1DefaultColHdrStyle = New TenTec.Windows.iGridLib.iGColHdrStyle()
        Me.TotalFrame = New System.Windows.Forms.GroupBox()
        Me.CalcTaxBut = New System.Windows.Forms.Button()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Super = New System.Windows.Forms.TextBox()
        Me.PSP = New System.Windows.Forms.TextBox()
        Me.PaymentAmount = New System.Windows.Forms.TextBox()
        Me.Other = New System.Windows.Forms.TextBox()
        Me.Tax = New System.Windows.Forms.TextBox()
        Me.Gross = New System.Windows.Forms.TextBox()
        Me.PaymentFrame = New System.Windows.Forms.GroupBox()
        Me.PayGrid = New TenTec.Windows.iGridLib.iGrid()
        Me.STPFrame = New System.Windows.Forms.GroupBox()
        Me.STPStatusPic = New System.Windows.Forms.PictureBox()
        Me.IsFinal = New System.Windows.Forms.CheckBox()
        Me.STPTestLabel = New System.Windows.Forms.Label()
        Me.STPStatusLabel = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CheckBut = New System.Windows.Forms.Button()
        Me.SendBut = New System.Windows.Forms.Button()
        Me.SuperFrame = New System.Windows.Forms.GroupBox()
        Me.EmployeeFundID = New System.Windows.Forms.TextBox()
        Me.EmployeeFundCombo = New System.Windows.Forms.ComboBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.EmployerFundID = New System.Windows.Forms.TextBox()
        Me.EmployerFundCombo = New System.Windows.Forms.ComboBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.DateFrame = New System.Windows.Forms.GroupBox()
        Me.InsertBut = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.InsertCombo = New System.Windows.Forms.ComboBox()
        Me.ChangeEndDateBut = New System.Windows.Forms.Button()
        Me.ChangeStartDateBut = New System.Windows.Forms.Button()
        Me.PToDate = New System.Windows.Forms.TextBox()
        Me.PFromDate = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PayFreq = New System.Windows.Forms.ComboBox()
        Me.EHourlyRate = New System.Windows.Forms.Label()
        Me.SalarySacrifice = New System.Windows.Forms.CheckBox()
        Me.UpdateFrame2 = New System.Windows.Forms.GroupBox()
        Me.JobMakerBut = New System.Windows.Forms.Button()
        Me.JMCombo = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.ExtraCodes = New System.Windows.Forms.TextBox()
        Me.IsUpdate = New System.Windows.Forms.TextBox()
        Me.UpdateFrame = New System.Windows.Forms.GroupBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.FinYearCombo = New System.Windows.Forms.ComboBox()
        Me.AccruedFrame = New System.Windows.Forms.GroupBox()
        Me.ExcludeDays = New System.Windows.Forms.CheckBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.LDTP = New System.Windows.Forms.Label()
        Me.LDCu = New System.Windows.Forms.Label()
        Me.LDPy = New System.Windows.Forms.Label()
        Me.RDTP = New System.Windows.Forms.Label()
        Me.RDCu = New System.Windows.Forms.Label()
        Me.RDPy = New System.Windows.Forms.Label()
        Me.HDTP = New System.Windows.Forms.Label()
        Me.HDCu = New System.Windows.Forms.Label()
        Me.HDPy = New System.Windows.Forms.Label()
        Me.SDTP = New System.Windows.Forms.Label()
        Me.SDCu = New System.Windows.Forms.Label()
        Me.SDPy = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.SickAcc = New System.Windows.Forms.TextBox()
        Me.RDOAcc = New System.Windows.Forms.TextBox()
        Me.HolAcc = New System.Windows.Forms.TextBox()
        Me.LSLAcc = New System.Windows.Forms.TextBox()
        Me.LSLPaid = New System.Windows.Forms.TextBox()
        Me.HolPaid = New System.Windows.Forms.TextBox()
        Me.RDOPaid = New System.Windows.Forms.TextBox()
        Me.SickPaid = New System.Windows.Forms.TextBox()
        Me.PLDPY = New System.Windows.Forms.TextBox()
        Me.PHDPY = New System.Windows.Forms.TextBox()
        Me.PRDPY = New System.Windows.Forms.TextBox()
        Me.PSDPY = New System.Windows.Forms.TextBox()
        Me.LSLDays = New System.Windows.Forms.TextBox()
        Me.HolDays = New System.Windows.Forms.TextBox()
        Me.RDODays = New System.Windows.Forms.TextBox()
        Me.SickDays = New System.Windows.Forms.TextBox()
        Me.LSLDPY = New System.Windows.Forms.TextBox()
        Me.HolDPY = New System.Windows.Forms.TextBox()
        Me.RDODPY = New System.Windows.Forms.TextBox()
        Me.SickDPY = New System.Windows.Forms.TextBox()
        Me.SuperPercent = New System.Windows.Forms.TextBox()
        Me.CustSick = New System.Windows.Forms.CheckBox()
        Me.CustHol = New System.Windows.Forms.CheckBox()
        Me.CustRDO = New System.Windows.Forms.CheckBox()
        Me.CustLSL = New System.Windows.Forms.CheckBox()
        Me.IGrid1RowTextColCellStyle = New TenTec.Windows.iGridLib.iGCellStyle()
        CType(Me.TickPic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DFrame.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.DeductFrame.SuspendLayout()
        CType(Me.DeductGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TotalFrame.SuspendLayout()
        Me.PaymentFrame.SuspendLayout()
        CType(Me.PayGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.STPFrame.SuspendLayout()
        CType(Me.STPStatusPic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuperFrame.SuspendLayout()
        Me.DateFrame.SuspendLayout()
        Me.UpdateFrame2.SuspendLayout()
        Me.UpdateFrame.SuspendLayout()
        Me.AccruedFrame.SuspendLayout()
        Me.SuspendLayout()
        '
        'TickPic
        '
        Me.TickPic.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.TickPic.Image = CType(resources.GetObject("TickPic.Image"), System.Drawing.Image)
        Me.TickPic.Location = New System.Drawing.Point(535, 706)
        Me.TickPic.Name = "TickPic"
        Me.TickPic.Size = New System.Drawing.Size(16, 16)
        Me.TickPic.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.TickPic.TabIndex = 27
        Me.TickPic.TabStop = False
        '
        'SentDate
        '
        Me.SentDate.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.SentDate.AutoSize = True
        Me.SentDate.Location = New System.Drawing.Point(553, 706)
        Me.SentDate.Name = "SentDate"
        Me.SentDate.Size = New System.Drawing.Size(59, 14)
        Me.SentDate.TabIndex = 26
        Me.SentDate.Tag = "DateField"
        Me.SentDate.Text = "SentDate"
        '
        'DFrame
        '
        Me.DFrame.Controls.Add(Me.Label1)
        Me.DFrame.Controls.Add(Me.Comments)
        Me.DFrame.Controls.Add(Me.ChangeDateBut)
        Me.DFrame.Controls.Add(Me.DateLabel)
        Me.DFrame.Controls.Add(Me.PaymentDate)
        Me.DFrame.Controls.Add(Me.SupplierLabel)
        Me.DFrame.Controls.Add(Me.ChooseEmployeeBut)
        Me.DFrame.Controls.Add(Me.EmployeeName)
        Me.DFrame.Location = New System.Drawing.Point(13, 7)
        Me.DFrame.Name = "DFrame"
        Me.DFrame.Size = New System.Drawing.Size(438, 110)
        Me.DFrame.TabIndex = 25
        Me.DFrame.TabStop = False
        Me.DFrame.Text = "Details"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(10, 52)
        Me.Label1.Margin = New System.Windows.Forms.Padding(5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(66, 14)
        Me.Label1.TabIndex = 104
        Me.Label1.Text = "Comments"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Comments
        '
        Me.Comments.Location = New System.Drawing.Point(80, 48)
        Me.Comments.MaxLength = 1000
        Me.Comments.Multiline = True
        Me.Comments.Name = "Comments"
        Me.Comments.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Comments.Size = New System.Drawing.Size(344, 52)
        Me.Comments.TabIndex = 98
        Me.Comments.Tag = "TextField"
        '
        'ChangeDateBut
        '
        Me.ChangeDateBut.Location = New System.Drawing.Point(408, 19)
        Me.ChangeDateBut.Name = "ChangeDateBut"
        Me.ChangeDateBut.Size = New System.Drawing.Size(16, 24)
        Me.ChangeDateBut.TabIndex = 95
        Me.ChangeDateBut.UseVisualStyleBackColor = True
        '
        'DateLabel
        '
        Me.DateLabel.Location = New System.Drawing.Point(272, 23)
        Me.DateLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.DateLabel.Name = "DateLabel"
        Me.DateLabel.Size = New System.Drawing.Size(48, 14)
        Me.DateLabel.TabIndex = 94
        Me.DateLabel.Text = "Date"
        Me.DateLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PaymentDate
        '
        Me.PaymentDate.Location = New System.Drawing.Point(336, 20)
        Me.PaymentDate.Margin = New System.Windows.Forms.Padding(5)
        Me.PaymentDate.MaxLength = 100
        Me.PaymentDate.Name = "PaymentDate"
        Me.PaymentDate.Size = New System.Drawing.Size(72, 22)
        Me.PaymentDate.TabIndex = 93
        Me.PaymentDate.Tag = "DateField"
        '
        'SupplierLabel
        '
        Me.SupplierLabel.AutoSize = True
        Me.SupplierLabel.Location = New System.Drawing.Point(10, 22)
        Me.SupplierLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.SupplierLabel.Name = "SupplierLabel"
        Me.SupplierLabel.Size = New System.Drawing.Size(60, 14)
        Me.SupplierLabel.TabIndex = 24
        Me.SupplierLabel.Text = "Employee"
        Me.SupplierLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ChooseEmployeeBut
        '
        Me.ChooseEmployeeBut.Location = New System.Drawing.Point(232, 18)
        Me.ChooseEmployeeBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ChooseEmployeeBut.Name = "ChooseEmployeeBut"
        Me.ChooseEmployeeBut.Size = New System.Drawing.Size(38, 24)
        Me.ChooseEmployeeBut.TabIndex = 23
        Me.ChooseEmployeeBut.Text = "..."
        Me.ChooseEmployeeBut.UseVisualStyleBackColor = True
        '
        'EmployeeName
        '
        Me.EmployeeName.Location = New System.Drawing.Point(80, 19)
        Me.EmployeeName.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.EmployeeName.MaxLength = 50
        Me.EmployeeName.Name = "EmployeeName"
        Me.EmployeeName.ReadOnly = True
        Me.EmployeeName.Size = New System.Drawing.Size(152, 22)
        Me.EmployeeName.TabIndex = 22
        Me.EmployeeName.Tag = ""
        '
        'STPStatus
        '
        Me.STPStatus.Location = New System.Drawing.Point(464, -12)
        Me.STPStatus.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.STPStatus.MaxLength = 100
        Me.STPStatus.Name = "STPStatus"
        Me.STPStatus.Size = New System.Drawing.Size(62, 22)
        Me.STPStatus.TabIndex = 108
        Me.STPStatus.Tag = "NumberField"
        Me.STPStatus.Visible = False
        '
        'Email
        '
        Me.Email.AutoSize = True
        Me.Email.Location = New System.Drawing.Point(123, 797)
        Me.Email.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Email.Name = "Email"
        Me.Email.Size = New System.Drawing.Size(34, 14)
        Me.Email.TabIndex = 107
        Me.Email.Tag = "Employee_TextField"
        Me.Email.Text = "Email"
        Me.Email.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Email.Visible = False
        '
        'ELastName
        '
        Me.ELastName.AutoSize = True
        Me.ELastName.Location = New System.Drawing.Point(123, 783)
        Me.ELastName.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.ELastName.Name = "ELastName"
        Me.ELastName.Size = New System.Drawing.Size(67, 14)
        Me.ELastName.TabIndex = 106
        Me.ELastName.Tag = "Employee_TextField"
        Me.ELastName.Text = "ELastName"
        Me.ELastName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ELastName.Visible = False
        '
        'EFirstName
        '
        Me.EFirstName.AutoSize = True
        Me.EFirstName.Location = New System.Drawing.Point(123, 769)
        Me.EFirstName.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.EFirstName.Name = "EFirstName"
        Me.EFirstName.Size = New System.Drawing.Size(67, 14)
        Me.EFirstName.TabIndex = 105
        Me.EFirstName.Tag = "Employee_TextField"
        Me.EFirstName.Text = "EFirstName"
        Me.EFirstName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.EFirstName.Visible = False
        '
        'PaymentID
        '
        Me.PaymentID.Location = New System.Drawing.Point(114, -12)
        Me.PaymentID.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PaymentID.MaxLength = 100
        Me.PaymentID.Name = "PaymentID"
        Me.PaymentID.Size = New System.Drawing.Size(62, 22)
        Me.PaymentID.TabIndex = 25
        Me.PaymentID.Tag = "AutoField"
        Me.PaymentID.Visible = False
        '
        'EmployeeID
        '
        Me.EmployeeID.Location = New System.Drawing.Point(184, -12)
        Me.EmployeeID.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.EmployeeID.MaxLength = 100
        Me.EmployeeID.Name = "EmployeeID"
        Me.EmployeeID.Size = New System.Drawing.Size(62, 22)
        Me.EmployeeID.TabIndex = 26
        Me.EmployeeID.Tag = "NumberField"
        Me.EmployeeID.Visible = False
        '
        'MediaTypeID
        '
        Me.MediaTypeID.Location = New System.Drawing.Point(254, -12)
        Me.MediaTypeID.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MediaTypeID.MaxLength = 100
        Me.MediaTypeID.Name = "MediaTypeID"
        Me.MediaTypeID.Size = New System.Drawing.Size(62, 22)
        Me.MediaTypeID.TabIndex = 27
        Me.MediaTypeID.Tag = "NumberField"
        Me.MediaTypeID.Visible = False
        '
        'DepositID
        '
        Me.DepositID.Location = New System.Drawing.Point(394, -12)
        Me.DepositID.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.DepositID.MaxLength = 100
        Me.DepositID.Name = "DepositID"
        Me.DepositID.Size = New System.Drawing.Size(62, 22)
        Me.DepositID.TabIndex = 29
        Me.DepositID.Tag = "NumberField"
        Me.DepositID.Visible = False
        '
        'AccountID
        '
        Me.AccountID.Location = New System.Drawing.Point(324, -12)
        Me.AccountID.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.AccountID.MaxLength = 100
        Me.AccountID.Name = "AccountID"
        Me.AccountID.Size = New System.Drawing.Size(62, 22)
        Me.AccountID.TabIndex = 28
        Me.AccountID.Tag = "NumberField"
        Me.AccountID.Visible = False
        '
        'EmailBut
        '
        Me.EmailBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.EmailBut.Image = CType(resources.GetObject("EmailBut.Image"), System.Drawing.Image)
        Me.EmailBut.Location = New System.Drawing.Point(448, 682)
        Me.EmailBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.EmailBut.Name = "EmailBut"
        Me.EmailBut.Size = New System.Drawing.Size(78, 67)
        Me.EmailBut.TabIndex = 24
        Me.EmailBut.Text = "Email"
        Me.EmailBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.EmailBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.EmailBut.UseVisualStyleBackColor = True
        '
        'PrintBut
        '
        Me.PrintBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.PrintBut.Image = CType(resources.GetObject("PrintBut.Image"), System.Drawing.Image)
        Me.PrintBut.Location = New System.Drawing.Point(312, 682)
        Me.PrintBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PrintBut.Name = "PrintBut"
        Me.PrintBut.Size = New System.Drawing.Size(78, 67)
        Me.PrintBut.TabIndex = 23
        Me.PrintBut.Text = "Print"
        Me.PrintBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PrintBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.PrintBut.UseVisualStyleBackColor = True
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBut.Image = CType(resources.GetObject("OKBut.Image"), System.Drawing.Image)
        Me.OKBut.Location = New System.Drawing.Point(747, 682)
        Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 67)
        Me.OKBut.TabIndex = 22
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
        Me.CancelBut.Location = New System.Drawing.Point(13, 682)
        Me.CancelBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.Size = New System.Drawing.Size(78, 67)
        Me.CancelBut.TabIndex = 21
        Me.CancelBut.TabStop = False
        Me.CancelBut.Text = "Cancel"
        Me.CancelBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CancelBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CancelBut.UseMnemonic = False
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'DH
        '
        Me.DH.AutoSize = True
        Me.DH.Location = New System.Drawing.Point(123, 808)
        Me.DH.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.DH.Name = "DH"
        Me.DH.Size = New System.Drawing.Size(23, 14)
        Me.DH.TabIndex = 109
        Me.DH.Tag = "Employee_TextField"
        Me.DH.Text = "DH"
        Me.DH.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.DH.Visible = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(12, 78)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(45, 14)
        Me.Label8.TabIndex = 186
        Me.Label8.Text = "Record"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Record
        '
        Me.Record.Location = New System.Drawing.Point(72, 75)
        Me.Record.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Record.MaxLength = 50
        Me.Record.Name = "Record"
        Me.Record.Size = New System.Drawing.Size(247, 22)
        Me.Record.TabIndex = 185
        Me.Record.Tag = "TextField"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(12, 50)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(53, 14)
        Me.Label7.TabIndex = 184
        Me.Label7.Text = "Account"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ChooseAccountBut
        '
        Me.ChooseAccountBut.Location = New System.Drawing.Point(319, 46)
        Me.ChooseAccountBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ChooseAccountBut.Name = "ChooseAccountBut"
        Me.ChooseAccountBut.Size = New System.Drawing.Size(38, 24)
        Me.ChooseAccountBut.TabIndex = 183
        Me.ChooseAccountBut.Text = "..."
        Me.ChooseAccountBut.UseVisualStyleBackColor = True
        '
        'FullAccount
        '
        Me.FullAccount.Location = New System.Drawing.Point(72, 47)
        Me.FullAccount.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.FullAccount.MaxLength = 50
        Me.FullAccount.Name = "FullAccount"
        Me.FullAccount.ReadOnly = True
        Me.FullAccount.Size = New System.Drawing.Size(247, 22)
        Me.FullAccount.TabIndex = 182
        Me.FullAccount.Tag = "Account_TextField"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(11, 22)
        Me.Label5.Margin = New System.Windows.Forms.Padding(5)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(48, 14)
        Me.Label5.TabIndex = 181
        Me.Label5.Text = "Media"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Media
        '
        Me.Media.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Media.FormattingEnabled = True
        Me.Media.Items.AddRange(New Object() {"Cash", "Cheque", "Credit card", "EFT", "Star card"})
        Me.Media.Location = New System.Drawing.Point(72, 19)
        Me.Media.Name = "Media"
        Me.Media.Size = New System.Drawing.Size(118, 22)
        Me.Media.TabIndex = 180
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Record)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.ChooseAccountBut)
        Me.GroupBox1.Controls.Add(Me.FullAccount)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Media)
        Me.GroupBox1.Location = New System.Drawing.Point(457, 7)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(367, 110)
        Me.GroupBox1.TabIndex = 187
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Payment"
        '
        'DeductFrame
        '
        Me.DeductFrame.Controls.Add(Me.DeductGrid)
        Me.DeductFrame.Location = New System.Drawing.Point(13, 430)
        Me.DeductFrame.Name = "DeductFrame"
        Me.DeductFrame.Size = New System.Drawing.Size(811, 160)
        Me.DeductFrame.TabIndex = 190
        Me.DeductFrame.TabStop = False
        Me.DeductFrame.Text = "Deductions"
        '
        'DeductGrid
        '
        Me.DeductGrid.DefaultAutoGroupRow.Height = 19
        Me.DeductGrid.DefaultCol.AllowGrouping = False
        Me.DeductGrid.DefaultCol.AllowMoving = False
        Me.DeductGrid.DefaultCol.CellStyle = Me.IGrid1DefaultCellStyle
        Me.DeductGrid.DefaultCol.ColHdrStyle = Me.IGrid1DefaultColHdrStyle
        Me.DeductGrid.DefaultRow.Height = 19
        Me.DeductGrid.DefaultRow.NormalCellHeight = 19
        Me.DeductGrid.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.DeductGrid.Header.Height = 18
        Me.DeductGrid.Location = New System.Drawing.Point(7, 21)
        Me.DeductGrid.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.DeductGrid.Name = "DeductGrid"
        Me.DeductGrid.RowMode = True
        Me.DeductGrid.SingleClickEdit = True
        Me.DeductGrid.Size = New System.Drawing.Size(794, 127)
        Me.DeductGrid.TabIndex = 7
        '
        'IGrid1DefaultColHdrStyle
        '
        Me.IGrid1DefaultColHdrStyle.BackColor = System.Drawing.SystemColors.Control
        Me.IGrid1DefaultColHdrStyle.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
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
        Me.TotalFrame.Controls.Add(Me.Super)
        Me.TotalFrame.Controls.Add(Me.PSP)
        Me.TotalFrame.Controls.Add(Me.PaymentAmount)
        Me.TotalFrame.Controls.Add(Me.Other)
        Me.TotalFrame.Controls.Add(Me.Tax)
        Me.TotalFrame.Controls.Add(Me.Gross)
        Me.TotalFrame.Location = New System.Drawing.Point(661, 240)
        Me.TotalFrame.Name = "TotalFrame"
        Me.TotalFrame.Size = New System.Drawing.Size(163, 187)
        Me.TotalFrame.TabIndex = 189
        Me.TotalFrame.TabStop = False
        Me.TotalFrame.Text = "Totals"
        '
        'CalcTaxBut
        '
        Me.CalcTaxBut.Image = CType(resources.GetObject("CalcTaxBut.Image"), System.Drawing.Image)
        Me.CalcTaxBut.Location = New System.Drawing.Point(135, 45)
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
        Me.Label26.Location = New System.Drawing.Point(118, 130)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(19, 14)
        Me.Label26.TabIndex = 103
        Me.Label26.Text = "%"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(11, 157)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(39, 14)
        Me.Label25.TabIndex = 102
        Me.Label25.Text = "Super"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(11, 130)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(54, 14)
        Me.Label24.TabIndex = 101
        Me.Label24.Text = "Super @"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(11, 103)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(27, 14)
        Me.Label23.TabIndex = 100
        Me.Label23.Text = "Net"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(11, 76)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(39, 14)
        Me.Label22.TabIndex = 99
        Me.Label22.Text = "Other"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(11, 49)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(27, 14)
        Me.Label21.TabIndex = 98
        Me.Label21.Text = "Tax"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(11, 22)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(36, 14)
        Me.Label20.TabIndex = 97
        Me.Label20.Text = "Gross"
        '
        'Super
        '
        Me.Super.Location = New System.Drawing.Point(53, 154)
        Me.Super.Margin = New System.Windows.Forms.Padding(5)
        Me.Super.MaxLength = 100
        Me.Super.Name = "Super"
        Me.Super.ReadOnly = True
        Me.Super.Size = New System.Drawing.Size(82, 22)
        Me.Super.TabIndex = 96
        Me.Super.Tag = "MoneyField"
        Me.Super.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PSP
        '
        Me.PSP.Location = New System.Drawing.Point(70, 127)
        Me.PSP.Margin = New System.Windows.Forms.Padding(5)
        Me.PSP.MaxLength = 100
        Me.PSP.Name = "PSP"
        Me.PSP.Size = New System.Drawing.Size(47, 22)
        Me.PSP.TabIndex = 95
        Me.PSP.Tag = "SingleField"
        '
        'PaymentAmount
        '
        Me.PaymentAmount.Location = New System.Drawing.Point(53, 100)
        Me.PaymentAmount.Margin = New System.Windows.Forms.Padding(5)
        Me.PaymentAmount.MaxLength = 100
        Me.PaymentAmount.Name = "PaymentAmount"
        Me.PaymentAmount.ReadOnly = True
        Me.PaymentAmount.Size = New System.Drawing.Size(82, 22)
        Me.PaymentAmount.TabIndex = 94
        Me.PaymentAmount.Tag = "MoneyField"
        Me.PaymentAmount.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Other
        '
        Me.Other.Location = New System.Drawing.Point(53, 73)
        Me.Other.Margin = New System.Windows.Forms.Padding(5)
        Me.Other.MaxLength = 100
        Me.Other.Name = "Other"
        Me.Other.ReadOnly = True
        Me.Other.Size = New System.Drawing.Size(82, 22)
        Me.Other.TabIndex = 93
        Me.Other.Tag = "MoneyField"
        Me.Other.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Tax
        '
        Me.Tax.Location = New System.Drawing.Point(53, 46)
        Me.Tax.Margin = New System.Windows.Forms.Padding(5)
        Me.Tax.MaxLength = 100
        Me.Tax.Name = "Tax"
        Me.Tax.ReadOnly = True
        Me.Tax.Size = New System.Drawing.Size(82, 22)
        Me.Tax.TabIndex = 92
        Me.Tax.Tag = "MoneyField"
        Me.Tax.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Gross
        '
        Me.Gross.Location = New System.Drawing.Point(53, 19)
        Me.Gross.Margin = New System.Windows.Forms.Padding(5)
        Me.Gross.MaxLength = 100
        Me.Gross.Name = "Gross"
        Me.Gross.ReadOnly = True
        Me.Gross.Size = New System.Drawing.Size(82, 22)
        Me.Gross.TabIndex = 91
        Me.Gross.Tag = "MoneyField"
        Me.Gross.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PaymentFrame
        '
        Me.PaymentFrame.Controls.Add(Me.PayGrid)
        Me.PaymentFrame.Location = New System.Drawing.Point(13, 240)
        Me.PaymentFrame.Name = "PaymentFrame"
        Me.PaymentFrame.Size = New System.Drawing.Size(642, 187)
        Me.PaymentFrame.TabIndex = 188
        Me.PaymentFrame.TabStop = False
        Me.PaymentFrame.Text = "Payments"
        '
        'PayGrid
        '
        Me.PayGrid.DefaultAutoGroupRow.Height = 19
        Me.PayGrid.DefaultCol.AllowGrouping = False
        Me.PayGrid.DefaultCol.AllowMoving = False
        Me.PayGrid.DefaultCol.CellStyle = Me.IGrid1DefaultCellStyle
        Me.PayGrid.DefaultCol.ColHdrStyle = Me.IGrid1DefaultColHdrStyle
        Me.PayGrid.DefaultRow.Height = 19
        Me.PayGrid.DefaultRow.NormalCellHeight = 19
        Me.PayGrid.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.PayGrid.Header.Height = 18
        Me.PayGrid.Location = New System.Drawing.Point(7, 21)
        Me.PayGrid.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PayGrid.Name = "PayGrid"
        Me.PayGrid.RowMode = True
        Me.PayGrid.SingleClickEdit = True
        Me.PayGrid.Size = New System.Drawing.Size(624, 155)
        Me.PayGrid.TabIndex = 7
        '
        'STPFrame
        '
        Me.STPFrame.Controls.Add(Me.STPStatusPic)
        Me.STPFrame.Controls.Add(Me.IsFinal)
        Me.STPFrame.Controls.Add(Me.STPTestLabel)
        Me.STPFrame.Controls.Add(Me.STPStatusLabel)
        Me.STPFrame.Controls.Add(Me.Label2)
        Me.STPFrame.Controls.Add(Me.CheckBut)
        Me.STPFrame.Controls.Add(Me.SendBut)
        Me.STPFrame.Location = New System.Drawing.Point(395, 593)
        Me.STPFrame.Name = "STPFrame"
        Me.STPFrame.Size = New System.Drawing.Size(429, 79)
        Me.STPFrame.TabIndex = 192
        Me.STPFrame.TabStop = False
        Me.STPFrame.Text = "STP"
        '
        'STPStatusPic
        '
        Me.STPStatusPic.Location = New System.Drawing.Point(89, 17)
        Me.STPStatusPic.Name = "STPStatusPic"
        Me.STPStatusPic.Size = New System.Drawing.Size(24, 22)
        Me.STPStatusPic.TabIndex = 6
        Me.STPStatusPic.TabStop = False
        '
        'IsFinal
        '
        Me.IsFinal.AutoSize = True
        Me.IsFinal.Location = New System.Drawing.Point(183, 46)
        Me.IsFinal.Name = "IsFinal"
        Me.IsFinal.Size = New System.Drawing.Size(63, 18)
        Me.IsFinal.TabIndex = 5
        Me.IsFinal.Tag = "CheckField"
        Me.IsFinal.Text = "Finalise"
        Me.IsFinal.UseVisualStyleBackColor = True
        '
        'STPTestLabel
        '
        Me.STPTestLabel.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.STPTestLabel.ForeColor = System.Drawing.Color.Red
        Me.STPTestLabel.Location = New System.Drawing.Point(304, 12)
        Me.STPTestLabel.Name = "STPTestLabel"
        Me.STPTestLabel.Size = New System.Drawing.Size(117, 27)
        Me.STPTestLabel.TabIndex = 4
        Me.STPTestLabel.Text = "TEST"
        Me.STPTestLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.STPTestLabel.Visible = False
        '
        'STPStatusLabel
        '
        Me.STPStatusLabel.AutoSize = True
        Me.STPStatusLabel.Location = New System.Drawing.Point(121, 18)
        Me.STPStatusLabel.Name = "STPStatusLabel"
        Me.STPStatusLabel.Size = New System.Drawing.Size(19, 14)
        Me.STPStatusLabel.TabIndex = 3
        Me.STPStatusLabel.Text = "..."
        Me.STPStatusLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(11, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 14)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "STP status:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CheckBut
        '
        Me.CheckBut.Image = CType(resources.GetObject("CheckBut.Image"), System.Drawing.Image)
        Me.CheckBut.Location = New System.Drawing.Point(322, 39)
        Me.CheckBut.Name = "CheckBut"
        Me.CheckBut.Size = New System.Drawing.Size(100, 30)
        Me.CheckBut.TabIndex = 1
        Me.CheckBut.Text = "Check"
        Me.CheckBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.CheckBut.UseVisualStyleBackColor = True
        '
        'SendBut
        '
        Me.SendBut.Image = CType(resources.GetObject("SendBut.Image"), System.Drawing.Image)
        Me.SendBut.Location = New System.Drawing.Point(8, 39)
        Me.SendBut.Name = "SendBut"
        Me.SendBut.Size = New System.Drawing.Size(100, 30)
        Me.SendBut.TabIndex = 0
        Me.SendBut.Text = "Send"
        Me.SendBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.SendBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SendBut.UseVisualStyleBackColor = True
        '
        'SuperFrame
        '
        Me.SuperFrame.Controls.Add(Me.EmployeeFundID)
        Me.SuperFrame.Controls.Add(Me.EmployeeFundCombo)
        Me.SuperFrame.Controls.Add(Me.Label37)
        Me.SuperFrame.Controls.Add(Me.EmployerFundID)
        Me.SuperFrame.Controls.Add(Me.EmployerFundCombo)
        Me.SuperFrame.Controls.Add(Me.Label33)
        Me.SuperFrame.Location = New System.Drawing.Point(13, 593)
        Me.SuperFrame.Name = "SuperFrame"
        Me.SuperFrame.Size = New System.Drawing.Size(376, 79)
        Me.SuperFrame.TabIndex = 191
        Me.SuperFrame.TabStop = False
        Me.SuperFrame.Text = "Super funds"
        '
        'EmployeeFundID
        '
        Me.EmployeeFundID.Location = New System.Drawing.Point(249, 50)
        Me.EmployeeFundID.Margin = New System.Windows.Forms.Padding(5)
        Me.EmployeeFundID.MaxLength = 100
        Me.EmployeeFundID.Name = "EmployeeFundID"
        Me.EmployeeFundID.Size = New System.Drawing.Size(65, 22)
        Me.EmployeeFundID.TabIndex = 76
        Me.EmployeeFundID.Tag = "NumberField"
        Me.EmployeeFundID.Visible = False
        '
        'EmployeeFundCombo
        '
        Me.EmployeeFundCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.EmployeeFundCombo.FormattingEnabled = True
        Me.EmployeeFundCombo.Location = New System.Drawing.Point(83, 47)
        Me.EmployeeFundCombo.Name = "EmployeeFundCombo"
        Me.EmployeeFundCombo.Size = New System.Drawing.Size(278, 22)
        Me.EmployeeFundCombo.TabIndex = 75
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(15, 50)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(60, 14)
        Me.Label37.TabIndex = 74
        Me.Label37.Text = "Employee"
        '
        'EmployerFundID
        '
        Me.EmployerFundID.Location = New System.Drawing.Point(249, 22)
        Me.EmployerFundID.Margin = New System.Windows.Forms.Padding(5)
        Me.EmployerFundID.MaxLength = 100
        Me.EmployerFundID.Name = "EmployerFundID"
        Me.EmployerFundID.Size = New System.Drawing.Size(65, 22)
        Me.EmployerFundID.TabIndex = 70
        Me.EmployerFundID.Tag = "NumberField"
        Me.EmployerFundID.Visible = False
        '
        'EmployerFundCombo
        '
        Me.EmployerFundCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.EmployerFundCombo.FormattingEnabled = True
        Me.EmployerFundCombo.Location = New System.Drawing.Point(83, 19)
        Me.EmployerFundCombo.Name = "EmployerFundCombo"
        Me.EmployerFundCombo.Size = New System.Drawing.Size(278, 22)
        Me.EmployerFundCombo.TabIndex = 2
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(15, 22)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(57, 14)
        Me.Label33.TabIndex = 0
        Me.Label33.Text = "Employer"
        '
        'DateFrame
        '
        Me.DateFrame.Controls.Add(Me.InsertBut)
        Me.DateFrame.Controls.Add(Me.Label6)
        Me.DateFrame.Controls.Add(Me.Label4)
        Me.DateFrame.Controls.Add(Me.InsertCombo)
        Me.DateFrame.Controls.Add(Me.ChangeEndDateBut)
        Me.DateFrame.Controls.Add(Me.ChangeStartDateBut)
        Me.DateFrame.Controls.Add(Me.PToDate)
        Me.DateFrame.Controls.Add(Me.PFromDate)
        Me.DateFrame.Controls.Add(Me.Label38)
        Me.DateFrame.Controls.Add(Me.Label3)
        Me.DateFrame.Controls.Add(Me.PayFreq)
        Me.DateFrame.Location = New System.Drawing.Point(13, 119)
        Me.DateFrame.Name = "DateFrame"
        Me.DateFrame.Size = New System.Drawing.Size(480, 118)
        Me.DateFrame.TabIndex = 193
        Me.DateFrame.TabStop = False
        Me.DateFrame.Text = "Period"
        '
        'InsertBut
        '
        Me.InsertBut.Image = CType(resources.GetObject("InsertBut.Image"), System.Drawing.Image)
        Me.InsertBut.Location = New System.Drawing.Point(332, 62)
        Me.InsertBut.Name = "InsertBut"
        Me.InsertBut.Size = New System.Drawing.Size(100, 30)
        Me.InsertBut.TabIndex = 59
        Me.InsertBut.Text = "Insert"
        Me.InsertBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.InsertBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.InsertBut.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(14, 68)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(175, 14)
        Me.Label6.TabIndex = 58
        Me.Label6.Text = "Insert payment for this period:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(14, 21)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 14)
        Me.Label4.TabIndex = 57
        Me.Label4.Text = "Frequency"
        '
        'InsertCombo
        '
        Me.InsertCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.InsertCombo.FormattingEnabled = True
        Me.InsertCombo.Items.AddRange(New Object() {"by actual hours", "by charged hours", "by clocked hours", "by time on"})
        Me.InsertCombo.Location = New System.Drawing.Point(195, 65)
        Me.InsertCombo.Name = "InsertCombo"
        Me.InsertCombo.Size = New System.Drawing.Size(127, 22)
        Me.InsertCombo.TabIndex = 56
        '
        'ChangeEndDateBut
        '
        Me.ChangeEndDateBut.Location = New System.Drawing.Point(450, 17)
        Me.ChangeEndDateBut.Name = "ChangeEndDateBut"
        Me.ChangeEndDateBut.Size = New System.Drawing.Size(16, 24)
        Me.ChangeEndDateBut.TabIndex = 55
        Me.ChangeEndDateBut.UseVisualStyleBackColor = True
        '
        'ChangeStartDateBut
        '
        Me.ChangeStartDateBut.Location = New System.Drawing.Point(333, 17)
        Me.ChangeStartDateBut.Name = "ChangeStartDateBut"
        Me.ChangeStartDateBut.Size = New System.Drawing.Size(16, 24)
        Me.ChangeStartDateBut.TabIndex = 54
        Me.ChangeStartDateBut.UseVisualStyleBackColor = True
        '
        'PToDate
        '
        Me.PToDate.Location = New System.Drawing.Point(382, 18)
        Me.PToDate.Margin = New System.Windows.Forms.Padding(5)
        Me.PToDate.MaxLength = 100
        Me.PToDate.Name = "PToDate"
        Me.PToDate.Size = New System.Drawing.Size(68, 22)
        Me.PToDate.TabIndex = 53
        Me.PToDate.Tag = "DateField"
        '
        'PFromDate
        '
        Me.PFromDate.Location = New System.Drawing.Point(265, 18)
        Me.PFromDate.Margin = New System.Windows.Forms.Padding(5)
        Me.PFromDate.MaxLength = 100
        Me.PFromDate.Name = "PFromDate"
        Me.PFromDate.Size = New System.Drawing.Size(68, 22)
        Me.PFromDate.TabIndex = 52
        Me.PFromDate.Tag = "DateField"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(358, 22)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(22, 14)
        Me.Label38.TabIndex = 51
        Me.Label38.Text = "To"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(226, 21)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(34, 14)
        Me.Label3.TabIndex = 50
        Me.Label3.Text = "From"
        '
        'PayFreq
        '
        Me.PayFreq.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PayFreq.FormattingEnabled = True
        Me.PayFreq.Items.AddRange(New Object() {"Daily", "Weekly", "Fortnightly", "Monthly"})
        Me.PayFreq.Location = New System.Drawing.Point(82, 18)
        Me.PayFreq.Name = "PayFreq"
        Me.PayFreq.Size = New System.Drawing.Size(127, 22)
        Me.PayFreq.TabIndex = 49
        Me.PayFreq.Tag = "Employee_TextField"
        '
        'EHourlyRate
        '
        Me.EHourlyRate.AutoSize = True
        Me.EHourlyRate.Location = New System.Drawing.Point(123, 822)
        Me.EHourlyRate.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.EHourlyRate.Name = "EHourlyRate"
        Me.EHourlyRate.Size = New System.Drawing.Size(73, 14)
        Me.EHourlyRate.TabIndex = 194
        Me.EHourlyRate.Tag = "Employee_MoneyField"
        Me.EHourlyRate.Text = "EHourlyRate"
        Me.EHourlyRate.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.EHourlyRate.Visible = False
        '
        'SalarySacrifice
        '
        Me.SalarySacrifice.AutoSize = True
        Me.SalarySacrifice.Location = New System.Drawing.Point(197, 769)
        Me.SalarySacrifice.Name = "SalarySacrifice"
        Me.SalarySacrifice.Size = New System.Drawing.Size(103, 18)
        Me.SalarySacrifice.TabIndex = 195
        Me.SalarySacrifice.Tag = "Employee_CheckField"
        Me.SalarySacrifice.Text = "Salary sacrifice"
        Me.SalarySacrifice.UseVisualStyleBackColor = True
        Me.SalarySacrifice.Visible = False
        '
        'UpdateFrame2
        '
        Me.UpdateFrame2.Controls.Add(Me.JobMakerBut)
        Me.UpdateFrame2.Controls.Add(Me.JMCombo)
        Me.UpdateFrame2.Controls.Add(Me.Label9)
        Me.UpdateFrame2.Location = New System.Drawing.Point(843, 246)
        Me.UpdateFrame2.Name = "UpdateFrame2"
        Me.UpdateFrame2.Size = New System.Drawing.Size(325, 118)
        Me.UpdateFrame2.TabIndex = 196
        Me.UpdateFrame2.TabStop = False
        Me.UpdateFrame2.Text = "Extras"
        '
        'JobMakerBut
        '
        Me.JobMakerBut.Image = CType(resources.GetObject("JobMakerBut.Image"), System.Drawing.Image)
        Me.JobMakerBut.Location = New System.Drawing.Point(80, 51)
        Me.JobMakerBut.Name = "JobMakerBut"
        Me.JobMakerBut.Size = New System.Drawing.Size(167, 30)
        Me.JobMakerBut.TabIndex = 60
        Me.JobMakerBut.Text = "JobMaker dates..."
        Me.JobMakerBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.JobMakerBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.JobMakerBut.UseVisualStyleBackColor = True
        '
        'JMCombo
        '
        Me.JMCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.JMCombo.FormattingEnabled = True
        Me.JMCombo.Location = New System.Drawing.Point(80, 21)
        Me.JMCombo.Name = "JMCombo"
        Me.JMCombo.Size = New System.Drawing.Size(235, 22)
        Me.JMCombo.TabIndex = 1
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(12, 24)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(62, 14)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "JobMaker:"
        '
        'ExtraCodes
        '
        Me.ExtraCodes.Location = New System.Drawing.Point(534, -12)
        Me.ExtraCodes.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ExtraCodes.MaxLength = 100
        Me.ExtraCodes.Name = "ExtraCodes"
        Me.ExtraCodes.Size = New System.Drawing.Size(146, 22)
        Me.ExtraCodes.TabIndex = 197
        Me.ExtraCodes.Tag = "TextField"
        Me.ExtraCodes.Visible = False
        '
        'IsUpdate
        '
        Me.IsUpdate.Location = New System.Drawing.Point(688, -12)
        Me.IsUpdate.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.IsUpdate.MaxLength = 100
        Me.IsUpdate.Name = "IsUpdate"
        Me.IsUpdate.Size = New System.Drawing.Size(62, 22)
        Me.IsUpdate.TabIndex = 198
        Me.IsUpdate.Tag = "ZNumberField"
        Me.IsUpdate.Visible = False
        '
        'UpdateFrame
        '
        Me.UpdateFrame.Controls.Add(Me.Label12)
        Me.UpdateFrame.Controls.Add(Me.Label10)
        Me.UpdateFrame.Controls.Add(Me.Label11)
        Me.UpdateFrame.Controls.Add(Me.FinYearCombo)
        Me.UpdateFrame.Location = New System.Drawing.Point(843, 119)
        Me.UpdateFrame.Name = "UpdateFrame"
        Me.UpdateFrame.Size = New System.Drawing.Size(480, 118)
        Me.UpdateFrame.TabIndex = 199
        Me.UpdateFrame.TabStop = False
        Me.UpdateFrame.Text = "Update period"
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label12.ForeColor = System.Drawing.Color.Green
        Me.Label12.Location = New System.Drawing.Point(384, 16)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(85, 29)
        Me.Label12.TabIndex = 59
        Me.Label12.Text = "UPDATE"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(31, 58)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(433, 39)
        Me.Label10.TabIndex = 58
        Me.Label10.Text = "An update is a special type of STP transaction. It should only be used to make ad" &
    "justments to payroll data, and is applied to a particular financial year."
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(14, 27)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(78, 14)
        Me.Label11.TabIndex = 57
        Me.Label11.Text = "Financial year"
        '
        'FinYearCombo
        '
        Me.FinYearCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.FinYearCombo.FormattingEnabled = True
        Me.FinYearCombo.Items.AddRange(New Object() {"Daily", "Weekly", "Fortnightly", "Monthly"})
        Me.FinYearCombo.Location = New System.Drawing.Point(99, 24)
        Me.FinYearCombo.Name = "FinYearCombo"
        Me.FinYearCombo.Size = New System.Drawing.Size(127, 22)
        Me.FinYearCombo.TabIndex = 49
        Me.FinYearCombo.Tag = ""
        '
        'AccruedFrame
        '
        Me.AccruedFrame.Controls.Add(Me.ExcludeDays)
        Me.AccruedFrame.Controls.Add(Me.Label39)
        Me.AccruedFrame.Controls.Add(Me.Label40)
        Me.AccruedFrame.Controls.Add(Me.Label41)
        Me.AccruedFrame.Controls.Add(Me.LDTP)
        Me.AccruedFrame.Controls.Add(Me.LDCu)
        Me.AccruedFrame.Controls.Add(Me.LDPy)
        Me.AccruedFrame.Controls.Add(Me.RDTP)
        Me.AccruedFrame.Controls.Add(Me.RDCu)
        Me.AccruedFrame.Controls.Add(Me.RDPy)
        Me.AccruedFrame.Controls.Add(Me.HDTP)
        Me.AccruedFrame.Controls.Add(Me.HDCu)
        Me.AccruedFrame.Controls.Add(Me.HDPy)
        Me.AccruedFrame.Controls.Add(Me.SDTP)
        Me.AccruedFrame.Controls.Add(Me.SDCu)
        Me.AccruedFrame.Controls.Add(Me.SDPy)
        Me.AccruedFrame.Controls.Add(Me.Label16)
        Me.AccruedFrame.Controls.Add(Me.Label15)
        Me.AccruedFrame.Controls.Add(Me.Label14)
        Me.AccruedFrame.Controls.Add(Me.Label13)
        Me.AccruedFrame.Location = New System.Drawing.Point(499, 119)
        Me.AccruedFrame.Name = "AccruedFrame"
        Me.AccruedFrame.Size = New System.Drawing.Size(325, 118)
        Me.AccruedFrame.TabIndex = 200
        Me.AccruedFrame.TabStop = False
        Me.AccruedFrame.Text = "Days accrued"
        '
        'ExcludeDays
        '
        Me.ExcludeDays.AutoSize = True
        Me.ExcludeDays.Location = New System.Drawing.Point(73, 94)
        Me.ExcludeDays.Name = "ExcludeDays"
        Me.ExcludeDays.Size = New System.Drawing.Size(179, 18)
        Me.ExcludeDays.TabIndex = 19
        Me.ExcludeDays.Tag = "CheckField"
        Me.ExcludeDays.Text = "Exclude accruals for this pay"
        Me.ExcludeDays.UseVisualStyleBackColor = True
        '
        'Label39
        '
        Me.Label39.Location = New System.Drawing.Point(234, 12)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(50, 14)
        Me.Label39.TabIndex = 18
        Me.Label39.Text = "this pay"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label40
        '
        Me.Label40.Location = New System.Drawing.Point(170, 12)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(50, 14)
        Me.Label40.TabIndex = 17
        Me.Label40.Text = "current"
        Me.Label40.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label41
        '
        Me.Label41.Location = New System.Drawing.Point(106, 12)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(50, 14)
        Me.Label41.TabIndex = 16
        Me.Label41.Text = "per"
        Me.Label41.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LDTP
        '
        Me.LDTP.Location = New System.Drawing.Point(234, 77)
        Me.LDTP.Name = "LDTP"
        Me.LDTP.Size = New System.Drawing.Size(50, 14)
        Me.LDTP.TabIndex = 15
        Me.LDTP.Text = "Sick"
        Me.LDTP.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LDCu
        '
        Me.LDCu.Location = New System.Drawing.Point(170, 77)
        Me.LDCu.Name = "LDCu"
        Me.LDCu.Size = New System.Drawing.Size(50, 14)
        Me.LDCu.TabIndex = 14
        Me.LDCu.Text = "Sick"
        Me.LDCu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'LDPy
        '
        Me.LDPy.Location = New System.Drawing.Point(106, 77)
        Me.LDPy.Name = "LDPy"
        Me.LDPy.Size = New System.Drawing.Size(50, 14)
        Me.LDPy.TabIndex = 13
        Me.LDPy.Text = "Sick"
        Me.LDPy.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'RDTP
        '
        Me.RDTP.Location = New System.Drawing.Point(234, 61)
        Me.RDTP.Name = "RDTP"
        Me.RDTP.Size = New System.Drawing.Size(50, 14)
        Me.RDTP.TabIndex = 12
        Me.RDTP.Text = "Sick"
        Me.RDTP.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'RDCu
        '
        Me.RDCu.Location = New System.Drawing.Point(170, 61)
        Me.RDCu.Name = "RDCu"
        Me.RDCu.Size = New System.Drawing.Size(50, 14)
        Me.RDCu.TabIndex = 11
        Me.RDCu.Text = "Sick"
        Me.RDCu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'RDPy
        '
        Me.RDPy.Location = New System.Drawing.Point(106, 61)
        Me.RDPy.Name = "RDPy"
        Me.RDPy.Size = New System.Drawing.Size(50, 14)
        Me.RDPy.TabIndex = 10
        Me.RDPy.Text = "Sick"
        Me.RDPy.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'HDTP
        '
        Me.HDTP.Location = New System.Drawing.Point(234, 46)
        Me.HDTP.Name = "HDTP"
        Me.HDTP.Size = New System.Drawing.Size(50, 14)
        Me.HDTP.TabIndex = 9
        Me.HDTP.Text = "Sick"
        Me.HDTP.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'HDCu
        '
        Me.HDCu.Location = New System.Drawing.Point(170, 46)
        Me.HDCu.Name = "HDCu"
        Me.HDCu.Size = New System.Drawing.Size(50, 14)
        Me.HDCu.TabIndex = 8
        Me.HDCu.Text = "Sick"
        Me.HDCu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'HDPy
        '
        Me.HDPy.Location = New System.Drawing.Point(106, 46)
        Me.HDPy.Name = "HDPy"
        Me.HDPy.Size = New System.Drawing.Size(50, 14)
        Me.HDPy.TabIndex = 7
        Me.HDPy.Text = "Sick"
        Me.HDPy.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SDTP
        '
        Me.SDTP.Location = New System.Drawing.Point(234, 30)
        Me.SDTP.Name = "SDTP"
        Me.SDTP.Size = New System.Drawing.Size(50, 14)
        Me.SDTP.TabIndex = 6
        Me.SDTP.Text = "Sick"
        Me.SDTP.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SDCu
        '
        Me.SDCu.Location = New System.Drawing.Point(170, 30)
        Me.SDCu.Name = "SDCu"
        Me.SDCu.Size = New System.Drawing.Size(50, 14)
        Me.SDCu.TabIndex = 5
        Me.SDCu.Text = "Sick"
        Me.SDCu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SDPy
        '
        Me.SDPy.Location = New System.Drawing.Point(106, 30)
        Me.SDPy.Name = "SDPy"
        Me.SDPy.Size = New System.Drawing.Size(50, 14)
        Me.SDPy.TabIndex = 4
        Me.SDPy.Text = "Sick"
        Me.SDPy.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(15, 77)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(26, 14)
        Me.Label16.TabIndex = 3
        Me.Label16.Text = "LSL"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(15, 61)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(31, 14)
        Me.Label15.TabIndex = 2
        Me.Label15.Text = "RDO"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(15, 46)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(68, 14)
        Me.Label14.TabIndex = 1
        Me.Label14.Text = "Holiday pay"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(15, 30)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(51, 14)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "Sick pay"
        '
        'SickAcc
        '
        Me.SickAcc.Location = New System.Drawing.Point(1000, 417)
        Me.SickAcc.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SickAcc.MaxLength = 100
        Me.SickAcc.Name = "SickAcc"
        Me.SickAcc.Size = New System.Drawing.Size(62, 22)
        Me.SickAcc.TabIndex = 201
        Me.SickAcc.Tag = "SingleField"
        Me.SickAcc.Visible = False
        '
        'RDOAcc
        '
        Me.RDOAcc.Location = New System.Drawing.Point(1070, 417)
        Me.RDOAcc.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.RDOAcc.MaxLength = 100
        Me.RDOAcc.Name = "RDOAcc"
        Me.RDOAcc.Size = New System.Drawing.Size(62, 22)
        Me.RDOAcc.TabIndex = 202
        Me.RDOAcc.Tag = "SingleField"
        Me.RDOAcc.Visible = False
        '
        'HolAcc
        '
        Me.HolAcc.Location = New System.Drawing.Point(1000, 445)
        Me.HolAcc.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.HolAcc.MaxLength = 100
        Me.HolAcc.Name = "HolAcc"
        Me.HolAcc.Size = New System.Drawing.Size(62, 22)
        Me.HolAcc.TabIndex = 203
        Me.HolAcc.Tag = "SingleField"
        Me.HolAcc.Visible = False
        '
        'LSLAcc
        '
        Me.LSLAcc.Location = New System.Drawing.Point(1070, 445)
        Me.LSLAcc.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.LSLAcc.MaxLength = 100
        Me.LSLAcc.Name = "LSLAcc"
        Me.LSLAcc.Size = New System.Drawing.Size(62, 22)
        Me.LSLAcc.TabIndex = 204
        Me.LSLAcc.Tag = "SingleField"
        Me.LSLAcc.Visible = False
        '
        'LSLPaid
        '
        Me.LSLPaid.Location = New System.Drawing.Point(1070, 513)
        Me.LSLPaid.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.LSLPaid.MaxLength = 100
        Me.LSLPaid.Name = "LSLPaid"
        Me.LSLPaid.Size = New System.Drawing.Size(62, 22)
        Me.LSLPaid.TabIndex = 208
        Me.LSLPaid.Tag = "SingleField"
        Me.LSLPaid.Visible = False
        '
        'HolPaid
        '
        Me.HolPaid.Location = New System.Drawing.Point(1000, 513)
        Me.HolPaid.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.HolPaid.MaxLength = 100
        Me.HolPaid.Name = "HolPaid"
        Me.HolPaid.Size = New System.Drawing.Size(62, 22)
        Me.HolPaid.TabIndex = 207
        Me.HolPaid.Tag = "SingleField"
        Me.HolPaid.Visible = False
        '
        'RDOPaid
        '
        Me.RDOPaid.Location = New System.Drawing.Point(1070, 485)
        Me.RDOPaid.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.RDOPaid.MaxLength = 100
        Me.RDOPaid.Name = "RDOPaid"
        Me.RDOPaid.Size = New System.Drawing.Size(62, 22)
        Me.RDOPaid.TabIndex = 206
        Me.RDOPaid.Tag = "SingleField"
        Me.RDOPaid.Visible = False
        '
        'SickPaid
        '
        Me.SickPaid.Location = New System.Drawing.Point(1000, 485)
        Me.SickPaid.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SickPaid.MaxLength = 100
        Me.SickPaid.Name = "SickPaid"
        Me.SickPaid.Size = New System.Drawing.Size(62, 22)
        Me.SickPaid.TabIndex = 205
        Me.SickPaid.Tag = "SingleField"
        Me.SickPaid.Visible = False
        '
        'PLDPY
        '
        Me.PLDPY.Location = New System.Drawing.Point(1070, 581)
        Me.PLDPY.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PLDPY.MaxLength = 100
        Me.PLDPY.Name = "PLDPY"
        Me.PLDPY.Size = New System.Drawing.Size(62, 22)
        Me.PLDPY.TabIndex = 212
        Me.PLDPY.Tag = "NumberField"
        Me.PLDPY.Visible = False
        '
        'PHDPY
        '
        Me.PHDPY.Location = New System.Drawing.Point(1000, 581)
        Me.PHDPY.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PHDPY.MaxLength = 100
        Me.PHDPY.Name = "PHDPY"
        Me.PHDPY.Size = New System.Drawing.Size(62, 22)
        Me.PHDPY.TabIndex = 211
        Me.PHDPY.Tag = "NumberField"
        Me.PHDPY.Visible = False
        '
        'PRDPY
        '
        Me.PRDPY.Location = New System.Drawing.Point(1070, 553)
        Me.PRDPY.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PRDPY.MaxLength = 100
        Me.PRDPY.Name = "PRDPY"
        Me.PRDPY.Size = New System.Drawing.Size(62, 22)
        Me.PRDPY.TabIndex = 210
        Me.PRDPY.Tag = "NumberField"
        Me.PRDPY.Visible = False
        '
        'PSDPY
        '
        Me.PSDPY.Location = New System.Drawing.Point(1000, 553)
        Me.PSDPY.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PSDPY.MaxLength = 100
        Me.PSDPY.Name = "PSDPY"
        Me.PSDPY.Size = New System.Drawing.Size(62, 22)
        Me.PSDPY.TabIndex = 209
        Me.PSDPY.Tag = "NumberField"
        Me.PSDPY.Visible = False
        '
        'LSLDays
        '
        Me.LSLDays.Location = New System.Drawing.Point(1261, 480)
        Me.LSLDays.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.LSLDays.MaxLength = 100
        Me.LSLDays.Name = "LSLDays"
        Me.LSLDays.Size = New System.Drawing.Size(62, 22)
        Me.LSLDays.TabIndex = 216
        Me.LSLDays.Tag = "Employee_SingleField"
        Me.LSLDays.Visible = False
        '
        'HolDays
        '
        Me.HolDays.Location = New System.Drawing.Point(1191, 480)
        Me.HolDays.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.HolDays.MaxLength = 100
        Me.HolDays.Name = "HolDays"
        Me.HolDays.Size = New System.Drawing.Size(62, 22)
        Me.HolDays.TabIndex = 215
        Me.HolDays.Tag = "Employee_SingleField"
        Me.HolDays.Visible = False
        '
        'RDODays
        '
        Me.RDODays.Location = New System.Drawing.Point(1261, 452)
        Me.RDODays.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.RDODays.MaxLength = 100
        Me.RDODays.Name = "RDODays"
        Me.RDODays.Size = New System.Drawing.Size(62, 22)
        Me.RDODays.TabIndex = 214
        Me.RDODays.Tag = "Employee_SingleField"
        Me.RDODays.Visible = False
        '
        'SickDays
        '
        Me.SickDays.Location = New System.Drawing.Point(1191, 452)
        Me.SickDays.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SickDays.MaxLength = 100
        Me.SickDays.Name = "SickDays"
        Me.SickDays.Size = New System.Drawing.Size(62, 22)
        Me.SickDays.TabIndex = 213
        Me.SickDays.Tag = "Employee_SingleField"
        Me.SickDays.Visible = False
        '
        'LSLDPY
        '
        Me.LSLDPY.Location = New System.Drawing.Point(1261, 553)
        Me.LSLDPY.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.LSLDPY.MaxLength = 100
        Me.LSLDPY.Name = "LSLDPY"
        Me.LSLDPY.Size = New System.Drawing.Size(62, 22)
        Me.LSLDPY.TabIndex = 220
        Me.LSLDPY.Tag = "Employee_NumberField"
        Me.LSLDPY.Visible = False
        '
        'HolDPY
        '
        Me.HolDPY.Location = New System.Drawing.Point(1191, 553)
        Me.HolDPY.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.HolDPY.MaxLength = 100
        Me.HolDPY.Name = "HolDPY"
        Me.HolDPY.Size = New System.Drawing.Size(62, 22)
        Me.HolDPY.TabIndex = 219
        Me.HolDPY.Tag = "Employee_NumberField"
        Me.HolDPY.Visible = False
        '
        'RDODPY
        '
        Me.RDODPY.Location = New System.Drawing.Point(1261, 525)
        Me.RDODPY.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.RDODPY.MaxLength = 100
        Me.RDODPY.Name = "RDODPY"
        Me.RDODPY.Size = New System.Drawing.Size(62, 22)
        Me.RDODPY.TabIndex = 218
        Me.RDODPY.Tag = "Employee_NumberField"
        Me.RDODPY.Visible = False
        '
        'SickDPY
        '
        Me.SickDPY.Location = New System.Drawing.Point(1191, 525)
        Me.SickDPY.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SickDPY.MaxLength = 100
        Me.SickDPY.Name = "SickDPY"
        Me.SickDPY.Size = New System.Drawing.Size(62, 22)
        Me.SickDPY.TabIndex = 217
        Me.SickDPY.Tag = "Employee_NumberField"
        Me.SickDPY.Visible = False
        '
        'SuperPercent
        '
        Me.SuperPercent.Location = New System.Drawing.Point(883, 480)
        Me.SuperPercent.Margin = New System.Windows.Forms.Padding(5)
        Me.SuperPercent.MaxLength = 100
        Me.SuperPercent.Name = "SuperPercent"
        Me.SuperPercent.Size = New System.Drawing.Size(47, 22)
        Me.SuperPercent.TabIndex = 221
        Me.SuperPercent.Tag = "Employee_SingleField"
        Me.SuperPercent.Visible = False
        '
        'CustSick
        '
        Me.CustSick.AutoSize = True
        Me.CustSick.Location = New System.Drawing.Point(880, 512)
        Me.CustSick.Name = "CustSick"
        Me.CustSick.Size = New System.Drawing.Size(71, 18)
        Me.CustSick.TabIndex = 222
        Me.CustSick.Tag = "CheckField"
        Me.CustSick.Text = "CustSick"
        Me.CustSick.UseVisualStyleBackColor = True
        Me.CustSick.Visible = False
        '
        'CustHol
        '
        Me.CustHol.AutoSize = True
        Me.CustHol.Location = New System.Drawing.Point(880, 536)
        Me.CustHol.Name = "CustHol"
        Me.CustHol.Size = New System.Drawing.Size(67, 18)
        Me.CustHol.TabIndex = 223
        Me.CustHol.Tag = "CheckField"
        Me.CustHol.Text = "CustHol"
        Me.CustHol.UseVisualStyleBackColor = True
        Me.CustHol.Visible = False
        '
        'CustRDO
        '
        Me.CustRDO.AutoSize = True
        Me.CustRDO.Location = New System.Drawing.Point(880, 560)
        Me.CustRDO.Name = "CustRDO"
        Me.CustRDO.Size = New System.Drawing.Size(74, 18)
        Me.CustRDO.TabIndex = 224
        Me.CustRDO.Tag = "CheckField"
        Me.CustRDO.Text = "CustRDO"
        Me.CustRDO.UseVisualStyleBackColor = True
        Me.CustRDO.Visible = False
        '
        'CustLSL
        '
        Me.CustLSL.AutoSize = True
        Me.CustLSL.Location = New System.Drawing.Point(880, 585)
        Me.CustLSL.Name = "CustLSL"
        Me.CustLSL.Size = New System.Drawing.Size(69, 18)
        Me.CustLSL.TabIndex = 225
        Me.CustLSL.Tag = "CheckField"
        Me.CustLSL.Text = "CustLSL"
        Me.CustLSL.UseVisualStyleBackColor = True
        Me.CustLSL.Visible = False
        '
        'PayrollForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(838, 761)
        Me.Controls.Add(Me.CustLSL)
        Me.Controls.Add(Me.CustRDO)
        Me.Controls.Add(Me.CustHol)
        Me.Controls.Add(Me.CustSick)
        Me.Controls.Add(Me.SuperPercent)
        Me.Controls.Add(Me.LSLDPY)
        Me.Controls.Add(Me.HolDPY)
        Me.Controls.Add(Me.RDODPY)
        Me.Controls.Add(Me.SickDPY)
        Me.Controls.Add(Me.LSLDays)
        Me.Controls.Add(Me.HolDays)
        Me.Controls.Add(Me.RDODays)
        Me.Controls.Add(Me.SickDays)
        Me.Controls.Add(Me.PLDPY)
        Me.Controls.Add(Me.PHDPY)
        Me.Controls.Add(Me.PRDPY)
        Me.Controls.Add(Me.PSDPY)
        Me.Controls.Add(Me.LSLPaid)
        Me.Controls.Add(Me.HolPaid)
        Me.Controls.Add(Me.RDOPaid)
        Me.Controls.Add(Me.SickPaid)
        Me.Controls.Add(Me.LSLAcc)
        Me.Controls.Add(Me.HolAcc)
        Me.Controls.Add(Me.RDOAcc)
        Me.Controls.Add(Me.SickAcc)
        Me.Controls.Add(Me.AccruedFrame)
        Me.Controls.Add(Me.UpdateFrame)
        Me.Controls.Add(Me.IsUpdate)
        Me.Controls.Add(Me.ExtraCodes)
        Me.Controls.Add(Me.UpdateFrame2)
        Me.Controls.Add(Me.SalarySacrifice)
        Me.Controls.Add(Me.EHourlyRate)
        Me.Controls.Add(Me.DateFrame)
        Me.Controls.Add(Me.STPFrame)
        Me.Controls.Add(Me.SuperFrame)
        Me.Controls.Add(Me.DeductFrame)
        Me.Controls.Add(Me.TotalFrame)
        Me.Controls.Add(Me.PaymentFrame)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.DH)
        Me.Controls.Add(Me.STPStatus)
        Me.Controls.Add(Me.TickPic)
        Me.Controls.Add(Me.Email)
        Me.Controls.Add(Me.SentDate)
        Me.Controls.Add(Me.ELastName)
        Me.Controls.Add(Me.DFrame)
        Me.Controls.Add(Me.EFirstName)
        Me.Controls.Add(Me.EmailBut)
        Me.Controls.Add(Me.PaymentID)
        Me.Controls.Add(Me.PrintBut)
        Me.Controls.Add(Me.EmployeeID)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.MediaTypeID)
        Me.Controls.Add(Me.CancelBut)
        Me.Controls.Add(Me.DepositID)
        Me.Controls.Add(Me.AccountID)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PayrollForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Payroll"
        CType(Me.TickPic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DFrame.ResumeLayout(False)
        Me.DFrame.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.DeductFrame.ResumeLayout(False)
        CType(Me.DeductGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TotalFrame.ResumeLayout(False)
        Me.TotalFrame.PerformLayout()
        Me.PaymentFrame.ResumeLayout(False)
        CType(Me.PayGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.STPFrame.ResumeLayout(False)
        Me.STPFrame.PerformLayout()
        CType(Me.STPStatusPic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SuperFrame.ResumeLayout(False)
        Me.SuperFrame.PerformLayout()
        Me.DateFrame.ResumeLayout(False)
        Me.DateFrame.PerformLayout()
        Me.UpdateFrame2.ResumeLayout(False)
        Me.UpdateFrame2.PerformLayout()
        Me.UpdateFrame.ResumeLayout(False)
        Me.UpdateFrame.PerformLayout()
        Me.AccruedFrame.ResumeLayout(False)
        Me.AccruedFrame.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
