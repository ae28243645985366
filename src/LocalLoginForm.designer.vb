<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class LocalLoginForm
    Inherits System.Windows.Forms.Form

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LocalLoginForm))
        OKBut = New System.Windows.Forms.Button()
        CancelBut = New System.Windows.Forms.Button()
        ALLabel = New System.Windows.Forms.Label()
        SitenameLabel = New System.Windows.Forms.Label()
        Username = New System.Windows.Forms.ComboBox()
        Label1 = New System.Windows.Forms.Label()
        Label2 = New System.Windows.Forms.Label()
        Password = New System.Windows.Forms.TextBox()
        SuspendLayout()
        ' 
        ' OKBut
        ' 
        OKBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right
        OKBut.Image = CType(resources.GetObject("OKBut.Image"), Drawing.Image)
        OKBut.Location = New Drawing.Point(339, 206)
        OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        OKBut.Name = "OKBut"
        OKBut.Size = New Drawing.Size(78, 67)
        OKBut.TabIndex = 115
        OKBut.TabStop = False
        OKBut.Text = "OK"
        OKBut.TextAlign = Drawing.ContentAlignment.MiddleCenter
        OKBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        OKBut.UseMnemonic = False
        OKBut.UseVisualStyleBackColor = True
        ' 
        ' CancelBut
        ' 
        CancelBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left
        CancelBut.Image = CType(resources.GetObject("CancelBut.Image"), Drawing.Image)
        CancelBut.Location = New Drawing.Point(13, 206)
        CancelBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        CancelBut.Name = "CancelBut"
        CancelBut.Size = New Drawing.Size(78, 67)
        CancelBut.TabIndex = 114
        CancelBut.TabStop = False
        CancelBut.Text = "Cancel"
        CancelBut.TextAlign = Drawing.ContentAlignment.MiddleCenter
        CancelBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        CancelBut.UseMnemonic = False
        CancelBut.UseVisualStyleBackColor = True
        ' 
        ' ALLabel
        ' 
        ALLabel.Font = New Drawing.Font("Tahoma", 14.25F, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, CByte(0))
        ALLabel.Location = New Drawing.Point(73, 18)
        ALLabel.Name = "ALLabel"
        ALLabel.Size = New Drawing.Size(284, 35)
        ALLabel.TabIndex = 116
        ALLabel.Text = "Automation login"
        ALLabel.TextAlign = Drawing.ContentAlignment.MiddleCenter
        ' 
        ' SitenameLabel
        ' 
        SitenameLabel.Font = New Drawing.Font("Tahoma", 12F, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, CByte(0))
        SitenameLabel.Location = New Drawing.Point(13, 63)
        SitenameLabel.Name = "SitenameLabel"
        SitenameLabel.Size = New Drawing.Size(404, 22)
        SitenameLabel.TabIndex = 117
        SitenameLabel.Text = "Site"
        SitenameLabel.TextAlign = Drawing.ContentAlignment.MiddleCenter
        ' 
        ' Username
        ' 
        Username.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Username.FormattingEnabled = True
        Username.Location = New Drawing.Point(166, 104)
        Username.Name = "Username"
        Username.Size = New Drawing.Size(165, 22)
        Username.TabIndex = 118
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Location = New Drawing.Point(99, 107)
        Label1.Name = "Label1"
        Label1.Size = New Drawing.Size(61, 14)
        Label1.TabIndex = 119
        Label1.Text = "Username"
        ' 
        ' Label2
        ' 
        Label2.AutoSize = True
        Label2.Location = New Drawing.Point(99, 140)
        Label2.Name = "Label2"
        Label2.Size = New Drawing.Size(58, 14)
        Label2.TabIndex = 120
        Label2.Text = "Password"
        ' 
        ' Password
        ' 
        Password.Location = New Drawing.Point(166, 137)
        Password.Name = "Password"
        Password.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Password.Size = New Drawing.Size(165, 22)
        Password.TabIndex = 121
        Password.UseSystemPasswordChar = True
        ' 
        ' LocalLoginForm
        ' 
        AutoScaleDimensions = New Drawing.SizeF(7F, 14F)
        AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        ClientSize = New Drawing.Size(430, 285)
        ControlBox = False
        Controls.Add(Password)
        Controls.Add(Label2)
        Controls.Add(Label1)
        Controls.Add(Username)
        Controls.Add(SitenameLabel)
        Controls.Add(ALLabel)
        Controls.Add(OKBut)
        Controls.Add(CancelBut)
        Font = New Drawing.Font("Tahoma", 9F, Drawing.FontStyle.Regular, Drawing.GraphicsUnit.Point, CByte(0))
        FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        Name = "LocalLoginForm"
        StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Text = "Automation login"
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents OKBut As Windows.Forms.Button
    Friend WithEvents CancelBut As Windows.Forms.Button
    Friend WithEvents ALLabel As Windows.Forms.Label
    Friend WithEvents SitenameLabel As Windows.Forms.Label
    Friend WithEvents Username As Windows.Forms.ComboBox
    Friend WithEvents Label1 As Windows.Forms.Label
    Friend WithEvents Label2 As Windows.Forms.Label
    Friend WithEvents Password As Windows.Forms.TextBox
End Class
