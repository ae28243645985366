<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class STPDecForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(STPDecForm))
        MainBox = New TextBox()
        TitleLabel = New Label()
        YesBut = New Button()
        NoBut = New Button()
        ConfirmCheck = New CheckBox()
        SuspendLayout()
        ' 
        ' MainBox
        ' 
        MainBox.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        MainBox.Location = New Point(14, 40)
        MainBox.Margin = New Padding(4, 3, 4, 3)
        MainBox.Multiline = True
        MainBox.Name = "MainBox"
        MainBox.ReadOnly = True
        MainBox.Size = New Size(536, 165)
        MainBox.TabIndex = 6
        MainBox.Text = resources.GetString("MainBox.Text")
        ' 
        ' TitleLabel
        ' 
        TitleLabel.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        TitleLabel.Font = New Font("Tahoma", 9F, FontStyle.Bold, GraphicsUnit.Point)
        TitleLabel.Location = New Point(14, 12)
        TitleLabel.Margin = New Padding(4, 0, 4, 0)
        TitleLabel.Name = "TitleLabel"
        TitleLabel.Size = New Size(536, 14)
        TitleLabel.TabIndex = 5
        TitleLabel.Text = "STP declaration"
        TitleLabel.TextAlign = ContentAlignment.TopCenter
        ' 
        ' YesBut
        ' 
        YesBut.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        YesBut.Image = CType(resources.GetObject("YesBut.Image"), Image)
        YesBut.Location = New Point(472, 269)
        YesBut.Margin = New Padding(4, 3, 4, 3)
        YesBut.Name = "YesBut"
        YesBut.Size = New Size(78, 67)
        YesBut.TabIndex = 4
        YesBut.Text = "Yes"
        YesBut.TextAlign = ContentAlignment.BottomCenter
        YesBut.TextImageRelation = TextImageRelation.ImageAboveText
        YesBut.UseVisualStyleBackColor = True
        ' 
        ' NoBut
        ' 
        NoBut.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        NoBut.DialogResult = DialogResult.No
        NoBut.Image = CType(resources.GetObject("NoBut.Image"), Image)
        NoBut.Location = New Point(14, 269)
        NoBut.Margin = New Padding(4, 3, 4, 3)
        NoBut.Name = "NoBut"
        NoBut.Size = New Size(78, 67)
        NoBut.TabIndex = 7
        NoBut.Text = "No"
        NoBut.TextAlign = ContentAlignment.BottomCenter
        NoBut.TextImageRelation = TextImageRelation.ImageAboveText
        NoBut.UseVisualStyleBackColor = True
        ' 
        ' ConfirmCheck
        ' 
        ConfirmCheck.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        ConfirmCheck.Location = New Point(14, 217)
        ConfirmCheck.Name = "ConfirmCheck"
        ConfirmCheck.Size = New Size(536, 39)
        ConfirmCheck.TabIndex = 8
        ConfirmCheck.Text = "Tick this box to sign the declaration with the following credentials [site contact] (site contact) and to authorise lodgement with MessageXchange with their AUSkey."
        ConfirmCheck.UseVisualStyleBackColor = True
        ' 
        ' STPDecForm
        ' 
        AutoScaleDimensions = New SizeF(7F, 14F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(564, 347)
        ControlBox = False
        Controls.Add(ConfirmCheck)
        Controls.Add(NoBut)
        Controls.Add(MainBox)
        Controls.Add(TitleLabel)
        Controls.Add(YesBut)
        Font = New Font("Tahoma", 9F, FontStyle.Regular, GraphicsUnit.Point)
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        Name = "STPDecForm"
        StartPosition = FormStartPosition.CenterScreen
        Text = "STP declaration"
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents MainBox As TextBox
    Friend WithEvents TitleLabel As Label
    Friend WithEvents YesBut As Button
    Friend WithEvents NoBut As Button
    Friend WithEvents ConfirmCheck As CheckBox
End Class
