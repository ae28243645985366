<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ClientPPForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ClientPPForm))
        Me.ClientID = New System.Windows.Forms.TextBox()
        Me.ClientBox = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.OKBut = New System.Windows.Forms.Button()
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.PPMedia = New System.Windows.Forms.ComboBox()
        Me.PPCCType = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CCBox = New System.Windows.Forms.Panel()
        Me.PPCCExpiry = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.PPCCNumber = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.CCBox.SuspendLayout()
        Me.SuspendLayout()
        '
        'ClientID
        '
        Me.ClientID.Location = New System.Drawing.Point(178, 253)
        Me.ClientID.Margin = New System.Windows.Forms.Padding(5)
        Me.ClientID.MaxLength = 100
        Me.ClientID.Name = "ClientID"
        Me.ClientID.Size = New System.Drawing.Size(75, 22)
        Me.ClientID.TabIndex = 24
        Me.ClientID.Tag = "AutoField"
        Me.ClientID.Text = "ClientID"
        Me.ClientID.Visible = False
        '
        'ClientBox
        '
        Me.ClientBox.Location = New System.Drawing.Point(65, 14)
        Me.ClientBox.Margin = New System.Windows.Forms.Padding(5)
        Me.ClientBox.MaxLength = 100
        Me.ClientBox.Name = "ClientBox"
        Me.ClientBox.ReadOnly = True
        Me.ClientBox.Size = New System.Drawing.Size(336, 22)
        Me.ClientBox.TabIndex = 23
        Me.ClientBox.Tag = ""
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(18, 17)
        Me.Label1.Margin = New System.Windows.Forms.Padding(5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(37, 14)
        Me.Label1.TabIndex = 22
        Me.Label1.Text = "Client"
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBut.Image = CType(resources.GetObject("OKBut.Image"), System.Drawing.Image)
        Me.OKBut.Location = New System.Drawing.Point(327, 158)
        Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 67)
        Me.OKBut.TabIndex = 21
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
        Me.CancelBut.Location = New System.Drawing.Point(13, 158)
        Me.CancelBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.Size = New System.Drawing.Size(78, 67)
        Me.CancelBut.TabIndex = 20
        Me.CancelBut.TabStop = False
        Me.CancelBut.Text = "Cancel"
        Me.CancelBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CancelBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CancelBut.UseMnemonic = False
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'PPMedia
        '
        Me.PPMedia.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PPMedia.FormattingEnabled = True
        Me.PPMedia.Location = New System.Drawing.Point(165, 50)
        Me.PPMedia.Name = "PPMedia"
        Me.PPMedia.Size = New System.Drawing.Size(115, 22)
        Me.PPMedia.TabIndex = 25
        '
        'PPCCType
        '
        Me.PPCCType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PPCCType.FormattingEnabled = True
        Me.PPCCType.Location = New System.Drawing.Point(286, 50)
        Me.PPCCType.Name = "PPCCType"
        Me.PPCCType.Size = New System.Drawing.Size(115, 22)
        Me.PPCCType.TabIndex = 26
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(18, 53)
        Me.Label2.Margin = New System.Windows.Forms.Padding(5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(139, 14)
        Me.Label2.TabIndex = 27
        Me.Label2.Text = "Preferred payment type"
        '
        'CCBox
        '
        Me.CCBox.Controls.Add(Me.PPCCExpiry)
        Me.CCBox.Controls.Add(Me.Label4)
        Me.CCBox.Controls.Add(Me.PPCCNumber)
        Me.CCBox.Controls.Add(Me.Label3)
        Me.CCBox.Location = New System.Drawing.Point(13, 85)
        Me.CCBox.Name = "CCBox"
        Me.CCBox.Size = New System.Drawing.Size(395, 64)
        Me.CCBox.TabIndex = 28
        '
        'PPCCExpiry
        '
        Me.PPCCExpiry.Location = New System.Drawing.Point(152, 33)
        Me.PPCCExpiry.Name = "PPCCExpiry"
        Me.PPCCExpiry.Size = New System.Drawing.Size(88, 22)
        Me.PPCCExpiry.TabIndex = 31
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(5, 36)
        Me.Label4.Margin = New System.Windows.Forms.Padding(5)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(102, 14)
        Me.Label4.TabIndex = 30
        Me.Label4.Text = "Credit card expiry"
        '
        'PPCCNumber
        '
        Me.PPCCNumber.Location = New System.Drawing.Point(152, 5)
        Me.PPCCNumber.Name = "PPCCNumber"
        Me.PPCCNumber.Size = New System.Drawing.Size(236, 22)
        Me.PPCCNumber.TabIndex = 29
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(5, 8)
        Me.Label3.Margin = New System.Windows.Forms.Padding(5)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(112, 14)
        Me.Label3.TabIndex = 28
        Me.Label3.Text = "Credit card number"
        '
        'ClientPPForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(418, 237)
        Me.Controls.Add(Me.CCBox)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.PPCCType)
        Me.Controls.Add(Me.PPMedia)
        Me.Controls.Add(Me.ClientID)
        Me.Controls.Add(Me.ClientBox)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.CancelBut)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ClientPPForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Client preferred payment details"
        Me.CCBox.ResumeLayout(False)
        Me.CCBox.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ClientID As TextBox
    Friend WithEvents ClientBox As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents OKBut As Button
    Friend WithEvents CancelBut As Button
    Friend WithEvents PPMedia As ComboBox
    Friend WithEvents PPCCType As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents CCBox As Panel
    Friend WithEvents PPCCExpiry As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents PPCCNumber As TextBox
    Friend WithEvents Label3 As Label
End Class
