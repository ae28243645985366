<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class CentreDetailsForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CentreDetailsForm))
        CentreNo = New TextBox()
        Label4 = New Label()
        IsHidden = New CheckBox()
        CentreID = New TextBox()
        Centre = New TextBox()
        Label1 = New Label()
        OKBut = New Button()
        CancelBut = New Button()
        SuspendLayout()
        ' 
        ' CentreNo
        ' 
        CentreNo.Location = New Point(91, 45)
        CentreNo.Margin = New Padding(4, 3, 4, 3)
        CentreNo.MaxLength = 100
        CentreNo.Name = "CentreNo"
        CentreNo.Size = New Size(152, 22)
        CentreNo.TabIndex = 106
        CentreNo.Tag = "TextField"
        ' 
        ' Label4
        ' 
        Label4.AutoSize = True
        Label4.Location = New Point(15, 48)
        Label4.Margin = New Padding(4, 0, 4, 0)
        Label4.Name = "Label4"
        Label4.Size = New Size(67, 14)
        Label4.TabIndex = 105
        Label4.Text = "Centre No."
        ' 
        ' IsHidden
        ' 
        IsHidden.AutoSize = True
        IsHidden.Location = New Point(339, 47)
        IsHidden.Margin = New Padding(4, 3, 4, 3)
        IsHidden.Name = "IsHidden"
        IsHidden.Size = New Size(69, 18)
        IsHidden.TabIndex = 104
        IsHidden.Tag = "CheckField"
        IsHidden.Text = "Inactive"
        IsHidden.UseVisualStyleBackColor = True
        ' 
        ' CentreID
        ' 
        CentreID.Location = New Point(209, -9)
        CentreID.Margin = New Padding(4, 3, 4, 3)
        CentreID.MaxLength = 100
        CentreID.Name = "CentreID"
        CentreID.Size = New Size(62, 22)
        CentreID.TabIndex = 103
        CentreID.Tag = "AutoField"
        CentreID.Visible = False
        ' 
        ' Centre
        ' 
        Centre.Location = New Point(91, 12)
        Centre.Margin = New Padding(4, 3, 4, 3)
        Centre.MaxLength = 100
        Centre.Name = "Centre"
        Centre.Size = New Size(317, 22)
        Centre.TabIndex = 102
        Centre.Tag = "TextField"
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Location = New Point(15, 15)
        Label1.Margin = New Padding(4, 0, 4, 0)
        Label1.Name = "Label1"
        Label1.Size = New Size(71, 14)
        Label1.TabIndex = 101
        Label1.Text = "Cost centre"
        ' 
        ' OKBut
        ' 
        OKBut.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        OKBut.Image = CType(resources.GetObject("OKBut.Image"), Image)
        OKBut.Location = New Point(328, 85)
        OKBut.Margin = New Padding(4, 3, 4, 3)
        OKBut.Name = "OKBut"
        OKBut.Size = New Size(78, 63)
        OKBut.TabIndex = 100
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
        CancelBut.Location = New Point(13, 85)
        CancelBut.Margin = New Padding(4, 3, 4, 3)
        CancelBut.Name = "CancelBut"
        CancelBut.Size = New Size(78, 63)
        CancelBut.TabIndex = 99
        CancelBut.TabStop = False
        CancelBut.Text = "Cancel"
        CancelBut.TextAlign = ContentAlignment.BottomCenter
        CancelBut.TextImageRelation = TextImageRelation.ImageAboveText
        CancelBut.UseMnemonic = False
        CancelBut.UseVisualStyleBackColor = True
        ' 
        ' CentreDetailsForm
        ' 
        AutoScaleDimensions = New SizeF(7F, 14F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(419, 160)
        Controls.Add(CentreNo)
        Controls.Add(Label4)
        Controls.Add(IsHidden)
        Controls.Add(CentreID)
        Controls.Add(Centre)
        Controls.Add(Label1)
        Controls.Add(OKBut)
        Controls.Add(CancelBut)
        Font = New Font("Tahoma", 9F, FontStyle.Regular, GraphicsUnit.Point)
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        Name = "CentreDetailsForm"
        StartPosition = FormStartPosition.CenterScreen
        Text = "Centre details"
        ResumeLayout(False)
        PerformLayout()
    End Sub
    Friend WithEvents CentreNo As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents IsHidden As CheckBox
    Friend WithEvents CentreID As TextBox
    Friend WithEvents Centre As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents OKBut As Button
    Friend WithEvents CancelBut As Button
End Class
