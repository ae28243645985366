<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UserDetailsForm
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
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(UserDetailsForm))
        IsHidden = New CheckBox()
        UserID = New TextBox()
        Username = New TextBox()
        Label1 = New Label()
        OKBut = New Button()
        CancelBut = New Button()
        Password = New TextBox()
        NewPassword = New TextBox()
        Label2 = New Label()
        RetypePassword = New TextBox()
        Label3 = New Label()
        Label4 = New Label()
        UserType = New ComboBox()
        PermList = New CheckedListBox()
        ReportList = New CheckedListBox()
        Label5 = New Label()
        Label6 = New Label()
        AAPBut = New Button()
        BAPBut = New Button()
        AARBut = New Button()
        BARBut = New Button()
        SuspendLayout()
        ' 
        ' IsHidden
        ' 
        IsHidden.AutoSize = True
        IsHidden.Location = New Point(253, 44)
        IsHidden.Margin = New Padding(4, 3, 4, 3)
        IsHidden.Name = "IsHidden"
        IsHidden.Size = New Size(69, 18)
        IsHidden.TabIndex = 39
        IsHidden.Tag = "CheckField"
        IsHidden.Text = "Inactive"
        IsHidden.UseVisualStyleBackColor = True
        ' 
        ' UserID
        ' 
        UserID.Location = New Point(115, -8)
        UserID.Margin = New Padding(4, 3, 4, 3)
        UserID.MaxLength = 100
        UserID.Name = "UserID"
        UserID.Size = New Size(62, 22)
        UserID.TabIndex = 38
        UserID.Tag = "AutoField"
        UserID.Visible = False
        ' 
        ' Username
        ' 
        Username.Location = New Point(90, 14)
        Username.Margin = New Padding(4, 3, 4, 3)
        Username.MaxLength = 100
        Username.Name = "Username"
        Username.Size = New Size(137, 22)
        Username.TabIndex = 37
        Username.Tag = "TextField"
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Location = New Point(18, 17)
        Label1.Margin = New Padding(4, 0, 4, 0)
        Label1.Name = "Label1"
        Label1.Size = New Size(61, 14)
        Label1.TabIndex = 36
        Label1.Text = "Username"
        ' 
        ' OKBut
        ' 
        OKBut.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        OKBut.Image = CType(resources.GetObject("OKBut.Image"), Image)
        OKBut.Location = New Point(512, 654)
        OKBut.Margin = New Padding(4, 3, 4, 3)
        OKBut.Name = "OKBut"
        OKBut.Size = New Size(78, 67)
        OKBut.TabIndex = 35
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
        CancelBut.Location = New Point(13, 654)
        CancelBut.Margin = New Padding(4, 3, 4, 3)
        CancelBut.Name = "CancelBut"
        CancelBut.Size = New Size(78, 67)
        CancelBut.TabIndex = 34
        CancelBut.TabStop = False
        CancelBut.Text = "Cancel"
        CancelBut.TextAlign = ContentAlignment.BottomCenter
        CancelBut.TextImageRelation = TextImageRelation.ImageAboveText
        CancelBut.UseMnemonic = False
        CancelBut.UseVisualStyleBackColor = True
        ' 
        ' Password
        ' 
        Password.Location = New Point(185, -8)
        Password.Margin = New Padding(4, 3, 4, 3)
        Password.MaxLength = 100
        Password.Name = "Password"
        Password.Size = New Size(137, 22)
        Password.TabIndex = 40
        Password.Tag = "TextField"
        Password.Visible = False
        ' 
        ' NewPassword
        ' 
        NewPassword.Location = New Point(453, 14)
        NewPassword.Margin = New Padding(4, 3, 4, 3)
        NewPassword.MaxLength = 100
        NewPassword.Name = "NewPassword"
        NewPassword.PasswordChar = "*"c
        NewPassword.Size = New Size(137, 22)
        NewPassword.TabIndex = 42
        NewPassword.Tag = ""
        ' 
        ' Label2
        ' 
        Label2.AutoSize = True
        Label2.Location = New Point(341, 17)
        Label2.Margin = New Padding(4, 0, 4, 0)
        Label2.Name = "Label2"
        Label2.Size = New Size(87, 14)
        Label2.TabIndex = 41
        Label2.Text = "New password"
        ' 
        ' RetypePassword
        ' 
        RetypePassword.Location = New Point(453, 42)
        RetypePassword.Margin = New Padding(4, 3, 4, 3)
        RetypePassword.MaxLength = 100
        RetypePassword.Name = "RetypePassword"
        RetypePassword.PasswordChar = "*"c
        RetypePassword.Size = New Size(137, 22)
        RetypePassword.TabIndex = 44
        RetypePassword.Tag = ""
        ' 
        ' Label3
        ' 
        Label3.AutoSize = True
        Label3.Location = New Point(341, 45)
        Label3.Margin = New Padding(4, 0, 4, 0)
        Label3.Name = "Label3"
        Label3.Size = New Size(105, 14)
        Label3.TabIndex = 43
        Label3.Text = "Re-type password"
        ' 
        ' Label4
        ' 
        Label4.AutoSize = True
        Label4.Location = New Point(18, 45)
        Label4.Margin = New Padding(4, 0, 4, 0)
        Label4.Name = "Label4"
        Label4.Size = New Size(35, 14)
        Label4.TabIndex = 45
        Label4.Text = "Type"
        ' 
        ' UserType
        ' 
        UserType.DropDownStyle = ComboBoxStyle.DropDownList
        UserType.FormattingEnabled = True
        UserType.Items.AddRange(New Object() {"Manager", "Office", "Technician"})
        UserType.Location = New Point(90, 42)
        UserType.Name = "UserType"
        UserType.Size = New Size(137, 22)
        UserType.TabIndex = 46
        UserType.Tag = "TextField"
        ' 
        ' PermList
        ' 
        PermList.CheckOnClick = True
        PermList.FormattingEnabled = True
        PermList.Location = New Point(18, 111)
        PermList.Name = "PermList"
        PermList.Size = New Size(258, 480)
        PermList.TabIndex = 47
        ' 
        ' ReportList
        ' 
        ReportList.CheckOnClick = True
        ReportList.FormattingEnabled = True
        ReportList.Location = New Point(332, 111)
        ReportList.Name = "ReportList"
        ReportList.Size = New Size(258, 276)
        ReportList.TabIndex = 48
        ' 
        ' Label5
        ' 
        Label5.AutoSize = True
        Label5.Location = New Point(18, 91)
        Label5.Margin = New Padding(4, 0, 4, 0)
        Label5.Name = "Label5"
        Label5.Size = New Size(109, 14)
        Label5.TabIndex = 49
        Label5.Text = "Access permissions"
        ' 
        ' Label6
        ' 
        Label6.AutoSize = True
        Label6.Location = New Point(332, 91)
        Label6.Margin = New Padding(4, 0, 4, 0)
        Label6.Name = "Label6"
        Label6.Size = New Size(109, 14)
        Label6.TabIndex = 50
        Label6.Text = "Report permissions"
        ' 
        ' AAPBut
        ' 
        AAPBut.Image = CType(resources.GetObject("AAPBut.Image"), Image)
        AAPBut.Location = New Point(17, 597)
        AAPBut.Name = "AAPBut"
        AAPBut.Size = New Size(100, 30)
        AAPBut.TabIndex = 51
        AAPBut.Text = "Allow all"
        AAPBut.TextAlign = ContentAlignment.MiddleRight
        AAPBut.TextImageRelation = TextImageRelation.ImageBeforeText
        AAPBut.UseVisualStyleBackColor = True
        ' 
        ' BAPBut
        ' 
        BAPBut.Image = CType(resources.GetObject("BAPBut.Image"), Image)
        BAPBut.Location = New Point(177, 597)
        BAPBut.Name = "BAPBut"
        BAPBut.Size = New Size(100, 30)
        BAPBut.TabIndex = 52
        BAPBut.Text = "Block all"
        BAPBut.TextAlign = ContentAlignment.MiddleRight
        BAPBut.TextImageRelation = TextImageRelation.ImageBeforeText
        BAPBut.UseVisualStyleBackColor = True
        ' 
        ' AARBut
        ' 
        AARBut.Image = CType(resources.GetObject("AARBut.Image"), Image)
        AARBut.Location = New Point(331, 393)
        AARBut.Name = "AARBut"
        AARBut.Size = New Size(100, 30)
        AARBut.TabIndex = 53
        AARBut.Text = "Allow all"
        AARBut.TextAlign = ContentAlignment.MiddleRight
        AARBut.TextImageRelation = TextImageRelation.ImageBeforeText
        AARBut.UseVisualStyleBackColor = True
        ' 
        ' BARBut
        ' 
        BARBut.Image = CType(resources.GetObject("BARBut.Image"), Image)
        BARBut.Location = New Point(491, 393)
        BARBut.Name = "BARBut"
        BARBut.Size = New Size(100, 30)
        BARBut.TabIndex = 54
        BARBut.Text = "Block all"
        BARBut.TextAlign = ContentAlignment.MiddleRight
        BARBut.TextImageRelation = TextImageRelation.ImageBeforeText
        BARBut.UseVisualStyleBackColor = True
        ' 
        ' UserDetailsForm
        ' 
        AutoScaleDimensions = New SizeF(7F, 14F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(603, 733)
        Controls.Add(BARBut)
        Controls.Add(AARBut)
        Controls.Add(BAPBut)
        Controls.Add(AAPBut)
        Controls.Add(Label6)
        Controls.Add(Label5)
        Controls.Add(ReportList)
        Controls.Add(PermList)
        Controls.Add(UserType)
        Controls.Add(Label4)
        Controls.Add(RetypePassword)
        Controls.Add(Label3)
        Controls.Add(NewPassword)
        Controls.Add(Label2)
        Controls.Add(Password)
        Controls.Add(IsHidden)
        Controls.Add(UserID)
        Controls.Add(Username)
        Controls.Add(Label1)
        Controls.Add(OKBut)
        Controls.Add(CancelBut)
        Font = New Font("Tahoma", 9F, FontStyle.Regular, GraphicsUnit.Point)
        FormBorderStyle = FormBorderStyle.FixedDialog
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        MaximizeBox = False
        MinimizeBox = False
        Name = "UserDetailsForm"
        StartPosition = FormStartPosition.CenterScreen
        Text = "UserDetailsForm"
        ResumeLayout(False)
        PerformLayout()
    End Sub
    Friend WithEvents IsHidden As CheckBox
    Friend WithEvents UserID As TextBox
    Friend WithEvents Username As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents OKBut As Button
    Friend WithEvents CancelBut As Button
    Friend WithEvents Password As TextBox
    Friend WithEvents NewPassword As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents RetypePassword As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents UserType As ComboBox
    Friend WithEvents PermList As CheckedListBox
    Friend WithEvents ReportList As CheckedListBox
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents AAPBut As Button
    Friend WithEvents BAPBut As Button
    Friend WithEvents AARBut As Button
    Friend WithEvents BARBut As Button
End Class
