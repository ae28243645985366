<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PriceCalcForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PriceCalcForm))
        OKBut = New Button()
        CancelBut = New Button()
        RRRPLabel = New Label()
        Price4 = New TextBox()
        Label6 = New Label()
        Price3 = New TextBox()
        Label5 = New Label()
        Price1 = New TextBox()
        Label43 = New Label()
        Price2 = New TextBox()
        Part = New TextBox()
        PartLabel = New Label()
        CostLabel = New Label()
        Cost = New TextBox()
        TaxIncluded = New CheckBox()
        Label1 = New Label()
        Label2 = New Label()
        GP4 = New TextBox()
        GP3 = New TextBox()
        GP1 = New TextBox()
        GP2 = New TextBox()
        Label3 = New Label()
        GPPer4 = New TextBox()
        GPPer3 = New TextBox()
        GPPer1 = New TextBox()
        GPPer2 = New TextBox()
        Label4 = New Label()
        Markup4 = New TextBox()
        Markup3 = New TextBox()
        Markup1 = New TextBox()
        Markup2 = New TextBox()
        SuspendLayout()
        ' 
        ' OKBut
        ' 
        OKBut.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        OKBut.Image = CType(resources.GetObject("OKBut.Image"), Image)
        OKBut.Location = New Point(368, 242)
        OKBut.Margin = New Padding(4, 3, 4, 3)
        OKBut.Name = "OKBut"
        OKBut.Size = New Size(78, 67)
        OKBut.TabIndex = 17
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
        CancelBut.Location = New Point(13, 242)
        CancelBut.Margin = New Padding(4, 3, 4, 3)
        CancelBut.Name = "CancelBut"
        CancelBut.Size = New Size(78, 67)
        CancelBut.TabIndex = 116
        CancelBut.TabStop = False
        CancelBut.Text = "Cancel"
        CancelBut.TextAlign = ContentAlignment.BottomCenter
        CancelBut.TextImageRelation = TextImageRelation.ImageAboveText
        CancelBut.UseMnemonic = False
        CancelBut.UseVisualStyleBackColor = True
        ' 
        ' RRRPLabel
        ' 
        RRRPLabel.AutoSize = True
        RRRPLabel.Font = New Font("Tahoma", 8.25F)
        RRRPLabel.Location = New Point(17, 199)
        RRRPLabel.Margin = New Padding(5)
        RRRPLabel.Name = "RRRPLabel"
        RRRPLabel.Size = New Size(60, 13)
        RRRPLabel.TabIndex = 78
        RRRPLabel.Text = "Repco RRP"
        RRRPLabel.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' Price4
        ' 
        Price4.Location = New Point(84, 195)
        Price4.Margin = New Padding(5)
        Price4.MaxLength = 100
        Price4.Name = "Price4"
        Price4.Size = New Size(82, 22)
        Price4.TabIndex = 4
        Price4.Tag = ""
        Price4.TextAlign = HorizontalAlignment.Right
        ' 
        ' Label6
        ' 
        Label6.AutoSize = True
        Label6.Location = New Point(15, 170)
        Label6.Margin = New Padding(5)
        Label6.Name = "Label6"
        Label6.Size = New Size(39, 14)
        Label6.TabIndex = 76
        Label6.Text = "Trade"
        Label6.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' Price3
        ' 
        Price3.Location = New Point(84, 167)
        Price3.Margin = New Padding(5)
        Price3.MaxLength = 100
        Price3.Name = "Price3"
        Price3.Size = New Size(82, 22)
        Price3.TabIndex = 3
        Price3.Tag = ""
        Price3.TextAlign = HorizontalAlignment.Right
        ' 
        ' Label5
        ' 
        Label5.AutoSize = True
        Label5.Location = New Point(15, 116)
        Label5.Margin = New Padding(5)
        Label5.Name = "Label5"
        Label5.Size = New Size(56, 14)
        Label5.TabIndex = 74
        Label5.Text = "Standard"
        Label5.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' Price1
        ' 
        Price1.Location = New Point(84, 113)
        Price1.Margin = New Padding(5)
        Price1.MaxLength = 100
        Price1.Name = "Price1"
        Price1.Size = New Size(82, 22)
        Price1.TabIndex = 1
        Price1.Tag = ""
        Price1.TextAlign = HorizontalAlignment.Right
        ' 
        ' Label43
        ' 
        Label43.AutoSize = True
        Label43.Location = New Point(15, 143)
        Label43.Margin = New Padding(5)
        Label43.Name = "Label43"
        Label43.Size = New Size(62, 14)
        Label43.TabIndex = 72
        Label43.Text = "Wholesale"
        Label43.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' Price2
        ' 
        Price2.Location = New Point(84, 140)
        Price2.Margin = New Padding(5)
        Price2.MaxLength = 100
        Price2.Name = "Price2"
        Price2.Size = New Size(82, 22)
        Price2.TabIndex = 2
        Price2.Tag = ""
        Price2.TextAlign = HorizontalAlignment.Right
        ' 
        ' Part
        ' 
        Part.Location = New Point(84, 15)
        Part.Margin = New Padding(5)
        Part.MaxLength = 100
        Part.Name = "Part"
        Part.ReadOnly = True
        Part.Size = New Size(331, 22)
        Part.TabIndex = 120
        Part.TabStop = False
        Part.Tag = ""
        ' 
        ' PartLabel
        ' 
        PartLabel.AutoSize = True
        PartLabel.Location = New Point(15, 18)
        PartLabel.Margin = New Padding(5)
        PartLabel.Name = "PartLabel"
        PartLabel.Size = New Size(29, 14)
        PartLabel.TabIndex = 119
        PartLabel.Text = "Part"
        ' 
        ' CostLabel
        ' 
        CostLabel.AutoSize = True
        CostLabel.Location = New Point(15, 50)
        CostLabel.Margin = New Padding(5)
        CostLabel.Name = "CostLabel"
        CostLabel.Size = New Size(31, 14)
        CostLabel.TabIndex = 132
        CostLabel.Text = "Cost"
        CostLabel.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' Cost
        ' 
        Cost.Location = New Point(84, 47)
        Cost.Margin = New Padding(5)
        Cost.MaxLength = 100
        Cost.Name = "Cost"
        Cost.Size = New Size(82, 22)
        Cost.TabIndex = 0
        Cost.Tag = ""
        Cost.TextAlign = HorizontalAlignment.Right
        ' 
        ' TaxIncluded
        ' 
        TaxIncluded.AutoSize = True
        TaxIncluded.Location = New Point(277, 49)
        TaxIncluded.Margin = New Padding(4, 3, 4, 3)
        TaxIncluded.Name = "TaxIncluded"
        TaxIncluded.Size = New Size(138, 18)
        TaxIncluded.TabIndex = 133
        TaxIncluded.TabStop = False
        TaxIncluded.Tag = ""
        TaxIncluded.Text = "Amounts include tax"
        TaxIncluded.TextAlign = ContentAlignment.MiddleRight
        TaxIncluded.UseVisualStyleBackColor = True
        ' 
        ' Label1
        ' 
        Label1.Location = New Point(84, 89)
        Label1.Margin = New Padding(5)
        Label1.Name = "Label1"
        Label1.Size = New Size(82, 14)
        Label1.TabIndex = 134
        Label1.Text = "Price"
        Label1.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' Label2
        ' 
        Label2.Location = New Point(176, 89)
        Label2.Margin = New Padding(5)
        Label2.Name = "Label2"
        Label2.Size = New Size(82, 14)
        Label2.TabIndex = 139
        Label2.Text = "Gross profit"
        Label2.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' GP4
        ' 
        GP4.Location = New Point(176, 195)
        GP4.Margin = New Padding(5)
        GP4.MaxLength = 100
        GP4.Name = "GP4"
        GP4.Size = New Size(82, 22)
        GP4.TabIndex = 8
        GP4.Tag = ""
        GP4.TextAlign = HorizontalAlignment.Right
        ' 
        ' GP3
        ' 
        GP3.Location = New Point(176, 167)
        GP3.Margin = New Padding(5)
        GP3.MaxLength = 100
        GP3.Name = "GP3"
        GP3.Size = New Size(82, 22)
        GP3.TabIndex = 7
        GP3.Tag = ""
        GP3.TextAlign = HorizontalAlignment.Right
        ' 
        ' GP1
        ' 
        GP1.Location = New Point(176, 113)
        GP1.Margin = New Padding(5)
        GP1.MaxLength = 100
        GP1.Name = "GP1"
        GP1.Size = New Size(82, 22)
        GP1.TabIndex = 5
        GP1.Tag = ""
        GP1.TextAlign = HorizontalAlignment.Right
        ' 
        ' GP2
        ' 
        GP2.Location = New Point(176, 140)
        GP2.Margin = New Padding(5)
        GP2.MaxLength = 100
        GP2.Name = "GP2"
        GP2.Size = New Size(82, 22)
        GP2.TabIndex = 6
        GP2.Tag = ""
        GP2.TextAlign = HorizontalAlignment.Right
        ' 
        ' Label3
        ' 
        Label3.Location = New Point(268, 89)
        Label3.Margin = New Padding(5)
        Label3.Name = "Label3"
        Label3.Size = New Size(82, 14)
        Label3.TabIndex = 144
        Label3.Text = "Gross profit%"
        Label3.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' GPPer4
        ' 
        GPPer4.Location = New Point(268, 195)
        GPPer4.Margin = New Padding(5)
        GPPer4.MaxLength = 100
        GPPer4.Name = "GPPer4"
        GPPer4.Size = New Size(82, 22)
        GPPer4.TabIndex = 12
        GPPer4.Tag = ""
        GPPer4.TextAlign = HorizontalAlignment.Right
        ' 
        ' GPPer3
        ' 
        GPPer3.Location = New Point(268, 167)
        GPPer3.Margin = New Padding(5)
        GPPer3.MaxLength = 100
        GPPer3.Name = "GPPer3"
        GPPer3.Size = New Size(82, 22)
        GPPer3.TabIndex = 11
        GPPer3.Tag = ""
        GPPer3.TextAlign = HorizontalAlignment.Right
        ' 
        ' GPPer1
        ' 
        GPPer1.Location = New Point(268, 113)
        GPPer1.Margin = New Padding(5)
        GPPer1.MaxLength = 100
        GPPer1.Name = "GPPer1"
        GPPer1.Size = New Size(82, 22)
        GPPer1.TabIndex = 9
        GPPer1.Tag = ""
        GPPer1.TextAlign = HorizontalAlignment.Right
        ' 
        ' GPPer2
        ' 
        GPPer2.Location = New Point(268, 140)
        GPPer2.Margin = New Padding(5)
        GPPer2.MaxLength = 100
        GPPer2.Name = "GPPer2"
        GPPer2.Size = New Size(82, 22)
        GPPer2.TabIndex = 10
        GPPer2.Tag = ""
        GPPer2.TextAlign = HorizontalAlignment.Right
        ' 
        ' Label4
        ' 
        Label4.Location = New Point(360, 89)
        Label4.Margin = New Padding(5)
        Label4.Name = "Label4"
        Label4.Size = New Size(82, 14)
        Label4.TabIndex = 149
        Label4.Text = "Markup%"
        Label4.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' Markup4
        ' 
        Markup4.Location = New Point(360, 195)
        Markup4.Margin = New Padding(5)
        Markup4.MaxLength = 100
        Markup4.Name = "Markup4"
        Markup4.Size = New Size(82, 22)
        Markup4.TabIndex = 16
        Markup4.Tag = ""
        Markup4.TextAlign = HorizontalAlignment.Right
        ' 
        ' Markup3
        ' 
        Markup3.Location = New Point(360, 167)
        Markup3.Margin = New Padding(5)
        Markup3.MaxLength = 100
        Markup3.Name = "Markup3"
        Markup3.Size = New Size(82, 22)
        Markup3.TabIndex = 15
        Markup3.Tag = ""
        Markup3.TextAlign = HorizontalAlignment.Right
        ' 
        ' Markup1
        ' 
        Markup1.Location = New Point(360, 113)
        Markup1.Margin = New Padding(5)
        Markup1.MaxLength = 100
        Markup1.Name = "Markup1"
        Markup1.Size = New Size(82, 22)
        Markup1.TabIndex = 13
        Markup1.Tag = ""
        Markup1.TextAlign = HorizontalAlignment.Right
        ' 
        ' Markup2
        ' 
        Markup2.Location = New Point(360, 140)
        Markup2.Margin = New Padding(5)
        Markup2.MaxLength = 100
        Markup2.Name = "Markup2"
        Markup2.Size = New Size(82, 22)
        Markup2.TabIndex = 14
        Markup2.Tag = ""
        Markup2.TextAlign = HorizontalAlignment.Right
        ' 
        ' PriceCalcForm
        ' 
        AutoScaleDimensions = New SizeF(7F, 14F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(459, 321)
        Controls.Add(Label4)
        Controls.Add(Markup4)
        Controls.Add(Markup3)
        Controls.Add(Markup1)
        Controls.Add(Markup2)
        Controls.Add(Label3)
        Controls.Add(GPPer4)
        Controls.Add(GPPer3)
        Controls.Add(GPPer1)
        Controls.Add(GPPer2)
        Controls.Add(Label2)
        Controls.Add(GP4)
        Controls.Add(GP3)
        Controls.Add(GP1)
        Controls.Add(GP2)
        Controls.Add(Label1)
        Controls.Add(RRRPLabel)
        Controls.Add(TaxIncluded)
        Controls.Add(Price4)
        Controls.Add(CostLabel)
        Controls.Add(Label6)
        Controls.Add(Cost)
        Controls.Add(Price3)
        Controls.Add(Part)
        Controls.Add(Label5)
        Controls.Add(PartLabel)
        Controls.Add(Price1)
        Controls.Add(Label43)
        Controls.Add(OKBut)
        Controls.Add(Price2)
        Controls.Add(CancelBut)
        Font = New Font("Tahoma", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        FormBorderStyle = FormBorderStyle.FixedDialog
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        KeyPreview = True
        MaximizeBox = False
        MinimizeBox = False
        Name = "PriceCalcForm"
        StartPosition = FormStartPosition.CenterScreen
        Text = "Price calculation"
        ResumeLayout(False)
        PerformLayout()
    End Sub
    Friend WithEvents OKBut As Button
    Friend WithEvents CancelBut As Button
    Friend WithEvents RRRPLabel As Label
    Friend WithEvents Price4 As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Price3 As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents Price1 As TextBox
    Friend WithEvents Label43 As Label
    Friend WithEvents Price2 As TextBox
    Friend WithEvents Part As TextBox
    Friend WithEvents PartLabel As Label
    Friend WithEvents CostLabel As Label
    Friend WithEvents Cost As TextBox
    Friend WithEvents TaxIncluded As CheckBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents GP4 As TextBox
    Friend WithEvents GP3 As TextBox
    Friend WithEvents GP1 As TextBox
    Friend WithEvents GP2 As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents GPPer4 As TextBox
    Friend WithEvents GPPer3 As TextBox
    Friend WithEvents GPPer1 As TextBox
    Friend WithEvents GPPer2 As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Markup4 As TextBox
    Friend WithEvents Markup3 As TextBox
    Friend WithEvents Markup1 As TextBox
    Friend WithEvents Markup2 As TextBox
End Class
