Partial Class VehicleDetailsForm
    Inherits MyBaseFormClass

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(VehicleDetailsForm))
        Me.OKBut = New System.Windows.Forms.Button()
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.VehicleTab = New System.Windows.Forms.TabControl()
        Me.DetailsTab = New System.Windows.Forms.TabPage()
        Me.ModelCode = New System.Windows.Forms.TextBox()
        Me.Type = New System.Windows.Forms.ComboBox()
        Me.Year = New System.Windows.Forms.ComboBox()
        Me.Month = New System.Windows.Forms.ComboBox()
        Me.Colour = New System.Windows.Forms.ComboBox()
        Me.FirstDateBut = New System.Windows.Forms.Button()
        Me.BuildDateBut = New System.Windows.Forms.Button()
        Me.EVType = New System.Windows.Forms.ComboBox()
        Me.AutoType = New System.Windows.Forms.ComboBox()
        Me.EFIType = New System.Windows.Forms.ComboBox()
        Me.FuelType = New System.Windows.Forms.ComboBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Trans = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.FirstDate = New System.Windows.Forms.TextBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.IgnitionKey = New System.Windows.Forms.TextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Doors = New System.Windows.Forms.TextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.SeatingCap = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.EngineCap = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.BuildDate = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.RadioPIN = New System.Windows.Forms.TextBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.TyreSizesRear = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.TyreSizes = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Cylinders = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.GMV = New System.Windows.Forms.TextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.SecCode = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.EngineNumber = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.VINNumber = New System.Windows.Forms.TextBox()
        Me.OptionsBox = New System.Windows.Forms.GroupBox()
        Me.DSG = New System.Windows.Forms.CheckBox()
        Me.EV = New System.Windows.Forms.CheckBox()
        Me.VABS = New System.Windows.Forms.CheckBox()
        Me.Power = New System.Windows.Forms.CheckBox()
        Me.Aircon = New System.Windows.Forms.CheckBox()
        Me.IsAuto = New System.Windows.Forms.CheckBox()
        Me.EFI = New System.Windows.Forms.CheckBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.STD = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.SFD = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.EngineType = New System.Windows.Forms.ComboBox()
        Me.Series = New System.Windows.Forms.ComboBox()
        Me.Model = New System.Windows.Forms.ComboBox()
        Me.Make = New System.Windows.Forms.ComboBox()
        Me.ServicingTab = New System.Windows.Forms.TabPage()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.RSABut = New System.Windows.Forms.Button()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.RSAToDate = New System.Windows.Forms.TextBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.RSAFromDate = New System.Windows.Forms.TextBox()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.RSAFirstDate = New System.Windows.Forms.TextBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.RSANumber = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.ServiceScheduleBut = New System.Windows.Forms.Button()
        Me.Fleet = New System.Windows.Forms.CheckBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.FleetNo = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.DueMonths = New System.Windows.Forms.TextBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.DueOption12 = New System.Windows.Forms.RadioButton()
        Me.DueOption6 = New System.Windows.Forms.RadioButton()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.NextWarrantDate = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.RegoCheckDate = New System.Windows.Forms.TextBox()
        Me.ServiceRemindersBut = New System.Windows.Forms.Button()
        Me.DeliveryPanel = New System.Windows.Forms.Panel()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.DeliveryDateBut = New System.Windows.Forms.Button()
        Me.DeliveryDate = New System.Windows.Forms.TextBox()
        Me.NextServiceOdo = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.NextServiceDate = New System.Windows.Forms.TextBox()
        Me.NextServiceType = New System.Windows.Forms.TextBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.LastServiceOdo = New System.Windows.Forms.TextBox()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.LastServiceDate = New System.Windows.Forms.TextBox()
        Me.LastServiceType = New System.Windows.Forms.TextBox()
        Me.CommentsTab = New System.Windows.Forms.TabPage()
        Me.RemoveCommentBut = New System.Windows.Forms.Button()
        Me.AddCommentBut = New System.Windows.Forms.Button()
        Me.HaveComments = New System.Windows.Forms.TextBox()
        Me.CommentGrid = New TenTec.Windows.iGridLib.iGrid()
        Me.HistoryTab = New System.Windows.Forms.TabPage()
        Me.JobGrid = New TenTec.Windows.iGridLib.iGrid()
        Me.DriverTab = New System.Windows.Forms.TabPage()
        Me.CreateDriverSMSBut = New System.Windows.Forms.Button()
        Me.Label48 = New System.Windows.Forms.Label()
        Me.DriverContact = New System.Windows.Forms.TextBox()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Driver = New System.Windows.Forms.TextBox()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.DriverSMSGrid = New TenTec.Windows.iGridLib.iGrid()
        Me.ClientCompany = New System.Windows.Forms.TextBox()
        Me.Registration = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Odometer = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.EngineHours = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.RegState = New System.Windows.Forms.ComboBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.IsHidden = New System.Windows.Forms.CheckBox()
        Me.MakeModelID = New System.Windows.Forms.TextBox()
        Me.FleetStartOdo = New System.Windows.Forms.TextBox()
        Me.ClientID = New System.Windows.Forms.TextBox()
        Me.VehicleID = New System.Windows.Forms.TextBox()
        Me.IsSystem = New System.Windows.Forms.CheckBox()
        Me.TransHistBut = New System.Windows.Forms.Button()
        Me.NewOwnerBut = New System.Windows.Forms.Button()
        Me.VehicleTab.SuspendLayout()
        Me.DetailsTab.SuspendLayout()
        Me.OptionsBox.SuspendLayout()
        Me.ServicingTab.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.DeliveryPanel.SuspendLayout()
        Me.CommentsTab.SuspendLayout()
        CType(Me.CommentGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.HistoryTab.SuspendLayout()
        CType(Me.JobGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.DriverTab.SuspendLayout()
        CType(Me.DriverSMSGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBut.Image = CType(resources.GetObject("OKBut.Image"), System.Drawing.Image)
        Me.OKBut.Location = New System.Drawing.Point(703, 501)
        Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 67)
        Me.OKBut.TabIndex = 11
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
        Me.CancelBut.Location = New System.Drawing.Point(13, 501)
        Me.CancelBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.Size = New System.Drawing.Size(78, 67)
        Me.CancelBut.TabIndex = 8
        Me.CancelBut.TabStop = False
        Me.CancelBut.Text = "Cancel"
        Me.CancelBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CancelBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CancelBut.UseMnemonic = False
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'VehicleTab
        '
        Me.VehicleTab.Controls.Add(Me.DetailsTab)
        Me.VehicleTab.Controls.Add(Me.ServicingTab)
        Me.VehicleTab.Controls.Add(Me.CommentsTab)
        Me.VehicleTab.Controls.Add(Me.HistoryTab)
        Me.VehicleTab.Controls.Add(Me.DriverTab)
        Me.VehicleTab.ItemSize = New System.Drawing.Size(150, 19)
        Me.VehicleTab.Location = New System.Drawing.Point(13, 84)
        Me.VehicleTab.Name = "VehicleTab"
        Me.VehicleTab.SelectedIndex = 0
        Me.VehicleTab.Size = New System.Drawing.Size(768, 408)
        Me.VehicleTab.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.VehicleTab.TabIndex = 10
        '
        'DetailsTab
        '
        Me.DetailsTab.Controls.Add(Me.ModelCode)
        Me.DetailsTab.Controls.Add(Me.Type)
        Me.DetailsTab.Controls.Add(Me.Year)
        Me.DetailsTab.Controls.Add(Me.Month)
        Me.DetailsTab.Controls.Add(Me.Colour)
        Me.DetailsTab.Controls.Add(Me.FirstDateBut)
        Me.DetailsTab.Controls.Add(Me.BuildDateBut)
        Me.DetailsTab.Controls.Add(Me.EVType)
        Me.DetailsTab.Controls.Add(Me.AutoType)
        Me.DetailsTab.Controls.Add(Me.EFIType)
        Me.DetailsTab.Controls.Add(Me.FuelType)
        Me.DetailsTab.Controls.Add(Me.Label31)
        Me.DetailsTab.Controls.Add(Me.Trans)
        Me.DetailsTab.Controls.Add(Me.Label30)
        Me.DetailsTab.Controls.Add(Me.FirstDate)
        Me.DetailsTab.Controls.Add(Me.Label29)
        Me.DetailsTab.Controls.Add(Me.IgnitionKey)
        Me.DetailsTab.Controls.Add(Me.Label28)
        Me.DetailsTab.Controls.Add(Me.Doors)
        Me.DetailsTab.Controls.Add(Me.Label27)
        Me.DetailsTab.Controls.Add(Me.SeatingCap)
        Me.DetailsTab.Controls.Add(Me.Label26)
        Me.DetailsTab.Controls.Add(Me.EngineCap)
        Me.DetailsTab.Controls.Add(Me.Label25)
        Me.DetailsTab.Controls.Add(Me.BuildDate)
        Me.DetailsTab.Controls.Add(Me.Label24)
        Me.DetailsTab.Controls.Add(Me.RadioPIN)
        Me.DetailsTab.Controls.Add(Me.Label23)
        Me.DetailsTab.Controls.Add(Me.Label22)
        Me.DetailsTab.Controls.Add(Me.TyreSizesRear)
        Me.DetailsTab.Controls.Add(Me.Label21)
        Me.DetailsTab.Controls.Add(Me.TyreSizes)
        Me.DetailsTab.Controls.Add(Me.Label20)
        Me.DetailsTab.Controls.Add(Me.Cylinders)
        Me.DetailsTab.Controls.Add(Me.Label19)
        Me.DetailsTab.Controls.Add(Me.GMV)
        Me.DetailsTab.Controls.Add(Me.Label18)
        Me.DetailsTab.Controls.Add(Me.SecCode)
        Me.DetailsTab.Controls.Add(Me.Label17)
        Me.DetailsTab.Controls.Add(Me.EngineNumber)
        Me.DetailsTab.Controls.Add(Me.Label16)
        Me.DetailsTab.Controls.Add(Me.VINNumber)
        Me.DetailsTab.Controls.Add(Me.OptionsBox)
        Me.DetailsTab.Controls.Add(Me.Label13)
        Me.DetailsTab.Controls.Add(Me.Label14)
        Me.DetailsTab.Controls.Add(Me.Label11)
        Me.DetailsTab.Controls.Add(Me.Label12)
        Me.DetailsTab.Controls.Add(Me.STD)
        Me.DetailsTab.Controls.Add(Me.Label10)
        Me.DetailsTab.Controls.Add(Me.SFD)
        Me.DetailsTab.Controls.Add(Me.Label9)
        Me.DetailsTab.Controls.Add(Me.Label8)
        Me.DetailsTab.Controls.Add(Me.Label7)
        Me.DetailsTab.Controls.Add(Me.Label6)
        Me.DetailsTab.Controls.Add(Me.Label5)
        Me.DetailsTab.Controls.Add(Me.EngineType)
        Me.DetailsTab.Controls.Add(Me.Series)
        Me.DetailsTab.Controls.Add(Me.Model)
        Me.DetailsTab.Controls.Add(Me.Make)
        Me.DetailsTab.Location = New System.Drawing.Point(4, 23)
        Me.DetailsTab.Name = "DetailsTab"
        Me.DetailsTab.Padding = New System.Windows.Forms.Padding(3)
        Me.DetailsTab.Size = New System.Drawing.Size(760, 381)
        Me.DetailsTab.TabIndex = 0
        Me.DetailsTab.Text = "Details"
        Me.DetailsTab.UseVisualStyleBackColor = True
        '
        'ModelCode
        '
        Me.ModelCode.Location = New System.Drawing.Point(699, 71)
        Me.ModelCode.Margin = New System.Windows.Forms.Padding(5)
        Me.ModelCode.MaxLength = 100
        Me.ModelCode.Name = "ModelCode"
        Me.ModelCode.Size = New System.Drawing.Size(56, 22)
        Me.ModelCode.TabIndex = 88
        Me.ModelCode.Tag = "TextField"
        Me.ModelCode.Text = "ModelCode"
        Me.ModelCode.Visible = False
        '
        'Type
        '
        Me.Type.FormattingEnabled = True
        Me.Type.Items.AddRange(New Object() {"Sedan", "Station wagon", "Hatch", "Coupe", "4WD", "Commercial", "Convertible", "SUVFWD", "SUVRWD", "SUVAWD", "Ute"})
        Me.Type.Location = New System.Drawing.Point(591, 118)
        Me.Type.Name = "Type"
        Me.Type.Size = New System.Drawing.Size(90, 22)
        Me.Type.TabIndex = 9
        Me.Type.Tag = "TextField"
        '
        'Year
        '
        Me.Year.FormattingEnabled = True
        Me.Year.Location = New System.Drawing.Point(591, 86)
        Me.Year.Name = "Year"
        Me.Year.Size = New System.Drawing.Size(90, 22)
        Me.Year.TabIndex = 6
        Me.Year.Tag = "TextField"
        '
        'Month
        '
        Me.Month.FormattingEnabled = True
        Me.Month.Items.AddRange(New Object() {"January", "February", "March", "April", "May", "June", "July", "August", "September", "October", "November", "December"})
        Me.Month.Location = New System.Drawing.Point(433, 86)
        Me.Month.Name = "Month"
        Me.Month.Size = New System.Drawing.Size(90, 22)
        Me.Month.TabIndex = 5
        Me.Month.Tag = "TextField"
        '
        'Colour
        '
        Me.Colour.FormattingEnabled = True
        Me.Colour.Items.AddRange(New Object() {"Red", "Green", "Blue", "Yellow", "White", "Black", "Brown", "Purple", "Orange", "Gold", "Silver", "Pink", "Grey", "Beige"})
        Me.Colour.Location = New System.Drawing.Point(433, 118)
        Me.Colour.Name = "Colour"
        Me.Colour.Size = New System.Drawing.Size(90, 22)
        Me.Colour.TabIndex = 8
        Me.Colour.Tag = "TextField"
        '
        'FirstDateBut
        '
        Me.FirstDateBut.Location = New System.Drawing.Point(730, 337)
        Me.FirstDateBut.Name = "FirstDateBut"
        Me.FirstDateBut.Size = New System.Drawing.Size(16, 24)
        Me.FirstDateBut.TabIndex = 83
        Me.FirstDateBut.UseVisualStyleBackColor = True
        '
        'BuildDateBut
        '
        Me.BuildDateBut.Location = New System.Drawing.Point(507, 337)
        Me.BuildDateBut.Name = "BuildDateBut"
        Me.BuildDateBut.Size = New System.Drawing.Size(16, 24)
        Me.BuildDateBut.TabIndex = 82
        Me.BuildDateBut.UseVisualStyleBackColor = True
        '
        'EVType
        '
        Me.EVType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.EVType.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.EVType.FormattingEnabled = True
        Me.EVType.Items.AddRange(New Object() {"", "EV", "Hybrid", "PHEV"})
        Me.EVType.Location = New System.Drawing.Point(497, 180)
        Me.EVType.Name = "EVType"
        Me.EVType.Size = New System.Drawing.Size(72, 21)
        Me.EVType.TabIndex = 81
        Me.EVType.Tag = "TextField"
        Me.EVType.Visible = False
        '
        'AutoType
        '
        Me.AutoType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.AutoType.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.AutoType.FormattingEnabled = True
        Me.AutoType.Items.AddRange(New Object() {"", "CVT", "DCT"})
        Me.AutoType.Location = New System.Drawing.Point(153, 180)
        Me.AutoType.Name = "AutoType"
        Me.AutoType.Size = New System.Drawing.Size(72, 21)
        Me.AutoType.TabIndex = 79
        Me.AutoType.Tag = "TextField"
        Me.AutoType.Visible = False
        '
        'EFIType
        '
        Me.EFIType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.EFIType.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.EFIType.FormattingEnabled = True
        Me.EFIType.Items.AddRange(New Object() {"", "CRD", "GDI", "MPFI"})
        Me.EFIType.Location = New System.Drawing.Point(61, 180)
        Me.EFIType.Name = "EFIType"
        Me.EFIType.Size = New System.Drawing.Size(72, 21)
        Me.EFIType.TabIndex = 78
        Me.EFIType.Tag = "TextField"
        Me.EFIType.Visible = False
        '
        'FuelType
        '
        Me.FuelType.FormattingEnabled = True
        Me.FuelType.Items.AddRange(New Object() {"ULP", "PULP", "LRP", "LPG", "ULP/LPG", "Diesel", "Diesel/LPG"})
        Me.FuelType.Location = New System.Drawing.Point(425, 274)
        Me.FuelType.Name = "FuelType"
        Me.FuelType.Size = New System.Drawing.Size(121, 22)
        Me.FuelType.TabIndex = 17
        Me.FuelType.Tag = "TextField"
        '
        'Label31
        '
        Me.Label31.Location = New System.Drawing.Point(147, 341)
        Me.Label31.Margin = New System.Windows.Forms.Padding(5)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(63, 14)
        Me.Label31.TabIndex = 76
        Me.Label31.Text = "Trans#"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Trans
        '
        Me.Trans.Location = New System.Drawing.Point(216, 338)
        Me.Trans.Margin = New System.Windows.Forms.Padding(5)
        Me.Trans.MaxLength = 100
        Me.Trans.Name = "Trans"
        Me.Trans.Size = New System.Drawing.Size(82, 22)
        Me.Trans.TabIndex = 23
        Me.Trans.Tag = "TextField"
        '
        'Label30
        '
        Me.Label30.Location = New System.Drawing.Point(579, 341)
        Me.Label30.Margin = New System.Windows.Forms.Padding(5)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(63, 14)
        Me.Label30.TabIndex = 74
        Me.Label30.Text = "First date"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'FirstDate
        '
        Me.FirstDate.Location = New System.Drawing.Point(648, 338)
        Me.FirstDate.Margin = New System.Windows.Forms.Padding(5)
        Me.FirstDate.MaxLength = 100
        Me.FirstDate.Name = "FirstDate"
        Me.FirstDate.Size = New System.Drawing.Size(82, 22)
        Me.FirstDate.TabIndex = 25
        Me.FirstDate.Tag = "DateField"
        '
        'Label29
        '
        Me.Label29.Location = New System.Drawing.Point(579, 309)
        Me.Label29.Margin = New System.Windows.Forms.Padding(5)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(63, 14)
        Me.Label29.TabIndex = 72
        Me.Label29.Text = "Reference"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'IgnitionKey
        '
        Me.IgnitionKey.Location = New System.Drawing.Point(648, 306)
        Me.IgnitionKey.Margin = New System.Windows.Forms.Padding(5)
        Me.IgnitionKey.MaxLength = 100
        Me.IgnitionKey.Name = "IgnitionKey"
        Me.IgnitionKey.Size = New System.Drawing.Size(82, 22)
        Me.IgnitionKey.TabIndex = 21
        Me.IgnitionKey.Tag = "TextField"
        '
        'Label28
        '
        Me.Label28.Location = New System.Drawing.Point(579, 277)
        Me.Label28.Margin = New System.Windows.Forms.Padding(5)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(63, 14)
        Me.Label28.TabIndex = 70
        Me.Label28.Text = "Doors"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Doors
        '
        Me.Doors.Location = New System.Drawing.Point(648, 274)
        Me.Doors.Margin = New System.Windows.Forms.Padding(5)
        Me.Doors.MaxLength = 100
        Me.Doors.Name = "Doors"
        Me.Doors.Size = New System.Drawing.Size(49, 22)
        Me.Doors.TabIndex = 18
        Me.Doors.Tag = "TextField"
        '
        'Label27
        '
        Me.Label27.Location = New System.Drawing.Point(564, 245)
        Me.Label27.Margin = New System.Windows.Forms.Padding(5)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(78, 14)
        Me.Label27.TabIndex = 68
        Me.Label27.Text = "Seating cap."
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SeatingCap
        '
        Me.SeatingCap.Location = New System.Drawing.Point(648, 242)
        Me.SeatingCap.Margin = New System.Windows.Forms.Padding(5)
        Me.SeatingCap.MaxLength = 100
        Me.SeatingCap.Name = "SeatingCap"
        Me.SeatingCap.Size = New System.Drawing.Size(82, 22)
        Me.SeatingCap.TabIndex = 15
        Me.SeatingCap.Tag = "TextField"
        '
        'Label26
        '
        Me.Label26.Location = New System.Drawing.Point(564, 213)
        Me.Label26.Margin = New System.Windows.Forms.Padding(5)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(78, 14)
        Me.Label26.TabIndex = 66
        Me.Label26.Text = "Engine cap."
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'EngineCap
        '
        Me.EngineCap.Location = New System.Drawing.Point(648, 210)
        Me.EngineCap.Margin = New System.Windows.Forms.Padding(5)
        Me.EngineCap.MaxLength = 100
        Me.EngineCap.Name = "EngineCap"
        Me.EngineCap.Size = New System.Drawing.Size(82, 22)
        Me.EngineCap.TabIndex = 12
        Me.EngineCap.Tag = "TextField"
        '
        'Label25
        '
        Me.Label25.Location = New System.Drawing.Point(356, 341)
        Me.Label25.Margin = New System.Windows.Forms.Padding(5)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(63, 14)
        Me.Label25.TabIndex = 64
        Me.Label25.Text = "Build date"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'BuildDate
        '
        Me.BuildDate.Location = New System.Drawing.Point(425, 338)
        Me.BuildDate.Margin = New System.Windows.Forms.Padding(5)
        Me.BuildDate.MaxLength = 100
        Me.BuildDate.Name = "BuildDate"
        Me.BuildDate.Size = New System.Drawing.Size(82, 22)
        Me.BuildDate.TabIndex = 24
        Me.BuildDate.Tag = "DateField"
        '
        'Label24
        '
        Me.Label24.Location = New System.Drawing.Point(356, 309)
        Me.Label24.Margin = New System.Windows.Forms.Padding(5)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(63, 14)
        Me.Label24.TabIndex = 62
        Me.Label24.Text = "Radio PIN"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'RadioPIN
        '
        Me.RadioPIN.Location = New System.Drawing.Point(425, 306)
        Me.RadioPIN.Margin = New System.Windows.Forms.Padding(5)
        Me.RadioPIN.MaxLength = 100
        Me.RadioPIN.Name = "RadioPIN"
        Me.RadioPIN.Size = New System.Drawing.Size(121, 22)
        Me.RadioPIN.TabIndex = 20
        Me.RadioPIN.Tag = "TextField"
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(356, 277)
        Me.Label23.Margin = New System.Windows.Forms.Padding(5)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(63, 14)
        Me.Label23.TabIndex = 60
        Me.Label23.Text = "Fuel type"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(323, 245)
        Me.Label22.Margin = New System.Windows.Forms.Padding(5)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(96, 14)
        Me.Label22.TabIndex = 58
        Me.Label22.Text = "Tyre size (rear)"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TyreSizesRear
        '
        Me.TyreSizesRear.Location = New System.Drawing.Point(425, 242)
        Me.TyreSizesRear.Margin = New System.Windows.Forms.Padding(5)
        Me.TyreSizesRear.MaxLength = 100
        Me.TyreSizesRear.Name = "TyreSizesRear"
        Me.TyreSizesRear.Size = New System.Drawing.Size(121, 22)
        Me.TyreSizesRear.TabIndex = 14
        Me.TyreSizesRear.Tag = "TextField"
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(323, 213)
        Me.Label21.Margin = New System.Windows.Forms.Padding(5)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(96, 14)
        Me.Label21.TabIndex = 56
        Me.Label21.Text = "Tyre size (front)"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TyreSizes
        '
        Me.TyreSizes.Location = New System.Drawing.Point(425, 210)
        Me.TyreSizes.Margin = New System.Windows.Forms.Padding(5)
        Me.TyreSizes.MaxLength = 100
        Me.TyreSizes.Name = "TyreSizes"
        Me.TyreSizes.Size = New System.Drawing.Size(121, 22)
        Me.TyreSizes.TabIndex = 11
        Me.TyreSizes.Tag = "TextField"
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(15, 341)
        Me.Label20.Margin = New System.Windows.Forms.Padding(5)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(63, 14)
        Me.Label20.TabIndex = 54
        Me.Label20.Text = "Cylinders"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Cylinders
        '
        Me.Cylinders.Location = New System.Drawing.Point(84, 338)
        Me.Cylinders.Margin = New System.Windows.Forms.Padding(5)
        Me.Cylinders.MaxLength = 100
        Me.Cylinders.Name = "Cylinders"
        Me.Cylinders.Size = New System.Drawing.Size(49, 22)
        Me.Cylinders.TabIndex = 22
        Me.Cylinders.Tag = "TextField"
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(15, 309)
        Me.Label19.Margin = New System.Windows.Forms.Padding(5)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(63, 14)
        Me.Label19.TabIndex = 52
        Me.Label19.Text = "GVM"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GMV
        '
        Me.GMV.Location = New System.Drawing.Point(84, 306)
        Me.GMV.Margin = New System.Windows.Forms.Padding(5)
        Me.GMV.MaxLength = 100
        Me.GMV.Name = "GMV"
        Me.GMV.Size = New System.Drawing.Size(214, 22)
        Me.GMV.TabIndex = 19
        Me.GMV.Tag = "TextField"
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(15, 277)
        Me.Label18.Margin = New System.Windows.Forms.Padding(5)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(63, 14)
        Me.Label18.TabIndex = 50
        Me.Label18.Text = "Security"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SecCode
        '
        Me.SecCode.Location = New System.Drawing.Point(84, 274)
        Me.SecCode.Margin = New System.Windows.Forms.Padding(5)
        Me.SecCode.MaxLength = 100
        Me.SecCode.Name = "SecCode"
        Me.SecCode.Size = New System.Drawing.Size(214, 22)
        Me.SecCode.TabIndex = 16
        Me.SecCode.Tag = "TextField"
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(8, 245)
        Me.Label17.Margin = New System.Windows.Forms.Padding(5)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(70, 14)
        Me.Label17.TabIndex = 48
        Me.Label17.Text = "Engine No."
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'EngineNumber
        '
        Me.EngineNumber.Location = New System.Drawing.Point(84, 242)
        Me.EngineNumber.Margin = New System.Windows.Forms.Padding(5)
        Me.EngineNumber.MaxLength = 100
        Me.EngineNumber.Name = "EngineNumber"
        Me.EngineNumber.Size = New System.Drawing.Size(214, 22)
        Me.EngineNumber.TabIndex = 13
        Me.EngineNumber.Tag = "TextField"
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(15, 213)
        Me.Label16.Margin = New System.Windows.Forms.Padding(5)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(63, 14)
        Me.Label16.TabIndex = 46
        Me.Label16.Text = "VIN"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'VINNumber
        '
        Me.VINNumber.Location = New System.Drawing.Point(84, 210)
        Me.VINNumber.Margin = New System.Windows.Forms.Padding(5)
        Me.VINNumber.MaxLength = 100
        Me.VINNumber.Name = "VINNumber"
        Me.VINNumber.Size = New System.Drawing.Size(214, 22)
        Me.VINNumber.TabIndex = 10
        Me.VINNumber.Tag = "TextField"
        '
        'OptionsBox
        '
        Me.OptionsBox.Controls.Add(Me.DSG)
        Me.OptionsBox.Controls.Add(Me.EV)
        Me.OptionsBox.Controls.Add(Me.VABS)
        Me.OptionsBox.Controls.Add(Me.Power)
        Me.OptionsBox.Controls.Add(Me.Aircon)
        Me.OptionsBox.Controls.Add(Me.IsAuto)
        Me.OptionsBox.Controls.Add(Me.EFI)
        Me.OptionsBox.Location = New System.Drawing.Point(51, 148)
        Me.OptionsBox.Name = "OptionsBox"
        Me.OptionsBox.Size = New System.Drawing.Size(630, 43)
        Me.OptionsBox.TabIndex = 44
        Me.OptionsBox.TabStop = False
        Me.OptionsBox.Text = "Options"
        '
        'DSG
        '
        Me.DSG.AutoSize = True
        Me.DSG.Location = New System.Drawing.Point(532, 16)
        Me.DSG.Name = "DSG"
        Me.DSG.Size = New System.Drawing.Size(49, 18)
        Me.DSG.TabIndex = 6
        Me.DSG.Tag = "CheckField"
        Me.DSG.Text = "DSG"
        Me.DSG.UseVisualStyleBackColor = True
        '
        'EV
        '
        Me.EV.AutoSize = True
        Me.EV.Location = New System.Drawing.Point(446, 16)
        Me.EV.Name = "EV"
        Me.EV.Size = New System.Drawing.Size(41, 18)
        Me.EV.TabIndex = 5
        Me.EV.Tag = "CheckField"
        Me.EV.Text = "EV"
        Me.EV.UseVisualStyleBackColor = True
        '
        'VABS
        '
        Me.VABS.AutoSize = True
        Me.VABS.Location = New System.Drawing.Point(356, 16)
        Me.VABS.Name = "VABS"
        Me.VABS.Size = New System.Drawing.Size(48, 18)
        Me.VABS.TabIndex = 4
        Me.VABS.Tag = "CheckField"
        Me.VABS.Text = "ABS"
        Me.VABS.UseVisualStyleBackColor = True
        '
        'Power
        '
        Me.Power.AutoSize = True
        Me.Power.Location = New System.Drawing.Point(272, 16)
        Me.Power.Name = "Power"
        Me.Power.Size = New System.Drawing.Size(67, 18)
        Me.Power.TabIndex = 3
        Me.Power.Tag = "CheckField"
        Me.Power.Text = "Pwr Str"
        Me.Power.UseVisualStyleBackColor = True
        '
        'Aircon
        '
        Me.Aircon.AutoSize = True
        Me.Aircon.Location = New System.Drawing.Point(187, 16)
        Me.Aircon.Name = "Aircon"
        Me.Aircon.Size = New System.Drawing.Size(60, 18)
        Me.Aircon.TabIndex = 2
        Me.Aircon.Tag = "CheckField"
        Me.Aircon.Text = "Aircon"
        Me.Aircon.UseVisualStyleBackColor = True
        '
        'IsAuto
        '
        Me.IsAuto.AutoSize = True
        Me.IsAuto.Location = New System.Drawing.Point(102, 16)
        Me.IsAuto.Name = "IsAuto"
        Me.IsAuto.Size = New System.Drawing.Size(53, 18)
        Me.IsAuto.TabIndex = 1
        Me.IsAuto.Tag = "CheckField"
        Me.IsAuto.Text = "Auto"
        Me.IsAuto.UseVisualStyleBackColor = True
        '
        'EFI
        '
        Me.EFI.AutoSize = True
        Me.EFI.Location = New System.Drawing.Point(10, 16)
        Me.EFI.Name = "EFI"
        Me.EFI.Size = New System.Drawing.Size(43, 18)
        Me.EFI.TabIndex = 0
        Me.EFI.Tag = "CheckField"
        Me.EFI.Text = "EFI"
        Me.EFI.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(360, 121)
        Me.Label13.Margin = New System.Windows.Forms.Padding(5)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(63, 14)
        Me.Label13.TabIndex = 34
        Me.Label13.Text = "Colour"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(360, 89)
        Me.Label14.Margin = New System.Windows.Forms.Padding(5)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(63, 14)
        Me.Label14.TabIndex = 32
        Me.Label14.Text = "Month"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(520, 121)
        Me.Label11.Margin = New System.Windows.Forms.Padding(5)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(63, 14)
        Me.Label11.TabIndex = 30
        Me.Label11.Text = "Type"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(520, 89)
        Me.Label12.Margin = New System.Windows.Forms.Padding(5)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(63, 14)
        Me.Label12.TabIndex = 28
        Me.Label12.Text = "Year"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'STD
        '
        Me.STD.Location = New System.Drawing.Point(250, 118)
        Me.STD.Margin = New System.Windows.Forms.Padding(5)
        Me.STD.MaxLength = 100
        Me.STD.Name = "STD"
        Me.STD.ReadOnly = True
        Me.STD.Size = New System.Drawing.Size(82, 22)
        Me.STD.TabIndex = 7
        Me.STD.Tag = ""
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(177, 121)
        Me.Label10.Margin = New System.Windows.Forms.Padding(5)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(63, 14)
        Me.Label10.TabIndex = 26
        Me.Label10.Text = "Series to"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'SFD
        '
        Me.SFD.Location = New System.Drawing.Point(250, 86)
        Me.SFD.Margin = New System.Windows.Forms.Padding(5)
        Me.SFD.MaxLength = 100
        Me.SFD.Name = "SFD"
        Me.SFD.ReadOnly = True
        Me.SFD.Size = New System.Drawing.Size(82, 22)
        Me.SFD.TabIndex = 4
        Me.SFD.Tag = ""
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(170, 89)
        Me.Label9.Margin = New System.Windows.Forms.Padding(5)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(70, 14)
        Me.Label9.TabIndex = 24
        Me.Label9.Text = "Series from"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(345, 54)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(82, 21)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "Engine type"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(9, 54)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(69, 21)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Series"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(358, 23)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(69, 21)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Model"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(9, 23)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(69, 21)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Make"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'EngineType
        '
        Me.EngineType.FormattingEnabled = True
        Me.EngineType.Location = New System.Drawing.Point(433, 54)
        Me.EngineType.MaxLength = 50
        Me.EngineType.Name = "EngineType"
        Me.EngineType.Size = New System.Drawing.Size(248, 22)
        Me.EngineType.TabIndex = 3
        Me.EngineType.Tag = "TextField"
        '
        'Series
        '
        Me.Series.FormattingEnabled = True
        Me.Series.Location = New System.Drawing.Point(84, 54)
        Me.Series.MaxLength = 50
        Me.Series.Name = "Series"
        Me.Series.Size = New System.Drawing.Size(248, 22)
        Me.Series.TabIndex = 2
        Me.Series.Tag = "TextField"
        '
        'Model
        '
        Me.Model.FormattingEnabled = True
        Me.Model.Location = New System.Drawing.Point(433, 23)
        Me.Model.MaxLength = 50
        Me.Model.Name = "Model"
        Me.Model.Size = New System.Drawing.Size(248, 22)
        Me.Model.TabIndex = 1
        Me.Model.Tag = "TextField"
        '
        'Make
        '
        Me.Make.FormattingEnabled = True
        Me.Make.Location = New System.Drawing.Point(84, 23)
        Me.Make.MaxLength = 50
        Me.Make.Name = "Make"
        Me.Make.Size = New System.Drawing.Size(248, 22)
        Me.Make.TabIndex = 0
        Me.Make.Tag = "TextField"
        '
        'ServicingTab
        '
        Me.ServicingTab.Controls.Add(Me.GroupBox3)
        Me.ServicingTab.Controls.Add(Me.GroupBox2)
        Me.ServicingTab.Controls.Add(Me.GroupBox1)
        Me.ServicingTab.Controls.Add(Me.ServiceRemindersBut)
        Me.ServicingTab.Controls.Add(Me.DeliveryPanel)
        Me.ServicingTab.Controls.Add(Me.NextServiceOdo)
        Me.ServicingTab.Controls.Add(Me.Label36)
        Me.ServicingTab.Controls.Add(Me.NextServiceDate)
        Me.ServicingTab.Controls.Add(Me.NextServiceType)
        Me.ServicingTab.Controls.Add(Me.Label35)
        Me.ServicingTab.Controls.Add(Me.Label34)
        Me.ServicingTab.Controls.Add(Me.Label33)
        Me.ServicingTab.Controls.Add(Me.LastServiceOdo)
        Me.ServicingTab.Controls.Add(Me.Label32)
        Me.ServicingTab.Controls.Add(Me.LastServiceDate)
        Me.ServicingTab.Controls.Add(Me.LastServiceType)
        Me.ServicingTab.Location = New System.Drawing.Point(4, 23)
        Me.ServicingTab.Name = "ServicingTab"
        Me.ServicingTab.Padding = New System.Windows.Forms.Padding(3)
        Me.ServicingTab.Size = New System.Drawing.Size(760, 381)
        Me.ServicingTab.TabIndex = 1
        Me.ServicingTab.Text = "Servicing"
        Me.ServicingTab.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.RSABut)
        Me.GroupBox3.Controls.Add(Me.Label41)
        Me.GroupBox3.Controls.Add(Me.RSAToDate)
        Me.GroupBox3.Controls.Add(Me.Label45)
        Me.GroupBox3.Controls.Add(Me.RSAFromDate)
        Me.GroupBox3.Controls.Add(Me.Label42)
        Me.GroupBox3.Controls.Add(Me.RSAFirstDate)
        Me.GroupBox3.Controls.Add(Me.Label44)
        Me.GroupBox3.Controls.Add(Me.RSANumber)
        Me.GroupBox3.Location = New System.Drawing.Point(19, 242)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(569, 91)
        Me.GroupBox3.TabIndex = 92
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "RSA cover"
        '
        'RSABut
        '
        Me.RSABut.Location = New System.Drawing.Point(381, 33)
        Me.RSABut.Name = "RSABut"
        Me.RSABut.Size = New System.Drawing.Size(163, 27)
        Me.RSABut.TabIndex = 4
        Me.RSABut.Text = "Print/send RSA issue..."
        Me.RSABut.UseVisualStyleBackColor = True
        '
        'Label41
        '
        Me.Label41.Location = New System.Drawing.Point(205, 55)
        Me.Label41.Margin = New System.Windows.Forms.Padding(5)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(69, 14)
        Me.Label41.TabIndex = 7
        Me.Label41.Text = "Valid to"
        '
        'RSAToDate
        '
        Me.RSAToDate.Location = New System.Drawing.Point(278, 52)
        Me.RSAToDate.Margin = New System.Windows.Forms.Padding(5)
        Me.RSAToDate.MaxLength = 100
        Me.RSAToDate.Name = "RSAToDate"
        Me.RSAToDate.Size = New System.Drawing.Size(82, 22)
        Me.RSAToDate.TabIndex = 8
        Me.RSAToDate.Tag = "DateField"
        '
        'Label45
        '
        Me.Label45.Location = New System.Drawing.Point(12, 55)
        Me.Label45.Margin = New System.Windows.Forms.Padding(5)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(78, 14)
        Me.Label45.TabIndex = 5
        Me.Label45.Text = "Valid from"
        '
        'RSAFromDate
        '
        Me.RSAFromDate.Location = New System.Drawing.Point(95, 52)
        Me.RSAFromDate.Margin = New System.Windows.Forms.Padding(5)
        Me.RSAFromDate.MaxLength = 100
        Me.RSAFromDate.Name = "RSAFromDate"
        Me.RSAFromDate.Size = New System.Drawing.Size(82, 22)
        Me.RSAFromDate.TabIndex = 6
        Me.RSAFromDate.Tag = "DateField"
        '
        'Label42
        '
        Me.Label42.Location = New System.Drawing.Point(205, 24)
        Me.Label42.Margin = New System.Windows.Forms.Padding(5)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(69, 14)
        Me.Label42.TabIndex = 2
        Me.Label42.Text = "First issued"
        '
        'RSAFirstDate
        '
        Me.RSAFirstDate.Location = New System.Drawing.Point(278, 21)
        Me.RSAFirstDate.Margin = New System.Windows.Forms.Padding(5)
        Me.RSAFirstDate.MaxLength = 100
        Me.RSAFirstDate.Name = "RSAFirstDate"
        Me.RSAFirstDate.Size = New System.Drawing.Size(82, 22)
        Me.RSAFirstDate.TabIndex = 3
        Me.RSAFirstDate.Tag = "DateField"
        '
        'Label44
        '
        Me.Label44.Location = New System.Drawing.Point(12, 24)
        Me.Label44.Margin = New System.Windows.Forms.Padding(5)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(78, 14)
        Me.Label44.TabIndex = 0
        Me.Label44.Text = "Member No."
        '
        'RSANumber
        '
        Me.RSANumber.Location = New System.Drawing.Point(95, 21)
        Me.RSANumber.Margin = New System.Windows.Forms.Padding(5)
        Me.RSANumber.MaxLength = 100
        Me.RSANumber.Name = "RSANumber"
        Me.RSANumber.Size = New System.Drawing.Size(82, 22)
        Me.RSANumber.TabIndex = 1
        Me.RSANumber.Tag = "TextField"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.ServiceScheduleBut)
        Me.GroupBox2.Controls.Add(Me.Fleet)
        Me.GroupBox2.Controls.Add(Me.Label43)
        Me.GroupBox2.Controls.Add(Me.FleetNo)
        Me.GroupBox2.Location = New System.Drawing.Point(524, 102)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(165, 121)
        Me.GroupBox2.TabIndex = 91
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Fleet"
        '
        'ServiceScheduleBut
        '
        Me.ServiceScheduleBut.Enabled = False
        Me.ServiceScheduleBut.Location = New System.Drawing.Point(14, 79)
        Me.ServiceScheduleBut.Name = "ServiceScheduleBut"
        Me.ServiceScheduleBut.Size = New System.Drawing.Size(136, 27)
        Me.ServiceScheduleBut.TabIndex = 0
        Me.ServiceScheduleBut.Text = "Service schedule..."
        Me.ServiceScheduleBut.UseVisualStyleBackColor = True
        '
        'Fleet
        '
        Me.Fleet.AutoSize = True
        Me.Fleet.Location = New System.Drawing.Point(13, 23)
        Me.Fleet.Name = "Fleet"
        Me.Fleet.Size = New System.Drawing.Size(94, 18)
        Me.Fleet.TabIndex = 0
        Me.Fleet.Tag = "CheckField"
        Me.Fleet.Text = "Fleet vehicle"
        Me.Fleet.UseVisualStyleBackColor = True
        '
        'Label43
        '
        Me.Label43.Location = New System.Drawing.Point(14, 52)
        Me.Label43.Margin = New System.Windows.Forms.Padding(5)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(50, 14)
        Me.Label43.TabIndex = 1
        Me.Label43.Text = "Fleet #"
        '
        'FleetNo
        '
        Me.FleetNo.Location = New System.Drawing.Point(68, 49)
        Me.FleetNo.Margin = New System.Windows.Forms.Padding(5)
        Me.FleetNo.MaxLength = 100
        Me.FleetNo.Name = "FleetNo"
        Me.FleetNo.Size = New System.Drawing.Size(82, 22)
        Me.FleetNo.TabIndex = 2
        Me.FleetNo.Tag = "TextField"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.DueMonths)
        Me.GroupBox1.Controls.Add(Me.Label40)
        Me.GroupBox1.Controls.Add(Me.DueOption12)
        Me.GroupBox1.Controls.Add(Me.DueOption6)
        Me.GroupBox1.Controls.Add(Me.Label39)
        Me.GroupBox1.Controls.Add(Me.NextWarrantDate)
        Me.GroupBox1.Controls.Add(Me.Label38)
        Me.GroupBox1.Controls.Add(Me.RegoCheckDate)
        Me.GroupBox1.Location = New System.Drawing.Point(19, 141)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(376, 82)
        Me.GroupBox1.TabIndex = 90
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Rego/Warrant"
        '
        'DueMonths
        '
        Me.DueMonths.Location = New System.Drawing.Point(278, 50)
        Me.DueMonths.Margin = New System.Windows.Forms.Padding(5)
        Me.DueMonths.MaxLength = 100
        Me.DueMonths.Name = "DueMonths"
        Me.DueMonths.Size = New System.Drawing.Size(82, 22)
        Me.DueMonths.TabIndex = 7
        Me.DueMonths.Tag = "TextField"
        Me.DueMonths.Visible = False
        '
        'Label40
        '
        Me.Label40.Location = New System.Drawing.Point(12, 53)
        Me.Label40.Margin = New System.Windows.Forms.Padding(5)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(78, 14)
        Me.Label40.TabIndex = 4
        Me.Label40.Text = "Due every:"
        '
        'DueOption12
        '
        Me.DueOption12.AutoSize = True
        Me.DueOption12.Location = New System.Drawing.Point(187, 51)
        Me.DueOption12.Name = "DueOption12"
        Me.DueOption12.Size = New System.Drawing.Size(84, 18)
        Me.DueOption12.TabIndex = 6
        Me.DueOption12.TabStop = True
        Me.DueOption12.Text = "12 months"
        Me.DueOption12.UseVisualStyleBackColor = True
        '
        'DueOption6
        '
        Me.DueOption6.AutoSize = True
        Me.DueOption6.Location = New System.Drawing.Point(95, 51)
        Me.DueOption6.Name = "DueOption6"
        Me.DueOption6.Size = New System.Drawing.Size(77, 18)
        Me.DueOption6.TabIndex = 5
        Me.DueOption6.TabStop = True
        Me.DueOption6.Text = "6 months"
        Me.DueOption6.UseVisualStyleBackColor = True
        '
        'Label39
        '
        Me.Label39.Location = New System.Drawing.Point(195, 24)
        Me.Label39.Margin = New System.Windows.Forms.Padding(5)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(78, 14)
        Me.Label39.TabIndex = 2
        Me.Label39.Text = "Warrant due"
        '
        'NextWarrantDate
        '
        Me.NextWarrantDate.Location = New System.Drawing.Point(278, 21)
        Me.NextWarrantDate.Margin = New System.Windows.Forms.Padding(5)
        Me.NextWarrantDate.MaxLength = 100
        Me.NextWarrantDate.Name = "NextWarrantDate"
        Me.NextWarrantDate.Size = New System.Drawing.Size(82, 22)
        Me.NextWarrantDate.TabIndex = 3
        Me.NextWarrantDate.Tag = "DateField"
        '
        'Label38
        '
        Me.Label38.Location = New System.Drawing.Point(12, 24)
        Me.Label38.Margin = New System.Windows.Forms.Padding(5)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(78, 14)
        Me.Label38.TabIndex = 0
        Me.Label38.Text = "Rego check"
        '
        'RegoCheckDate
        '
        Me.RegoCheckDate.Location = New System.Drawing.Point(95, 21)
        Me.RegoCheckDate.Margin = New System.Windows.Forms.Padding(5)
        Me.RegoCheckDate.MaxLength = 100
        Me.RegoCheckDate.Name = "RegoCheckDate"
        Me.RegoCheckDate.Size = New System.Drawing.Size(82, 22)
        Me.RegoCheckDate.TabIndex = 1
        Me.RegoCheckDate.Tag = "DateField"
        '
        'ServiceRemindersBut
        '
        Me.ServiceRemindersBut.Location = New System.Drawing.Point(524, 46)
        Me.ServiceRemindersBut.Name = "ServiceRemindersBut"
        Me.ServiceRemindersBut.Size = New System.Drawing.Size(187, 27)
        Me.ServiceRemindersBut.TabIndex = 6
        Me.ServiceRemindersBut.Text = "Service reminders..."
        Me.ServiceRemindersBut.UseVisualStyleBackColor = True
        '
        'DeliveryPanel
        '
        Me.DeliveryPanel.Controls.Add(Me.Label37)
        Me.DeliveryPanel.Controls.Add(Me.DeliveryDateBut)
        Me.DeliveryPanel.Controls.Add(Me.DeliveryDate)
        Me.DeliveryPanel.Location = New System.Drawing.Point(15, 91)
        Me.DeliveryPanel.Name = "DeliveryPanel"
        Me.DeliveryPanel.Size = New System.Drawing.Size(193, 32)
        Me.DeliveryPanel.TabIndex = 88
        '
        'Label37
        '
        Me.Label37.Location = New System.Drawing.Point(4, 9)
        Me.Label37.Margin = New System.Windows.Forms.Padding(5)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(78, 14)
        Me.Label37.TabIndex = 90
        Me.Label37.Text = "Delivery"
        '
        'DeliveryDateBut
        '
        Me.DeliveryDateBut.Location = New System.Drawing.Point(169, 4)
        Me.DeliveryDateBut.Name = "DeliveryDateBut"
        Me.DeliveryDateBut.Size = New System.Drawing.Size(16, 24)
        Me.DeliveryDateBut.TabIndex = 1
        Me.DeliveryDateBut.UseVisualStyleBackColor = True
        '
        'DeliveryDate
        '
        Me.DeliveryDate.Location = New System.Drawing.Point(87, 5)
        Me.DeliveryDate.Margin = New System.Windows.Forms.Padding(5)
        Me.DeliveryDate.MaxLength = 100
        Me.DeliveryDate.Name = "DeliveryDate"
        Me.DeliveryDate.Size = New System.Drawing.Size(82, 22)
        Me.DeliveryDate.TabIndex = 0
        Me.DeliveryDate.Tag = "DateField"
        '
        'NextServiceOdo
        '
        Me.NextServiceOdo.Location = New System.Drawing.Point(185, 62)
        Me.NextServiceOdo.Margin = New System.Windows.Forms.Padding(5)
        Me.NextServiceOdo.MaxLength = 100
        Me.NextServiceOdo.Name = "NextServiceOdo"
        Me.NextServiceOdo.Size = New System.Drawing.Size(82, 22)
        Me.NextServiceOdo.TabIndex = 4
        Me.NextServiceOdo.Tag = "ZNumberField"
        '
        'Label36
        '
        Me.Label36.Location = New System.Drawing.Point(19, 65)
        Me.Label36.Margin = New System.Windows.Forms.Padding(5)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(78, 14)
        Me.Label36.TabIndex = 77
        Me.Label36.Text = "Next service"
        '
        'NextServiceDate
        '
        Me.NextServiceDate.Location = New System.Drawing.Point(102, 62)
        Me.NextServiceDate.Margin = New System.Windows.Forms.Padding(5)
        Me.NextServiceDate.MaxLength = 100
        Me.NextServiceDate.Name = "NextServiceDate"
        Me.NextServiceDate.Size = New System.Drawing.Size(82, 22)
        Me.NextServiceDate.TabIndex = 3
        Me.NextServiceDate.Tag = "DateField"
        '
        'NextServiceType
        '
        Me.NextServiceType.Location = New System.Drawing.Point(268, 62)
        Me.NextServiceType.Margin = New System.Windows.Forms.Padding(5)
        Me.NextServiceType.MaxLength = 100
        Me.NextServiceType.Name = "NextServiceType"
        Me.NextServiceType.Size = New System.Drawing.Size(214, 22)
        Me.NextServiceType.TabIndex = 5
        Me.NextServiceType.Tag = "TextField"
        '
        'Label35
        '
        Me.Label35.Location = New System.Drawing.Point(268, 18)
        Me.Label35.Margin = New System.Windows.Forms.Padding(5)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(82, 14)
        Me.Label35.TabIndex = 74
        Me.Label35.Text = "Type"
        '
        'Label34
        '
        Me.Label34.Location = New System.Drawing.Point(185, 18)
        Me.Label34.Margin = New System.Windows.Forms.Padding(5)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(82, 14)
        Me.Label34.TabIndex = 73
        Me.Label34.Text = "Odo"
        '
        'Label33
        '
        Me.Label33.Location = New System.Drawing.Point(102, 18)
        Me.Label33.Margin = New System.Windows.Forms.Padding(5)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(82, 14)
        Me.Label33.TabIndex = 72
        Me.Label33.Text = "Date"
        '
        'LastServiceOdo
        '
        Me.LastServiceOdo.Location = New System.Drawing.Point(185, 38)
        Me.LastServiceOdo.Margin = New System.Windows.Forms.Padding(5)
        Me.LastServiceOdo.MaxLength = 100
        Me.LastServiceOdo.Name = "LastServiceOdo"
        Me.LastServiceOdo.Size = New System.Drawing.Size(82, 22)
        Me.LastServiceOdo.TabIndex = 1
        Me.LastServiceOdo.Tag = "ZNumberField"
        '
        'Label32
        '
        Me.Label32.Location = New System.Drawing.Point(19, 41)
        Me.Label32.Margin = New System.Windows.Forms.Padding(5)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(78, 14)
        Me.Label32.TabIndex = 70
        Me.Label32.Text = "Last service"
        '
        'LastServiceDate
        '
        Me.LastServiceDate.Location = New System.Drawing.Point(102, 38)
        Me.LastServiceDate.Margin = New System.Windows.Forms.Padding(5)
        Me.LastServiceDate.MaxLength = 100
        Me.LastServiceDate.Name = "LastServiceDate"
        Me.LastServiceDate.Size = New System.Drawing.Size(82, 22)
        Me.LastServiceDate.TabIndex = 0
        Me.LastServiceDate.Tag = "DateField"
        '
        'LastServiceType
        '
        Me.LastServiceType.Location = New System.Drawing.Point(268, 38)
        Me.LastServiceType.Margin = New System.Windows.Forms.Padding(5)
        Me.LastServiceType.MaxLength = 100
        Me.LastServiceType.Name = "LastServiceType"
        Me.LastServiceType.Size = New System.Drawing.Size(214, 22)
        Me.LastServiceType.TabIndex = 2
        Me.LastServiceType.Tag = "TextField"
        '
        'CommentsTab
        '
        Me.CommentsTab.Controls.Add(Me.RemoveCommentBut)
        Me.CommentsTab.Controls.Add(Me.AddCommentBut)
        Me.CommentsTab.Controls.Add(Me.HaveComments)
        Me.CommentsTab.Controls.Add(Me.CommentGrid)
        Me.CommentsTab.Location = New System.Drawing.Point(4, 23)
        Me.CommentsTab.Name = "CommentsTab"
        Me.CommentsTab.Padding = New System.Windows.Forms.Padding(3)
        Me.CommentsTab.Size = New System.Drawing.Size(760, 381)
        Me.CommentsTab.TabIndex = 2
        Me.CommentsTab.Text = "Comments"
        Me.CommentsTab.UseVisualStyleBackColor = True
        '
        'RemoveCommentBut
        '
        Me.RemoveCommentBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.RemoveCommentBut.Image = CType(resources.GetObject("RemoveCommentBut.Image"), System.Drawing.Image)
        Me.RemoveCommentBut.Location = New System.Drawing.Point(653, 345)
        Me.RemoveCommentBut.Name = "RemoveCommentBut"
        Me.RemoveCommentBut.Size = New System.Drawing.Size(100, 30)
        Me.RemoveCommentBut.TabIndex = 95
        Me.RemoveCommentBut.Text = "Remove"
        Me.RemoveCommentBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RemoveCommentBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.RemoveCommentBut.UseVisualStyleBackColor = True
        '
        'AddCommentBut
        '
        Me.AddCommentBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.AddCommentBut.Image = CType(resources.GetObject("AddCommentBut.Image"), System.Drawing.Image)
        Me.AddCommentBut.Location = New System.Drawing.Point(4, 345)
        Me.AddCommentBut.Name = "AddCommentBut"
        Me.AddCommentBut.Size = New System.Drawing.Size(100, 30)
        Me.AddCommentBut.TabIndex = 94
        Me.AddCommentBut.Text = "Add"
        Me.AddCommentBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.AddCommentBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.AddCommentBut.UseVisualStyleBackColor = True
        '
        'HaveComments
        '
        Me.HaveComments.Location = New System.Drawing.Point(333, 192)
        Me.HaveComments.Margin = New System.Windows.Forms.Padding(5)
        Me.HaveComments.MaxLength = 100
        Me.HaveComments.Name = "HaveComments"
        Me.HaveComments.Size = New System.Drawing.Size(82, 22)
        Me.HaveComments.TabIndex = 93
        Me.HaveComments.Tag = "TextField"
        Me.HaveComments.Visible = False
        '
        'CommentGrid
        '
        Me.CommentGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CommentGrid.DefaultAutoGroupRow.Height = 19
        Me.CommentGrid.DefaultCol.AllowMoving = False
        Me.CommentGrid.DefaultRow.Height = 19
        Me.CommentGrid.DefaultRow.NormalCellHeight = 19
        Me.CommentGrid.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.CommentGrid.Header.Height = 18
        Me.CommentGrid.Location = New System.Drawing.Point(4, 6)
        Me.CommentGrid.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CommentGrid.Name = "CommentGrid"
        Me.CommentGrid.ReadOnly = True
        Me.CommentGrid.RowMode = True
        Me.CommentGrid.Size = New System.Drawing.Size(749, 336)
        Me.CommentGrid.TabIndex = 9
        '
        'HistoryTab
        '
        Me.HistoryTab.Controls.Add(Me.JobGrid)
        Me.HistoryTab.Location = New System.Drawing.Point(4, 23)
        Me.HistoryTab.Name = "HistoryTab"
        Me.HistoryTab.Size = New System.Drawing.Size(760, 381)
        Me.HistoryTab.TabIndex = 3
        Me.HistoryTab.Text = "History"
        Me.HistoryTab.UseVisualStyleBackColor = True
        '
        'JobGrid
        '
        Me.JobGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.JobGrid.DefaultAutoGroupRow.Height = 19
        Me.JobGrid.DefaultCol.AllowMoving = False
        Me.JobGrid.DefaultRow.Height = 19
        Me.JobGrid.DefaultRow.NormalCellHeight = 19
        Me.JobGrid.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.JobGrid.Header.Height = 18
        Me.JobGrid.Location = New System.Drawing.Point(4, 6)
        Me.JobGrid.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.JobGrid.Name = "JobGrid"
        Me.JobGrid.ReadOnly = True
        Me.JobGrid.RowMode = True
        Me.JobGrid.Size = New System.Drawing.Size(749, 336)
        Me.JobGrid.TabIndex = 10
        '
        'DriverTab
        '
        Me.DriverTab.Controls.Add(Me.CreateDriverSMSBut)
        Me.DriverTab.Controls.Add(Me.Label48)
        Me.DriverTab.Controls.Add(Me.DriverContact)
        Me.DriverTab.Controls.Add(Me.Label47)
        Me.DriverTab.Controls.Add(Me.Driver)
        Me.DriverTab.Controls.Add(Me.Label46)
        Me.DriverTab.Controls.Add(Me.DriverSMSGrid)
        Me.DriverTab.Location = New System.Drawing.Point(4, 23)
        Me.DriverTab.Name = "DriverTab"
        Me.DriverTab.Size = New System.Drawing.Size(760, 381)
        Me.DriverTab.TabIndex = 4
        Me.DriverTab.Text = "Driver"
        Me.DriverTab.UseVisualStyleBackColor = True
        '
        'CreateDriverSMSBut
        '
        Me.CreateDriverSMSBut.Image = CType(resources.GetObject("CreateDriverSMSBut.Image"), System.Drawing.Image)
        Me.CreateDriverSMSBut.Location = New System.Drawing.Point(50, 331)
        Me.CreateDriverSMSBut.Name = "CreateDriverSMSBut"
        Me.CreateDriverSMSBut.Size = New System.Drawing.Size(100, 30)
        Me.CreateDriverSMSBut.TabIndex = 92
        Me.CreateDriverSMSBut.Text = "SMS driver"
        Me.CreateDriverSMSBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CreateDriverSMSBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.CreateDriverSMSBut.UseVisualStyleBackColor = True
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Location = New System.Drawing.Point(50, 84)
        Me.Label48.Margin = New System.Windows.Forms.Padding(5)
        Me.Label48.Name = "Label48"
        Me.Label48.Size = New System.Drawing.Size(85, 14)
        Me.Label48.TabIndex = 24
        Me.Label48.Text = "Driver SMS log"
        '
        'DriverContact
        '
        Me.DriverContact.Location = New System.Drawing.Point(394, 24)
        Me.DriverContact.Margin = New System.Windows.Forms.Padding(5)
        Me.DriverContact.MaxLength = 50
        Me.DriverContact.Name = "DriverContact"
        Me.DriverContact.Size = New System.Drawing.Size(150, 22)
        Me.DriverContact.TabIndex = 23
        Me.DriverContact.Tag = "TextField"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Location = New System.Drawing.Point(305, 27)
        Me.Label47.Margin = New System.Windows.Forms.Padding(5)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(84, 14)
        Me.Label47.TabIndex = 22
        Me.Label47.Text = "Driver contact"
        '
        'Driver
        '
        Me.Driver.Location = New System.Drawing.Point(93, 24)
        Me.Driver.Margin = New System.Windows.Forms.Padding(5)
        Me.Driver.MaxLength = 50
        Me.Driver.Name = "Driver"
        Me.Driver.Size = New System.Drawing.Size(150, 22)
        Me.Driver.TabIndex = 21
        Me.Driver.Tag = "TextField"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Location = New System.Drawing.Point(50, 27)
        Me.Label46.Margin = New System.Windows.Forms.Padding(5)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(38, 14)
        Me.Label46.TabIndex = 20
        Me.Label46.Text = "Driver"
        '
        'DriverSMSGrid
        '
        Me.DriverSMSGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DriverSMSGrid.DefaultAutoGroupRow.Height = 19
        Me.DriverSMSGrid.DefaultCol.AllowMoving = False
        Me.DriverSMSGrid.DefaultRow.Height = 19
        Me.DriverSMSGrid.DefaultRow.NormalCellHeight = 19
        Me.DriverSMSGrid.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.DriverSMSGrid.Header.Height = 18
        Me.DriverSMSGrid.Location = New System.Drawing.Point(50, 106)
        Me.DriverSMSGrid.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.DriverSMSGrid.Name = "DriverSMSGrid"
        Me.DriverSMSGrid.ReadOnly = True
        Me.DriverSMSGrid.RowMode = True
        Me.DriverSMSGrid.Size = New System.Drawing.Size(657, 219)
        Me.DriverSMSGrid.TabIndex = 10
        '
        'ClientCompany
        '
        Me.ClientCompany.Location = New System.Drawing.Point(95, 44)
        Me.ClientCompany.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ClientCompany.MaxLength = 50
        Me.ClientCompany.Name = "ClientCompany"
        Me.ClientCompany.ReadOnly = True
        Me.ClientCompany.Size = New System.Drawing.Size(250, 22)
        Me.ClientCompany.TabIndex = 4
        Me.ClientCompany.Tag = ""
        '
        'Registration
        '
        Me.Registration.Location = New System.Drawing.Point(95, 14)
        Me.Registration.Margin = New System.Windows.Forms.Padding(5)
        Me.Registration.MaxLength = 100
        Me.Registration.Name = "Registration"
        Me.Registration.Size = New System.Drawing.Size(82, 22)
        Me.Registration.TabIndex = 0
        Me.Registration.Tag = "TextField"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(14, 17)
        Me.Label1.Margin = New System.Windows.Forms.Padding(5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(71, 14)
        Me.Label1.TabIndex = 18
        Me.Label1.Text = "Registration"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(14, 47)
        Me.Label2.Margin = New System.Windows.Forms.Padding(5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(44, 14)
        Me.Label2.TabIndex = 21
        Me.Label2.Text = "Owner"
        '
        'Odometer
        '
        Me.Odometer.Location = New System.Drawing.Point(302, 14)
        Me.Odometer.Margin = New System.Windows.Forms.Padding(5)
        Me.Odometer.MaxLength = 100
        Me.Odometer.Name = "Odometer"
        Me.Odometer.Size = New System.Drawing.Size(82, 22)
        Me.Odometer.TabIndex = 1
        Me.Odometer.Tag = "NumberField"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(221, 17)
        Me.Label3.Margin = New System.Windows.Forms.Padding(5)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(63, 14)
        Me.Label3.TabIndex = 22
        Me.Label3.Text = "Odometer"
        '
        'EngineHours
        '
        Me.EngineHours.Location = New System.Drawing.Point(511, 14)
        Me.EngineHours.Margin = New System.Windows.Forms.Padding(5)
        Me.EngineHours.MaxLength = 100
        Me.EngineHours.Name = "EngineHours"
        Me.EngineHours.Size = New System.Drawing.Size(82, 22)
        Me.EngineHours.TabIndex = 2
        Me.EngineHours.Tag = "ZNumberField"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(430, 17)
        Me.Label4.Margin = New System.Windows.Forms.Padding(5)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(78, 14)
        Me.Label4.TabIndex = 24
        Me.Label4.Text = "Engine hours"
        '
        'RegState
        '
        Me.RegState.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.RegState.FormattingEnabled = True
        Me.RegState.Items.AddRange(New Object() {"ACT", "NSW", "NT", "QLD", "SA", "TAS", "VIC", "WA"})
        Me.RegState.Location = New System.Drawing.Point(511, 44)
        Me.RegState.Name = "RegState"
        Me.RegState.Size = New System.Drawing.Size(82, 22)
        Me.RegState.TabIndex = 6
        Me.RegState.Tag = "TextField"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(430, 47)
        Me.Label15.Margin = New System.Windows.Forms.Padding(5)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(64, 14)
        Me.Label15.TabIndex = 5
        Me.Label15.Text = "Reg. state"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'IsHidden
        '
        Me.IsHidden.AutoSize = True
        Me.IsHidden.Location = New System.Drawing.Point(655, 16)
        Me.IsHidden.Name = "IsHidden"
        Me.IsHidden.Size = New System.Drawing.Size(69, 18)
        Me.IsHidden.TabIndex = 3
        Me.IsHidden.Tag = "CheckField"
        Me.IsHidden.Text = "Inactive"
        Me.IsHidden.UseVisualStyleBackColor = True
        '
        'MakeModelID
        '
        Me.MakeModelID.Location = New System.Drawing.Point(442, -5)
        Me.MakeModelID.Margin = New System.Windows.Forms.Padding(5)
        Me.MakeModelID.MaxLength = 100
        Me.MakeModelID.Name = "MakeModelID"
        Me.MakeModelID.Size = New System.Drawing.Size(75, 22)
        Me.MakeModelID.TabIndex = 44
        Me.MakeModelID.Tag = "NumberField"
        Me.MakeModelID.Text = "MakeModelID"
        Me.MakeModelID.Visible = False
        '
        'FleetStartOdo
        '
        Me.FleetStartOdo.Location = New System.Drawing.Point(357, -5)
        Me.FleetStartOdo.Margin = New System.Windows.Forms.Padding(5)
        Me.FleetStartOdo.MaxLength = 100
        Me.FleetStartOdo.Name = "FleetStartOdo"
        Me.FleetStartOdo.Size = New System.Drawing.Size(75, 22)
        Me.FleetStartOdo.TabIndex = 43
        Me.FleetStartOdo.Tag = "NumberField"
        Me.FleetStartOdo.Text = "FleetStartOdo"
        Me.FleetStartOdo.Visible = False
        '
        'ClientID
        '
        Me.ClientID.Location = New System.Drawing.Point(272, -5)
        Me.ClientID.Margin = New System.Windows.Forms.Padding(5)
        Me.ClientID.MaxLength = 100
        Me.ClientID.Name = "ClientID"
        Me.ClientID.Size = New System.Drawing.Size(75, 22)
        Me.ClientID.TabIndex = 42
        Me.ClientID.Tag = "NumberField"
        Me.ClientID.Text = "ClientID"
        Me.ClientID.Visible = False
        '
        'VehicleID
        '
        Me.VehicleID.Location = New System.Drawing.Point(187, -5)
        Me.VehicleID.Margin = New System.Windows.Forms.Padding(5)
        Me.VehicleID.MaxLength = 100
        Me.VehicleID.Name = "VehicleID"
        Me.VehicleID.Size = New System.Drawing.Size(75, 22)
        Me.VehicleID.TabIndex = 41
        Me.VehicleID.Tag = "AutoField"
        Me.VehicleID.Text = "VehicleID"
        Me.VehicleID.Visible = False
        '
        'IsSystem
        '
        Me.IsSystem.AutoSize = True
        Me.IsSystem.Location = New System.Drawing.Point(655, 46)
        Me.IsSystem.Name = "IsSystem"
        Me.IsSystem.Size = New System.Drawing.Size(66, 18)
        Me.IsSystem.TabIndex = 7
        Me.IsSystem.Tag = "CheckField"
        Me.IsSystem.Text = "System"
        Me.IsSystem.UseVisualStyleBackColor = True
        Me.IsSystem.Visible = False
        '
        'TransHistBut
        '
        Me.TransHistBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.TransHistBut.Image = CType(resources.GetObject("TransHistBut.Image"), System.Drawing.Image)
        Me.TransHistBut.Location = New System.Drawing.Point(442, 501)
        Me.TransHistBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TransHistBut.Name = "TransHistBut"
        Me.TransHistBut.Size = New System.Drawing.Size(78, 67)
        Me.TransHistBut.TabIndex = 10
        Me.TransHistBut.Text = "Transaction history"
        Me.TransHistBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.TransHistBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.TransHistBut.UseVisualStyleBackColor = True
        '
        'NewOwnerBut
        '
        Me.NewOwnerBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.NewOwnerBut.Image = CType(resources.GetObject("NewOwnerBut.Image"), System.Drawing.Image)
        Me.NewOwnerBut.Location = New System.Drawing.Point(271, 501)
        Me.NewOwnerBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.NewOwnerBut.Name = "NewOwnerBut"
        Me.NewOwnerBut.Size = New System.Drawing.Size(78, 67)
        Me.NewOwnerBut.TabIndex = 9
        Me.NewOwnerBut.Text = "New owner"
        Me.NewOwnerBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.NewOwnerBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.NewOwnerBut.UseVisualStyleBackColor = True
        '
        'VehicleDetailsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(794, 580)
        Me.Controls.Add(Me.TransHistBut)
        Me.Controls.Add(Me.NewOwnerBut)
        Me.Controls.Add(Me.IsSystem)
        Me.Controls.Add(Me.MakeModelID)
        Me.Controls.Add(Me.FleetStartOdo)
        Me.Controls.Add(Me.ClientID)
        Me.Controls.Add(Me.VehicleID)
        Me.Controls.Add(Me.IsHidden)
        Me.Controls.Add(Me.RegState)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.EngineHours)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Odometer)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ClientCompany)
        Me.Controls.Add(Me.Registration)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.VehicleTab)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.CancelBut)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "VehicleDetailsForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Vehicle details"
        Me.VehicleTab.ResumeLayout(False)
        Me.DetailsTab.ResumeLayout(False)
        Me.DetailsTab.PerformLayout()
        Me.OptionsBox.ResumeLayout(False)
        Me.OptionsBox.PerformLayout()
        Me.ServicingTab.ResumeLayout(False)
        Me.ServicingTab.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.DeliveryPanel.ResumeLayout(False)
        Me.DeliveryPanel.PerformLayout()
        Me.CommentsTab.ResumeLayout(False)
        Me.CommentsTab.PerformLayout()
        CType(Me.CommentGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.HistoryTab.ResumeLayout(False)
        CType(Me.JobGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.DriverTab.ResumeLayout(False)
        Me.DriverTab.PerformLayout()
        CType(Me.DriverSMSGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
