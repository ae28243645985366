Partial Class BillPaymentForm
    Inherits MyBaseFormClass


    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BillPaymentForm))
        Me.FindRefBox = New System.Windows.Forms.TextBox()
        Me.ClearBut = New System.Windows.Forms.Button()
        Me.AllocRemainderBut = New System.Windows.Forms.Button()
        Me.RemainderLabel = New System.Windows.Forms.Label()
        Me.RemainderTitle = New System.Windows.Forms.Label()
        Me.AllocatedLabel = New System.Windows.Forms.Label()
        Me.AllocatedTitle = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Record = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ChooseAccountBut = New System.Windows.Forms.Button()
        Me.FullAccount = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Media = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PaymentAmount = New System.Windows.Forms.TextBox()
        Me.SentDate = New System.Windows.Forms.Label()
        Me.Paid = New System.Windows.Forms.Label()
        Me.POTotalInc = New System.Windows.Forms.Label()
        Me.Email = New System.Windows.Forms.Label()
        Me.IncSub = New System.Windows.Forms.CheckBox()
        Me.Unallocated = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CurrentBalance = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Terms = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.DepositID = New System.Windows.Forms.TextBox()
        Me.AccountID = New System.Windows.Forms.TextBox()
        Me.TickPic = New System.Windows.Forms.PictureBox()
        Me.PaymentID = New System.Windows.Forms.TextBox()
        Me.SupplierID = New System.Windows.Forms.TextBox()
        Me.POID = New System.Windows.Forms.TextBox()
        Me.MediaTypeID = New System.Windows.Forms.TextBox()
        Me.ChangeDateBut = New System.Windows.Forms.Button()
        Me.DateLabel = New System.Windows.Forms.Label()
        Me.PaymentDate = New System.Windows.Forms.TextBox()
        Me.ClientLabel = New System.Windows.Forms.Label()
        Me.ChooseSupplierBut = New System.Windows.Forms.Button()
        Me.Supplier = New System.Windows.Forms.TextBox()
        Me.NextBut = New System.Windows.Forms.Button()
        Me.PrevBut = New System.Windows.Forms.Button()
        Me.EmailBut = New System.Windows.Forms.Button()
        Me.PrintBut = New System.Windows.Forms.Button()
        Me.OKBut = New System.Windows.Forms.Button()
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.PaymentsBut = New System.Windows.Forms.Button()
        Me.AllocGrid = New TenTec.Windows.iGridLib.iGrid()
        Me.BillBut = New System.Windows.Forms.Button()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.FindRefBut = New System.Windows.Forms.Button()
        Me.BillShowFrame = New System.Windows.Forms.GroupBox()
        Me.DueDateCheck = New System.Windows.Forms.CheckBox()
        Me.ChangeEndDateBut = New System.Windows.Forms.Button()
        Me.ChangeStartDateBut = New System.Windows.Forms.Button()
        Me.EndDate = New System.Windows.Forms.TextBox()
        Me.StartDate = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.DateCombo = New System.Windows.Forms.ComboBox()
        Me.OnHold = New System.Windows.Forms.CheckBox()
        Me.CutoffFrame = New System.Windows.Forms.GroupBox()
        Me.RoundBut = New System.Windows.Forms.Button()
        Me.CutoffCheck = New System.Windows.Forms.CheckBox()
        Me.CashBasis = New System.Windows.Forms.CheckBox()
        Me.TaxCheck = New System.Windows.Forms.CheckBox()
        Me.SuperCheck = New System.Windows.Forms.CheckBox()
        Me.SelectCutoffDateBut = New System.Windows.Forms.Button()
        Me.CutoffDate = New System.Windows.Forms.TextBox()
        Me.Remainder = New System.Windows.Forms.TextBox()
        Me.A_AllocGrid = New TenTec.Windows.iGridLib.iGrid()
        Me.BillBotPanel = New System.Windows.Forms.Panel()
        Me.AccountBotPanel = New System.Windows.Forms.Panel()
        Me.A_ClearBut = New System.Windows.Forms.Button()
        Me.A_AllocRemainderBut = New System.Windows.Forms.Button()
        Me.A_RemainderLabel = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.A_AllocatedLabel = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button3 = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        CType(Me.TickPic, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AllocGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BillShowFrame.SuspendLayout()
        Me.CutoffFrame.SuspendLayout()
        CType(Me.A_AllocGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.BillBotPanel.SuspendLayout()
        Me.AccountBotPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'FindRefBox
        '
        Me.FindRefBox.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.FindRefBox.Location = New System.Drawing.Point(592, 12)
        Me.FindRefBox.Margin = New System.Windows.Forms.Padding(5)
        Me.FindRefBox.MaxLength = 100
        Me.FindRefBox.Name = "FindRefBox"
        Me.FindRefBox.Size = New System.Drawing.Size(82, 22)
        Me.FindRefBox.TabIndex = 251
        Me.FindRefBox.Tag = ""
        '
        'ClearBut
        '
        Me.ClearBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ClearBut.Image = CType(resources.GetObject("ClearBut.Image"), System.Drawing.Image)
        Me.ClearBut.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ClearBut.Location = New System.Drawing.Point(916, 7)
        Me.ClearBut.Name = "ClearBut"
        Me.ClearBut.Size = New System.Drawing.Size(100, 30)
        Me.ClearBut.TabIndex = 250
        Me.ClearBut.Text = "Clear"
        Me.ClearBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ClearBut.UseVisualStyleBackColor = True
        '
        'AllocRemainderBut
        '
        Me.AllocRemainderBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.AllocRemainderBut.Image = CType(resources.GetObject("AllocRemainderBut.Image"), System.Drawing.Image)
        Me.AllocRemainderBut.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.AllocRemainderBut.Location = New System.Drawing.Point(754, 7)
        Me.AllocRemainderBut.Name = "AllocRemainderBut"
        Me.AllocRemainderBut.Size = New System.Drawing.Size(100, 30)
        Me.AllocRemainderBut.TabIndex = 249
        Me.AllocRemainderBut.Text = "Select all"
        Me.AllocRemainderBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.AllocRemainderBut.UseVisualStyleBackColor = True
        '
        'RemainderLabel
        '
        Me.RemainderLabel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.RemainderLabel.BackColor = System.Drawing.Color.White
        Me.RemainderLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.RemainderLabel.Location = New System.Drawing.Point(359, ThisBillCol)
        Me.RemainderLabel.Name = "RemainderLabel"
        Me.RemainderLabel.Size = New System.Drawing.Size(109, 24)
        Me.RemainderLabel.TabIndex = 247
        Me.RemainderLabel.Text = "Remainder"
        Me.RemainderLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'RemainderTitle
        '
        Me.RemainderTitle.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.RemainderTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.RemainderTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.RemainderTitle.Location = New System.Drawing.Point(251, ThisBillCol)
        Me.RemainderTitle.Name = "RemainderTitle"
        Me.RemainderTitle.Size = New System.Drawing.Size(109, 24)
        Me.RemainderTitle.TabIndex = 246
        Me.RemainderTitle.Text = "Remainder"
        Me.RemainderTitle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'AllocatedLabel
        '
        Me.AllocatedLabel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.AllocatedLabel.BackColor = System.Drawing.Color.White
        Me.AllocatedLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.AllocatedLabel.Location = New System.Drawing.Point(114, ThisBillCol)
        Me.AllocatedLabel.Name = "AllocatedLabel"
        Me.AllocatedLabel.Size = New System.Drawing.Size(109, 24)
        Me.AllocatedLabel.TabIndex = 245
        Me.AllocatedLabel.Text = "Allocated"
        Me.AllocatedLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'AllocatedTitle
        '
        Me.AllocatedTitle.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.AllocatedTitle.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.AllocatedTitle.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.AllocatedTitle.Location = New System.Drawing.Point(6, ThisBillCol)
        Me.AllocatedTitle.Name = "AllocatedTitle"
        Me.AllocatedTitle.Size = New System.Drawing.Size(109, 24)
        Me.AllocatedTitle.TabIndex = 244
        Me.AllocatedTitle.Text = "Allocated"
        Me.AllocatedTitle.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(521, 113)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(45, 14)
        Me.Label8.TabIndex = 241
        Me.Label8.Text = "Record"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Record
        '
        Me.Record.Location = New System.Drawing.Point(587, 110)
        Me.Record.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Record.MaxLength = 50
        Me.Record.Name = "Record"
        Me.Record.Size = New System.Drawing.Size(309, 22)
        Me.Record.TabIndex = 240
        Me.Record.Tag = "TextField"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(521, 83)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(53, 14)
        Me.Label7.TabIndex = 239
        Me.Label7.Text = "Account"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ChooseAccountBut
        '
        Me.ChooseAccountBut.Location = New System.Drawing.Point(896, 79)
        Me.ChooseAccountBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ChooseAccountBut.Name = "ChooseAccountBut"
        Me.ChooseAccountBut.Size = New System.Drawing.Size(38, 24)
        Me.ChooseAccountBut.TabIndex = 238
        Me.ChooseAccountBut.Text = "..."
        Me.ChooseAccountBut.UseVisualStyleBackColor = True
        '
        'FullAccount
        '
        Me.FullAccount.Location = New System.Drawing.Point(587, 80)
        Me.FullAccount.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.FullAccount.MaxLength = 50
        Me.FullAccount.Name = "FullAccount"
        Me.FullAccount.ReadOnly = True
        Me.FullAccount.Size = New System.Drawing.Size(309, 22)
        Me.FullAccount.TabIndex = 237
        Me.FullAccount.Tag = "Account_TextField"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(521, 52)
        Me.Label5.Margin = New System.Windows.Forms.Padding(5)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(48, 14)
        Me.Label5.TabIndex = 235
        Me.Label5.Text = "Media"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Media
        '
        Me.Media.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Media.FormattingEnabled = True
        Me.Media.Items.AddRange(New Object() {"Cash", "Cheque", "Credit card", "EFT", "Star card"})
        Me.Media.Location = New System.Drawing.Point(587, 49)
        Me.Media.Name = "Media"
        Me.Media.Size = New System.Drawing.Size(118, 22)
        Me.Media.TabIndex = 234
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(521, 21)
        Me.Label4.Margin = New System.Windows.Forms.Padding(5)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(62, 14)
        Me.Label4.TabIndex = 233
        Me.Label4.Text = "Amount"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PaymentAmount
        '
        Me.PaymentAmount.Location = New System.Drawing.Point(587, 18)
        Me.PaymentAmount.Margin = New System.Windows.Forms.Padding(5)
        Me.PaymentAmount.MaxLength = 100
        Me.PaymentAmount.Name = "PaymentAmount"
        Me.PaymentAmount.Size = New System.Drawing.Size(82, 22)
        Me.PaymentAmount.TabIndex = 232
        Me.PaymentAmount.Tag = "MoneyField"
        '
        'SentDate
        '
        Me.SentDate.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.SentDate.AutoSize = True
        Me.SentDate.Location = New System.Drawing.Point(678, 697)
        Me.SentDate.Name = "SentDate"
        Me.SentDate.Size = New System.Drawing.Size(59, 14)
        Me.SentDate.TabIndex = 226
        Me.SentDate.Tag = "DateField"
        Me.SentDate.Text = "SentDate"
        Me.SentDate.Visible = False
        '
        'Paid
        '
        Me.Paid.AutoSize = True
        Me.Paid.Location = New System.Drawing.Point(287, 144)
        Me.Paid.Name = "Paid"
        Me.Paid.Size = New System.Drawing.Size(29, 14)
        Me.Paid.TabIndex = 225
        Me.Paid.Tag = "PO_MoneyField"
        Me.Paid.Text = "Paid"
        Me.Paid.Visible = False
        '
        'POTotalInc
        '
        Me.POTotalInc.AutoSize = True
        Me.POTotalInc.Location = New System.Drawing.Point(287, 113)
        Me.POTotalInc.Name = "POTotalInc"
        Me.POTotalInc.Size = New System.Drawing.Size(68, 14)
        Me.POTotalInc.TabIndex = 224
        Me.POTotalInc.Tag = "PO_MoneyField"
        Me.POTotalInc.Text = "POTotalInc"
        Me.POTotalInc.Visible = False
        '
        'Email
        '
        Me.Email.AutoSize = True
        Me.Email.Location = New System.Drawing.Point(287, 83)
        Me.Email.Name = "Email"
        Me.Email.Size = New System.Drawing.Size(34, 14)
        Me.Email.TabIndex = 223
        Me.Email.Tag = "Supplier_TextField"
        Me.Email.Text = "Email"
        Me.Email.Visible = False
        '
        'IncSub
        '
        Me.IncSub.AutoSize = True
        Me.IncSub.Checked = True
        Me.IncSub.CheckState = System.Windows.Forms.CheckState.Checked
        Me.IncSub.Location = New System.Drawing.Point(72, 51)
        Me.IncSub.Name = "IncSub"
        Me.IncSub.Size = New System.Drawing.Size(142, 18)
        Me.IncSub.TabIndex = 219
        Me.IncSub.Text = "Include sub-accounts"
        Me.IncSub.UseVisualStyleBackColor = True
        '
        'Unallocated
        '
        Me.Unallocated.Location = New System.Drawing.Point(176, 141)
        Me.Unallocated.Margin = New System.Windows.Forms.Padding(5)
        Me.Unallocated.MaxLength = 100
        Me.Unallocated.Name = "Unallocated"
        Me.Unallocated.ReadOnly = True
        Me.Unallocated.Size = New System.Drawing.Size(89, 22)
        Me.Unallocated.TabIndex = 218
        Me.Unallocated.Tag = ""
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(73, 143)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(70, 14)
        Me.Label3.TabIndex = 217
        Me.Label3.Text = "Unallocated"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CurrentBalance
        '
        Me.CurrentBalance.Location = New System.Drawing.Point(176, 110)
        Me.CurrentBalance.Margin = New System.Windows.Forms.Padding(5)
        Me.CurrentBalance.MaxLength = 100
        Me.CurrentBalance.Name = "CurrentBalance"
        Me.CurrentBalance.ReadOnly = True
        Me.CurrentBalance.Size = New System.Drawing.Size(89, 22)
        Me.CurrentBalance.TabIndex = 216
        Me.CurrentBalance.Tag = ""
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(73, 113)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(93, 14)
        Me.Label2.TabIndex = 215
        Me.Label2.Text = "Current balance"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Terms
        '
        Me.Terms.Location = New System.Drawing.Point(176, 80)
        Me.Terms.Margin = New System.Windows.Forms.Padding(5)
        Me.Terms.MaxLength = 100
        Me.Terms.Name = "Terms"
        Me.Terms.ReadOnly = True
        Me.Terms.Size = New System.Drawing.Size(89, 22)
        Me.Terms.TabIndex = 214
        Me.Terms.Tag = "Supplier_TextField"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(72, 83)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(90, 14)
        Me.Label1.TabIndex = 213
        Me.Label1.Text = "Payment terms"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DepositID
        '
        Me.DepositID.Location = New System.Drawing.Point(497, -9)
        Me.DepositID.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.DepositID.MaxLength = 100
        Me.DepositID.Name = "DepositID"
        Me.DepositID.Size = New System.Drawing.Size(62, 22)
        Me.DepositID.TabIndex = 212
        Me.DepositID.Tag = "NumberField"
        Me.DepositID.Visible = False
        '
        'AccountID
        '
        Me.AccountID.Location = New System.Drawing.Point(427, -9)
        Me.AccountID.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.AccountID.MaxLength = 100
        Me.AccountID.Name = "AccountID"
        Me.AccountID.Size = New System.Drawing.Size(62, 22)
        Me.AccountID.TabIndex = 211
        Me.AccountID.Tag = "NumberField"
        Me.AccountID.Visible = False
        '
        'TickPic
        '
        Me.TickPic.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.TickPic.Image = CType(resources.GetObject("TickPic.Image"), System.Drawing.Image)
        Me.TickPic.Location = New System.Drawing.Point(684, 671)
        Me.TickPic.Name = "TickPic"
        Me.TickPic.Size = New System.Drawing.Size(16, 16)
        Me.TickPic.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.TickPic.TabIndex = 210
        Me.TickPic.TabStop = False
        '
        'PaymentID
        '
        Me.PaymentID.Location = New System.Drawing.Point(147, -9)
        Me.PaymentID.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PaymentID.MaxLength = 100
        Me.PaymentID.Name = "PaymentID"
        Me.PaymentID.Size = New System.Drawing.Size(62, 22)
        Me.PaymentID.TabIndex = 205
        Me.PaymentID.Tag = "AutoField"
        Me.PaymentID.Visible = False
        '
        'SupplierID
        '
        Me.SupplierID.Location = New System.Drawing.Point(217, -9)
        Me.SupplierID.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SupplierID.MaxLength = 100
        Me.SupplierID.Name = "SupplierID"
        Me.SupplierID.Size = New System.Drawing.Size(62, 22)
        Me.SupplierID.TabIndex = 206
        Me.SupplierID.Tag = "NumberField"
        Me.SupplierID.Visible = False
        '
        'POID
        '
        Me.POID.Location = New System.Drawing.Point(287, -9)
        Me.POID.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.POID.MaxLength = 100
        Me.POID.Name = "POID"
        Me.POID.Size = New System.Drawing.Size(62, 22)
        Me.POID.TabIndex = 207
        Me.POID.Tag = "NumberField"
        Me.POID.Visible = False
        '
        'MediaTypeID
        '
        Me.MediaTypeID.Location = New System.Drawing.Point(357, -9)
        Me.MediaTypeID.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MediaTypeID.MaxLength = 100
        Me.MediaTypeID.Name = "MediaTypeID"
        Me.MediaTypeID.Size = New System.Drawing.Size(62, 22)
        Me.MediaTypeID.TabIndex = 208
        Me.MediaTypeID.Tag = "NumberField"
        Me.MediaTypeID.Visible = False
        '
        'ChangeDateBut
        '
        Me.ChangeDateBut.Location = New System.Drawing.Point(895, 17)
        Me.ChangeDateBut.Name = "ChangeDateBut"
        Me.ChangeDateBut.Size = New System.Drawing.Size(16, 24)
        Me.ChangeDateBut.TabIndex = 204
        Me.ChangeDateBut.UseVisualStyleBackColor = True
        '
        'DateLabel
        '
        Me.DateLabel.Location = New System.Drawing.Point(770, 21)
        Me.DateLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.DateLabel.Name = "DateLabel"
        Me.DateLabel.Size = New System.Drawing.Size(40, 14)
        Me.DateLabel.TabIndex = 203
        Me.DateLabel.Text = "Date"
        Me.DateLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PaymentDate
        '
        Me.PaymentDate.Location = New System.Drawing.Point(813, 18)
        Me.PaymentDate.Margin = New System.Windows.Forms.Padding(5)
        Me.PaymentDate.MaxLength = 100
        Me.PaymentDate.Name = "PaymentDate"
        Me.PaymentDate.Size = New System.Drawing.Size(82, 22)
        Me.PaymentDate.TabIndex = 202
        Me.PaymentDate.Tag = "DateField"
        '
        'ClientLabel
        '
        Me.ClientLabel.AutoSize = True
        Me.ClientLabel.Location = New System.Drawing.Point(14, 22)
        Me.ClientLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.ClientLabel.Name = "ClientLabel"
        Me.ClientLabel.Size = New System.Drawing.Size(50, 14)
        Me.ClientLabel.TabIndex = 201
        Me.ClientLabel.Text = "Supplier"
        Me.ClientLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ChooseSupplierBut
        '
        Me.ChooseSupplierBut.Location = New System.Drawing.Point(368, 18)
        Me.ChooseSupplierBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ChooseSupplierBut.Name = "ChooseSupplierBut"
        Me.ChooseSupplierBut.Size = New System.Drawing.Size(38, 24)
        Me.ChooseSupplierBut.TabIndex = 200
        Me.ChooseSupplierBut.Text = "..."
        Me.ChooseSupplierBut.UseVisualStyleBackColor = True
        '
        'Supplier
        '
        Me.Supplier.Location = New System.Drawing.Point(72, 19)
        Me.Supplier.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Supplier.MaxLength = 50
        Me.Supplier.Name = "Supplier"
        Me.Supplier.ReadOnly = True
        Me.Supplier.Size = New System.Drawing.Size(296, 22)
        Me.Supplier.TabIndex = 199
        Me.Supplier.Tag = "Supplier_TextField"
        '
        'NextBut
        '
        Me.NextBut.Anchor = CType(ThisBillCol, System.Windows.Forms.AnchorStyles)
        Me.NextBut.Image = CType(resources.GetObject("NextBut.Image"), System.Drawing.Image)
        Me.NextBut.Location = New System.Drawing.Point(977, 657)
        Me.NextBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.NextBut.Name = "NextBut"
        Me.NextBut.Size = New System.Drawing.Size(48, 48)
        Me.NextBut.TabIndex = 198
        Me.NextBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.NextBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.NextBut.UseVisualStyleBackColor = True
        '
        'PrevBut
        '
        Me.PrevBut.Anchor = CType(ThisBillCol, System.Windows.Forms.AnchorStyles)
        Me.PrevBut.Image = CType(resources.GetObject("PrevBut.Image"), System.Drawing.Image)
        Me.PrevBut.Location = New System.Drawing.Point(835, 657)
        Me.PrevBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PrevBut.Name = "PrevBut"
        Me.PrevBut.Size = New System.Drawing.Size(48, 48)
        Me.PrevBut.TabIndex = 197
        Me.PrevBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PrevBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.PrevBut.UseVisualStyleBackColor = True
        '
        'EmailBut
        '
        Me.EmailBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.EmailBut.Image = CType(resources.GetObject("EmailBut.Image"), System.Drawing.Image)
        Me.EmailBut.Location = New System.Drawing.Point(599, 648)
        Me.EmailBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.EmailBut.Name = "EmailBut"
        Me.EmailBut.Size = New System.Drawing.Size(78, 67)
        Me.EmailBut.TabIndex = 196
        Me.EmailBut.Text = "Email"
        Me.EmailBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.EmailBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.EmailBut.UseVisualStyleBackColor = True
        '
        'PrintBut
        '
        Me.PrintBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.PrintBut.Image = CType(resources.GetObject("PrintBut.Image"), System.Drawing.Image)
        Me.PrintBut.Location = New System.Drawing.Point(500, 648)
        Me.PrintBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PrintBut.Name = "PrintBut"
        Me.PrintBut.Size = New System.Drawing.Size(78, 67)
        Me.PrintBut.TabIndex = 195
        Me.PrintBut.Text = "Print"
        Me.PrintBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PrintBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.PrintBut.UseVisualStyleBackColor = True
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType(ThisBillCol, System.Windows.Forms.AnchorStyles)
        Me.OKBut.Image = CType(resources.GetObject("OKBut.Image"), System.Drawing.Image)
        Me.OKBut.Location = New System.Drawing.Point(891, 648)
        Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 67)
        Me.OKBut.TabIndex = 192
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
        Me.CancelBut.Location = New System.Drawing.Point(13, 648)
        Me.CancelBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.Size = New System.Drawing.Size(78, 67)
        Me.CancelBut.TabIndex = 191
        Me.CancelBut.TabStop = False
        Me.CancelBut.Text = "Cancel"
        Me.CancelBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CancelBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CancelBut.UseMnemonic = False
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'PaymentsBut
        '
        Me.PaymentsBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.PaymentsBut.Image = CType(resources.GetObject("PaymentsBut.Image"), System.Drawing.Image)
        Me.PaymentsBut.Location = New System.Drawing.Point(401, 648)
        Me.PaymentsBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PaymentsBut.Name = "PaymentsBut"
        Me.PaymentsBut.Size = New System.Drawing.Size(78, 67)
        Me.PaymentsBut.TabIndex = 194
        Me.PaymentsBut.Text = "Payments"
        Me.PaymentsBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PaymentsBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.PaymentsBut.UseVisualStyleBackColor = True
        '
        'AllocGrid
        '
        Me.AllocGrid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.AllocGrid.DefaultAutoGroupRow.Height = 19
        Me.AllocGrid.DefaultCol.AllowMoving = False
        Me.AllocGrid.DefaultRow.Height = 19
        Me.AllocGrid.DefaultRow.NormalCellHeight = 19
        Me.AllocGrid.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.AllocGrid.Header.Height = 18
        Me.AllocGrid.Location = New System.Drawing.Point(14, 242)
        Me.AllocGrid.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.AllocGrid.Name = "AllocGrid"
        Me.AllocGrid.ReadOnly = True
        Me.AllocGrid.RowMode = True
        Me.AllocGrid.ShowControlsInAllCells = False
        Me.AllocGrid.SingleClickEdit = True
        Me.AllocGrid.Size = New System.Drawing.Size(1010, 349)
        Me.AllocGrid.StretchComboButton = True
        Me.AllocGrid.TabIndex = 193
        '
        'BillBut
        '
        Me.BillBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.BillBut.Image = CType(resources.GetObject("BillBut.Image"), System.Drawing.Image)
        Me.BillBut.Location = New System.Drawing.Point(300, 648)
        Me.BillBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.BillBut.Name = "BillBut"
        Me.BillBut.Size = New System.Drawing.Size(78, 67)
        Me.BillBut.TabIndex = 209
        Me.BillBut.Text = "Bill"
        Me.BillBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BillBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.BillBut.UseMnemonic = False
        Me.BillBut.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(502, 15)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(90, 14)
        Me.Label9.TabIndex = 252
        Me.Label9.Text = "Find reference:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'FindRefBut
        '
        Me.FindRefBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.FindRefBut.Image = CType(resources.GetObject("FindRefBut.Image"), System.Drawing.Image)
        Me.FindRefBut.Location = New System.Drawing.Point(674, TickBoxCol)
        Me.FindRefBut.Name = "FindRefBut"
        Me.FindRefBut.Size = New System.Drawing.Size(27, 24)
        Me.FindRefBut.TabIndex = 253
        Me.FindRefBut.UseVisualStyleBackColor = True
        '
        'BillShowFrame
        '
        Me.BillShowFrame.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.BillShowFrame.Controls.Add(Me.DueDateCheck)
        Me.BillShowFrame.Controls.Add(Me.ChangeEndDateBut)
        Me.BillShowFrame.Controls.Add(Me.ChangeStartDateBut)
        Me.BillShowFrame.Controls.Add(Me.EndDate)
        Me.BillShowFrame.Controls.Add(Me.StartDate)
        Me.BillShowFrame.Controls.Add(Me.Label38)
        Me.BillShowFrame.Controls.Add(Me.Label37)
        Me.BillShowFrame.Controls.Add(Me.DateCombo)
        Me.BillShowFrame.Location = New System.Drawing.Point(14, 180)
        Me.BillShowFrame.Name = "BillShowFrame"
        Me.BillShowFrame.Size = New System.Drawing.Size(516, 56)
        Me.BillShowFrame.TabIndex = 254
        Me.BillShowFrame.TabStop = False
        Me.BillShowFrame.Text = "Bills to show"
        '
        'DueDateCheck
        '
        Me.DueDateCheck.AutoSize = True
        Me.DueDateCheck.Checked = True
        Me.DueDateCheck.CheckState = System.Windows.Forms.CheckState.Checked
        Me.DueDateCheck.Location = New System.Drawing.Point(427, 23)
        Me.DueDateCheck.Name = "DueDateCheck"
        Me.DueDateCheck.Size = New System.Drawing.Size(77, 18)
        Me.DueDateCheck.TabIndex = 48
        Me.DueDateCheck.Text = "Due date"
        Me.DueDateCheck.UseVisualStyleBackColor = True
        '
        'ChangeEndDateBut
        '
        Me.ChangeEndDateBut.Location = New System.Drawing.Point(396, 20)
        Me.ChangeEndDateBut.Name = "ChangeEndDateBut"
        Me.ChangeEndDateBut.Size = New System.Drawing.Size(16, 24)
        Me.ChangeEndDateBut.TabIndex = 47
        Me.ChangeEndDateBut.UseVisualStyleBackColor = True
        '
        'ChangeStartDateBut
        '
        Me.ChangeStartDateBut.Location = New System.Drawing.Point(279, 20)
        Me.ChangeStartDateBut.Name = "ChangeStartDateBut"
        Me.ChangeStartDateBut.Size = New System.Drawing.Size(16, 24)
        Me.ChangeStartDateBut.TabIndex = 46
        Me.ChangeStartDateBut.UseVisualStyleBackColor = True
        '
        'EndDate
        '
        Me.EndDate.Location = New System.Drawing.Point(328, 21)
        Me.EndDate.Margin = New System.Windows.Forms.Padding(5)
        Me.EndDate.MaxLength = 100
        Me.EndDate.Name = "EndDate"
        Me.EndDate.Size = New System.Drawing.Size(68, 22)
        Me.EndDate.TabIndex = 45
        Me.EndDate.Tag = ""
        '
        'StartDate
        '
        Me.StartDate.Location = New System.Drawing.Point(211, 21)
        Me.StartDate.Margin = New System.Windows.Forms.Padding(5)
        Me.StartDate.MaxLength = 100
        Me.StartDate.Name = "StartDate"
        Me.StartDate.Size = New System.Drawing.Size(68, 22)
        Me.StartDate.TabIndex = 44
        Me.StartDate.Tag = ""
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(303, 24)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(22, 14)
        Me.Label38.TabIndex = 43
        Me.Label38.Text = "To"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(172, 24)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(34, 14)
        Me.Label37.TabIndex = 42
        Me.Label37.Text = "From"
        '
        'DateCombo
        '
        Me.DateCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DateCombo.FormattingEnabled = True
        Me.DateCombo.Location = New System.Drawing.Point(ThisBillCol, 21)
        Me.DateCombo.Name = "DateCombo"
        Me.DateCombo.Size = New System.Drawing.Size(150, 22)
        Me.DateCombo.TabIndex = 41
        '
        'OnHold
        '
        Me.OnHold.AutoSize = True
        Me.OnHold.Location = New System.Drawing.Point(957, 203)
        Me.OnHold.Name = "OnHold"
        Me.OnHold.Size = New System.Drawing.Size(69, 18)
        Me.OnHold.TabIndex = 49
        Me.OnHold.Tag = "CheckField"
        Me.OnHold.Text = "On hold"
        Me.OnHold.UseVisualStyleBackColor = True
        '
        'CutoffFrame
        '
        Me.CutoffFrame.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.CutoffFrame.Controls.Add(Me.RoundBut)
        Me.CutoffFrame.Controls.Add(Me.CutoffCheck)
        Me.CutoffFrame.Controls.Add(Me.CashBasis)
        Me.CutoffFrame.Controls.Add(Me.TaxCheck)
        Me.CutoffFrame.Controls.Add(Me.SuperCheck)
        Me.CutoffFrame.Controls.Add(Me.SelectCutoffDateBut)
        Me.CutoffFrame.Controls.Add(Me.CutoffDate)
        Me.CutoffFrame.Location = New System.Drawing.Point(225, 271)
        Me.CutoffFrame.Name = "CutoffFrame"
        Me.CutoffFrame.Size = New System.Drawing.Size(650, 56)
        Me.CutoffFrame.TabIndex = 255
        Me.CutoffFrame.TabStop = False
        Me.CutoffFrame.Text = "Accounts to show"
        Me.CutoffFrame.Visible = False
        '
        'RoundBut
        '
        Me.RoundBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.RoundBut.Image = CType(resources.GetObject("RoundBut.Image"), System.Drawing.Image)
        Me.RoundBut.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RoundBut.Location = New System.Drawing.Point(542, 17)
        Me.RoundBut.Name = "RoundBut"
        Me.RoundBut.Size = New System.Drawing.Size(100, 30)
        Me.RoundBut.TabIndex = 251
        Me.RoundBut.Text = "Rounding"
        Me.RoundBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.RoundBut.UseVisualStyleBackColor = True
        '
        'CutoffCheck
        '
        Me.CutoffCheck.AutoSize = True
        Me.CutoffCheck.Location = New System.Drawing.Point(305, 23)
        Me.CutoffCheck.Name = "CutoffCheck"
        Me.CutoffCheck.Size = New System.Drawing.Size(141, 18)
        Me.CutoffCheck.TabIndex = 52
        Me.CutoffCheck.Text = "Show balances as of:"
        Me.CutoffCheck.UseVisualStyleBackColor = True
        '
        'CashBasis
        '
        Me.CashBasis.AutoSize = True
        Me.CashBasis.Location = New System.Drawing.Point(209, 23)
        Me.CashBasis.Name = "CashBasis"
        Me.CashBasis.Size = New System.Drawing.Size(80, 18)
        Me.CashBasis.TabIndex = 51
        Me.CashBasis.Text = "Cash basis"
        Me.CashBasis.UseVisualStyleBackColor = True
        '
        'TaxCheck
        '
        Me.TaxCheck.AutoSize = True
        Me.TaxCheck.Location = New System.Drawing.Point(140, 23)
        Me.TaxCheck.Name = "TaxCheck"
        Me.TaxCheck.Size = New System.Drawing.Size(46, 18)
        Me.TaxCheck.TabIndex = 50
        Me.TaxCheck.Text = "Tax"
        Me.TaxCheck.UseVisualStyleBackColor = True
        '
        'SuperCheck
        '
        Me.SuperCheck.AutoSize = True
        Me.SuperCheck.Location = New System.Drawing.Point(17, 23)
        Me.SuperCheck.Name = "SuperCheck"
        Me.SuperCheck.Size = New System.Drawing.Size(98, 18)
        Me.SuperCheck.TabIndex = 49
        Me.SuperCheck.Text = "Payroll liability"
        Me.SuperCheck.UseVisualStyleBackColor = True
        '
        'SelectCutoffDateBut
        '
        Me.SelectCutoffDateBut.Location = New System.Drawing.Point(514, 20)
        Me.SelectCutoffDateBut.Name = "SelectCutoffDateBut"
        Me.SelectCutoffDateBut.Size = New System.Drawing.Size(16, 24)
        Me.SelectCutoffDateBut.TabIndex = 47
        Me.SelectCutoffDateBut.UseVisualStyleBackColor = True
        '
        'CutoffDate
        '
        Me.CutoffDate.Location = New System.Drawing.Point(446, 21)
        Me.CutoffDate.Margin = New System.Windows.Forms.Padding(5)
        Me.CutoffDate.MaxLength = 100
        Me.CutoffDate.Name = "CutoffDate"
        Me.CutoffDate.Size = New System.Drawing.Size(68, 22)
        Me.CutoffDate.TabIndex = 45
        Me.CutoffDate.Tag = ""
        '
        'Remainder
        '
        Me.Remainder.Location = New System.Drawing.Point(587, 144)
        Me.Remainder.Margin = New System.Windows.Forms.Padding(5)
        Me.Remainder.MaxLength = 100
        Me.Remainder.Name = "Remainder"
        Me.Remainder.Size = New System.Drawing.Size(82, 22)
        Me.Remainder.TabIndex = 256
        Me.Remainder.Tag = "MoneyField"
        Me.Remainder.Visible = False
        '
        'A_AllocGrid
        '
        Me.A_AllocGrid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.A_AllocGrid.DefaultAutoGroupRow.Height = 19
        Me.A_AllocGrid.DefaultCol.AllowMoving = False
        Me.A_AllocGrid.DefaultRow.Height = 19
        Me.A_AllocGrid.DefaultRow.NormalCellHeight = 19
        Me.A_AllocGrid.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.A_AllocGrid.Header.Height = 18
        Me.A_AllocGrid.Location = New System.Drawing.Point(197, 353)
        Me.A_AllocGrid.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.A_AllocGrid.Name = "A_AllocGrid"
        Me.A_AllocGrid.ReadOnly = True
        Me.A_AllocGrid.RowMode = True
        Me.A_AllocGrid.ShowControlsInAllCells = False
        Me.A_AllocGrid.SingleClickEdit = True
        Me.A_AllocGrid.Size = New System.Drawing.Size(699, 180)
        Me.A_AllocGrid.StretchComboButton = True
        Me.A_AllocGrid.TabIndex = 257
        '
        'BillBotPanel
        '
        Me.BillBotPanel.Controls.Add(Me.FindRefBut)
        Me.BillBotPanel.Controls.Add(Me.Label9)
        Me.BillBotPanel.Controls.Add(Me.FindRefBox)
        Me.BillBotPanel.Controls.Add(Me.ClearBut)
        Me.BillBotPanel.Controls.Add(Me.AllocRemainderBut)
        Me.BillBotPanel.Controls.Add(Me.RemainderLabel)
        Me.BillBotPanel.Controls.Add(Me.RemainderTitle)
        Me.BillBotPanel.Controls.Add(Me.AllocatedLabel)
        Me.BillBotPanel.Controls.Add(Me.AllocatedTitle)
        Me.BillBotPanel.Location = New System.Drawing.Point(8, 592)
        Me.BillBotPanel.Name = "BillBotPanel"
        Me.BillBotPanel.Size = New System.Drawing.Size(1025, 45)
        Me.BillBotPanel.TabIndex = 258
        '
        'AccountBotPanel
        '
        Me.AccountBotPanel.Controls.Add(Me.A_ClearBut)
        Me.AccountBotPanel.Controls.Add(Me.A_AllocRemainderBut)
        Me.AccountBotPanel.Controls.Add(Me.A_RemainderLabel)
        Me.AccountBotPanel.Controls.Add(Me.Label16)
        Me.AccountBotPanel.Controls.Add(Me.A_AllocatedLabel)
        Me.AccountBotPanel.Controls.Add(Me.Label18)
        Me.AccountBotPanel.Controls.Add(Me.Button1)
        Me.AccountBotPanel.Controls.Add(Me.Label6)
        Me.AccountBotPanel.Controls.Add(Me.TextBox1)
        Me.AccountBotPanel.Controls.Add(Me.Button2)
        Me.AccountBotPanel.Controls.Add(Me.Button3)
        Me.AccountBotPanel.Controls.Add(Me.Label10)
        Me.AccountBotPanel.Controls.Add(Me.Label11)
        Me.AccountBotPanel.Controls.Add(Me.Label12)
        Me.AccountBotPanel.Controls.Add(Me.Label13)
        Me.AccountBotPanel.Location = New System.Drawing.Point(8, 526)
        Me.AccountBotPanel.Name = "AccountBotPanel"
        Me.AccountBotPanel.Size = New System.Drawing.Size(1025, 45)
        Me.AccountBotPanel.TabIndex = 259
        '
        'A_ClearBut
        '
        Me.A_ClearBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.A_ClearBut.Image = CType(resources.GetObject("A_ClearBut.Image"), System.Drawing.Image)
        Me.A_ClearBut.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.A_ClearBut.Location = New System.Drawing.Point(916, 7)
        Me.A_ClearBut.Name = "A_ClearBut"
        Me.A_ClearBut.Size = New System.Drawing.Size(100, 30)
        Me.A_ClearBut.TabIndex = 259
        Me.A_ClearBut.Text = "Clear"
        Me.A_ClearBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.A_ClearBut.UseVisualStyleBackColor = True
        '
        'A_AllocRemainderBut
        '
        Me.A_AllocRemainderBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.A_AllocRemainderBut.Image = CType(resources.GetObject("A_AllocRemainderBut.Image"), System.Drawing.Image)
        Me.A_AllocRemainderBut.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.A_AllocRemainderBut.Location = New System.Drawing.Point(754, 7)
        Me.A_AllocRemainderBut.Name = "A_AllocRemainderBut"
        Me.A_AllocRemainderBut.Size = New System.Drawing.Size(100, 30)
        Me.A_AllocRemainderBut.TabIndex = 258
        Me.A_AllocRemainderBut.Text = "Select all"
        Me.A_AllocRemainderBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.A_AllocRemainderBut.UseVisualStyleBackColor = True
        '
        'A_RemainderLabel
        '
        Me.A_RemainderLabel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.A_RemainderLabel.BackColor = System.Drawing.Color.White
        Me.A_RemainderLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.A_RemainderLabel.Location = New System.Drawing.Point(360, ThisBillCol)
        Me.A_RemainderLabel.Name = "A_RemainderLabel"
        Me.A_RemainderLabel.Size = New System.Drawing.Size(109, 24)
        Me.A_RemainderLabel.TabIndex = 257
        Me.A_RemainderLabel.Text = "Remainder"
        Me.A_RemainderLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label16
        '
        Me.Label16.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label16.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label16.Location = New System.Drawing.Point(252, ThisBillCol)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(109, 24)
        Me.Label16.TabIndex = 256
        Me.Label16.Text = "Remainder"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'A_AllocatedLabel
        '
        Me.A_AllocatedLabel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.A_AllocatedLabel.BackColor = System.Drawing.Color.White
        Me.A_AllocatedLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.A_AllocatedLabel.Location = New System.Drawing.Point(115, ThisBillCol)
        Me.A_AllocatedLabel.Name = "A_AllocatedLabel"
        Me.A_AllocatedLabel.Size = New System.Drawing.Size(109, 24)
        Me.A_AllocatedLabel.TabIndex = 255
        Me.A_AllocatedLabel.Text = "Allocated"
        Me.A_AllocatedLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label18
        '
        Me.Label18.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label18.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label18.Location = New System.Drawing.Point(7, ThisBillCol)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(109, 24)
        Me.Label18.TabIndex = 254
        Me.Label18.Text = "Allocated"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Button1
        '
        Me.Button1.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Button1.Image = CType(resources.GetObject("Button1.Image"), System.Drawing.Image)
        Me.Button1.Location = New System.Drawing.Point(1086, -44)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(27, 24)
        Me.Button1.TabIndex = 253
        Me.Button1.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(914, -40)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(90, 14)
        Me.Label6.TabIndex = 252
        Me.Label6.Text = "Find reference:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TextBox1
        '
        Me.TextBox1.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.TextBox1.Location = New System.Drawing.Point(1004, -43)
        Me.TextBox1.Margin = New System.Windows.Forms.Padding(5)
        Me.TextBox1.MaxLength = 100
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(82, 22)
        Me.TextBox1.TabIndex = 251
        Me.TextBox1.Tag = ""
        '
        'Button2
        '
        Me.Button2.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Button2.Image = CType(resources.GetObject("Button2.Image"), System.Drawing.Image)
        Me.Button2.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button2.Location = New System.Drawing.Point(1315, -50)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(113, 34)
        Me.Button2.TabIndex = 250
        Me.Button2.Text = "Clear"
        Me.Button2.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Button3.Image = CType(resources.GetObject("Button3.Image"), System.Drawing.Image)
        Me.Button3.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button3.Location = New System.Drawing.Point(1155, -50)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(113, 34)
        Me.Button3.TabIndex = 249
        Me.Button3.Text = "Select all"
        Me.Button3.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.Button3.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label10.BackColor = System.Drawing.Color.White
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label10.Location = New System.Drawing.Point(771, -45)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(109, 24)
        Me.Label10.TabIndex = 247
        Me.Label10.Text = "Remainder"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label11.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label11.Location = New System.Drawing.Point(663, -45)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(109, 24)
        Me.Label11.TabIndex = 246
        Me.Label11.Text = "Remainder"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label12
        '
        Me.Label12.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label12.BackColor = System.Drawing.Color.White
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label12.Location = New System.Drawing.Point(526, -45)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(109, 24)
        Me.Label12.TabIndex = 245
        Me.Label12.Text = "Allocated"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label13
        '
        Me.Label13.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Label13.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Label13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label13.Location = New System.Drawing.Point(418, -45)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(109, 24)
        Me.Label13.TabIndex = 244
        Me.Label13.Text = "Allocated"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BillPaymentForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1038, 729)
        Me.Controls.Add(Me.AccountBotPanel)
        Me.Controls.Add(Me.BillBotPanel)
        Me.Controls.Add(Me.A_AllocGrid)
        Me.Controls.Add(Me.Remainder)
        Me.Controls.Add(Me.CutoffFrame)
        Me.Controls.Add(Me.OnHold)
        Me.Controls.Add(Me.BillShowFrame)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Record)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.ChooseAccountBut)
        Me.Controls.Add(Me.FullAccount)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Media)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.PaymentAmount)
        Me.Controls.Add(Me.SentDate)
        Me.Controls.Add(Me.Paid)
        Me.Controls.Add(Me.POTotalInc)
        Me.Controls.Add(Me.Email)
        Me.Controls.Add(Me.IncSub)
        Me.Controls.Add(Me.Unallocated)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.CurrentBalance)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Terms)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.DepositID)
        Me.Controls.Add(Me.AccountID)
        Me.Controls.Add(Me.TickPic)
        Me.Controls.Add(Me.BillBut)
        Me.Controls.Add(Me.PaymentID)
        Me.Controls.Add(Me.SupplierID)
        Me.Controls.Add(Me.POID)
        Me.Controls.Add(Me.MediaTypeID)
        Me.Controls.Add(Me.ChangeDateBut)
        Me.Controls.Add(Me.DateLabel)
        Me.Controls.Add(Me.PaymentDate)
        Me.Controls.Add(Me.ClientLabel)
        Me.Controls.Add(Me.ChooseSupplierBut)
        Me.Controls.Add(Me.Supplier)
        Me.Controls.Add(Me.NextBut)
        Me.Controls.Add(Me.PrevBut)
        Me.Controls.Add(Me.EmailBut)
        Me.Controls.Add(Me.PrintBut)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.CancelBut)
        Me.Controls.Add(Me.PaymentsBut)
        Me.Controls.Add(Me.AllocGrid)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "BillPaymentForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Bill payment"
        CType(Me.TickPic, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AllocGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BillShowFrame.ResumeLayout(False)
        Me.BillShowFrame.PerformLayout()
        Me.CutoffFrame.ResumeLayout(False)
        Me.CutoffFrame.PerformLayout()
        CType(Me.A_AllocGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.BillBotPanel.ResumeLayout(False)
        Me.BillBotPanel.PerformLayout()
        Me.AccountBotPanel.ResumeLayout(False)
        Me.AccountBotPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout

End Sub

End Class
