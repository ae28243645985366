<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class NoteForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NoteForm))
        Me.Mobile = New System.Windows.Forms.ComboBox()
        Me.Email = New System.Windows.Forms.ComboBox()
        Me.EmailLabel = New System.Windows.Forms.Label()
        Me.ClientBut = New System.Windows.Forms.Button()
        Me.Sent = New System.Windows.Forms.CheckBox()
        Me.TaskID = New System.Windows.Forms.TextBox()
        Me.CreatedOnLabel = New System.Windows.Forms.Label()
        Me.CreatedOn = New System.Windows.Forms.TextBox()
        Me.MethodLabel = New System.Windows.Forms.Label()
        Me.Method = New System.Windows.Forms.ComboBox()
        Me.MobileLabel = New System.Windows.Forms.Label()
        Me.OKBut = New System.Windows.Forms.Button()
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.CreatedByLabel = New System.Windows.Forms.Label()
        Me.CreatedBy = New System.Windows.Forms.TextBox()
        Me.TaskNotes = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TaskTitle = New System.Windows.Forms.TextBox()
        Me.WhatIsItLabel = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.FileLink = New System.Windows.Forms.TextBox()
        Me.DoneID = New System.Windows.Forms.TextBox()
        Me.ForID = New System.Windows.Forms.TextBox()
        Me.CreatorID = New System.Windows.Forms.TextBox()
        Me.LinkID = New System.Windows.Forms.TextBox()
        Me.TaskType = New System.Windows.Forms.TextBox()
        Me.ItemType = New System.Windows.Forms.TextBox()
        Me.FileLinkBut = New System.Windows.Forms.Button()
        Me.ReplyBut = New System.Windows.Forms.Button()
        Me.SupplierBut = New System.Windows.Forms.Button()
        Me.SpellCheckBut = New System.Windows.Forms.Button()
        Me.VVBut = New System.Windows.Forms.Button()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Mobile
        '
        Me.Mobile.FormattingEnabled = True
        Me.Mobile.Location = New System.Drawing.Point(204, 310)
        Me.Mobile.Name = "Mobile"
        Me.Mobile.Size = New System.Drawing.Size(249, 22)
        Me.Mobile.TabIndex = 179
        Me.Mobile.Tag = "TextField"
        '
        'Email
        '
        Me.Email.FormattingEnabled = True
        Me.Email.Location = New System.Drawing.Point(204, 310)
        Me.Email.Name = "Email"
        Me.Email.Size = New System.Drawing.Size(249, 22)
        Me.Email.TabIndex = 178
        Me.Email.Tag = "TextField"
        '
        'EmailLabel
        '
        Me.EmailLabel.Location = New System.Drawing.Point(116, 313)
        Me.EmailLabel.Name = "EmailLabel"
        Me.EmailLabel.Size = New System.Drawing.Size(80, 14)
        Me.EmailLabel.TabIndex = 177
        Me.EmailLabel.Text = "Email"
        Me.EmailLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ClientBut
        '
        Me.ClientBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ClientBut.Image = CType(resources.GetObject("ClientBut.Image"), System.Drawing.Image)
        Me.ClientBut.Location = New System.Drawing.Point(146, 462)
        Me.ClientBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ClientBut.Name = "ClientBut"
        Me.ClientBut.Size = New System.Drawing.Size(78, 67)
        Me.ClientBut.TabIndex = 176
        Me.ClientBut.TabStop = False
        Me.ClientBut.Text = "Client"
        Me.ClientBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ClientBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ClientBut.UseMnemonic = False
        Me.ClientBut.UseVisualStyleBackColor = True
        '
        'Sent
        '
        Me.Sent.AutoSize = True
        Me.Sent.Location = New System.Drawing.Point(204, 338)
        Me.Sent.Name = "Sent"
        Me.Sent.Size = New System.Drawing.Size(52, 18)
        Me.Sent.TabIndex = 175
        Me.Sent.Tag = "CheckField"
        Me.Sent.Text = "Sent"
        Me.Sent.UseVisualStyleBackColor = True
        Me.Sent.Visible = False
        '
        'TaskID
        '
        Me.TaskID.Location = New System.Drawing.Point(537, 41)
        Me.TaskID.Margin = New System.Windows.Forms.Padding(5)
        Me.TaskID.MaxLength = 100
        Me.TaskID.Name = "TaskID"
        Me.TaskID.Size = New System.Drawing.Size(68, 22)
        Me.TaskID.TabIndex = 174
        Me.TaskID.Tag = "AutoField"
        '
        'CreatedOnLabel
        '
        Me.CreatedOnLabel.AutoSize = True
        Me.CreatedOnLabel.Location = New System.Drawing.Point(98, 417)
        Me.CreatedOnLabel.Name = "CreatedOnLabel"
        Me.CreatedOnLabel.Size = New System.Drawing.Size(98, 14)
        Me.CreatedOnLabel.TabIndex = 173
        Me.CreatedOnLabel.Text = "Note created on"
        '
        'CreatedOn
        '
        Me.CreatedOn.Location = New System.Drawing.Point(204, 414)
        Me.CreatedOn.Margin = New System.Windows.Forms.Padding(5)
        Me.CreatedOn.MaxLength = 100
        Me.CreatedOn.Name = "CreatedOn"
        Me.CreatedOn.ReadOnly = True
        Me.CreatedOn.Size = New System.Drawing.Size(149, 22)
        Me.CreatedOn.TabIndex = 172
        Me.CreatedOn.Tag = ""
        '
        'MethodLabel
        '
        Me.MethodLabel.Location = New System.Drawing.Point(99, 281)
        Me.MethodLabel.Name = "MethodLabel"
        Me.MethodLabel.Size = New System.Drawing.Size(99, 14)
        Me.MethodLabel.TabIndex = 171
        Me.MethodLabel.Text = "Contact method"
        Me.MethodLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Method
        '
        Me.Method.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Method.FormattingEnabled = True
        Me.Method.Items.AddRange(New Object() {"Direct", "Email", "Fax", "Letter", "Phone", "SMS"})
        Me.Method.Location = New System.Drawing.Point(204, 277)
        Me.Method.Name = "Method"
        Me.Method.Size = New System.Drawing.Size(144, 22)
        Me.Method.TabIndex = 170
        Me.Method.Tag = "TextField"
        '
        'MobileLabel
        '
        Me.MobileLabel.Location = New System.Drawing.Point(116, 313)
        Me.MobileLabel.Name = "MobileLabel"
        Me.MobileLabel.Size = New System.Drawing.Size(80, 14)
        Me.MobileLabel.TabIndex = 169
        Me.MobileLabel.Text = "Mobile"
        Me.MobileLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBut.Image = CType(resources.GetObject("OKBut.Image"), System.Drawing.Image)
        Me.OKBut.Location = New System.Drawing.Point(400, 462)
        Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 67)
        Me.OKBut.TabIndex = 168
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
        Me.CancelBut.Location = New System.Drawing.Point(13, 462)
        Me.CancelBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.Size = New System.Drawing.Size(78, 67)
        Me.CancelBut.TabIndex = 167
        Me.CancelBut.TabStop = False
        Me.CancelBut.Text = "Cancel"
        Me.CancelBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CancelBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CancelBut.UseMnemonic = False
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'CreatedByLabel
        '
        Me.CreatedByLabel.AutoSize = True
        Me.CreatedByLabel.Location = New System.Drawing.Point(99, 385)
        Me.CreatedByLabel.Name = "CreatedByLabel"
        Me.CreatedByLabel.Size = New System.Drawing.Size(97, 14)
        Me.CreatedByLabel.TabIndex = 166
        Me.CreatedByLabel.Text = "Note created by"
        '
        'CreatedBy
        '
        Me.CreatedBy.Location = New System.Drawing.Point(204, 382)
        Me.CreatedBy.Margin = New System.Windows.Forms.Padding(5)
        Me.CreatedBy.MaxLength = 100
        Me.CreatedBy.Name = "CreatedBy"
        Me.CreatedBy.ReadOnly = True
        Me.CreatedBy.Size = New System.Drawing.Size(149, 22)
        Me.CreatedBy.TabIndex = 165
        Me.CreatedBy.Tag = ""
        '
        'TaskNotes
        '
        Me.TaskNotes.Location = New System.Drawing.Point(14, 113)
        Me.TaskNotes.Margin = New System.Windows.Forms.Padding(5)
        Me.TaskNotes.MaxLength = 1000
        Me.TaskNotes.Multiline = True
        Me.TaskNotes.Name = "TaskNotes"
        Me.TaskNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TaskNotes.Size = New System.Drawing.Size(461, 152)
        Me.TaskNotes.TabIndex = 164
        Me.TaskNotes.Tag = "TextField"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(14, 94)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(84, 14)
        Me.Label4.TabIndex = 163
        Me.Label4.Text = "Additional info"
        '
        'TaskTitle
        '
        Me.TaskTitle.Location = New System.Drawing.Point(14, 55)
        Me.TaskTitle.Margin = New System.Windows.Forms.Padding(5)
        Me.TaskTitle.MaxLength = 100
        Me.TaskTitle.Name = "TaskTitle"
        Me.TaskTitle.Size = New System.Drawing.Size(334, 22)
        Me.TaskTitle.TabIndex = 162
        Me.TaskTitle.Tag = "TextField"
        '
        'WhatIsItLabel
        '
        Me.WhatIsItLabel.AutoSize = True
        Me.WhatIsItLabel.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.WhatIsItLabel.ForeColor = System.Drawing.Color.White
        Me.WhatIsItLabel.Location = New System.Drawing.Point(52, 21)
        Me.WhatIsItLabel.Name = "WhatIsItLabel"
        Me.WhatIsItLabel.Size = New System.Drawing.Size(48, 19)
        Me.WhatIsItLabel.TabIndex = 161
        Me.WhatIsItLabel.Text = "Note"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(14, 15)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 160
        Me.PictureBox1.TabStop = False
        '
        'FileLink
        '
        Me.FileLink.Location = New System.Drawing.Point(537, 267)
        Me.FileLink.Margin = New System.Windows.Forms.Padding(5)
        Me.FileLink.MaxLength = 250
        Me.FileLink.Name = "FileLink"
        Me.FileLink.Size = New System.Drawing.Size(68, 22)
        Me.FileLink.TabIndex = 190
        Me.FileLink.Tag = "TextField"
        Me.FileLink.Visible = False
        '
        'DoneID
        '
        Me.DoneID.Location = New System.Drawing.Point(537, 235)
        Me.DoneID.Margin = New System.Windows.Forms.Padding(5)
        Me.DoneID.MaxLength = 100
        Me.DoneID.Name = "DoneID"
        Me.DoneID.Size = New System.Drawing.Size(68, 22)
        Me.DoneID.TabIndex = 186
        Me.DoneID.Tag = "NumberField"
        Me.DoneID.Visible = False
        '
        'ForID
        '
        Me.ForID.Location = New System.Drawing.Point(537, 203)
        Me.ForID.Margin = New System.Windows.Forms.Padding(5)
        Me.ForID.MaxLength = 100
        Me.ForID.Name = "ForID"
        Me.ForID.Size = New System.Drawing.Size(68, 22)
        Me.ForID.TabIndex = 185
        Me.ForID.Tag = "NumberField"
        Me.ForID.Visible = False
        '
        'CreatorID
        '
        Me.CreatorID.Location = New System.Drawing.Point(537, 171)
        Me.CreatorID.Margin = New System.Windows.Forms.Padding(5)
        Me.CreatorID.MaxLength = 100
        Me.CreatorID.Name = "CreatorID"
        Me.CreatorID.Size = New System.Drawing.Size(68, 22)
        Me.CreatorID.TabIndex = 184
        Me.CreatorID.Tag = "NumberField"
        Me.CreatorID.Visible = False
        '
        'LinkID
        '
        Me.LinkID.Location = New System.Drawing.Point(537, 139)
        Me.LinkID.Margin = New System.Windows.Forms.Padding(5)
        Me.LinkID.MaxLength = 100
        Me.LinkID.Name = "LinkID"
        Me.LinkID.Size = New System.Drawing.Size(68, 22)
        Me.LinkID.TabIndex = 183
        Me.LinkID.Tag = "NumberField"
        Me.LinkID.Visible = False
        '
        'TaskType
        '
        Me.TaskType.Location = New System.Drawing.Point(537, 107)
        Me.TaskType.Margin = New System.Windows.Forms.Padding(5)
        Me.TaskType.MaxLength = 100
        Me.TaskType.Name = "TaskType"
        Me.TaskType.Size = New System.Drawing.Size(68, 22)
        Me.TaskType.TabIndex = 182
        Me.TaskType.Tag = "NumberField"
        Me.TaskType.Visible = False
        '
        'ItemType
        '
        Me.ItemType.Location = New System.Drawing.Point(537, 75)
        Me.ItemType.Margin = New System.Windows.Forms.Padding(5)
        Me.ItemType.MaxLength = 100
        Me.ItemType.Name = "ItemType"
        Me.ItemType.Size = New System.Drawing.Size(68, 22)
        Me.ItemType.TabIndex = 181
        Me.ItemType.Tag = "NumberField"
        Me.ItemType.Visible = False
        '
        'FileLinkBut
        '
        Me.FileLinkBut.Image = CType(resources.GetObject("FileLinkBut.Image"), System.Drawing.Image)
        Me.FileLinkBut.Location = New System.Drawing.Point(413, 271)
        Me.FileLinkBut.Name = "FileLinkBut"
        Me.FileLinkBut.Size = New System.Drawing.Size(40, 35)
        Me.FileLinkBut.TabIndex = 191
        Me.FileLinkBut.UseVisualStyleBackColor = True
        '
        'ReplyBut
        '
        Me.ReplyBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ReplyBut.Image = CType(resources.GetObject("ReplyBut.Image"), System.Drawing.Image)
        Me.ReplyBut.Location = New System.Drawing.Point(266, 462)
        Me.ReplyBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ReplyBut.Name = "ReplyBut"
        Me.ReplyBut.Size = New System.Drawing.Size(78, 67)
        Me.ReplyBut.TabIndex = 192
        Me.ReplyBut.TabStop = False
        Me.ReplyBut.Text = "Reply"
        Me.ReplyBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ReplyBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ReplyBut.UseMnemonic = False
        Me.ReplyBut.UseVisualStyleBackColor = True
        '
        'SupplierBut
        '
        Me.SupplierBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.SupplierBut.Image = CType(resources.GetObject("SupplierBut.Image"), System.Drawing.Image)
        Me.SupplierBut.Location = New System.Drawing.Point(146, 462)
        Me.SupplierBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SupplierBut.Name = "SupplierBut"
        Me.SupplierBut.Size = New System.Drawing.Size(78, 67)
        Me.SupplierBut.TabIndex = 193
        Me.SupplierBut.TabStop = False
        Me.SupplierBut.Text = "Supplier"
        Me.SupplierBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.SupplierBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.SupplierBut.UseMnemonic = False
        Me.SupplierBut.UseVisualStyleBackColor = True
        '
        'SpellCheckBut
        '
        Me.SpellCheckBut.Image = CType(resources.GetObject("SpellCheckBut.Image"), System.Drawing.Image)
        Me.SpellCheckBut.Location = New System.Drawing.Point(14, 269)
        Me.SpellCheckBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SpellCheckBut.Name = "SpellCheckBut"
        Me.SpellCheckBut.Size = New System.Drawing.Size(62, 58)
        Me.SpellCheckBut.TabIndex = 194
        Me.SpellCheckBut.TabStop = False
        Me.SpellCheckBut.Text = "Check"
        Me.SpellCheckBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.SpellCheckBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.SpellCheckBut.UseMnemonic = False
        Me.SpellCheckBut.UseVisualStyleBackColor = True
        '
        'VVBut
        '
        Me.VVBut.Location = New System.Drawing.Point(333, 342)
        Me.VVBut.Name = "VVBut"
        Me.VVBut.Size = New System.Drawing.Size(120, 30)
        Me.VVBut.TabIndex = 195
        Me.VVBut.Text = "Vehicle visuals"
        Me.VVBut.UseVisualStyleBackColor = True
        '
        'NoteForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(491, 541)
        Me.Controls.Add(Me.VVBut)
        Me.Controls.Add(Me.SpellCheckBut)
        Me.Controls.Add(Me.SupplierBut)
        Me.Controls.Add(Me.ReplyBut)
        Me.Controls.Add(Me.FileLinkBut)
        Me.Controls.Add(Me.FileLink)
        Me.Controls.Add(Me.DoneID)
        Me.Controls.Add(Me.ForID)
        Me.Controls.Add(Me.CreatorID)
        Me.Controls.Add(Me.LinkID)
        Me.Controls.Add(Me.TaskType)
        Me.Controls.Add(Me.ItemType)
        Me.Controls.Add(Me.Mobile)
        Me.Controls.Add(Me.Email)
        Me.Controls.Add(Me.EmailLabel)
        Me.Controls.Add(Me.ClientBut)
        Me.Controls.Add(Me.Sent)
        Me.Controls.Add(Me.TaskID)
        Me.Controls.Add(Me.CreatedOnLabel)
        Me.Controls.Add(Me.CreatedOn)
        Me.Controls.Add(Me.MethodLabel)
        Me.Controls.Add(Me.Method)
        Me.Controls.Add(Me.MobileLabel)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.CancelBut)
        Me.Controls.Add(Me.CreatedByLabel)
        Me.Controls.Add(Me.CreatedBy)
        Me.Controls.Add(Me.TaskNotes)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TaskTitle)
        Me.Controls.Add(Me.WhatIsItLabel)
        Me.Controls.Add(Me.PictureBox1)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "NoteForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Note"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Mobile As ComboBox
    Friend WithEvents Email As ComboBox
    Friend WithEvents EmailLabel As Label
    Friend WithEvents ClientBut As Button
    Friend WithEvents Sent As CheckBox
    Friend WithEvents TaskID As TextBox
    Friend WithEvents CreatedOnLabel As Label
    Friend WithEvents CreatedOn As TextBox
    Friend WithEvents MethodLabel As Label
    Friend WithEvents Method As ComboBox
    Friend WithEvents MobileLabel As Label
    Friend WithEvents OKBut As Button
    Friend WithEvents CancelBut As Button
    Friend WithEvents CreatedByLabel As Label
    Friend WithEvents CreatedBy As TextBox
    Friend WithEvents TaskNotes As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents TaskTitle As TextBox
    Friend WithEvents WhatIsItLabel As Label
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents FileLink As TextBox
    Friend WithEvents DoneID As TextBox
    Friend WithEvents ForID As TextBox
    Friend WithEvents CreatorID As TextBox
    Friend WithEvents LinkID As TextBox
    Friend WithEvents TaskType As TextBox
    Friend WithEvents ItemType As TextBox
    Friend WithEvents FileLinkBut As Button
    Friend WithEvents ReplyBut As Button
    Friend WithEvents SupplierBut As Button
    Friend WithEvents SpellCheckBut As Button
    Friend WithEvents VVBut As Button
End Class
