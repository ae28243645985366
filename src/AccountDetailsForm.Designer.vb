<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class AccountDetailsForm
    Inherits MyBaseFormClass

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AccountDetailsForm))
        Me.OKBut = New System.Windows.Forms.Button()
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.LedgerBut = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Account = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.AccountNo = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.SubCombo = New System.Windows.Forms.ComboBox()
        Me.AccCombo = New System.Windows.Forms.ComboBox()
        Me.CBBox = New System.Windows.Forms.TextBox()
        Me.TaxCode = New System.Windows.Forms.TextBox()
        Me.SelectTaxBut = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.TaxLabel = New System.Windows.Forms.Label()
        Me.UTaxCodeID = New System.Windows.Forms.TextBox()
        Me.AccountID = New System.Windows.Forms.TextBox()
        Me.SubOfID = New System.Windows.Forms.TextBox()
        Me.AccountTypeID = New System.Windows.Forms.TextBox()
        Me.DBCR = New System.Windows.Forms.TextBox()
        Me.IsHidden = New System.Windows.Forms.CheckBox()
        Me.IsSystem = New System.Windows.Forms.CheckBox()
        Me.CurrentBalance = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'OKBut
        '
        Me.OKBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        Me.OKBut.Image = CType(resources.GetObject("OKBut.Image"), System.Drawing.Image)
        Me.OKBut.Location = New System.Drawing.Point(481, 206)
        Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 67)
        Me.OKBut.TabIndex = 5
        Me.OKBut.TabStop = False
        Me.OKBut.Text = "OK"
        Me.OKBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.OKBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.OKBut.UseMnemonic = False
        Me.OKBut.UseVisualStyleBackColor = True
        '
        'CancelBut
        '
        Me.CancelBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        Me.CancelBut.Image = CType(resources.GetObject("CancelBut.Image"), System.Drawing.Image)
        Me.CancelBut.Location = New System.Drawing.Point(13, 206)
        Me.CancelBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.Size = New System.Drawing.Size(78, 67)
        Me.CancelBut.TabIndex = 4
        Me.CancelBut.TabStop = False
        Me.CancelBut.Text = "Cancel"
        Me.CancelBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CancelBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CancelBut.UseMnemonic = False
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'LedgerBut
        '
        Me.LedgerBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.LedgerBut.Image = CType(resources.GetObject("LedgerBut.Image"), System.Drawing.Image)
        Me.LedgerBut.Location = New System.Drawing.Point(246, 206)
        Me.LedgerBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.LedgerBut.Name = "LedgerBut"
        Me.LedgerBut.Size = New System.Drawing.Size(78, 67)
        Me.LedgerBut.TabIndex = 6
        Me.LedgerBut.Text = "Ledger"
        Me.LedgerBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LedgerBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.LedgerBut.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(14, 16)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 14)
        Me.Label1.TabIndex = 7
        Me.Label1.Text = "Account"
        '
        'Account
        '
        Me.Account.Location = New System.Drawing.Point(114, 13)
        Me.Account.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Account.MaxLength = 100
        Me.Account.Name = "Account"
        Me.Account.Size = New System.Drawing.Size(443, 22)
        Me.Account.TabIndex = 8
        Me.Account.Tag = "TextField"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(14, 45)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(76, 14)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Account No."
        '
        'AccountNo
        '
        Me.AccountNo.Location = New System.Drawing.Point(114, 42)
        Me.AccountNo.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.AccountNo.MaxLength = 50
        Me.AccountNo.Name = "AccountNo"
        Me.AccountNo.Size = New System.Drawing.Size(209, 22)
        Me.AccountNo.TabIndex = 10
        Me.AccountNo.Tag = "TextField"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(14, 74)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(91, 14)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "Sub-account of"
        '
        'SubCombo
        '
        Me.SubCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SubCombo.Location = New System.Drawing.Point(114, 71)
        Me.SubCombo.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SubCombo.Name = "SubCombo"
        Me.SubCombo.Size = New System.Drawing.Size(443, 22)
        Me.SubCombo.TabIndex = 12
        '
        'AccCombo
        '
        Me.AccCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.AccCombo.Location = New System.Drawing.Point(114, 100)
        Me.AccCombo.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.AccCombo.Name = "AccCombo"
        Me.AccCombo.Size = New System.Drawing.Size(209, 22)
        Me.AccCombo.TabIndex = 13
        '
        'CBBox
        '
        Me.CBBox.Location = New System.Drawing.Point(114, 129)
        Me.CBBox.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CBBox.MaxLength = 50
        Me.CBBox.Name = "CBBox"
        Me.CBBox.Size = New System.Drawing.Size(136, 22)
        Me.CBBox.TabIndex = 14
        Me.CBBox.Tag = ""
        '
        'TaxCode
        '
        Me.TaxCode.Location = New System.Drawing.Point(114, 158)
        Me.TaxCode.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TaxCode.MaxLength = 50
        Me.TaxCode.Name = "TaxCode"
        Me.TaxCode.ReadOnly = True
        Me.TaxCode.Size = New System.Drawing.Size(136, 22)
        Me.TaxCode.TabIndex = 15
        Me.TaxCode.Tag = "TaxCode_TextField"
        '
        'SelectTaxBut
        '
        Me.SelectTaxBut.Location = New System.Drawing.Point(250, 157)
        Me.SelectTaxBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SelectTaxBut.Name = "SelectTaxBut"
        Me.SelectTaxBut.Size = New System.Drawing.Size(38, 24)
        Me.SelectTaxBut.TabIndex = 16
        Me.SelectTaxBut.Text = "..."
        Me.SelectTaxBut.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(14, 103)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(35, 14)
        Me.Label4.TabIndex = 17
        Me.Label4.Text = "Type"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(14, 132)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(93, 14)
        Me.Label5.TabIndex = 18
        Me.Label5.Text = "Current balance"
        '
        'TaxLabel
        '
        Me.TaxLabel.AutoSize = True
        Me.TaxLabel.Location = New System.Drawing.Point(14, 160)
        Me.TaxLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.TaxLabel.Name = "TaxLabel"
        Me.TaxLabel.Size = New System.Drawing.Size(87, 14)
        Me.TaxLabel.TabIndex = 19
        Me.TaxLabel.Text = "Usual tax code"
        '
        'UTaxCodeID
        '
        Me.UTaxCodeID.Location = New System.Drawing.Point(479, 158)
        Me.UTaxCodeID.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.UTaxCodeID.MaxLength = 100
        Me.UTaxCodeID.Name = "UTaxCodeID"
        Me.UTaxCodeID.Size = New System.Drawing.Size(61, 22)
        Me.UTaxCodeID.TabIndex = 20
        Me.UTaxCodeID.Tag = "NumberField"
        Me.UTaxCodeID.Visible = False
        '
        'AccountID
        '
        Me.AccountID.Location = New System.Drawing.Point(188, -3)
        Me.AccountID.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.AccountID.MaxLength = 100
        Me.AccountID.Name = "AccountID"
        Me.AccountID.Size = New System.Drawing.Size(62, 22)
        Me.AccountID.TabIndex = 21
        Me.AccountID.Tag = "AutoField"
        Me.AccountID.Visible = False
        '
        'SubOfID
        '
        Me.SubOfID.Location = New System.Drawing.Point(380, 66)
        Me.SubOfID.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SubOfID.MaxLength = 100
        Me.SubOfID.Name = "SubOfID"
        Me.SubOfID.Size = New System.Drawing.Size(62, 22)
        Me.SubOfID.TabIndex = 22
        Me.SubOfID.Tag = "NumberField"
        Me.SubOfID.Visible = False
        '
        'AccountTypeID
        '
        Me.AccountTypeID.Location = New System.Drawing.Point(331, 100)
        Me.AccountTypeID.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.AccountTypeID.MaxLength = 100
        Me.AccountTypeID.Name = "AccountTypeID"
        Me.AccountTypeID.Size = New System.Drawing.Size(62, 22)
        Me.AccountTypeID.TabIndex = 23
        Me.AccountTypeID.Tag = "NumberField"
        Me.AccountTypeID.Visible = False
        '
        'DBCR
        '
        Me.DBCR.Location = New System.Drawing.Point(479, 129)
        Me.DBCR.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.DBCR.MaxLength = 100
        Me.DBCR.Name = "DBCR"
        Me.DBCR.Size = New System.Drawing.Size(62, 22)
        Me.DBCR.TabIndex = 24
        Me.DBCR.Tag = "AccountType_TextField"
        Me.DBCR.Visible = False
        '
        'IsHidden
        '
        Me.IsHidden.AutoSize = True
        Me.IsHidden.Location = New System.Drawing.Point(372, 131)
        Me.IsHidden.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.IsHidden.Name = "IsHidden"
        Me.IsHidden.Size = New System.Drawing.Size(69, 18)
        Me.IsHidden.TabIndex = 25
        Me.IsHidden.Tag = "CheckField"
        Me.IsHidden.Text = "Inactive"
        Me.IsHidden.UseVisualStyleBackColor = True
        '
        'IsSystem
        '
        Me.IsSystem.AutoSize = True
        Me.IsSystem.Location = New System.Drawing.Point(372, 159)
        Me.IsSystem.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.IsSystem.Name = "IsSystem"
        Me.IsSystem.Size = New System.Drawing.Size(66, 18)
        Me.IsSystem.TabIndex = 26
        Me.IsSystem.Tag = "CheckField"
        Me.IsSystem.Text = "System"
        Me.IsSystem.UseVisualStyleBackColor = True
        Me.IsSystem.Visible = False
        '
        'CurrentBalance
        '
        Me.CurrentBalance.AutoSize = True
        Me.CurrentBalance.Location = New System.Drawing.Point(266, 132)
        Me.CurrentBalance.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.CurrentBalance.Name = "CurrentBalance"
        Me.CurrentBalance.Size = New System.Drawing.Size(89, 14)
        Me.CurrentBalance.TabIndex = 27
        Me.CurrentBalance.Tag = "MoneyField"
        Me.CurrentBalance.Text = "CurrentBalance"
        Me.CurrentBalance.Visible = False
        '
        'AccountDetailsForm
        '
        Me.AcceptButton = Me.OKBut
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CancelBut
        Me.ClientSize = New System.Drawing.Size(572, 285)
        Me.Controls.Add(Me.CurrentBalance)
        Me.Controls.Add(Me.IsSystem)
        Me.Controls.Add(Me.IsHidden)
        Me.Controls.Add(Me.DBCR)
        Me.Controls.Add(Me.AccountTypeID)
        Me.Controls.Add(Me.SubOfID)
        Me.Controls.Add(Me.AccountID)
        Me.Controls.Add(Me.UTaxCodeID)
        Me.Controls.Add(Me.TaxLabel)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.SelectTaxBut)
        Me.Controls.Add(Me.TaxCode)
        Me.Controls.Add(Me.CBBox)
        Me.Controls.Add(Me.AccCombo)
        Me.Controls.Add(Me.SubCombo)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.AccountNo)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Account)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.LedgerBut)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.CancelBut)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AccountDetailsForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Account Details"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents OKBut As Button
    Friend WithEvents CancelBut As Button
    Friend WithEvents LedgerBut As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents Account As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents AccountNo As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents SubCombo As ComboBox
    Friend WithEvents AccCombo As ComboBox
    Friend WithEvents CBBox As TextBox
    Friend WithEvents TaxCode As TextBox
    Friend WithEvents SelectTaxBut As Button
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents TaxLabel As Label
    Friend WithEvents UTaxCodeID As TextBox
    Friend WithEvents AccountID As TextBox
    Friend WithEvents SubOfID As TextBox
    Friend WithEvents AccountTypeID As TextBox
    Friend WithEvents DBCR As TextBox
    Friend WithEvents IsHidden As CheckBox
    Friend WithEvents IsSystem As CheckBox
    Friend WithEvents CurrentBalance As Label
End Class
