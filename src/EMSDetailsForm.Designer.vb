<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class EMSDetailsForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EMSDetailsForm))
        Me.MainLabel = New System.Windows.Forms.Label()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.EMValueBox1 = New System.Windows.Forms.TextBox()
        Me.EMTitleBox1 = New System.Windows.Forms.TextBox()
        Me.DefaultLabel = New System.Windows.Forms.Label()
        Me.CCLabel = New System.Windows.Forms.Label()
        Me.DefaultCheck1 = New System.Windows.Forms.CheckBox()
        Me.CCCheck1 = New System.Windows.Forms.CheckBox()
        Me.CCCheck2 = New System.Windows.Forms.CheckBox()
        Me.DefaultCheck2 = New System.Windows.Forms.CheckBox()
        Me.EMTitleBox2 = New System.Windows.Forms.TextBox()
        Me.EMValueBox2 = New System.Windows.Forms.TextBox()
        Me.CCCheck3 = New System.Windows.Forms.CheckBox()
        Me.DefaultCheck3 = New System.Windows.Forms.CheckBox()
        Me.EMTitleBox3 = New System.Windows.Forms.TextBox()
        Me.EMValueBox3 = New System.Windows.Forms.TextBox()
        Me.CCCheck4 = New System.Windows.Forms.CheckBox()
        Me.DefaultCheck4 = New System.Windows.Forms.CheckBox()
        Me.EMTitleBox4 = New System.Windows.Forms.TextBox()
        Me.EMValueBox4 = New System.Windows.Forms.TextBox()
        Me.CCCheck5 = New System.Windows.Forms.CheckBox()
        Me.DefaultCheck5 = New System.Windows.Forms.CheckBox()
        Me.EMTitleBox5 = New System.Windows.Forms.TextBox()
        Me.EMValueBox5 = New System.Windows.Forms.TextBox()
        Me.CCCheck6 = New System.Windows.Forms.CheckBox()
        Me.DefaultCheck6 = New System.Windows.Forms.CheckBox()
        Me.EMTitleBox6 = New System.Windows.Forms.TextBox()
        Me.EMValueBox6 = New System.Windows.Forms.TextBox()
        Me.OKBut = New System.Windows.Forms.Button()
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'MainLabel
        '
        Me.MainLabel.AutoSize = True
        Me.MainLabel.Location = New System.Drawing.Point(20, 21)
        Me.MainLabel.Name = "MainLabel"
        Me.MainLabel.Size = New System.Drawing.Size(88, 14)
        Me.MainLabel.TabIndex = 0
        Me.MainLabel.Text = "Email or mobile"
        '
        'TitleLabel
        '
        Me.TitleLabel.AutoSize = True
        Me.TitleLabel.Location = New System.Drawing.Point(311, 21)
        Me.TitleLabel.Name = "TitleLabel"
        Me.TitleLabel.Size = New System.Drawing.Size(88, 14)
        Me.TitleLabel.TabIndex = 1
        Me.TitleLabel.Text = "Title (optional)"
        '
        'EMValueBox1
        '
        Me.EMValueBox1.Location = New System.Drawing.Point(20, 48)
        Me.EMValueBox1.Name = "EMValueBox1"
        Me.EMValueBox1.Size = New System.Drawing.Size(279, 22)
        Me.EMValueBox1.TabIndex = 2
        '
        'EMTitleBox1
        '
        Me.EMTitleBox1.Location = New System.Drawing.Point(311, 48)
        Me.EMTitleBox1.Name = "EMTitleBox1"
        Me.EMTitleBox1.Size = New System.Drawing.Size(279, 22)
        Me.EMTitleBox1.TabIndex = 3
        '
        'DefaultLabel
        '
        Me.DefaultLabel.AutoSize = True
        Me.DefaultLabel.Location = New System.Drawing.Point(603, 21)
        Me.DefaultLabel.Name = "DefaultLabel"
        Me.DefaultLabel.Size = New System.Drawing.Size(46, 14)
        Me.DefaultLabel.TabIndex = 4
        Me.DefaultLabel.Text = "Default"
        '
        'CCLabel
        '
        Me.CCLabel.AutoSize = True
        Me.CCLabel.Location = New System.Drawing.Point(670, 21)
        Me.CCLabel.Name = "CCLabel"
        Me.CCLabel.Size = New System.Drawing.Size(21, 14)
        Me.CCLabel.TabIndex = 5
        Me.CCLabel.Text = "CC"
        '
        'DefaultCheck1
        '
        Me.DefaultCheck1.AutoSize = True
        Me.DefaultCheck1.Location = New System.Drawing.Point(618, 52)
        Me.DefaultCheck1.Name = "DefaultCheck1"
        Me.DefaultCheck1.Size = New System.Drawing.Size(15, 14)
        Me.DefaultCheck1.TabIndex = 6
        Me.DefaultCheck1.UseVisualStyleBackColor = True
        '
        'CCCheck1
        '
        Me.CCCheck1.AutoSize = True
        Me.CCCheck1.Location = New System.Drawing.Point(674, 52)
        Me.CCCheck1.Name = "CCCheck1"
        Me.CCCheck1.Size = New System.Drawing.Size(15, 14)
        Me.CCCheck1.TabIndex = 7
        Me.CCCheck1.UseVisualStyleBackColor = True
        '
        'CCCheck2
        '
        Me.CCCheck2.AutoSize = True
        Me.CCCheck2.Location = New System.Drawing.Point(674, 80)
        Me.CCCheck2.Name = "CCCheck2"
        Me.CCCheck2.Size = New System.Drawing.Size(15, 14)
        Me.CCCheck2.TabIndex = 11
        Me.CCCheck2.UseVisualStyleBackColor = True
        '
        'DefaultCheck2
        '
        Me.DefaultCheck2.AutoSize = True
        Me.DefaultCheck2.Location = New System.Drawing.Point(618, 80)
        Me.DefaultCheck2.Name = "DefaultCheck2"
        Me.DefaultCheck2.Size = New System.Drawing.Size(15, 14)
        Me.DefaultCheck2.TabIndex = 10
        Me.DefaultCheck2.UseVisualStyleBackColor = True
        '
        'EMTitleBox2
        '
        Me.EMTitleBox2.Location = New System.Drawing.Point(311, 76)
        Me.EMTitleBox2.Name = "EMTitleBox2"
        Me.EMTitleBox2.Size = New System.Drawing.Size(279, 22)
        Me.EMTitleBox2.TabIndex = 9
        '
        'EMValueBox2
        '
        Me.EMValueBox2.Location = New System.Drawing.Point(20, 76)
        Me.EMValueBox2.Name = "EMValueBox2"
        Me.EMValueBox2.Size = New System.Drawing.Size(279, 22)
        Me.EMValueBox2.TabIndex = 8
        '
        'CCCheck3
        '
        Me.CCCheck3.AutoSize = True
        Me.CCCheck3.Location = New System.Drawing.Point(674, 108)
        Me.CCCheck3.Name = "CCCheck3"
        Me.CCCheck3.Size = New System.Drawing.Size(15, 14)
        Me.CCCheck3.TabIndex = 15
        Me.CCCheck3.UseVisualStyleBackColor = True
        '
        'DefaultCheck3
        '
        Me.DefaultCheck3.AutoSize = True
        Me.DefaultCheck3.Location = New System.Drawing.Point(618, 108)
        Me.DefaultCheck3.Name = "DefaultCheck3"
        Me.DefaultCheck3.Size = New System.Drawing.Size(15, 14)
        Me.DefaultCheck3.TabIndex = 14
        Me.DefaultCheck3.UseVisualStyleBackColor = True
        '
        'EMTitleBox3
        '
        Me.EMTitleBox3.Location = New System.Drawing.Point(311, 104)
        Me.EMTitleBox3.Name = "EMTitleBox3"
        Me.EMTitleBox3.Size = New System.Drawing.Size(279, 22)
        Me.EMTitleBox3.TabIndex = 13
        '
        'EMValueBox3
        '
        Me.EMValueBox3.Location = New System.Drawing.Point(20, 104)
        Me.EMValueBox3.Name = "EMValueBox3"
        Me.EMValueBox3.Size = New System.Drawing.Size(279, 22)
        Me.EMValueBox3.TabIndex = 12
        '
        'CCCheck4
        '
        Me.CCCheck4.AutoSize = True
        Me.CCCheck4.Location = New System.Drawing.Point(674, 136)
        Me.CCCheck4.Name = "CCCheck4"
        Me.CCCheck4.Size = New System.Drawing.Size(15, 14)
        Me.CCCheck4.TabIndex = 19
        Me.CCCheck4.UseVisualStyleBackColor = True
        '
        'DefaultCheck4
        '
        Me.DefaultCheck4.AutoSize = True
        Me.DefaultCheck4.Location = New System.Drawing.Point(618, 136)
        Me.DefaultCheck4.Name = "DefaultCheck4"
        Me.DefaultCheck4.Size = New System.Drawing.Size(15, 14)
        Me.DefaultCheck4.TabIndex = 18
        Me.DefaultCheck4.UseVisualStyleBackColor = True
        '
        'EMTitleBox4
        '
        Me.EMTitleBox4.Location = New System.Drawing.Point(311, 132)
        Me.EMTitleBox4.Name = "EMTitleBox4"
        Me.EMTitleBox4.Size = New System.Drawing.Size(279, 22)
        Me.EMTitleBox4.TabIndex = 17
        '
        'EMValueBox4
        '
        Me.EMValueBox4.Location = New System.Drawing.Point(20, 132)
        Me.EMValueBox4.Name = "EMValueBox4"
        Me.EMValueBox4.Size = New System.Drawing.Size(279, 22)
        Me.EMValueBox4.TabIndex = 16
        '
        'CCCheck5
        '
        Me.CCCheck5.AutoSize = True
        Me.CCCheck5.Location = New System.Drawing.Point(674, 164)
        Me.CCCheck5.Name = "CCCheck5"
        Me.CCCheck5.Size = New System.Drawing.Size(15, 14)
        Me.CCCheck5.TabIndex = 23
        Me.CCCheck5.UseVisualStyleBackColor = True
        '
        'DefaultCheck5
        '
        Me.DefaultCheck5.AutoSize = True
        Me.DefaultCheck5.Location = New System.Drawing.Point(618, 164)
        Me.DefaultCheck5.Name = "DefaultCheck5"
        Me.DefaultCheck5.Size = New System.Drawing.Size(15, 14)
        Me.DefaultCheck5.TabIndex = 22
        Me.DefaultCheck5.UseVisualStyleBackColor = True
        '
        'EMTitleBox5
        '
        Me.EMTitleBox5.Location = New System.Drawing.Point(311, 160)
        Me.EMTitleBox5.Name = "EMTitleBox5"
        Me.EMTitleBox5.Size = New System.Drawing.Size(279, 22)
        Me.EMTitleBox5.TabIndex = 21
        '
        'EMValueBox5
        '
        Me.EMValueBox5.Location = New System.Drawing.Point(20, 160)
        Me.EMValueBox5.Name = "EMValueBox5"
        Me.EMValueBox5.Size = New System.Drawing.Size(279, 22)
        Me.EMValueBox5.TabIndex = 20
        '
        'CCCheck6
        '
        Me.CCCheck6.AutoSize = True
        Me.CCCheck6.Location = New System.Drawing.Point(674, 192)
        Me.CCCheck6.Name = "CCCheck6"
        Me.CCCheck6.Size = New System.Drawing.Size(15, 14)
        Me.CCCheck6.TabIndex = 27
        Me.CCCheck6.UseVisualStyleBackColor = True
        '
        'DefaultCheck6
        '
        Me.DefaultCheck6.AutoSize = True
        Me.DefaultCheck6.Location = New System.Drawing.Point(618, 192)
        Me.DefaultCheck6.Name = "DefaultCheck6"
        Me.DefaultCheck6.Size = New System.Drawing.Size(15, 14)
        Me.DefaultCheck6.TabIndex = 26
        Me.DefaultCheck6.UseVisualStyleBackColor = True
        '
        'EMTitleBox6
        '
        Me.EMTitleBox6.Location = New System.Drawing.Point(311, 188)
        Me.EMTitleBox6.Name = "EMTitleBox6"
        Me.EMTitleBox6.Size = New System.Drawing.Size(279, 22)
        Me.EMTitleBox6.TabIndex = 25
        '
        'EMValueBox6
        '
        Me.EMValueBox6.Location = New System.Drawing.Point(20, 188)
        Me.EMValueBox6.Name = "EMValueBox6"
        Me.EMValueBox6.Size = New System.Drawing.Size(279, 22)
        Me.EMValueBox6.TabIndex = 24
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBut.Image = CType(resources.GetObject("OKBut.Image"), System.Drawing.Image)
        Me.OKBut.Location = New System.Drawing.Point(619, 226)
        Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 67)
        Me.OKBut.TabIndex = 29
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
        Me.CancelBut.Location = New System.Drawing.Point(13, 226)
        Me.CancelBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.Size = New System.Drawing.Size(78, 67)
        Me.CancelBut.TabIndex = 28
        Me.CancelBut.TabStop = False
        Me.CancelBut.Text = "Cancel"
        Me.CancelBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CancelBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CancelBut.UseMnemonic = False
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'EMSDetailsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CancelBut
        Me.ClientSize = New System.Drawing.Size(710, 305)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.CancelBut)
        Me.Controls.Add(Me.CCCheck6)
        Me.Controls.Add(Me.DefaultCheck6)
        Me.Controls.Add(Me.EMTitleBox6)
        Me.Controls.Add(Me.EMValueBox6)
        Me.Controls.Add(Me.CCCheck5)
        Me.Controls.Add(Me.DefaultCheck5)
        Me.Controls.Add(Me.EMTitleBox5)
        Me.Controls.Add(Me.EMValueBox5)
        Me.Controls.Add(Me.CCCheck4)
        Me.Controls.Add(Me.DefaultCheck4)
        Me.Controls.Add(Me.EMTitleBox4)
        Me.Controls.Add(Me.EMValueBox4)
        Me.Controls.Add(Me.CCCheck3)
        Me.Controls.Add(Me.DefaultCheck3)
        Me.Controls.Add(Me.EMTitleBox3)
        Me.Controls.Add(Me.EMValueBox3)
        Me.Controls.Add(Me.CCCheck2)
        Me.Controls.Add(Me.DefaultCheck2)
        Me.Controls.Add(Me.EMTitleBox2)
        Me.Controls.Add(Me.EMValueBox2)
        Me.Controls.Add(Me.CCCheck1)
        Me.Controls.Add(Me.DefaultCheck1)
        Me.Controls.Add(Me.CCLabel)
        Me.Controls.Add(Me.DefaultLabel)
        Me.Controls.Add(Me.EMTitleBox1)
        Me.Controls.Add(Me.EMValueBox1)
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.MainLabel)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "EMSDetailsForm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents MainLabel As Label
    Friend WithEvents TitleLabel As Label
    Friend WithEvents EMValueBox1 As TextBox
    Friend WithEvents EMTitleBox1 As TextBox
    Friend WithEvents DefaultLabel As Label
    Friend WithEvents CCLabel As Label
    Friend WithEvents DefaultCheck1 As CheckBox
    Friend WithEvents CCCheck1 As CheckBox
    Friend WithEvents CCCheck2 As CheckBox
    Friend WithEvents DefaultCheck2 As CheckBox
    Friend WithEvents EMTitleBox2 As TextBox
    Friend WithEvents EMValueBox2 As TextBox
    Friend WithEvents CCCheck3 As CheckBox
    Friend WithEvents DefaultCheck3 As CheckBox
    Friend WithEvents EMTitleBox3 As TextBox
    Friend WithEvents EMValueBox3 As TextBox
    Friend WithEvents CCCheck4 As CheckBox
    Friend WithEvents DefaultCheck4 As CheckBox
    Friend WithEvents EMTitleBox4 As TextBox
    Friend WithEvents EMValueBox4 As TextBox
    Friend WithEvents CCCheck5 As CheckBox
    Friend WithEvents DefaultCheck5 As CheckBox
    Friend WithEvents EMTitleBox5 As TextBox
    Friend WithEvents EMValueBox5 As TextBox
    Friend WithEvents CCCheck6 As CheckBox
    Friend WithEvents DefaultCheck6 As CheckBox
    Friend WithEvents EMTitleBox6 As TextBox
    Friend WithEvents EMValueBox6 As TextBox
    Friend WithEvents OKBut As Button
    Friend WithEvents CancelBut As Button
End Class
