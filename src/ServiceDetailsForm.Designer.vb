<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ServiceDetailsForm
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
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ServiceDetailsForm))
        Me.Service = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ServiceTab = New System.Windows.Forms.TabControl()
        Me.DetailsTab = New System.Windows.Forms.TabPage()
        Me.FromJobCardID = New System.Windows.Forms.TextBox()
        Me.JIC = New System.Windows.Forms.TextBox()
        Me.UL = New System.Windows.Forms.TextBox()
        Me.HH = New System.Windows.Forms.TextBox()
        Me.FromJobCardText = New System.Windows.Forms.TextBox()
        Me.JobOptFrame = New System.Windows.Forms.GroupBox()
        Me.UseLoyalty = New System.Windows.Forms.CheckBox()
        Me.HideHoursDefault = New System.Windows.Forms.CheckBox()
        Me.HideHours = New System.Windows.Forms.CheckBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.EstHours = New System.Windows.Forms.TextBox()
        Me.RateFrame = New System.Windows.Forms.GroupBox()
        Me.LRCombo = New System.Windows.Forms.ComboBox()
        Me.SLR3 = New System.Windows.Forms.Label()
        Me.SLR1 = New System.Windows.Forms.Label()
        Me.SLR2 = New System.Windows.Forms.Label()
        Me.ChangeTaxBut = New System.Windows.Forms.Button()
        Me.RSAIssueMonths = New System.Windows.Forms.TextBox()
        Me.RSAMonthsCombo = New System.Windows.Forms.ComboBox()
        Me.IsHidden = New System.Windows.Forms.CheckBox()
        Me.RSATrigger = New System.Windows.Forms.CheckBox()
        Me.FixedPrice = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.LoyaltyTrigger = New System.Windows.Forms.CheckBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.PointCost = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.PointsPerDollar = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.FollowOnKs = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.FollowOnMonths = New System.Windows.Forms.TextBox()
        Me.TaxIncluded = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TaxCode = New System.Windows.Forms.TextBox()
        Me.PriceFrame = New System.Windows.Forms.GroupBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Price3 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Price1 = New System.Windows.Forms.TextBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Price2 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ChangeFOSBut = New System.Windows.Forms.Button()
        Me.FollowOn = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ChangeAccountBut = New System.Windows.Forms.Button()
        Me.FullAccount = New System.Windows.Forms.TextBox()
        Me.TaxLabel = New System.Windows.Forms.Label()
        Me.ChangeCatBut = New System.Windows.Forms.Button()
        Me.FullCategory = New System.Windows.Forms.TextBox()
        Me.PartsServiceTextTab = New System.Windows.Forms.TabPage()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.DelWDBut = New System.Windows.Forms.Button()
        Me.AddWDBut = New System.Windows.Forms.Button()
        Me.WorkDoneList = New System.Windows.Forms.ListBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.DelAttBut = New System.Windows.Forms.Button()
        Me.AddAttBut = New System.Windows.Forms.Button()
        Me.AttachmentsList = New System.Windows.Forms.ListBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.DeletePartsBut = New System.Windows.Forms.Button()
        Me.EditPartsBut = New System.Windows.Forms.Button()
        Me.AddPartsBut = New System.Windows.Forms.Button()
        Me.PartsGrid = New TenTec.Windows.iGridLib.iGrid()
        Me.CommentsTab = New System.Windows.Forms.TabPage()
        Me.Comments = New System.Windows.Forms.TextBox()
        Me.HaveComments = New System.Windows.Forms.TextBox()
        Me.Code = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.IsSystem = New System.Windows.Forms.CheckBox()
        Me.OKBut = New System.Windows.Forms.Button()
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.ServiceID = New System.Windows.Forms.TextBox()
        Me.CategoryID = New System.Windows.Forms.TextBox()
        Me.AccountID = New System.Windows.Forms.TextBox()
        Me.FollowOnServiceID = New System.Windows.Forms.TextBox()
        Me.TaxCodeID = New System.Windows.Forms.TextBox()
        Me.LRSID = New System.Windows.Forms.TextBox()
        Me.ServiceTab.SuspendLayout()
        Me.DetailsTab.SuspendLayout()
        Me.JobOptFrame.SuspendLayout()
        Me.RateFrame.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.PriceFrame.SuspendLayout()
        Me.PartsServiceTextTab.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        CType(Me.PartsGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CommentsTab.SuspendLayout()
        Me.SuspendLayout()
        '
        'Service
        '
        Me.Service.Location = New System.Drawing.Point(71, 23)
        Me.Service.Margin = New System.Windows.Forms.Padding(5)
        Me.Service.MaxLength = 100
        Me.Service.Name = "Service"
        Me.Service.Size = New System.Drawing.Size(331, 22)
        Me.Service.TabIndex = 0
        Me.Service.Tag = "TextField"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(17, 26)
        Me.Label1.Margin = New System.Windows.Forms.Padding(5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(46, 14)
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "Service"
        '
        'ServiceTab
        '
        Me.ServiceTab.Controls.Add(Me.DetailsTab)
        Me.ServiceTab.Controls.Add(Me.PartsServiceTextTab)
        Me.ServiceTab.Controls.Add(Me.CommentsTab)
        Me.ServiceTab.ItemSize = New System.Drawing.Size(250, 19)
        Me.ServiceTab.Location = New System.Drawing.Point(12, 66)
        Me.ServiceTab.Name = "ServiceTab"
        Me.ServiceTab.SelectedIndex = 0
        Me.ServiceTab.Size = New System.Drawing.Size(768, 408)
        Me.ServiceTab.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.ServiceTab.TabIndex = 20
        '
        'DetailsTab
        '
        Me.DetailsTab.Controls.Add(Me.FromJobCardID)
        Me.DetailsTab.Controls.Add(Me.JIC)
        Me.DetailsTab.Controls.Add(Me.UL)
        Me.DetailsTab.Controls.Add(Me.HH)
        Me.DetailsTab.Controls.Add(Me.FromJobCardText)
        Me.DetailsTab.Controls.Add(Me.JobOptFrame)
        Me.DetailsTab.Controls.Add(Me.Label16)
        Me.DetailsTab.Controls.Add(Me.EstHours)
        Me.DetailsTab.Controls.Add(Me.RateFrame)
        Me.DetailsTab.Controls.Add(Me.ChangeTaxBut)
        Me.DetailsTab.Controls.Add(Me.RSAIssueMonths)
        Me.DetailsTab.Controls.Add(Me.RSAMonthsCombo)
        Me.DetailsTab.Controls.Add(Me.IsHidden)
        Me.DetailsTab.Controls.Add(Me.RSATrigger)
        Me.DetailsTab.Controls.Add(Me.FixedPrice)
        Me.DetailsTab.Controls.Add(Me.GroupBox1)
        Me.DetailsTab.Controls.Add(Me.Label10)
        Me.DetailsTab.Controls.Add(Me.Label9)
        Me.DetailsTab.Controls.Add(Me.FollowOnKs)
        Me.DetailsTab.Controls.Add(Me.Label8)
        Me.DetailsTab.Controls.Add(Me.FollowOnMonths)
        Me.DetailsTab.Controls.Add(Me.TaxIncluded)
        Me.DetailsTab.Controls.Add(Me.Label7)
        Me.DetailsTab.Controls.Add(Me.TaxCode)
        Me.DetailsTab.Controls.Add(Me.PriceFrame)
        Me.DetailsTab.Controls.Add(Me.Label4)
        Me.DetailsTab.Controls.Add(Me.ChangeFOSBut)
        Me.DetailsTab.Controls.Add(Me.FollowOn)
        Me.DetailsTab.Controls.Add(Me.Label3)
        Me.DetailsTab.Controls.Add(Me.ChangeAccountBut)
        Me.DetailsTab.Controls.Add(Me.FullAccount)
        Me.DetailsTab.Controls.Add(Me.TaxLabel)
        Me.DetailsTab.Controls.Add(Me.ChangeCatBut)
        Me.DetailsTab.Controls.Add(Me.FullCategory)
        Me.DetailsTab.Location = New System.Drawing.Point(4, 23)
        Me.DetailsTab.Name = "DetailsTab"
        Me.DetailsTab.Padding = New System.Windows.Forms.Padding(3)
        Me.DetailsTab.Size = New System.Drawing.Size(760, 381)
        Me.DetailsTab.TabIndex = 0
        Me.DetailsTab.Text = "Details"
        Me.DetailsTab.UseVisualStyleBackColor = True
        '
        'FromJobCardID
        '
        Me.FromJobCardID.Location = New System.Drawing.Point(279, 209)
        Me.FromJobCardID.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.FromJobCardID.MaxLength = 100
        Me.FromJobCardID.Name = "FromJobCardID"
        Me.FromJobCardID.Size = New System.Drawing.Size(62, 22)
        Me.FromJobCardID.TabIndex = 24
        Me.FromJobCardID.Tag = ""
        Me.FromJobCardID.Visible = False
        '
        'JIC
        '
        Me.JIC.Location = New System.Drawing.Point(279, 293)
        Me.JIC.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.JIC.MaxLength = 100
        Me.JIC.Name = "JIC"
        Me.JIC.Size = New System.Drawing.Size(62, 22)
        Me.JIC.TabIndex = 27
        Me.JIC.Tag = ""
        Me.JIC.Visible = False
        '
        'UL
        '
        Me.UL.Location = New System.Drawing.Point(279, 265)
        Me.UL.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.UL.MaxLength = 100
        Me.UL.Name = "UL"
        Me.UL.Size = New System.Drawing.Size(62, 22)
        Me.UL.TabIndex = 26
        Me.UL.Tag = ""
        Me.UL.Visible = False
        '
        'HH
        '
        Me.HH.Location = New System.Drawing.Point(279, 237)
        Me.HH.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.HH.MaxLength = 100
        Me.HH.Name = "HH"
        Me.HH.Size = New System.Drawing.Size(62, 22)
        Me.HH.TabIndex = 25
        Me.HH.Tag = ""
        Me.HH.Visible = False
        '
        'FromJobCardText
        '
        Me.FromJobCardText.Location = New System.Drawing.Point(279, 181)
        Me.FromJobCardText.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.FromJobCardText.MaxLength = 100
        Me.FromJobCardText.Name = "FromJobCardText"
        Me.FromJobCardText.Size = New System.Drawing.Size(62, 22)
        Me.FromJobCardText.TabIndex = 23
        Me.FromJobCardText.Tag = ""
        Me.FromJobCardText.Visible = False
        '
        'JobOptFrame
        '
        Me.JobOptFrame.Controls.Add(Me.UseLoyalty)
        Me.JobOptFrame.Controls.Add(Me.HideHoursDefault)
        Me.JobOptFrame.Controls.Add(Me.HideHours)
        Me.JobOptFrame.Location = New System.Drawing.Point(421, 237)
        Me.JobOptFrame.Name = "JobOptFrame"
        Me.JobOptFrame.Size = New System.Drawing.Size(320, 114)
        Me.JobOptFrame.TabIndex = 32
        Me.JobOptFrame.TabStop = False
        Me.JobOptFrame.Text = "Job"
        '
        'UseLoyalty
        '
        Me.UseLoyalty.AutoSize = True
        Me.UseLoyalty.Location = New System.Drawing.Point(79, 65)
        Me.UseLoyalty.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.UseLoyalty.Name = "UseLoyalty"
        Me.UseLoyalty.Size = New System.Drawing.Size(146, 18)
        Me.UseLoyalty.TabIndex = 2
        Me.UseLoyalty.Tag = ""
        Me.UseLoyalty.Text = "Redeem loyalty points"
        Me.UseLoyalty.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.UseLoyalty.UseVisualStyleBackColor = True
        '
        'HideHoursDefault
        '
        Me.HideHoursDefault.AutoSize = True
        Me.HideHoursDefault.Location = New System.Drawing.Point(79, 50)
        Me.HideHoursDefault.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.HideHoursDefault.Name = "HideHoursDefault"
        Me.HideHoursDefault.Size = New System.Drawing.Size(148, 18)
        Me.HideHoursDefault.TabIndex = 1
        Me.HideHoursDefault.Tag = "CheckField"
        Me.HideHoursDefault.Text = "Hide hours on invoices"
        Me.HideHoursDefault.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.HideHoursDefault.UseVisualStyleBackColor = True
        '
        'HideHours
        '
        Me.HideHours.AutoSize = True
        Me.HideHours.Location = New System.Drawing.Point(79, 35)
        Me.HideHours.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.HideHours.Name = "HideHours"
        Me.HideHours.Size = New System.Drawing.Size(166, 18)
        Me.HideHours.TabIndex = 0
        Me.HideHours.Tag = ""
        Me.HideHours.Text = "Hide hours on this invoice"
        Me.HideHours.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.HideHours.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(30, 315)
        Me.Label16.Margin = New System.Windows.Forms.Padding(5)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(105, 14)
        Me.Label16.TabIndex = 33
        Me.Label16.Text = "Estimated hours"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'EstHours
        '
        Me.EstHours.Location = New System.Drawing.Point(141, 312)
        Me.EstHours.Margin = New System.Windows.Forms.Padding(5)
        Me.EstHours.MaxLength = 100
        Me.EstHours.Name = "EstHours"
        Me.EstHours.Size = New System.Drawing.Size(61, 22)
        Me.EstHours.TabIndex = 0
        Me.EstHours.Tag = "ZSingleField"
        '
        'RateFrame
        '
        Me.RateFrame.Controls.Add(Me.LRCombo)
        Me.RateFrame.Controls.Add(Me.SLR3)
        Me.RateFrame.Controls.Add(Me.SLR1)
        Me.RateFrame.Controls.Add(Me.SLR2)
        Me.RateFrame.Location = New System.Drawing.Point(632, 14)
        Me.RateFrame.Name = "RateFrame"
        Me.RateFrame.Size = New System.Drawing.Size(109, 147)
        Me.RateFrame.TabIndex = 21
        Me.RateFrame.TabStop = False
        Me.RateFrame.Text = "Labour rates"
        '
        'LRCombo
        '
        Me.LRCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.LRCombo.FormattingEnabled = True
        Me.LRCombo.Location = New System.Drawing.Point(7, 24)
        Me.LRCombo.Name = "LRCombo"
        Me.LRCombo.Size = New System.Drawing.Size(96, 22)
        Me.LRCombo.TabIndex = 0
        '
        'SLR3
        '
        Me.SLR3.Location = New System.Drawing.Point(19, 114)
        Me.SLR3.Margin = New System.Windows.Forms.Padding(5)
        Me.SLR3.Name = "SLR3"
        Me.SLR3.Size = New System.Drawing.Size(66, 14)
        Me.SLR3.TabIndex = 3
        Me.SLR3.Text = "Trade"
        Me.SLR3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SLR1
        '
        Me.SLR1.Location = New System.Drawing.Point(19, 60)
        Me.SLR1.Margin = New System.Windows.Forms.Padding(5)
        Me.SLR1.Name = "SLR1"
        Me.SLR1.Size = New System.Drawing.Size(66, 14)
        Me.SLR1.TabIndex = 1
        Me.SLR1.Text = "Standard"
        Me.SLR1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SLR2
        '
        Me.SLR2.Location = New System.Drawing.Point(19, 87)
        Me.SLR2.Margin = New System.Windows.Forms.Padding(5)
        Me.SLR2.Name = "SLR2"
        Me.SLR2.Size = New System.Drawing.Size(66, 14)
        Me.SLR2.TabIndex = 2
        Me.SLR2.Text = "Wholesale"
        Me.SLR2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ChangeTaxBut
        '
        Me.ChangeTaxBut.Location = New System.Drawing.Point(593, 168)
        Me.ChangeTaxBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ChangeTaxBut.Name = "ChangeTaxBut"
        Me.ChangeTaxBut.Size = New System.Drawing.Size(34, 24)
        Me.ChangeTaxBut.TabIndex = 30
        Me.ChangeTaxBut.Text = "..."
        Me.ChangeTaxBut.UseVisualStyleBackColor = True
        '
        'RSAIssueMonths
        '
        Me.RSAIssueMonths.Location = New System.Drawing.Point(411, 14)
        Me.RSAIssueMonths.Margin = New System.Windows.Forms.Padding(5)
        Me.RSAIssueMonths.MaxLength = 100
        Me.RSAIssueMonths.Name = "RSAIssueMonths"
        Me.RSAIssueMonths.Size = New System.Drawing.Size(47, 22)
        Me.RSAIssueMonths.TabIndex = 3
        Me.RSAIssueMonths.Tag = "NumberField"
        Me.RSAIssueMonths.Visible = False
        '
        'RSAMonthsCombo
        '
        Me.RSAMonthsCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.RSAMonthsCombo.FormattingEnabled = True
        Me.RSAMonthsCombo.Items.AddRange(New Object() {"6 months", "9 months", "12 months"})
        Me.RSAMonthsCombo.Location = New System.Drawing.Point(282, 14)
        Me.RSAMonthsCombo.Name = "RSAMonthsCombo"
        Me.RSAMonthsCombo.Size = New System.Drawing.Size(112, 22)
        Me.RSAMonthsCombo.TabIndex = 2
        '
        'IsHidden
        '
        Me.IsHidden.AutoSize = True
        Me.IsHidden.Location = New System.Drawing.Point(517, 16)
        Me.IsHidden.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.IsHidden.Name = "IsHidden"
        Me.IsHidden.Size = New System.Drawing.Size(69, 18)
        Me.IsHidden.TabIndex = 4
        Me.IsHidden.Tag = "CheckField"
        Me.IsHidden.Text = "Inactive"
        Me.IsHidden.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsHidden.UseVisualStyleBackColor = True
        '
        'RSATrigger
        '
        Me.RSATrigger.AutoSize = True
        Me.RSATrigger.Location = New System.Drawing.Point(189, 16)
        Me.RSATrigger.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.RSATrigger.Name = "RSATrigger"
        Me.RSATrigger.Size = New System.Drawing.Size(88, 18)
        Me.RSATrigger.TabIndex = 1
        Me.RSATrigger.Tag = "CheckField"
        Me.RSATrigger.Text = "RSA trigger"
        Me.RSATrigger.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RSATrigger.UseVisualStyleBackColor = True
        '
        'FixedPrice
        '
        Me.FixedPrice.AutoSize = True
        Me.FixedPrice.Location = New System.Drawing.Point(18, 16)
        Me.FixedPrice.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.FixedPrice.Name = "FixedPrice"
        Me.FixedPrice.Size = New System.Drawing.Size(84, 18)
        Me.FixedPrice.TabIndex = 0
        Me.FixedPrice.Tag = "CheckField"
        Me.FixedPrice.Text = "Fixed price"
        Me.FixedPrice.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.FixedPrice.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.LoyaltyTrigger)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.PointCost)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.PointsPerDollar)
        Me.GroupBox1.Location = New System.Drawing.Point(30, 176)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(185, 114)
        Me.GroupBox1.TabIndex = 22
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Loyalty"
        '
        'LoyaltyTrigger
        '
        Me.LoyaltyTrigger.AutoSize = True
        Me.LoyaltyTrigger.Location = New System.Drawing.Point(15, 26)
        Me.LoyaltyTrigger.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.LoyaltyTrigger.Name = "LoyaltyTrigger"
        Me.LoyaltyTrigger.Size = New System.Drawing.Size(104, 18)
        Me.LoyaltyTrigger.TabIndex = 0
        Me.LoyaltyTrigger.Tag = "CheckField"
        Me.LoyaltyTrigger.Text = "Loyalty trigger"
        Me.LoyaltyTrigger.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LoyaltyTrigger.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(14, 79)
        Me.Label11.Margin = New System.Windows.Forms.Padding(5)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(87, 14)
        Me.Label11.TabIndex = 3
        Me.Label11.Text = "Point cost"
        '
        'PointCost
        '
        Me.PointCost.Location = New System.Drawing.Point(111, 76)
        Me.PointCost.Margin = New System.Windows.Forms.Padding(5)
        Me.PointCost.MaxLength = 100
        Me.PointCost.Name = "PointCost"
        Me.PointCost.Size = New System.Drawing.Size(61, 22)
        Me.PointCost.TabIndex = 4
        Me.PointCost.Tag = "NumberField"
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(14, 52)
        Me.Label13.Margin = New System.Windows.Forms.Padding(5)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(97, 14)
        Me.Label13.TabIndex = 1
        Me.Label13.Text = "Points per dollar"
        '
        'PointsPerDollar
        '
        Me.PointsPerDollar.Location = New System.Drawing.Point(111, 49)
        Me.PointsPerDollar.Margin = New System.Windows.Forms.Padding(5)
        Me.PointsPerDollar.MaxLength = 100
        Me.PointsPerDollar.Name = "PointsPerDollar"
        Me.PointsPerDollar.Size = New System.Drawing.Size(61, 22)
        Me.PointsPerDollar.TabIndex = 2
        Me.PointsPerDollar.Tag = "NumberField"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(368, 136)
        Me.Label10.Margin = New System.Windows.Forms.Padding(5)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(37, 14)
        Me.Label10.TabIndex = 19
        Me.Label10.Text = "kms"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(210, 136)
        Me.Label9.Margin = New System.Windows.Forms.Padding(5)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(65, 14)
        Me.Label9.TabIndex = 17
        Me.Label9.Text = "months or"
        '
        'FollowOnKs
        '
        Me.FollowOnKs.Location = New System.Drawing.Point(279, 133)
        Me.FollowOnKs.Margin = New System.Windows.Forms.Padding(5)
        Me.FollowOnKs.MaxLength = 100
        Me.FollowOnKs.Name = "FollowOnKs"
        Me.FollowOnKs.Size = New System.Drawing.Size(82, 22)
        Me.FollowOnKs.TabIndex = 18
        Me.FollowOnKs.Tag = "NumberField"
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(99, 136)
        Me.Label8.Margin = New System.Windows.Forms.Padding(5)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(19, 14)
        Me.Label8.TabIndex = 15
        Me.Label8.Text = "in"
        '
        'FollowOnMonths
        '
        Me.FollowOnMonths.Location = New System.Drawing.Point(120, 133)
        Me.FollowOnMonths.Margin = New System.Windows.Forms.Padding(5)
        Me.FollowOnMonths.MaxLength = 100
        Me.FollowOnMonths.Name = "FollowOnMonths"
        Me.FollowOnMonths.Size = New System.Drawing.Size(82, 22)
        Me.FollowOnMonths.TabIndex = 16
        Me.FollowOnMonths.Tag = "NumberField"
        '
        'TaxIncluded
        '
        Me.TaxIncluded.AutoSize = True
        Me.TaxIncluded.Location = New System.Drawing.Point(511, 199)
        Me.TaxIncluded.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TaxIncluded.Name = "TaxIncluded"
        Me.TaxIncluded.Size = New System.Drawing.Size(73, 18)
        Me.TaxIncluded.TabIndex = 31
        Me.TaxIncluded.Tag = "CheckField"
        Me.TaxIncluded.Text = "Included"
        Me.TaxIncluded.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.TaxIncluded.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(435, 172)
        Me.Label7.Margin = New System.Windows.Forms.Padding(5)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(66, 14)
        Me.Label7.TabIndex = 28
        Me.Label7.Text = "Tax"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TaxCode
        '
        Me.TaxCode.Location = New System.Drawing.Point(511, 169)
        Me.TaxCode.Margin = New System.Windows.Forms.Padding(5)
        Me.TaxCode.MaxLength = 100
        Me.TaxCode.Name = "TaxCode"
        Me.TaxCode.Size = New System.Drawing.Size(82, 22)
        Me.TaxCode.TabIndex = 29
        Me.TaxCode.Tag = "TaxCode_TextField"
        '
        'PriceFrame
        '
        Me.PriceFrame.Controls.Add(Me.Label6)
        Me.PriceFrame.Controls.Add(Me.Price3)
        Me.PriceFrame.Controls.Add(Me.Label5)
        Me.PriceFrame.Controls.Add(Me.Price1)
        Me.PriceFrame.Controls.Add(Me.Label43)
        Me.PriceFrame.Controls.Add(Me.Price2)
        Me.PriceFrame.Location = New System.Drawing.Point(421, 47)
        Me.PriceFrame.Name = "PriceFrame"
        Me.PriceFrame.Size = New System.Drawing.Size(185, 114)
        Me.PriceFrame.TabIndex = 20
        Me.PriceFrame.TabStop = False
        Me.PriceFrame.Text = "Price"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(14, 79)
        Me.Label6.Margin = New System.Windows.Forms.Padding(5)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(66, 14)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Trade"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Price3
        '
        Me.Price3.Location = New System.Drawing.Point(90, 76)
        Me.Price3.Margin = New System.Windows.Forms.Padding(5)
        Me.Price3.MaxLength = 100
        Me.Price3.Name = "Price3"
        Me.Price3.Size = New System.Drawing.Size(82, 22)
        Me.Price3.TabIndex = 5
        Me.Price3.Tag = "MoneyField"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(14, 25)
        Me.Label5.Margin = New System.Windows.Forms.Padding(5)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(66, 14)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Standard"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Price1
        '
        Me.Price1.Location = New System.Drawing.Point(90, 22)
        Me.Price1.Margin = New System.Windows.Forms.Padding(5)
        Me.Price1.MaxLength = 100
        Me.Price1.Name = "Price1"
        Me.Price1.Size = New System.Drawing.Size(82, 22)
        Me.Price1.TabIndex = 1
        Me.Price1.Tag = "MoneyField"
        '
        'Label43
        '
        Me.Label43.Location = New System.Drawing.Point(14, 52)
        Me.Label43.Margin = New System.Windows.Forms.Padding(5)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(66, 14)
        Me.Label43.TabIndex = 2
        Me.Label43.Text = "Wholesale"
        Me.Label43.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Price2
        '
        Me.Price2.Location = New System.Drawing.Point(90, 49)
        Me.Price2.Margin = New System.Windows.Forms.Padding(5)
        Me.Price2.MaxLength = 100
        Me.Price2.Name = "Price2"
        Me.Price2.Size = New System.Drawing.Size(82, 22)
        Me.Price2.TabIndex = 3
        Me.Price2.Tag = "MoneyField"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(18, 109)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(100, 14)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Follow on service"
        '
        'ChangeFOSBut
        '
        Me.ChangeFOSBut.Location = New System.Drawing.Point(361, 104)
        Me.ChangeFOSBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ChangeFOSBut.Name = "ChangeFOSBut"
        Me.ChangeFOSBut.Size = New System.Drawing.Size(34, 24)
        Me.ChangeFOSBut.TabIndex = 14
        Me.ChangeFOSBut.Text = "..."
        Me.ChangeFOSBut.UseVisualStyleBackColor = True
        '
        'FollowOn
        '
        Me.FollowOn.Location = New System.Drawing.Point(120, 105)
        Me.FollowOn.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.FollowOn.MaxLength = 50
        Me.FollowOn.Name = "FollowOn"
        Me.FollowOn.Size = New System.Drawing.Size(241, 22)
        Me.FollowOn.TabIndex = 13
        Me.FollowOn.Tag = ""
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(18, 80)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 14)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Account"
        '
        'ChangeAccountBut
        '
        Me.ChangeAccountBut.Location = New System.Drawing.Point(361, 76)
        Me.ChangeAccountBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ChangeAccountBut.Name = "ChangeAccountBut"
        Me.ChangeAccountBut.Size = New System.Drawing.Size(34, 24)
        Me.ChangeAccountBut.TabIndex = 11
        Me.ChangeAccountBut.Text = "..."
        Me.ChangeAccountBut.UseVisualStyleBackColor = True
        '
        'FullAccount
        '
        Me.FullAccount.Location = New System.Drawing.Point(120, 77)
        Me.FullAccount.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.FullAccount.MaxLength = 50
        Me.FullAccount.Name = "FullAccount"
        Me.FullAccount.Size = New System.Drawing.Size(241, 22)
        Me.FullAccount.TabIndex = 10
        Me.FullAccount.Tag = "Account_TextField"
        '
        'TaxLabel
        '
        Me.TaxLabel.AutoSize = True
        Me.TaxLabel.Location = New System.Drawing.Point(18, 51)
        Me.TaxLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.TaxLabel.Name = "TaxLabel"
        Me.TaxLabel.Size = New System.Drawing.Size(56, 14)
        Me.TaxLabel.TabIndex = 5
        Me.TaxLabel.Text = "Category"
        '
        'ChangeCatBut
        '
        Me.ChangeCatBut.Location = New System.Drawing.Point(361, 48)
        Me.ChangeCatBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ChangeCatBut.Name = "ChangeCatBut"
        Me.ChangeCatBut.Size = New System.Drawing.Size(34, 24)
        Me.ChangeCatBut.TabIndex = 7
        Me.ChangeCatBut.Text = "..."
        Me.ChangeCatBut.UseVisualStyleBackColor = True
        '
        'FullCategory
        '
        Me.FullCategory.Location = New System.Drawing.Point(120, 49)
        Me.FullCategory.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.FullCategory.MaxLength = 50
        Me.FullCategory.Name = "FullCategory"
        Me.FullCategory.Size = New System.Drawing.Size(241, 22)
        Me.FullCategory.TabIndex = 6
        Me.FullCategory.Tag = "Category_TextField"
        '
        'PartsServiceTextTab
        '
        Me.PartsServiceTextTab.Controls.Add(Me.GroupBox7)
        Me.PartsServiceTextTab.Controls.Add(Me.GroupBox6)
        Me.PartsServiceTextTab.Controls.Add(Me.GroupBox5)
        Me.PartsServiceTextTab.Location = New System.Drawing.Point(4, 23)
        Me.PartsServiceTextTab.Name = "PartsServiceTextTab"
        Me.PartsServiceTextTab.Padding = New System.Windows.Forms.Padding(3)
        Me.PartsServiceTextTab.Size = New System.Drawing.Size(760, 381)
        Me.PartsServiceTextTab.TabIndex = 1
        Me.PartsServiceTextTab.Text = "Parts / service text"
        Me.PartsServiceTextTab.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.DelWDBut)
        Me.GroupBox7.Controls.Add(Me.AddWDBut)
        Me.GroupBox7.Controls.Add(Me.WorkDoneList)
        Me.GroupBox7.Location = New System.Drawing.Point(388, 193)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(366, 182)
        Me.GroupBox7.TabIndex = 115
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Work done"
        '
        'DelWDBut
        '
        Me.DelWDBut.Image = CType(resources.GetObject("DelWDBut.Image"), System.Drawing.Image)
        Me.DelWDBut.Location = New System.Drawing.Point(260, 143)
        Me.DelWDBut.Name = "DelWDBut"
        Me.DelWDBut.Size = New System.Drawing.Size(100, 30)
        Me.DelWDBut.TabIndex = 17
        Me.DelWDBut.Text = "Remove"
        Me.DelWDBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.DelWDBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.DelWDBut.UseVisualStyleBackColor = True
        '
        'AddWDBut
        '
        Me.AddWDBut.Image = CType(resources.GetObject("AddWDBut.Image"), System.Drawing.Image)
        Me.AddWDBut.Location = New System.Drawing.Point(8, 143)
        Me.AddWDBut.Name = "AddWDBut"
        Me.AddWDBut.Size = New System.Drawing.Size(100, 30)
        Me.AddWDBut.TabIndex = 16
        Me.AddWDBut.Text = "Add"
        Me.AddWDBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.AddWDBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.AddWDBut.UseVisualStyleBackColor = True
        '
        'WorkDoneList
        '
        Me.WorkDoneList.FormattingEnabled = True
        Me.WorkDoneList.ItemHeight = 14
        Me.WorkDoneList.Location = New System.Drawing.Point(8, 21)
        Me.WorkDoneList.Name = "WorkDoneList"
        Me.WorkDoneList.Size = New System.Drawing.Size(352, 116)
        Me.WorkDoneList.TabIndex = 1
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.DelAttBut)
        Me.GroupBox6.Controls.Add(Me.AddAttBut)
        Me.GroupBox6.Controls.Add(Me.AttachmentsList)
        Me.GroupBox6.Location = New System.Drawing.Point(6, 193)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(365, 182)
        Me.GroupBox6.TabIndex = 114
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Checklists"
        '
        'DelAttBut
        '
        Me.DelAttBut.Image = CType(resources.GetObject("DelAttBut.Image"), System.Drawing.Image)
        Me.DelAttBut.Location = New System.Drawing.Point(259, 143)
        Me.DelAttBut.Name = "DelAttBut"
        Me.DelAttBut.Size = New System.Drawing.Size(100, 30)
        Me.DelAttBut.TabIndex = 15
        Me.DelAttBut.Text = "Remove"
        Me.DelAttBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.DelAttBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.DelAttBut.UseVisualStyleBackColor = True
        '
        'AddAttBut
        '
        Me.AddAttBut.Image = CType(resources.GetObject("AddAttBut.Image"), System.Drawing.Image)
        Me.AddAttBut.Location = New System.Drawing.Point(6, 143)
        Me.AddAttBut.Name = "AddAttBut"
        Me.AddAttBut.Size = New System.Drawing.Size(100, 30)
        Me.AddAttBut.TabIndex = 13
        Me.AddAttBut.Text = "Add"
        Me.AddAttBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.AddAttBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.AddAttBut.UseVisualStyleBackColor = True
        '
        'AttachmentsList
        '
        Me.AttachmentsList.FormattingEnabled = True
        Me.AttachmentsList.ItemHeight = 14
        Me.AttachmentsList.Location = New System.Drawing.Point(7, 21)
        Me.AttachmentsList.Name = "AttachmentsList"
        Me.AttachmentsList.Size = New System.Drawing.Size(352, 116)
        Me.AttachmentsList.TabIndex = 0
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.DeletePartsBut)
        Me.GroupBox5.Controls.Add(Me.EditPartsBut)
        Me.GroupBox5.Controls.Add(Me.AddPartsBut)
        Me.GroupBox5.Controls.Add(Me.PartsGrid)
        Me.GroupBox5.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(748, 183)
        Me.GroupBox5.TabIndex = 113
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Parts included"
        '
        'DeletePartsBut
        '
        Me.DeletePartsBut.Image = CType(resources.GetObject("DeletePartsBut.Image"), System.Drawing.Image)
        Me.DeletePartsBut.Location = New System.Drawing.Point(642, 144)
        Me.DeletePartsBut.Name = "DeletePartsBut"
        Me.DeletePartsBut.Size = New System.Drawing.Size(100, 30)
        Me.DeletePartsBut.TabIndex = 14
        Me.DeletePartsBut.Text = "Remove"
        Me.DeletePartsBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.DeletePartsBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.DeletePartsBut.UseVisualStyleBackColor = True
        '
        'EditPartsBut
        '
        Me.EditPartsBut.Image = CType(resources.GetObject("EditPartsBut.Image"), System.Drawing.Image)
        Me.EditPartsBut.Location = New System.Drawing.Point(642, 81)
        Me.EditPartsBut.Name = "EditPartsBut"
        Me.EditPartsBut.Size = New System.Drawing.Size(100, 30)
        Me.EditPartsBut.TabIndex = 13
        Me.EditPartsBut.Text = "Edit"
        Me.EditPartsBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.EditPartsBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.EditPartsBut.UseVisualStyleBackColor = True
        '
        'AddPartsBut
        '
        Me.AddPartsBut.Image = CType(resources.GetObject("AddPartsBut.Image"), System.Drawing.Image)
        Me.AddPartsBut.Location = New System.Drawing.Point(642, 20)
        Me.AddPartsBut.Name = "AddPartsBut"
        Me.AddPartsBut.Size = New System.Drawing.Size(100, 30)
        Me.AddPartsBut.TabIndex = 12
        Me.AddPartsBut.Text = "Add"
        Me.AddPartsBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.AddPartsBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.AddPartsBut.UseVisualStyleBackColor = True
        '
        'PartsGrid
        '
        Me.PartsGrid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.PartsGrid.DefaultAutoGroupRow.Height = 19
        Me.PartsGrid.DefaultCol.AllowMoving = False
        Me.PartsGrid.DefaultRow.Height = 19
        Me.PartsGrid.DefaultRow.NormalCellHeight = 19
        Me.PartsGrid.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.PartsGrid.Header.Height = 18
        Me.PartsGrid.Location = New System.Drawing.Point(7, 21)
        Me.PartsGrid.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PartsGrid.Name = "PartsGrid"
        Me.PartsGrid.ReadOnly = True
        Me.PartsGrid.RowMode = True
        Me.PartsGrid.Size = New System.Drawing.Size(629, 152)
        Me.PartsGrid.TabIndex = 11
        '
        'CommentsTab
        '
        Me.CommentsTab.Controls.Add(Me.Comments)
        Me.CommentsTab.Controls.Add(Me.HaveComments)
        Me.CommentsTab.Location = New System.Drawing.Point(4, 23)
        Me.CommentsTab.Name = "CommentsTab"
        Me.CommentsTab.Padding = New System.Windows.Forms.Padding(3)
        Me.CommentsTab.Size = New System.Drawing.Size(760, 381)
        Me.CommentsTab.TabIndex = 2
        Me.CommentsTab.Text = "Comments"
        Me.CommentsTab.UseVisualStyleBackColor = True
        '
        'Comments
        '
        Me.Comments.Location = New System.Drawing.Point(31, 29)
        Me.Comments.MaxLength = 250
        Me.Comments.Multiline = True
        Me.Comments.Name = "Comments"
        Me.Comments.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Comments.Size = New System.Drawing.Size(701, 259)
        Me.Comments.TabIndex = 94
        Me.Comments.Tag = "TextField"
        '
        'HaveComments
        '
        Me.HaveComments.Location = New System.Drawing.Point(329, 326)
        Me.HaveComments.Margin = New System.Windows.Forms.Padding(5)
        Me.HaveComments.MaxLength = 100
        Me.HaveComments.Name = "HaveComments"
        Me.HaveComments.Size = New System.Drawing.Size(82, 22)
        Me.HaveComments.TabIndex = 93
        Me.HaveComments.Tag = "TextField"
        Me.HaveComments.Visible = False
        '
        'Code
        '
        Me.Code.Location = New System.Drawing.Point(470, 23)
        Me.Code.Margin = New System.Windows.Forms.Padding(5)
        Me.Code.MaxLength = 100
        Me.Code.Name = "Code"
        Me.Code.Size = New System.Drawing.Size(82, 22)
        Me.Code.TabIndex = 1
        Me.Code.Tag = "TextField"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(427, 26)
        Me.Label2.Margin = New System.Windows.Forms.Padding(5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(35, 14)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = "Code"
        '
        'IsSystem
        '
        Me.IsSystem.AutoSize = True
        Me.IsSystem.Location = New System.Drawing.Point(584, 25)
        Me.IsSystem.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.IsSystem.Name = "IsSystem"
        Me.IsSystem.Size = New System.Drawing.Size(66, 18)
        Me.IsSystem.TabIndex = 2
        Me.IsSystem.Tag = "CheckField"
        Me.IsSystem.Text = "System"
        Me.IsSystem.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsSystem.UseVisualStyleBackColor = True
        Me.IsSystem.Visible = False
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBut.Image = CType(resources.GetObject("OKBut.Image"), System.Drawing.Image)
        Me.OKBut.Location = New System.Drawing.Point(698, 482)
        Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 67)
        Me.OKBut.TabIndex = 4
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
        Me.CancelBut.Location = New System.Drawing.Point(13, 482)
        Me.CancelBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.Size = New System.Drawing.Size(78, 67)
        Me.CancelBut.TabIndex = 3
        Me.CancelBut.TabStop = False
        Me.CancelBut.Text = "Cancel"
        Me.CancelBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CancelBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CancelBut.UseMnemonic = False
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'ServiceID
        '
        Me.ServiceID.Location = New System.Drawing.Point(95, -7)
        Me.ServiceID.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ServiceID.MaxLength = 100
        Me.ServiceID.Name = "ServiceID"
        Me.ServiceID.Size = New System.Drawing.Size(62, 22)
        Me.ServiceID.TabIndex = 30
        Me.ServiceID.Tag = "AutoField"
        Me.ServiceID.Visible = False
        '
        'CategoryID
        '
        Me.CategoryID.Location = New System.Drawing.Point(169, -7)
        Me.CategoryID.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CategoryID.MaxLength = 100
        Me.CategoryID.Name = "CategoryID"
        Me.CategoryID.Size = New System.Drawing.Size(62, 22)
        Me.CategoryID.TabIndex = 31
        Me.CategoryID.Tag = "NumberField"
        Me.CategoryID.Visible = False
        '
        'AccountID
        '
        Me.AccountID.Location = New System.Drawing.Point(239, -7)
        Me.AccountID.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.AccountID.MaxLength = 100
        Me.AccountID.Name = "AccountID"
        Me.AccountID.Size = New System.Drawing.Size(62, 22)
        Me.AccountID.TabIndex = 32
        Me.AccountID.Tag = "NumberField"
        Me.AccountID.Visible = False
        '
        'FollowOnServiceID
        '
        Me.FollowOnServiceID.Location = New System.Drawing.Point(309, -7)
        Me.FollowOnServiceID.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.FollowOnServiceID.MaxLength = 100
        Me.FollowOnServiceID.Name = "FollowOnServiceID"
        Me.FollowOnServiceID.Size = New System.Drawing.Size(62, 22)
        Me.FollowOnServiceID.TabIndex = 33
        Me.FollowOnServiceID.Tag = "NumberField"
        Me.FollowOnServiceID.Visible = False
        '
        'TaxCodeID
        '
        Me.TaxCodeID.Location = New System.Drawing.Point(377, -7)
        Me.TaxCodeID.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TaxCodeID.MaxLength = 100
        Me.TaxCodeID.Name = "TaxCodeID"
        Me.TaxCodeID.Size = New System.Drawing.Size(62, 22)
        Me.TaxCodeID.TabIndex = 34
        Me.TaxCodeID.Tag = "NumberField"
        Me.TaxCodeID.Visible = False
        '
        'LRSID
        '
        Me.LRSID.Location = New System.Drawing.Point(447, -7)
        Me.LRSID.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.LRSID.MaxLength = 100
        Me.LRSID.Name = "LRSID"
        Me.LRSID.Size = New System.Drawing.Size(62, 22)
        Me.LRSID.TabIndex = 35
        Me.LRSID.Tag = "NumberField"
        Me.LRSID.Visible = False
        '
        'ServiceDetailsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CancelBut
        Me.ClientSize = New System.Drawing.Size(789, 561)
        Me.Controls.Add(Me.LRSID)
        Me.Controls.Add(Me.TaxCodeID)
        Me.Controls.Add(Me.FollowOnServiceID)
        Me.Controls.Add(Me.AccountID)
        Me.Controls.Add(Me.CategoryID)
        Me.Controls.Add(Me.ServiceID)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.CancelBut)
        Me.Controls.Add(Me.IsSystem)
        Me.Controls.Add(Me.Code)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Service)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ServiceTab)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ServiceDetailsForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Service details"
        Me.ServiceTab.ResumeLayout(False)
        Me.DetailsTab.ResumeLayout(False)
        Me.DetailsTab.PerformLayout()
        Me.JobOptFrame.ResumeLayout(False)
        Me.JobOptFrame.PerformLayout()
        Me.RateFrame.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.PriceFrame.ResumeLayout(False)
        Me.PriceFrame.PerformLayout()
        Me.PartsServiceTextTab.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        CType(Me.PartsGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CommentsTab.ResumeLayout(False)
        Me.CommentsTab.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Service As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents ServiceTab As TabControl
    Friend WithEvents DetailsTab As TabPage
    Friend WithEvents PartsServiceTextTab As TabPage
    Friend WithEvents CommentsTab As TabPage
    Friend WithEvents HaveComments As TextBox
    Friend WithEvents Code As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents IsSystem As CheckBox
    Friend WithEvents TaxLabel As Label
    Friend WithEvents ChangeCatBut As Button
    Friend WithEvents FullCategory As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents ChangeFOSBut As Button
    Friend WithEvents FollowOn As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents ChangeAccountBut As Button
    Friend WithEvents FullAccount As TextBox
    Friend WithEvents PriceFrame As GroupBox
    Friend WithEvents Label43 As Label
    Friend WithEvents Price2 As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Price3 As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents Price1 As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents TaxCode As TextBox
    Friend WithEvents TaxIncluded As CheckBox
    Friend WithEvents Label8 As Label
    Friend WithEvents FollowOnMonths As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents FollowOnKs As TextBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Label11 As Label
    Friend WithEvents PointCost As TextBox
    Friend WithEvents Label13 As Label
    Friend WithEvents PointsPerDollar As TextBox
    Friend WithEvents LoyaltyTrigger As CheckBox
    Friend WithEvents RSATrigger As CheckBox
    Friend WithEvents FixedPrice As CheckBox
    Friend WithEvents OKBut As Button
    Friend WithEvents CancelBut As Button
    Friend WithEvents ChangeTaxBut As Button
    Friend WithEvents RSAIssueMonths As TextBox
    Friend WithEvents RSAMonthsCombo As ComboBox
    Friend WithEvents IsHidden As CheckBox
    Friend WithEvents Label16 As Label
    Friend WithEvents EstHours As TextBox
    Friend WithEvents RateFrame As GroupBox
    Friend WithEvents LRCombo As ComboBox
    Friend WithEvents SLR3 As Label
    Friend WithEvents SLR1 As Label
    Friend WithEvents SLR2 As Label
    Friend WithEvents JobOptFrame As GroupBox
    Friend WithEvents UseLoyalty As CheckBox
    Friend WithEvents HideHoursDefault As CheckBox
    Friend WithEvents HideHours As CheckBox
    Friend WithEvents Comments As TextBox
    Friend WithEvents GroupBox7 As GroupBox
    Friend WithEvents GroupBox6 As GroupBox
    Friend WithEvents GroupBox5 As GroupBox
    Friend WithEvents DeletePartsBut As Button
    Friend WithEvents EditPartsBut As Button
    Friend WithEvents AddPartsBut As Button
    Friend WithEvents PartsGrid As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents DelWDBut As Button
    Friend WithEvents AddWDBut As Button
    Friend WithEvents WorkDoneList As ListBox
    Friend WithEvents DelAttBut As Button
    Friend WithEvents AddAttBut As Button
    Friend WithEvents AttachmentsList As ListBox
    Friend WithEvents ServiceID As TextBox
    Friend WithEvents CategoryID As TextBox
    Friend WithEvents AccountID As TextBox
    Friend WithEvents FollowOnServiceID As TextBox
    Friend WithEvents TaxCodeID As TextBox
    Friend WithEvents LRSID As TextBox
    Friend WithEvents JIC As TextBox
    Friend WithEvents UL As TextBox
    Friend WithEvents HH As TextBox
    Friend WithEvents FromJobCardText As TextBox
    Friend WithEvents FromJobCardID As TextBox
End Class
