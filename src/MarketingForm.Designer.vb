<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MarketingForm
    Inherits MyBaseFormClass

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MarketingForm))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.SRChoose = New System.Windows.Forms.Button()
        Me.SRTo = New System.Windows.Forms.TextBox()
        Me.SRFrom = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.SRCheck = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.FuelType = New System.Windows.Forms.ComboBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.DSG = New System.Windows.Forms.CheckBox()
        Me.EV = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.VABS = New System.Windows.Forms.CheckBox()
        Me.Model = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Power = New System.Windows.Forms.CheckBox()
        Me.Aircon = New System.Windows.Forms.CheckBox()
        Me.Make = New System.Windows.Forms.ComboBox()
        Me.IsAuto = New System.Windows.Forms.CheckBox()
        Me.EFI = New System.Windows.Forms.CheckBox()
        Me.VehicleOpt = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.WRChoose = New System.Windows.Forms.Button()
        Me.WRTo = New System.Windows.Forms.TextBox()
        Me.WRFrom = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.WRCheck = New System.Windows.Forms.CheckBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.BChoose = New System.Windows.Forms.Button()
        Me.BTo = New System.Windows.Forms.TextBox()
        Me.BFrom = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.BCheck = New System.Windows.Forms.CheckBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.EstChoose = New System.Windows.Forms.Button()
        Me.EstTo = New System.Windows.Forms.TextBox()
        Me.EstFrom = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.EstCheck = New System.Windows.Forms.CheckBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.ClientCatID = New System.Windows.Forms.TextBox()
        Me.SelectClientsBut = New System.Windows.Forms.Button()
        Me.ChangeCatBut = New System.Windows.Forms.Button()
        Me.Category = New System.Windows.Forms.TextBox()
        Me.ClientOpt3 = New System.Windows.Forms.RadioButton()
        Me.ClientOpt2 = New System.Windows.Forms.RadioButton()
        Me.ClientOpt1 = New System.Windows.Forms.RadioButton()
        Me.ClientOpt0 = New System.Windows.Forms.RadioButton()
        Me.CCChoose = New System.Windows.Forms.Button()
        Me.CCTo = New System.Windows.Forms.TextBox()
        Me.CCFrom = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.LPOpt3 = New System.Windows.Forms.RadioButton()
        Me.LPOpt2 = New System.Windows.Forms.RadioButton()
        Me.LPOpt1 = New System.Windows.Forms.RadioButton()
        Me.LPOpt0 = New System.Windows.Forms.RadioButton()
        Me.LPTo = New System.Windows.Forms.TextBox()
        Me.LPFrom = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.RSAChoose = New System.Windows.Forms.Button()
        Me.RSATo = New System.Windows.Forms.TextBox()
        Me.RSAFrom = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.RSAOpt3 = New System.Windows.Forms.RadioButton()
        Me.RSAOpt2 = New System.Windows.Forms.RadioButton()
        Me.RSAOpt1 = New System.Windows.Forms.RadioButton()
        Me.RSAOpt0 = New System.Windows.Forms.RadioButton()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.NSDateBut = New System.Windows.Forms.Button()
        Me.NotServiceSince = New System.Windows.Forms.TextBox()
        Me.ServiceChoose = New System.Windows.Forms.Button()
        Me.ServiceTo = New System.Windows.Forms.TextBox()
        Me.ServiceFrom = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.ServiceOpt1 = New System.Windows.Forms.RadioButton()
        Me.ServiceOpt2 = New System.Windows.Forms.RadioButton()
        Me.ServiceOpt0 = New System.Windows.Forms.RadioButton()
        Me.GroupBox10 = New System.Windows.Forms.GroupBox()
        Me.ReferValue = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.ReferCheck = New System.Windows.Forms.CheckBox()
        Me.GroupBox11 = New System.Windows.Forms.GroupBox()
        Me.ClientNotMyACCheck = New System.Windows.Forms.CheckBox()
        Me.ClientMyACCheck = New System.Windows.Forms.CheckBox()
        Me.GroupBox12 = New System.Windows.Forms.GroupBox()
        Me.PostCodes = New System.Windows.Forms.TextBox()
        Me.GroupBox13 = New System.Windows.Forms.GroupBox()
        Me.HiddenVehicleCheck = New System.Windows.Forms.CheckBox()
        Me.ClientNoEmailCheck = New System.Windows.Forms.CheckBox()
        Me.ClientNoMobileCheck = New System.Windows.Forms.CheckBox()
        Me.ExBookingCheck = New System.Windows.Forms.CheckBox()
        Me.HiddenClientCheck = New System.Windows.Forms.CheckBox()
        Me.ClientEmailCheck = New System.Windows.Forms.CheckBox()
        Me.ClientMobileCheck = New System.Windows.Forms.CheckBox()
        Me.ClientOnlyCheck = New System.Windows.Forms.CheckBox()
        Me.OKBut = New System.Windows.Forms.Button()
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.ACCheck = New System.Windows.Forms.CheckBox()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.SRChoose)
        Me.GroupBox1.Controls.Add(Me.SRTo)
        Me.GroupBox1.Controls.Add(Me.SRFrom)
        Me.GroupBox1.Controls.Add(Me.Label38)
        Me.GroupBox1.Controls.Add(Me.Label37)
        Me.GroupBox1.Controls.Add(Me.SRCheck)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 11)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(305, 82)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Service reminders"
        '
        'SRChoose
        '
        Me.SRChoose.Location = New System.Drawing.Point(256, 45)
        Me.SRChoose.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SRChoose.Name = "SRChoose"
        Me.SRChoose.Size = New System.Drawing.Size(34, 24)
        Me.SRChoose.TabIndex = 52
        Me.SRChoose.Text = "..."
        Me.SRChoose.UseVisualStyleBackColor = True
        '
        'SRTo
        '
        Me.SRTo.Location = New System.Drawing.Point(181, 46)
        Me.SRTo.Margin = New System.Windows.Forms.Padding(5)
        Me.SRTo.MaxLength = 100
        Me.SRTo.Name = "SRTo"
        Me.SRTo.Size = New System.Drawing.Size(68, 22)
        Me.SRTo.TabIndex = 51
        Me.SRTo.Tag = ""
        '
        'SRFrom
        '
        Me.SRFrom.Location = New System.Drawing.Point(76, 46)
        Me.SRFrom.Margin = New System.Windows.Forms.Padding(5)
        Me.SRFrom.MaxLength = 100
        Me.SRFrom.Name = "SRFrom"
        Me.SRFrom.Size = New System.Drawing.Size(68, 22)
        Me.SRFrom.TabIndex = 50
        Me.SRFrom.Tag = ""
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(156, 49)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(22, 14)
        Me.Label38.TabIndex = 49
        Me.Label38.Text = "To"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(37, 49)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(34, 14)
        Me.Label37.TabIndex = 48
        Me.Label37.Text = "From"
        '
        'SRCheck
        '
        Me.SRCheck.AutoSize = True
        Me.SRCheck.Location = New System.Drawing.Point(19, 21)
        Me.SRCheck.Name = "SRCheck"
        Me.SRCheck.Size = New System.Drawing.Size(234, 18)
        Me.SRCheck.TabIndex = 0
        Me.SRCheck.Text = "Clients with vehicles due for a service:"
        Me.SRCheck.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.FuelType)
        Me.GroupBox2.Controls.Add(Me.Label23)
        Me.GroupBox2.Controls.Add(Me.DSG)
        Me.GroupBox2.Controls.Add(Me.EV)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.VABS)
        Me.GroupBox2.Controls.Add(Me.Model)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Power)
        Me.GroupBox2.Controls.Add(Me.Aircon)
        Me.GroupBox2.Controls.Add(Me.Make)
        Me.GroupBox2.Controls.Add(Me.IsAuto)
        Me.GroupBox2.Controls.Add(Me.EFI)
        Me.GroupBox2.Controls.Add(Me.VehicleOpt)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 99)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(305, 180)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Service reminders"
        '
        'FuelType
        '
        Me.FuelType.FormattingEnabled = True
        Me.FuelType.Items.AddRange(New Object() {"ULP", "PULP", "LRP", "LPG", "ULP/LPG", "Diesel", "Diesel/LPG"})
        Me.FuelType.Location = New System.Drawing.Point(71, 145)
        Me.FuelType.Name = "FuelType"
        Me.FuelType.Size = New System.Drawing.Size(121, 22)
        Me.FuelType.TabIndex = 83
        Me.FuelType.Tag = ""
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(2, 147)
        Me.Label23.Margin = New System.Windows.Forms.Padding(5)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(63, 13)
        Me.Label23.TabIndex = 82
        Me.Label23.Text = "Fuel type"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'DSG
        '
        Me.DSG.AutoSize = True
        Me.DSG.Location = New System.Drawing.Point(245, 67)
        Me.DSG.Name = "DSG"
        Me.DSG.Size = New System.Drawing.Size(49, 18)
        Me.DSG.TabIndex = 54
        Me.DSG.Tag = ""
        Me.DSG.Text = "DSG"
        Me.DSG.UseVisualStyleBackColor = True
        '
        'EV
        '
        Me.EV.AutoSize = True
        Me.EV.Location = New System.Drawing.Point(191, 67)
        Me.EV.Name = "EV"
        Me.EV.Size = New System.Drawing.Size(41, 18)
        Me.EV.TabIndex = 53
        Me.EV.Tag = ""
        Me.EV.Text = "EV"
        Me.EV.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(17, 118)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(48, 20)
        Me.Label1.TabIndex = 81
        Me.Label1.Text = "Model"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'VABS
        '
        Me.VABS.AutoSize = True
        Me.VABS.Location = New System.Drawing.Point(130, 67)
        Me.VABS.Name = "VABS"
        Me.VABS.Size = New System.Drawing.Size(48, 18)
        Me.VABS.TabIndex = 52
        Me.VABS.Tag = ""
        Me.VABS.Text = "ABS"
        Me.VABS.UseVisualStyleBackColor = True
        '
        'Model
        '
        Me.Model.FormattingEnabled = True
        Me.Model.Location = New System.Drawing.Point(71, 118)
        Me.Model.MaxLength = 50
        Me.Model.Name = "Model"
        Me.Model.Size = New System.Drawing.Size(214, 22)
        Me.Model.TabIndex = 79
        Me.Model.Tag = ""
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(17, 91)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(48, 20)
        Me.Label2.TabIndex = 80
        Me.Label2.Text = "Make"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Power
        '
        Me.Power.AutoSize = True
        Me.Power.Location = New System.Drawing.Point(60, 67)
        Me.Power.Name = "Power"
        Me.Power.Size = New System.Drawing.Size(67, 18)
        Me.Power.TabIndex = 51
        Me.Power.Tag = ""
        Me.Power.Text = "Pwr Str"
        Me.Power.UseVisualStyleBackColor = True
        '
        'Aircon
        '
        Me.Aircon.AutoSize = True
        Me.Aircon.Location = New System.Drawing.Point(191, 44)
        Me.Aircon.Name = "Aircon"
        Me.Aircon.Size = New System.Drawing.Size(60, 18)
        Me.Aircon.TabIndex = 50
        Me.Aircon.Tag = ""
        Me.Aircon.Text = "Aircon"
        Me.Aircon.UseVisualStyleBackColor = True
        '
        'Make
        '
        Me.Make.FormattingEnabled = True
        Me.Make.Location = New System.Drawing.Point(71, 91)
        Me.Make.MaxLength = 50
        Me.Make.Name = "Make"
        Me.Make.Size = New System.Drawing.Size(214, 22)
        Me.Make.TabIndex = 78
        Me.Make.Tag = ""
        '
        'IsAuto
        '
        Me.IsAuto.AutoSize = True
        Me.IsAuto.Location = New System.Drawing.Point(130, 44)
        Me.IsAuto.Name = "IsAuto"
        Me.IsAuto.Size = New System.Drawing.Size(53, 18)
        Me.IsAuto.TabIndex = 49
        Me.IsAuto.Tag = ""
        Me.IsAuto.Text = "Auto"
        Me.IsAuto.UseVisualStyleBackColor = True
        '
        'EFI
        '
        Me.EFI.AutoSize = True
        Me.EFI.Location = New System.Drawing.Point(60, 44)
        Me.EFI.Name = "EFI"
        Me.EFI.Size = New System.Drawing.Size(43, 18)
        Me.EFI.TabIndex = 48
        Me.EFI.Tag = ""
        Me.EFI.Text = "EFI"
        Me.EFI.UseVisualStyleBackColor = True
        '
        'VehicleOpt
        '
        Me.VehicleOpt.AutoSize = True
        Me.VehicleOpt.Location = New System.Drawing.Point(19, 21)
        Me.VehicleOpt.Name = "VehicleOpt"
        Me.VehicleOpt.Size = New System.Drawing.Size(130, 18)
        Me.VehicleOpt.TabIndex = 0
        Me.VehicleOpt.Text = "Vehicle must have:"
        Me.VehicleOpt.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.WRChoose)
        Me.GroupBox3.Controls.Add(Me.WRTo)
        Me.GroupBox3.Controls.Add(Me.WRFrom)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.WRCheck)
        Me.GroupBox3.Location = New System.Drawing.Point(12, 285)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(305, 91)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Warranty/Rego"
        '
        'WRChoose
        '
        Me.WRChoose.Location = New System.Drawing.Point(256, 52)
        Me.WRChoose.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.WRChoose.Name = "WRChoose"
        Me.WRChoose.Size = New System.Drawing.Size(34, 24)
        Me.WRChoose.TabIndex = 52
        Me.WRChoose.Text = "..."
        Me.WRChoose.UseVisualStyleBackColor = True
        '
        'WRTo
        '
        Me.WRTo.Location = New System.Drawing.Point(181, 53)
        Me.WRTo.Margin = New System.Windows.Forms.Padding(5)
        Me.WRTo.MaxLength = 100
        Me.WRTo.Name = "WRTo"
        Me.WRTo.Size = New System.Drawing.Size(68, 22)
        Me.WRTo.TabIndex = 51
        Me.WRTo.Tag = ""
        '
        'WRFrom
        '
        Me.WRFrom.Location = New System.Drawing.Point(76, 53)
        Me.WRFrom.Margin = New System.Windows.Forms.Padding(5)
        Me.WRFrom.MaxLength = 100
        Me.WRFrom.Name = "WRFrom"
        Me.WRFrom.Size = New System.Drawing.Size(68, 22)
        Me.WRFrom.TabIndex = 50
        Me.WRFrom.Tag = ""
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(156, 56)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(22, 14)
        Me.Label3.TabIndex = 49
        Me.Label3.Text = "To"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(37, 56)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(34, 14)
        Me.Label4.TabIndex = 48
        Me.Label4.Text = "From"
        '
        'WRCheck
        '
        Me.WRCheck.Location = New System.Drawing.Point(19, 18)
        Me.WRCheck.Name = "WRCheck"
        Me.WRCheck.Size = New System.Drawing.Size(276, 35)
        Me.WRCheck.TabIndex = 0
        Me.WRCheck.Text = "Clients with vehicles due for warranty of fitness or registration renewal:"
        Me.WRCheck.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.BChoose)
        Me.GroupBox4.Controls.Add(Me.BTo)
        Me.GroupBox4.Controls.Add(Me.BFrom)
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Controls.Add(Me.Label6)
        Me.GroupBox4.Controls.Add(Me.BCheck)
        Me.GroupBox4.Location = New System.Drawing.Point(12, 382)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(305, 82)
        Me.GroupBox4.TabIndex = 53
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Bookings"
        '
        'BChoose
        '
        Me.BChoose.Location = New System.Drawing.Point(256, 45)
        Me.BChoose.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.BChoose.Name = "BChoose"
        Me.BChoose.Size = New System.Drawing.Size(34, 24)
        Me.BChoose.TabIndex = 52
        Me.BChoose.Text = "..."
        Me.BChoose.UseVisualStyleBackColor = True
        '
        'BTo
        '
        Me.BTo.Location = New System.Drawing.Point(181, 46)
        Me.BTo.Margin = New System.Windows.Forms.Padding(5)
        Me.BTo.MaxLength = 100
        Me.BTo.Name = "BTo"
        Me.BTo.Size = New System.Drawing.Size(68, 22)
        Me.BTo.TabIndex = 51
        Me.BTo.Tag = ""
        '
        'BFrom
        '
        Me.BFrom.Location = New System.Drawing.Point(76, 46)
        Me.BFrom.Margin = New System.Windows.Forms.Padding(5)
        Me.BFrom.MaxLength = 100
        Me.BFrom.Name = "BFrom"
        Me.BFrom.Size = New System.Drawing.Size(68, 22)
        Me.BFrom.TabIndex = 50
        Me.BFrom.Tag = ""
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(156, 49)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(22, 14)
        Me.Label5.TabIndex = 49
        Me.Label5.Text = "To"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(37, 49)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(34, 14)
        Me.Label6.TabIndex = 48
        Me.Label6.Text = "From"
        '
        'BCheck
        '
        Me.BCheck.AutoSize = True
        Me.BCheck.Location = New System.Drawing.Point(19, 21)
        Me.BCheck.Name = "BCheck"
        Me.BCheck.Size = New System.Drawing.Size(150, 18)
        Me.BCheck.TabIndex = 0
        Me.BCheck.Text = "Clients with a booking:"
        Me.BCheck.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.EstChoose)
        Me.GroupBox5.Controls.Add(Me.EstTo)
        Me.GroupBox5.Controls.Add(Me.EstFrom)
        Me.GroupBox5.Controls.Add(Me.Label7)
        Me.GroupBox5.Controls.Add(Me.Label8)
        Me.GroupBox5.Controls.Add(Me.EstCheck)
        Me.GroupBox5.Location = New System.Drawing.Point(12, 470)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(305, 82)
        Me.GroupBox5.TabIndex = 54
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Estimates"
        '
        'EstChoose
        '
        Me.EstChoose.Location = New System.Drawing.Point(256, 45)
        Me.EstChoose.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.EstChoose.Name = "EstChoose"
        Me.EstChoose.Size = New System.Drawing.Size(34, 24)
        Me.EstChoose.TabIndex = 52
        Me.EstChoose.Text = "..."
        Me.EstChoose.UseVisualStyleBackColor = True
        '
        'EstTo
        '
        Me.EstTo.Location = New System.Drawing.Point(181, 46)
        Me.EstTo.Margin = New System.Windows.Forms.Padding(5)
        Me.EstTo.MaxLength = 100
        Me.EstTo.Name = "EstTo"
        Me.EstTo.Size = New System.Drawing.Size(68, 22)
        Me.EstTo.TabIndex = 51
        Me.EstTo.Tag = ""
        '
        'EstFrom
        '
        Me.EstFrom.Location = New System.Drawing.Point(76, 46)
        Me.EstFrom.Margin = New System.Windows.Forms.Padding(5)
        Me.EstFrom.MaxLength = 100
        Me.EstFrom.Name = "EstFrom"
        Me.EstFrom.Size = New System.Drawing.Size(68, 22)
        Me.EstFrom.TabIndex = 50
        Me.EstFrom.Tag = ""
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(156, 49)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(22, 14)
        Me.Label7.TabIndex = 49
        Me.Label7.Text = "To"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(37, 49)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(34, 14)
        Me.Label8.TabIndex = 48
        Me.Label8.Text = "From"
        '
        'EstCheck
        '
        Me.EstCheck.AutoSize = True
        Me.EstCheck.Location = New System.Drawing.Point(19, 21)
        Me.EstCheck.Name = "EstCheck"
        Me.EstCheck.Size = New System.Drawing.Size(168, 18)
        Me.EstCheck.TabIndex = 0
        Me.EstCheck.Text = "Non-converted estimates:"
        Me.EstCheck.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.ACCheck)
        Me.GroupBox6.Controls.Add(Me.ClientCatID)
        Me.GroupBox6.Controls.Add(Me.SelectClientsBut)
        Me.GroupBox6.Controls.Add(Me.ChangeCatBut)
        Me.GroupBox6.Controls.Add(Me.Category)
        Me.GroupBox6.Controls.Add(Me.ClientOpt3)
        Me.GroupBox6.Controls.Add(Me.ClientOpt2)
        Me.GroupBox6.Controls.Add(Me.ClientOpt1)
        Me.GroupBox6.Controls.Add(Me.ClientOpt0)
        Me.GroupBox6.Controls.Add(Me.CCChoose)
        Me.GroupBox6.Controls.Add(Me.CCTo)
        Me.GroupBox6.Controls.Add(Me.CCFrom)
        Me.GroupBox6.Controls.Add(Me.Label9)
        Me.GroupBox6.Controls.Add(Me.Label10)
        Me.GroupBox6.Location = New System.Drawing.Point(329, 11)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(301, 182)
        Me.GroupBox6.TabIndex = 55
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Client criteria"
        '
        'ClientCatID
        '
        Me.ClientCatID.Location = New System.Drawing.Point(178, 59)
        Me.ClientCatID.Margin = New System.Windows.Forms.Padding(5)
        Me.ClientCatID.MaxLength = 100
        Me.ClientCatID.Name = "ClientCatID"
        Me.ClientCatID.Size = New System.Drawing.Size(68, 22)
        Me.ClientCatID.TabIndex = 115
        Me.ClientCatID.Tag = ""
        Me.ClientCatID.Visible = False
        '
        'SelectClientsBut
        '
        Me.SelectClientsBut.Location = New System.Drawing.Point(97, 39)
        Me.SelectClientsBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SelectClientsBut.Name = "SelectClientsBut"
        Me.SelectClientsBut.Size = New System.Drawing.Size(34, 24)
        Me.SelectClientsBut.TabIndex = 114
        Me.SelectClientsBut.Text = "..."
        Me.SelectClientsBut.UseVisualStyleBackColor = True
        '
        'ChangeCatBut
        '
        Me.ChangeCatBut.Location = New System.Drawing.Point(253, 88)
        Me.ChangeCatBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ChangeCatBut.Name = "ChangeCatBut"
        Me.ChangeCatBut.Size = New System.Drawing.Size(34, 24)
        Me.ChangeCatBut.TabIndex = 113
        Me.ChangeCatBut.Text = "..."
        Me.ChangeCatBut.UseVisualStyleBackColor = True
        '
        'Category
        '
        Me.Category.Location = New System.Drawing.Point(34, 89)
        Me.Category.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Category.MaxLength = 50
        Me.Category.Name = "Category"
        Me.Category.ReadOnly = True
        Me.Category.Size = New System.Drawing.Size(212, 22)
        Me.Category.TabIndex = 112
        Me.Category.Tag = ""
        '
        'ClientOpt3
        '
        Me.ClientOpt3.AutoSize = True
        Me.ClientOpt3.Location = New System.Drawing.Point(16, 119)
        Me.ClientOpt3.Name = "ClientOpt3"
        Me.ClientOpt3.Size = New System.Drawing.Size(98, 18)
        Me.ClientOpt3.TabIndex = 61
        Me.ClientOpt3.Text = "Was created:"
        Me.ClientOpt3.UseVisualStyleBackColor = True
        '
        'ClientOpt2
        '
        Me.ClientOpt2.AutoSize = True
        Me.ClientOpt2.Location = New System.Drawing.Point(16, 64)
        Me.ClientOpt2.Name = "ClientOpt2"
        Me.ClientOpt2.Size = New System.Drawing.Size(132, 18)
        Me.ClientOpt2.TabIndex = 60
        Me.ClientOpt2.Text = "With a category of:"
        Me.ClientOpt2.UseVisualStyleBackColor = True
        '
        'ClientOpt1
        '
        Me.ClientOpt1.AutoSize = True
        Me.ClientOpt1.Location = New System.Drawing.Point(16, 42)
        Me.ClientOpt1.Name = "ClientOpt1"
        Me.ClientOpt1.Size = New System.Drawing.Size(74, 18)
        Me.ClientOpt1.TabIndex = 59
        Me.ClientOpt1.Text = "Selective"
        Me.ClientOpt1.UseVisualStyleBackColor = True
        '
        'ClientOpt0
        '
        Me.ClientOpt0.AutoSize = True
        Me.ClientOpt0.Checked = True
        Me.ClientOpt0.Location = New System.Drawing.Point(16, 20)
        Me.ClientOpt0.Name = "ClientOpt0"
        Me.ClientOpt0.Size = New System.Drawing.Size(46, 18)
        Me.ClientOpt0.TabIndex = 58
        Me.ClientOpt0.TabStop = True
        Me.ClientOpt0.Text = "Any"
        Me.ClientOpt0.UseVisualStyleBackColor = True
        '
        'CCChoose
        '
        Me.CCChoose.Location = New System.Drawing.Point(253, 142)
        Me.CCChoose.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CCChoose.Name = "CCChoose"
        Me.CCChoose.Size = New System.Drawing.Size(34, 24)
        Me.CCChoose.TabIndex = 57
        Me.CCChoose.Text = "..."
        Me.CCChoose.UseVisualStyleBackColor = True
        '
        'CCTo
        '
        Me.CCTo.Location = New System.Drawing.Point(178, 143)
        Me.CCTo.Margin = New System.Windows.Forms.Padding(5)
        Me.CCTo.MaxLength = 100
        Me.CCTo.Name = "CCTo"
        Me.CCTo.Size = New System.Drawing.Size(68, 22)
        Me.CCTo.TabIndex = 56
        Me.CCTo.Tag = ""
        '
        'CCFrom
        '
        Me.CCFrom.Location = New System.Drawing.Point(73, 143)
        Me.CCFrom.Margin = New System.Windows.Forms.Padding(5)
        Me.CCFrom.MaxLength = 100
        Me.CCFrom.Name = "CCFrom"
        Me.CCFrom.Size = New System.Drawing.Size(68, 22)
        Me.CCFrom.TabIndex = 55
        Me.CCFrom.Tag = ""
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(153, 146)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(22, 14)
        Me.Label9.TabIndex = 54
        Me.Label9.Text = "To"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(34, 146)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(34, 14)
        Me.Label10.TabIndex = 53
        Me.Label10.Text = "From"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.LPOpt3)
        Me.GroupBox7.Controls.Add(Me.LPOpt2)
        Me.GroupBox7.Controls.Add(Me.LPOpt1)
        Me.GroupBox7.Controls.Add(Me.LPOpt0)
        Me.GroupBox7.Controls.Add(Me.LPTo)
        Me.GroupBox7.Controls.Add(Me.LPFrom)
        Me.GroupBox7.Controls.Add(Me.Label11)
        Me.GroupBox7.Controls.Add(Me.Label12)
        Me.GroupBox7.Location = New System.Drawing.Point(329, 199)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(301, 144)
        Me.GroupBox7.TabIndex = 56
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Loyalty point criteria"
        '
        'LPOpt3
        '
        Me.LPOpt3.AutoSize = True
        Me.LPOpt3.Location = New System.Drawing.Point(16, 86)
        Me.LPOpt3.Name = "LPOpt3"
        Me.LPOpt3.Size = New System.Drawing.Size(202, 18)
        Me.LPOpt3.TabIndex = 61
        Me.LPOpt3.Text = "Have a number of loyalty points:"
        Me.LPOpt3.UseVisualStyleBackColor = True
        '
        'LPOpt2
        '
        Me.LPOpt2.AutoSize = True
        Me.LPOpt2.Location = New System.Drawing.Point(16, 64)
        Me.LPOpt2.Name = "LPOpt2"
        Me.LPOpt2.Size = New System.Drawing.Size(175, 18)
        Me.LPOpt2.TabIndex = 60
        Me.LPOpt2.Text = "Non-loyalty plan clients only"
        Me.LPOpt2.UseVisualStyleBackColor = True
        '
        'LPOpt1
        '
        Me.LPOpt1.AutoSize = True
        Me.LPOpt1.Location = New System.Drawing.Point(16, 42)
        Me.LPOpt1.Name = "LPOpt1"
        Me.LPOpt1.Size = New System.Drawing.Size(153, 18)
        Me.LPOpt1.TabIndex = 59
        Me.LPOpt1.Text = "Loyalty plan clients only"
        Me.LPOpt1.UseVisualStyleBackColor = True
        '
        'LPOpt0
        '
        Me.LPOpt0.AutoSize = True
        Me.LPOpt0.Checked = True
        Me.LPOpt0.Location = New System.Drawing.Point(16, 20)
        Me.LPOpt0.Name = "LPOpt0"
        Me.LPOpt0.Size = New System.Drawing.Size(46, 18)
        Me.LPOpt0.TabIndex = 58
        Me.LPOpt0.TabStop = True
        Me.LPOpt0.Text = "Any"
        Me.LPOpt0.UseVisualStyleBackColor = True
        '
        'LPTo
        '
        Me.LPTo.Location = New System.Drawing.Point(207, 110)
        Me.LPTo.Margin = New System.Windows.Forms.Padding(5)
        Me.LPTo.MaxLength = 100
        Me.LPTo.Name = "LPTo"
        Me.LPTo.Size = New System.Drawing.Size(68, 22)
        Me.LPTo.TabIndex = 56
        Me.LPTo.Tag = ""
        '
        'LPFrom
        '
        Me.LPFrom.Location = New System.Drawing.Point(94, 110)
        Me.LPFrom.Margin = New System.Windows.Forms.Padding(5)
        Me.LPFrom.MaxLength = 100
        Me.LPFrom.Name = "LPFrom"
        Me.LPFrom.Size = New System.Drawing.Size(68, 22)
        Me.LPFrom.TabIndex = 55
        Me.LPFrom.Tag = ""
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(175, 113)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(27, 14)
        Me.Label11.TabIndex = 54
        Me.Label11.Text = "and"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(34, 113)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(57, 14)
        Me.Label12.TabIndex = 53
        Me.Label12.Text = "Between"
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.RSAChoose)
        Me.GroupBox8.Controls.Add(Me.RSATo)
        Me.GroupBox8.Controls.Add(Me.RSAFrom)
        Me.GroupBox8.Controls.Add(Me.Label13)
        Me.GroupBox8.Controls.Add(Me.Label14)
        Me.GroupBox8.Controls.Add(Me.RSAOpt3)
        Me.GroupBox8.Controls.Add(Me.RSAOpt2)
        Me.GroupBox8.Controls.Add(Me.RSAOpt1)
        Me.GroupBox8.Controls.Add(Me.RSAOpt0)
        Me.GroupBox8.Location = New System.Drawing.Point(642, 11)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(301, 144)
        Me.GroupBox8.TabIndex = 57
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "RSA criteria"
        '
        'RSAChoose
        '
        Me.RSAChoose.Location = New System.Drawing.Point(253, 108)
        Me.RSAChoose.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.RSAChoose.Name = "RSAChoose"
        Me.RSAChoose.Size = New System.Drawing.Size(34, 24)
        Me.RSAChoose.TabIndex = 66
        Me.RSAChoose.Text = "..."
        Me.RSAChoose.UseVisualStyleBackColor = True
        '
        'RSATo
        '
        Me.RSATo.Location = New System.Drawing.Point(178, 109)
        Me.RSATo.Margin = New System.Windows.Forms.Padding(5)
        Me.RSATo.MaxLength = 100
        Me.RSATo.Name = "RSATo"
        Me.RSATo.Size = New System.Drawing.Size(68, 22)
        Me.RSATo.TabIndex = 65
        Me.RSATo.Tag = ""
        '
        'RSAFrom
        '
        Me.RSAFrom.Location = New System.Drawing.Point(73, 109)
        Me.RSAFrom.Margin = New System.Windows.Forms.Padding(5)
        Me.RSAFrom.MaxLength = 100
        Me.RSAFrom.Name = "RSAFrom"
        Me.RSAFrom.Size = New System.Drawing.Size(68, 22)
        Me.RSAFrom.TabIndex = 64
        Me.RSAFrom.Tag = ""
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(153, 112)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(22, 14)
        Me.Label13.TabIndex = 63
        Me.Label13.Text = "To"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(34, 112)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(34, 14)
        Me.Label14.TabIndex = 62
        Me.Label14.Text = "From"
        '
        'RSAOpt3
        '
        Me.RSAOpt3.AutoSize = True
        Me.RSAOpt3.Location = New System.Drawing.Point(16, 86)
        Me.RSAOpt3.Name = "RSAOpt3"
        Me.RSAOpt3.Size = New System.Drawing.Size(213, 18)
        Me.RSAOpt3.TabIndex = 61
        Me.RSAOpt3.Text = "Clients whose vehicle RSA expires:"
        Me.RSAOpt3.UseVisualStyleBackColor = True
        '
        'RSAOpt2
        '
        Me.RSAOpt2.AutoSize = True
        Me.RSAOpt2.Location = New System.Drawing.Point(16, 64)
        Me.RSAOpt2.Name = "RSAOpt2"
        Me.RSAOpt2.Size = New System.Drawing.Size(178, 18)
        Me.RSAOpt2.TabIndex = 60
        Me.RSAOpt2.Text = "Clients with no RSA vehicles"
        Me.RSAOpt2.UseVisualStyleBackColor = True
        '
        'RSAOpt1
        '
        Me.RSAOpt1.AutoSize = True
        Me.RSAOpt1.Location = New System.Drawing.Point(16, 42)
        Me.RSAOpt1.Name = "RSAOpt1"
        Me.RSAOpt1.Size = New System.Drawing.Size(204, 18)
        Me.RSAOpt1.TabIndex = 59
        Me.RSAOpt1.Text = "Clients with current RSA vehicles"
        Me.RSAOpt1.UseVisualStyleBackColor = True
        '
        'RSAOpt0
        '
        Me.RSAOpt0.AutoSize = True
        Me.RSAOpt0.Checked = True
        Me.RSAOpt0.Location = New System.Drawing.Point(16, 20)
        Me.RSAOpt0.Name = "RSAOpt0"
        Me.RSAOpt0.Size = New System.Drawing.Size(46, 18)
        Me.RSAOpt0.TabIndex = 58
        Me.RSAOpt0.TabStop = True
        Me.RSAOpt0.Text = "Any"
        Me.RSAOpt0.UseVisualStyleBackColor = True
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.NSDateBut)
        Me.GroupBox9.Controls.Add(Me.NotServiceSince)
        Me.GroupBox9.Controls.Add(Me.ServiceChoose)
        Me.GroupBox9.Controls.Add(Me.ServiceTo)
        Me.GroupBox9.Controls.Add(Me.ServiceFrom)
        Me.GroupBox9.Controls.Add(Me.Label15)
        Me.GroupBox9.Controls.Add(Me.Label16)
        Me.GroupBox9.Controls.Add(Me.ServiceOpt1)
        Me.GroupBox9.Controls.Add(Me.ServiceOpt2)
        Me.GroupBox9.Controls.Add(Me.ServiceOpt0)
        Me.GroupBox9.Location = New System.Drawing.Point(642, 190)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(301, 152)
        Me.GroupBox9.TabIndex = 58
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Last service criteria"
        '
        'NSDateBut
        '
        Me.NSDateBut.Location = New System.Drawing.Point(141, 117)
        Me.NSDateBut.Name = "NSDateBut"
        Me.NSDateBut.Size = New System.Drawing.Size(16, 24)
        Me.NSDateBut.TabIndex = 85
        Me.NSDateBut.UseVisualStyleBackColor = True
        '
        'NotServiceSince
        '
        Me.NotServiceSince.Location = New System.Drawing.Point(73, 118)
        Me.NotServiceSince.Margin = New System.Windows.Forms.Padding(5)
        Me.NotServiceSince.MaxLength = 100
        Me.NotServiceSince.Name = "NotServiceSince"
        Me.NotServiceSince.Size = New System.Drawing.Size(68, 22)
        Me.NotServiceSince.TabIndex = 84
        Me.NotServiceSince.Tag = "DateField"
        '
        'ServiceChoose
        '
        Me.ServiceChoose.Location = New System.Drawing.Point(253, 64)
        Me.ServiceChoose.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ServiceChoose.Name = "ServiceChoose"
        Me.ServiceChoose.Size = New System.Drawing.Size(34, 24)
        Me.ServiceChoose.TabIndex = 66
        Me.ServiceChoose.Text = "..."
        Me.ServiceChoose.UseVisualStyleBackColor = True
        '
        'ServiceTo
        '
        Me.ServiceTo.Location = New System.Drawing.Point(178, 65)
        Me.ServiceTo.Margin = New System.Windows.Forms.Padding(5)
        Me.ServiceTo.MaxLength = 100
        Me.ServiceTo.Name = "ServiceTo"
        Me.ServiceTo.Size = New System.Drawing.Size(68, 22)
        Me.ServiceTo.TabIndex = 65
        Me.ServiceTo.Tag = ""
        '
        'ServiceFrom
        '
        Me.ServiceFrom.Location = New System.Drawing.Point(73, 65)
        Me.ServiceFrom.Margin = New System.Windows.Forms.Padding(5)
        Me.ServiceFrom.MaxLength = 100
        Me.ServiceFrom.Name = "ServiceFrom"
        Me.ServiceFrom.Size = New System.Drawing.Size(68, 22)
        Me.ServiceFrom.TabIndex = 64
        Me.ServiceFrom.Tag = ""
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(153, 68)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(22, 14)
        Me.Label15.TabIndex = 63
        Me.Label15.Text = "To"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(34, 68)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(34, 14)
        Me.Label16.TabIndex = 62
        Me.Label16.Text = "From"
        '
        'ServiceOpt1
        '
        Me.ServiceOpt1.AutoSize = True
        Me.ServiceOpt1.Location = New System.Drawing.Point(16, 42)
        Me.ServiceOpt1.Name = "ServiceOpt1"
        Me.ServiceOpt1.Size = New System.Drawing.Size(117, 18)
        Me.ServiceOpt1.TabIndex = 61
        Me.ServiceOpt1.Text = "Last service was:"
        Me.ServiceOpt1.UseVisualStyleBackColor = True
        '
        'ServiceOpt2
        '
        Me.ServiceOpt2.AutoSize = True
        Me.ServiceOpt2.Location = New System.Drawing.Point(16, 95)
        Me.ServiceOpt2.Name = "ServiceOpt2"
        Me.ServiceOpt2.Size = New System.Drawing.Size(116, 18)
        Me.ServiceOpt2.TabIndex = 59
        Me.ServiceOpt2.Text = "No service since:"
        Me.ServiceOpt2.UseVisualStyleBackColor = True
        '
        'ServiceOpt0
        '
        Me.ServiceOpt0.AutoSize = True
        Me.ServiceOpt0.Checked = True
        Me.ServiceOpt0.Location = New System.Drawing.Point(16, 20)
        Me.ServiceOpt0.Name = "ServiceOpt0"
        Me.ServiceOpt0.Size = New System.Drawing.Size(46, 18)
        Me.ServiceOpt0.TabIndex = 58
        Me.ServiceOpt0.TabStop = True
        Me.ServiceOpt0.Text = "Any"
        Me.ServiceOpt0.UseVisualStyleBackColor = True
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.ReferValue)
        Me.GroupBox10.Controls.Add(Me.Label17)
        Me.GroupBox10.Controls.Add(Me.ReferCheck)
        Me.GroupBox10.Location = New System.Drawing.Point(329, 349)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(614, 53)
        Me.GroupBox10.TabIndex = 59
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Referrals"
        '
        'ReferValue
        '
        Me.ReferValue.Location = New System.Drawing.Point(153, 19)
        Me.ReferValue.Margin = New System.Windows.Forms.Padding(5)
        Me.ReferValue.MaxLength = 100
        Me.ReferValue.Name = "ReferValue"
        Me.ReferValue.Size = New System.Drawing.Size(68, 22)
        Me.ReferValue.TabIndex = 53
        Me.ReferValue.Tag = ""
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(229, 22)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(90, 14)
        Me.Label17.TabIndex = 52
        Me.Label17.Text = "in referral value"
        '
        'ReferCheck
        '
        Me.ReferCheck.AutoSize = True
        Me.ReferCheck.Location = New System.Drawing.Point(16, 21)
        Me.ReferCheck.Name = "ReferCheck"
        Me.ReferCheck.Size = New System.Drawing.Size(137, 18)
        Me.ReferCheck.TabIndex = 51
        Me.ReferCheck.Text = "Clients with at least:"
        Me.ReferCheck.UseVisualStyleBackColor = True
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.ClientNotMyACCheck)
        Me.GroupBox11.Controls.Add(Me.ClientMyACCheck)
        Me.GroupBox11.Location = New System.Drawing.Point(329, 539)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(614, 53)
        Me.GroupBox11.TabIndex = 60
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "MyAutoConnect"
        '
        'ClientNotMyACCheck
        '
        Me.ClientNotMyACCheck.AutoSize = True
        Me.ClientNotMyACCheck.Location = New System.Drawing.Point(229, 21)
        Me.ClientNotMyACCheck.Name = "ClientNotMyACCheck"
        Me.ClientNotMyACCheck.Size = New System.Drawing.Size(198, 18)
        Me.ClientNotMyACCheck.TabIndex = 52
        Me.ClientNotMyACCheck.Text = "Exclude MyAutoConnect clients"
        Me.ClientNotMyACCheck.UseVisualStyleBackColor = True
        '
        'ClientMyACCheck
        '
        Me.ClientMyACCheck.AutoSize = True
        Me.ClientMyACCheck.Location = New System.Drawing.Point(16, 21)
        Me.ClientMyACCheck.Name = "ClientMyACCheck"
        Me.ClientMyACCheck.Size = New System.Drawing.Size(178, 18)
        Me.ClientMyACCheck.TabIndex = 51
        Me.ClientMyACCheck.Text = "MyAutoConnect clients only"
        Me.ClientMyACCheck.UseVisualStyleBackColor = True
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.PostCodes)
        Me.GroupBox12.Location = New System.Drawing.Point(329, 598)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(614, 53)
        Me.GroupBox12.TabIndex = 60
        Me.GroupBox12.TabStop = False
        Me.GroupBox12.Text = "Post codes"
        '
        'PostCodes
        '
        Me.PostCodes.Location = New System.Drawing.Point(16, 19)
        Me.PostCodes.Margin = New System.Windows.Forms.Padding(5)
        Me.PostCodes.MaxLength = 100
        Me.PostCodes.Name = "PostCodes"
        Me.PostCodes.Size = New System.Drawing.Size(584, 22)
        Me.PostCodes.TabIndex = 53
        Me.PostCodes.Tag = ""
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.HiddenVehicleCheck)
        Me.GroupBox13.Controls.Add(Me.ClientNoEmailCheck)
        Me.GroupBox13.Controls.Add(Me.ClientNoMobileCheck)
        Me.GroupBox13.Controls.Add(Me.ExBookingCheck)
        Me.GroupBox13.Controls.Add(Me.HiddenClientCheck)
        Me.GroupBox13.Controls.Add(Me.ClientEmailCheck)
        Me.GroupBox13.Controls.Add(Me.ClientMobileCheck)
        Me.GroupBox13.Controls.Add(Me.ClientOnlyCheck)
        Me.GroupBox13.Location = New System.Drawing.Point(329, 408)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(614, 125)
        Me.GroupBox13.TabIndex = 61
        Me.GroupBox13.TabStop = False
        Me.GroupBox13.Text = "Other options"
        '
        'HiddenVehicleCheck
        '
        Me.HiddenVehicleCheck.AutoSize = True
        Me.HiddenVehicleCheck.Location = New System.Drawing.Point(313, 93)
        Me.HiddenVehicleCheck.Name = "HiddenVehicleCheck"
        Me.HiddenVehicleCheck.Size = New System.Drawing.Size(157, 18)
        Me.HiddenVehicleCheck.TabIndex = 58
        Me.HiddenVehicleCheck.Text = "Include inactive vehicles"
        Me.HiddenVehicleCheck.UseVisualStyleBackColor = True
        '
        'ClientNoEmailCheck
        '
        Me.ClientNoEmailCheck.AutoSize = True
        Me.ClientNoEmailCheck.Location = New System.Drawing.Point(313, 69)
        Me.ClientNoEmailCheck.Name = "ClientNoEmailCheck"
        Me.ClientNoEmailCheck.Size = New System.Drawing.Size(222, 18)
        Me.ClientNoEmailCheck.TabIndex = 57
        Me.ClientNoEmailCheck.Text = "Clients without email addresses only"
        Me.ClientNoEmailCheck.UseVisualStyleBackColor = True
        '
        'ClientNoMobileCheck
        '
        Me.ClientNoMobileCheck.AutoSize = True
        Me.ClientNoMobileCheck.Location = New System.Drawing.Point(313, 45)
        Me.ClientNoMobileCheck.Name = "ClientNoMobileCheck"
        Me.ClientNoMobileCheck.Size = New System.Drawing.Size(224, 18)
        Me.ClientNoMobileCheck.TabIndex = 56
        Me.ClientNoMobileCheck.Text = "Clients without mobile numbers only"
        Me.ClientNoMobileCheck.UseVisualStyleBackColor = True
        '
        'ExBookingCheck
        '
        Me.ExBookingCheck.AutoSize = True
        Me.ExBookingCheck.Location = New System.Drawing.Point(313, 21)
        Me.ExBookingCheck.Name = "ExBookingCheck"
        Me.ExBookingCheck.Size = New System.Drawing.Size(186, 18)
        Me.ExBookingCheck.TabIndex = 55
        Me.ExBookingCheck.Text = "Exclude clients with bookings"
        Me.ExBookingCheck.UseVisualStyleBackColor = True
        '
        'HiddenClientCheck
        '
        Me.HiddenClientCheck.AutoSize = True
        Me.HiddenClientCheck.Location = New System.Drawing.Point(16, 93)
        Me.HiddenClientCheck.Name = "HiddenClientCheck"
        Me.HiddenClientCheck.Size = New System.Drawing.Size(149, 18)
        Me.HiddenClientCheck.TabIndex = 54
        Me.HiddenClientCheck.Text = "Include inactive clients"
        Me.HiddenClientCheck.UseVisualStyleBackColor = True
        '
        'ClientEmailCheck
        '
        Me.ClientEmailCheck.AutoSize = True
        Me.ClientEmailCheck.Location = New System.Drawing.Point(16, 69)
        Me.ClientEmailCheck.Name = "ClientEmailCheck"
        Me.ClientEmailCheck.Size = New System.Drawing.Size(203, 18)
        Me.ClientEmailCheck.TabIndex = 53
        Me.ClientEmailCheck.Text = "Clients with email addresses only"
        Me.ClientEmailCheck.UseVisualStyleBackColor = True
        '
        'ClientMobileCheck
        '
        Me.ClientMobileCheck.AutoSize = True
        Me.ClientMobileCheck.Location = New System.Drawing.Point(16, 45)
        Me.ClientMobileCheck.Name = "ClientMobileCheck"
        Me.ClientMobileCheck.Size = New System.Drawing.Size(205, 18)
        Me.ClientMobileCheck.TabIndex = 52
        Me.ClientMobileCheck.Text = "Clients with mobile numbers only"
        Me.ClientMobileCheck.UseVisualStyleBackColor = True
        '
        'ClientOnlyCheck
        '
        Me.ClientOnlyCheck.AutoSize = True
        Me.ClientOnlyCheck.Location = New System.Drawing.Point(16, 21)
        Me.ClientOnlyCheck.Name = "ClientOnlyCheck"
        Me.ClientOnlyCheck.Size = New System.Drawing.Size(269, 18)
        Me.ClientOnlyCheck.TabIndex = 51
        Me.ClientOnlyCheck.Text = "Extract client details only (no vehicle details)"
        Me.ClientOnlyCheck.UseVisualStyleBackColor = True
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBut.Image = CType(resources.GetObject("OKBut.Image"), System.Drawing.Image)
        Me.OKBut.Location = New System.Drawing.Point(866, 664)
        Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 67)
        Me.OKBut.TabIndex = 63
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
        Me.CancelBut.Location = New System.Drawing.Point(13, 664)
        Me.CancelBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.Size = New System.Drawing.Size(78, 67)
        Me.CancelBut.TabIndex = 62
        Me.CancelBut.TabStop = False
        Me.CancelBut.Text = "Cancel"
        Me.CancelBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CancelBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CancelBut.UseMnemonic = False
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'ACCheck
        '
        Me.ACCheck.AutoSize = True
        Me.ACCheck.Location = New System.Drawing.Point(197, 20)
        Me.ACCheck.Name = "ACCheck"
        Me.ACCheck.Size = New System.Drawing.Size(98, 18)
        Me.ACCheck.TabIndex = 116
        Me.ACCheck.Text = "Account only"
        Me.ACCheck.UseVisualStyleBackColor = True
        '
        'MarketingForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(957, 743)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.CancelBut)
        Me.Controls.Add(Me.GroupBox13)
        Me.Controls.Add(Me.GroupBox12)
        Me.Controls.Add(Me.GroupBox11)
        Me.Controls.Add(Me.GroupBox10)
        Me.Controls.Add(Me.GroupBox9)
        Me.Controls.Add(Me.GroupBox8)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MarketingForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Marketing"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox10.PerformLayout()
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox11.PerformLayout()
        Me.GroupBox12.ResumeLayout(False)
        Me.GroupBox12.PerformLayout()
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox13.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents SRCheck As System.Windows.Forms.CheckBox
    Friend WithEvents SRTo As System.Windows.Forms.TextBox
    Friend WithEvents SRFrom As System.Windows.Forms.TextBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents SRChoose As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents VehicleOpt As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents WRChoose As System.Windows.Forms.Button
    Friend WithEvents WRTo As System.Windows.Forms.TextBox
    Friend WithEvents WRFrom As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents WRCheck As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents BChoose As System.Windows.Forms.Button
    Friend WithEvents BTo As System.Windows.Forms.TextBox
    Friend WithEvents BFrom As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents BCheck As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents EstChoose As System.Windows.Forms.Button
    Friend WithEvents EstTo As System.Windows.Forms.TextBox
    Friend WithEvents EstFrom As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents EstCheck As System.Windows.Forms.CheckBox
    Friend WithEvents DSG As System.Windows.Forms.CheckBox
    Friend WithEvents EV As System.Windows.Forms.CheckBox
    Friend WithEvents VABS As System.Windows.Forms.CheckBox
    Friend WithEvents Power As System.Windows.Forms.CheckBox
    Friend WithEvents Aircon As System.Windows.Forms.CheckBox
    Friend WithEvents IsAuto As System.Windows.Forms.CheckBox
    Friend WithEvents EFI As System.Windows.Forms.CheckBox
    Friend WithEvents FuelType As System.Windows.Forms.ComboBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Model As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Make As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents ClientOpt3 As System.Windows.Forms.RadioButton
    Friend WithEvents ClientOpt2 As System.Windows.Forms.RadioButton
    Friend WithEvents ClientOpt1 As System.Windows.Forms.RadioButton
    Friend WithEvents ClientOpt0 As System.Windows.Forms.RadioButton
    Friend WithEvents CCChoose As System.Windows.Forms.Button
    Friend WithEvents CCTo As System.Windows.Forms.TextBox
    Friend WithEvents CCFrom As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents ChangeCatBut As System.Windows.Forms.Button
    Friend WithEvents Category As System.Windows.Forms.TextBox
    Friend WithEvents ClientCatID As System.Windows.Forms.TextBox
    Friend WithEvents SelectClientsBut As System.Windows.Forms.Button
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents LPOpt3 As System.Windows.Forms.RadioButton
    Friend WithEvents LPOpt2 As System.Windows.Forms.RadioButton
    Friend WithEvents LPOpt1 As System.Windows.Forms.RadioButton
    Friend WithEvents LPOpt0 As System.Windows.Forms.RadioButton
    Friend WithEvents LPTo As System.Windows.Forms.TextBox
    Friend WithEvents LPFrom As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents RSAChoose As System.Windows.Forms.Button
    Friend WithEvents RSATo As System.Windows.Forms.TextBox
    Friend WithEvents RSAFrom As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents RSAOpt3 As System.Windows.Forms.RadioButton
    Friend WithEvents RSAOpt2 As System.Windows.Forms.RadioButton
    Friend WithEvents RSAOpt1 As System.Windows.Forms.RadioButton
    Friend WithEvents RSAOpt0 As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents ServiceChoose As System.Windows.Forms.Button
    Friend WithEvents ServiceTo As System.Windows.Forms.TextBox
    Friend WithEvents ServiceFrom As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents ServiceOpt1 As System.Windows.Forms.RadioButton
    Friend WithEvents ServiceOpt2 As System.Windows.Forms.RadioButton
    Friend WithEvents ServiceOpt0 As System.Windows.Forms.RadioButton
    Friend WithEvents NSDateBut As System.Windows.Forms.Button
    Friend WithEvents NotServiceSince As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents ReferValue As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents ReferCheck As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents ClientNotMyACCheck As System.Windows.Forms.CheckBox
    Friend WithEvents ClientMyACCheck As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents PostCodes As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    Friend WithEvents HiddenVehicleCheck As System.Windows.Forms.CheckBox
    Friend WithEvents ClientNoEmailCheck As System.Windows.Forms.CheckBox
    Friend WithEvents ClientNoMobileCheck As System.Windows.Forms.CheckBox
    Friend WithEvents ExBookingCheck As System.Windows.Forms.CheckBox
    Friend WithEvents HiddenClientCheck As System.Windows.Forms.CheckBox
    Friend WithEvents ClientEmailCheck As System.Windows.Forms.CheckBox
    Friend WithEvents ClientMobileCheck As System.Windows.Forms.CheckBox
    Friend WithEvents ClientOnlyCheck As System.Windows.Forms.CheckBox
    Friend WithEvents OKBut As System.Windows.Forms.Button
    Friend WithEvents CancelBut As System.Windows.Forms.Button
    Friend WithEvents ACCheck As System.Windows.Forms.CheckBox
End Class
