<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class TextItemForm
    Inherits Automation.MyBaseFormClass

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TextItemForm))
        Me.IsSystem = New System.Windows.Forms.CheckBox()
        Me.IsHidden = New System.Windows.Forms.CheckBox()
        Me.TextItemID = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Title = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.OKBut = New System.Windows.Forms.Button()
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.TheClass = New System.Windows.Forms.TextBox()
        Me.SpellCheckBut = New System.Windows.Forms.Button()
        Me.DescPanel = New System.Windows.Forms.Panel()
        Me.Description = New System.Windows.Forms.RichTextBox()
        Me.DescPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'IsSystem
        '
        Me.IsSystem.AutoSize = True
        Me.IsSystem.Location = New System.Drawing.Point(79, 213)
        Me.IsSystem.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.IsSystem.Name = "IsSystem"
        Me.IsSystem.Size = New System.Drawing.Size(66, 18)
        Me.IsSystem.TabIndex = 35
        Me.IsSystem.Tag = "CheckField"
        Me.IsSystem.Text = "System"
        Me.IsSystem.UseVisualStyleBackColor = True
        Me.IsSystem.Visible = False
        '
        'IsHidden
        '
        Me.IsHidden.AutoSize = True
        Me.IsHidden.Location = New System.Drawing.Point(408, 303)
        Me.IsHidden.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.IsHidden.Name = "IsHidden"
        Me.IsHidden.Size = New System.Drawing.Size(69, 18)
        Me.IsHidden.TabIndex = 34
        Me.IsHidden.Tag = "CheckField"
        Me.IsHidden.Text = "Inactive"
        Me.IsHidden.UseVisualStyleBackColor = True
        '
        'TextItemID
        '
        Me.TextItemID.Location = New System.Drawing.Point(162, -2)
        Me.TextItemID.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TextItemID.MaxLength = 100
        Me.TextItemID.Name = "TextItemID"
        Me.TextItemID.Size = New System.Drawing.Size(62, 22)
        Me.TextItemID.TabIndex = 33
        Me.TextItemID.Tag = "AutoField"
        Me.TextItemID.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(13, 47)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(67, 14)
        Me.Label2.TabIndex = 31
        Me.Label2.Text = "Description"
        '
        'Title
        '
        Me.Title.Location = New System.Drawing.Point(88, 14)
        Me.Title.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Title.MaxLength = 100
        Me.Title.Name = "Title"
        Me.Title.Size = New System.Drawing.Size(306, 22)
        Me.Title.TabIndex = 30
        Me.Title.Tag = "TextField"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 17)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(31, 14)
        Me.Label1.TabIndex = 29
        Me.Label1.Text = "Title"
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBut.Image = CType(resources.GetObject("OKBut.Image"), System.Drawing.Image)
        Me.OKBut.Location = New System.Drawing.Point(399, 334)
        Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 67)
        Me.OKBut.TabIndex = 28
        Me.OKBut.TabStop = False
        Me.OKBut.Text = "OK"
        Me.OKBut.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.OKBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.OKBut.UseMnemonic = False
        Me.OKBut.UseVisualStyleBackColor = True
        '
        'CancelBut
        '
        Me.CancelBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CancelBut.Image = CType(resources.GetObject("CancelBut.Image"), System.Drawing.Image)
        Me.CancelBut.Location = New System.Drawing.Point(13, 334)
        Me.CancelBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.Size = New System.Drawing.Size(78, 67)
        Me.CancelBut.TabIndex = 27
        Me.CancelBut.TabStop = False
        Me.CancelBut.Text = "Cancel"
        Me.CancelBut.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CancelBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CancelBut.UseMnemonic = False
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'TheClass
        '
        Me.TheClass.Location = New System.Drawing.Point(251, -2)
        Me.TheClass.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TheClass.MaxLength = 100
        Me.TheClass.Name = "TheClass"
        Me.TheClass.Size = New System.Drawing.Size(62, 22)
        Me.TheClass.TabIndex = 36
        Me.TheClass.Tag = "TextField"
        Me.TheClass.Visible = False
        '
        'SpellCheckBut
        '
        Me.SpellCheckBut.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.SpellCheckBut.Image = CType(resources.GetObject("SpellCheckBut.Image"), System.Drawing.Image)
        Me.SpellCheckBut.Location = New System.Drawing.Point(18, 239)
        Me.SpellCheckBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SpellCheckBut.Name = "SpellCheckBut"
        Me.SpellCheckBut.Size = New System.Drawing.Size(62, 58)
        Me.SpellCheckBut.TabIndex = 37
        Me.SpellCheckBut.TabStop = False
        Me.SpellCheckBut.Text = "Check"
        Me.SpellCheckBut.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.SpellCheckBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.SpellCheckBut.UseMnemonic = False
        Me.SpellCheckBut.UseVisualStyleBackColor = True
        '
        'DescPanel
        '
        Me.DescPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.DescPanel.Controls.Add(Me.Description)
        Me.DescPanel.Controls.Add(Me.IsSystem)
        Me.DescPanel.Location = New System.Drawing.Point(88, 46)
        Me.DescPanel.Name = "DescPanel"
        Me.DescPanel.Size = New System.Drawing.Size(389, 251)
        Me.DescPanel.TabIndex = 39
        '
        'Description
        '
        Me.Description.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.Description.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Description.Location = New System.Drawing.Point(0, 0)
        Me.Description.Name = "Description"
        Me.Description.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.Description.Size = New System.Drawing.Size(387, 249)
        Me.Description.TabIndex = 39
        Me.Description.Tag = "TextField"
        Me.Description.Text = ""
        '
        'TextItemForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(490, 413)
        Me.Controls.Add(Me.DescPanel)
        Me.Controls.Add(Me.SpellCheckBut)
        Me.Controls.Add(Me.TheClass)
        Me.Controls.Add(Me.IsHidden)
        Me.Controls.Add(Me.TextItemID)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Title)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.CancelBut)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "TextItemForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Text item details"
        Me.DescPanel.ResumeLayout(False)
        Me.DescPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents IsSystem As CheckBox
    Friend WithEvents IsHidden As CheckBox
    Friend WithEvents TextItemID As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Title As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents OKBut As Button
    Friend WithEvents CancelBut As Button
    Friend WithEvents TheClass As TextBox
    Friend WithEvents SpellCheckBut As Button
    Friend WithEvents DescPanel As Panel
    Friend WithEvents Description As RichTextBox
End Class
