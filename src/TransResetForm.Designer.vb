<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class TransResetForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TransResetForm))
        Label1 = New Label()
        GroupBox1 = New GroupBox()
        ZeroCheck = New CheckBox()
        RetainCheck = New CheckBox()
        GroupBox2 = New GroupBox()
        OptionCheck7 = New CheckBox()
        OptionCheck6 = New CheckBox()
        OptionCheck5 = New CheckBox()
        OptionCheck4 = New CheckBox()
        OptionCheck3 = New CheckBox()
        OptionCheck2 = New CheckBox()
        OptionCheck1 = New CheckBox()
        OptionCheck0 = New CheckBox()
        GroupBox3 = New GroupBox()
        OptionCheck10 = New CheckBox()
        OptionCheck9 = New CheckBox()
        OptionCheck8 = New CheckBox()
        GroupBox4 = New GroupBox()
        JobNumberCheck = New CheckBox()
        OKBut = New Button()
        CancelBut = New Button()
        GroupBox1.SuspendLayout()
        GroupBox2.SuspendLayout()
        GroupBox3.SuspendLayout()
        GroupBox4.SuspendLayout()
        SuspendLayout()
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Font = New Font("Tahoma", 12F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Label1.Location = New Point(103, 19)
        Label1.Name = "Label1"
        Label1.Size = New Size(130, 19)
        Label1.TabIndex = 0
        Label1.Text = "Transaction reset"
        ' 
        ' GroupBox1
        ' 
        GroupBox1.Controls.Add(ZeroCheck)
        GroupBox1.Controls.Add(RetainCheck)
        GroupBox1.Location = New Point(34, 57)
        GroupBox1.Name = "GroupBox1"
        GroupBox1.Size = New Size(269, 76)
        GroupBox1.TabIndex = 1
        GroupBox1.TabStop = False
        GroupBox1.Text = "Standard options"
        ' 
        ' ZeroCheck
        ' 
        ZeroCheck.AutoSize = True
        ZeroCheck.Location = New Point(40, 45)
        ZeroCheck.Name = "ZeroCheck"
        ZeroCheck.Size = New Size(172, 18)
        ZeroCheck.TabIndex = 1
        ZeroCheck.Text = "Zero negative stock values"
        ZeroCheck.UseVisualStyleBackColor = True
        ' 
        ' RetainCheck
        ' 
        RetainCheck.AutoSize = True
        RetainCheck.Location = New Point(17, 21)
        RetainCheck.Name = "RetainCheck"
        RetainCheck.Size = New Size(130, 18)
        RetainCheck.TabIndex = 0
        RetainCheck.Text = "Retain stock values"
        RetainCheck.UseVisualStyleBackColor = True
        ' 
        ' GroupBox2
        ' 
        GroupBox2.Controls.Add(OptionCheck7)
        GroupBox2.Controls.Add(OptionCheck6)
        GroupBox2.Controls.Add(OptionCheck5)
        GroupBox2.Controls.Add(OptionCheck4)
        GroupBox2.Controls.Add(OptionCheck3)
        GroupBox2.Controls.Add(OptionCheck2)
        GroupBox2.Controls.Add(OptionCheck1)
        GroupBox2.Controls.Add(OptionCheck0)
        GroupBox2.Location = New Point(34, 148)
        GroupBox2.Name = "GroupBox2"
        GroupBox2.Size = New Size(269, 219)
        GroupBox2.TabIndex = 2
        GroupBox2.TabStop = False
        GroupBox2.Text = "Additional tables to reset"
        ' 
        ' OptionCheck7
        ' 
        OptionCheck7.AutoSize = True
        OptionCheck7.Location = New Point(17, 189)
        OptionCheck7.Name = "OptionCheck7"
        OptionCheck7.Size = New Size(84, 18)
        OptionCheck7.TabIndex = 7
        OptionCheck7.Text = "Employees"
        OptionCheck7.UseVisualStyleBackColor = True
        ' 
        ' OptionCheck6
        ' 
        OptionCheck6.AutoSize = True
        OptionCheck6.Location = New Point(17, 165)
        OptionCheck6.Name = "OptionCheck6"
        OptionCheck6.Size = New Size(77, 18)
        OptionCheck6.TabIndex = 6
        OptionCheck6.Text = "Loan cars"
        OptionCheck6.UseVisualStyleBackColor = True
        ' 
        ' OptionCheck5
        ' 
        OptionCheck5.AutoSize = True
        OptionCheck5.Location = New Point(17, 141)
        OptionCheck5.Name = "OptionCheck5"
        OptionCheck5.Size = New Size(77, 18)
        OptionCheck5.TabIndex = 5
        OptionCheck5.Text = "Accounts"
        OptionCheck5.UseVisualStyleBackColor = True
        ' 
        ' OptionCheck4
        ' 
        OptionCheck4.AutoSize = True
        OptionCheck4.Location = New Point(17, 117)
        OptionCheck4.Name = "OptionCheck4"
        OptionCheck4.Size = New Size(74, 18)
        OptionCheck4.TabIndex = 4
        OptionCheck4.Text = "Suppliers"
        OptionCheck4.UseVisualStyleBackColor = True
        ' 
        ' OptionCheck3
        ' 
        OptionCheck3.AutoSize = True
        OptionCheck3.Location = New Point(17, 93)
        OptionCheck3.Name = "OptionCheck3"
        OptionCheck3.Size = New Size(53, 18)
        OptionCheck3.TabIndex = 3
        OptionCheck3.Text = "Parts"
        OptionCheck3.UseVisualStyleBackColor = True
        ' 
        ' OptionCheck2
        ' 
        OptionCheck2.AutoSize = True
        OptionCheck2.Location = New Point(17, 69)
        OptionCheck2.Name = "OptionCheck2"
        OptionCheck2.Size = New Size(70, 18)
        OptionCheck2.TabIndex = 2
        OptionCheck2.Text = "Services"
        OptionCheck2.UseVisualStyleBackColor = True
        ' 
        ' OptionCheck1
        ' 
        OptionCheck1.AutoSize = True
        OptionCheck1.Location = New Point(17, 45)
        OptionCheck1.Name = "OptionCheck1"
        OptionCheck1.Size = New Size(70, 18)
        OptionCheck1.TabIndex = 1
        OptionCheck1.Text = "Vehicles"
        OptionCheck1.UseVisualStyleBackColor = True
        ' 
        ' OptionCheck0
        ' 
        OptionCheck0.AutoSize = True
        OptionCheck0.Location = New Point(17, 21)
        OptionCheck0.Name = "OptionCheck0"
        OptionCheck0.Size = New Size(61, 18)
        OptionCheck0.TabIndex = 0
        OptionCheck0.Text = "Clients"
        OptionCheck0.UseVisualStyleBackColor = True
        ' 
        ' GroupBox3
        ' 
        GroupBox3.Controls.Add(OptionCheck10)
        GroupBox3.Controls.Add(OptionCheck9)
        GroupBox3.Controls.Add(OptionCheck8)
        GroupBox3.Location = New Point(34, 384)
        GroupBox3.Name = "GroupBox3"
        GroupBox3.Size = New Size(269, 101)
        GroupBox3.TabIndex = 3
        GroupBox3.TabStop = False
        GroupBox3.Text = "Items to delete"
        ' 
        ' OptionCheck10
        ' 
        OptionCheck10.AutoSize = True
        OptionCheck10.Location = New Point(17, 69)
        OptionCheck10.Name = "OptionCheck10"
        OptionCheck10.Size = New Size(69, 18)
        OptionCheck10.TabIndex = 2
        OptionCheck10.Text = "SMS log"
        OptionCheck10.UseVisualStyleBackColor = True
        ' 
        ' OptionCheck9
        ' 
        OptionCheck9.AutoSize = True
        OptionCheck9.Location = New Point(17, 45)
        OptionCheck9.Name = "OptionCheck9"
        OptionCheck9.Size = New Size(109, 18)
        OptionCheck9.TabIndex = 1
        OptionCheck9.Text = "Part comments"
        OptionCheck9.UseVisualStyleBackColor = True
        ' 
        ' OptionCheck8
        ' 
        OptionCheck8.AutoSize = True
        OptionCheck8.Location = New Point(17, 21)
        OptionCheck8.Name = "OptionCheck8"
        OptionCheck8.Size = New Size(116, 18)
        OptionCheck8.TabIndex = 0
        OptionCheck8.Text = "Non-chargeables"
        OptionCheck8.UseVisualStyleBackColor = True
        ' 
        ' GroupBox4
        ' 
        GroupBox4.Controls.Add(JobNumberCheck)
        GroupBox4.Location = New Point(34, 500)
        GroupBox4.Name = "GroupBox4"
        GroupBox4.Size = New Size(269, 51)
        GroupBox4.TabIndex = 4
        GroupBox4.TabStop = False
        GroupBox4.Text = "Other options"
        ' 
        ' JobNumberCheck
        ' 
        JobNumberCheck.AutoSize = True
        JobNumberCheck.Location = New Point(17, 21)
        JobNumberCheck.Name = "JobNumberCheck"
        JobNumberCheck.Size = New Size(129, 18)
        JobNumberCheck.TabIndex = 0
        JobNumberCheck.Text = "Reset job numbers"
        JobNumberCheck.UseVisualStyleBackColor = True
        ' 
        ' OKBut
        ' 
        OKBut.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        OKBut.Image = CType(resources.GetObject("OKBut.Image"), Image)
        OKBut.Location = New Point(245, 573)
        OKBut.Margin = New Padding(4, 3, 4, 3)
        OKBut.Name = "OKBut"
        OKBut.Size = New Size(78, 67)
        OKBut.TabIndex = 25
        OKBut.TabStop = False
        OKBut.Text = "OK"
        OKBut.TextAlign = ContentAlignment.MiddleRight
        OKBut.TextImageRelation = TextImageRelation.ImageAboveText
        OKBut.UseMnemonic = False
        OKBut.UseVisualStyleBackColor = True
        ' 
        ' CancelBut
        ' 
        CancelBut.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        CancelBut.Image = CType(resources.GetObject("CancelBut.Image"), Image)
        CancelBut.Location = New Point(13, 573)
        CancelBut.Margin = New Padding(4, 3, 4, 3)
        CancelBut.Name = "CancelBut"
        CancelBut.Size = New Size(78, 67)
        CancelBut.TabIndex = 24
        CancelBut.TabStop = False
        CancelBut.Text = "Cancel"
        CancelBut.TextAlign = ContentAlignment.MiddleRight
        CancelBut.TextImageRelation = TextImageRelation.ImageAboveText
        CancelBut.UseMnemonic = False
        CancelBut.UseVisualStyleBackColor = True
        ' 
        ' TransResetForm
        ' 
        AutoScaleDimensions = New SizeF(7F, 14F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(336, 652)
        Controls.Add(OKBut)
        Controls.Add(CancelBut)
        Controls.Add(GroupBox4)
        Controls.Add(GroupBox3)
        Controls.Add(GroupBox2)
        Controls.Add(GroupBox1)
        Controls.Add(Label1)
        Font = New Font("Tahoma", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        Name = "TransResetForm"
        StartPosition = FormStartPosition.CenterScreen
        Text = "Transaction reset"
        GroupBox1.ResumeLayout(False)
        GroupBox1.PerformLayout()
        GroupBox2.ResumeLayout(False)
        GroupBox2.PerformLayout()
        GroupBox3.ResumeLayout(False)
        GroupBox3.PerformLayout()
        GroupBox4.ResumeLayout(False)
        GroupBox4.PerformLayout()
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents ZeroCheck As CheckBox
    Friend WithEvents RetainCheck As CheckBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents OptionCheck6 As CheckBox
    Friend WithEvents OptionCheck5 As CheckBox
    Friend WithEvents OptionCheck4 As CheckBox
    Friend WithEvents OptionCheck3 As CheckBox
    Friend WithEvents OptionCheck2 As CheckBox
    Friend WithEvents OptionCheck1 As CheckBox
    Friend WithEvents OptionCheck0 As CheckBox
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents OptionCheck10 As CheckBox
    Friend WithEvents OptionCheck9 As CheckBox
    Friend WithEvents OptionCheck8 As CheckBox
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents JobNumberCheck As CheckBox
    Friend WithEvents OptionCheck7 As CheckBox
    Friend WithEvents OKBut As Button
    Friend WithEvents CancelBut As Button
End Class
