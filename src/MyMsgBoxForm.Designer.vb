<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MyMsgBoxForm
    Inherits System.Windows.Forms.Form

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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MyMsgBoxForm))
        Me.OKBut = New System.Windows.Forms.Button()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.MainBox = New System.Windows.Forms.TextBox()
        Me.InfoPic = New System.Windows.Forms.PictureBox()
        Me.ErrorPic = New System.Windows.Forms.PictureBox()
        Me.ExtraBox = New System.Windows.Forms.TextBox()
        Me.ErrorTimer = New System.Windows.Forms.Timer(Me.components)
        Me.ErrorLabel = New System.Windows.Forms.Label()
        Me.DetailsBut = New System.Windows.Forms.Button()
        CType(Me.InfoPic, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorPic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OKBut
        '
        Me.OKBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.OKBut.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OKBut.Image = CType(resources.GetObject("OKBut.Image"), System.Drawing.Image)
        Me.OKBut.Location = New System.Drawing.Point(202, 221)
        Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 67)
        Me.OKBut.TabIndex = 0
        Me.OKBut.Text = "OK"
        Me.OKBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.OKBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.OKBut.UseVisualStyleBackColor = True
        '
        'TitleLabel
        '
        Me.TitleLabel.Location = New System.Drawing.Point(58, 13)
        Me.TitleLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.TitleLabel.Name = "TitleLabel"
        Me.TitleLabel.Size = New System.Drawing.Size(401, 32)
        Me.TitleLabel.TabIndex = 1
        Me.TitleLabel.Text = "This is the title of the box"
        Me.TitleLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MainBox
        '
        Me.MainBox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MainBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.MainBox.Location = New System.Drawing.Point(14, 56)
        Me.MainBox.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MainBox.Multiline = True
        Me.MainBox.Name = "MainBox"
        Me.MainBox.ReadOnly = True
        Me.MainBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.MainBox.Size = New System.Drawing.Size(447, 150)
        Me.MainBox.TabIndex = 2
        '
        'InfoPic
        '
        Me.InfoPic.Enabled = False
        Me.InfoPic.Image = CType(resources.GetObject("InfoPic.Image"), System.Drawing.Image)
        Me.InfoPic.Location = New System.Drawing.Point(14, 13)
        Me.InfoPic.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.InfoPic.Name = "InfoPic"
        Me.InfoPic.Size = New System.Drawing.Size(32, 32)
        Me.InfoPic.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.InfoPic.TabIndex = 3
        Me.InfoPic.TabStop = False
        '
        'ErrorPic
        '
        Me.ErrorPic.Enabled = False
        Me.ErrorPic.Image = CType(resources.GetObject("ErrorPic.Image"), System.Drawing.Image)
        Me.ErrorPic.Location = New System.Drawing.Point(14, 13)
        Me.ErrorPic.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ErrorPic.Name = "ErrorPic"
        Me.ErrorPic.Size = New System.Drawing.Size(32, 32)
        Me.ErrorPic.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.ErrorPic.TabIndex = 4
        Me.ErrorPic.TabStop = False
        '
        'ExtraBox
        '
        Me.ExtraBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ExtraBox.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.ExtraBox.Location = New System.Drawing.Point(14, 212)
        Me.ExtraBox.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ExtraBox.Multiline = True
        Me.ExtraBox.Name = "ExtraBox"
        Me.ExtraBox.ReadOnly = True
        Me.ExtraBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.ExtraBox.Size = New System.Drawing.Size(447, 77)
        Me.ExtraBox.TabIndex = 5
        Me.ExtraBox.Visible = False
        '
        'ErrorTimer
        '
        '
        'ErrorLabel
        '
        Me.ErrorLabel.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ErrorLabel.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ErrorLabel.Location = New System.Drawing.Point(297, 221)
        Me.ErrorLabel.Name = "ErrorLabel"
        Me.ErrorLabel.Size = New System.Drawing.Size(163, 68)
        Me.ErrorLabel.TabIndex = 6
        Me.ErrorLabel.Text = "Sending..."
        Me.ErrorLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ErrorLabel.Visible = False
        '
        'DetailsBut
        '
        Me.DetailsBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.DetailsBut.Location = New System.Drawing.Point(12, 219)
        Me.DetailsBut.Name = "DetailsBut"
        Me.DetailsBut.Size = New System.Drawing.Size(120, 30)
        Me.DetailsBut.TabIndex = 7
        Me.DetailsBut.Text = "Show details"
        Me.DetailsBut.UseVisualStyleBackColor = True
        Me.DetailsBut.Visible = False
        '
        'MyMsgBoxForm
        '
        Me.AcceptButton = Me.OKBut
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(476, 301)
        Me.ControlBox = False
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.DetailsBut)
        Me.Controls.Add(Me.ErrorLabel)
        Me.Controls.Add(Me.ExtraBox)
        Me.Controls.Add(Me.ErrorPic)
        Me.Controls.Add(Me.InfoPic)
        Me.Controls.Add(Me.MainBox)
        Me.Controls.Add(Me.TitleLabel)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "MyMsgBoxForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Automation"
        Me.TopMost = True
        CType(Me.InfoPic, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorPic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents OKBut As Button
    Friend WithEvents TitleLabel As Label
    Friend WithEvents MainBox As TextBox
    Friend WithEvents InfoPic As PictureBox
    Friend WithEvents ErrorPic As PictureBox
    Friend WithEvents ExtraBox As TextBox
    Friend WithEvents ErrorTimer As Timer
    Friend WithEvents ErrorLabel As Label
    Friend WithEvents DetailsBut As Button
End Class
