Partial Class POForm
    Inherits MyBaseFormClass

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(POForm))
        JobCardBut = New Button()
        OKBut = New Button()
        CancelBut = New Button()
        PrintBut = New Button()
        PaymentBut = New Button()
        EmailBut = New Button()
        NavBut = New Button()
        PrevBut = New Button()
        NextBut = New Button()
        GFrame = New GroupBox()
        WhatIsItLabel = New Label()
        SortBut = New Button()
        UpdateParts = New CheckBox()
        RemovePartBut = New Button()
        EditPartBut = New Button()
        ScanBut = New Button()
        AddOtherBut = New Button()
        AddBuyInBut = New Button()
        AddPartBut = New Button()
        POTaxAmt = New TextBox()
        POTotalEx = New TextBox()
        POTotalInc = New TextBox()
        POGrid = New TenTec.Windows.iGridLib.iGrid()
        DFrame = New GroupBox()
        LinkServiceID = New TextBox()
        AuthLabel = New Label()
        ChangeAuthBut = New Button()
        Authorise = New TextBox()
        CentreLabel = New Label()
        ChangeCentreBut = New Button()
        LinkJobID = New TextBox()
        Centre = New TextBox()
        RIT = New CheckBox()
        IsHidden = New CheckBox()
        Sent = New CheckBox()
        Email = New Label()
        POID = New TextBox()
        SupplierID = New TextBox()
        Repeat = New TextBox()
        ChangeRepeatDateBut = New Button()
        RepeatDateLabel = New Label()
        RepeatDate = New TextBox()
        RepeatCombo = New ComboBox()
        AuthoriseID = New TextBox()
        RepeatCheck = New CheckBox()
        Terms = New Label()
        Label1 = New Label()
        POType = New TextBox()
        ChangeDueBut = New Button()
        CentreID = New TextBox()
        DueLabel = New Label()
        LinkPOID = New TextBox()
        DueDate = New TextBox()
        POTerms = New ComboBox()
        POTermsLabel = New Label()
        Comments = New TextBox()
        RefLabel = New Label()
        PORef = New TextBox()
        ChangeDateBut = New Button()
        DateLabel = New Label()
        PODate = New TextBox()
        SupplierLabel = New Label()
        SelectTaxBut = New Button()
        FullSupplier = New TextBox()
        TypeOption2 = New RadioButton()
        TypeOption1 = New RadioButton()
        TypeOption0 = New RadioButton()
        SentDate = New Label()
        NavSentDate = New Label()
        TickPic = New PictureBox()
        NavTickPic = New PictureBox()
        GFrame.SuspendLayout()
        CType(POGrid, ComponentModel.ISupportInitialize).BeginInit()
        DFrame.SuspendLayout()
        CType(TickPic, ComponentModel.ISupportInitialize).BeginInit()
        CType(NavTickPic, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' JobCardBut
        ' 
        JobCardBut.Anchor = AnchorStyles.Bottom
        JobCardBut.Image = CType(resources.GetObject("JobCardBut.Image"), Image)
        JobCardBut.Location = New Point(393, 753)
        JobCardBut.Margin = New Padding(4, 3, 4, 3)
        JobCardBut.Name = "JobCardBut"
        JobCardBut.Size = New Size(78, 67)
        JobCardBut.TabIndex = 9
        JobCardBut.Text = "Job card"
        JobCardBut.TextAlign = ContentAlignment.BottomCenter
        JobCardBut.TextImageRelation = TextImageRelation.ImageAboveText
        JobCardBut.UseVisualStyleBackColor = True
        ' 
        ' OKBut
        ' 
        OKBut.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        OKBut.Image = CType(resources.GetObject("OKBut.Image"), Image)
        OKBut.Location = New Point(1300, 753)
        OKBut.Margin = New Padding(4, 3, 4, 3)
        OKBut.Name = "OKBut"
        OKBut.Size = New Size(78, 67)
        OKBut.TabIndex = 8
        OKBut.TabStop = False
        OKBut.Text = "OK"
        OKBut.TextAlign = ContentAlignment.BottomCenter
        OKBut.TextImageRelation = TextImageRelation.ImageAboveText
        OKBut.UseMnemonic = False
        OKBut.UseVisualStyleBackColor = True
        ' 
        ' CancelBut
        ' 
        CancelBut.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        CancelBut.Image = CType(resources.GetObject("CancelBut.Image"), Image)
        CancelBut.Location = New Point(13, 753)
        CancelBut.Margin = New Padding(4, 3, 4, 3)
        CancelBut.Name = "CancelBut"
        CancelBut.Size = New Size(78, 67)
        CancelBut.TabIndex = 7
        CancelBut.TabStop = False
        CancelBut.Text = "Cancel"
        CancelBut.TextAlign = ContentAlignment.BottomCenter
        CancelBut.TextImageRelation = TextImageRelation.ImageAboveText
        CancelBut.UseMnemonic = False
        CancelBut.UseVisualStyleBackColor = True
        ' 
        ' PrintBut
        ' 
        PrintBut.Anchor = AnchorStyles.Bottom
        PrintBut.Image = CType(resources.GetObject("PrintBut.Image"), Image)
        PrintBut.Location = New Point(492, 753)
        PrintBut.Margin = New Padding(4, 3, 4, 3)
        PrintBut.Name = "PrintBut"
        PrintBut.Size = New Size(78, 67)
        PrintBut.TabIndex = 10
        PrintBut.Text = "Print"
        PrintBut.TextAlign = ContentAlignment.BottomCenter
        PrintBut.TextImageRelation = TextImageRelation.ImageAboveText
        PrintBut.UseVisualStyleBackColor = True
        ' 
        ' PaymentBut
        ' 
        PaymentBut.Anchor = AnchorStyles.Bottom
        PaymentBut.Image = CType(resources.GetObject("PaymentBut.Image"), Image)
        PaymentBut.Location = New Point(591, 753)
        PaymentBut.Margin = New Padding(4, 3, 4, 3)
        PaymentBut.Name = "PaymentBut"
        PaymentBut.Size = New Size(78, 67)
        PaymentBut.TabIndex = 11
        PaymentBut.Text = "Payment"
        PaymentBut.TextAlign = ContentAlignment.BottomCenter
        PaymentBut.TextImageRelation = TextImageRelation.ImageAboveText
        PaymentBut.UseVisualStyleBackColor = True
        ' 
        ' EmailBut
        ' 
        EmailBut.Anchor = AnchorStyles.Bottom
        EmailBut.Image = CType(resources.GetObject("EmailBut.Image"), Image)
        EmailBut.Location = New Point(692, 753)
        EmailBut.Margin = New Padding(4, 3, 4, 3)
        EmailBut.Name = "EmailBut"
        EmailBut.Size = New Size(78, 67)
        EmailBut.TabIndex = 12
        EmailBut.Text = "Email"
        EmailBut.TextAlign = ContentAlignment.BottomCenter
        EmailBut.TextImageRelation = TextImageRelation.ImageAboveText
        EmailBut.UseVisualStyleBackColor = True
        ' 
        ' NavBut
        ' 
        NavBut.Anchor = AnchorStyles.Bottom
        NavBut.Location = New Point(871, 753)
        NavBut.Margin = New Padding(4, 3, 4, 3)
        NavBut.Name = "NavBut"
        NavBut.Size = New Size(78, 67)
        NavBut.TabIndex = 13
        NavBut.Text = "Navigator"
        NavBut.TextAlign = ContentAlignment.BottomCenter
        NavBut.TextImageRelation = TextImageRelation.ImageAboveText
        NavBut.UseVisualStyleBackColor = True
        ' 
        ' PrevBut
        ' 
        PrevBut.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        PrevBut.Image = CType(resources.GetObject("PrevBut.Image"), Image)
        PrevBut.Location = New Point(1244, 762)
        PrevBut.Margin = New Padding(4, 3, 4, 3)
        PrevBut.Name = "PrevBut"
        PrevBut.Size = New Size(48, 48)
        PrevBut.TabIndex = 14
        PrevBut.TextAlign = ContentAlignment.BottomCenter
        PrevBut.TextImageRelation = TextImageRelation.ImageAboveText
        PrevBut.UseVisualStyleBackColor = True
        ' 
        ' NextBut
        ' 
        NextBut.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        NextBut.Image = CType(resources.GetObject("NextBut.Image"), Image)
        NextBut.Location = New Point(1386, 762)
        NextBut.Margin = New Padding(4, 3, 4, 3)
        NextBut.Name = "NextBut"
        NextBut.Size = New Size(48, 48)
        NextBut.TabIndex = 15
        NextBut.TextAlign = ContentAlignment.BottomCenter
        NextBut.TextImageRelation = TextImageRelation.ImageAboveText
        NextBut.UseVisualStyleBackColor = True
        ' 
        ' GFrame
        ' 
        GFrame.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        GFrame.Controls.Add(WhatIsItLabel)
        GFrame.Controls.Add(SortBut)
        GFrame.Controls.Add(UpdateParts)
        GFrame.Controls.Add(RemovePartBut)
        GFrame.Controls.Add(EditPartBut)
        GFrame.Controls.Add(ScanBut)
        GFrame.Controls.Add(AddOtherBut)
        GFrame.Controls.Add(AddBuyInBut)
        GFrame.Controls.Add(AddPartBut)
        GFrame.Controls.Add(POTaxAmt)
        GFrame.Controls.Add(POTotalEx)
        GFrame.Controls.Add(POTotalInc)
        GFrame.Controls.Add(POGrid)
        GFrame.Location = New Point(13, 175)
        GFrame.Name = "GFrame"
        GFrame.Size = New Size(1421, 565)
        GFrame.TabIndex = 16
        GFrame.TabStop = False
        GFrame.Text = "Items"
        ' 
        ' WhatIsItLabel
        ' 
        WhatIsItLabel.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        WhatIsItLabel.AutoSize = True
        WhatIsItLabel.Font = New Font("Tahoma", 11.25F)
        WhatIsItLabel.Location = New Point(14, 524)
        WhatIsItLabel.Name = "WhatIsItLabel"
        WhatIsItLabel.Size = New Size(35, 18)
        WhatIsItLabel.TabIndex = 124
        WhatIsItLabel.Text = "Blah"
        ' 
        ' SortBut
        ' 
        SortBut.Anchor = AnchorStyles.Bottom
        SortBut.Image = CType(resources.GetObject("SortBut.Image"), Image)
        SortBut.Location = New Point(257, 519)
        SortBut.Name = "SortBut"
        SortBut.Size = New Size(100, 30)
        SortBut.TabIndex = 123
        SortBut.Text = "Sort"
        SortBut.TextAlign = ContentAlignment.MiddleRight
        SortBut.TextImageRelation = TextImageRelation.ImageBeforeText
        SortBut.UseVisualStyleBackColor = True
        ' 
        ' UpdateParts
        ' 
        UpdateParts.Anchor = AnchorStyles.Bottom
        UpdateParts.AutoSize = True
        UpdateParts.Location = New Point(1067, 526)
        UpdateParts.Name = "UpdateParts"
        UpdateParts.Size = New Size(97, 18)
        UpdateParts.TabIndex = 122
        UpdateParts.Tag = ""
        UpdateParts.Text = "Update parts"
        UpdateParts.UseVisualStyleBackColor = True
        ' 
        ' RemovePartBut
        ' 
        RemovePartBut.Anchor = AnchorStyles.Bottom
        RemovePartBut.Image = CType(resources.GetObject("RemovePartBut.Image"), Image)
        RemovePartBut.Location = New Point(937, 519)
        RemovePartBut.Name = "RemovePartBut"
        RemovePartBut.Size = New Size(100, 30)
        RemovePartBut.TabIndex = 121
        RemovePartBut.Text = "Remove"
        RemovePartBut.TextAlign = ContentAlignment.MiddleRight
        RemovePartBut.TextImageRelation = TextImageRelation.ImageBeforeText
        RemovePartBut.UseVisualStyleBackColor = True
        ' 
        ' EditPartBut
        ' 
        EditPartBut.Anchor = AnchorStyles.Bottom
        EditPartBut.Image = CType(resources.GetObject("EditPartBut.Image"), Image)
        EditPartBut.Location = New Point(811, 519)
        EditPartBut.Name = "EditPartBut"
        EditPartBut.Size = New Size(100, 30)
        EditPartBut.TabIndex = 120
        EditPartBut.Text = "View/edit"
        EditPartBut.TextAlign = ContentAlignment.MiddleRight
        EditPartBut.TextImageRelation = TextImageRelation.ImageBeforeText
        EditPartBut.UseVisualStyleBackColor = True
        ' 
        ' ScanBut
        ' 
        ScanBut.Anchor = AnchorStyles.Bottom
        ScanBut.Image = CType(resources.GetObject("ScanBut.Image"), Image)
        ScanBut.Location = New Point(685, 519)
        ScanBut.Name = "ScanBut"
        ScanBut.Size = New Size(100, 30)
        ScanBut.TabIndex = 119
        ScanBut.Text = "Scan"
        ScanBut.TextAlign = ContentAlignment.MiddleRight
        ScanBut.TextImageRelation = TextImageRelation.ImageBeforeText
        ScanBut.UseVisualStyleBackColor = True
        ' 
        ' AddOtherBut
        ' 
        AddOtherBut.Anchor = AnchorStyles.Bottom
        AddOtherBut.Image = CType(resources.GetObject("AddOtherBut.Image"), Image)
        AddOtherBut.Location = New Point(578, 519)
        AddOtherBut.Name = "AddOtherBut"
        AddOtherBut.Size = New Size(100, 30)
        AddOtherBut.TabIndex = 118
        AddOtherBut.Text = "Other"
        AddOtherBut.TextAlign = ContentAlignment.MiddleRight
        AddOtherBut.TextImageRelation = TextImageRelation.ImageBeforeText
        AddOtherBut.UseVisualStyleBackColor = True
        ' 
        ' AddBuyInBut
        ' 
        AddBuyInBut.Anchor = AnchorStyles.Bottom
        AddBuyInBut.Image = CType(resources.GetObject("AddBuyInBut.Image"), Image)
        AddBuyInBut.Location = New Point(471, 519)
        AddBuyInBut.Name = "AddBuyInBut"
        AddBuyInBut.Size = New Size(100, 30)
        AddBuyInBut.TabIndex = 117
        AddBuyInBut.Text = "Buy-In"
        AddBuyInBut.TextAlign = ContentAlignment.MiddleRight
        AddBuyInBut.TextImageRelation = TextImageRelation.ImageBeforeText
        AddBuyInBut.UseVisualStyleBackColor = True
        ' 
        ' AddPartBut
        ' 
        AddPartBut.Anchor = AnchorStyles.Bottom
        AddPartBut.Image = CType(resources.GetObject("AddPartBut.Image"), Image)
        AddPartBut.Location = New Point(364, 519)
        AddPartBut.Name = "AddPartBut"
        AddPartBut.Size = New Size(100, 30)
        AddPartBut.TabIndex = 116
        AddPartBut.Text = "Inventory"
        AddPartBut.TextAlign = ContentAlignment.MiddleRight
        AddPartBut.TextImageRelation = TextImageRelation.ImageBeforeText
        AddPartBut.UseVisualStyleBackColor = True
        ' 
        ' POTaxAmt
        ' 
        POTaxAmt.Location = New Point(695, 95)
        POTaxAmt.Margin = New Padding(4, 3, 4, 3)
        POTaxAmt.MaxLength = 100
        POTaxAmt.Name = "POTaxAmt"
        POTaxAmt.Size = New Size(98, 22)
        POTaxAmt.TabIndex = 115
        POTaxAmt.Tag = "MoneyField"
        POTaxAmt.Visible = False
        ' 
        ' POTotalEx
        ' 
        POTotalEx.Location = New Point(695, 67)
        POTotalEx.Margin = New Padding(4, 3, 4, 3)
        POTotalEx.MaxLength = 100
        POTotalEx.Name = "POTotalEx"
        POTotalEx.Size = New Size(98, 22)
        POTotalEx.TabIndex = 114
        POTotalEx.Tag = "MoneyField"
        POTotalEx.Visible = False
        ' 
        ' POTotalInc
        ' 
        POTotalInc.Location = New Point(695, 123)
        POTotalInc.Margin = New Padding(4, 3, 4, 3)
        POTotalInc.MaxLength = 100
        POTotalInc.Name = "POTotalInc"
        POTotalInc.Size = New Size(98, 22)
        POTotalInc.TabIndex = 113
        POTotalInc.Tag = "MoneyField"
        POTotalInc.Visible = False
        ' 
        ' POGrid
        ' 
        POGrid.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        POGrid.DefaultAutoGroupRow.Height = 19
        POGrid.DefaultCol.AllowMoving = False
        POGrid.DefaultRow.Height = 19
        POGrid.DefaultRow.NormalCellHeight = 19
        POGrid.Font = New Font("Tahoma", 9F)
        POGrid.Footer.Visible = True
        POGrid.Header.Height = 18
        POGrid.Location = New Point(14, 21)
        POGrid.Margin = New Padding(4, 3, 4, 3)
        POGrid.Name = "POGrid"
        POGrid.RowMode = True
        POGrid.ShowControlsInAllCells = False
        POGrid.SingleClickEdit = True
        POGrid.Size = New Size(1395, 484)
        POGrid.StretchComboButton = True
        POGrid.TabIndex = 8
        ' 
        ' DFrame
        ' 
        DFrame.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        DFrame.Controls.Add(LinkServiceID)
        DFrame.Controls.Add(AuthLabel)
        DFrame.Controls.Add(ChangeAuthBut)
        DFrame.Controls.Add(Authorise)
        DFrame.Controls.Add(CentreLabel)
        DFrame.Controls.Add(ChangeCentreBut)
        DFrame.Controls.Add(LinkJobID)
        DFrame.Controls.Add(Centre)
        DFrame.Controls.Add(RIT)
        DFrame.Controls.Add(IsHidden)
        DFrame.Controls.Add(Sent)
        DFrame.Controls.Add(Email)
        DFrame.Controls.Add(POID)
        DFrame.Controls.Add(SupplierID)
        DFrame.Controls.Add(Repeat)
        DFrame.Controls.Add(ChangeRepeatDateBut)
        DFrame.Controls.Add(RepeatDateLabel)
        DFrame.Controls.Add(RepeatDate)
        DFrame.Controls.Add(RepeatCombo)
        DFrame.Controls.Add(AuthoriseID)
        DFrame.Controls.Add(RepeatCheck)
        DFrame.Controls.Add(Terms)
        DFrame.Controls.Add(Label1)
        DFrame.Controls.Add(POType)
        DFrame.Controls.Add(ChangeDueBut)
        DFrame.Controls.Add(CentreID)
        DFrame.Controls.Add(DueLabel)
        DFrame.Controls.Add(LinkPOID)
        DFrame.Controls.Add(DueDate)
        DFrame.Controls.Add(POTerms)
        DFrame.Controls.Add(POTermsLabel)
        DFrame.Controls.Add(Comments)
        DFrame.Controls.Add(RefLabel)
        DFrame.Controls.Add(PORef)
        DFrame.Controls.Add(ChangeDateBut)
        DFrame.Controls.Add(DateLabel)
        DFrame.Controls.Add(PODate)
        DFrame.Controls.Add(SupplierLabel)
        DFrame.Controls.Add(SelectTaxBut)
        DFrame.Controls.Add(FullSupplier)
        DFrame.Controls.Add(TypeOption2)
        DFrame.Controls.Add(TypeOption1)
        DFrame.Controls.Add(TypeOption0)
        DFrame.Location = New Point(12, 6)
        DFrame.Name = "DFrame"
        DFrame.Size = New Size(1422, 163)
        DFrame.TabIndex = 17
        DFrame.TabStop = False
        DFrame.Text = "Details"
        ' 
        ' LinkServiceID
        ' 
        LinkServiceID.Location = New Point(1337, 54)
        LinkServiceID.Margin = New Padding(4, 3, 4, 3)
        LinkServiceID.MaxLength = 100
        LinkServiceID.Name = "LinkServiceID"
        LinkServiceID.Size = New Size(62, 22)
        LinkServiceID.TabIndex = 123
        LinkServiceID.Tag = "NumberField"
        LinkServiceID.Visible = False
        ' 
        ' AuthLabel
        ' 
        AuthLabel.AutoSize = True
        AuthLabel.Location = New Point(832, 108)
        AuthLabel.Margin = New Padding(4, 0, 4, 0)
        AuthLabel.Name = "AuthLabel"
        AuthLabel.Size = New Size(79, 14)
        AuthLabel.TabIndex = 121
        AuthLabel.Text = "Authorisation"
        AuthLabel.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' ChangeAuthBut
        ' 
        ChangeAuthBut.Location = New Point(1045, 124)
        ChangeAuthBut.Margin = New Padding(4, 3, 4, 3)
        ChangeAuthBut.Name = "ChangeAuthBut"
        ChangeAuthBut.Size = New Size(38, 24)
        ChangeAuthBut.TabIndex = 120
        ChangeAuthBut.Text = "..."
        ChangeAuthBut.UseVisualStyleBackColor = True
        ' 
        ' Authorise
        ' 
        Authorise.Location = New Point(831, 125)
        Authorise.Margin = New Padding(4, 3, 4, 3)
        Authorise.MaxLength = 50
        Authorise.Name = "Authorise"
        Authorise.ReadOnly = True
        Authorise.Size = New Size(214, 22)
        Authorise.TabIndex = 119
        Authorise.Tag = ""
        ' 
        ' CentreLabel
        ' 
        CentreLabel.AutoSize = True
        CentreLabel.Location = New Point(831, 56)
        CentreLabel.Margin = New Padding(4, 0, 4, 0)
        CentreLabel.Name = "CentreLabel"
        CentreLabel.Size = New Size(71, 14)
        CentreLabel.TabIndex = 118
        CentreLabel.Text = "Cost centre"
        CentreLabel.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' ChangeCentreBut
        ' 
        ChangeCentreBut.Location = New Point(1045, 72)
        ChangeCentreBut.Margin = New Padding(4, 3, 4, 3)
        ChangeCentreBut.Name = "ChangeCentreBut"
        ChangeCentreBut.Size = New Size(38, 24)
        ChangeCentreBut.TabIndex = 117
        ChangeCentreBut.Text = "..."
        ChangeCentreBut.UseVisualStyleBackColor = True
        ' 
        ' LinkJobID
        ' 
        LinkJobID.Location = New Point(1267, 54)
        LinkJobID.Margin = New Padding(4, 3, 4, 3)
        LinkJobID.MaxLength = 100
        LinkJobID.Name = "LinkJobID"
        LinkJobID.Size = New Size(62, 22)
        LinkJobID.TabIndex = 122
        LinkJobID.Tag = "NumberField"
        LinkJobID.Visible = False
        ' 
        ' Centre
        ' 
        Centre.Location = New Point(831, 73)
        Centre.Margin = New Padding(4, 3, 4, 3)
        Centre.MaxLength = 50
        Centre.Name = "Centre"
        Centre.ReadOnly = True
        Centre.Size = New Size(214, 22)
        Centre.TabIndex = 116
        Centre.Tag = ""
        ' 
        ' RIT
        ' 
        RIT.AutoSize = True
        RIT.Location = New Point(1017, 6)
        RIT.Name = "RIT"
        RIT.Size = New Size(45, 18)
        RIT.TabIndex = 115
        RIT.Tag = "CheckField"
        RIT.Text = "RIT"
        RIT.UseVisualStyleBackColor = True
        RIT.Visible = False
        ' 
        ' IsHidden
        ' 
        IsHidden.AutoSize = True
        IsHidden.Location = New Point(946, 6)
        IsHidden.Name = "IsHidden"
        IsHidden.Size = New Size(64, 18)
        IsHidden.TabIndex = 114
        IsHidden.Tag = "CheckField"
        IsHidden.Text = "Hidden"
        IsHidden.UseVisualStyleBackColor = True
        IsHidden.Visible = False
        ' 
        ' Sent
        ' 
        Sent.AutoSize = True
        Sent.Location = New Point(875, 6)
        Sent.Name = "Sent"
        Sent.Size = New Size(52, 18)
        Sent.TabIndex = 113
        Sent.Tag = "CheckField"
        Sent.Text = "Sent"
        Sent.UseVisualStyleBackColor = True
        Sent.Visible = False
        ' 
        ' Email
        ' 
        Email.AutoSize = True
        Email.Location = New Point(317, 29)
        Email.Name = "Email"
        Email.Size = New Size(41, 14)
        Email.TabIndex = 112
        Email.Tag = "Supplier_TextField"
        Email.Text = "SEmail"
        Email.Visible = False
        ' 
        ' POID
        ' 
        POID.Location = New Point(1127, 29)
        POID.Margin = New Padding(4, 3, 4, 3)
        POID.MaxLength = 100
        POID.Name = "POID"
        POID.Size = New Size(62, 22)
        POID.TabIndex = 25
        POID.Tag = "AutoField"
        POID.Visible = False
        ' 
        ' SupplierID
        ' 
        SupplierID.Location = New Point(1197, 29)
        SupplierID.Margin = New Padding(4, 3, 4, 3)
        SupplierID.MaxLength = 100
        SupplierID.Name = "SupplierID"
        SupplierID.Size = New Size(62, 22)
        SupplierID.TabIndex = 26
        SupplierID.Tag = "NumberField"
        SupplierID.Visible = False
        ' 
        ' Repeat
        ' 
        Repeat.Location = New Point(362, 124)
        Repeat.Margin = New Padding(4, 3, 4, 3)
        Repeat.MaxLength = 100
        Repeat.Name = "Repeat"
        Repeat.Size = New Size(62, 22)
        Repeat.TabIndex = 111
        Repeat.Tag = "NumberField"
        Repeat.Visible = False
        ' 
        ' ChangeRepeatDateBut
        ' 
        ChangeRepeatDateBut.Location = New Point(339, 123)
        ChangeRepeatDateBut.Name = "ChangeRepeatDateBut"
        ChangeRepeatDateBut.Size = New Size(16, 24)
        ChangeRepeatDateBut.TabIndex = 110
        ChangeRepeatDateBut.UseVisualStyleBackColor = True
        ' 
        ' RepeatDateLabel
        ' 
        RepeatDateLabel.Location = New Point(203, 127)
        RepeatDateLabel.Margin = New Padding(5)
        RepeatDateLabel.Name = "RepeatDateLabel"
        RepeatDateLabel.Size = New Size(48, 14)
        RepeatDateLabel.TabIndex = 109
        RepeatDateLabel.Text = "Next"
        RepeatDateLabel.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' RepeatDate
        ' 
        RepeatDate.Location = New Point(257, 124)
        RepeatDate.Margin = New Padding(5)
        RepeatDate.MaxLength = 100
        RepeatDate.Name = "RepeatDate"
        RepeatDate.Size = New Size(82, 22)
        RepeatDate.TabIndex = 108
        RepeatDate.Tag = "DateField"
        ' 
        ' RepeatCombo
        ' 
        RepeatCombo.DropDownStyle = ComboBoxStyle.DropDownList
        RepeatCombo.FormattingEnabled = True
        RepeatCombo.Items.AddRange(New Object() {"Daily", "Weekly", "Fortnightly", "Monthly", "Quarterly", "6 monthly", "Annually"})
        RepeatCombo.Location = New Point(88, 124)
        RepeatCombo.Name = "RepeatCombo"
        RepeatCombo.Size = New Size(110, 22)
        RepeatCombo.TabIndex = 107
        ' 
        ' AuthoriseID
        ' 
        AuthoriseID.Location = New Point(1267, 29)
        AuthoriseID.Margin = New Padding(4, 3, 4, 3)
        AuthoriseID.MaxLength = 100
        AuthoriseID.Name = "AuthoriseID"
        AuthoriseID.Size = New Size(62, 22)
        AuthoriseID.TabIndex = 27
        AuthoriseID.Tag = "NumberField"
        AuthoriseID.Visible = False
        ' 
        ' RepeatCheck
        ' 
        RepeatCheck.AutoSize = True
        RepeatCheck.Location = New Point(17, 126)
        RepeatCheck.Name = "RepeatCheck"
        RepeatCheck.Size = New Size(65, 18)
        RepeatCheck.TabIndex = 106
        RepeatCheck.Tag = ""
        RepeatCheck.Text = "Repeat"
        RepeatCheck.UseVisualStyleBackColor = True
        ' 
        ' Terms
        ' 
        Terms.AutoSize = True
        Terms.Location = New Point(374, 92)
        Terms.Name = "Terms"
        Terms.Size = New Size(48, 14)
        Terms.TabIndex = 105
        Terms.Tag = "Supplier_TextField"
        Terms.Text = "STerms"
        Terms.Visible = False
        ' 
        ' Label1
        ' 
        Label1.Location = New Point(385, 58)
        Label1.Margin = New Padding(5)
        Label1.Name = "Label1"
        Label1.Size = New Size(77, 14)
        Label1.TabIndex = 104
        Label1.Text = "Comments"
        Label1.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' POType
        ' 
        POType.Location = New Point(1127, 54)
        POType.Margin = New Padding(4, 3, 4, 3)
        POType.MaxLength = 100
        POType.Name = "POType"
        POType.Size = New Size(62, 22)
        POType.TabIndex = 29
        POType.Tag = "TextField"
        POType.Visible = False
        ' 
        ' ChangeDueBut
        ' 
        ChangeDueBut.Location = New Point(339, 87)
        ChangeDueBut.Name = "ChangeDueBut"
        ChangeDueBut.Size = New Size(16, 24)
        ChangeDueBut.TabIndex = 103
        ChangeDueBut.UseVisualStyleBackColor = True
        ' 
        ' CentreID
        ' 
        CentreID.Location = New Point(1337, 29)
        CentreID.Margin = New Padding(4, 3, 4, 3)
        CentreID.MaxLength = 100
        CentreID.Name = "CentreID"
        CentreID.Size = New Size(62, 22)
        CentreID.TabIndex = 28
        CentreID.Tag = "NumberField"
        CentreID.Visible = False
        ' 
        ' DueLabel
        ' 
        DueLabel.Location = New Point(203, 91)
        DueLabel.Margin = New Padding(5)
        DueLabel.Name = "DueLabel"
        DueLabel.Size = New Size(48, 14)
        DueLabel.TabIndex = 102
        DueLabel.Text = "Bill due"
        DueLabel.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' LinkPOID
        ' 
        LinkPOID.Location = New Point(1197, 54)
        LinkPOID.Margin = New Padding(4, 3, 4, 3)
        LinkPOID.MaxLength = 100
        LinkPOID.Name = "LinkPOID"
        LinkPOID.Size = New Size(62, 22)
        LinkPOID.TabIndex = 30
        LinkPOID.Tag = "NumberField"
        LinkPOID.Visible = False
        ' 
        ' DueDate
        ' 
        DueDate.Location = New Point(257, 88)
        DueDate.Margin = New Padding(5)
        DueDate.MaxLength = 100
        DueDate.Name = "DueDate"
        DueDate.Size = New Size(82, 22)
        DueDate.TabIndex = 101
        DueDate.Tag = "DateField"
        ' 
        ' POTerms
        ' 
        POTerms.FormattingEnabled = True
        POTerms.Items.AddRange(New Object() {"Cash", "Cash on delivery", "7 days", "14 days", "21 days", "30 days", "30 days EOM"})
        POTerms.Location = New Point(73, 88)
        POTerms.Name = "POTerms"
        POTerms.Size = New Size(110, 22)
        POTerms.TabIndex = 100
        POTerms.Tag = "TextField"
        ' 
        ' POTermsLabel
        ' 
        POTermsLabel.AutoSize = True
        POTermsLabel.Location = New Point(15, 91)
        POTermsLabel.Margin = New Padding(5)
        POTermsLabel.Name = "POTermsLabel"
        POTermsLabel.Size = New Size(41, 14)
        POTermsLabel.TabIndex = 99
        POTermsLabel.Text = "Terms"
        POTermsLabel.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' Comments
        ' 
        Comments.Location = New Point(470, 54)
        Comments.MaxLength = 1000
        Comments.Multiline = True
        Comments.Name = "Comments"
        Comments.ScrollBars = ScrollBars.Vertical
        Comments.Size = New Size(344, 93)
        Comments.TabIndex = 98
        Comments.Tag = "TextField"
        ' 
        ' RefLabel
        ' 
        RefLabel.Location = New Point(568, 23)
        RefLabel.Margin = New Padding(5)
        RefLabel.Name = "RefLabel"
        RefLabel.Size = New Size(68, 14)
        RefLabel.TabIndex = 97
        RefLabel.Text = "Blah"
        RefLabel.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' PORef
        ' 
        PORef.Location = New Point(642, 20)
        PORef.Margin = New Padding(5)
        PORef.MaxLength = 100
        PORef.Name = "PORef"
        PORef.Size = New Size(172, 22)
        PORef.TabIndex = 96
        PORef.Tag = "TextField"
        ' 
        ' ChangeDateBut
        ' 
        ChangeDateBut.Location = New Point(552, 19)
        ChangeDateBut.Name = "ChangeDateBut"
        ChangeDateBut.Size = New Size(16, 24)
        ChangeDateBut.TabIndex = 95
        ChangeDateBut.UseVisualStyleBackColor = True
        ' 
        ' DateLabel
        ' 
        DateLabel.Location = New Point(416, 23)
        DateLabel.Margin = New Padding(5)
        DateLabel.Name = "DateLabel"
        DateLabel.Size = New Size(48, 14)
        DateLabel.TabIndex = 94
        DateLabel.Text = "Date"
        DateLabel.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' PODate
        ' 
        PODate.Location = New Point(470, 20)
        PODate.Margin = New Padding(5)
        PODate.MaxLength = 100
        PODate.Name = "PODate"
        PODate.Size = New Size(82, 22)
        PODate.TabIndex = 93
        PODate.Tag = "DateField"
        ' 
        ' SupplierLabel
        ' 
        SupplierLabel.AutoSize = True
        SupplierLabel.Location = New Point(15, 57)
        SupplierLabel.Margin = New Padding(4, 0, 4, 0)
        SupplierLabel.Name = "SupplierLabel"
        SupplierLabel.Size = New Size(50, 14)
        SupplierLabel.TabIndex = 24
        SupplierLabel.Text = "Supplier"
        SupplierLabel.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' SelectTaxBut
        ' 
        SelectTaxBut.Location = New Point(317, 53)
        SelectTaxBut.Margin = New Padding(4, 3, 4, 3)
        SelectTaxBut.Name = "SelectTaxBut"
        SelectTaxBut.Size = New Size(38, 24)
        SelectTaxBut.TabIndex = 23
        SelectTaxBut.Text = "..."
        SelectTaxBut.UseVisualStyleBackColor = True
        ' 
        ' FullSupplier
        ' 
        FullSupplier.Location = New Point(73, 54)
        FullSupplier.Margin = New Padding(4, 3, 4, 3)
        FullSupplier.MaxLength = 50
        FullSupplier.Name = "FullSupplier"
        FullSupplier.ReadOnly = True
        FullSupplier.Size = New Size(244, 22)
        FullSupplier.TabIndex = 22
        FullSupplier.Tag = "Supplier_TextField"
        ' 
        ' TypeOption2
        ' 
        TypeOption2.AutoSize = True
        TypeOption2.Location = New Point(174, 21)
        TypeOption2.Name = "TypeOption2"
        TypeOption2.Size = New Size(107, 18)
        TypeOption2.TabIndex = 2
        TypeOption2.TabStop = True
        TypeOption2.Text = "Purchase order"
        TypeOption2.UseVisualStyleBackColor = True
        ' 
        ' TypeOption1
        ' 
        TypeOption1.AutoSize = True
        TypeOption1.Location = New Point(88, 21)
        TypeOption1.Name = "TypeOption1"
        TypeOption1.Size = New Size(57, 18)
        TypeOption1.TabIndex = 1
        TypeOption1.TabStop = True
        TypeOption1.Text = "Credit"
        TypeOption1.UseVisualStyleBackColor = True
        ' 
        ' TypeOption0
        ' 
        TypeOption0.AutoSize = True
        TypeOption0.Location = New Point(17, 21)
        TypeOption0.Name = "TypeOption0"
        TypeOption0.Size = New Size(38, 18)
        TypeOption0.TabIndex = 0
        TypeOption0.TabStop = True
        TypeOption0.Text = "Bill"
        TypeOption0.UseVisualStyleBackColor = True
        ' 
        ' SentDate
        ' 
        SentDate.Anchor = AnchorStyles.Bottom
        SentDate.AutoSize = True
        SentDate.Location = New Point(796, 778)
        SentDate.Name = "SentDate"
        SentDate.Size = New Size(59, 14)
        SentDate.TabIndex = 18
        SentDate.Tag = "DateField"
        SentDate.Text = "SentDate"
        ' 
        ' NavSentDate
        ' 
        NavSentDate.Anchor = AnchorStyles.Bottom
        NavSentDate.AutoSize = True
        NavSentDate.Location = New Point(974, 778)
        NavSentDate.Name = "NavSentDate"
        NavSentDate.Size = New Size(79, 14)
        NavSentDate.TabIndex = 19
        NavSentDate.Tag = "DateField"
        NavSentDate.Text = "NavSentDate"
        ' 
        ' TickPic
        ' 
        TickPic.Anchor = AnchorStyles.Bottom
        TickPic.Image = CType(resources.GetObject("TickPic.Image"), Image)
        TickPic.Location = New Point(778, 778)
        TickPic.Name = "TickPic"
        TickPic.Size = New Size(16, 16)
        TickPic.SizeMode = PictureBoxSizeMode.AutoSize
        TickPic.TabIndex = 20
        TickPic.TabStop = False
        ' 
        ' NavTickPic
        ' 
        NavTickPic.Anchor = AnchorStyles.Bottom
        NavTickPic.Image = CType(resources.GetObject("NavTickPic.Image"), Image)
        NavTickPic.Location = New Point(956, 778)
        NavTickPic.Name = "NavTickPic"
        NavTickPic.Size = New Size(16, 16)
        NavTickPic.SizeMode = PictureBoxSizeMode.AutoSize
        NavTickPic.TabIndex = 21
        NavTickPic.TabStop = False
        ' 
        ' POForm
        ' 
        AutoScaleDimensions = New SizeF(7F, 14F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(1446, 832)
        Controls.Add(NavTickPic)
        Controls.Add(TickPic)
        Controls.Add(NavSentDate)
        Controls.Add(SentDate)
        Controls.Add(DFrame)
        Controls.Add(GFrame)
        Controls.Add(NextBut)
        Controls.Add(PrevBut)
        Controls.Add(NavBut)
        Controls.Add(EmailBut)
        Controls.Add(PaymentBut)
        Controls.Add(PrintBut)
        Controls.Add(OKBut)
        Controls.Add(CancelBut)
        Controls.Add(JobCardBut)
        Font = New Font("Tahoma", 9F)
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        KeyPreview = True
        MaximizeBox = False
        MinimizeBox = False
        Name = "POForm"
        StartPosition = FormStartPosition.CenterScreen
        Text = "PO form"
        GFrame.ResumeLayout(False)
        GFrame.PerformLayout()
        CType(POGrid, ComponentModel.ISupportInitialize).EndInit()
        DFrame.ResumeLayout(False)
        DFrame.PerformLayout()
        CType(TickPic, ComponentModel.ISupportInitialize).EndInit()
        CType(NavTickPic, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
        PerformLayout()
    End Sub

End Class
