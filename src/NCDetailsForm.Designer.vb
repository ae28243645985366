<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class NCDetailsForm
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
        IsHidden = New CheckBox()
        NCID = New TextBox()
        NC = New TextBox()
        Label1 = New Label()
        OKBut = New Button()
        CancelBut = New Button()
        SuspendLayout()
        ' 
        ' IsHidden
        ' 
        IsHidden.AutoSize = True
        IsHidden.Location = New Point(91, 45)
        IsHidden.Margin = New Padding(4, 3, 4, 3)
        IsHidden.Name = "IsHidden"
        IsHidden.Size = New Size(69, 18)
        IsHidden.TabIndex = 104
        IsHidden.Tag = "CheckField"
        IsHidden.Text = "Inactive"
        IsHidden.UseVisualStyleBackColor = True
        ' 
        ' NCID
        ' 
        NCID.Location = New Point(209, -9)
        NCID.Margin = New Padding(4, 3, 4, 3)
        NCID.MaxLength = 100
        NCID.Name = "NCID"
        NCID.Size = New Size(62, 22)
        NCID.TabIndex = 103
        NCID.Tag = "AutoField"
        NCID.Visible = False
        ' 
        ' NC
        ' 
        NC.Location = New Point(91, 12)
        NC.Margin = New Padding(4, 3, 4, 3)
        NC.MaxLength = 100
        NC.Name = "NC"
        NC.Size = New Size(317, 22)
        NC.TabIndex = 102
        NC.Tag = "TextField"
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Location = New Point(15, 15)
        Label1.Margin = New Padding(4, 0, 4, 0)
        Label1.Name = "Label1"
        Label1.Size = New Size(71, 14)
        Label1.TabIndex = 101
        Label1.Text = "Item"
        ' 
        ' OKBut
        ' 
        OKBut.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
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
        ' NCDetailsForm
        ' 
        AutoScaleDimensions = New SizeF(7F, 14F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(419, 160)
        Controls.Add(IsHidden)
        Controls.Add(NCID)
        Controls.Add(NC)
        Controls.Add(Label1)
        Controls.Add(OKBut)
        Controls.Add(CancelBut)
        Font = New Font("Tahoma", 9F, FontStyle.Regular, GraphicsUnit.Point)
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        Name = "NCDetailsForm"
        StartPosition = FormStartPosition.CenterScreen
        Text = "Non-chargeable item details"
        ResumeLayout(False)
        PerformLayout()
    End Sub
    Friend WithEvents IsHidden As CheckBox
    Friend WithEvents NCID As TextBox
    Friend WithEvents NC As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents OKBut As Button
    Friend WithEvents CancelBut As Button
End Class
