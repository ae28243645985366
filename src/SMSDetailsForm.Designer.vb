<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class SMSDetailsForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SMSDetailsForm))
        Me.Message = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.SMSID = New System.Windows.Forms.TextBox()
        Me.Title = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.OKBut = New System.Windows.Forms.Button()
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.SpellCheckBut = New System.Windows.Forms.Button()
        Me.CharLabel = New System.Windows.Forms.Label()
        Me.MergeNote = New System.Windows.Forms.Label()
        Me.MergeFieldBut = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Message
        '
        Me.Message.Location = New System.Drawing.Point(81, 51)
        Me.Message.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Message.MaxLength = 0
        Me.Message.Multiline = True
        Me.Message.Name = "Message"
        Me.Message.Size = New System.Drawing.Size(316, 201)
        Me.Message.TabIndex = 113
        Me.Message.Tag = "TextField"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(20, 54)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 14)
        Me.Label4.TabIndex = 112
        Me.Label4.Text = "Message"
        '
        'SMSID
        '
        Me.SMSID.Location = New System.Drawing.Point(175, -7)
        Me.SMSID.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SMSID.MaxLength = 100
        Me.SMSID.Name = "SMSID"
        Me.SMSID.Size = New System.Drawing.Size(62, 22)
        Me.SMSID.TabIndex = 111
        Me.SMSID.Tag = "AutoField"
        Me.SMSID.Visible = False
        '
        'Title
        '
        Me.Title.Location = New System.Drawing.Point(81, 18)
        Me.Title.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Title.MaxLength = 100
        Me.Title.Name = "Title"
        Me.Title.Size = New System.Drawing.Size(225, 22)
        Me.Title.TabIndex = 110
        Me.Title.Tag = "TextField"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(20, 21)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(31, 14)
        Me.Label1.TabIndex = 109
        Me.Label1.Text = "Title"
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBut.Image = CType(resources.GetObject("OKBut.Image"), System.Drawing.Image)
        Me.OKBut.Location = New System.Drawing.Point(396, 394)
        Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 63)
        Me.OKBut.TabIndex = 108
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
        Me.CancelBut.Location = New System.Drawing.Point(13, 394)
        Me.CancelBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.Size = New System.Drawing.Size(78, 63)
        Me.CancelBut.TabIndex = 107
        Me.CancelBut.TabStop = False
        Me.CancelBut.Text = "Cancel"
        Me.CancelBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CancelBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CancelBut.UseMnemonic = False
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'SpellCheckBut
        '
        Me.SpellCheckBut.Image = CType(resources.GetObject("SpellCheckBut.Image"), System.Drawing.Image)
        Me.SpellCheckBut.Location = New System.Drawing.Point(405, 194)
        Me.SpellCheckBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SpellCheckBut.Name = "SpellCheckBut"
        Me.SpellCheckBut.Size = New System.Drawing.Size(62, 58)
        Me.SpellCheckBut.TabIndex = 114
        Me.SpellCheckBut.TabStop = False
        Me.SpellCheckBut.Text = "Check"
        Me.SpellCheckBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.SpellCheckBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.SpellCheckBut.UseMnemonic = False
        Me.SpellCheckBut.UseVisualStyleBackColor = True
        '
        'CharLabel
        '
        Me.CharLabel.Location = New System.Drawing.Point(110, 260)
        Me.CharLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.CharLabel.Name = "CharLabel"
        Me.CharLabel.Size = New System.Drawing.Size(259, 14)
        Me.CharLabel.TabIndex = 115
        Me.CharLabel.Text = "..."
        Me.CharLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'MergeNote
        '
        Me.MergeNote.ForeColor = System.Drawing.Color.Maroon
        Me.MergeNote.Location = New System.Drawing.Point(110, 284)
        Me.MergeNote.Margin = New System.Windows.Forms.Padding(5)
        Me.MergeNote.Name = "MergeNote"
        Me.MergeNote.Size = New System.Drawing.Size(259, 39)
        Me.MergeNote.TabIndex = 116
        Me.MergeNote.Text = "Note - this message may change size when the merge fields are resolved."
        Me.MergeNote.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'MergeFieldBut
        '
        Me.MergeFieldBut.Image = CType(resources.GetObject("MergeFieldBut.Image"), System.Drawing.Image)
        Me.MergeFieldBut.Location = New System.Drawing.Point(189, 331)
        Me.MergeFieldBut.Name = "MergeFieldBut"
        Me.MergeFieldBut.Size = New System.Drawing.Size(100, 30)
        Me.MergeFieldBut.TabIndex = 117
        Me.MergeFieldBut.Text = "Add field..."
        Me.MergeFieldBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.MergeFieldBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.MergeFieldBut.UseVisualStyleBackColor = True
        '
        'SMSDetailsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(487, 469)
        Me.Controls.Add(Me.MergeFieldBut)
        Me.Controls.Add(Me.MergeNote)
        Me.Controls.Add(Me.CharLabel)
        Me.Controls.Add(Me.SpellCheckBut)
        Me.Controls.Add(Me.Message)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.SMSID)
        Me.Controls.Add(Me.Title)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.CancelBut)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SMSDetailsForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SMS template"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Message As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents SMSID As TextBox
    Friend WithEvents Title As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents OKBut As Button
    Friend WithEvents CancelBut As Button
    Friend WithEvents SpellCheckBut As Button
    Friend WithEvents CharLabel As Label
    Friend WithEvents MergeNote As Label
    Friend WithEvents MergeFieldBut As Button
End Class
