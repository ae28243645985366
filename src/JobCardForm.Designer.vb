Partial Class JobCardForm
    Inherits MyBaseFormClass

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(JobCardForm))
        Me.OKBut = New System.Windows.Forms.Button()
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.PrevBut = New System.Windows.Forms.Button()
        Me.ClientBut = New System.Windows.Forms.Button()
        Me.VehicleBut = New System.Windows.Forms.Button()
        Me.ChecklistsBut = New System.Windows.Forms.Button()
        Me.PrintBut = New System.Windows.Forms.Button()
        Me.ReopenJobBut = New System.Windows.Forms.Button()
        Me.ConvertBut = New System.Windows.Forms.Button()
        Me.OrderBut = New System.Windows.Forms.Button()
        Me.NoteBut = New System.Windows.Forms.Button()
        Me.EmailBut = New System.Windows.Forms.Button()
        Me.SMSBut = New System.Windows.Forms.Button()
        Me.MyACBut = New System.Windows.Forms.Button()
        Me.SaveBut = New System.Windows.Forms.Button()
        Me.NextBut = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.CloseJobBut = New System.Windows.Forms.Button()
        Me.SummaryFrame = New System.Windows.Forms.GroupBox()
        Me.JobRounding = New System.Windows.Forms.CheckBox()
        Me.KeyTag = New System.Windows.Forms.Label()
        Me.Rounding = New System.Windows.Forms.TextBox()
        Me.JobTotalInc = New System.Windows.Forms.TextBox()
        Me.JobTaxAmt = New System.Windows.Forms.TextBox()
        Me.JobTotalEx = New System.Windows.Forms.TextBox()
        Me.SummaryGrid = New TenTec.Windows.iGridLib.iGrid()
        Me.IGrid1DefaultCellStyle = New TenTec.Windows.iGridLib.iGCellStyle()
        Me.SummaryPanel = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.SalesPerson = New System.Windows.Forms.ComboBox()
        Me.OrderNumber = New System.Windows.Forms.TextBox()
        Me.Source = New System.Windows.Forms.ComboBox()
        Me.PartsFrame = New System.Windows.Forms.GroupBox()
        Me.FirstName = New System.Windows.Forms.Label()
        Me.Username = New System.Windows.Forms.Label()
        Me.StartDate = New System.Windows.Forms.Label()
        Me.LastRemind = New System.Windows.Forms.Label()
        Me.TransactionID = New System.Windows.Forms.Label()
        Me.IsNew = New System.Windows.Forms.CheckBox()
        Me.LoyaltyPoints = New System.Windows.Forms.Label()
        Me.PersonID = New System.Windows.Forms.Label()
        Me.LoyaltyStarted = New System.Windows.Forms.Label()
        Me.PostCode = New System.Windows.Forms.Label()
        Me.State = New System.Windows.Forms.Label()
        Me.Suburb = New System.Windows.Forms.Label()
        Me.Address = New System.Windows.Forms.Label()
        Me.Email = New System.Windows.Forms.Label()
        Me.Mobile = New System.Windows.Forms.Label()
        Me.HomePhone = New System.Windows.Forms.Label()
        Me.WorkPhone = New System.Windows.Forms.Label()
        Me.ClientCompany = New System.Windows.Forms.Label()
        Me.JobGrid = New TenTec.Windows.iGridLib.iGrid()
        Me.IGrid1DefaultColHdrStyle = New TenTec.Windows.iGridLib.iGColHdrStyle()
        Me.ReportBut = New System.Windows.Forms.Button()
        Me.LabourBut = New System.Windows.Forms.Button()
        Me.ClockBut = New System.Windows.Forms.Button()
        Me.NavBut = New System.Windows.Forms.Button()
        Me.SIBut = New System.Windows.Forms.Button()
        Me.EzyBut = New System.Windows.Forms.Button()
        Me.FilesBut = New System.Windows.Forms.Button()
        Me.PasteBut = New System.Windows.Forms.Button()
        Me.CopyBut = New System.Windows.Forms.Button()
        Me.DiscountBut = New System.Windows.Forms.Button()
        Me.RemoveBut = New System.Windows.Forms.Button()
        Me.BuyInBut = New System.Windows.Forms.Button()
        Me.ScanBut = New System.Windows.Forms.Button()
        Me.PartBut = New System.Windows.Forms.Button()
        Me.ServiceBut = New System.Windows.Forms.Button()
        Me.DynamicBut = New System.Windows.Forms.Button()
        Me.VehicleFrame = New System.Windows.Forms.GroupBox()
        Me.IsAuto = New System.Windows.Forms.CheckBox()
        Me.MakeModelID = New System.Windows.Forms.Label()
        Me.IgnitionKey = New System.Windows.Forms.Label()
        Me.RSAToDate = New System.Windows.Forms.Label()
        Me.RSAFromDate = New System.Windows.Forms.Label()
        Me.FleetNo = New System.Windows.Forms.Label()
        Me.NextServiceOdo = New System.Windows.Forms.Label()
        Me.NextServiceDate = New System.Windows.Forms.Label()
        Me.NextServiceType = New System.Windows.Forms.Label()
        Me.VINNumber = New System.Windows.Forms.Label()
        Me.Colour = New System.Windows.Forms.Label()
        Me.Year = New System.Windows.Forms.Label()
        Me.Type = New System.Windows.Forms.Label()
        Me.EngineType = New System.Windows.Forms.Label()
        Me.Series = New System.Windows.Forms.Label()
        Me.Model = New System.Windows.Forms.Label()
        Me.Make = New System.Windows.Forms.Label()
        Me.Registration = New System.Windows.Forms.Label()
        Me.RegState = New System.Windows.Forms.Label()
        Me.NextWarrantDate = New System.Windows.Forms.Label()
        Me.RegoCheckDate = New System.Windows.Forms.Label()
        Me.VehicleThirdLine = New System.Windows.Forms.Label()
        Me.VehicleSecondLine = New System.Windows.Forms.Label()
        Me.VehicleFirstLine = New System.Windows.Forms.Label()
        Me.VehicleEH = New System.Windows.Forms.TextBox()
        Me.VehicleOdo = New System.Windows.Forms.TextBox()
        Me.ClientFrame = New System.Windows.Forms.GroupBox()
        Me.CreditMemoLabel = New System.Windows.Forms.Label()
        Me.ClientDiscountLabourNote = New System.Windows.Forms.Label()
        Me.ClientDiscountPartsNote = New System.Windows.Forms.Label()
        Me.ClientDiscountLabour = New System.Windows.Forms.Label()
        Me.ClientDiscountParts = New System.Windows.Forms.Label()
        Me.Converted = New System.Windows.Forms.TextBox()
        Me.PPParts = New System.Windows.Forms.Label()
        Me.PPLabour = New System.Windows.Forms.Label()
        Me.PPMech = New System.Windows.Forms.Label()
        Me.PPFP = New System.Windows.Forms.Label()
        Me.OpenedDate = New System.Windows.Forms.TextBox()
        Me.PromptOrder = New System.Windows.Forms.CheckBox()
        Me.SpecialFlag = New System.Windows.Forms.TextBox()
        Me.SourceID = New System.Windows.Forms.TextBox()
        Me.UserID = New System.Windows.Forms.TextBox()
        Me.InspectionID = New System.Windows.Forms.TextBox()
        Me.VehicleID = New System.Windows.Forms.TextBox()
        Me.ClientID = New System.Windows.Forms.TextBox()
        Me.ClosedDate = New System.Windows.Forms.TextBox()
        Me.JobType = New System.Windows.Forms.TextBox()
        Me.JobID = New System.Windows.Forms.TextBox()
        Me.ClientThirdLine = New System.Windows.Forms.Label()
        Me.ClientSecondLine = New System.Windows.Forms.Label()
        Me.ClientFirstLine = New System.Windows.Forms.Label()
        Me.FaultsFrame = New System.Windows.Forms.GroupBox()
        Me.FaultsFixed = New System.Windows.Forms.CheckBox()
        Me.SP2But = New System.Windows.Forms.Button()
        Me.VVBut2 = New System.Windows.Forms.Button()
        Me.FaultsBut = New System.Windows.Forms.Button()
        Me.Faults = New System.Windows.Forms.RichTextBox()
        Me.WorkDoneFrame = New System.Windows.Forms.GroupBox()
        Me.WorkDoneFixed = New System.Windows.Forms.CheckBox()
        Me.WorkDone = New System.Windows.Forms.RichTextBox()
        Me.SP1But = New System.Windows.Forms.Button()
        Me.VVBut1 = New System.Windows.Forms.Button()
        Me.WorkBut = New System.Windows.Forms.Button()
        Me.ImportBut = New System.Windows.Forms.Button()
        Me.WidthLabel = New System.Windows.Forms.Label()
        Me.IGrid1DefaultCellStyle1 = New TenTec.Windows.iGridLib.iGCellStyle()
        Me.IGrid1DefaultColHdrStyle1 = New TenTec.Windows.iGridLib.iGColHdrStyle()
        Me.IGrid1RowTextColCellStyle = New TenTec.Windows.iGridLib.iGCellStyle()
        Me.SummaryFrame.SuspendLayout()
        CType(Me.SummaryGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SummaryPanel.SuspendLayout()
        Me.PartsFrame.SuspendLayout()
        CType(Me.JobGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.VehicleFrame.SuspendLayout()
        Me.ClientFrame.SuspendLayout()
        Me.FaultsFrame.SuspendLayout()
        Me.WorkDoneFrame.SuspendLayout()
        Me.SuspendLayout()
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBut.Image = CType(resources.GetObject("OKBut.Image"), System.Drawing.Image)
        Me.OKBut.Location = New System.Drawing.Point(1727, 704)
        Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 67)
        Me.OKBut.TabIndex = 9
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
        Me.CancelBut.Location = New System.Drawing.Point(13, 704)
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
        'PrevBut
        '
        Me.PrevBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.PrevBut.Image = CType(resources.GetObject("PrevBut.Image"), System.Drawing.Image)
        Me.PrevBut.Location = New System.Drawing.Point(535, 714)
        Me.PrevBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PrevBut.Name = "PrevBut"
        Me.PrevBut.Size = New System.Drawing.Size(48, 48)
        Me.PrevBut.TabIndex = 16
        Me.PrevBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PrevBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.PrevBut.UseVisualStyleBackColor = True
        '
        'ClientBut
        '
        Me.ClientBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ClientBut.Image = CType(resources.GetObject("ClientBut.Image"), System.Drawing.Image)
        Me.ClientBut.Location = New System.Drawing.Point(363, 704)
        Me.ClientBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ClientBut.Name = "ClientBut"
        Me.ClientBut.Size = New System.Drawing.Size(78, 67)
        Me.ClientBut.TabIndex = 15
        Me.ClientBut.Text = "Client"
        Me.ClientBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ClientBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ClientBut.UseVisualStyleBackColor = True
        '
        'VehicleBut
        '
        Me.VehicleBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.VehicleBut.Image = CType(resources.GetObject("VehicleBut.Image"), System.Drawing.Image)
        Me.VehicleBut.Location = New System.Drawing.Point(449, 704)
        Me.VehicleBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.VehicleBut.Name = "VehicleBut"
        Me.VehicleBut.Size = New System.Drawing.Size(78, 67)
        Me.VehicleBut.TabIndex = 17
        Me.VehicleBut.Text = "Vehicle"
        Me.VehicleBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.VehicleBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.VehicleBut.UseVisualStyleBackColor = True
        '
        'ChecklistsBut
        '
        Me.ChecklistsBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ChecklistsBut.Image = CType(resources.GetObject("ChecklistsBut.Image"), System.Drawing.Image)
        Me.ChecklistsBut.Location = New System.Drawing.Point(690, 704)
        Me.ChecklistsBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ChecklistsBut.Name = "ChecklistsBut"
        Me.ChecklistsBut.Size = New System.Drawing.Size(78, 67)
        Me.ChecklistsBut.TabIndex = 18
        Me.ChecklistsBut.Text = "Checklists"
        Me.ChecklistsBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ChecklistsBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ChecklistsBut.UseVisualStyleBackColor = True
        '
        'PrintBut
        '
        Me.PrintBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.PrintBut.Image = CType(resources.GetObject("PrintBut.Image"), System.Drawing.Image)
        Me.PrintBut.Location = New System.Drawing.Point(776, 704)
        Me.PrintBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PrintBut.Name = "PrintBut"
        Me.PrintBut.Size = New System.Drawing.Size(78, 67)
        Me.PrintBut.TabIndex = 19
        Me.PrintBut.Text = "Print"
        Me.PrintBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PrintBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.PrintBut.UseVisualStyleBackColor = True
        '
        'ReopenJobBut
        '
        Me.ReopenJobBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ReopenJobBut.Image = CType(resources.GetObject("ReopenJobBut.Image"), System.Drawing.Image)
        Me.ReopenJobBut.Location = New System.Drawing.Point(862, 704)
        Me.ReopenJobBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ReopenJobBut.Name = "ReopenJobBut"
        Me.ReopenJobBut.Size = New System.Drawing.Size(78, 67)
        Me.ReopenJobBut.TabIndex = 20
        Me.ReopenJobBut.Text = "Reopen"
        Me.ReopenJobBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ReopenJobBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ReopenJobBut.UseVisualStyleBackColor = True
        '
        'ConvertBut
        '
        Me.ConvertBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ConvertBut.Image = CType(resources.GetObject("ConvertBut.Image"), System.Drawing.Image)
        Me.ConvertBut.Location = New System.Drawing.Point(862, 704)
        Me.ConvertBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ConvertBut.Name = "ConvertBut"
        Me.ConvertBut.Size = New System.Drawing.Size(78, 67)
        Me.ConvertBut.TabIndex = 21
        Me.ConvertBut.Text = "Convert"
        Me.ConvertBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ConvertBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ConvertBut.UseVisualStyleBackColor = True
        Me.ConvertBut.Visible = False
        '
        'OrderBut
        '
        Me.OrderBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.OrderBut.Image = CType(resources.GetObject("OrderBut.Image"), System.Drawing.Image)
        Me.OrderBut.Location = New System.Drawing.Point(948, 704)
        Me.OrderBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OrderBut.Name = "OrderBut"
        Me.OrderBut.Size = New System.Drawing.Size(78, 67)
        Me.OrderBut.TabIndex = 22
        Me.OrderBut.Text = "Order"
        Me.OrderBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.OrderBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.OrderBut.UseVisualStyleBackColor = True
        '
        'NoteBut
        '
        Me.NoteBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.NoteBut.Image = CType(resources.GetObject("NoteBut.Image"), System.Drawing.Image)
        Me.NoteBut.Location = New System.Drawing.Point(1034, 704)
        Me.NoteBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.NoteBut.Name = "NoteBut"
        Me.NoteBut.Size = New System.Drawing.Size(78, 67)
        Me.NoteBut.TabIndex = 23
        Me.NoteBut.Text = "Notes"
        Me.NoteBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.NoteBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.NoteBut.UseVisualStyleBackColor = True
        '
        'EmailBut
        '
        Me.EmailBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.EmailBut.Image = CType(resources.GetObject("EmailBut.Image"), System.Drawing.Image)
        Me.EmailBut.Location = New System.Drawing.Point(1120, 704)
        Me.EmailBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.EmailBut.Name = "EmailBut"
        Me.EmailBut.Size = New System.Drawing.Size(78, 67)
        Me.EmailBut.TabIndex = 24
        Me.EmailBut.Text = "Email"
        Me.EmailBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.EmailBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.EmailBut.UseVisualStyleBackColor = True
        '
        'SMSBut
        '
        Me.SMSBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.SMSBut.Image = CType(resources.GetObject("SMSBut.Image"), System.Drawing.Image)
        Me.SMSBut.Location = New System.Drawing.Point(1206, 704)
        Me.SMSBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SMSBut.Name = "SMSBut"
        Me.SMSBut.Size = New System.Drawing.Size(78, 67)
        Me.SMSBut.TabIndex = 25
        Me.SMSBut.Text = "SMS"
        Me.SMSBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.SMSBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.SMSBut.UseVisualStyleBackColor = True
        '
        'MyACBut
        '
        Me.MyACBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.MyACBut.Image = CType(resources.GetObject("MyACBut.Image"), System.Drawing.Image)
        Me.MyACBut.Location = New System.Drawing.Point(1292, 704)
        Me.MyACBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MyACBut.Name = "MyACBut"
        Me.MyACBut.Size = New System.Drawing.Size(78, 67)
        Me.MyACBut.TabIndex = 26
        Me.MyACBut.Text = "MyAC"
        Me.MyACBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.MyACBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.MyACBut.UseVisualStyleBackColor = True
        '
        'SaveBut
        '
        Me.SaveBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.SaveBut.Image = CType(resources.GetObject("SaveBut.Image"), System.Drawing.Image)
        Me.SaveBut.Location = New System.Drawing.Point(1378, 704)
        Me.SaveBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SaveBut.Name = "SaveBut"
        Me.SaveBut.Size = New System.Drawing.Size(78, 67)
        Me.SaveBut.TabIndex = 27
        Me.SaveBut.Text = "Save"
        Me.SaveBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.SaveBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.SaveBut.UseVisualStyleBackColor = True
        '
        'NextBut
        '
        Me.NextBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.NextBut.Image = CType(resources.GetObject("NextBut.Image"), System.Drawing.Image)
        Me.NextBut.Location = New System.Drawing.Point(634, 714)
        Me.NextBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.NextBut.Name = "NextBut"
        Me.NextBut.Size = New System.Drawing.Size(48, 48)
        Me.NextBut.TabIndex = 28
        Me.NextBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.NextBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.NextBut.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Location = New System.Drawing.Point(578, 719)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(61, 38)
        Me.Label1.TabIndex = 29
        Me.Label1.Text = "Job history"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'CloseJobBut
        '
        Me.CloseJobBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.CloseJobBut.Image = CType(resources.GetObject("CloseJobBut.Image"), System.Drawing.Image)
        Me.CloseJobBut.Location = New System.Drawing.Point(862, 704)
        Me.CloseJobBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CloseJobBut.Name = "CloseJobBut"
        Me.CloseJobBut.Size = New System.Drawing.Size(78, 67)
        Me.CloseJobBut.TabIndex = 30
        Me.CloseJobBut.Text = "Close"
        Me.CloseJobBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CloseJobBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CloseJobBut.UseVisualStyleBackColor = True
        '
        'SummaryFrame
        '
        Me.SummaryFrame.Controls.Add(Me.JobRounding)
        Me.SummaryFrame.Controls.Add(Me.KeyTag)
        Me.SummaryFrame.Controls.Add(Me.Rounding)
        Me.SummaryFrame.Controls.Add(Me.JobTotalInc)
        Me.SummaryFrame.Controls.Add(Me.JobTaxAmt)
        Me.SummaryFrame.Controls.Add(Me.JobTotalEx)
        Me.SummaryFrame.Controls.Add(Me.SummaryGrid)
        Me.SummaryFrame.Controls.Add(Me.SummaryPanel)
        Me.SummaryFrame.Location = New System.Drawing.Point(1103, 416)
        Me.SummaryFrame.Name = "SummaryFrame"
        Me.SummaryFrame.Size = New System.Drawing.Size(219, 258)
        Me.SummaryFrame.TabIndex = 31
        Me.SummaryFrame.TabStop = False
        Me.SummaryFrame.Text = "Summary"
        '
        'JobRounding
        '
        Me.JobRounding.AutoSize = True
        Me.JobRounding.BackColor = System.Drawing.SystemColors.Window
        Me.JobRounding.Location = New System.Drawing.Point(47, 54)
        Me.JobRounding.Name = "JobRounding"
        Me.JobRounding.Size = New System.Drawing.Size(77, 18)
        Me.JobRounding.TabIndex = 39
        Me.JobRounding.Tag = "CheckField"
        Me.JobRounding.Text = "Rounding"
        Me.JobRounding.UseVisualStyleBackColor = False
        '
        'KeyTag
        '
        Me.KeyTag.AutoSize = True
        Me.KeyTag.Location = New System.Drawing.Point(47, 116)
        Me.KeyTag.Name = "KeyTag"
        Me.KeyTag.Size = New System.Drawing.Size(48, 14)
        Me.KeyTag.TabIndex = 64
        Me.KeyTag.Tag = "TextField"
        Me.KeyTag.Text = "KeyTag"
        Me.KeyTag.Visible = False
        '
        'Rounding
        '
        Me.Rounding.Location = New System.Drawing.Point(47, 78)
        Me.Rounding.Name = "Rounding"
        Me.Rounding.Size = New System.Drawing.Size(80, 22)
        Me.Rounding.TabIndex = 48
        Me.Rounding.Tag = "MoneyField"
        Me.Rounding.Visible = False
        '
        'JobTotalInc
        '
        Me.JobTotalInc.Location = New System.Drawing.Point(162, 79)
        Me.JobTotalInc.Name = "JobTotalInc"
        Me.JobTotalInc.Size = New System.Drawing.Size(80, 22)
        Me.JobTotalInc.TabIndex = 47
        Me.JobTotalInc.Tag = "MoneyField"
        Me.JobTotalInc.Visible = False
        '
        'JobTaxAmt
        '
        Me.JobTaxAmt.Location = New System.Drawing.Point(162, 51)
        Me.JobTaxAmt.Name = "JobTaxAmt"
        Me.JobTaxAmt.Size = New System.Drawing.Size(80, 22)
        Me.JobTaxAmt.TabIndex = 46
        Me.JobTaxAmt.Tag = "MoneyField"
        Me.JobTaxAmt.Visible = False
        '
        'JobTotalEx
        '
        Me.JobTotalEx.Location = New System.Drawing.Point(162, 23)
        Me.JobTotalEx.Name = "JobTotalEx"
        Me.JobTotalEx.Size = New System.Drawing.Size(80, 22)
        Me.JobTotalEx.TabIndex = 45
        Me.JobTotalEx.Tag = "MoneyField"
        Me.JobTotalEx.Visible = False
        '
        'SummaryGrid
        '
        Me.SummaryGrid.DefaultAutoGroupRow.Height = 19
        Me.SummaryGrid.DefaultCol.AllowMoving = False
        Me.SummaryGrid.DefaultRow.CellStyle = Me.IGrid1DefaultCellStyle
        Me.SummaryGrid.DefaultRow.Height = 25
        Me.SummaryGrid.DefaultRow.NormalCellHeight = 25
        Me.SummaryGrid.DefaultRowHeightAutoSet = False
        Me.SummaryGrid.FocusRect = False
        Me.SummaryGrid.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.SummaryGrid.Header.Height = 18
        Me.SummaryGrid.Header.Visible = False
        Me.SummaryGrid.HighlightSelCells = False
        Me.SummaryGrid.HotTracking = False
        Me.SummaryGrid.HScrollBar.Enabled = False
        Me.SummaryGrid.HScrollBar.HeightOverride = Nothing
        Me.SummaryGrid.HScrollBar.Visibility = TenTec.Windows.iGridLib.iGScrollBarVisibility.Hide
        Me.SummaryGrid.HScrollBar.WidthOverride = Nothing
        Me.SummaryGrid.Location = New System.Drawing.Point(7, 16)
        Me.SummaryGrid.Margin = New System.Windows.Forms.Padding(4, 3, 6, 3)
        Me.SummaryGrid.Name = "SummaryGrid"
        Me.SummaryGrid.ReadOnly = True
        Me.SummaryGrid.RowMode = True
        Me.SummaryGrid.SelectionMode = TenTec.Windows.iGridLib.iGSelectionMode.One
        Me.SummaryGrid.ShowControlsInAllCells = False
        Me.SummaryGrid.Size = New System.Drawing.Size(200, 100)
        Me.SummaryGrid.StretchComboButton = True
        Me.SummaryGrid.TabIndex = 25
        Me.SummaryGrid.VScrollBar.Enabled = False
        Me.SummaryGrid.VScrollBar.HeightOverride = Nothing
        Me.SummaryGrid.VScrollBar.Visibility = TenTec.Windows.iGridLib.iGScrollBarVisibility.Hide
        Me.SummaryGrid.VScrollBar.WidthOverride = Nothing
        '
        'SummaryPanel
        '
        Me.SummaryPanel.Controls.Add(Me.Label5)
        Me.SummaryPanel.Controls.Add(Me.Label6)
        Me.SummaryPanel.Controls.Add(Me.Label7)
        Me.SummaryPanel.Controls.Add(Me.SalesPerson)
        Me.SummaryPanel.Controls.Add(Me.OrderNumber)
        Me.SummaryPanel.Controls.Add(Me.Source)
        Me.SummaryPanel.Location = New System.Drawing.Point(7, 146)
        Me.SummaryPanel.Name = "SummaryPanel"
        Me.SummaryPanel.Size = New System.Drawing.Size(200, 100)
        Me.SummaryPanel.TabIndex = 65
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(0, 8)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(41, 14)
        Me.Label5.TabIndex = 29
        Me.Label5.Text = "SA/SP"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(0, 40)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(51, 14)
        Me.Label6.TabIndex = 30
        Me.Label6.Text = "Order #"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(0, 72)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(45, 14)
        Me.Label7.TabIndex = 31
        Me.Label7.Text = "Source"
        '
        'SalesPerson
        '
        Me.SalesPerson.FormattingEnabled = True
        Me.SalesPerson.Location = New System.Drawing.Point(59, 5)
        Me.SalesPerson.Name = "SalesPerson"
        Me.SalesPerson.Size = New System.Drawing.Size(139, 22)
        Me.SalesPerson.TabIndex = 26
        Me.SalesPerson.Tag = "TextField"
        '
        'OrderNumber
        '
        Me.OrderNumber.Location = New System.Drawing.Point(59, 37)
        Me.OrderNumber.Name = "OrderNumber"
        Me.OrderNumber.Size = New System.Drawing.Size(139, 22)
        Me.OrderNumber.TabIndex = 28
        Me.OrderNumber.Tag = "TextField"
        '
        'Source
        '
        Me.Source.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Source.FormattingEnabled = True
        Me.Source.Location = New System.Drawing.Point(59, 69)
        Me.Source.Name = "Source"
        Me.Source.Size = New System.Drawing.Size(139, 22)
        Me.Source.TabIndex = 27
        '
        'PartsFrame
        '
        Me.PartsFrame.Controls.Add(Me.FirstName)
        Me.PartsFrame.Controls.Add(Me.Username)
        Me.PartsFrame.Controls.Add(Me.StartDate)
        Me.PartsFrame.Controls.Add(Me.LastRemind)
        Me.PartsFrame.Controls.Add(Me.TransactionID)
        Me.PartsFrame.Controls.Add(Me.IsNew)
        Me.PartsFrame.Controls.Add(Me.LoyaltyPoints)
        Me.PartsFrame.Controls.Add(Me.PersonID)
        Me.PartsFrame.Controls.Add(Me.LoyaltyStarted)
        Me.PartsFrame.Controls.Add(Me.PostCode)
        Me.PartsFrame.Controls.Add(Me.State)
        Me.PartsFrame.Controls.Add(Me.Suburb)
        Me.PartsFrame.Controls.Add(Me.Address)
        Me.PartsFrame.Controls.Add(Me.Email)
        Me.PartsFrame.Controls.Add(Me.Mobile)
        Me.PartsFrame.Controls.Add(Me.HomePhone)
        Me.PartsFrame.Controls.Add(Me.WorkPhone)
        Me.PartsFrame.Controls.Add(Me.ClientCompany)
        Me.PartsFrame.Controls.Add(Me.JobGrid)
        Me.PartsFrame.Controls.Add(Me.ReportBut)
        Me.PartsFrame.Controls.Add(Me.LabourBut)
        Me.PartsFrame.Controls.Add(Me.ClockBut)
        Me.PartsFrame.Controls.Add(Me.NavBut)
        Me.PartsFrame.Controls.Add(Me.SIBut)
        Me.PartsFrame.Controls.Add(Me.EzyBut)
        Me.PartsFrame.Controls.Add(Me.FilesBut)
        Me.PartsFrame.Controls.Add(Me.PasteBut)
        Me.PartsFrame.Controls.Add(Me.CopyBut)
        Me.PartsFrame.Controls.Add(Me.DiscountBut)
        Me.PartsFrame.Controls.Add(Me.RemoveBut)
        Me.PartsFrame.Controls.Add(Me.BuyInBut)
        Me.PartsFrame.Controls.Add(Me.ScanBut)
        Me.PartsFrame.Controls.Add(Me.PartBut)
        Me.PartsFrame.Controls.Add(Me.ServiceBut)
        Me.PartsFrame.Location = New System.Drawing.Point(16, 113)
        Me.PartsFrame.Name = "PartsFrame"
        Me.PartsFrame.Size = New System.Drawing.Size(1306, 300)
        Me.PartsFrame.TabIndex = 34
        Me.PartsFrame.TabStop = False
        Me.PartsFrame.Text = "Parts && labour"
        '
        'FirstName
        '
        Me.FirstName.AutoSize = True
        Me.FirstName.Location = New System.Drawing.Point(345, 56)
        Me.FirstName.Name = "FirstName"
        Me.FirstName.Size = New System.Drawing.Size(60, 14)
        Me.FirstName.TabIndex = 70
        Me.FirstName.Tag = "Client_TextField"
        Me.FirstName.Text = "FirstName"
        Me.FirstName.Visible = False
        '
        'Username
        '
        Me.Username.AutoSize = True
        Me.Username.Location = New System.Drawing.Point(838, 135)
        Me.Username.Name = "Username"
        Me.Username.Size = New System.Drawing.Size(61, 14)
        Me.Username.TabIndex = 69
        Me.Username.Tag = "User_TextField"
        Me.Username.Text = "Username"
        Me.Username.Visible = False
        '
        'StartDate
        '
        Me.StartDate.AutoSize = True
        Me.StartDate.Location = New System.Drawing.Point(838, 117)
        Me.StartDate.Name = "StartDate"
        Me.StartDate.Size = New System.Drawing.Size(60, 14)
        Me.StartDate.TabIndex = 68
        Me.StartDate.Tag = "DateField"
        Me.StartDate.Text = "StartDate"
        Me.StartDate.Visible = False
        '
        'LastRemind
        '
        Me.LastRemind.AutoSize = True
        Me.LastRemind.Location = New System.Drawing.Point(838, 99)
        Me.LastRemind.Name = "LastRemind"
        Me.LastRemind.Size = New System.Drawing.Size(69, 14)
        Me.LastRemind.TabIndex = 67
        Me.LastRemind.Tag = "DateField"
        Me.LastRemind.Text = "LastRemind"
        Me.LastRemind.Visible = False
        '
        'TransactionID
        '
        Me.TransactionID.AutoSize = True
        Me.TransactionID.Location = New System.Drawing.Point(838, 81)
        Me.TransactionID.Name = "TransactionID"
        Me.TransactionID.Size = New System.Drawing.Size(82, 14)
        Me.TransactionID.TabIndex = 66
        Me.TransactionID.Tag = "NumberField"
        Me.TransactionID.Text = "TransactionID"
        Me.TransactionID.Visible = False
        '
        'IsNew
        '
        Me.IsNew.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IsNew.Location = New System.Drawing.Point(669, 71)
        Me.IsNew.Name = "IsNew"
        Me.IsNew.Size = New System.Drawing.Size(63, 36)
        Me.IsNew.TabIndex = 40
        Me.IsNew.Text = "IsNew"
        Me.IsNew.UseVisualStyleBackColor = True
        Me.IsNew.Visible = False
        '
        'LoyaltyPoints
        '
        Me.LoyaltyPoints.AutoSize = True
        Me.LoyaltyPoints.Location = New System.Drawing.Point(216, 71)
        Me.LoyaltyPoints.Name = "LoyaltyPoints"
        Me.LoyaltyPoints.Size = New System.Drawing.Size(78, 14)
        Me.LoyaltyPoints.TabIndex = 53
        Me.LoyaltyPoints.Tag = "Client_NumberField"
        Me.LoyaltyPoints.Text = "LoyaltyPoints"
        Me.LoyaltyPoints.Visible = False
        '
        'PersonID
        '
        Me.PersonID.AutoSize = True
        Me.PersonID.Location = New System.Drawing.Point(495, 113)
        Me.PersonID.Name = "PersonID"
        Me.PersonID.Size = New System.Drawing.Size(56, 14)
        Me.PersonID.TabIndex = 65
        Me.PersonID.Tag = "Client_NumberField"
        Me.PersonID.Text = "PersonID"
        Me.PersonID.Visible = False
        '
        'LoyaltyStarted
        '
        Me.LoyaltyStarted.AutoSize = True
        Me.LoyaltyStarted.Location = New System.Drawing.Point(216, 57)
        Me.LoyaltyStarted.Name = "LoyaltyStarted"
        Me.LoyaltyStarted.Size = New System.Drawing.Size(86, 14)
        Me.LoyaltyStarted.TabIndex = 52
        Me.LoyaltyStarted.Tag = "Client_DateField"
        Me.LoyaltyStarted.Text = "LoyaltyStarted"
        Me.LoyaltyStarted.Visible = False
        '
        'PostCode
        '
        Me.PostCode.AutoSize = True
        Me.PostCode.Location = New System.Drawing.Point(495, 99)
        Me.PostCode.Name = "PostCode"
        Me.PostCode.Size = New System.Drawing.Size(59, 14)
        Me.PostCode.TabIndex = 64
        Me.PostCode.Tag = "Client_TextField"
        Me.PostCode.Text = "PostCode"
        Me.PostCode.Visible = False
        '
        'State
        '
        Me.State.AutoSize = True
        Me.State.Location = New System.Drawing.Point(495, 85)
        Me.State.Name = "State"
        Me.State.Size = New System.Drawing.Size(37, 14)
        Me.State.TabIndex = 63
        Me.State.Tag = "Client_TextField"
        Me.State.Text = "State"
        Me.State.Visible = False
        '
        'Suburb
        '
        Me.Suburb.AutoSize = True
        Me.Suburb.Location = New System.Drawing.Point(495, 71)
        Me.Suburb.Name = "Suburb"
        Me.Suburb.Size = New System.Drawing.Size(46, 14)
        Me.Suburb.TabIndex = 62
        Me.Suburb.Tag = "Client_TextField"
        Me.Suburb.Text = "Suburb"
        Me.Suburb.Visible = False
        '
        'Address
        '
        Me.Address.AutoSize = True
        Me.Address.Location = New System.Drawing.Point(495, 57)
        Me.Address.Name = "Address"
        Me.Address.Size = New System.Drawing.Size(50, 14)
        Me.Address.TabIndex = 61
        Me.Address.Tag = "Client_TextField"
        Me.Address.Text = "Address"
        Me.Address.Visible = False
        '
        'Email
        '
        Me.Email.AutoSize = True
        Me.Email.Location = New System.Drawing.Point(345, 113)
        Me.Email.Name = "Email"
        Me.Email.Size = New System.Drawing.Size(34, 14)
        Me.Email.TabIndex = 60
        Me.Email.Tag = "Client_TextField"
        Me.Email.Text = "Email"
        Me.Email.Visible = False
        '
        'Mobile
        '
        Me.Mobile.AutoSize = True
        Me.Mobile.Location = New System.Drawing.Point(345, 99)
        Me.Mobile.Name = "Mobile"
        Me.Mobile.Size = New System.Drawing.Size(41, 14)
        Me.Mobile.TabIndex = 59
        Me.Mobile.Tag = "Client_TextField"
        Me.Mobile.Text = "Mobile"
        Me.Mobile.Visible = False
        '
        'HomePhone
        '
        Me.HomePhone.AutoSize = True
        Me.HomePhone.Location = New System.Drawing.Point(345, 85)
        Me.HomePhone.Name = "HomePhone"
        Me.HomePhone.Size = New System.Drawing.Size(74, 14)
        Me.HomePhone.TabIndex = 58
        Me.HomePhone.Tag = "Client_TextField"
        Me.HomePhone.Text = "HomePhone"
        Me.HomePhone.Visible = False
        '
        'WorkPhone
        '
        Me.WorkPhone.AutoSize = True
        Me.WorkPhone.Location = New System.Drawing.Point(345, 71)
        Me.WorkPhone.Name = "WorkPhone"
        Me.WorkPhone.Size = New System.Drawing.Size(71, 14)
        Me.WorkPhone.TabIndex = 57
        Me.WorkPhone.Tag = "Client_TextField"
        Me.WorkPhone.Text = "WorkPhone"
        Me.WorkPhone.Visible = False
        '
        'ClientCompany
        '
        Me.ClientCompany.AutoSize = True
        Me.ClientCompany.Location = New System.Drawing.Point(345, 42)
        Me.ClientCompany.Name = "ClientCompany"
        Me.ClientCompany.Size = New System.Drawing.Size(87, 14)
        Me.ClientCompany.TabIndex = 56
        Me.ClientCompany.Tag = "Client_TextField"
        Me.ClientCompany.Text = "ClientCompany"
        Me.ClientCompany.Visible = False
        '
        'JobGrid
        '
        Me.JobGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.JobGrid.DefaultAutoGroupRow.Height = 19
        Me.JobGrid.DefaultCol.AllowGrouping = False
        Me.JobGrid.DefaultCol.AllowMoving = False
        Me.JobGrid.DefaultCol.ColHdrStyle = Me.IGrid1DefaultColHdrStyle
        Me.JobGrid.DefaultRow.Height = 19
        Me.JobGrid.DefaultRow.NormalCellHeight = 19
        Me.JobGrid.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.JobGrid.Header.Height = 18
        Me.JobGrid.Location = New System.Drawing.Point(7, 16)
        Me.JobGrid.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.JobGrid.Name = "JobGrid"
        Me.JobGrid.RowMode = True
        Me.JobGrid.ShowControlsInAllCells = False
        Me.JobGrid.SingleClickEdit = True
        Me.JobGrid.Size = New System.Drawing.Size(1292, 216)
        Me.JobGrid.StretchComboButton = True
        Me.JobGrid.TabIndex = 36
        '
        'IGrid1DefaultColHdrStyle
        '
        Me.IGrid1DefaultColHdrStyle.BackColor = System.Drawing.SystemColors.Control
        Me.IGrid1DefaultColHdrStyle.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'ReportBut
        '
        Me.ReportBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ReportBut.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.ReportBut.Image = CType(resources.GetObject("ReportBut.Image"), System.Drawing.Image)
        Me.ReportBut.Location = New System.Drawing.Point(1232, 237)
        Me.ReportBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ReportBut.Name = "ReportBut"
        Me.ReportBut.Size = New System.Drawing.Size(67, 56)
        Me.ReportBut.TabIndex = 34
        Me.ReportBut.Tag = "Right"
        Me.ReportBut.Text = "Report"
        Me.ReportBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ReportBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ReportBut.UseVisualStyleBackColor = True
        '
        'LabourBut
        '
        Me.LabourBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LabourBut.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.LabourBut.Image = CType(resources.GetObject("LabourBut.Image"), System.Drawing.Image)
        Me.LabourBut.Location = New System.Drawing.Point(1160, 237)
        Me.LabourBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.LabourBut.Name = "LabourBut"
        Me.LabourBut.Size = New System.Drawing.Size(67, 56)
        Me.LabourBut.TabIndex = 33
        Me.LabourBut.Tag = "Right"
        Me.LabourBut.Text = "Labour"
        Me.LabourBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.LabourBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.LabourBut.UseVisualStyleBackColor = True
        '
        'ClockBut
        '
        Me.ClockBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ClockBut.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.ClockBut.Image = CType(resources.GetObject("ClockBut.Image"), System.Drawing.Image)
        Me.ClockBut.Location = New System.Drawing.Point(1088, 237)
        Me.ClockBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ClockBut.Name = "ClockBut"
        Me.ClockBut.Size = New System.Drawing.Size(67, 56)
        Me.ClockBut.TabIndex = 32
        Me.ClockBut.Tag = "Right"
        Me.ClockBut.Text = "On/Off"
        Me.ClockBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ClockBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ClockBut.UseVisualStyleBackColor = True
        '
        'NavBut
        '
        Me.NavBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NavBut.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.NavBut.Location = New System.Drawing.Point(1016, 237)
        Me.NavBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.NavBut.Name = "NavBut"
        Me.NavBut.Size = New System.Drawing.Size(67, 56)
        Me.NavBut.TabIndex = 31
        Me.NavBut.Tag = "Right"
        Me.NavBut.Text = "Navigator"
        Me.NavBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.NavBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.NavBut.UseVisualStyleBackColor = True
        '
        'SIBut
        '
        Me.SIBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SIBut.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.SIBut.Location = New System.Drawing.Point(944, 237)
        Me.SIBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SIBut.Name = "SIBut"
        Me.SIBut.Size = New System.Drawing.Size(67, 56)
        Me.SIBut.TabIndex = 30
        Me.SIBut.Tag = "Right"
        Me.SIBut.Text = "Inspector"
        Me.SIBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.SIBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.SIBut.UseVisualStyleBackColor = True
        '
        'EzyBut
        '
        Me.EzyBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.EzyBut.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.EzyBut.Image = CType(resources.GetObject("EzyBut.Image"), System.Drawing.Image)
        Me.EzyBut.Location = New System.Drawing.Point(872, 237)
        Me.EzyBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.EzyBut.Name = "EzyBut"
        Me.EzyBut.Size = New System.Drawing.Size(67, 56)
        Me.EzyBut.TabIndex = 29
        Me.EzyBut.Tag = "Right"
        Me.EzyBut.Text = "EzyParts"
        Me.EzyBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.EzyBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.EzyBut.UseVisualStyleBackColor = True
        '
        'FilesBut
        '
        Me.FilesBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.FilesBut.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.FilesBut.Image = CType(resources.GetObject("FilesBut.Image"), System.Drawing.Image)
        Me.FilesBut.Location = New System.Drawing.Point(692, 237)
        Me.FilesBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.FilesBut.Name = "FilesBut"
        Me.FilesBut.Size = New System.Drawing.Size(67, 56)
        Me.FilesBut.TabIndex = 28
        Me.FilesBut.Text = "Files"
        Me.FilesBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.FilesBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.FilesBut.UseVisualStyleBackColor = True
        '
        'PasteBut
        '
        Me.PasteBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.PasteBut.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.PasteBut.Image = CType(resources.GetObject("PasteBut.Image"), System.Drawing.Image)
        Me.PasteBut.Location = New System.Drawing.Point(620, 237)
        Me.PasteBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PasteBut.Name = "PasteBut"
        Me.PasteBut.Size = New System.Drawing.Size(67, 56)
        Me.PasteBut.TabIndex = 27
        Me.PasteBut.Text = "Paste"
        Me.PasteBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PasteBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.PasteBut.UseVisualStyleBackColor = True
        '
        'CopyBut
        '
        Me.CopyBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.CopyBut.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.CopyBut.Image = CType(resources.GetObject("CopyBut.Image"), System.Drawing.Image)
        Me.CopyBut.Location = New System.Drawing.Point(548, 237)
        Me.CopyBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CopyBut.Name = "CopyBut"
        Me.CopyBut.Size = New System.Drawing.Size(67, 56)
        Me.CopyBut.TabIndex = 26
        Me.CopyBut.Text = "Copy"
        Me.CopyBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CopyBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CopyBut.UseVisualStyleBackColor = True
        '
        'DiscountBut
        '
        Me.DiscountBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DiscountBut.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.DiscountBut.Image = CType(resources.GetObject("DiscountBut.Image"), System.Drawing.Image)
        Me.DiscountBut.Location = New System.Drawing.Point(367, 237)
        Me.DiscountBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.DiscountBut.Name = "DiscountBut"
        Me.DiscountBut.Size = New System.Drawing.Size(67, 56)
        Me.DiscountBut.TabIndex = 25
        Me.DiscountBut.Text = "Discount"
        Me.DiscountBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.DiscountBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.DiscountBut.UseVisualStyleBackColor = True
        '
        'RemoveBut
        '
        Me.RemoveBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.RemoveBut.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.RemoveBut.Image = CType(resources.GetObject("RemoveBut.Image"), System.Drawing.Image)
        Me.RemoveBut.Location = New System.Drawing.Point(295, 237)
        Me.RemoveBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.RemoveBut.Name = "RemoveBut"
        Me.RemoveBut.Size = New System.Drawing.Size(67, 56)
        Me.RemoveBut.TabIndex = 24
        Me.RemoveBut.Text = "Remove"
        Me.RemoveBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.RemoveBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.RemoveBut.UseVisualStyleBackColor = True
        '
        'BuyInBut
        '
        Me.BuyInBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BuyInBut.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.BuyInBut.Image = CType(resources.GetObject("BuyInBut.Image"), System.Drawing.Image)
        Me.BuyInBut.Location = New System.Drawing.Point(223, 237)
        Me.BuyInBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.BuyInBut.Name = "BuyInBut"
        Me.BuyInBut.Size = New System.Drawing.Size(67, 56)
        Me.BuyInBut.TabIndex = 23
        Me.BuyInBut.Text = "Buy-In"
        Me.BuyInBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BuyInBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.BuyInBut.UseVisualStyleBackColor = True
        '
        'ScanBut
        '
        Me.ScanBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ScanBut.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.ScanBut.Image = CType(resources.GetObject("ScanBut.Image"), System.Drawing.Image)
        Me.ScanBut.Location = New System.Drawing.Point(151, 237)
        Me.ScanBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ScanBut.Name = "ScanBut"
        Me.ScanBut.Size = New System.Drawing.Size(67, 56)
        Me.ScanBut.TabIndex = 22
        Me.ScanBut.Text = "Scan"
        Me.ScanBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ScanBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ScanBut.UseVisualStyleBackColor = True
        '
        'PartBut
        '
        Me.PartBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PartBut.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.PartBut.Image = CType(resources.GetObject("PartBut.Image"), System.Drawing.Image)
        Me.PartBut.Location = New System.Drawing.Point(79, 237)
        Me.PartBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PartBut.Name = "PartBut"
        Me.PartBut.Size = New System.Drawing.Size(67, 56)
        Me.PartBut.TabIndex = 21
        Me.PartBut.Text = "Part"
        Me.PartBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PartBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.PartBut.UseVisualStyleBackColor = True
        '
        'ServiceBut
        '
        Me.ServiceBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ServiceBut.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.ServiceBut.Image = CType(resources.GetObject("ServiceBut.Image"), System.Drawing.Image)
        Me.ServiceBut.Location = New System.Drawing.Point(7, 237)
        Me.ServiceBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ServiceBut.Name = "ServiceBut"
        Me.ServiceBut.Size = New System.Drawing.Size(67, 56)
        Me.ServiceBut.TabIndex = 20
        Me.ServiceBut.Text = "Service"
        Me.ServiceBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ServiceBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ServiceBut.UseVisualStyleBackColor = True
        '
        'DynamicBut
        '
        Me.DynamicBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DynamicBut.Image = CType(resources.GetObject("DynamicBut.Image"), System.Drawing.Image)
        Me.DynamicBut.Location = New System.Drawing.Point(1390, 252)
        Me.DynamicBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.DynamicBut.Name = "DynamicBut"
        Me.DynamicBut.Size = New System.Drawing.Size(67, 56)
        Me.DynamicBut.TabIndex = 35
        Me.DynamicBut.Text = "Gift card"
        Me.DynamicBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.DynamicBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.DynamicBut.UseVisualStyleBackColor = True
        Me.DynamicBut.Visible = False
        '
        'VehicleFrame
        '
        Me.VehicleFrame.Controls.Add(Me.IsAuto)
        Me.VehicleFrame.Controls.Add(Me.MakeModelID)
        Me.VehicleFrame.Controls.Add(Me.IgnitionKey)
        Me.VehicleFrame.Controls.Add(Me.RSAToDate)
        Me.VehicleFrame.Controls.Add(Me.RSAFromDate)
        Me.VehicleFrame.Controls.Add(Me.FleetNo)
        Me.VehicleFrame.Controls.Add(Me.NextServiceOdo)
        Me.VehicleFrame.Controls.Add(Me.NextServiceDate)
        Me.VehicleFrame.Controls.Add(Me.NextServiceType)
        Me.VehicleFrame.Controls.Add(Me.VINNumber)
        Me.VehicleFrame.Controls.Add(Me.Colour)
        Me.VehicleFrame.Controls.Add(Me.Year)
        Me.VehicleFrame.Controls.Add(Me.Type)
        Me.VehicleFrame.Controls.Add(Me.EngineType)
        Me.VehicleFrame.Controls.Add(Me.Series)
        Me.VehicleFrame.Controls.Add(Me.Model)
        Me.VehicleFrame.Controls.Add(Me.Make)
        Me.VehicleFrame.Controls.Add(Me.Registration)
        Me.VehicleFrame.Controls.Add(Me.RegState)
        Me.VehicleFrame.Controls.Add(Me.NextWarrantDate)
        Me.VehicleFrame.Controls.Add(Me.RegoCheckDate)
        Me.VehicleFrame.Controls.Add(Me.VehicleThirdLine)
        Me.VehicleFrame.Controls.Add(Me.VehicleSecondLine)
        Me.VehicleFrame.Controls.Add(Me.VehicleFirstLine)
        Me.VehicleFrame.Controls.Add(Me.VehicleEH)
        Me.VehicleFrame.Controls.Add(Me.VehicleOdo)
        Me.VehicleFrame.Location = New System.Drawing.Point(699, 12)
        Me.VehicleFrame.Name = "VehicleFrame"
        Me.VehicleFrame.Size = New System.Drawing.Size(673, 96)
        Me.VehicleFrame.TabIndex = 37
        Me.VehicleFrame.TabStop = False
        Me.VehicleFrame.Text = "Vehicle details"
        '
        'IsAuto
        '
        Me.IsAuto.AutoSize = True
        Me.IsAuto.Location = New System.Drawing.Point(159, 68)
        Me.IsAuto.Name = "IsAuto"
        Me.IsAuto.Size = New System.Drawing.Size(53, 18)
        Me.IsAuto.TabIndex = 43
        Me.IsAuto.Tag = "Vehicle_CheckField"
        Me.IsAuto.Text = "Auto"
        Me.IsAuto.UseVisualStyleBackColor = True
        Me.IsAuto.Visible = False
        '
        'MakeModelID
        '
        Me.MakeModelID.AutoSize = True
        Me.MakeModelID.Location = New System.Drawing.Point(140, 19)
        Me.MakeModelID.Name = "MakeModelID"
        Me.MakeModelID.Size = New System.Drawing.Size(79, 14)
        Me.MakeModelID.TabIndex = 71
        Me.MakeModelID.Tag = "Vehicle_NumberField"
        Me.MakeModelID.Text = "MakeModelID"
        Me.MakeModelID.Visible = False
        '
        'IgnitionKey
        '
        Me.IgnitionKey.AutoSize = True
        Me.IgnitionKey.Location = New System.Drawing.Point(414, 82)
        Me.IgnitionKey.Name = "IgnitionKey"
        Me.IgnitionKey.Size = New System.Drawing.Size(68, 14)
        Me.IgnitionKey.TabIndex = 70
        Me.IgnitionKey.Tag = "Vehicle_TextField"
        Me.IgnitionKey.Text = "IgnitionKey"
        Me.IgnitionKey.Visible = False
        '
        'RSAToDate
        '
        Me.RSAToDate.AutoSize = True
        Me.RSAToDate.Location = New System.Drawing.Point(245, 70)
        Me.RSAToDate.Name = "RSAToDate"
        Me.RSAToDate.Size = New System.Drawing.Size(70, 14)
        Me.RSAToDate.TabIndex = 69
        Me.RSAToDate.Tag = "Vehicle_DateField"
        Me.RSAToDate.Text = "RSAToDate"
        Me.RSAToDate.Visible = False
        '
        'RSAFromDate
        '
        Me.RSAFromDate.AutoSize = True
        Me.RSAFromDate.Location = New System.Drawing.Point(245, 56)
        Me.RSAFromDate.Name = "RSAFromDate"
        Me.RSAFromDate.Size = New System.Drawing.Size(82, 14)
        Me.RSAFromDate.TabIndex = 68
        Me.RSAFromDate.Tag = "Vehicle_DateField"
        Me.RSAFromDate.Text = "RSAFromDate"
        Me.RSAFromDate.Visible = False
        '
        'FleetNo
        '
        Me.FleetNo.AutoSize = True
        Me.FleetNo.Location = New System.Drawing.Point(245, 42)
        Me.FleetNo.Name = "FleetNo"
        Me.FleetNo.Size = New System.Drawing.Size(49, 14)
        Me.FleetNo.TabIndex = 67
        Me.FleetNo.Tag = "Vehicle_TextField"
        Me.FleetNo.Text = "FleetNo"
        Me.FleetNo.Visible = False
        '
        'NextServiceOdo
        '
        Me.NextServiceOdo.AutoSize = True
        Me.NextServiceOdo.Location = New System.Drawing.Point(509, 82)
        Me.NextServiceOdo.Name = "NextServiceOdo"
        Me.NextServiceOdo.Size = New System.Drawing.Size(95, 14)
        Me.NextServiceOdo.TabIndex = 66
        Me.NextServiceOdo.Tag = "Vehicle_ZNumberField"
        Me.NextServiceOdo.Text = "NextServiceOdo"
        Me.NextServiceOdo.Visible = False
        '
        'NextServiceDate
        '
        Me.NextServiceDate.AutoSize = True
        Me.NextServiceDate.Location = New System.Drawing.Point(509, 68)
        Me.NextServiceDate.Name = "NextServiceDate"
        Me.NextServiceDate.Size = New System.Drawing.Size(98, 14)
        Me.NextServiceDate.TabIndex = 65
        Me.NextServiceDate.Tag = "Vehicle_DateField"
        Me.NextServiceDate.Text = "NextServiceDate"
        Me.NextServiceDate.Visible = False
        '
        'NextServiceType
        '
        Me.NextServiceType.AutoSize = True
        Me.NextServiceType.Location = New System.Drawing.Point(509, 54)
        Me.NextServiceType.Name = "NextServiceType"
        Me.NextServiceType.Size = New System.Drawing.Size(100, 14)
        Me.NextServiceType.TabIndex = 64
        Me.NextServiceType.Tag = "Vehicle_TextField"
        Me.NextServiceType.Text = "NextServiceType"
        Me.NextServiceType.Visible = False
        '
        'VINNumber
        '
        Me.VINNumber.AutoSize = True
        Me.VINNumber.Location = New System.Drawing.Point(336, 82)
        Me.VINNumber.Name = "VINNumber"
        Me.VINNumber.Size = New System.Drawing.Size(70, 14)
        Me.VINNumber.TabIndex = 63
        Me.VINNumber.Tag = "Vehicle_TextField"
        Me.VINNumber.Text = "VINNumber"
        Me.VINNumber.Visible = False
        '
        'Colour
        '
        Me.Colour.AutoSize = True
        Me.Colour.Location = New System.Drawing.Point(336, 68)
        Me.Colour.Name = "Colour"
        Me.Colour.Size = New System.Drawing.Size(41, 14)
        Me.Colour.TabIndex = 62
        Me.Colour.Tag = "Vehicle_TextField"
        Me.Colour.Text = "Colour"
        Me.Colour.Visible = False
        '
        'Year
        '
        Me.Year.AutoSize = True
        Me.Year.Location = New System.Drawing.Point(336, 54)
        Me.Year.Name = "Year"
        Me.Year.Size = New System.Drawing.Size(32, 14)
        Me.Year.TabIndex = 61
        Me.Year.Tag = "Vehicle_TextField"
        Me.Year.Text = "Year"
        Me.Year.Visible = False
        '
        'Type
        '
        Me.Type.AutoSize = True
        Me.Type.Location = New System.Drawing.Point(336, 40)
        Me.Type.Name = "Type"
        Me.Type.Size = New System.Drawing.Size(35, 14)
        Me.Type.TabIndex = 60
        Me.Type.Tag = "Vehicle_TextField"
        Me.Type.Text = "Type"
        Me.Type.Visible = False
        '
        'EngineType
        '
        Me.EngineType.AutoSize = True
        Me.EngineType.Location = New System.Drawing.Point(414, 68)
        Me.EngineType.Name = "EngineType"
        Me.EngineType.Size = New System.Drawing.Size(72, 14)
        Me.EngineType.TabIndex = 59
        Me.EngineType.Tag = "Vehicle_TextField"
        Me.EngineType.Text = "EngineType"
        Me.EngineType.Visible = False
        '
        'Series
        '
        Me.Series.AutoSize = True
        Me.Series.Location = New System.Drawing.Point(414, 54)
        Me.Series.Name = "Series"
        Me.Series.Size = New System.Drawing.Size(39, 14)
        Me.Series.TabIndex = 58
        Me.Series.Tag = "Vehicle_TextField"
        Me.Series.Text = "Series"
        Me.Series.Visible = False
        '
        'Model
        '
        Me.Model.AutoSize = True
        Me.Model.Location = New System.Drawing.Point(414, 40)
        Me.Model.Name = "Model"
        Me.Model.Size = New System.Drawing.Size(39, 14)
        Me.Model.TabIndex = 57
        Me.Model.Tag = "Vehicle_TextField"
        Me.Model.Text = "Model"
        Me.Model.Visible = False
        '
        'Make
        '
        Me.Make.AutoSize = True
        Me.Make.Location = New System.Drawing.Point(414, 26)
        Me.Make.Name = "Make"
        Me.Make.Size = New System.Drawing.Size(35, 14)
        Me.Make.TabIndex = 56
        Me.Make.Tag = "Vehicle_TextField"
        Me.Make.Text = "Make"
        Me.Make.Visible = False
        '
        'Registration
        '
        Me.Registration.AutoSize = True
        Me.Registration.Location = New System.Drawing.Point(414, 12)
        Me.Registration.Name = "Registration"
        Me.Registration.Size = New System.Drawing.Size(71, 14)
        Me.Registration.TabIndex = 55
        Me.Registration.Tag = "Vehicle_TextField"
        Me.Registration.Text = "Registration"
        Me.Registration.Visible = False
        '
        'RegState
        '
        Me.RegState.AutoSize = True
        Me.RegState.Location = New System.Drawing.Point(509, 40)
        Me.RegState.Name = "RegState"
        Me.RegState.Size = New System.Drawing.Size(58, 14)
        Me.RegState.TabIndex = 54
        Me.RegState.Tag = "Vehicle_TextField"
        Me.RegState.Text = "RegState"
        Me.RegState.Visible = False
        '
        'NextWarrantDate
        '
        Me.NextWarrantDate.AutoSize = True
        Me.NextWarrantDate.Location = New System.Drawing.Point(509, 26)
        Me.NextWarrantDate.Name = "NextWarrantDate"
        Me.NextWarrantDate.Size = New System.Drawing.Size(103, 14)
        Me.NextWarrantDate.TabIndex = 53
        Me.NextWarrantDate.Tag = "Vehicle_DateField"
        Me.NextWarrantDate.Text = "NextWarrantDate"
        Me.NextWarrantDate.Visible = False
        '
        'RegoCheckDate
        '
        Me.RegoCheckDate.AutoSize = True
        Me.RegoCheckDate.Location = New System.Drawing.Point(509, 12)
        Me.RegoCheckDate.Name = "RegoCheckDate"
        Me.RegoCheckDate.Size = New System.Drawing.Size(94, 14)
        Me.RegoCheckDate.TabIndex = 52
        Me.RegoCheckDate.Tag = "Vehicle_DateField"
        Me.RegoCheckDate.Text = "RegoCheckDate"
        Me.RegoCheckDate.Visible = False
        '
        'VehicleThirdLine
        '
        Me.VehicleThirdLine.AutoSize = True
        Me.VehicleThirdLine.Location = New System.Drawing.Point(12, 69)
        Me.VehicleThirdLine.Name = "VehicleThirdLine"
        Me.VehicleThirdLine.Size = New System.Drawing.Size(95, 14)
        Me.VehicleThirdLine.TabIndex = 50
        Me.VehicleThirdLine.Text = "Third line details"
        '
        'VehicleSecondLine
        '
        Me.VehicleSecondLine.AutoSize = True
        Me.VehicleSecondLine.Location = New System.Drawing.Point(12, 46)
        Me.VehicleSecondLine.Name = "VehicleSecondLine"
        Me.VehicleSecondLine.Size = New System.Drawing.Size(108, 14)
        Me.VehicleSecondLine.TabIndex = 49
        Me.VehicleSecondLine.Text = "Second line details"
        '
        'VehicleFirstLine
        '
        Me.VehicleFirstLine.AutoSize = True
        Me.VehicleFirstLine.Location = New System.Drawing.Point(12, 23)
        Me.VehicleFirstLine.Name = "VehicleFirstLine"
        Me.VehicleFirstLine.Size = New System.Drawing.Size(89, 14)
        Me.VehicleFirstLine.TabIndex = 48
        Me.VehicleFirstLine.Text = "First line details"
        '
        'VehicleEH
        '
        Me.VehicleEH.Location = New System.Drawing.Point(331, 12)
        Me.VehicleEH.Name = "VehicleEH"
        Me.VehicleEH.Size = New System.Drawing.Size(80, 22)
        Me.VehicleEH.TabIndex = 47
        Me.VehicleEH.Tag = "NumberField"
        Me.VehicleEH.Visible = False
        '
        'VehicleOdo
        '
        Me.VehicleOdo.Location = New System.Drawing.Point(245, 12)
        Me.VehicleOdo.Name = "VehicleOdo"
        Me.VehicleOdo.Size = New System.Drawing.Size(80, 22)
        Me.VehicleOdo.TabIndex = 46
        Me.VehicleOdo.Tag = "NumberField"
        Me.VehicleOdo.Visible = False
        '
        'ClientFrame
        '
        Me.ClientFrame.Controls.Add(Me.CreditMemoLabel)
        Me.ClientFrame.Controls.Add(Me.ClientDiscountLabourNote)
        Me.ClientFrame.Controls.Add(Me.ClientDiscountPartsNote)
        Me.ClientFrame.Controls.Add(Me.ClientDiscountLabour)
        Me.ClientFrame.Controls.Add(Me.ClientDiscountParts)
        Me.ClientFrame.Controls.Add(Me.Converted)
        Me.ClientFrame.Controls.Add(Me.PPParts)
        Me.ClientFrame.Controls.Add(Me.PPLabour)
        Me.ClientFrame.Controls.Add(Me.PPMech)
        Me.ClientFrame.Controls.Add(Me.PPFP)
        Me.ClientFrame.Controls.Add(Me.OpenedDate)
        Me.ClientFrame.Controls.Add(Me.PromptOrder)
        Me.ClientFrame.Controls.Add(Me.SpecialFlag)
        Me.ClientFrame.Controls.Add(Me.SourceID)
        Me.ClientFrame.Controls.Add(Me.UserID)
        Me.ClientFrame.Controls.Add(Me.InspectionID)
        Me.ClientFrame.Controls.Add(Me.VehicleID)
        Me.ClientFrame.Controls.Add(Me.ClientID)
        Me.ClientFrame.Controls.Add(Me.ClosedDate)
        Me.ClientFrame.Controls.Add(Me.JobType)
        Me.ClientFrame.Controls.Add(Me.JobID)
        Me.ClientFrame.Controls.Add(Me.ClientThirdLine)
        Me.ClientFrame.Controls.Add(Me.ClientSecondLine)
        Me.ClientFrame.Controls.Add(Me.ClientFirstLine)
        Me.ClientFrame.Location = New System.Drawing.Point(16, 11)
        Me.ClientFrame.Name = "ClientFrame"
        Me.ClientFrame.Size = New System.Drawing.Size(673, 96)
        Me.ClientFrame.TabIndex = 35
        Me.ClientFrame.TabStop = False
        Me.ClientFrame.Text = "Client details"
        '
        'CreditMemoLabel
        '
        Me.CreditMemoLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CreditMemoLabel.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.CreditMemoLabel.ForeColor = System.Drawing.Color.Red
        Me.CreditMemoLabel.Location = New System.Drawing.Point(547, 12)
        Me.CreditMemoLabel.Name = "CreditMemoLabel"
        Me.CreditMemoLabel.Size = New System.Drawing.Size(118, 21)
        Me.CreditMemoLabel.TabIndex = 56
        Me.CreditMemoLabel.Text = "Credit Memo"
        Me.CreditMemoLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ClientDiscountLabourNote
        '
        Me.ClientDiscountLabourNote.AutoSize = True
        Me.ClientDiscountLabourNote.Location = New System.Drawing.Point(600, 80)
        Me.ClientDiscountLabourNote.Name = "ClientDiscountLabourNote"
        Me.ClientDiscountLabourNote.Size = New System.Drawing.Size(148, 14)
        Me.ClientDiscountLabourNote.TabIndex = 55
        Me.ClientDiscountLabourNote.Tag = "Client_TextField"
        Me.ClientDiscountLabourNote.Text = "ClientDiscountLabourNote"
        Me.ClientDiscountLabourNote.Visible = False
        '
        'ClientDiscountPartsNote
        '
        Me.ClientDiscountPartsNote.AutoSize = True
        Me.ClientDiscountPartsNote.Location = New System.Drawing.Point(600, 66)
        Me.ClientDiscountPartsNote.Name = "ClientDiscountPartsNote"
        Me.ClientDiscountPartsNote.Size = New System.Drawing.Size(138, 14)
        Me.ClientDiscountPartsNote.TabIndex = 54
        Me.ClientDiscountPartsNote.Tag = "Client_TextField"
        Me.ClientDiscountPartsNote.Text = "ClientDiscountPartsNote"
        Me.ClientDiscountPartsNote.Visible = False
        '
        'ClientDiscountLabour
        '
        Me.ClientDiscountLabour.AutoSize = True
        Me.ClientDiscountLabour.Location = New System.Drawing.Point(473, 80)
        Me.ClientDiscountLabour.Name = "ClientDiscountLabour"
        Me.ClientDiscountLabour.Size = New System.Drawing.Size(121, 14)
        Me.ClientDiscountLabour.TabIndex = 51
        Me.ClientDiscountLabour.Tag = "Client_SingleField"
        Me.ClientDiscountLabour.Text = "ClientDiscountLabour"
        Me.ClientDiscountLabour.Visible = False
        '
        'ClientDiscountParts
        '
        Me.ClientDiscountParts.AutoSize = True
        Me.ClientDiscountParts.Location = New System.Drawing.Point(473, 66)
        Me.ClientDiscountParts.Name = "ClientDiscountParts"
        Me.ClientDiscountParts.Size = New System.Drawing.Size(111, 14)
        Me.ClientDiscountParts.TabIndex = 50
        Me.ClientDiscountParts.Tag = "Client_SingleField"
        Me.ClientDiscountParts.Text = "ClientDiscountParts"
        Me.ClientDiscountParts.Visible = False
        '
        'Converted
        '
        Me.Converted.Location = New System.Drawing.Point(377, 69)
        Me.Converted.Name = "Converted"
        Me.Converted.Size = New System.Drawing.Size(80, 22)
        Me.Converted.TabIndex = 49
        Me.Converted.Tag = "NumberField"
        Me.Converted.Visible = False
        '
        'PPParts
        '
        Me.PPParts.AutoSize = True
        Me.PPParts.Location = New System.Drawing.Point(473, 52)
        Me.PPParts.Name = "PPParts"
        Me.PPParts.Size = New System.Drawing.Size(48, 14)
        Me.PPParts.TabIndex = 48
        Me.PPParts.Tag = "Client_NumberField"
        Me.PPParts.Text = "PPParts"
        Me.PPParts.Visible = False
        '
        'PPLabour
        '
        Me.PPLabour.AutoSize = True
        Me.PPLabour.Location = New System.Drawing.Point(473, 38)
        Me.PPLabour.Name = "PPLabour"
        Me.PPLabour.Size = New System.Drawing.Size(58, 14)
        Me.PPLabour.TabIndex = 47
        Me.PPLabour.Tag = "Client_NumberField"
        Me.PPLabour.Text = "PPLabour"
        Me.PPLabour.Visible = False
        '
        'PPMech
        '
        Me.PPMech.AutoSize = True
        Me.PPMech.Location = New System.Drawing.Point(473, 24)
        Me.PPMech.Name = "PPMech"
        Me.PPMech.Size = New System.Drawing.Size(50, 14)
        Me.PPMech.TabIndex = 46
        Me.PPMech.Tag = "Client_NumberField"
        Me.PPMech.Text = "PPMech"
        Me.PPMech.Visible = False
        '
        'PPFP
        '
        Me.PPFP.AutoSize = True
        Me.PPFP.Location = New System.Drawing.Point(473, 10)
        Me.PPFP.Name = "PPFP"
        Me.PPFP.Size = New System.Drawing.Size(34, 14)
        Me.PPFP.TabIndex = 45
        Me.PPFP.Tag = "Client_NumberField"
        Me.PPFP.Text = "PPFP"
        Me.PPFP.Visible = False
        '
        'OpenedDate
        '
        Me.OpenedDate.Location = New System.Drawing.Point(377, 12)
        Me.OpenedDate.Name = "OpenedDate"
        Me.OpenedDate.Size = New System.Drawing.Size(80, 22)
        Me.OpenedDate.TabIndex = 40
        Me.OpenedDate.Tag = "DateField"
        Me.OpenedDate.Visible = False
        '
        'PromptOrder
        '
        Me.PromptOrder.AutoSize = True
        Me.PromptOrder.Location = New System.Drawing.Point(377, 44)
        Me.PromptOrder.Name = "PromptOrder"
        Me.PromptOrder.Size = New System.Drawing.Size(97, 18)
        Me.PromptOrder.TabIndex = 40
        Me.PromptOrder.Tag = "Client_CheckField"
        Me.PromptOrder.Text = "PromptOrder"
        Me.PromptOrder.UseVisualStyleBackColor = True
        Me.PromptOrder.Visible = False
        '
        'SpecialFlag
        '
        Me.SpecialFlag.Location = New System.Drawing.Point(291, 69)
        Me.SpecialFlag.Name = "SpecialFlag"
        Me.SpecialFlag.Size = New System.Drawing.Size(80, 22)
        Me.SpecialFlag.TabIndex = 44
        Me.SpecialFlag.Tag = "NumberField"
        Me.SpecialFlag.Visible = False
        '
        'SourceID
        '
        Me.SourceID.Location = New System.Drawing.Point(205, 69)
        Me.SourceID.Name = "SourceID"
        Me.SourceID.Size = New System.Drawing.Size(80, 22)
        Me.SourceID.TabIndex = 43
        Me.SourceID.Tag = "NumberField"
        Me.SourceID.Visible = False
        '
        'UserID
        '
        Me.UserID.Location = New System.Drawing.Point(119, 69)
        Me.UserID.Name = "UserID"
        Me.UserID.Size = New System.Drawing.Size(80, 22)
        Me.UserID.TabIndex = 42
        Me.UserID.Tag = "NumberField"
        Me.UserID.Visible = False
        '
        'InspectionID
        '
        Me.InspectionID.Location = New System.Drawing.Point(291, 40)
        Me.InspectionID.Name = "InspectionID"
        Me.InspectionID.Size = New System.Drawing.Size(80, 22)
        Me.InspectionID.TabIndex = 41
        Me.InspectionID.Tag = "NumberField"
        Me.InspectionID.Visible = False
        '
        'VehicleID
        '
        Me.VehicleID.Location = New System.Drawing.Point(205, 40)
        Me.VehicleID.Name = "VehicleID"
        Me.VehicleID.Size = New System.Drawing.Size(80, 22)
        Me.VehicleID.TabIndex = 40
        Me.VehicleID.Tag = "NumberField"
        Me.VehicleID.Visible = False
        '
        'ClientID
        '
        Me.ClientID.Location = New System.Drawing.Point(119, 40)
        Me.ClientID.Name = "ClientID"
        Me.ClientID.Size = New System.Drawing.Size(80, 22)
        Me.ClientID.TabIndex = 39
        Me.ClientID.Tag = "NumberField"
        Me.ClientID.Visible = False
        '
        'ClosedDate
        '
        Me.ClosedDate.Location = New System.Drawing.Point(291, 12)
        Me.ClosedDate.Name = "ClosedDate"
        Me.ClosedDate.Size = New System.Drawing.Size(80, 22)
        Me.ClosedDate.TabIndex = 39
        Me.ClosedDate.Tag = "DateField"
        Me.ClosedDate.Visible = False
        '
        'JobType
        '
        Me.JobType.Location = New System.Drawing.Point(205, 12)
        Me.JobType.Name = "JobType"
        Me.JobType.Size = New System.Drawing.Size(80, 22)
        Me.JobType.TabIndex = 4
        Me.JobType.Tag = "TextField"
        Me.JobType.Visible = False
        '
        'JobID
        '
        Me.JobID.Location = New System.Drawing.Point(119, 12)
        Me.JobID.Name = "JobID"
        Me.JobID.Size = New System.Drawing.Size(80, 22)
        Me.JobID.TabIndex = 3
        Me.JobID.Tag = "AutoField"
        Me.JobID.Visible = False
        '
        'ClientThirdLine
        '
        Me.ClientThirdLine.AutoSize = True
        Me.ClientThirdLine.Location = New System.Drawing.Point(12, 69)
        Me.ClientThirdLine.Name = "ClientThirdLine"
        Me.ClientThirdLine.Size = New System.Drawing.Size(95, 14)
        Me.ClientThirdLine.TabIndex = 2
        Me.ClientThirdLine.Text = "Third line details"
        '
        'ClientSecondLine
        '
        Me.ClientSecondLine.AutoSize = True
        Me.ClientSecondLine.Location = New System.Drawing.Point(12, 46)
        Me.ClientSecondLine.Name = "ClientSecondLine"
        Me.ClientSecondLine.Size = New System.Drawing.Size(108, 14)
        Me.ClientSecondLine.TabIndex = 1
        Me.ClientSecondLine.Text = "Second line details"
        '
        'ClientFirstLine
        '
        Me.ClientFirstLine.AutoSize = True
        Me.ClientFirstLine.Location = New System.Drawing.Point(12, 23)
        Me.ClientFirstLine.Name = "ClientFirstLine"
        Me.ClientFirstLine.Size = New System.Drawing.Size(89, 14)
        Me.ClientFirstLine.TabIndex = 0
        Me.ClientFirstLine.Text = "First line details"
        '
        'FaultsFrame
        '
        Me.FaultsFrame.Controls.Add(Me.FaultsFixed)
        Me.FaultsFrame.Controls.Add(Me.SP2But)
        Me.FaultsFrame.Controls.Add(Me.VVBut2)
        Me.FaultsFrame.Controls.Add(Me.FaultsBut)
        Me.FaultsFrame.Controls.Add(Me.Faults)
        Me.FaultsFrame.Location = New System.Drawing.Point(559, 416)
        Me.FaultsFrame.Name = "FaultsFrame"
        Me.FaultsFrame.Size = New System.Drawing.Size(538, 250)
        Me.FaultsFrame.TabIndex = 37
        Me.FaultsFrame.TabStop = False
        Me.FaultsFrame.Text = "Vehicle report"
        '
        'FaultsFixed
        '
        Me.FaultsFixed.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FaultsFixed.Location = New System.Drawing.Point(464, 140)
        Me.FaultsFixed.Name = "FaultsFixed"
        Me.FaultsFixed.Size = New System.Drawing.Size(67, 36)
        Me.FaultsFixed.TabIndex = 29
        Me.FaultsFixed.Tag = "CheckField"
        Me.FaultsFixed.Text = "Fixed width"
        Me.FaultsFixed.UseVisualStyleBackColor = True
        '
        'SP2But
        '
        Me.SP2But.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SP2But.Image = CType(resources.GetObject("SP2But.Image"), System.Drawing.Image)
        Me.SP2But.Location = New System.Drawing.Point(464, 184)
        Me.SP2But.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SP2But.Name = "SP2But"
        Me.SP2But.Size = New System.Drawing.Size(67, 56)
        Me.SP2But.TabIndex = 28
        Me.SP2But.Text = "Check"
        Me.SP2But.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.SP2But.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.SP2But.UseVisualStyleBackColor = True
        '
        'VVBut2
        '
        Me.VVBut2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.VVBut2.Image = CType(resources.GetObject("VVBut2.Image"), System.Drawing.Image)
        Me.VVBut2.Location = New System.Drawing.Point(464, 78)
        Me.VVBut2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.VVBut2.Name = "VVBut2"
        Me.VVBut2.Size = New System.Drawing.Size(67, 56)
        Me.VVBut2.TabIndex = 27
        Me.VVBut2.Text = "Vehicle visuals"
        Me.VVBut2.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.VVBut2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.VVBut2.UseVisualStyleBackColor = True
        '
        'FaultsBut
        '
        Me.FaultsBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FaultsBut.Image = CType(resources.GetObject("FaultsBut.Image"), System.Drawing.Image)
        Me.FaultsBut.Location = New System.Drawing.Point(464, 16)
        Me.FaultsBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.FaultsBut.Name = "FaultsBut"
        Me.FaultsBut.Size = New System.Drawing.Size(67, 56)
        Me.FaultsBut.TabIndex = 26
        Me.FaultsBut.Text = "Add"
        Me.FaultsBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.FaultsBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.FaultsBut.UseVisualStyleBackColor = True
        '
        'Faults
        '
        Me.Faults.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Faults.Location = New System.Drawing.Point(6, 16)
        Me.Faults.Name = "Faults"
        Me.Faults.Size = New System.Drawing.Size(451, 227)
        Me.Faults.TabIndex = 25
        Me.Faults.Tag = "TextField"
        Me.Faults.Text = ""
        '
        'WorkDoneFrame
        '
        Me.WorkDoneFrame.Controls.Add(Me.WorkDoneFixed)
        Me.WorkDoneFrame.Controls.Add(Me.WorkDone)
        Me.WorkDoneFrame.Controls.Add(Me.SP1But)
        Me.WorkDoneFrame.Controls.Add(Me.VVBut1)
        Me.WorkDoneFrame.Controls.Add(Me.WorkBut)
        Me.WorkDoneFrame.Location = New System.Drawing.Point(16, 416)
        Me.WorkDoneFrame.Name = "WorkDoneFrame"
        Me.WorkDoneFrame.Size = New System.Drawing.Size(537, 250)
        Me.WorkDoneFrame.TabIndex = 35
        Me.WorkDoneFrame.TabStop = False
        Me.WorkDoneFrame.Text = "Work done"
        '
        'WorkDoneFixed
        '
        Me.WorkDoneFixed.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WorkDoneFixed.Font = New System.Drawing.Font("Tahoma", 8.0!)
        Me.WorkDoneFixed.Location = New System.Drawing.Point(463, 140)
        Me.WorkDoneFixed.Name = "WorkDoneFixed"
        Me.WorkDoneFixed.Size = New System.Drawing.Size(67, 30)
        Me.WorkDoneFixed.TabIndex = 25
        Me.WorkDoneFixed.Tag = "CheckField"
        Me.WorkDoneFixed.Text = "Fixed width"
        Me.WorkDoneFixed.UseVisualStyleBackColor = True
        '
        'WorkDone
        '
        Me.WorkDone.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WorkDone.Location = New System.Drawing.Point(6, 16)
        Me.WorkDone.Name = "WorkDone"
        Me.WorkDone.Size = New System.Drawing.Size(450, 227)
        Me.WorkDone.TabIndex = 24
        Me.WorkDone.Tag = "TextField"
        Me.WorkDone.Text = ""
        '
        'SP1But
        '
        Me.SP1But.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SP1But.Image = CType(resources.GetObject("SP1But.Image"), System.Drawing.Image)
        Me.SP1But.Location = New System.Drawing.Point(463, 184)
        Me.SP1But.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SP1But.Name = "SP1But"
        Me.SP1But.Size = New System.Drawing.Size(67, 56)
        Me.SP1But.TabIndex = 23
        Me.SP1But.Text = "Check"
        Me.SP1But.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.SP1But.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.SP1But.UseVisualStyleBackColor = True
        '
        'VVBut1
        '
        Me.VVBut1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.VVBut1.Image = CType(resources.GetObject("VVBut1.Image"), System.Drawing.Image)
        Me.VVBut1.Location = New System.Drawing.Point(463, 78)
        Me.VVBut1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.VVBut1.Name = "VVBut1"
        Me.VVBut1.Size = New System.Drawing.Size(67, 56)
        Me.VVBut1.TabIndex = 22
        Me.VVBut1.Text = "Vehicle visuals"
        Me.VVBut1.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.VVBut1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.VVBut1.UseVisualStyleBackColor = True
        '
        'WorkBut
        '
        Me.WorkBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WorkBut.Image = CType(resources.GetObject("WorkBut.Image"), System.Drawing.Image)
        Me.WorkBut.Location = New System.Drawing.Point(463, 16)
        Me.WorkBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.WorkBut.Name = "WorkBut"
        Me.WorkBut.Size = New System.Drawing.Size(67, 56)
        Me.WorkBut.TabIndex = 21
        Me.WorkBut.Text = "Add"
        Me.WorkBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.WorkBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.WorkBut.UseVisualStyleBackColor = True
        '
        'ImportBut
        '
        Me.ImportBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ImportBut.Image = CType(resources.GetObject("ImportBut.Image"), System.Drawing.Image)
        Me.ImportBut.Location = New System.Drawing.Point(690, 704)
        Me.ImportBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ImportBut.Name = "ImportBut"
        Me.ImportBut.Size = New System.Drawing.Size(78, 67)
        Me.ImportBut.TabIndex = 39
        Me.ImportBut.Text = "Import"
        Me.ImportBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ImportBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ImportBut.UseVisualStyleBackColor = True
        Me.ImportBut.Visible = False
        '
        'WidthLabel
        '
        Me.WidthLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.WidthLabel.Location = New System.Drawing.Point(98, 714)
        Me.WidthLabel.Name = "WidthLabel"
        Me.WidthLabel.Size = New System.Drawing.Size(42, 43)
        Me.WidthLabel.TabIndex = 40
        Me.WidthLabel.Text = "Label2"
        Me.WidthLabel.Visible = False
        '
        'JobCardForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1818, 783)
        Me.Controls.Add(Me.WidthLabel)
        Me.Controls.Add(Me.SummaryFrame)
        Me.Controls.Add(Me.ClientFrame)
        Me.Controls.Add(Me.VehicleFrame)
        Me.Controls.Add(Me.FaultsFrame)
        Me.Controls.Add(Me.WorkDoneFrame)
        Me.Controls.Add(Me.PartsFrame)
        Me.Controls.Add(Me.NextBut)
        Me.Controls.Add(Me.SaveBut)
        Me.Controls.Add(Me.MyACBut)
        Me.Controls.Add(Me.SMSBut)
        Me.Controls.Add(Me.EmailBut)
        Me.Controls.Add(Me.NoteBut)
        Me.Controls.Add(Me.OrderBut)
        Me.Controls.Add(Me.ConvertBut)
        Me.Controls.Add(Me.ReopenJobBut)
        Me.Controls.Add(Me.PrintBut)
        Me.Controls.Add(Me.VehicleBut)
        Me.Controls.Add(Me.PrevBut)
        Me.Controls.Add(Me.ClientBut)
        Me.Controls.Add(Me.DynamicBut)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.CancelBut)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ChecklistsBut)
        Me.Controls.Add(Me.ImportBut)
        Me.Controls.Add(Me.CloseJobBut)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(1400, 700)
        Me.Name = "JobCardForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Job card"
        Me.SummaryFrame.ResumeLayout(False)
        Me.SummaryFrame.PerformLayout()
        CType(Me.SummaryGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SummaryPanel.ResumeLayout(False)
        Me.SummaryPanel.PerformLayout()
        Me.PartsFrame.ResumeLayout(False)
        Me.PartsFrame.PerformLayout()
        CType(Me.JobGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.VehicleFrame.ResumeLayout(False)
        Me.VehicleFrame.PerformLayout()
        Me.ClientFrame.ResumeLayout(False)
        Me.ClientFrame.PerformLayout()
        Me.FaultsFrame.ResumeLayout(False)
        Me.WorkDoneFrame.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
