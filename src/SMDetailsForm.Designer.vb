<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SMDetailsForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SMDetailsForm))
        Me.Label4 = New System.Windows.Forms.Label()
        Me.IsHidden = New System.Windows.Forms.CheckBox()
        Me.SMID = New System.Windows.Forms.TextBox()
        Me.OKBut = New System.Windows.Forms.Button()
        Me.SM = New System.Windows.Forms.Label()
        Me.SMDate = New System.Windows.Forms.Label()
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(122, 291)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(56, 14)
        Me.Label4.TabIndex = 113
        Me.Label4.Text = "Received"
        '
        'IsHidden
        '
        Me.IsHidden.AutoSize = True
        Me.IsHidden.Location = New System.Drawing.Point(367, 290)
        Me.IsHidden.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.IsHidden.Name = "IsHidden"
        Me.IsHidden.Size = New System.Drawing.Size(69, 18)
        Me.IsHidden.TabIndex = 112
        Me.IsHidden.Tag = "CheckField"
        Me.IsHidden.Text = "Inactive"
        Me.IsHidden.UseVisualStyleBackColor = True
        '
        'SMID
        '
        Me.SMID.Location = New System.Drawing.Point(199, -7)
        Me.SMID.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SMID.MaxLength = 100
        Me.SMID.Name = "SMID"
        Me.SMID.Size = New System.Drawing.Size(62, 22)
        Me.SMID.TabIndex = 111
        Me.SMID.Tag = "AutoField"
        Me.SMID.Visible = False
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBut.Image = CType(resources.GetObject("OKBut.Image"), System.Drawing.Image)
        Me.OKBut.Location = New System.Drawing.Point(403, 323)
        Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 63)
        Me.OKBut.TabIndex = 108
        Me.OKBut.TabStop = False
        Me.OKBut.Text = "OK"
        Me.OKBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.OKBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.OKBut.UseMnemonic = False
        Me.OKBut.UseVisualStyleBackColor = True
        '
        'SM
        '
        Me.SM.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SM.Location = New System.Drawing.Point(21, 18)
        Me.SM.Name = "SM"
        Me.SM.Size = New System.Drawing.Size(455, 256)
        Me.SM.TabIndex = 115
        Me.SM.Tag = "TextField"
        Me.SM.Text = "Site message"
        '
        'SMDate
        '
        Me.SMDate.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SMDate.Location = New System.Drawing.Point(185, 290)
        Me.SMDate.Name = "SMDate"
        Me.SMDate.Size = New System.Drawing.Size(88, 18)
        Me.SMDate.TabIndex = 116
        Me.SMDate.Tag = "DateField"
        Me.SMDate.Text = "Received"
        '
        'CancelBut
        '
        Me.CancelBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CancelBut.Image = CType(resources.GetObject("CancelBut.Image"), System.Drawing.Image)
        Me.CancelBut.Location = New System.Drawing.Point(13, 323)
        Me.CancelBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.Size = New System.Drawing.Size(78, 63)
        Me.CancelBut.TabIndex = 117
        Me.CancelBut.TabStop = False
        Me.CancelBut.Text = "Cancel"
        Me.CancelBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CancelBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CancelBut.UseMnemonic = False
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'SMDetailsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(494, 398)
        Me.Controls.Add(Me.CancelBut)
        Me.Controls.Add(Me.SMDate)
        Me.Controls.Add(Me.SM)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.IsHidden)
        Me.Controls.Add(Me.SMID)
        Me.Controls.Add(Me.OKBut)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SMDetailsForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Site message"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label4 As Label
    Friend WithEvents IsHidden As CheckBox
    Friend WithEvents SMID As TextBox
    Friend WithEvents OKBut As Button
    Friend WithEvents SM As Label
    Friend WithEvents SMDate As Label
    Friend WithEvents CancelBut As Button
End Class
