<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ImportSettingsForm
    Inherits MyBaseFormClass

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(disposing As Boolean)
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ImportSettingsForm))
        OKBut = New Button()
        CancelBut = New Button()
        ClientLocation = New TextBox()
        ImportLocal = New CheckBox()
        SettingsBox = New GroupBox()
        ImportPDFs = New CheckBox()
        ImportLetters = New CheckBox()
        ImportLogos = New CheckBox()
        Label1 = New Label()
        SettingsBox.SuspendLayout()
        SuspendLayout()
        ' 
        ' OKBut
        ' 
        OKBut.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        OKBut.Image = CType(resources.GetObject("OKBut.Image"), Image)
        OKBut.Location = New Point(599, 282)
        OKBut.Margin = New Padding(4, 3, 4, 3)
        OKBut.Name = "OKBut"
        OKBut.Size = New Size(78, 67)
        OKBut.TabIndex = 51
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
        CancelBut.Location = New Point(13, 282)
        CancelBut.Margin = New Padding(4, 3, 4, 3)
        CancelBut.Name = "CancelBut"
        CancelBut.Size = New Size(78, 67)
        CancelBut.TabIndex = 50
        CancelBut.TabStop = False
        CancelBut.Text = "Cancel"
        CancelBut.TextAlign = ContentAlignment.BottomCenter
        CancelBut.TextImageRelation = TextImageRelation.ImageAboveText
        CancelBut.UseMnemonic = False
        CancelBut.UseVisualStyleBackColor = True
        ' 
        ' ClientLocation
        ' 
        ClientLocation.Location = New Point(217, 36)
        ClientLocation.Name = "ClientLocation"
        ClientLocation.ReadOnly = True
        ClientLocation.Size = New Size(409, 22)
        ClientLocation.TabIndex = 52
        ' 
        ' ImportLocal
        ' 
        ImportLocal.AutoSize = True
        ImportLocal.Checked = True
        ImportLocal.CheckState = CheckState.Checked
        ImportLocal.Location = New Point(31, 33)
        ImportLocal.Name = "ImportLocal"
        ImportLocal.Size = New Size(100, 18)
        ImportLocal.TabIndex = 53
        ImportLocal.Text = "Local settings"
        ImportLocal.UseVisualStyleBackColor = True
        ' 
        ' SettingsBox
        ' 
        SettingsBox.Controls.Add(ImportPDFs)
        SettingsBox.Controls.Add(ImportLetters)
        SettingsBox.Controls.Add(ImportLogos)
        SettingsBox.Controls.Add(ImportLocal)
        SettingsBox.Location = New Point(268, 81)
        SettingsBox.Name = "SettingsBox"
        SettingsBox.Size = New Size(172, 178)
        SettingsBox.TabIndex = 54
        SettingsBox.TabStop = False
        SettingsBox.Text = "Settings to import"
        ' 
        ' ImportPDFs
        ' 
        ImportPDFs.AutoSize = True
        ImportPDFs.Checked = True
        ImportPDFs.CheckState = CheckState.Checked
        ImportPDFs.Location = New Point(31, 138)
        ImportPDFs.Name = "ImportPDFs"
        ImportPDFs.Size = New Size(52, 18)
        ImportPDFs.TabIndex = 56
        ImportPDFs.Text = "PDFs"
        ImportPDFs.UseVisualStyleBackColor = True
        ' 
        ' ImportLetters
        ' 
        ImportLetters.AutoSize = True
        ImportLetters.Checked = True
        ImportLetters.CheckState = CheckState.Checked
        ImportLetters.Location = New Point(31, 68)
        ImportLetters.Name = "ImportLetters"
        ImportLetters.Size = New Size(65, 18)
        ImportLetters.TabIndex = 55
        ImportLetters.Text = "Letters"
        ImportLetters.UseVisualStyleBackColor = True
        ' 
        ' ImportLogos
        ' 
        ImportLogos.AutoSize = True
        ImportLogos.Checked = True
        ImportLogos.CheckState = CheckState.Checked
        ImportLogos.Location = New Point(31, 103)
        ImportLogos.Name = "ImportLogos"
        ImportLogos.Size = New Size(58, 18)
        ImportLogos.TabIndex = 54
        ImportLogos.Text = "Logos"
        ImportLogos.UseVisualStyleBackColor = True
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Location = New Point(37, 39)
        Label1.Name = "Label1"
        Label1.Size = New Size(174, 14)
        Label1.TabIndex = 55
        Label1.Text = "Location of Automation Client:"
        ' 
        ' ImportSettingsForm
        ' 
        AutoScaleDimensions = New SizeF(7F, 14F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(690, 361)
        Controls.Add(Label1)
        Controls.Add(SettingsBox)
        Controls.Add(ClientLocation)
        Controls.Add(OKBut)
        Controls.Add(CancelBut)
        Font = New Font("Tahoma", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        FormBorderStyle = FormBorderStyle.FixedDialog
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        KeyPreview = True
        MaximizeBox = False
        MinimizeBox = False
        Name = "ImportSettingsForm"
        StartPosition = FormStartPosition.CenterScreen
        Text = "Import settings"
        SettingsBox.ResumeLayout(False)
        SettingsBox.PerformLayout()
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents OKBut As Button
    Friend WithEvents CancelBut As Button
    Friend WithEvents ClientLocation As TextBox
    Friend WithEvents ImportLocal As CheckBox
    Friend WithEvents SettingsBox As GroupBox
    Friend WithEvents ImportPDFs As CheckBox
    Friend WithEvents ImportLetters As CheckBox
    Friend WithEvents ImportLogos As CheckBox
    Friend WithEvents Label1 As Label
End Class
