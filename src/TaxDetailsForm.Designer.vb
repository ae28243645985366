<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class TaxDetailsForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TaxDetailsForm))
        Me.IsSystem = New System.Windows.Forms.CheckBox()
        Me.IsHidden = New System.Windows.Forms.CheckBox()
        Me.TaxCodeID = New System.Windows.Forms.TextBox()
        Me.TaxLabel = New System.Windows.Forms.Label()
        Me.SelectAccountBut = New System.Windows.Forms.Button()
        Me.FullAccount = New System.Windows.Forms.TextBox()
        Me.TaxCode = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.OKBut = New System.Windows.Forms.Button()
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.AccountID = New System.Windows.Forms.TextBox()
        Me.Rate = New System.Windows.Forms.TextBox()
        Me.ShowRate = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Description = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'IsSystem
        '
        Me.IsSystem.AutoSize = True
        Me.IsSystem.Location = New System.Drawing.Point(132, 96)
        Me.IsSystem.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.IsSystem.Name = "IsSystem"
        Me.IsSystem.Size = New System.Drawing.Size(66, 18)
        Me.IsSystem.TabIndex = 36
        Me.IsSystem.Tag = "CheckField"
        Me.IsSystem.Text = "System"
        Me.IsSystem.UseVisualStyleBackColor = True
        Me.IsSystem.Visible = False
        '
        'IsHidden
        '
        Me.IsHidden.AutoSize = True
        Me.IsHidden.Location = New System.Drawing.Point(297, 97)
        Me.IsHidden.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.IsHidden.Name = "IsHidden"
        Me.IsHidden.Size = New System.Drawing.Size(69, 18)
        Me.IsHidden.TabIndex = 35
        Me.IsHidden.Tag = "CheckField"
        Me.IsHidden.Text = "Inactive"
        Me.IsHidden.UseVisualStyleBackColor = True
        '
        'TaxCodeID
        '
        Me.TaxCodeID.Location = New System.Drawing.Point(107, -4)
        Me.TaxCodeID.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TaxCodeID.MaxLength = 100
        Me.TaxCodeID.Name = "TaxCodeID"
        Me.TaxCodeID.Size = New System.Drawing.Size(62, 22)
        Me.TaxCodeID.TabIndex = 34
        Me.TaxCodeID.Tag = "AutoField"
        Me.TaxCodeID.Visible = False
        '
        'TaxLabel
        '
        Me.TaxLabel.AutoSize = True
        Me.TaxLabel.Location = New System.Drawing.Point(7, 71)
        Me.TaxLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.TaxLabel.Name = "TaxLabel"
        Me.TaxLabel.Size = New System.Drawing.Size(53, 14)
        Me.TaxLabel.TabIndex = 33
        Me.TaxLabel.Text = "Account"
        '
        'SelectAccountBut
        '
        Me.SelectAccountBut.Location = New System.Drawing.Point(328, 67)
        Me.SelectAccountBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SelectAccountBut.Name = "SelectAccountBut"
        Me.SelectAccountBut.Size = New System.Drawing.Size(38, 24)
        Me.SelectAccountBut.TabIndex = 32
        Me.SelectAccountBut.Text = "..."
        Me.SelectAccountBut.UseVisualStyleBackColor = True
        '
        'FullAccount
        '
        Me.FullAccount.Location = New System.Drawing.Point(82, 68)
        Me.FullAccount.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.FullAccount.MaxLength = 50
        Me.FullAccount.Name = "FullAccount"
        Me.FullAccount.ReadOnly = True
        Me.FullAccount.Size = New System.Drawing.Size(246, 22)
        Me.FullAccount.TabIndex = 31
        Me.FullAccount.Tag = "Account_TextField"
        '
        'TaxCode
        '
        Me.TaxCode.Location = New System.Drawing.Point(82, 12)
        Me.TaxCode.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TaxCode.MaxLength = 100
        Me.TaxCode.Name = "TaxCode"
        Me.TaxCode.Size = New System.Drawing.Size(101, 22)
        Me.TaxCode.TabIndex = 30
        Me.TaxCode.Tag = "TextField"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 15)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(58, 14)
        Me.Label1.TabIndex = 29
        Me.Label1.Text = "Tax code"
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBut.Image = CType(resources.GetObject("OKBut.Image"), System.Drawing.Image)
        Me.OKBut.Location = New System.Drawing.Point(285, 125)
        Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 63)
        Me.OKBut.TabIndex = 28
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
        Me.CancelBut.Location = New System.Drawing.Point(13, 125)
        Me.CancelBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.Size = New System.Drawing.Size(78, 63)
        Me.CancelBut.TabIndex = 27
        Me.CancelBut.TabStop = False
        Me.CancelBut.Text = "Cancel"
        Me.CancelBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CancelBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CancelBut.UseMnemonic = False
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'AccountID
        '
        Me.AccountID.Location = New System.Drawing.Point(177, -4)
        Me.AccountID.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.AccountID.MaxLength = 100
        Me.AccountID.Name = "AccountID"
        Me.AccountID.Size = New System.Drawing.Size(62, 22)
        Me.AccountID.TabIndex = 37
        Me.AccountID.Tag = "NumberField"
        Me.AccountID.Visible = False
        '
        'Rate
        '
        Me.Rate.Location = New System.Drawing.Point(247, -4)
        Me.Rate.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Rate.MaxLength = 100
        Me.Rate.Name = "Rate"
        Me.Rate.Size = New System.Drawing.Size(62, 22)
        Me.Rate.TabIndex = 38
        Me.Rate.Tag = "SingleField"
        Me.Rate.Visible = False
        '
        'ShowRate
        '
        Me.ShowRate.Location = New System.Drawing.Point(247, 12)
        Me.ShowRate.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ShowRate.MaxLength = 100
        Me.ShowRate.Name = "ShowRate"
        Me.ShowRate.Size = New System.Drawing.Size(81, 22)
        Me.ShowRate.TabIndex = 40
        Me.ShowRate.Tag = ""
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(207, 15)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(32, 14)
        Me.Label2.TabIndex = 39
        Me.Label2.Text = "Rate"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(7, 43)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(67, 14)
        Me.Label3.TabIndex = 42
        Me.Label3.Text = "Description"
        '
        'Description
        '
        Me.Description.Location = New System.Drawing.Point(82, 40)
        Me.Description.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Description.MaxLength = 50
        Me.Description.Name = "Description"
        Me.Description.Size = New System.Drawing.Size(246, 22)
        Me.Description.TabIndex = 41
        Me.Description.Tag = "TextField"
        '
        'TaxDetailsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(376, 199)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Description)
        Me.Controls.Add(Me.ShowRate)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Rate)
        Me.Controls.Add(Me.AccountID)
        Me.Controls.Add(Me.IsSystem)
        Me.Controls.Add(Me.IsHidden)
        Me.Controls.Add(Me.TaxCodeID)
        Me.Controls.Add(Me.TaxLabel)
        Me.Controls.Add(Me.SelectAccountBut)
        Me.Controls.Add(Me.FullAccount)
        Me.Controls.Add(Me.TaxCode)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.CancelBut)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "TaxDetailsForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "TaxDetailsForm"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents IsSystem As CheckBox
    Friend WithEvents IsHidden As CheckBox
    Friend WithEvents TaxCodeID As TextBox
    Friend WithEvents TaxLabel As Label
    Friend WithEvents SelectAccountBut As Button
    Friend WithEvents FullAccount As TextBox
    Friend WithEvents TaxCode As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents OKBut As Button
    Friend WithEvents CancelBut As Button
    Friend WithEvents AccountID As TextBox
    Friend WithEvents Rate As TextBox
    Friend WithEvents ShowRate As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Description As TextBox
End Class
