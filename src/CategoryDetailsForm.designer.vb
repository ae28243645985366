<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class CategoryDetailsForm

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CategoryDetailsForm))
        Me.IsSystem = New System.Windows.Forms.CheckBox()
        Me.IsHidden = New System.Windows.Forms.CheckBox()
        Me.CategoryID = New System.Windows.Forms.TextBox()
        Me.Category = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.OKBut = New System.Windows.Forms.Button()
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.SubOfID = New System.Windows.Forms.TextBox()
        Me.SubCombo = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.AppliesTo = New System.Windows.Forms.ComboBox()
        Me.MarkupDP = New System.Windows.Forms.TextBox()
        Me.MarkupLM = New System.Windows.Forms.TextBox()
        Me.MarkupTW = New System.Windows.Forms.TextBox()
        Me.MarkupDPCombo = New System.Windows.Forms.ComboBox()
        Me.MarkupCheck = New System.Windows.Forms.CheckBox()
        Me.MarkupLMCombo = New System.Windows.Forms.ComboBox()
        Me.MarkupTWCombo = New System.Windows.Forms.ComboBox()
        Me.MarkupAmt = New System.Windows.Forms.TextBox()
        Me.MarkupFrame = New System.Windows.Forms.Panel()
        Me.MarkupFrame.SuspendLayout()
        Me.SuspendLayout()
        '
        'IsSystem
        '
        Me.IsSystem.AutoSize = True
        Me.IsSystem.Location = New System.Drawing.Point(269, 71)
        Me.IsSystem.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.IsSystem.Name = "IsSystem"
        Me.IsSystem.Size = New System.Drawing.Size(66, 18)
        Me.IsSystem.TabIndex = 52
        Me.IsSystem.Tag = "CheckField"
        Me.IsSystem.Text = "System"
        Me.IsSystem.UseVisualStyleBackColor = True
        Me.IsSystem.Visible = False
        '
        'IsHidden
        '
        Me.IsHidden.AutoSize = True
        Me.IsHidden.Location = New System.Drawing.Point(385, 71)
        Me.IsHidden.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.IsHidden.Name = "Hidden"
        Me.IsHidden.Size = New System.Drawing.Size(69, 18)
        Me.IsHidden.TabIndex = 51
        Me.IsHidden.Tag = "CheckField"
        Me.IsHidden.Text = "Inactive"
        Me.IsHidden.UseVisualStyleBackColor = True
        '
        'CategoryID
        '
        Me.CategoryID.Location = New System.Drawing.Point(117, -7)
        Me.CategoryID.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CategoryID.MaxLength = 100
        Me.CategoryID.Name = "CategoryID"
        Me.CategoryID.Size = New System.Drawing.Size(62, 22)
        Me.CategoryID.TabIndex = 50
        Me.CategoryID.Tag = "AutoField"
        Me.CategoryID.Visible = False
        '
        'Category
        '
        Me.Category.Location = New System.Drawing.Point(111, 12)
        Me.Category.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Category.MaxLength = 100
        Me.Category.Name = "Category"
        Me.Category.Size = New System.Drawing.Size(346, 22)
        Me.Category.TabIndex = 46
        Me.Category.Tag = "TextField"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(56, 14)
        Me.Label1.TabIndex = 45
        Me.Label1.Text = "Category"
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBut.Image = CType(resources.GetObject("OKBut.Image"), System.Drawing.Image)
        Me.OKBut.Location = New System.Drawing.Point(385, 164)
        Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 63)
        Me.OKBut.TabIndex = 44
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
        Me.CancelBut.Location = New System.Drawing.Point(13, 164)
        Me.CancelBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.Size = New System.Drawing.Size(78, 63)
        Me.CancelBut.TabIndex = 43
        Me.CancelBut.TabStop = False
        Me.CancelBut.Text = "Cancel"
        Me.CancelBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CancelBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CancelBut.UseMnemonic = False
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'SubOfID
        '
        Me.SubOfID.Location = New System.Drawing.Point(198, -7)
        Me.SubOfID.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SubOfID.MaxLength = 100
        Me.SubOfID.Name = "SubOfID"
        Me.SubOfID.Size = New System.Drawing.Size(62, 22)
        Me.SubOfID.TabIndex = 55
        Me.SubOfID.Tag = "NumberField"
        Me.SubOfID.Visible = False
        '
        'SubCombo
        '
        Me.SubCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SubCombo.Location = New System.Drawing.Point(111, 40)
        Me.SubCombo.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SubCombo.Name = "SubCombo"
        Me.SubCombo.Size = New System.Drawing.Size(346, 22)
        Me.SubCombo.TabIndex = 57
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 43)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(95, 14)
        Me.Label2.TabIndex = 56
        Me.Label2.Text = "Sub-category of"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(13, 72)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(56, 14)
        Me.Label3.TabIndex = 58
        Me.Label3.Text = "Grouping"
        '
        'AppliesTo
        '
        Me.AppliesTo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.AppliesTo.FormattingEnabled = True
        Me.AppliesTo.Items.AddRange(New Object() {"Parts", "Services", "Suppliers"})
        Me.AppliesTo.Location = New System.Drawing.Point(111, 69)
        Me.AppliesTo.Name = "AppliesTo"
        Me.AppliesTo.Size = New System.Drawing.Size(151, 22)
        Me.AppliesTo.TabIndex = 59
        Me.AppliesTo.Tag = "TextField"
        '
        'MarkupDP
        '
        Me.MarkupDP.Location = New System.Drawing.Point(376, 95)
        Me.MarkupDP.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MarkupDP.MaxLength = 100
        Me.MarkupDP.Name = "MarkupDP"
        Me.MarkupDP.Size = New System.Drawing.Size(62, 22)
        Me.MarkupDP.TabIndex = 60
        Me.MarkupDP.Tag = "NumberField"
        Me.MarkupDP.Visible = False
        '
        'MarkupLM
        '
        Me.MarkupLM.Location = New System.Drawing.Point(376, 117)
        Me.MarkupLM.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MarkupLM.MaxLength = 100
        Me.MarkupLM.Name = "MarkupLM"
        Me.MarkupLM.Size = New System.Drawing.Size(62, 22)
        Me.MarkupLM.TabIndex = 61
        Me.MarkupLM.Tag = "NumberField"
        Me.MarkupLM.Visible = False
        '
        'MarkupTW
        '
        Me.MarkupTW.Location = New System.Drawing.Point(376, 138)
        Me.MarkupTW.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MarkupTW.MaxLength = 100
        Me.MarkupTW.Name = "MarkupTW"
        Me.MarkupTW.Size = New System.Drawing.Size(62, 22)
        Me.MarkupTW.TabIndex = 62
        Me.MarkupTW.Tag = "NumberField"
        Me.MarkupTW.Visible = False
        '
        'MarkupDPCombo
        '
        Me.MarkupDPCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.MarkupDPCombo.FormattingEnabled = True
        Me.MarkupDPCombo.Location = New System.Drawing.Point(96, 1)
        Me.MarkupDPCombo.Name = "MarkupDPCombo"
        Me.MarkupDPCombo.Size = New System.Drawing.Size(49, 22)
        Me.MarkupDPCombo.TabIndex = 63
        Me.MarkupDPCombo.Tag = ""
        '
        'MarkupCheck
        '
        Me.MarkupCheck.Location = New System.Drawing.Point(1, 5)
        Me.MarkupCheck.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MarkupCheck.Name = "MarkupCheck"
        Me.MarkupCheck.Size = New System.Drawing.Size(69, 35)
        Me.MarkupCheck.TabIndex = 64
        Me.MarkupCheck.Tag = ""
        Me.MarkupCheck.Text = "Default markup"
        Me.MarkupCheck.UseVisualStyleBackColor = True
        '
        'MarkupLMCombo
        '
        Me.MarkupLMCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.MarkupLMCombo.FormattingEnabled = True
        Me.MarkupLMCombo.Location = New System.Drawing.Point(206, 1)
        Me.MarkupLMCombo.Name = "MarkupLMCombo"
        Me.MarkupLMCombo.Size = New System.Drawing.Size(97, 22)
        Me.MarkupLMCombo.TabIndex = 65
        Me.MarkupLMCombo.Tag = ""
        '
        'MarkupTWCombo
        '
        Me.MarkupTWCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.MarkupTWCombo.FormattingEnabled = True
        Me.MarkupTWCombo.Location = New System.Drawing.Point(96, 29)
        Me.MarkupTWCombo.Name = "MarkupTWCombo"
        Me.MarkupTWCombo.Size = New System.Drawing.Size(207, 22)
        Me.MarkupTWCombo.TabIndex = 66
        Me.MarkupTWCombo.Tag = ""
        '
        'MarkupAmt
        '
        Me.MarkupAmt.Location = New System.Drawing.Point(152, 1)
        Me.MarkupAmt.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MarkupAmt.MaxLength = 100
        Me.MarkupAmt.Name = "MarkupAmt"
        Me.MarkupAmt.Size = New System.Drawing.Size(47, 22)
        Me.MarkupAmt.TabIndex = 67
        Me.MarkupAmt.Tag = "ZSingleField"
        '
        'MarkupFrame
        '
        Me.MarkupFrame.Controls.Add(Me.MarkupAmt)
        Me.MarkupFrame.Controls.Add(Me.MarkupTWCombo)
        Me.MarkupFrame.Controls.Add(Me.MarkupLMCombo)
        Me.MarkupFrame.Controls.Add(Me.MarkupCheck)
        Me.MarkupFrame.Controls.Add(Me.MarkupDPCombo)
        Me.MarkupFrame.Location = New System.Drawing.Point(15, 99)
        Me.MarkupFrame.Name = "MarkupFrame"
        Me.MarkupFrame.Size = New System.Drawing.Size(337, 61)
        Me.MarkupFrame.TabIndex = 68
        '
        'CategoryDetailsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(476, 239)
        Me.Controls.Add(Me.MarkupFrame)
        Me.Controls.Add(Me.MarkupTW)
        Me.Controls.Add(Me.MarkupLM)
        Me.Controls.Add(Me.MarkupDP)
        Me.Controls.Add(Me.AppliesTo)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.SubCombo)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.SubOfID)
        Me.Controls.Add(Me.IsSystem)
        Me.Controls.Add(Me.IsHidden)
        Me.Controls.Add(Me.CategoryID)
        Me.Controls.Add(Me.Category)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.CancelBut)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CategoryDetailsForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "CategoryDetailsForm"
        Me.MarkupFrame.ResumeLayout(False)
        Me.MarkupFrame.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents IsSystem As CheckBox
    Friend WithEvents IsHidden As CheckBox
    Friend WithEvents CategoryID As TextBox
    Friend WithEvents Category As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents OKBut As Button
    Friend WithEvents CancelBut As Button
    Friend WithEvents SubOfID As TextBox
    Friend WithEvents SubCombo As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents AppliesTo As ComboBox
    Friend WithEvents MarkupDP As TextBox
    Friend WithEvents MarkupLM As TextBox
    Friend WithEvents MarkupTW As TextBox
    Friend WithEvents MarkupDPCombo As ComboBox
    Friend WithEvents MarkupCheck As CheckBox
    Friend WithEvents MarkupLMCombo As ComboBox
    Friend WithEvents MarkupTWCombo As ComboBox
    Friend WithEvents MarkupAmt As TextBox
    Friend WithEvents MarkupFrame As Panel
End Class
