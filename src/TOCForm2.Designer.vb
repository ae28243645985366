<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TOCForm2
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TOCForm2))
        ConfirmCheck = New CheckBox()
        NoBut = New Button()
        MainBox = New TextBox()
        TitleLabel = New Label()
        YesBut = New Button()
        SuspendLayout()
        ' 
        ' ConfirmCheck
        ' 
        ConfirmCheck.Anchor = CType((AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right), AnchorStyles)
        ConfirmCheck.Location = New Point(13, 374)
        ConfirmCheck.Name = "ConfirmCheck"
        ConfirmCheck.Size = New Size(658, 39)
        ConfirmCheck.TabIndex = 23
        ConfirmCheck.Text = "I agree to the terms and conditions"
        ConfirmCheck.UseVisualStyleBackColor = True
        ' 
        ' NoBut
        ' 
        NoBut.Anchor = CType((AnchorStyles.Bottom Or AnchorStyles.Left), AnchorStyles)
        NoBut.DialogResult = DialogResult.No
        NoBut.Image = CType(resources.GetObject("NoBut.Image"), Image)
        NoBut.Location = New Point(13, 419)
        NoBut.Margin = New Padding(4, 3, 4, 3)
        NoBut.Name = "NoBut"
        NoBut.Size = New Size(78, 67)
        NoBut.TabIndex = 22
        NoBut.Text = "No"
        NoBut.TextAlign = ContentAlignment.BottomCenter
        NoBut.TextImageRelation = TextImageRelation.ImageAboveText
        NoBut.UseVisualStyleBackColor = True
        ' 
        ' MainBox
        ' 
        MainBox.Anchor = CType(((AnchorStyles.Top Or AnchorStyles.Bottom) Or AnchorStyles.Left Or AnchorStyles.Right), AnchorStyles)
        MainBox.Location = New Point(13, 33)
        MainBox.Margin = New Padding(4, 3, 4, 3)
        MainBox.Multiline = True
        MainBox.Name = "MainBox"
        MainBox.ReadOnly = True
        MainBox.Size = New Size(658, 336)
        MainBox.TabIndex = 21
        MainBox.Text = resources.GetString("MainBox.Text")
        ' 
        ' TitleLabel
        ' 
        TitleLabel.Anchor = CType((AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right), AnchorStyles)
        TitleLabel.Font = New Font("Tahoma", 9.75F, FontStyle.Bold)
        TitleLabel.ForeColor = Color.Red
        TitleLabel.Location = New Point(13, 10)
        TitleLabel.Margin = New Padding(4, 0, 4, 0)
        TitleLabel.Name = "TitleLabel"
        TitleLabel.Size = New Size(658, 20)
        TitleLabel.TabIndex = 20
        TitleLabel.Text = "Online functionality is a chargeable service"
        TitleLabel.TextAlign = ContentAlignment.TopCenter
        ' 
        ' YesBut
        ' 
        YesBut.Anchor = CType((AnchorStyles.Bottom Or AnchorStyles.Right), AnchorStyles)
        YesBut.Image = CType(resources.GetObject("YesBut.Image"), Image)
        YesBut.Location = New Point(593, 419)
        YesBut.Margin = New Padding(4, 3, 4, 3)
        YesBut.Name = "YesBut"
        YesBut.Size = New Size(78, 67)
        YesBut.TabIndex = 19
        YesBut.Text = "Yes"
        YesBut.TextAlign = ContentAlignment.BottomCenter
        YesBut.TextImageRelation = TextImageRelation.ImageAboveText
        YesBut.UseVisualStyleBackColor = True
        ' 
        ' TOCForm2
        ' 
        AutoScaleDimensions = New SizeF(7F, 14F)
        AutoScaleMode = AutoScaleMode.Font
        CancelButton = NoBut
        ClientSize = New Size(684, 498)
        ControlBox = False
        Controls.Add(ConfirmCheck)
        Controls.Add(NoBut)
        Controls.Add(MainBox)
        Controls.Add(TitleLabel)
        Controls.Add(YesBut)
        Font = New Font("Tahoma", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        Name = "TOCForm2"
        StartPosition = FormStartPosition.CenterScreen
        Text = "Terms and conditions"
        ResumeLayout(False)
        PerformLayout()
    End Sub
    Friend WithEvents ConfirmCheck As CheckBox
    Friend WithEvents NoBut As Button
    Friend WithEvents MainBox As TextBox
    Friend WithEvents TitleLabel As Label
    Friend WithEvents YesBut As Button
End Class
