<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReconcileForm
    Inherits Automation.MyBaseFormClass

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ReconcileForm))
        Me.AccountFrame = New System.Windows.Forms.GroupBox()
        Me.RWDateBut = New System.Windows.Forms.Button()
        Me.ReconcileDate = New System.Windows.Forms.TextBox()
        Me.StatementNo = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.FullAccount = New System.Windows.Forms.TextBox()
        Me.CBal = New System.Windows.Forms.TextBox()
        Me.OBal = New System.Windows.Forms.TextBox()
        Me.Difference = New System.Windows.Forms.TextBox()
        Me.Cleared = New System.Windows.Forms.TextBox()
        Me.ReconcileID = New System.Windows.Forms.TextBox()
        Me.AccountID = New System.Windows.Forms.TextBox()
        Me.AdjustEntryID = New System.Windows.Forms.TextBox()
        Me.DBCR = New System.Windows.Forms.Label()
        Me.AccountType = New System.Windows.Forms.Label()
        Me.EarningsAccountID = New System.Windows.Forms.TextBox()
        Me.EarningsEntryID = New System.Windows.Forms.TextBox()
        Me.ChargesAccountID = New System.Windows.Forms.TextBox()
        Me.ChargesEntryID = New System.Windows.Forms.TextBox()
        Me.ExtrasFrame = New System.Windows.Forms.GroupBox()
        Me.ChooseChargesAccount = New System.Windows.Forms.Button()
        Me.ChooseEarningsAccount = New System.Windows.Forms.Button()
        Me.CreateChargeBut = New System.Windows.Forms.Button()
        Me.CreateEarnBut = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.ChargesAmount = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.EarningsAmount = New System.Windows.Forms.TextBox()
        Me.ChargesDateBut = New System.Windows.Forms.Button()
        Me.ChargesDate = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.EarningsDateBut = New System.Windows.Forms.Button()
        Me.EarningsDate = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.ChargesAccount = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.EarningsAccount = New System.Windows.Forms.TextBox()
        Me.OnHold = New System.Windows.Forms.CheckBox()
        Me.ImportBut = New System.Windows.Forms.Button()
        Me.PrintBut = New System.Windows.Forms.Button()
        Me.OKBut = New System.Windows.Forms.Button()
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.AllBut = New System.Windows.Forms.Button()
        Me.TransFrame = New System.Windows.Forms.GroupBox()
        Me.FindAmtBut = New System.Windows.Forms.Button()
        Me.FindRefBut = New System.Windows.Forms.Button()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.ShowCombo = New System.Windows.Forms.ComboBox()
        Me.FindAmt = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.FindRef = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.TransGrid = New TenTec.Windows.iGridLib.iGrid()
        Me.ImportFrame = New System.Windows.Forms.GroupBox()
        Me.ReBut = New System.Windows.Forms.Button()
        Me.ImportGrid = New TenTec.Windows.iGridLib.iGrid()
        Me.AccountFrame.SuspendLayout()
        Me.ExtrasFrame.SuspendLayout()
        Me.TransFrame.SuspendLayout()
        CType(Me.TransGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ImportFrame.SuspendLayout()
        CType(Me.ImportGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'AccountFrame
        '
        Me.AccountFrame.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.AccountFrame.Controls.Add(Me.RWDateBut)
        Me.AccountFrame.Controls.Add(Me.ReconcileDate)
        Me.AccountFrame.Controls.Add(Me.StatementNo)
        Me.AccountFrame.Controls.Add(Me.Label7)
        Me.AccountFrame.Controls.Add(Me.Label6)
        Me.AccountFrame.Controls.Add(Me.Label5)
        Me.AccountFrame.Controls.Add(Me.Label4)
        Me.AccountFrame.Controls.Add(Me.Label3)
        Me.AccountFrame.Controls.Add(Me.Label2)
        Me.AccountFrame.Controls.Add(Me.Label1)
        Me.AccountFrame.Controls.Add(Me.FullAccount)
        Me.AccountFrame.Controls.Add(Me.CBal)
        Me.AccountFrame.Controls.Add(Me.OBal)
        Me.AccountFrame.Controls.Add(Me.Difference)
        Me.AccountFrame.Controls.Add(Me.Cleared)
        Me.AccountFrame.Location = New System.Drawing.Point(376, 12)
        Me.AccountFrame.Name = "AccountFrame"
        Me.AccountFrame.Size = New System.Drawing.Size(761, 83)
        Me.AccountFrame.TabIndex = 0
        Me.AccountFrame.TabStop = False
        Me.AccountFrame.Text = "Reconciliation"
        '
        'RWDateBut
        '
        Me.RWDateBut.Location = New System.Drawing.Point(140, 48)
        Me.RWDateBut.Name = "RWDateBut"
        Me.RWDateBut.Size = New System.Drawing.Size(16, 24)
        Me.RWDateBut.TabIndex = 48
        Me.RWDateBut.UseVisualStyleBackColor = True
        '
        'ReconcileDate
        '
        Me.ReconcileDate.Location = New System.Drawing.Point(72, 49)
        Me.ReconcileDate.Margin = New System.Windows.Forms.Padding(5)
        Me.ReconcileDate.MaxLength = 100
        Me.ReconcileDate.Name = "ReconcileDate"
        Me.ReconcileDate.Size = New System.Drawing.Size(68, 22)
        Me.ReconcileDate.TabIndex = 47
        Me.ReconcileDate.Tag = "DateField"
        '
        'StatementNo
        '
        Me.StatementNo.Location = New System.Drawing.Point(269, 49)
        Me.StatementNo.Name = "StatementNo"
        Me.StatementNo.Size = New System.Drawing.Size(83, 22)
        Me.StatementNo.TabIndex = 13
        Me.StatementNo.Tag = "TextField"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(174, 52)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(89, 14)
        Me.Label7.TabIndex = 12
        Me.Label7.Text = "Statement No."
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(594, 52)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(63, 14)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "Difference"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(594, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(47, 14)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Cleared"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(379, 52)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(89, 14)
        Me.Label4.TabIndex = 9
        Me.Label4.Text = "Closing balance"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(379, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(98, 14)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Opening balance"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 52)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(33, 14)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Date"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 14)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Account"
        '
        'FullAccount
        '
        Me.FullAccount.Location = New System.Drawing.Point(72, 21)
        Me.FullAccount.Name = "FullAccount"
        Me.FullAccount.ReadOnly = True
        Me.FullAccount.Size = New System.Drawing.Size(280, 22)
        Me.FullAccount.TabIndex = 5
        Me.FullAccount.Tag = "Account_TextField"
        '
        'CBal
        '
        Me.CBal.Location = New System.Drawing.Point(483, 49)
        Me.CBal.Name = "CBal"
        Me.CBal.Size = New System.Drawing.Size(83, 22)
        Me.CBal.TabIndex = 3
        Me.CBal.Tag = "MoneyField"
        '
        'OBal
        '
        Me.OBal.Location = New System.Drawing.Point(483, 21)
        Me.OBal.Name = "OBal"
        Me.OBal.ReadOnly = True
        Me.OBal.Size = New System.Drawing.Size(83, 22)
        Me.OBal.TabIndex = 2
        Me.OBal.Tag = "MoneyField"
        '
        'Difference
        '
        Me.Difference.Location = New System.Drawing.Point(666, 49)
        Me.Difference.Name = "Difference"
        Me.Difference.ReadOnly = True
        Me.Difference.Size = New System.Drawing.Size(83, 22)
        Me.Difference.TabIndex = 1
        '
        'Cleared
        '
        Me.Cleared.Location = New System.Drawing.Point(666, 21)
        Me.Cleared.Name = "Cleared"
        Me.Cleared.ReadOnly = True
        Me.Cleared.Size = New System.Drawing.Size(83, 22)
        Me.Cleared.TabIndex = 0
        '
        'ReconcileID
        '
        Me.ReconcileID.Location = New System.Drawing.Point(12, 12)
        Me.ReconcileID.Name = "ReconcileID"
        Me.ReconcileID.Size = New System.Drawing.Size(83, 22)
        Me.ReconcileID.TabIndex = 3
        Me.ReconcileID.Tag = "AutoField"
        Me.ReconcileID.Visible = False
        '
        'AccountID
        '
        Me.AccountID.Location = New System.Drawing.Point(12, 40)
        Me.AccountID.Name = "AccountID"
        Me.AccountID.Size = New System.Drawing.Size(83, 22)
        Me.AccountID.TabIndex = 4
        Me.AccountID.Tag = "NumberField"
        Me.AccountID.Visible = False
        '
        'AdjustEntryID
        '
        Me.AdjustEntryID.Location = New System.Drawing.Point(12, 68)
        Me.AdjustEntryID.Name = "AdjustEntryID"
        Me.AdjustEntryID.Size = New System.Drawing.Size(83, 22)
        Me.AdjustEntryID.TabIndex = 5
        Me.AdjustEntryID.Tag = "NumberField"
        Me.AdjustEntryID.Visible = False
        '
        'DBCR
        '
        Me.DBCR.AutoSize = True
        Me.DBCR.Location = New System.Drawing.Point(113, 47)
        Me.DBCR.Name = "DBCR"
        Me.DBCR.Size = New System.Drawing.Size(36, 14)
        Me.DBCR.TabIndex = 6
        Me.DBCR.Text = "DBCR"
        Me.DBCR.Visible = False
        '
        'AccountType
        '
        Me.AccountType.AutoSize = True
        Me.AccountType.Location = New System.Drawing.Point(113, 61)
        Me.AccountType.Name = "AccountType"
        Me.AccountType.Size = New System.Drawing.Size(81, 14)
        Me.AccountType.TabIndex = 7
        Me.AccountType.Text = "AccountType"
        Me.AccountType.Visible = False
        '
        'EarningsAccountID
        '
        Me.EarningsAccountID.Location = New System.Drawing.Point(12, 117)
        Me.EarningsAccountID.Name = "EarningsAccountID"
        Me.EarningsAccountID.Size = New System.Drawing.Size(83, 22)
        Me.EarningsAccountID.TabIndex = 8
        Me.EarningsAccountID.Tag = ""
        Me.EarningsAccountID.Visible = False
        '
        'EarningsEntryID
        '
        Me.EarningsEntryID.Location = New System.Drawing.Point(113, 117)
        Me.EarningsEntryID.Name = "EarningsEntryID"
        Me.EarningsEntryID.Size = New System.Drawing.Size(83, 22)
        Me.EarningsEntryID.TabIndex = 9
        Me.EarningsEntryID.Tag = "NumberField"
        Me.EarningsEntryID.Visible = False
        '
        'ChargesAccountID
        '
        Me.ChargesAccountID.Location = New System.Drawing.Point(12, 145)
        Me.ChargesAccountID.Name = "ChargesAccountID"
        Me.ChargesAccountID.Size = New System.Drawing.Size(83, 22)
        Me.ChargesAccountID.TabIndex = 10
        Me.ChargesAccountID.Tag = ""
        Me.ChargesAccountID.Visible = False
        '
        'ChargesEntryID
        '
        Me.ChargesEntryID.Location = New System.Drawing.Point(113, 145)
        Me.ChargesEntryID.Name = "ChargesEntryID"
        Me.ChargesEntryID.Size = New System.Drawing.Size(83, 22)
        Me.ChargesEntryID.TabIndex = 11
        Me.ChargesEntryID.Tag = "NumberField"
        Me.ChargesEntryID.Visible = False
        '
        'ExtrasFrame
        '
        Me.ExtrasFrame.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.ExtrasFrame.Controls.Add(Me.ChooseChargesAccount)
        Me.ExtrasFrame.Controls.Add(Me.ChooseEarningsAccount)
        Me.ExtrasFrame.Controls.Add(Me.CreateChargeBut)
        Me.ExtrasFrame.Controls.Add(Me.CreateEarnBut)
        Me.ExtrasFrame.Controls.Add(Me.Label13)
        Me.ExtrasFrame.Controls.Add(Me.ChargesAmount)
        Me.ExtrasFrame.Controls.Add(Me.Label12)
        Me.ExtrasFrame.Controls.Add(Me.EarningsAmount)
        Me.ExtrasFrame.Controls.Add(Me.ChargesDateBut)
        Me.ExtrasFrame.Controls.Add(Me.ChargesDate)
        Me.ExtrasFrame.Controls.Add(Me.Label11)
        Me.ExtrasFrame.Controls.Add(Me.EarningsDateBut)
        Me.ExtrasFrame.Controls.Add(Me.EarningsDate)
        Me.ExtrasFrame.Controls.Add(Me.Label10)
        Me.ExtrasFrame.Controls.Add(Me.Label9)
        Me.ExtrasFrame.Controls.Add(Me.ChargesAccount)
        Me.ExtrasFrame.Controls.Add(Me.Label8)
        Me.ExtrasFrame.Controls.Add(Me.EarningsAccount)
        Me.ExtrasFrame.Location = New System.Drawing.Point(376, 101)
        Me.ExtrasFrame.Name = "ExtrasFrame"
        Me.ExtrasFrame.Size = New System.Drawing.Size(761, 83)
        Me.ExtrasFrame.TabIndex = 12
        Me.ExtrasFrame.TabStop = False
        Me.ExtrasFrame.Text = "Additional transactions"
        '
        'ChooseChargesAccount
        '
        Me.ChooseChargesAccount.Location = New System.Drawing.Point(326, 48)
        Me.ChooseChargesAccount.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ChooseChargesAccount.Name = "ChooseChargesAccount"
        Me.ChooseChargesAccount.Size = New System.Drawing.Size(27, 24)
        Me.ChooseChargesAccount.TabIndex = 62
        Me.ChooseChargesAccount.Text = "..."
        Me.ChooseChargesAccount.UseVisualStyleBackColor = True
        '
        'ChooseEarningsAccount
        '
        Me.ChooseEarningsAccount.Location = New System.Drawing.Point(326, 20)
        Me.ChooseEarningsAccount.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ChooseEarningsAccount.Name = "ChooseEarningsAccount"
        Me.ChooseEarningsAccount.Size = New System.Drawing.Size(27, 24)
        Me.ChooseEarningsAccount.TabIndex = 61
        Me.ChooseEarningsAccount.Text = "..."
        Me.ChooseEarningsAccount.UseVisualStyleBackColor = True
        '
        'CreateChargeBut
        '
        Me.CreateChargeBut.Image = CType(resources.GetObject("CreateChargeBut.Image"), System.Drawing.Image)
        Me.CreateChargeBut.Location = New System.Drawing.Point(654, 45)
        Me.CreateChargeBut.Name = "CreateChargeBut"
        Me.CreateChargeBut.Size = New System.Drawing.Size(100, 30)
        Me.CreateChargeBut.TabIndex = 60
        Me.CreateChargeBut.Text = "Create"
        Me.CreateChargeBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CreateChargeBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.CreateChargeBut.UseVisualStyleBackColor = True
        '
        'CreateEarnBut
        '
        Me.CreateEarnBut.Image = CType(resources.GetObject("CreateEarnBut.Image"), System.Drawing.Image)
        Me.CreateEarnBut.Location = New System.Drawing.Point(654, 16)
        Me.CreateEarnBut.Name = "CreateEarnBut"
        Me.CreateEarnBut.Size = New System.Drawing.Size(100, 30)
        Me.CreateEarnBut.TabIndex = 59
        Me.CreateEarnBut.Text = "Create"
        Me.CreateEarnBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CreateEarnBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.CreateEarnBut.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(501, 52)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(51, 14)
        Me.Label13.TabIndex = 58
        Me.Label13.Text = "Amount"
        '
        'ChargesAmount
        '
        Me.ChargesAmount.Location = New System.Drawing.Point(558, 49)
        Me.ChargesAmount.Name = "ChargesAmount"
        Me.ChargesAmount.Size = New System.Drawing.Size(83, 22)
        Me.ChargesAmount.TabIndex = 57
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(501, 24)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(51, 14)
        Me.Label12.TabIndex = 56
        Me.Label12.Text = "Amount"
        '
        'EarningsAmount
        '
        Me.EarningsAmount.Location = New System.Drawing.Point(558, 21)
        Me.EarningsAmount.Name = "EarningsAmount"
        Me.EarningsAmount.Size = New System.Drawing.Size(83, 22)
        Me.EarningsAmount.TabIndex = 55
        '
        'ChargesDateBut
        '
        Me.ChargesDateBut.Location = New System.Drawing.Point(472, 48)
        Me.ChargesDateBut.Name = "ChargesDateBut"
        Me.ChargesDateBut.Size = New System.Drawing.Size(16, 24)
        Me.ChargesDateBut.TabIndex = 54
        Me.ChargesDateBut.UseVisualStyleBackColor = True
        '
        'ChargesDate
        '
        Me.ChargesDate.Location = New System.Drawing.Point(404, 49)
        Me.ChargesDate.Margin = New System.Windows.Forms.Padding(5)
        Me.ChargesDate.MaxLength = 100
        Me.ChargesDate.Name = "ChargesDate"
        Me.ChargesDate.Size = New System.Drawing.Size(68, 22)
        Me.ChargesDate.TabIndex = 53
        Me.ChargesDate.Tag = ""
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(367, 52)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(33, 14)
        Me.Label11.TabIndex = 52
        Me.Label11.Text = "Date"
        '
        'EarningsDateBut
        '
        Me.EarningsDateBut.Location = New System.Drawing.Point(472, 20)
        Me.EarningsDateBut.Name = "EarningsDateBut"
        Me.EarningsDateBut.Size = New System.Drawing.Size(16, 24)
        Me.EarningsDateBut.TabIndex = 51
        Me.EarningsDateBut.UseVisualStyleBackColor = True
        '
        'EarningsDate
        '
        Me.EarningsDate.Location = New System.Drawing.Point(404, 21)
        Me.EarningsDate.Margin = New System.Windows.Forms.Padding(5)
        Me.EarningsDate.MaxLength = 100
        Me.EarningsDate.Name = "EarningsDate"
        Me.EarningsDate.Size = New System.Drawing.Size(68, 22)
        Me.EarningsDate.TabIndex = 50
        Me.EarningsDate.Tag = ""
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(367, 24)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(33, 14)
        Me.Label10.TabIndex = 49
        Me.Label10.Text = "Date"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(12, 52)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(50, 14)
        Me.Label9.TabIndex = 10
        Me.Label9.Text = "Charges"
        '
        'ChargesAccount
        '
        Me.ChargesAccount.Location = New System.Drawing.Point(72, 49)
        Me.ChargesAccount.Name = "ChargesAccount"
        Me.ChargesAccount.ReadOnly = True
        Me.ChargesAccount.Size = New System.Drawing.Size(254, 22)
        Me.ChargesAccount.TabIndex = 9
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(12, 24)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(52, 14)
        Me.Label8.TabIndex = 8
        Me.Label8.Text = "Earnings"
        '
        'EarningsAccount
        '
        Me.EarningsAccount.Location = New System.Drawing.Point(72, 21)
        Me.EarningsAccount.Name = "EarningsAccount"
        Me.EarningsAccount.ReadOnly = True
        Me.EarningsAccount.Size = New System.Drawing.Size(254, 22)
        Me.EarningsAccount.TabIndex = 7
        '
        'OnHold
        '
        Me.OnHold.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.OnHold.AutoSize = True
        Me.OnHold.Location = New System.Drawing.Point(1162, 49)
        Me.OnHold.Name = "OnHold"
        Me.OnHold.Size = New System.Drawing.Size(69, 18)
        Me.OnHold.TabIndex = 13
        Me.OnHold.Tag = "CheckField"
        Me.OnHold.Text = "On hold"
        Me.OnHold.UseVisualStyleBackColor = True
        '
        'ImportBut
        '
        Me.ImportBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ImportBut.Image = CType(resources.GetObject("ImportBut.Image"), System.Drawing.Image)
        Me.ImportBut.Location = New System.Drawing.Point(816, 460)
        Me.ImportBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ImportBut.Name = "ImportBut"
        Me.ImportBut.Size = New System.Drawing.Size(78, 67)
        Me.ImportBut.TabIndex = 26
        Me.ImportBut.Text = "Import"
        Me.ImportBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ImportBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ImportBut.UseVisualStyleBackColor = True
        '
        'PrintBut
        '
        Me.PrintBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.PrintBut.Image = CType(resources.GetObject("PrintBut.Image"), System.Drawing.Image)
        Me.PrintBut.Location = New System.Drawing.Point(617, 460)
        Me.PrintBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PrintBut.Name = "PrintBut"
        Me.PrintBut.Size = New System.Drawing.Size(78, 67)
        Me.PrintBut.TabIndex = 25
        Me.PrintBut.Text = "Print"
        Me.PrintBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PrintBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.PrintBut.UseVisualStyleBackColor = True
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBut.Image = CType(resources.GetObject("OKBut.Image"), System.Drawing.Image)
        Me.OKBut.Location = New System.Drawing.Point(1422, 460)
        Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 67)
        Me.OKBut.TabIndex = 23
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
        Me.CancelBut.Location = New System.Drawing.Point(13, 460)
        Me.CancelBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.Size = New System.Drawing.Size(78, 67)
        Me.CancelBut.TabIndex = 22
        Me.CancelBut.TabStop = False
        Me.CancelBut.Text = "Cancel"
        Me.CancelBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CancelBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CancelBut.UseMnemonic = False
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'AllBut
        '
        Me.AllBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.AllBut.Image = CType(resources.GetObject("AllBut.Image"), System.Drawing.Image)
        Me.AllBut.Location = New System.Drawing.Point(717, 460)
        Me.AllBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.AllBut.Name = "AllBut"
        Me.AllBut.Size = New System.Drawing.Size(78, 67)
        Me.AllBut.TabIndex = 24
        Me.AllBut.Text = "All"
        Me.AllBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.AllBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.AllBut.UseVisualStyleBackColor = True
        '
        'TransFrame
        '
        Me.TransFrame.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TransFrame.Controls.Add(Me.FindAmtBut)
        Me.TransFrame.Controls.Add(Me.FindRefBut)
        Me.TransFrame.Controls.Add(Me.Label16)
        Me.TransFrame.Controls.Add(Me.ShowCombo)
        Me.TransFrame.Controls.Add(Me.FindAmt)
        Me.TransFrame.Controls.Add(Me.Label15)
        Me.TransFrame.Controls.Add(Me.FindRef)
        Me.TransFrame.Controls.Add(Me.Label14)
        Me.TransFrame.Controls.Add(Me.TransGrid)
        Me.TransFrame.Location = New System.Drawing.Point(13, 190)
        Me.TransFrame.Name = "TransFrame"
        Me.TransFrame.Size = New System.Drawing.Size(781, 255)
        Me.TransFrame.TabIndex = 27
        Me.TransFrame.TabStop = False
        Me.TransFrame.Text = "Transactions"
        '
        'FindAmtBut
        '
        Me.FindAmtBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.FindAmtBut.Image = CType(resources.GetObject("FindAmtBut.Image"), System.Drawing.Image)
        Me.FindAmtBut.Location = New System.Drawing.Point(430, 222)
        Me.FindAmtBut.Name = "FindAmtBut"
        Me.FindAmtBut.Size = New System.Drawing.Size(26, 24)
        Me.FindAmtBut.TabIndex = 109
        Me.FindAmtBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.FindAmtBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.FindAmtBut.UseVisualStyleBackColor = True
        '
        'FindRefBut
        '
        Me.FindRefBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.FindRefBut.Image = CType(resources.GetObject("FindRefBut.Image"), System.Drawing.Image)
        Me.FindRefBut.Location = New System.Drawing.Point(200, 222)
        Me.FindRefBut.Name = "FindRefBut"
        Me.FindRefBut.Size = New System.Drawing.Size(26, 24)
        Me.FindRefBut.TabIndex = 108
        Me.FindRefBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.FindRefBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.FindRefBut.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(505, 226)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(38, 14)
        Me.Label16.TabIndex = 107
        Me.Label16.Text = "Show"
        '
        'ShowCombo
        '
        Me.ShowCombo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ShowCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ShowCombo.FormattingEnabled = True
        Me.ShowCombo.Items.AddRange(New Object() {"All", "Debits only", "Credits only"})
        Me.ShowCombo.Location = New System.Drawing.Point(549, 223)
        Me.ShowCombo.Name = "ShowCombo"
        Me.ShowCombo.Size = New System.Drawing.Size(107, 22)
        Me.ShowCombo.TabIndex = 106
        '
        'FindAmt
        '
        Me.FindAmt.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.FindAmt.Location = New System.Drawing.Point(347, 223)
        Me.FindAmt.Name = "FindAmt"
        Me.FindAmt.Size = New System.Drawing.Size(83, 22)
        Me.FindAmt.TabIndex = 105
        '
        'Label15
        '
        Me.Label15.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(266, 226)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(75, 14)
        Me.Label15.TabIndex = 104
        Me.Label15.Text = "Find amount"
        '
        'FindRef
        '
        Me.FindRef.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.FindRef.Location = New System.Drawing.Point(100, 223)
        Me.FindRef.Name = "FindRef"
        Me.FindRef.Size = New System.Drawing.Size(100, 22)
        Me.FindRef.TabIndex = 103
        '
        'Label14
        '
        Me.Label14.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(5, 226)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(86, 14)
        Me.Label14.TabIndex = 102
        Me.Label14.Text = "Find reference"
        '
        'TransGrid
        '
        Me.TransGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TransGrid.DefaultAutoGroupRow.Height = 19
        Me.TransGrid.DefaultCol.AllowMoving = False
        Me.TransGrid.DefaultRow.Height = 19
        Me.TransGrid.DefaultRow.NormalCellHeight = 19
        Me.TransGrid.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.TransGrid.Footer.Visible = True
        Me.TransGrid.Header.Height = 18
        Me.TransGrid.Location = New System.Drawing.Point(7, 21)
        Me.TransGrid.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TransGrid.Name = "TransGrid"
        Me.TransGrid.ReadOnly = True
        Me.TransGrid.RowMode = True
        Me.TransGrid.Size = New System.Drawing.Size(767, 192)
        Me.TransGrid.TabIndex = 101
        '
        'ImportFrame
        '
        Me.ImportFrame.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ImportFrame.Controls.Add(Me.ReBut)
        Me.ImportFrame.Controls.Add(Me.ImportGrid)
        Me.ImportFrame.Location = New System.Drawing.Point(800, 190)
        Me.ImportFrame.Name = "ImportFrame"
        Me.ImportFrame.Size = New System.Drawing.Size(700, 255)
        Me.ImportFrame.TabIndex = 28
        Me.ImportFrame.TabStop = False
        Me.ImportFrame.Text = "Import file"
        Me.ImportFrame.Visible = False
        '
        'ReBut
        '
        Me.ReBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ReBut.Image = CType(resources.GetObject("ReBut.Image"), System.Drawing.Image)
        Me.ReBut.Location = New System.Drawing.Point(300, 218)
        Me.ReBut.Name = "ReBut"
        Me.ReBut.Size = New System.Drawing.Size(100, 30)
        Me.ReBut.TabIndex = 103
        Me.ReBut.Text = "Reprocess"
        Me.ReBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ReBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ReBut.UseVisualStyleBackColor = True
        '
        'ImportGrid
        '
        Me.ImportGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ImportGrid.DefaultAutoGroupRow.Height = 19
        Me.ImportGrid.DefaultCol.AllowMoving = False
        Me.ImportGrid.DefaultRow.Height = 19
        Me.ImportGrid.DefaultRow.NormalCellHeight = 19
        Me.ImportGrid.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.ImportGrid.Header.Height = 18
        Me.ImportGrid.Location = New System.Drawing.Point(7, 21)
        Me.ImportGrid.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ImportGrid.Name = "ImportGrid"
        Me.ImportGrid.ReadOnly = True
        Me.ImportGrid.RowMode = True
        Me.ImportGrid.Size = New System.Drawing.Size(686, 192)
        Me.ImportGrid.TabIndex = 102
        '
        'ReconcileForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1513, 539)
        Me.Controls.Add(Me.ImportFrame)
        Me.Controls.Add(Me.TransFrame)
        Me.Controls.Add(Me.ImportBut)
        Me.Controls.Add(Me.PrintBut)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.CancelBut)
        Me.Controls.Add(Me.AllBut)
        Me.Controls.Add(Me.OnHold)
        Me.Controls.Add(Me.ExtrasFrame)
        Me.Controls.Add(Me.ChargesEntryID)
        Me.Controls.Add(Me.ChargesAccountID)
        Me.Controls.Add(Me.EarningsEntryID)
        Me.Controls.Add(Me.EarningsAccountID)
        Me.Controls.Add(Me.AccountType)
        Me.Controls.Add(Me.DBCR)
        Me.Controls.Add(Me.AdjustEntryID)
        Me.Controls.Add(Me.AccountID)
        Me.Controls.Add(Me.ReconcileID)
        Me.Controls.Add(Me.AccountFrame)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ReconcileForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Reconcile"
        Me.AccountFrame.ResumeLayout(False)
        Me.AccountFrame.PerformLayout()
        Me.ExtrasFrame.ResumeLayout(False)
        Me.ExtrasFrame.PerformLayout()
        Me.TransFrame.ResumeLayout(False)
        Me.TransFrame.PerformLayout()
        CType(Me.TransGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ImportFrame.ResumeLayout(False)
        CType(Me.ImportGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents AccountFrame As System.Windows.Forms.GroupBox
    Friend WithEvents StatementNo As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents FullAccount As System.Windows.Forms.TextBox
    Friend WithEvents CBal As System.Windows.Forms.TextBox
    Friend WithEvents OBal As System.Windows.Forms.TextBox
    Friend WithEvents Difference As System.Windows.Forms.TextBox
    Friend WithEvents Cleared As System.Windows.Forms.TextBox
    Friend WithEvents RWDateBut As System.Windows.Forms.Button
    Friend WithEvents ReconcileDate As System.Windows.Forms.TextBox
    Friend WithEvents ReconcileID As System.Windows.Forms.TextBox
    Friend WithEvents AccountID As System.Windows.Forms.TextBox
    Friend WithEvents AdjustEntryID As System.Windows.Forms.TextBox
    Friend WithEvents DBCR As System.Windows.Forms.Label
    Friend WithEvents AccountType As System.Windows.Forms.Label
    Friend WithEvents EarningsAccountID As System.Windows.Forms.TextBox
    Friend WithEvents EarningsEntryID As System.Windows.Forms.TextBox
    Friend WithEvents ChargesAccountID As System.Windows.Forms.TextBox
    Friend WithEvents ChargesEntryID As System.Windows.Forms.TextBox
    Friend WithEvents ExtrasFrame As System.Windows.Forms.GroupBox
    Friend WithEvents CreateChargeBut As System.Windows.Forms.Button
    Friend WithEvents CreateEarnBut As System.Windows.Forms.Button
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents ChargesAmount As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents EarningsAmount As System.Windows.Forms.TextBox
    Friend WithEvents ChargesDateBut As System.Windows.Forms.Button
    Friend WithEvents ChargesDate As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents EarningsDateBut As System.Windows.Forms.Button
    Friend WithEvents EarningsDate As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents ChargesAccount As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents EarningsAccount As System.Windows.Forms.TextBox
    Friend WithEvents OnHold As System.Windows.Forms.CheckBox
    Friend WithEvents ImportBut As System.Windows.Forms.Button
    Friend WithEvents PrintBut As System.Windows.Forms.Button
    Friend WithEvents OKBut As System.Windows.Forms.Button
    Friend WithEvents CancelBut As System.Windows.Forms.Button
    Friend WithEvents AllBut As System.Windows.Forms.Button
    Friend WithEvents TransFrame As System.Windows.Forms.GroupBox
    Friend WithEvents ImportFrame As System.Windows.Forms.GroupBox
    Friend WithEvents TransGrid As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents ReBut As System.Windows.Forms.Button
    Friend WithEvents ImportGrid As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents FindRefBut As System.Windows.Forms.Button
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents ShowCombo As System.Windows.Forms.ComboBox
    Friend WithEvents FindAmt As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents FindRef As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents FindAmtBut As System.Windows.Forms.Button
    Friend WithEvents ChooseChargesAccount As Button
    Friend WithEvents ChooseEarningsAccount As Button
End Class
