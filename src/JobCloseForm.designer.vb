<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class JobCloseForm
    Inherits MyBaseFormClass

    'Form overrides dispose to clean up the component list.
    <Global.System.Diagnostics.DebuggerNonUserCode()>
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
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <Global.System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(JobCloseForm))
        Me.CategoryLabel = New System.Windows.Forms.Label()
        Me.ChooseClientBut = New System.Windows.Forms.Button()
        Me.ClientCompany = New System.Windows.Forms.TextBox()
        Me.FleetFlag = New System.Windows.Forms.CheckBox()
        Me.ClosedDateBut = New System.Windows.Forms.Button()
        Me.ClosedDate = New System.Windows.Forms.TextBox()
        Me.ContactLabel = New System.Windows.Forms.Label()
        Me.ReportFrame = New System.Windows.Forms.GroupBox()
        Me.ReportList = New System.Windows.Forms.ListBox()
        Me.JobID = New System.Windows.Forms.TextBox()
        Me.AllocationBut = New System.Windows.Forms.Button()
        Me.ReminderBut = New System.Windows.Forms.Button()
        Me.PaymentBut = New System.Windows.Forms.Button()
        Me.InvoiceFrame = New System.Windows.Forms.GroupBox()
        Me.HideFP = New System.Windows.Forms.CheckBox()
        Me.PrintAttachments = New System.Windows.Forms.CheckBox()
        Me.EmailInvoice = New System.Windows.Forms.CheckBox()
        Me.PrintInvoice = New System.Windows.Forms.CheckBox()
        Me.RSAFrame = New System.Windows.Forms.GroupBox()
        Me.RSAMyAC = New System.Windows.Forms.CheckBox()
        Me.RSASMS = New System.Windows.Forms.CheckBox()
        Me.RSAEmail = New System.Windows.Forms.CheckBox()
        Me.RSAPrint = New System.Windows.Forms.CheckBox()
        Me.OKBut = New System.Windows.Forms.Button()
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.VehicleID = New System.Windows.Forms.TextBox()
        Me.ClientID = New System.Windows.Forms.TextBox()
        Me.OrigClientID = New System.Windows.Forms.TextBox()
        Me.ReferClientID = New System.Windows.Forms.TextBox()
        Me.SpecialFlag = New System.Windows.Forms.TextBox()
        Me.JobType = New System.Windows.Forms.TextBox()
        Me.Points = New System.Windows.Forms.TextBox()
        Me.PrevClosedDate = New System.Windows.Forms.TextBox()
        Me.JobTotalInc = New System.Windows.Forms.TextBox()
        Me.RSAMonths = New System.Windows.Forms.TextBox()
        Me.UserID = New System.Windows.Forms.TextBox()
        Me.StartDate = New System.Windows.Forms.TextBox()
        Me.EndDate = New System.Windows.Forms.TextBox()
        Me.StartTime = New System.Windows.Forms.TextBox()
        Me.EndTime = New System.Windows.Forms.TextBox()
        Me.ClosedTime = New System.Windows.Forms.TextBox()
        Me.RSA = New System.Windows.Forms.CheckBox()
        Me.PersonID = New System.Windows.Forms.Label()
        Me.Mobile = New System.Windows.Forms.Label()
        Me.CurrentBalance = New System.Windows.Forms.Label()
        Me.Email = New System.Windows.Forms.Label()
        Me.CreditLimit = New System.Windows.Forms.Label()
        Me.LoyaltyStarted = New System.Windows.Forms.Label()
        Me.LoyaltyPoints = New System.Windows.Forms.Label()
        Me.CCEmail = New System.Windows.Forms.Label()
        Me.Registration = New System.Windows.Forms.Label()
        Me.RSANumber = New System.Windows.Forms.Label()
        Me.RSAFirstDate = New System.Windows.Forms.Label()
        Me.RSAToDate = New System.Windows.Forms.Label()
        Me.RSAFromDate = New System.Windows.Forms.Label()
        Me.ReportFrame.SuspendLayout()
        Me.InvoiceFrame.SuspendLayout()
        Me.RSAFrame.SuspendLayout()
        Me.SuspendLayout()
        '
        'CategoryLabel
        '
        Me.CategoryLabel.AutoSize = True
        Me.CategoryLabel.Location = New System.Drawing.Point(14, 20)
        Me.CategoryLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.CategoryLabel.Name = "CategoryLabel"
        Me.CategoryLabel.Size = New System.Drawing.Size(61, 14)
        Me.CategoryLabel.TabIndex = 135
        Me.CategoryLabel.Text = "Charge to"
        '
        'ChooseClientBut
        '
        Me.ChooseClientBut.Location = New System.Drawing.Point(335, 15)
        Me.ChooseClientBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ChooseClientBut.Name = "ChooseClientBut"
        Me.ChooseClientBut.Size = New System.Drawing.Size(34, 24)
        Me.ChooseClientBut.TabIndex = 134
        Me.ChooseClientBut.Text = "..."
        Me.ChooseClientBut.UseVisualStyleBackColor = True
        '
        'ClientCompany
        '
        Me.ClientCompany.Location = New System.Drawing.Point(94, 16)
        Me.ClientCompany.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ClientCompany.MaxLength = 50
        Me.ClientCompany.Name = "ClientCompany"
        Me.ClientCompany.ReadOnly = True
        Me.ClientCompany.Size = New System.Drawing.Size(241, 22)
        Me.ClientCompany.TabIndex = 133
        Me.ClientCompany.Tag = ""
        '
        'FleetFlag
        '
        Me.FleetFlag.AutoSize = True
        Me.FleetFlag.Location = New System.Drawing.Point(234, 52)
        Me.FleetFlag.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.FleetFlag.Name = "FleetFlag"
        Me.FleetFlag.Size = New System.Drawing.Size(135, 18)
        Me.FleetFlag.TabIndex = 136
        Me.FleetFlag.Tag = "CheckField"
        Me.FleetFlag.Text = "Bill to fleet solutions"
        Me.FleetFlag.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.FleetFlag.UseVisualStyleBackColor = True
        '
        'ClosedDateBut
        '
        Me.ClosedDateBut.Location = New System.Drawing.Point(176, 48)
        Me.ClosedDateBut.Name = "ClosedDateBut"
        Me.ClosedDateBut.Size = New System.Drawing.Size(16, 24)
        Me.ClosedDateBut.TabIndex = 139
        Me.ClosedDateBut.UseVisualStyleBackColor = True
        '
        'ClosedDate
        '
        Me.ClosedDate.Location = New System.Drawing.Point(94, 49)
        Me.ClosedDate.Margin = New System.Windows.Forms.Padding(5)
        Me.ClosedDate.MaxLength = 100
        Me.ClosedDate.Name = "ClosedDate"
        Me.ClosedDate.Size = New System.Drawing.Size(82, 22)
        Me.ClosedDate.TabIndex = 138
        Me.ClosedDate.Tag = "DateField"
        '
        'ContactLabel
        '
        Me.ContactLabel.AutoSize = True
        Me.ContactLabel.Location = New System.Drawing.Point(14, 52)
        Me.ContactLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.ContactLabel.Name = "ContactLabel"
        Me.ContactLabel.Size = New System.Drawing.Size(73, 14)
        Me.ContactLabel.TabIndex = 137
        Me.ContactLabel.Text = "Closing date"
        Me.ContactLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ReportFrame
        '
        Me.ReportFrame.Controls.Add(Me.ReportList)
        Me.ReportFrame.Location = New System.Drawing.Point(12, 85)
        Me.ReportFrame.Name = "ReportFrame"
        Me.ReportFrame.Size = New System.Drawing.Size(356, 172)
        Me.ReportFrame.TabIndex = 140
        Me.ReportFrame.TabStop = False
        Me.ReportFrame.Text = "Job update"
        '
        'ReportList
        '
        Me.ReportList.FormattingEnabled = True
        Me.ReportList.ItemHeight = 14
        Me.ReportList.Location = New System.Drawing.Point(6, 21)
        Me.ReportList.Name = "ReportList"
        Me.ReportList.Size = New System.Drawing.Size(344, 144)
        Me.ReportList.TabIndex = 0
        '
        'JobID
        '
        Me.JobID.Location = New System.Drawing.Point(457, 123)
        Me.JobID.Name = "JobID"
        Me.JobID.Size = New System.Drawing.Size(64, 22)
        Me.JobID.TabIndex = 141
        Me.JobID.Tag = "AutoField"
        Me.JobID.Text = "JobID"
        Me.JobID.Visible = False
        '
        'AllocationBut
        '
        Me.AllocationBut.Image = CType(resources.GetObject("AllocationBut.Image"), System.Drawing.Image)
        Me.AllocationBut.Location = New System.Drawing.Point(87, 268)
        Me.AllocationBut.Name = "AllocationBut"
        Me.AllocationBut.Size = New System.Drawing.Size(211, 29)
        Me.AllocationBut.TabIndex = 142
        Me.AllocationBut.Text = "Labour allocation"
        Me.AllocationBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.AllocationBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.AllocationBut.UseVisualStyleBackColor = True
        '
        'ReminderBut
        '
        Me.ReminderBut.Image = CType(resources.GetObject("ReminderBut.Image"), System.Drawing.Image)
        Me.ReminderBut.Location = New System.Drawing.Point(87, 311)
        Me.ReminderBut.Name = "ReminderBut"
        Me.ReminderBut.Size = New System.Drawing.Size(211, 29)
        Me.ReminderBut.TabIndex = 143
        Me.ReminderBut.Text = "Service reminders"
        Me.ReminderBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ReminderBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ReminderBut.UseVisualStyleBackColor = True
        '
        'PaymentBut
        '
        Me.PaymentBut.Image = CType(resources.GetObject("PaymentBut.Image"), System.Drawing.Image)
        Me.PaymentBut.Location = New System.Drawing.Point(87, 354)
        Me.PaymentBut.Name = "PaymentBut"
        Me.PaymentBut.Size = New System.Drawing.Size(211, 29)
        Me.PaymentBut.TabIndex = 144
        Me.PaymentBut.Text = "Make payment"
        Me.PaymentBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.PaymentBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.PaymentBut.UseVisualStyleBackColor = True
        '
        'InvoiceFrame
        '
        Me.InvoiceFrame.Controls.Add(Me.HideFP)
        Me.InvoiceFrame.Controls.Add(Me.PrintAttachments)
        Me.InvoiceFrame.Controls.Add(Me.EmailInvoice)
        Me.InvoiceFrame.Controls.Add(Me.PrintInvoice)
        Me.InvoiceFrame.Location = New System.Drawing.Point(13, 397)
        Me.InvoiceFrame.Name = "InvoiceFrame"
        Me.InvoiceFrame.Size = New System.Drawing.Size(356, 78)
        Me.InvoiceFrame.TabIndex = 145
        Me.InvoiceFrame.TabStop = False
        Me.InvoiceFrame.Text = "Invoice"
        '
        'HideFP
        '
        Me.HideFP.AutoSize = True
        Me.HideFP.Location = New System.Drawing.Point(196, 45)
        Me.HideFP.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.HideFP.Name = "HideFP"
        Me.HideFP.Size = New System.Drawing.Size(141, 18)
        Me.HideFP.TabIndex = 144
        Me.HideFP.Tag = ""
        Me.HideFP.Text = "Hide fixed price parts"
        Me.HideFP.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.HideFP.UseVisualStyleBackColor = True
        '
        'PrintAttachments
        '
        Me.PrintAttachments.AutoSize = True
        Me.PrintAttachments.Location = New System.Drawing.Point(196, 21)
        Me.PrintAttachments.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PrintAttachments.Name = "PrintAttachments"
        Me.PrintAttachments.Size = New System.Drawing.Size(121, 18)
        Me.PrintAttachments.TabIndex = 143
        Me.PrintAttachments.Tag = ""
        Me.PrintAttachments.Text = "Include checklists"
        Me.PrintAttachments.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.PrintAttachments.UseVisualStyleBackColor = True
        '
        'EmailInvoice
        '
        Me.EmailInvoice.AutoSize = True
        Me.EmailInvoice.Location = New System.Drawing.Point(106, 21)
        Me.EmailInvoice.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.EmailInvoice.Name = "EmailInvoice"
        Me.EmailInvoice.Size = New System.Drawing.Size(53, 18)
        Me.EmailInvoice.TabIndex = 142
        Me.EmailInvoice.Tag = ""
        Me.EmailInvoice.Text = "Email"
        Me.EmailInvoice.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.EmailInvoice.UseVisualStyleBackColor = True
        '
        'PrintInvoice
        '
        Me.PrintInvoice.AutoSize = True
        Me.PrintInvoice.Location = New System.Drawing.Point(16, 21)
        Me.PrintInvoice.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PrintInvoice.Name = "PrintInvoice"
        Me.PrintInvoice.Size = New System.Drawing.Size(51, 18)
        Me.PrintInvoice.TabIndex = 141
        Me.PrintInvoice.Tag = ""
        Me.PrintInvoice.Text = "Print"
        Me.PrintInvoice.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.PrintInvoice.UseVisualStyleBackColor = True
        '
        'RSAFrame
        '
        Me.RSAFrame.Controls.Add(Me.RSAMyAC)
        Me.RSAFrame.Controls.Add(Me.RSASMS)
        Me.RSAFrame.Controls.Add(Me.RSAEmail)
        Me.RSAFrame.Controls.Add(Me.RSAPrint)
        Me.RSAFrame.Location = New System.Drawing.Point(13, 481)
        Me.RSAFrame.Name = "RSAFrame"
        Me.RSAFrame.Size = New System.Drawing.Size(356, 52)
        Me.RSAFrame.TabIndex = 146
        Me.RSAFrame.TabStop = False
        Me.RSAFrame.Text = "RSA issue"
        '
        'RSAMyAC
        '
        Me.RSAMyAC.AutoSize = True
        Me.RSAMyAC.Location = New System.Drawing.Point(286, 21)
        Me.RSAMyAC.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.RSAMyAC.Name = "RSAMyAC"
        Me.RSAMyAC.Size = New System.Drawing.Size(56, 18)
        Me.RSAMyAC.TabIndex = 140
        Me.RSAMyAC.Tag = ""
        Me.RSAMyAC.Text = "MyAC"
        Me.RSAMyAC.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RSAMyAC.UseVisualStyleBackColor = True
        '
        'RSASMS
        '
        Me.RSASMS.AutoSize = True
        Me.RSASMS.Location = New System.Drawing.Point(196, 21)
        Me.RSASMS.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.RSASMS.Name = "RSASMS"
        Me.RSASMS.Size = New System.Drawing.Size(49, 18)
        Me.RSASMS.TabIndex = 139
        Me.RSASMS.Tag = ""
        Me.RSASMS.Text = "SMS"
        Me.RSASMS.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RSASMS.UseVisualStyleBackColor = True
        '
        'RSAEmail
        '
        Me.RSAEmail.AutoSize = True
        Me.RSAEmail.Location = New System.Drawing.Point(106, 21)
        Me.RSAEmail.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.RSAEmail.Name = "RSAEmail"
        Me.RSAEmail.Size = New System.Drawing.Size(53, 18)
        Me.RSAEmail.TabIndex = 138
        Me.RSAEmail.Tag = ""
        Me.RSAEmail.Text = "Email"
        Me.RSAEmail.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RSAEmail.UseVisualStyleBackColor = True
        '
        'RSAPrint
        '
        Me.RSAPrint.AutoSize = True
        Me.RSAPrint.Location = New System.Drawing.Point(16, 21)
        Me.RSAPrint.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.RSAPrint.Name = "RSAPrint"
        Me.RSAPrint.Size = New System.Drawing.Size(51, 18)
        Me.RSAPrint.TabIndex = 137
        Me.RSAPrint.Tag = ""
        Me.RSAPrint.Text = "Print"
        Me.RSAPrint.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RSAPrint.UseVisualStyleBackColor = True
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBut.Image = CType(resources.GetObject("OKBut.Image"), System.Drawing.Image)
        Me.OKBut.Location = New System.Drawing.Point(291, 551)
        Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 67)
        Me.OKBut.TabIndex = 148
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
        Me.CancelBut.Location = New System.Drawing.Point(13, 551)
        Me.CancelBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.Size = New System.Drawing.Size(78, 67)
        Me.CancelBut.TabIndex = 147
        Me.CancelBut.TabStop = False
        Me.CancelBut.Text = "Cancel"
        Me.CancelBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CancelBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CancelBut.UseMnemonic = False
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'VehicleID
        '
        Me.VehicleID.Location = New System.Drawing.Point(457, 151)
        Me.VehicleID.Name = "VehicleID"
        Me.VehicleID.Size = New System.Drawing.Size(64, 22)
        Me.VehicleID.TabIndex = 149
        Me.VehicleID.Tag = "NumberField"
        Me.VehicleID.Text = "VehicleID"
        Me.VehicleID.Visible = False
        '
        'ClientID
        '
        Me.ClientID.Location = New System.Drawing.Point(457, 179)
        Me.ClientID.Name = "ClientID"
        Me.ClientID.Size = New System.Drawing.Size(64, 22)
        Me.ClientID.TabIndex = 150
        Me.ClientID.Tag = "NumberField"
        Me.ClientID.Text = "ClientID"
        Me.ClientID.Visible = False
        '
        'OrigClientID
        '
        Me.OrigClientID.Location = New System.Drawing.Point(457, 207)
        Me.OrigClientID.Name = "OrigClientID"
        Me.OrigClientID.Size = New System.Drawing.Size(64, 22)
        Me.OrigClientID.TabIndex = 151
        Me.OrigClientID.Tag = "NumberField"
        Me.OrigClientID.Text = "OrigClientID"
        Me.OrigClientID.Visible = False
        '
        'ReferClientID
        '
        Me.ReferClientID.Location = New System.Drawing.Point(457, 235)
        Me.ReferClientID.Name = "ReferClientID"
        Me.ReferClientID.Size = New System.Drawing.Size(64, 22)
        Me.ReferClientID.TabIndex = 152
        Me.ReferClientID.Tag = "NumberField"
        Me.ReferClientID.Text = "ReferClientID"
        Me.ReferClientID.Visible = False
        '
        'SpecialFlag
        '
        Me.SpecialFlag.Location = New System.Drawing.Point(457, 263)
        Me.SpecialFlag.Name = "SpecialFlag"
        Me.SpecialFlag.Size = New System.Drawing.Size(64, 22)
        Me.SpecialFlag.TabIndex = 153
        Me.SpecialFlag.Tag = "NumberField"
        Me.SpecialFlag.Text = "SpecialFlag"
        Me.SpecialFlag.Visible = False
        '
        'JobType
        '
        Me.JobType.Location = New System.Drawing.Point(457, 291)
        Me.JobType.Name = "JobType"
        Me.JobType.Size = New System.Drawing.Size(64, 22)
        Me.JobType.TabIndex = 154
        Me.JobType.Tag = "TextField"
        Me.JobType.Text = "JobType"
        Me.JobType.Visible = False
        '
        'Points
        '
        Me.Points.Location = New System.Drawing.Point(457, 319)
        Me.Points.Name = "Points"
        Me.Points.Size = New System.Drawing.Size(64, 22)
        Me.Points.TabIndex = 155
        Me.Points.Tag = "NumberField"
        Me.Points.Text = "Points"
        Me.Points.Visible = False
        '
        'PrevClosedDate
        '
        Me.PrevClosedDate.Location = New System.Drawing.Point(457, 347)
        Me.PrevClosedDate.Name = "PrevClosedDate"
        Me.PrevClosedDate.Size = New System.Drawing.Size(64, 22)
        Me.PrevClosedDate.TabIndex = 156
        Me.PrevClosedDate.Tag = "DateField"
        Me.PrevClosedDate.Text = "PrevClosedDate"
        Me.PrevClosedDate.Visible = False
        '
        'JobTotalInc
        '
        Me.JobTotalInc.Location = New System.Drawing.Point(457, 375)
        Me.JobTotalInc.Name = "JobTotalInc"
        Me.JobTotalInc.Size = New System.Drawing.Size(64, 22)
        Me.JobTotalInc.TabIndex = 157
        Me.JobTotalInc.Tag = "MoneyField"
        Me.JobTotalInc.Text = "JobTotalInc"
        Me.JobTotalInc.Visible = False
        '
        'RSAMonths
        '
        Me.RSAMonths.Location = New System.Drawing.Point(457, 403)
        Me.RSAMonths.Name = "RSAMonths"
        Me.RSAMonths.Size = New System.Drawing.Size(64, 22)
        Me.RSAMonths.TabIndex = 158
        Me.RSAMonths.Tag = "NumberField"
        Me.RSAMonths.Text = "RSAMonths"
        Me.RSAMonths.Visible = False
        '
        'UserID
        '
        Me.UserID.Location = New System.Drawing.Point(457, 431)
        Me.UserID.Name = "UserID"
        Me.UserID.Size = New System.Drawing.Size(64, 22)
        Me.UserID.TabIndex = 159
        Me.UserID.Tag = "NumberField"
        Me.UserID.Text = "UserID"
        Me.UserID.Visible = False
        '
        'StartDate
        '
        Me.StartDate.Location = New System.Drawing.Point(594, 123)
        Me.StartDate.Name = "StartDate"
        Me.StartDate.Size = New System.Drawing.Size(64, 22)
        Me.StartDate.TabIndex = 160
        Me.StartDate.Tag = "DateField"
        Me.StartDate.Text = "StartDate"
        Me.StartDate.Visible = False
        '
        'EndDate
        '
        Me.EndDate.Location = New System.Drawing.Point(664, 123)
        Me.EndDate.Name = "EndDate"
        Me.EndDate.Size = New System.Drawing.Size(64, 22)
        Me.EndDate.TabIndex = 161
        Me.EndDate.Tag = "DateField"
        Me.EndDate.Text = "EndDate"
        Me.EndDate.Visible = False
        '
        'StartTime
        '
        Me.StartTime.Location = New System.Drawing.Point(594, 151)
        Me.StartTime.Name = "StartTime"
        Me.StartTime.Size = New System.Drawing.Size(64, 22)
        Me.StartTime.TabIndex = 162
        Me.StartTime.Tag = "TimeField"
        Me.StartTime.Text = "StartTime"
        Me.StartTime.Visible = False
        '
        'EndTime
        '
        Me.EndTime.Location = New System.Drawing.Point(664, 151)
        Me.EndTime.Name = "EndTime"
        Me.EndTime.Size = New System.Drawing.Size(64, 22)
        Me.EndTime.TabIndex = 163
        Me.EndTime.Tag = "TimeField"
        Me.EndTime.Text = "EndTime"
        Me.EndTime.Visible = False
        '
        'ClosedTime
        '
        Me.ClosedTime.Location = New System.Drawing.Point(594, 179)
        Me.ClosedTime.Name = "ClosedTime"
        Me.ClosedTime.Size = New System.Drawing.Size(134, 22)
        Me.ClosedTime.TabIndex = 164
        Me.ClosedTime.Tag = "DateTimeField"
        Me.ClosedTime.Text = "ClosedTime"
        Me.ClosedTime.Visible = False
        '
        'RSA
        '
        Me.RSA.AutoSize = True
        Me.RSA.Location = New System.Drawing.Point(550, 232)
        Me.RSA.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.RSA.Name = "RSA"
        Me.RSA.Size = New System.Drawing.Size(48, 18)
        Me.RSA.TabIndex = 165
        Me.RSA.Tag = "CheckField"
        Me.RSA.Text = "RSA"
        Me.RSA.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RSA.UseVisualStyleBackColor = True
        Me.RSA.Visible = False
        '
        'PersonID
        '
        Me.PersonID.AutoSize = True
        Me.PersonID.Location = New System.Drawing.Point(594, 266)
        Me.PersonID.Margin = New System.Windows.Forms.Padding(5)
        Me.PersonID.Name = "PersonID"
        Me.PersonID.Size = New System.Drawing.Size(56, 14)
        Me.PersonID.TabIndex = 166
        Me.PersonID.Tag = "Client_NumberField"
        Me.PersonID.Text = "PersonID"
        Me.PersonID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.PersonID.Visible = False
        '
        'Mobile
        '
        Me.Mobile.AutoSize = True
        Me.Mobile.Location = New System.Drawing.Point(594, 294)
        Me.Mobile.Margin = New System.Windows.Forms.Padding(5)
        Me.Mobile.Name = "Mobile"
        Me.Mobile.Size = New System.Drawing.Size(41, 14)
        Me.Mobile.TabIndex = 167
        Me.Mobile.Tag = "Client_TextField"
        Me.Mobile.Text = "Mobile"
        Me.Mobile.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Mobile.Visible = False
        '
        'CurrentBalance
        '
        Me.CurrentBalance.AutoSize = True
        Me.CurrentBalance.Location = New System.Drawing.Point(594, 322)
        Me.CurrentBalance.Margin = New System.Windows.Forms.Padding(5)
        Me.CurrentBalance.Name = "CurrentBalance"
        Me.CurrentBalance.Size = New System.Drawing.Size(89, 14)
        Me.CurrentBalance.TabIndex = 168
        Me.CurrentBalance.Tag = "Client_MoneyField"
        Me.CurrentBalance.Text = "CurrentBalance"
        Me.CurrentBalance.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CurrentBalance.Visible = False
        '
        'Email
        '
        Me.Email.AutoSize = True
        Me.Email.Location = New System.Drawing.Point(594, 350)
        Me.Email.Margin = New System.Windows.Forms.Padding(5)
        Me.Email.Name = "Email"
        Me.Email.Size = New System.Drawing.Size(34, 14)
        Me.Email.TabIndex = 169
        Me.Email.Tag = "Client_TextField"
        Me.Email.Text = "Email"
        Me.Email.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Email.Visible = False
        '
        'CreditLimit
        '
        Me.CreditLimit.AutoSize = True
        Me.CreditLimit.Location = New System.Drawing.Point(594, 378)
        Me.CreditLimit.Margin = New System.Windows.Forms.Padding(5)
        Me.CreditLimit.Name = "CreditLimit"
        Me.CreditLimit.Size = New System.Drawing.Size(64, 14)
        Me.CreditLimit.TabIndex = 170
        Me.CreditLimit.Tag = "Client_MoneyField"
        Me.CreditLimit.Text = "CreditLimit"
        Me.CreditLimit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CreditLimit.Visible = False
        '
        'LoyaltyStarted
        '
        Me.LoyaltyStarted.AutoSize = True
        Me.LoyaltyStarted.Location = New System.Drawing.Point(594, 406)
        Me.LoyaltyStarted.Margin = New System.Windows.Forms.Padding(5)
        Me.LoyaltyStarted.Name = "LoyaltyStarted"
        Me.LoyaltyStarted.Size = New System.Drawing.Size(86, 14)
        Me.LoyaltyStarted.TabIndex = 171
        Me.LoyaltyStarted.Tag = "Client_DateField"
        Me.LoyaltyStarted.Text = "LoyaltyStarted"
        Me.LoyaltyStarted.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LoyaltyStarted.Visible = False
        '
        'LoyaltyPoints
        '
        Me.LoyaltyPoints.AutoSize = True
        Me.LoyaltyPoints.Location = New System.Drawing.Point(594, 434)
        Me.LoyaltyPoints.Margin = New System.Windows.Forms.Padding(5)
        Me.LoyaltyPoints.Name = "LoyaltyPoints"
        Me.LoyaltyPoints.Size = New System.Drawing.Size(78, 14)
        Me.LoyaltyPoints.TabIndex = 172
        Me.LoyaltyPoints.Tag = "Client_NumberField"
        Me.LoyaltyPoints.Text = "LoyaltyPoints"
        Me.LoyaltyPoints.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LoyaltyPoints.Visible = False
        '
        'CCEmail
        '
        Me.CCEmail.AutoSize = True
        Me.CCEmail.Location = New System.Drawing.Point(594, 461)
        Me.CCEmail.Margin = New System.Windows.Forms.Padding(5)
        Me.CCEmail.Name = "CCEmail"
        Me.CCEmail.Size = New System.Drawing.Size(48, 14)
        Me.CCEmail.TabIndex = 173
        Me.CCEmail.Text = "CCEmail"
        Me.CCEmail.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CCEmail.Visible = False
        '
        'Registration
        '
        Me.Registration.AutoSize = True
        Me.Registration.Location = New System.Drawing.Point(752, 266)
        Me.Registration.Margin = New System.Windows.Forms.Padding(5)
        Me.Registration.Name = "Registration"
        Me.Registration.Size = New System.Drawing.Size(71, 14)
        Me.Registration.TabIndex = 174
        Me.Registration.Tag = "Vehicle_TextField"
        Me.Registration.Text = "Registration"
        Me.Registration.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Registration.Visible = False
        '
        'RSANumber
        '
        Me.RSANumber.AutoSize = True
        Me.RSANumber.Location = New System.Drawing.Point(752, 294)
        Me.RSANumber.Margin = New System.Windows.Forms.Padding(5)
        Me.RSANumber.Name = "RSANumber"
        Me.RSANumber.Size = New System.Drawing.Size(72, 14)
        Me.RSANumber.TabIndex = 175
        Me.RSANumber.Tag = "Vehicle_TextField"
        Me.RSANumber.Text = "RSANumber"
        Me.RSANumber.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RSANumber.Visible = False
        '
        'RSAFirstDate
        '
        Me.RSAFirstDate.AutoSize = True
        Me.RSAFirstDate.Location = New System.Drawing.Point(752, 322)
        Me.RSAFirstDate.Margin = New System.Windows.Forms.Padding(5)
        Me.RSAFirstDate.Name = "RSAFirstDate"
        Me.RSAFirstDate.Size = New System.Drawing.Size(77, 14)
        Me.RSAFirstDate.TabIndex = 176
        Me.RSAFirstDate.Tag = "Vehicle_DateField"
        Me.RSAFirstDate.Text = "RSAFirstDate"
        Me.RSAFirstDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RSAFirstDate.Visible = False
        '
        'RSAToDate
        '
        Me.RSAToDate.AutoSize = True
        Me.RSAToDate.Location = New System.Drawing.Point(752, 350)
        Me.RSAToDate.Margin = New System.Windows.Forms.Padding(5)
        Me.RSAToDate.Name = "RSAToDate"
        Me.RSAToDate.Size = New System.Drawing.Size(70, 14)
        Me.RSAToDate.TabIndex = 177
        Me.RSAToDate.Tag = "Vehicle_DateField"
        Me.RSAToDate.Text = "RSAToDate"
        Me.RSAToDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RSAToDate.Visible = False
        '
        'RSAFromDate
        '
        Me.RSAFromDate.AutoSize = True
        Me.RSAFromDate.Location = New System.Drawing.Point(752, 378)
        Me.RSAFromDate.Margin = New System.Windows.Forms.Padding(5)
        Me.RSAFromDate.Name = "RSAFromDate"
        Me.RSAFromDate.Size = New System.Drawing.Size(82, 14)
        Me.RSAFromDate.TabIndex = 178
        Me.RSAFromDate.Tag = "Vehicle_DateField"
        Me.RSAFromDate.Text = "RSAFromDate"
        Me.RSAFromDate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RSAFromDate.Visible = False
        '
        'JobCloseForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(382, 630)
        Me.Controls.Add(Me.RSAFromDate)
        Me.Controls.Add(Me.RSAToDate)
        Me.Controls.Add(Me.RSAFirstDate)
        Me.Controls.Add(Me.RSANumber)
        Me.Controls.Add(Me.Registration)
        Me.Controls.Add(Me.CCEmail)
        Me.Controls.Add(Me.LoyaltyPoints)
        Me.Controls.Add(Me.LoyaltyStarted)
        Me.Controls.Add(Me.CreditLimit)
        Me.Controls.Add(Me.Email)
        Me.Controls.Add(Me.CurrentBalance)
        Me.Controls.Add(Me.Mobile)
        Me.Controls.Add(Me.PersonID)
        Me.Controls.Add(Me.RSA)
        Me.Controls.Add(Me.ClosedTime)
        Me.Controls.Add(Me.EndTime)
        Me.Controls.Add(Me.StartTime)
        Me.Controls.Add(Me.EndDate)
        Me.Controls.Add(Me.StartDate)
        Me.Controls.Add(Me.UserID)
        Me.Controls.Add(Me.RSAMonths)
        Me.Controls.Add(Me.JobTotalInc)
        Me.Controls.Add(Me.PrevClosedDate)
        Me.Controls.Add(Me.Points)
        Me.Controls.Add(Me.JobType)
        Me.Controls.Add(Me.SpecialFlag)
        Me.Controls.Add(Me.ReferClientID)
        Me.Controls.Add(Me.OrigClientID)
        Me.Controls.Add(Me.ClientID)
        Me.Controls.Add(Me.VehicleID)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.CancelBut)
        Me.Controls.Add(Me.RSAFrame)
        Me.Controls.Add(Me.InvoiceFrame)
        Me.Controls.Add(Me.PaymentBut)
        Me.Controls.Add(Me.ReminderBut)
        Me.Controls.Add(Me.AllocationBut)
        Me.Controls.Add(Me.JobID)
        Me.Controls.Add(Me.ReportFrame)
        Me.Controls.Add(Me.ClosedDateBut)
        Me.Controls.Add(Me.ClosedDate)
        Me.Controls.Add(Me.ContactLabel)
        Me.Controls.Add(Me.CategoryLabel)
        Me.Controls.Add(Me.ChooseClientBut)
        Me.Controls.Add(Me.ClientCompany)
        Me.Controls.Add(Me.FleetFlag)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "JobCloseForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Close job"
        Me.ReportFrame.ResumeLayout(False)
        Me.InvoiceFrame.ResumeLayout(False)
        Me.InvoiceFrame.PerformLayout()
        Me.RSAFrame.ResumeLayout(False)
        Me.RSAFrame.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CategoryLabel As Label
    Friend WithEvents ChooseClientBut As Button
    Friend WithEvents ClientCompany As TextBox
    Friend WithEvents FleetFlag As CheckBox
    Friend WithEvents ClosedDateBut As Button
    Friend WithEvents ClosedDate As TextBox
    Friend WithEvents ContactLabel As Label
    Friend WithEvents ReportFrame As GroupBox
    Friend WithEvents ReportList As ListBox
    Friend WithEvents JobID As TextBox
    Friend WithEvents AllocationBut As Button
    Friend WithEvents ReminderBut As Button
    Friend WithEvents PaymentBut As Button
    Friend WithEvents InvoiceFrame As GroupBox
    Friend WithEvents RSAFrame As GroupBox
    Friend WithEvents RSAPrint As CheckBox
    Friend WithEvents HideFP As CheckBox
    Friend WithEvents PrintAttachments As CheckBox
    Friend WithEvents EmailInvoice As CheckBox
    Friend WithEvents PrintInvoice As CheckBox
    Friend WithEvents RSAMyAC As CheckBox
    Friend WithEvents RSASMS As CheckBox
    Friend WithEvents RSAEmail As CheckBox
    Friend WithEvents OKBut As Button
    Friend WithEvents CancelBut As Button
    Friend WithEvents VehicleID As TextBox
    Friend WithEvents ClientID As TextBox
    Friend WithEvents OrigClientID As TextBox
    Friend WithEvents ReferClientID As TextBox
    Friend WithEvents SpecialFlag As TextBox
    Friend WithEvents JobType As TextBox
    Friend WithEvents Points As TextBox
    Friend WithEvents PrevClosedDate As TextBox
    Friend WithEvents JobTotalInc As TextBox
    Friend WithEvents RSAMonths As TextBox
    Friend WithEvents UserID As TextBox
    Friend WithEvents StartDate As TextBox
    Friend WithEvents EndDate As TextBox
    Friend WithEvents StartTime As TextBox
    Friend WithEvents EndTime As TextBox
    Friend WithEvents ClosedTime As TextBox
    Friend WithEvents RSA As CheckBox
    Friend WithEvents PersonID As Label
    Friend WithEvents Mobile As Label
    Friend WithEvents CurrentBalance As Label
    Friend WithEvents Email As Label
    Friend WithEvents CreditLimit As Label
    Friend WithEvents LoyaltyStarted As Label
    Friend WithEvents LoyaltyPoints As Label
    Friend WithEvents CCEmail As Label
    Friend WithEvents Registration As Label
    Friend WithEvents RSANumber As Label
    Friend WithEvents RSAFirstDate As Label
    Friend WithEvents RSAToDate As Label
    Friend WithEvents RSAFromDate As Label
End Class
