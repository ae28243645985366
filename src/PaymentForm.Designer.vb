<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PaymentForm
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
        Me.ClientLabel = New System.Windows.Forms.Label()
        Me.ClientCompany = New System.Windows.Forms.TextBox()
        Me.ChooseClientBut = New System.Windows.Forms.Button()
        Me.DateLabel = New System.Windows.Forms.Label()
        Me.PaymentDate = New System.Windows.Forms.TextBox()
        Me.ChangeDateBut = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PaymentAmount = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Media = New System.Windows.Forms.ComboBox()
        Me.SurchargeLabel = New System.Windows.Forms.Label()
        Me.CCType = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.PaymentSurcharge = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.FullAccount = New System.Windows.Forms.TextBox()
        Me.ChooseAccountBut = New System.Windows.Forms.Button()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Record = New System.Windows.Forms.TextBox()
        Me.AllocGrid = New TenTec.Windows.iGridLib.iGrid()
        Me.AutoApplyBut = New System.Windows.Forms.Button()
        Me.ClearBut = New System.Windows.Forms.Button()
        Me.AllocatedTitle = New System.Windows.Forms.Label()
        Me.AllocatedLabel = New System.Windows.Forms.Label()
        Me.RemainderTitle = New System.Windows.Forms.Label()
        Me.RemainderLabel = New System.Windows.Forms.Label()
        Me.PrintBut = New System.Windows.Forms.Button()
        Me.OKBut = New System.Windows.Forms.Button()
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.PaymentID = New System.Windows.Forms.TextBox()
        Me.ClientID = New System.Windows.Forms.TextBox()
        Me.JobID = New System.Windows.Forms.TextBox()
        Me.AccountID = New System.Windows.Forms.TextBox()
        Me.MediaTypeID = New System.Windows.Forms.TextBox()
        Me.CCT = New System.Windows.Forms.TextBox()
        Me.DepositID = New System.Windows.Forms.TextBox()
        Me.Remainder = New System.Windows.Forms.TextBox()
        CType(Me.AllocGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ClientLabel
        '
        Me.ClientLabel.AutoSize = True
        Me.ClientLabel.Location = New System.Drawing.Point(14, 17)
        Me.ClientLabel.Name = "ClientLabel"
        Me.ClientLabel.Size = New System.Drawing.Size(40, 14)
        Me.ClientLabel.TabIndex = 0
        Me.ClientLabel.Text = "Client"
        '
        'ClientCompany
        '
        Me.ClientCompany.Location = New System.Drawing.Point(100, 14)
        Me.ClientCompany.MaxLength = 100
        Me.ClientCompany.Name = "ClientCompany"
        Me.ClientCompany.ReadOnly = True
        Me.ClientCompany.Size = New System.Drawing.Size(330, 22)
        Me.ClientCompany.TabIndex = 1
        Me.ClientCompany.TabStop = False
        Me.ClientCompany.Tag = "Client_TextField"
        '
        'ChooseClientBut
        '
        Me.ChooseClientBut.Location = New System.Drawing.Point(434, 13)
        Me.ChooseClientBut.Name = "ChooseClientBut"
        Me.ChooseClientBut.Size = New System.Drawing.Size(26, 24)
        Me.ChooseClientBut.TabIndex = 2
        Me.ChooseClientBut.Text = "..."
        Me.ChooseClientBut.UseVisualStyleBackColor = True
        '
        'DateLabel
        '
        Me.DateLabel.AutoSize = True
        Me.DateLabel.Location = New System.Drawing.Point(520, 17)
        Me.DateLabel.Name = "DateLabel"
        Me.DateLabel.Size = New System.Drawing.Size(32, 14)
        Me.DateLabel.TabIndex = 3
        Me.DateLabel.Text = "Date"
        '
        'PaymentDate
        '
        Me.PaymentDate.Location = New System.Drawing.Point(610, 14)
        Me.PaymentDate.MaxLength = 100
        Me.PaymentDate.Name = "PaymentDate"
        Me.PaymentDate.Size = New System.Drawing.Size(80, 22)
        Me.PaymentDate.TabIndex = 4
        Me.PaymentDate.Tag = "DateField"
        '
        'ChangeDateBut
        '
        Me.ChangeDateBut.Location = New System.Drawing.Point(694, 13)
        Me.ChangeDateBut.Name = "ChangeDateBut"
        Me.ChangeDateBut.Size = New System.Drawing.Size(26, 24)
        Me.ChangeDateBut.TabIndex = 5
        Me.ChangeDateBut.Text = "..."
        Me.ChangeDateBut.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(14, 47)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(50, 14)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Amount"
        '
        'PaymentAmount
        '
        Me.PaymentAmount.Location = New System.Drawing.Point(100, 44)
        Me.PaymentAmount.MaxLength = 100
        Me.PaymentAmount.Name = "PaymentAmount"
        Me.PaymentAmount.Size = New System.Drawing.Size(110, 22)
        Me.PaymentAmount.TabIndex = 7
        Me.PaymentAmount.Tag = "MoneyField"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(230, 47)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(40, 14)
        Me.Label5.TabIndex = 8
        Me.Label5.Text = "Media"
        '
        'Media
        '
        Me.Media.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Media.FormattingEnabled = True
        Me.Media.Location = New System.Drawing.Point(280, 44)
        Me.Media.Name = "Media"
        Me.Media.Size = New System.Drawing.Size(150, 22)
        Me.Media.TabIndex = 9
        '
        'SurchargeLabel
        '
        Me.SurchargeLabel.AutoSize = True
        Me.SurchargeLabel.Location = New System.Drawing.Point(520, 47)
        Me.SurchargeLabel.Name = "SurchargeLabel"
        Me.SurchargeLabel.Size = New System.Drawing.Size(60, 14)
        Me.SurchargeLabel.TabIndex = 10
        Me.SurchargeLabel.Text = "Card type"
        '
        'CCType
        '
        Me.CCType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CCType.FormattingEnabled = True
        Me.CCType.Location = New System.Drawing.Point(610, 44)
        Me.CCType.Name = "CCType"
        Me.CCType.Size = New System.Drawing.Size(150, 22)
        Me.CCType.TabIndex = 11
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(520, 77)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(62, 14)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "Surcharge"
        '
        'PaymentSurcharge
        '
        Me.PaymentSurcharge.Location = New System.Drawing.Point(610, 74)
        Me.PaymentSurcharge.MaxLength = 100
        Me.PaymentSurcharge.Name = "PaymentSurcharge"
        Me.PaymentSurcharge.Size = New System.Drawing.Size(110, 22)
        Me.PaymentSurcharge.TabIndex = 13
        Me.PaymentSurcharge.Tag = "MoneyField"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(14, 77)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(70, 14)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "Deposit to"
        '
        'FullAccount
        '
        Me.FullAccount.Location = New System.Drawing.Point(100, 74)
        Me.FullAccount.MaxLength = 100
        Me.FullAccount.Name = "FullAccount"
        Me.FullAccount.ReadOnly = True
        Me.FullAccount.Size = New System.Drawing.Size(330, 22)
        Me.FullAccount.TabIndex = 15
        Me.FullAccount.TabStop = False
        Me.FullAccount.Tag = "Account_TextField"
        '
        'ChooseAccountBut
        '
        Me.ChooseAccountBut.Location = New System.Drawing.Point(434, 73)
        Me.ChooseAccountBut.Name = "ChooseAccountBut"
        Me.ChooseAccountBut.Size = New System.Drawing.Size(26, 24)
        Me.ChooseAccountBut.TabIndex = 16
        Me.ChooseAccountBut.Text = "..."
        Me.ChooseAccountBut.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(14, 107)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(64, 14)
        Me.Label8.TabIndex = 17
        Me.Label8.Text = "Reference"
        '
        'Record
        '
        Me.Record.Location = New System.Drawing.Point(100, 104)
        Me.Record.MaxLength = 100
        Me.Record.Name = "Record"
        Me.Record.Size = New System.Drawing.Size(330, 22)
        Me.Record.TabIndex = 18
        Me.Record.Tag = "TextField"
        '
        'AllocGrid
        '
        Me.AllocGrid.Anchor = CType(System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.AllocGrid.DefaultAutoGroupRow.Height = 19
        Me.AllocGrid.DefaultCol.AllowMoving = False
        Me.AllocGrid.DefaultRow.Height = 19
        Me.AllocGrid.DefaultRow.NormalCellHeight = 19
        Me.AllocGrid.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.AllocGrid.Header.Height = 18
        Me.AllocGrid.Location = New System.Drawing.Point(14, 138)
        Me.AllocGrid.Name = "AllocGrid"
        Me.AllocGrid.ReadOnly = False
        Me.AllocGrid.RowMode = False
        Me.AllocGrid.SingleClickEdit = True
        Me.AllocGrid.Size = New System.Drawing.Size(796, 340)
        Me.AllocGrid.TabIndex = 19
        '
        'AutoApplyBut
        '
        Me.AutoApplyBut.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.AutoApplyBut.Location = New System.Drawing.Point(14, 486)
        Me.AutoApplyBut.Name = "AutoApplyBut"
        Me.AutoApplyBut.Size = New System.Drawing.Size(100, 28)
        Me.AutoApplyBut.TabIndex = 20
        Me.AutoApplyBut.Text = "Auto apply"
        Me.AutoApplyBut.UseVisualStyleBackColor = True
        '
        'ClearBut
        '
        Me.ClearBut.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.ClearBut.Location = New System.Drawing.Point(120, 486)
        Me.ClearBut.Name = "ClearBut"
        Me.ClearBut.Size = New System.Drawing.Size(100, 28)
        Me.ClearBut.TabIndex = 21
        Me.ClearBut.Text = "Clear"
        Me.ClearBut.UseVisualStyleBackColor = True
        '
        'AllocatedTitle
        '
        Me.AllocatedTitle.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.AllocatedTitle.AutoSize = True
        Me.AllocatedTitle.Location = New System.Drawing.Point(520, 491)
        Me.AllocatedTitle.Name = "AllocatedTitle"
        Me.AllocatedTitle.Size = New System.Drawing.Size(62, 14)
        Me.AllocatedTitle.TabIndex = 22
        Me.AllocatedTitle.Text = "Allocated"
        '
        'AllocatedLabel
        '
        Me.AllocatedLabel.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.AllocatedLabel.AutoSize = True
        Me.AllocatedLabel.Location = New System.Drawing.Point(630, 491)
        Me.AllocatedLabel.Name = "AllocatedLabel"
        Me.AllocatedLabel.Size = New System.Drawing.Size(100, 14)
        Me.AllocatedLabel.TabIndex = 23
        Me.AllocatedLabel.Text = ""
        '
        'RemainderTitle
        '
        Me.RemainderTitle.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.RemainderTitle.AutoSize = True
        Me.RemainderTitle.Location = New System.Drawing.Point(520, 511)
        Me.RemainderTitle.Name = "RemainderTitle"
        Me.RemainderTitle.Size = New System.Drawing.Size(74, 14)
        Me.RemainderTitle.TabIndex = 24
        Me.RemainderTitle.Text = "Unallocated"
        '
        'RemainderLabel
        '
        Me.RemainderLabel.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.RemainderLabel.AutoSize = True
        Me.RemainderLabel.Location = New System.Drawing.Point(630, 511)
        Me.RemainderLabel.Name = "RemainderLabel"
        Me.RemainderLabel.Size = New System.Drawing.Size(100, 14)
        Me.RemainderLabel.TabIndex = 25
        Me.RemainderLabel.Text = ""
        '
        'PrintBut
        '
        Me.PrintBut.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left, System.Windows.Forms.AnchorStyles)
        Me.PrintBut.Location = New System.Drawing.Point(14, 550)
        Me.PrintBut.Name = "PrintBut"
        Me.PrintBut.Size = New System.Drawing.Size(78, 40)
        Me.PrintBut.TabIndex = 26
        Me.PrintBut.Text = "Print"
        Me.PrintBut.UseVisualStyleBackColor = True
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.OKBut.Location = New System.Drawing.Point(650, 550)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 40)
        Me.OKBut.TabIndex = 27
        Me.OKBut.Text = "OK"
        Me.OKBut.UseVisualStyleBackColor = True
        '
        'CancelBut
        '
        Me.CancelBut.Anchor = CType(System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.CancelBut.Location = New System.Drawing.Point(732, 550)
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.Size = New System.Drawing.Size(78, 40)
        Me.CancelBut.TabIndex = 28
        Me.CancelBut.Text = "Cancel"
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'PaymentID
        '
        Me.PaymentID.Location = New System.Drawing.Point(110, 560)
        Me.PaymentID.MaxLength = 100
        Me.PaymentID.Name = "PaymentID"
        Me.PaymentID.Size = New System.Drawing.Size(40, 22)
        Me.PaymentID.TabIndex = 29
        Me.PaymentID.Tag = "AutoField"
        Me.PaymentID.Visible = False
        '
        'ClientID
        '
        Me.ClientID.Location = New System.Drawing.Point(154, 560)
        Me.ClientID.MaxLength = 100
        Me.ClientID.Name = "ClientID"
        Me.ClientID.Size = New System.Drawing.Size(40, 22)
        Me.ClientID.TabIndex = 30
        Me.ClientID.Tag = "NumberField"
        Me.ClientID.Visible = False
        '
        'JobID
        '
        Me.JobID.Location = New System.Drawing.Point(198, 560)
        Me.JobID.MaxLength = 100
        Me.JobID.Name = "JobID"
        Me.JobID.Size = New System.Drawing.Size(40, 22)
        Me.JobID.TabIndex = 31
        Me.JobID.Tag = "NumberField"
        Me.JobID.Visible = False
        '
        'AccountID
        '
        Me.AccountID.Location = New System.Drawing.Point(242, 560)
        Me.AccountID.MaxLength = 100
        Me.AccountID.Name = "AccountID"
        Me.AccountID.Size = New System.Drawing.Size(40, 22)
        Me.AccountID.TabIndex = 32
        Me.AccountID.Tag = "NumberField"
        Me.AccountID.Visible = False
        '
        'MediaTypeID
        '
        Me.MediaTypeID.Location = New System.Drawing.Point(286, 560)
        Me.MediaTypeID.MaxLength = 100
        Me.MediaTypeID.Name = "MediaTypeID"
        Me.MediaTypeID.Size = New System.Drawing.Size(40, 22)
        Me.MediaTypeID.TabIndex = 33
        Me.MediaTypeID.Tag = "NumberField"
        Me.MediaTypeID.Visible = False
        '
        'CCT
        '
        Me.CCT.Location = New System.Drawing.Point(330, 560)
        Me.CCT.MaxLength = 100
        Me.CCT.Name = "CCT"
        Me.CCT.Size = New System.Drawing.Size(40, 22)
        Me.CCT.TabIndex = 34
        Me.CCT.Tag = "NumberField"
        Me.CCT.Visible = False
        '
        'DepositID
        '
        Me.DepositID.Location = New System.Drawing.Point(374, 560)
        Me.DepositID.MaxLength = 100
        Me.DepositID.Name = "DepositID"
        Me.DepositID.Size = New System.Drawing.Size(40, 22)
        Me.DepositID.TabIndex = 35
        Me.DepositID.Tag = "NumberField"
        Me.DepositID.Visible = False
        '
        'Remainder
        '
        Me.Remainder.Location = New System.Drawing.Point(418, 560)
        Me.Remainder.MaxLength = 100
        Me.Remainder.Name = "Remainder"
        Me.Remainder.Size = New System.Drawing.Size(40, 22)
        Me.Remainder.TabIndex = 36
        Me.Remainder.Tag = "MoneyField"
        Me.Remainder.Visible = False
        '
        'PaymentForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(824, 600)
        Me.Controls.Add(Me.ClientLabel)
        Me.Controls.Add(Me.ClientCompany)
        Me.Controls.Add(Me.ChooseClientBut)
        Me.Controls.Add(Me.DateLabel)
        Me.Controls.Add(Me.PaymentDate)
        Me.Controls.Add(Me.ChangeDateBut)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.PaymentAmount)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Media)
        Me.Controls.Add(Me.SurchargeLabel)
        Me.Controls.Add(Me.CCType)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.PaymentSurcharge)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.FullAccount)
        Me.Controls.Add(Me.ChooseAccountBut)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Record)
        Me.Controls.Add(Me.AllocGrid)
        Me.Controls.Add(Me.AutoApplyBut)
        Me.Controls.Add(Me.ClearBut)
        Me.Controls.Add(Me.AllocatedTitle)
        Me.Controls.Add(Me.AllocatedLabel)
        Me.Controls.Add(Me.RemainderTitle)
        Me.Controls.Add(Me.RemainderLabel)
        Me.Controls.Add(Me.PrintBut)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.CancelBut)
        Me.Controls.Add(Me.PaymentID)
        Me.Controls.Add(Me.ClientID)
        Me.Controls.Add(Me.JobID)
        Me.Controls.Add(Me.AccountID)
        Me.Controls.Add(Me.MediaTypeID)
        Me.Controls.Add(Me.CCT)
        Me.Controls.Add(Me.DepositID)
        Me.Controls.Add(Me.Remainder)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PaymentForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Receive payment"
        CType(Me.AllocGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ClientLabel As Label
    Friend WithEvents ClientCompany As TextBox
    Friend WithEvents ChooseClientBut As Button
    Friend WithEvents DateLabel As Label
    Friend WithEvents PaymentDate As TextBox
    Friend WithEvents ChangeDateBut As Button
    Friend WithEvents Label4 As Label
    Friend WithEvents PaymentAmount As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents Media As ComboBox
    Friend WithEvents SurchargeLabel As Label
    Friend WithEvents CCType As ComboBox
    Friend WithEvents Label6 As Label
    Friend WithEvents PaymentSurcharge As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents FullAccount As TextBox
    Friend WithEvents ChooseAccountBut As Button
    Friend WithEvents Label8 As Label
    Friend WithEvents Record As TextBox
    Friend WithEvents AllocGrid As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents AutoApplyBut As Button
    Friend WithEvents ClearBut As Button
    Friend WithEvents AllocatedTitle As Label
    Friend WithEvents AllocatedLabel As Label
    Friend WithEvents RemainderTitle As Label
    Friend WithEvents RemainderLabel As Label
    Friend WithEvents PrintBut As Button
    Friend WithEvents OKBut As Button
    Friend WithEvents CancelBut As Button
    Friend WithEvents PaymentID As TextBox
    Friend WithEvents ClientID As TextBox
    Friend WithEvents JobID As TextBox
    Friend WithEvents AccountID As TextBox
    Friend WithEvents MediaTypeID As TextBox
    Friend WithEvents CCT As TextBox
    Friend WithEvents DepositID As TextBox
    Friend WithEvents Remainder As TextBox
End Class
