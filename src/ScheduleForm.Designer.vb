<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ScheduleForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ScheduleForm))
        First = New CheckBox()
        Label5 = New Label()
        Odo = New TextBox()
        ServiceID = New TextBox()
        Service = New TextBox()
        Label1 = New Label()
        OKBut = New Button()
        CancelBut = New Button()
        SelectServiceBut = New Button()
        SuspendLayout()
        ' 
        ' First
        ' 
        First.AutoSize = True
        First.Location = New Point(201, 49)
        First.Margin = New Padding(4, 3, 4, 3)
        First.Name = "First"
        First.Size = New Size(48, 18)
        First.TabIndex = 43
        First.Tag = ""
        First.Text = "First"
        First.UseVisualStyleBackColor = True
        First.Visible = False
        ' 
        ' Label5
        ' 
        Label5.AutoSize = True
        Label5.Location = New Point(17, 50)
        Label5.Margin = New Padding(4, 0, 4, 0)
        Label5.Name = "Label5"
        Label5.Size = New Size(63, 14)
        Label5.TabIndex = 42
        Label5.Text = "Odometer"
        ' 
        ' Odo
        ' 
        Odo.Location = New Point(96, 47)
        Odo.Margin = New Padding(4, 3, 4, 3)
        Odo.MaxLength = 50
        Odo.Name = "Odo"
        Odo.Size = New Size(78, 22)
        Odo.TabIndex = 0
        Odo.Tag = ""
        ' 
        ' ServiceID
        ' 
        ServiceID.Location = New Point(286, 47)
        ServiceID.Margin = New Padding(4, 3, 4, 3)
        ServiceID.MaxLength = 100
        ServiceID.Name = "ServiceID"
        ServiceID.Size = New Size(62, 22)
        ServiceID.TabIndex = 40
        ServiceID.Tag = ""
        ServiceID.Visible = False
        ' 
        ' Service
        ' 
        Service.Location = New Point(96, 18)
        Service.Margin = New Padding(4, 3, 4, 3)
        Service.MaxLength = 100
        Service.Name = "Service"
        Service.ReadOnly = True
        Service.Size = New Size(252, 22)
        Service.TabIndex = 39
        Service.Tag = ""
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Location = New Point(17, 21)
        Label1.Margin = New Padding(4, 0, 4, 0)
        Label1.Name = "Label1"
        Label1.Size = New Size(71, 14)
        Label1.TabIndex = 38
        Label1.Text = "Service due"
        ' 
        ' OKBut
        ' 
        OKBut.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        OKBut.Image = CType(resources.GetObject("OKBut.Image"), Image)
        OKBut.Location = New Point(311, 94)
        OKBut.Margin = New Padding(4, 3, 4, 3)
        OKBut.Name = "OKBut"
        OKBut.Size = New Size(78, 67)
        OKBut.TabIndex = 37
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
        CancelBut.Location = New Point(13, 94)
        CancelBut.Margin = New Padding(4, 3, 4, 3)
        CancelBut.Name = "CancelBut"
        CancelBut.Size = New Size(78, 67)
        CancelBut.TabIndex = 36
        CancelBut.TabStop = False
        CancelBut.Text = "Cancel"
        CancelBut.TextAlign = ContentAlignment.BottomCenter
        CancelBut.TextImageRelation = TextImageRelation.ImageAboveText
        CancelBut.UseMnemonic = False
        CancelBut.UseVisualStyleBackColor = True
        ' 
        ' SelectServiceBut
        ' 
        SelectServiceBut.Location = New Point(348, 17)
        SelectServiceBut.Margin = New Padding(4, 3, 4, 3)
        SelectServiceBut.Name = "SelectServiceBut"
        SelectServiceBut.Size = New Size(34, 24)
        SelectServiceBut.TabIndex = 111
        SelectServiceBut.Text = "..."
        SelectServiceBut.UseVisualStyleBackColor = True
        ' 
        ' ScheduleForm
        ' 
        AutoScaleDimensions = New SizeF(7F, 14F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(402, 173)
        Controls.Add(SelectServiceBut)
        Controls.Add(First)
        Controls.Add(Label5)
        Controls.Add(Odo)
        Controls.Add(ServiceID)
        Controls.Add(Service)
        Controls.Add(Label1)
        Controls.Add(OKBut)
        Controls.Add(CancelBut)
        Font = New Font("Tahoma", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        FormBorderStyle = FormBorderStyle.FixedDialog
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        KeyPreview = True
        MaximizeBox = False
        MinimizeBox = False
        Name = "ScheduleForm"
        StartPosition = FormStartPosition.CenterScreen
        Text = "Service schedule"
        ResumeLayout(False)
        PerformLayout()
    End Sub
    Friend WithEvents First As CheckBox
    Friend WithEvents Label5 As Label
    Friend WithEvents Odo As TextBox
    Friend WithEvents ServiceID As TextBox
    Friend WithEvents Service As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents OKBut As Button
    Friend WithEvents CancelBut As Button
    Friend WithEvents SelectServiceBut As Button
End Class
