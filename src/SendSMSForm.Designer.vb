<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class SendSMSForm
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
        Me.RecipientLabel = New System.Windows.Forms.Label()
        Me.Recipient = New System.Windows.Forms.TextBox()
        Me.NumberLabel = New System.Windows.Forms.Label()
        Me.Number = New System.Windows.Forms.ComboBox()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.Title = New System.Windows.Forms.TextBox()
        Me.TemplateBut = New System.Windows.Forms.Button()
        Me.SMSID = New System.Windows.Forms.TextBox()
        Me.Message = New System.Windows.Forms.TextBox()
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.OKBut = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'RecipientLabel
        '
        Me.RecipientLabel.AutoSize = True
        Me.RecipientLabel.Location = New System.Drawing.Point(12, 15)
        Me.RecipientLabel.Name = "RecipientLabel"
        Me.RecipientLabel.Size = New System.Drawing.Size(21, 14)
        Me.RecipientLabel.TabIndex = 0
        Me.RecipientLabel.Text = "To"
        '
        'Recipient
        '
        Me.Recipient.Location = New System.Drawing.Point(70, 12)
        Me.Recipient.MaxLength = 100
        Me.Recipient.Name = "Recipient"
        Me.Recipient.ReadOnly = True
        Me.Recipient.Size = New System.Drawing.Size(250, 22)
        Me.Recipient.TabIndex = 1
        Me.Recipient.TabStop = False
        '
        'NumberLabel
        '
        Me.NumberLabel.AutoSize = True
        Me.NumberLabel.Location = New System.Drawing.Point(12, 43)
        Me.NumberLabel.Name = "NumberLabel"
        Me.NumberLabel.Size = New System.Drawing.Size(43, 14)
        Me.NumberLabel.TabIndex = 2
        Me.NumberLabel.Text = "Mobile"
        '
        'Number
        '
        Me.Number.FormattingEnabled = True
        Me.Number.Location = New System.Drawing.Point(70, 40)
        Me.Number.MaxLength = 20
        Me.Number.Name = "Number"
        Me.Number.Size = New System.Drawing.Size(160, 22)
        Me.Number.TabIndex = 3
        '
        'TitleLabel
        '
        Me.TitleLabel.AutoSize = True
        Me.TitleLabel.Location = New System.Drawing.Point(12, 71)
        Me.TitleLabel.Name = "TitleLabel"
        Me.TitleLabel.Size = New System.Drawing.Size(30, 14)
        Me.TitleLabel.TabIndex = 4
        Me.TitleLabel.Text = "Title"
        '
        'Title
        '
        Me.Title.Location = New System.Drawing.Point(70, 68)
        Me.Title.MaxLength = 100
        Me.Title.Name = "Title"
        Me.Title.Size = New System.Drawing.Size(250, 22)
        Me.Title.TabIndex = 5
        '
        'TemplateBut
        '
        Me.TemplateBut.Location = New System.Drawing.Point(326, 66)
        Me.TemplateBut.Name = "TemplateBut"
        Me.TemplateBut.Size = New System.Drawing.Size(90, 26)
        Me.TemplateBut.TabIndex = 6
        Me.TemplateBut.TabStop = False
        Me.TemplateBut.Text = "Stored..."
        Me.TemplateBut.UseVisualStyleBackColor = True
        '
        'SMSID
        '
        Me.SMSID.Location = New System.Drawing.Point(326, 12)
        Me.SMSID.Name = "SMSID"
        Me.SMSID.Size = New System.Drawing.Size(40, 22)
        Me.SMSID.TabIndex = 10
        Me.SMSID.Visible = False
        '
        'Message
        '
        Me.Message.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Message.Location = New System.Drawing.Point(12, 100)
        Me.Message.Multiline = True
        Me.Message.Name = "Message"
        Me.Message.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Message.Size = New System.Drawing.Size(404, 150)
        Me.Message.TabIndex = 7
        '
        'CancelBut
        '
        Me.CancelBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CancelBut.Location = New System.Drawing.Point(12, 260)
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.Size = New System.Drawing.Size(90, 32)
        Me.CancelBut.TabIndex = 9
        Me.CancelBut.TabStop = False
        Me.CancelBut.Text = "Cancel"
        Me.CancelBut.UseMnemonic = False
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBut.Location = New System.Drawing.Point(326, 260)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(90, 32)
        Me.OKBut.TabIndex = 8
        Me.OKBut.Text = "Send"
        Me.OKBut.UseMnemonic = False
        Me.OKBut.UseVisualStyleBackColor = True
        '
        'SendSMSForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(428, 304)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.CancelBut)
        Me.Controls.Add(Me.Message)
        Me.Controls.Add(Me.SMSID)
        Me.Controls.Add(Me.TemplateBut)
        Me.Controls.Add(Me.Title)
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.Number)
        Me.Controls.Add(Me.NumberLabel)
        Me.Controls.Add(Me.Recipient)
        Me.Controls.Add(Me.RecipientLabel)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SendSMSForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Send SMS"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents RecipientLabel As System.Windows.Forms.Label
    Friend WithEvents Recipient As System.Windows.Forms.TextBox
    Friend WithEvents NumberLabel As System.Windows.Forms.Label
    Friend WithEvents Number As System.Windows.Forms.ComboBox
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents Title As System.Windows.Forms.TextBox
    Friend WithEvents TemplateBut As System.Windows.Forms.Button
    Friend WithEvents SMSID As System.Windows.Forms.TextBox
    Friend WithEvents Message As System.Windows.Forms.TextBox
    Friend WithEvents CancelBut As System.Windows.Forms.Button
    Friend WithEvents OKBut As System.Windows.Forms.Button
End Class
