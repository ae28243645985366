<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RewardDetailsForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(RewardDetailsForm))
        Me.RewardDateBut = New System.Windows.Forms.Button()
        Me.RewardDate = New System.Windows.Forms.TextBox()
        Me.RewardTitle = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.ContactLabel = New System.Windows.Forms.Label()
        Me.RewardAmount = New System.Windows.Forms.TextBox()
        Me.FirstNameLabel = New System.Windows.Forms.Label()
        Me.RewardCom = New System.Windows.Forms.ComboBox()
        Me.RewardText = New System.Windows.Forms.TextBox()
        Me.OKBut = New System.Windows.Forms.Button()
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.RewardID = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'RewardDateBut
        '
        Me.RewardDateBut.Location = New System.Drawing.Point(148, 45)
        Me.RewardDateBut.Name = "RewardDateBut"
        Me.RewardDateBut.Size = New System.Drawing.Size(16, 24)
        Me.RewardDateBut.TabIndex = 100
        Me.RewardDateBut.UseVisualStyleBackColor = True
        '
        'RewardDate
        '
        Me.RewardDate.Location = New System.Drawing.Point(66, 46)
        Me.RewardDate.Margin = New System.Windows.Forms.Padding(5)
        Me.RewardDate.MaxLength = 100
        Me.RewardDate.Name = "RewardDate"
        Me.RewardDate.Size = New System.Drawing.Size(82, 22)
        Me.RewardDate.TabIndex = 99
        Me.RewardDate.Tag = "DateField"
        '
        'RewardTitle
        '
        Me.RewardTitle.Location = New System.Drawing.Point(66, 14)
        Me.RewardTitle.Margin = New System.Windows.Forms.Padding(5)
        Me.RewardTitle.MaxLength = 50
        Me.RewardTitle.Name = "RewardTitle"
        Me.RewardTitle.Size = New System.Drawing.Size(288, 22)
        Me.RewardTitle.TabIndex = 96
        Me.RewardTitle.Tag = "TextField"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(14, 17)
        Me.Label13.Margin = New System.Windows.Forms.Padding(5)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(31, 14)
        Me.Label13.TabIndex = 95
        Me.Label13.Text = "Title"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ContactLabel
        '
        Me.ContactLabel.AutoSize = True
        Me.ContactLabel.Location = New System.Drawing.Point(14, 49)
        Me.ContactLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.ContactLabel.Name = "ContactLabel"
        Me.ContactLabel.Size = New System.Drawing.Size(33, 14)
        Me.ContactLabel.TabIndex = 92
        Me.ContactLabel.Text = "Date"
        Me.ContactLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'RewardAmount
        '
        Me.RewardAmount.Location = New System.Drawing.Point(262, 46)
        Me.RewardAmount.Margin = New System.Windows.Forms.Padding(5)
        Me.RewardAmount.MaxLength = 100
        Me.RewardAmount.Name = "RewardAmount"
        Me.RewardAmount.Size = New System.Drawing.Size(92, 22)
        Me.RewardAmount.TabIndex = 91
        Me.RewardAmount.Tag = "MoneyField"
        '
        'FirstNameLabel
        '
        Me.FirstNameLabel.AutoSize = True
        Me.FirstNameLabel.Location = New System.Drawing.Point(215, 50)
        Me.FirstNameLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.FirstNameLabel.Name = "FirstNameLabel"
        Me.FirstNameLabel.Size = New System.Drawing.Size(37, 14)
        Me.FirstNameLabel.TabIndex = 90
        Me.FirstNameLabel.Text = "Value"
        Me.FirstNameLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'RewardCom
        '
        Me.RewardCom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.RewardCom.FormattingEnabled = True
        Me.RewardCom.Items.AddRange(New Object() {"Direct", "Email", "Fax", "Letter", "Phone", "SMS"})
        Me.RewardCom.Location = New System.Drawing.Point(368, 243)
        Me.RewardCom.Name = "RewardCom"
        Me.RewardCom.Size = New System.Drawing.Size(130, 22)
        Me.RewardCom.TabIndex = 98
        Me.RewardCom.Tag = "TextField"
        '
        'RewardText
        '
        Me.RewardText.Location = New System.Drawing.Point(66, 78)
        Me.RewardText.Margin = New System.Windows.Forms.Padding(5)
        Me.RewardText.MaxLength = 250
        Me.RewardText.Multiline = True
        Me.RewardText.Name = "RewardText"
        Me.RewardText.Size = New System.Drawing.Size(432, 157)
        Me.RewardText.TabIndex = 97
        Me.RewardText.Tag = "TextField"
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBut.Image = CType(resources.GetObject("OKBut.Image"), System.Drawing.Image)
        Me.OKBut.Location = New System.Drawing.Point(421, 287)
        Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 67)
        Me.OKBut.TabIndex = 94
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
        Me.CancelBut.Location = New System.Drawing.Point(13, 287)
        Me.CancelBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.Size = New System.Drawing.Size(78, 67)
        Me.CancelBut.TabIndex = 93
        Me.CancelBut.TabStop = False
        Me.CancelBut.Text = "Cancel"
        Me.CancelBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CancelBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CancelBut.UseMnemonic = False
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'RewardID
        '
        Me.RewardID.Location = New System.Drawing.Point(399, 14)
        Me.RewardID.Margin = New System.Windows.Forms.Padding(5)
        Me.RewardID.MaxLength = 100
        Me.RewardID.Name = "RewardID"
        Me.RewardID.Size = New System.Drawing.Size(75, 22)
        Me.RewardID.TabIndex = 101
        Me.RewardID.Tag = "AutoField"
        Me.RewardID.Text = "RewardID"
        Me.RewardID.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(14, 81)
        Me.Label1.Margin = New System.Windows.Forms.Padding(5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(42, 14)
        Me.Label1.TabIndex = 102
        Me.Label1.Text = "Details"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(257, 246)
        Me.Label2.Margin = New System.Windows.Forms.Padding(5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(97, 14)
        Me.Label2.TabIndex = 103
        Me.Label2.Text = "Contact method"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'RewardDetailsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(512, 366)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.RewardID)
        Me.Controls.Add(Me.RewardDateBut)
        Me.Controls.Add(Me.RewardDate)
        Me.Controls.Add(Me.RewardTitle)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.ContactLabel)
        Me.Controls.Add(Me.RewardAmount)
        Me.Controls.Add(Me.FirstNameLabel)
        Me.Controls.Add(Me.RewardCom)
        Me.Controls.Add(Me.RewardText)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.CancelBut)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "RewardDetailsForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Reward details"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents RewardDateBut As Button
    Friend WithEvents RewardDate As TextBox
    Friend WithEvents RewardTitle As TextBox
    Friend WithEvents Label13 As Label
    Friend WithEvents ContactLabel As Label
    Friend WithEvents RewardAmount As TextBox
    Friend WithEvents FirstNameLabel As Label
    Friend WithEvents RewardCom As ComboBox
    Friend WithEvents RewardText As TextBox
    Friend WithEvents OKBut As Button
    Friend WithEvents CancelBut As Button
    Friend WithEvents RewardID As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
End Class
