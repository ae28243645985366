<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class TTCForm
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

    Friend WithEvents Combo1 As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents OKBut As Button
    Friend WithEvents CancelBut As Button
    Friend WithEvents Combo2 As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Combo3 As ComboBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Combo4 As ComboBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Combo5 As ComboBox
    Friend WithEvents Label5 As Label
    Friend WithEvents Combo6 As ComboBox
    Friend WithEvents Label6 As Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TTCForm))
        Combo1 = New ComboBox()
        Label1 = New Label()
        OKBut = New Button()
        CancelBut = New Button()
        Combo2 = New ComboBox()
        Label2 = New Label()
        Combo3 = New ComboBox()
        Label3 = New Label()
        Combo4 = New ComboBox()
        Label4 = New Label()
        Combo5 = New ComboBox()
        Label5 = New Label()
        Combo6 = New ComboBox()
        Label6 = New Label()
        SuspendLayout()
        ' 
        ' Combo1
        ' 
        Combo1.DropDownStyle = ComboBoxStyle.DropDownList
        Combo1.FormattingEnabled = True
        Combo1.Items.AddRange(New Object() {"Regular", "Actors", "Horticulturalists and shearers", "Seniors and pensioners", "Working holiday makers", "Seasonal worker programme", "Foreign resident", "No TFN", "ATO defined", "Voluntary agreement"})
        Combo1.Location = New Point(174, 20)
        Combo1.Name = "Combo1"
        Combo1.Size = New Size(335, 22)
        Combo1.TabIndex = 40
        Combo1.Tag = ""
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Location = New Point(24, 23)
        Label1.Margin = New Padding(5)
        Label1.Name = "Label1"
        Label1.Size = New Size(122, 14)
        Label1.TabIndex = 39
        Label1.Text = "Category of tax scale"
        Label1.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' OKBut
        ' 
        OKBut.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        OKBut.Image = CType(resources.GetObject("OKBut.Image"), Image)
        OKBut.Location = New Point(440, 267)
        OKBut.Margin = New Padding(4, 3, 4, 3)
        OKBut.Name = "OKBut"
        OKBut.Size = New Size(78, 67)
        OKBut.TabIndex = 38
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
        CancelBut.Location = New Point(13, 267)
        CancelBut.Margin = New Padding(4, 3, 4, 3)
        CancelBut.Name = "CancelBut"
        CancelBut.Size = New Size(78, 67)
        CancelBut.TabIndex = 37
        CancelBut.TabStop = False
        CancelBut.Text = "Cancel"
        CancelBut.TextAlign = ContentAlignment.BottomCenter
        CancelBut.TextImageRelation = TextImageRelation.ImageAboveText
        CancelBut.UseMnemonic = False
        CancelBut.UseVisualStyleBackColor = True
        ' 
        ' Combo2
        ' 
        Combo2.DropDownStyle = ComboBoxStyle.DropDownList
        Combo2.FormattingEnabled = True
        Combo2.Location = New Point(174, 58)
        Combo2.Name = "Combo2"
        Combo2.Size = New Size(335, 22)
        Combo2.TabIndex = 42
        Combo2.Tag = ""
        ' 
        ' Label2
        ' 
        Label2.AutoSize = True
        Label2.Location = New Point(24, 61)
        Label2.Margin = New Padding(5)
        Label2.Name = "Label2"
        Label2.Size = New Size(49, 14)
        Label2.TabIndex = 41
        Label2.Text = "Options"
        Label2.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' Combo3
        ' 
        Combo3.DropDownStyle = ComboBoxStyle.DropDownList
        Combo3.FormattingEnabled = True
        Combo3.Location = New Point(174, 95)
        Combo3.Name = "Combo3"
        Combo3.Size = New Size(335, 22)
        Combo3.TabIndex = 44
        Combo3.Tag = ""
        ' 
        ' Label3
        ' 
        Label3.AutoSize = True
        Label3.Location = New Point(24, 98)
        Label3.Margin = New Padding(5)
        Label3.Name = "Label3"
        Label3.Size = New Size(129, 14)
        Label3.TabIndex = 43
        Label3.Text = "Study training support"
        Label3.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' Combo4
        ' 
        Combo4.DropDownStyle = ComboBoxStyle.DropDownList
        Combo4.FormattingEnabled = True
        Combo4.Location = New Point(174, 134)
        Combo4.Name = "Combo4"
        Combo4.Size = New Size(335, 22)
        Combo4.TabIndex = 46
        Combo4.Tag = ""
        ' 
        ' Label4
        ' 
        Label4.AutoSize = True
        Label4.Location = New Point(24, 137)
        Label4.Margin = New Padding(5)
        Label4.Name = "Label4"
        Label4.Size = New Size(137, 14)
        Label4.TabIndex = 45
        Label4.Text = "Medicare levy surcharge"
        Label4.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' Combo5
        ' 
        Combo5.DropDownStyle = ComboBoxStyle.DropDownList
        Combo5.FormattingEnabled = True
        Combo5.Location = New Point(174, 174)
        Combo5.Name = "Combo5"
        Combo5.Size = New Size(335, 22)
        Combo5.TabIndex = 48
        Combo5.Tag = ""
        ' 
        ' Label5
        ' 
        Label5.AutoSize = True
        Label5.Location = New Point(24, 177)
        Label5.Margin = New Padding(5)
        Label5.Name = "Label5"
        Label5.Size = New Size(142, 14)
        Label5.TabIndex = 47
        Label5.Text = "Medicare levy exemption"
        Label5.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' Combo6
        ' 
        Combo6.DropDownStyle = ComboBoxStyle.DropDownList
        Combo6.FormattingEnabled = True
        Combo6.Location = New Point(174, 212)
        Combo6.Name = "Combo6"
        Combo6.Size = New Size(335, 22)
        Combo6.TabIndex = 50
        Combo6.Tag = ""
        ' 
        ' Label6
        ' 
        Label6.AutoSize = True
        Label6.Location = New Point(24, 215)
        Label6.Margin = New Padding(5)
        Label6.Name = "Label6"
        Label6.Size = New Size(136, 14)
        Label6.TabIndex = 49
        Label6.Text = "Medicare levy reduction"
        Label6.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' TTCForm
        ' 
        AutoScaleDimensions = New SizeF(7F, 14F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(531, 346)
        Controls.Add(Combo6)
        Controls.Add(Label6)
        Controls.Add(Combo5)
        Controls.Add(Label5)
        Controls.Add(Combo4)
        Controls.Add(Label4)
        Controls.Add(Combo3)
        Controls.Add(Label3)
        Controls.Add(Combo2)
        Controls.Add(Label2)
        Controls.Add(Combo1)
        Controls.Add(Label1)
        Controls.Add(OKBut)
        Controls.Add(CancelBut)
        Font = New Font("Tahoma", 9F, FontStyle.Regular, GraphicsUnit.Point)
        FormBorderStyle = FormBorderStyle.FixedDialog
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        MaximizeBox = False
        MinimizeBox = False
        Name = "TTCForm"
        StartPosition = FormStartPosition.CenterScreen
        Text = "Tax treatment code"
        ResumeLayout(False)
        PerformLayout()
    End Sub
End Class
