<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MyACSettingsForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MyACSettingsForm))
        Label1 = New Label()
        CheckBox1 = New CheckBox()
        CheckBox2 = New CheckBox()
        CheckBox3 = New CheckBox()
        CheckBox4 = New CheckBox()
        CheckBox5 = New CheckBox()
        CheckBox6 = New CheckBox()
        CheckBox7 = New CheckBox()
        CheckBox8 = New CheckBox()
        CheckBox9 = New CheckBox()
        CheckBox10 = New CheckBox()
        CheckBox11 = New CheckBox()
        CheckBox12 = New CheckBox()
        Button2 = New Button()
        Button3 = New Button()
        Button4 = New Button()
        Button5 = New Button()
        Button6 = New Button()
        Button7 = New Button()
        Button8 = New Button()
        Button9 = New Button()
        Button10 = New Button()
        Button11 = New Button()
        Button12 = New Button()
        ServicesBut = New Button()
        CheckBut = New Button()
        OKBut = New Button()
        CancelBut = New Button()
        SuspendLayout()
        ' 
        ' Label1
        ' 
        Label1.Font = New Font("Tahoma", 12F, FontStyle.Regular, GraphicsUnit.Point)
        Label1.Location = New Point(20, 9)
        Label1.Name = "Label1"
        Label1.Size = New Size(264, 27)
        Label1.TabIndex = 0
        Label1.Text = "MyAutoConnect communications"
        Label1.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' CheckBox1
        ' 
        CheckBox1.AutoSize = True
        CheckBox1.Location = New Point(20, 56)
        CheckBox1.Name = "CheckBox1"
        CheckBox1.Size = New Size(72, 18)
        CheckBox1.TabIndex = 1
        CheckBox1.Text = "Message"
        CheckBox1.UseVisualStyleBackColor = True
        ' 
        ' CheckBox2
        ' 
        CheckBox2.AutoSize = True
        CheckBox2.Location = New Point(20, 94)
        CheckBox2.Name = "CheckBox2"
        CheckBox2.Size = New Size(73, 18)
        CheckBox2.TabIndex = 2
        CheckBox2.Text = "Estimate"
        CheckBox2.UseVisualStyleBackColor = True
        ' 
        ' CheckBox3
        ' 
        CheckBox3.AutoSize = True
        CheckBox3.Location = New Point(20, 132)
        CheckBox3.Name = "CheckBox3"
        CheckBox3.Size = New Size(82, 18)
        CheckBox3.TabIndex = 3
        CheckBox3.Text = "Promotion"
        CheckBox3.UseVisualStyleBackColor = True
        ' 
        ' CheckBox4
        ' 
        CheckBox4.AutoSize = True
        CheckBox4.Location = New Point(20, 170)
        CheckBox4.Name = "CheckBox4"
        CheckBox4.Size = New Size(65, 18)
        CheckBox4.TabIndex = 4
        CheckBox4.Text = "Invoice"
        CheckBox4.UseVisualStyleBackColor = True
        ' 
        ' CheckBox5
        ' 
        CheckBox5.AutoSize = True
        CheckBox5.Location = New Point(20, 208)
        CheckBox5.Name = "CheckBox5"
        CheckBox5.Size = New Size(117, 18)
        CheckBox5.TabIndex = 5
        CheckBox5.Text = "Service reminder"
        CheckBox5.UseVisualStyleBackColor = True
        ' 
        ' CheckBox6
        ' 
        CheckBox6.AutoSize = True
        CheckBox6.Location = New Point(20, 246)
        CheckBox6.Name = "CheckBox6"
        CheckBox6.Size = New Size(140, 18)
        CheckBox6.TabIndex = 6
        CheckBox6.Text = "Booking confirmation"
        CheckBox6.UseVisualStyleBackColor = True
        ' 
        ' CheckBox7
        ' 
        CheckBox7.AutoSize = True
        CheckBox7.Location = New Point(20, 284)
        CheckBox7.Name = "CheckBox7"
        CheckBox7.Size = New Size(121, 18)
        CheckBox7.TabIndex = 7
        CheckBox7.Text = "Booking reminder"
        CheckBox7.UseVisualStyleBackColor = True
        ' 
        ' CheckBox8
        ' 
        CheckBox8.AutoSize = True
        CheckBox8.Location = New Point(20, 322)
        CheckBox8.Name = "CheckBox8"
        CheckBox8.Size = New Size(126, 18)
        CheckBox8.TabIndex = 8
        CheckBox8.Text = "Work commenced"
        CheckBox8.UseVisualStyleBackColor = True
        ' 
        ' CheckBox9
        ' 
        CheckBox9.AutoSize = True
        CheckBox9.Location = New Point(20, 360)
        CheckBox9.Name = "CheckBox9"
        CheckBox9.Size = New Size(117, 18)
        CheckBox9.TabIndex = 9
        CheckBox9.Text = "Work completed"
        CheckBox9.UseVisualStyleBackColor = True
        ' 
        ' CheckBox10
        ' 
        CheckBox10.AutoSize = True
        CheckBox10.Location = New Point(20, 398)
        CheckBox10.Name = "CheckBox10"
        CheckBox10.Size = New Size(85, 18)
        CheckBox10.TabIndex = 10
        CheckBox10.Text = "RSA issued"
        CheckBox10.UseVisualStyleBackColor = True
        ' 
        ' CheckBox11
        ' 
        CheckBox11.AutoSize = True
        CheckBox11.Location = New Point(20, 436)
        CheckBox11.Name = "CheckBox11"
        CheckBox11.Size = New Size(92, 18)
        CheckBox11.TabIndex = 11
        CheckBox11.Text = "RSA expired"
        CheckBox11.UseVisualStyleBackColor = True
        ' 
        ' CheckBox12
        ' 
        CheckBox12.AutoSize = True
        CheckBox12.Location = New Point(20, 474)
        CheckBox12.Name = "CheckBox12"
        CheckBox12.Size = New Size(115, 18)
        CheckBox12.TabIndex = 12
        CheckBox12.Text = "Rego check due"
        CheckBox12.UseVisualStyleBackColor = True
        ' 
        ' Button2
        ' 
        Button2.Image = CType(resources.GetObject("Button2.Image"), Image)
        Button2.Location = New Point(169, 87)
        Button2.Name = "Button2"
        Button2.Size = New Size(100, 30)
        Button2.TabIndex = 14
        Button2.Text = "Options..."
        Button2.TextAlign = ContentAlignment.MiddleRight
        Button2.TextImageRelation = TextImageRelation.ImageBeforeText
        Button2.UseVisualStyleBackColor = True
        ' 
        ' Button3
        ' 
        Button3.Image = CType(resources.GetObject("Button3.Image"), Image)
        Button3.Location = New Point(169, 125)
        Button3.Name = "Button3"
        Button3.Size = New Size(100, 30)
        Button3.TabIndex = 15
        Button3.Text = "Options..."
        Button3.TextAlign = ContentAlignment.MiddleRight
        Button3.TextImageRelation = TextImageRelation.ImageBeforeText
        Button3.UseVisualStyleBackColor = True
        ' 
        ' Button4
        ' 
        Button4.Image = CType(resources.GetObject("Button4.Image"), Image)
        Button4.Location = New Point(169, 163)
        Button4.Name = "Button4"
        Button4.Size = New Size(100, 30)
        Button4.TabIndex = 16
        Button4.Text = "Options..."
        Button4.TextAlign = ContentAlignment.MiddleRight
        Button4.TextImageRelation = TextImageRelation.ImageBeforeText
        Button4.UseVisualStyleBackColor = True
        ' 
        ' Button5
        ' 
        Button5.Image = CType(resources.GetObject("Button5.Image"), Image)
        Button5.Location = New Point(169, 201)
        Button5.Name = "Button5"
        Button5.Size = New Size(100, 30)
        Button5.TabIndex = 17
        Button5.Text = "Options..."
        Button5.TextAlign = ContentAlignment.MiddleRight
        Button5.TextImageRelation = TextImageRelation.ImageBeforeText
        Button5.UseVisualStyleBackColor = True
        ' 
        ' Button6
        ' 
        Button6.Image = CType(resources.GetObject("Button6.Image"), Image)
        Button6.Location = New Point(169, 239)
        Button6.Name = "Button6"
        Button6.Size = New Size(100, 30)
        Button6.TabIndex = 18
        Button6.Text = "Options..."
        Button6.TextAlign = ContentAlignment.MiddleRight
        Button6.TextImageRelation = TextImageRelation.ImageBeforeText
        Button6.UseVisualStyleBackColor = True
        ' 
        ' Button7
        ' 
        Button7.Image = CType(resources.GetObject("Button7.Image"), Image)
        Button7.Location = New Point(169, 277)
        Button7.Name = "Button7"
        Button7.Size = New Size(100, 30)
        Button7.TabIndex = 19
        Button7.Text = "Options..."
        Button7.TextAlign = ContentAlignment.MiddleRight
        Button7.TextImageRelation = TextImageRelation.ImageBeforeText
        Button7.UseVisualStyleBackColor = True
        ' 
        ' Button8
        ' 
        Button8.Image = CType(resources.GetObject("Button8.Image"), Image)
        Button8.Location = New Point(169, 315)
        Button8.Name = "Button8"
        Button8.Size = New Size(100, 30)
        Button8.TabIndex = 20
        Button8.Text = "Options..."
        Button8.TextAlign = ContentAlignment.MiddleRight
        Button8.TextImageRelation = TextImageRelation.ImageBeforeText
        Button8.UseVisualStyleBackColor = True
        ' 
        ' Button9
        ' 
        Button9.Image = CType(resources.GetObject("Button9.Image"), Image)
        Button9.Location = New Point(169, 353)
        Button9.Name = "Button9"
        Button9.Size = New Size(100, 30)
        Button9.TabIndex = 21
        Button9.Text = "Options..."
        Button9.TextAlign = ContentAlignment.MiddleRight
        Button9.TextImageRelation = TextImageRelation.ImageBeforeText
        Button9.UseVisualStyleBackColor = True
        ' 
        ' Button10
        ' 
        Button10.Image = CType(resources.GetObject("Button10.Image"), Image)
        Button10.Location = New Point(169, 391)
        Button10.Name = "Button10"
        Button10.Size = New Size(100, 30)
        Button10.TabIndex = 22
        Button10.Text = "Options..."
        Button10.TextAlign = ContentAlignment.MiddleRight
        Button10.TextImageRelation = TextImageRelation.ImageBeforeText
        Button10.UseVisualStyleBackColor = True
        ' 
        ' Button11
        ' 
        Button11.Image = CType(resources.GetObject("Button11.Image"), Image)
        Button11.Location = New Point(169, 429)
        Button11.Name = "Button11"
        Button11.Size = New Size(100, 30)
        Button11.TabIndex = 23
        Button11.Text = "Options..."
        Button11.TextAlign = ContentAlignment.MiddleRight
        Button11.TextImageRelation = TextImageRelation.ImageBeforeText
        Button11.UseVisualStyleBackColor = True
        ' 
        ' Button12
        ' 
        Button12.Image = CType(resources.GetObject("Button12.Image"), Image)
        Button12.Location = New Point(169, 467)
        Button12.Name = "Button12"
        Button12.Size = New Size(100, 30)
        Button12.TabIndex = 24
        Button12.Text = "Options..."
        Button12.TextAlign = ContentAlignment.MiddleRight
        Button12.TextImageRelation = TextImageRelation.ImageBeforeText
        Button12.UseVisualStyleBackColor = True
        ' 
        ' ServicesBut
        ' 
        ServicesBut.Image = CType(resources.GetObject("ServicesBut.Image"), Image)
        ServicesBut.Location = New Point(95, 514)
        ServicesBut.Name = "ServicesBut"
        ServicesBut.Size = New Size(120, 30)
        ServicesBut.TabIndex = 25
        ServicesBut.Text = "Services..."
        ServicesBut.TextAlign = ContentAlignment.MiddleRight
        ServicesBut.TextImageRelation = TextImageRelation.ImageBeforeText
        ServicesBut.UseVisualStyleBackColor = True
        ' 
        ' CheckBut
        ' 
        CheckBut.Image = CType(resources.GetObject("CheckBut.Image"), Image)
        CheckBut.Location = New Point(95, 554)
        CheckBut.Name = "CheckBut"
        CheckBut.Size = New Size(120, 30)
        CheckBut.TabIndex = 26
        CheckBut.Text = "Check now"
        CheckBut.TextAlign = ContentAlignment.MiddleRight
        CheckBut.TextImageRelation = TextImageRelation.ImageBeforeText
        CheckBut.UseVisualStyleBackColor = True
        ' 
        ' OKBut
        ' 
        OKBut.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        OKBut.Image = CType(resources.GetObject("OKBut.Image"), Image)
        OKBut.Location = New Point(220, 608)
        OKBut.Margin = New Padding(4, 3, 4, 3)
        OKBut.Name = "OKBut"
        OKBut.Size = New Size(78, 67)
        OKBut.TabIndex = 28
        OKBut.TabStop = False
        OKBut.Text = "OK"
        OKBut.TextAlign = ContentAlignment.BottomCenter
        OKBut.TextImageRelation = TextImageRelation.ImageAboveText
        OKBut.UseMnemonic = False
        OKBut.UseVisualStyleBackColor = True
        ' 
        ' CancelBut
        ' 
        CancelBut.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        CancelBut.Image = CType(resources.GetObject("CancelBut.Image"), Image)
        CancelBut.Location = New Point(13, 608)
        CancelBut.Margin = New Padding(4, 3, 4, 3)
        CancelBut.Name = "CancelBut"
        CancelBut.Size = New Size(78, 67)
        CancelBut.TabIndex = 27
        CancelBut.TabStop = False
        CancelBut.Text = "Cancel"
        CancelBut.TextAlign = ContentAlignment.BottomCenter
        CancelBut.TextImageRelation = TextImageRelation.ImageAboveText
        CancelBut.UseMnemonic = False
        CancelBut.UseVisualStyleBackColor = True
        ' 
        ' MyACSettingsForm
        ' 
        AutoScaleDimensions = New SizeF(7F, 14F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(311, 687)
        Controls.Add(OKBut)
        Controls.Add(CancelBut)
        Controls.Add(CheckBut)
        Controls.Add(ServicesBut)
        Controls.Add(Button12)
        Controls.Add(Button11)
        Controls.Add(Button10)
        Controls.Add(Button9)
        Controls.Add(Button8)
        Controls.Add(Button7)
        Controls.Add(Button6)
        Controls.Add(Button5)
        Controls.Add(Button4)
        Controls.Add(Button3)
        Controls.Add(Button2)
        Controls.Add(CheckBox12)
        Controls.Add(CheckBox11)
        Controls.Add(CheckBox10)
        Controls.Add(CheckBox9)
        Controls.Add(CheckBox8)
        Controls.Add(CheckBox7)
        Controls.Add(CheckBox6)
        Controls.Add(CheckBox5)
        Controls.Add(CheckBox4)
        Controls.Add(CheckBox3)
        Controls.Add(CheckBox2)
        Controls.Add(CheckBox1)
        Controls.Add(Label1)
        Font = New Font("Tahoma", 9F, FontStyle.Regular, GraphicsUnit.Point)
        FormBorderStyle = FormBorderStyle.FixedDialog
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        MaximizeBox = False
        MinimizeBox = False
        Name = "MyACSettingsForm"
        StartPosition = FormStartPosition.CenterScreen
        Text = "MyAutoConnect settings"
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents CheckBox1 As CheckBox
    Friend WithEvents CheckBox2 As CheckBox
    Friend WithEvents CheckBox3 As CheckBox
    Friend WithEvents CheckBox4 As CheckBox
    Friend WithEvents CheckBox5 As CheckBox
    Friend WithEvents CheckBox6 As CheckBox
    Friend WithEvents CheckBox7 As CheckBox
    Friend WithEvents CheckBox8 As CheckBox
    Friend WithEvents CheckBox9 As CheckBox
    Friend WithEvents CheckBox10 As CheckBox
    Friend WithEvents CheckBox11 As CheckBox
    Friend WithEvents CheckBox12 As CheckBox
    Friend WithEvents Button2 As Button
    Friend WithEvents Button3 As Button
    Friend WithEvents Button4 As Button
    Friend WithEvents Button5 As Button
    Friend WithEvents Button6 As Button
    Friend WithEvents Button7 As Button
    Friend WithEvents Button8 As Button
    Friend WithEvents Button9 As Button
    Friend WithEvents Button10 As Button
    Friend WithEvents Button11 As Button
    Friend WithEvents Button12 As Button
    Friend WithEvents ServicesBut As Button
    Friend WithEvents CheckBut As Button
    Friend WithEvents OKBut As Button
    Friend WithEvents CancelBut As Button
End Class
