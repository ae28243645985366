<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class MyACMessageForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MyACMessageForm))
        Label1 = New Label()
        Label2 = New Label()
        Label3 = New Label()
        GroupBox1 = New GroupBox()
        ReplyToID = New TextBox()
        FromID = New TextBox()
        ToID = New TextBox()
        CommType = New TextBox()
        CommID = New TextBox()
        VehicleID = New TextBox()
        JobID = New TextBox()
        GroupID = New TextBox()
        Body = New TextBox()
        Client = New TextBox()
        TheCommType = New TextBox()
        Title = New TextBox()
        URLFrame = New GroupBox()
        VVBut = New Button()
        URLTitle = New TextBox()
        Label5 = New Label()
        URL = New TextBox()
        Label4 = New Label()
        Sent = New TextBox()
        Label6 = New Label()
        Received = New TextBox()
        Label7 = New Label()
        Notified = New CheckBox()
        Read = New CheckBox()
        ClientBut = New Button()
        OKBut = New Button()
        CancelBut = New Button()
        ReplyBut = New Button()
        AttachBut = New Button()
        SentBox = New Panel()
        GroupBox1.SuspendLayout()
        URLFrame.SuspendLayout()
        SentBox.SuspendLayout()
        SuspendLayout()
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Location = New Point(19, 15)
        Label1.Name = "Label1"
        Label1.Size = New Size(37, 14)
        Label1.TabIndex = 0
        Label1.Text = "Client"
        ' 
        ' Label2
        ' 
        Label2.AutoSize = True
        Label2.Location = New Point(19, 47)
        Label2.Name = "Label2"
        Label2.Size = New Size(35, 14)
        Label2.TabIndex = 1
        Label2.Text = "Type"
        ' 
        ' Label3
        ' 
        Label3.AutoSize = True
        Label3.Location = New Point(19, 79)
        Label3.Name = "Label3"
        Label3.Size = New Size(31, 14)
        Label3.TabIndex = 2
        Label3.Text = "Title"
        ' 
        ' GroupBox1
        ' 
        GroupBox1.Controls.Add(ReplyToID)
        GroupBox1.Controls.Add(FromID)
        GroupBox1.Controls.Add(ToID)
        GroupBox1.Controls.Add(CommType)
        GroupBox1.Controls.Add(CommID)
        GroupBox1.Controls.Add(VehicleID)
        GroupBox1.Controls.Add(JobID)
        GroupBox1.Controls.Add(GroupID)
        GroupBox1.Controls.Add(Body)
        GroupBox1.Location = New Point(19, 114)
        GroupBox1.Name = "GroupBox1"
        GroupBox1.Size = New Size(407, 178)
        GroupBox1.TabIndex = 3
        GroupBox1.TabStop = False
        GroupBox1.Text = "Message"
        ' 
        ' ReplyToID
        ' 
        ReplyToID.Location = New Point(295, 142)
        ReplyToID.Name = "ReplyToID"
        ReplyToID.Size = New Size(72, 22)
        ReplyToID.TabIndex = 42
        ReplyToID.Tag = "NumberField"
        ReplyToID.Visible = False
        ' 
        ' FromID
        ' 
        FromID.Location = New Point(295, 114)
        FromID.Name = "FromID"
        FromID.Size = New Size(72, 22)
        FromID.TabIndex = 41
        FromID.Tag = "NumberField"
        FromID.Visible = False
        ' 
        ' ToID
        ' 
        ToID.Location = New Point(295, 86)
        ToID.Name = "ToID"
        ToID.Size = New Size(72, 22)
        ToID.TabIndex = 40
        ToID.Tag = "NumberField"
        ToID.Visible = False
        ' 
        ' CommType
        ' 
        CommType.Location = New Point(295, 58)
        CommType.Name = "CommType"
        CommType.Size = New Size(72, 22)
        CommType.TabIndex = 39
        CommType.Tag = "NumberField"
        CommType.Visible = False
        ' 
        ' CommID
        ' 
        CommID.Location = New Point(295, 30)
        CommID.Name = "CommID"
        CommID.Size = New Size(72, 22)
        CommID.TabIndex = 38
        CommID.Tag = "AutoField"
        CommID.Visible = False
        ' 
        ' VehicleID
        ' 
        VehicleID.Location = New Point(105, 99)
        VehicleID.Name = "VehicleID"
        VehicleID.Size = New Size(72, 22)
        VehicleID.TabIndex = 37
        VehicleID.Tag = "NumberField"
        VehicleID.Visible = False
        ' 
        ' JobID
        ' 
        JobID.Location = New Point(105, 71)
        JobID.Name = "JobID"
        JobID.Size = New Size(72, 22)
        JobID.TabIndex = 36
        JobID.Tag = "NumberField"
        JobID.Visible = False
        ' 
        ' GroupID
        ' 
        GroupID.Location = New Point(105, 43)
        GroupID.Name = "GroupID"
        GroupID.Size = New Size(72, 22)
        GroupID.TabIndex = 35
        GroupID.Tag = "NumberField"
        GroupID.Visible = False
        ' 
        ' Body
        ' 
        Body.Dock = DockStyle.Fill
        Body.Location = New Point(3, 18)
        Body.Multiline = True
        Body.Name = "Body"
        Body.Size = New Size(401, 157)
        Body.TabIndex = 5
        ' 
        ' Client
        ' 
        Client.Location = New Point(72, 12)
        Client.Name = "Client"
        Client.ReadOnly = True
        Client.Size = New Size(349, 22)
        Client.TabIndex = 4
        ' 
        ' TheCommType
        ' 
        TheCommType.Location = New Point(72, 44)
        TheCommType.Name = "TheCommType"
        TheCommType.ReadOnly = True
        TheCommType.Size = New Size(349, 22)
        TheCommType.TabIndex = 5
        ' 
        ' Title
        ' 
        Title.Location = New Point(72, 76)
        Title.Name = "Title"
        Title.Size = New Size(349, 22)
        Title.TabIndex = 6
        ' 
        ' URLFrame
        ' 
        URLFrame.Controls.Add(VVBut)
        URLFrame.Controls.Add(URLTitle)
        URLFrame.Controls.Add(Label5)
        URLFrame.Controls.Add(URL)
        URLFrame.Controls.Add(Label4)
        URLFrame.Location = New Point(19, 300)
        URLFrame.Name = "URLFrame"
        URLFrame.Size = New Size(407, 110)
        URLFrame.TabIndex = 7
        URLFrame.TabStop = False
        URLFrame.Text = "URL"
        ' 
        ' VVBut
        ' 
        VVBut.Location = New Point(143, 71)
        VVBut.Name = "VVBut"
        VVBut.Size = New Size(120, 30)
        VVBut.TabIndex = 9
        VVBut.Text = "Vehicle visuals"
        VVBut.UseVisualStyleBackColor = True
        ' 
        ' URLTitle
        ' 
        URLTitle.Location = New Point(65, 43)
        URLTitle.Name = "URLTitle"
        URLTitle.Size = New Size(333, 22)
        URLTitle.TabIndex = 8
        ' 
        ' Label5
        ' 
        Label5.AutoSize = True
        Label5.Location = New Point(6, 46)
        Label5.Name = "Label5"
        Label5.Size = New Size(53, 14)
        Label5.TabIndex = 7
        Label5.Text = "URL title"
        ' 
        ' URL
        ' 
        URL.Location = New Point(65, 15)
        URL.Name = "URL"
        URL.Size = New Size(333, 22)
        URL.TabIndex = 6
        ' 
        ' Label4
        ' 
        Label4.AutoSize = True
        Label4.Location = New Point(6, 18)
        Label4.Name = "Label4"
        Label4.Size = New Size(28, 14)
        Label4.TabIndex = 5
        Label4.Text = "URL"
        ' 
        ' Sent
        ' 
        Sent.Location = New Point(116, 8)
        Sent.Name = "Sent"
        Sent.ReadOnly = True
        Sent.Size = New Size(109, 22)
        Sent.TabIndex = 10
        Sent.Tag = "DateTimeField"
        ' 
        ' Label6
        ' 
        Label6.AutoSize = True
        Label6.Location = New Point(9, 11)
        Label6.Name = "Label6"
        Label6.Size = New Size(81, 14)
        Label6.TabIndex = 9
        Label6.Text = "Message sent"
        ' 
        ' Received
        ' 
        Received.Location = New Point(116, 36)
        Received.Name = "Received"
        Received.ReadOnly = True
        Received.Size = New Size(109, 22)
        Received.TabIndex = 12
        Received.Tag = "DateTimeField"
        ' 
        ' Label7
        ' 
        Label7.AutoSize = True
        Label7.Location = New Point(9, 39)
        Label7.Name = "Label7"
        Label7.Size = New Size(103, 14)
        Label7.TabIndex = 11
        Label7.Text = "Message received"
        ' 
        ' Notified
        ' 
        Notified.AutoSize = True
        Notified.Enabled = False
        Notified.Location = New Point(242, 10)
        Notified.Name = "Notified"
        Notified.Size = New Size(68, 18)
        Notified.TabIndex = 13
        Notified.Tag = "CheckField"
        Notified.Text = "Notified"
        Notified.UseVisualStyleBackColor = True
        ' 
        ' Read
        ' 
        Read.AutoSize = True
        Read.Enabled = False
        Read.Location = New Point(242, 38)
        Read.Name = "Read"
        Read.Size = New Size(53, 18)
        Read.TabIndex = 14
        Read.Tag = "CheckField"
        Read.Text = "Read"
        Read.UseVisualStyleBackColor = True
        ' 
        ' ClientBut
        ' 
        ClientBut.Anchor = AnchorStyles.Bottom
        ClientBut.Image = CType(resources.GetObject("ClientBut.Image"), Image)
        ClientBut.Location = New Point(124, 504)
        ClientBut.Margin = New Padding(4, 3, 4, 3)
        ClientBut.Name = "ClientBut"
        ClientBut.Size = New Size(78, 67)
        ClientBut.TabIndex = 31
        ClientBut.Text = "Client"
        ClientBut.TextAlign = ContentAlignment.MiddleRight
        ClientBut.TextImageRelation = TextImageRelation.ImageBeforeText
        ClientBut.UseVisualStyleBackColor = True
        ' 
        ' OKBut
        ' 
        OKBut.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        OKBut.Image = CType(resources.GetObject("OKBut.Image"), Image)
        OKBut.Location = New Point(346, 504)
        OKBut.Margin = New Padding(4, 3, 4, 3)
        OKBut.Name = "OKBut"
        OKBut.Size = New Size(78, 67)
        OKBut.TabIndex = 30
        OKBut.TabStop = False
        OKBut.Text = "OK"
        OKBut.TextAlign = ContentAlignment.MiddleRight
        OKBut.TextImageRelation = TextImageRelation.ImageBeforeText
        OKBut.UseMnemonic = False
        OKBut.UseVisualStyleBackColor = True
        ' 
        ' CancelBut
        ' 
        CancelBut.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        CancelBut.Image = CType(resources.GetObject("CancelBut.Image"), Image)
        CancelBut.Location = New Point(13, 504)
        CancelBut.Margin = New Padding(4, 3, 4, 3)
        CancelBut.Name = "CancelBut"
        CancelBut.Size = New Size(78, 67)
        CancelBut.TabIndex = 29
        CancelBut.TabStop = False
        CancelBut.Text = "Cancel"
        CancelBut.TextAlign = ContentAlignment.MiddleRight
        CancelBut.TextImageRelation = TextImageRelation.ImageBeforeText
        CancelBut.UseMnemonic = False
        CancelBut.UseVisualStyleBackColor = True
        ' 
        ' ReplyBut
        ' 
        ReplyBut.Anchor = AnchorStyles.Bottom
        ReplyBut.Image = CType(resources.GetObject("ReplyBut.Image"), Image)
        ReplyBut.Location = New Point(235, 504)
        ReplyBut.Margin = New Padding(4, 3, 4, 3)
        ReplyBut.Name = "ReplyBut"
        ReplyBut.Size = New Size(78, 67)
        ReplyBut.TabIndex = 32
        ReplyBut.Text = "Reply"
        ReplyBut.TextAlign = ContentAlignment.MiddleRight
        ReplyBut.TextImageRelation = TextImageRelation.ImageBeforeText
        ReplyBut.UseVisualStyleBackColor = True
        ' 
        ' AttachBut
        ' 
        AttachBut.Image = CType(resources.GetObject("AttachBut.Image"), Image)
        AttachBut.Location = New Point(359, 425)
        AttachBut.Margin = New Padding(4, 3, 4, 3)
        AttachBut.Name = "AttachBut"
        AttachBut.Size = New Size(67, 56)
        AttachBut.TabIndex = 34
        AttachBut.Text = "Attach"
        AttachBut.TextAlign = ContentAlignment.MiddleRight
        AttachBut.TextImageRelation = TextImageRelation.ImageBeforeText
        AttachBut.UseVisualStyleBackColor = True
        ' 
        ' SentBox
        ' 
        SentBox.Controls.Add(Read)
        SentBox.Controls.Add(Notified)
        SentBox.Controls.Add(Received)
        SentBox.Controls.Add(Label7)
        SentBox.Controls.Add(Sent)
        SentBox.Controls.Add(Label6)
        SentBox.Location = New Point(10, 422)
        SentBox.Name = "SentBox"
        SentBox.Size = New Size(331, 67)
        SentBox.TabIndex = 35
        ' 
        ' MyACMessageForm
        ' 
        AutoScaleDimensions = New SizeF(7F, 14F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(439, 583)
        Controls.Add(SentBox)
        Controls.Add(AttachBut)
        Controls.Add(ReplyBut)
        Controls.Add(ClientBut)
        Controls.Add(OKBut)
        Controls.Add(CancelBut)
        Controls.Add(URLFrame)
        Controls.Add(Title)
        Controls.Add(TheCommType)
        Controls.Add(Client)
        Controls.Add(GroupBox1)
        Controls.Add(Label3)
        Controls.Add(Label2)
        Controls.Add(Label1)
        Font = New Font("Tahoma", 9F)
        FormBorderStyle = FormBorderStyle.FixedDialog
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        KeyPreview = True
        MaximizeBox = False
        MinimizeBox = False
        Name = "MyACMessageForm"
        StartPosition = FormStartPosition.CenterScreen
        Text = "MyAutoConnect message"
        GroupBox1.ResumeLayout(False)
        GroupBox1.PerformLayout()
        URLFrame.ResumeLayout(False)
        URLFrame.PerformLayout()
        SentBox.ResumeLayout(False)
        SentBox.PerformLayout()
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Body As TextBox
    Friend WithEvents Client As TextBox
    Friend WithEvents TheCommType As TextBox
    Friend WithEvents Title As TextBox
    Friend WithEvents URLFrame As GroupBox
    Friend WithEvents VVBut As Button
    Friend WithEvents URLTitle As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents URL As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Sent As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Received As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents Notified As CheckBox
    Friend WithEvents Read As CheckBox
    Friend WithEvents ClientBut As Button
    Friend WithEvents OKBut As Button
    Friend WithEvents CancelBut As Button
    Friend WithEvents ReplyBut As Button
    Friend WithEvents AttachBut As Button
    Friend WithEvents ReplyToID As TextBox
    Friend WithEvents FromID As TextBox
    Friend WithEvents ToID As TextBox
    Friend WithEvents CommType As TextBox
    Friend WithEvents CommID As TextBox
    Friend WithEvents VehicleID As TextBox
    Friend WithEvents JobID As TextBox
    Friend WithEvents GroupID As TextBox
    Friend WithEvents SentBox As Panel
End Class
