<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InvAdjustForm
    Inherits Automation.MyBaseFormClass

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
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(InvAdjustForm))
        StockFrame = New GroupBox()
        Label12 = New Label()
        CalcCost = New TextBox()
        Label15 = New Label()
        Quantity = New TextBox()
        Label16 = New Label()
        TotalValue = New TextBox()
        OKBut = New Button()
        CancelBut = New Button()
        GroupBox1 = New GroupBox()
        Label1 = New Label()
        NewCalcCost = New TextBox()
        Label2 = New Label()
        NewQuantity = New TextBox()
        Label3 = New Label()
        NewTotalValue = New TextBox()
        GroupBox2 = New GroupBox()
        Label5 = New Label()
        Who = New TextBox()
        Label6 = New Label()
        Why = New TextBox()
        StockFrame.SuspendLayout()
        GroupBox1.SuspendLayout()
        GroupBox2.SuspendLayout()
        SuspendLayout()
        ' 
        ' StockFrame
        ' 
        StockFrame.Controls.Add(Label12)
        StockFrame.Controls.Add(CalcCost)
        StockFrame.Controls.Add(Label15)
        StockFrame.Controls.Add(Quantity)
        StockFrame.Controls.Add(Label16)
        StockFrame.Controls.Add(TotalValue)
        StockFrame.Location = New Point(13, 12)
        StockFrame.Name = "StockFrame"
        StockFrame.Size = New Size(271, 110)
        StockFrame.TabIndex = 128
        StockFrame.TabStop = False
        StockFrame.Text = "Current"
        ' 
        ' Label12
        ' 
        Label12.AutoSize = True
        Label12.Location = New Point(17, 77)
        Label12.Margin = New Padding(5)
        Label12.Name = "Label12"
        Label12.Size = New Size(139, 14)
        Label12.TabIndex = 76
        Label12.Text = "Calculated cost per item"
        Label12.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' CalcCost
        ' 
        CalcCost.Enabled = False
        CalcCost.Location = New Point(166, 74)
        CalcCost.Margin = New Padding(5)
        CalcCost.MaxLength = 100
        CalcCost.Name = "CalcCost"
        CalcCost.ReadOnly = True
        CalcCost.Size = New Size(88, 22)
        CalcCost.TabIndex = 75
        CalcCost.Tag = ""
        CalcCost.TextAlign = HorizontalAlignment.Right
        ' 
        ' Label15
        ' 
        Label15.AutoSize = True
        Label15.Location = New Point(17, 23)
        Label15.Margin = New Padding(5)
        Label15.Name = "Label15"
        Label15.Size = New Size(103, 14)
        Label15.TabIndex = 74
        Label15.Text = "Quantity on hand"
        Label15.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' Quantity
        ' 
        Quantity.Enabled = False
        Quantity.Location = New Point(166, 20)
        Quantity.Margin = New Padding(5)
        Quantity.MaxLength = 100
        Quantity.Name = "Quantity"
        Quantity.ReadOnly = True
        Quantity.Size = New Size(88, 22)
        Quantity.TabIndex = 73
        Quantity.Tag = ""
        Quantity.TextAlign = HorizontalAlignment.Right
        ' 
        ' Label16
        ' 
        Label16.AutoSize = True
        Label16.Location = New Point(17, 50)
        Label16.Margin = New Padding(5)
        Label16.Name = "Label16"
        Label16.Size = New Size(119, 14)
        Label16.TabIndex = 72
        Label16.Text = "Total value of goods"
        Label16.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' TotalValue
        ' 
        TotalValue.Enabled = False
        TotalValue.Location = New Point(166, 47)
        TotalValue.Margin = New Padding(5)
        TotalValue.MaxLength = 100
        TotalValue.Name = "TotalValue"
        TotalValue.ReadOnly = True
        TotalValue.Size = New Size(88, 22)
        TotalValue.TabIndex = 71
        TotalValue.Tag = ""
        TotalValue.TextAlign = HorizontalAlignment.Right
        ' 
        ' OKBut
        ' 
        OKBut.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        OKBut.Image = CType(resources.GetObject("OKBut.Image"), Image)
        OKBut.Location = New Point(486, 308)
        OKBut.Margin = New Padding(4, 3, 4, 3)
        OKBut.Name = "OKBut"
        OKBut.Size = New Size(78, 67)
        OKBut.TabIndex = 5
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
        CancelBut.Location = New Point(13, 308)
        CancelBut.Margin = New Padding(4, 3, 4, 3)
        CancelBut.Name = "CancelBut"
        CancelBut.Size = New Size(78, 67)
        CancelBut.TabIndex = 126
        CancelBut.TabStop = False
        CancelBut.Text = "Cancel"
        CancelBut.TextAlign = ContentAlignment.BottomCenter
        CancelBut.TextImageRelation = TextImageRelation.ImageAboveText
        CancelBut.UseMnemonic = False
        CancelBut.UseVisualStyleBackColor = True
        ' 
        ' GroupBox1
        ' 
        GroupBox1.Controls.Add(Label1)
        GroupBox1.Controls.Add(NewCalcCost)
        GroupBox1.Controls.Add(Label2)
        GroupBox1.Controls.Add(NewQuantity)
        GroupBox1.Controls.Add(Label3)
        GroupBox1.Controls.Add(NewTotalValue)
        GroupBox1.Location = New Point(290, 12)
        GroupBox1.Name = "GroupBox1"
        GroupBox1.Size = New Size(271, 110)
        GroupBox1.TabIndex = 129
        GroupBox1.TabStop = False
        GroupBox1.Text = "Adjust to:"
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Location = New Point(17, 77)
        Label1.Margin = New Padding(5)
        Label1.Name = "Label1"
        Label1.Size = New Size(139, 14)
        Label1.TabIndex = 76
        Label1.Text = "Calculated cost per item"
        Label1.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' NewCalcCost
        ' 
        NewCalcCost.Location = New Point(166, 74)
        NewCalcCost.Margin = New Padding(5)
        NewCalcCost.MaxLength = 100
        NewCalcCost.Name = "NewCalcCost"
        NewCalcCost.Size = New Size(88, 22)
        NewCalcCost.TabIndex = 2
        NewCalcCost.Tag = ""
        NewCalcCost.TextAlign = HorizontalAlignment.Right
        ' 
        ' Label2
        ' 
        Label2.AutoSize = True
        Label2.Location = New Point(17, 23)
        Label2.Margin = New Padding(5)
        Label2.Name = "Label2"
        Label2.Size = New Size(103, 14)
        Label2.TabIndex = 74
        Label2.Text = "Quantity on hand"
        Label2.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' NewQuantity
        ' 
        NewQuantity.Location = New Point(166, 20)
        NewQuantity.Margin = New Padding(5)
        NewQuantity.MaxLength = 100
        NewQuantity.Name = "NewQuantity"
        NewQuantity.Size = New Size(88, 22)
        NewQuantity.TabIndex = 0
        NewQuantity.Tag = ""
        NewQuantity.TextAlign = HorizontalAlignment.Right
        ' 
        ' Label3
        ' 
        Label3.AutoSize = True
        Label3.Location = New Point(17, 50)
        Label3.Margin = New Padding(5)
        Label3.Name = "Label3"
        Label3.Size = New Size(119, 14)
        Label3.TabIndex = 72
        Label3.Text = "Total value of goods"
        Label3.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' NewTotalValue
        ' 
        NewTotalValue.Location = New Point(166, 47)
        NewTotalValue.Margin = New Padding(5)
        NewTotalValue.MaxLength = 100
        NewTotalValue.Name = "NewTotalValue"
        NewTotalValue.Size = New Size(88, 22)
        NewTotalValue.TabIndex = 1
        NewTotalValue.Tag = ""
        NewTotalValue.TextAlign = HorizontalAlignment.Right
        ' 
        ' GroupBox2
        ' 
        GroupBox2.Controls.Add(Label5)
        GroupBox2.Controls.Add(Who)
        GroupBox2.Controls.Add(Label6)
        GroupBox2.Controls.Add(Why)
        GroupBox2.Location = New Point(140, 128)
        GroupBox2.Name = "GroupBox2"
        GroupBox2.Size = New Size(286, 169)
        GroupBox2.TabIndex = 130
        GroupBox2.TabStop = False
        GroupBox2.Text = "Log"
        ' 
        ' Label5
        ' 
        Label5.AutoSize = True
        Label5.Location = New Point(17, 23)
        Label5.Margin = New Padding(5)
        Label5.Name = "Label5"
        Label5.Size = New Size(38, 14)
        Label5.TabIndex = 74
        Label5.Text = "Name"
        Label5.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' Who
        ' 
        Who.Location = New Point(65, 20)
        Who.Margin = New Padding(5)
        Who.MaxLength = 100
        Who.Name = "Who"
        Who.Size = New Size(206, 22)
        Who.TabIndex = 3
        Who.Tag = ""
        ' 
        ' Label6
        ' 
        Label6.AutoSize = True
        Label6.Location = New Point(17, 50)
        Label6.Margin = New Padding(5)
        Label6.Name = "Label6"
        Label6.Size = New Size(131, 14)
        Label6.TabIndex = 72
        Label6.Text = "Reason for adjustment"
        Label6.TextAlign = ContentAlignment.MiddleLeft
        ' 
        ' Why
        ' 
        Why.Location = New Point(17, 74)
        Why.Margin = New Padding(5)
        Why.MaxLength = 0
        Why.Multiline = True
        Why.Name = "Why"
        Why.Size = New Size(254, 79)
        Why.TabIndex = 4
        Why.Tag = ""
        ' 
        ' InvAdjustForm
        ' 
        AutoScaleDimensions = New SizeF(7F, 14F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(577, 387)
        Controls.Add(GroupBox2)
        Controls.Add(GroupBox1)
        Controls.Add(StockFrame)
        Controls.Add(OKBut)
        Controls.Add(CancelBut)
        Font = New Font("Tahoma", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        FormBorderStyle = FormBorderStyle.FixedDialog
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        KeyPreview = True
        MaximizeBox = False
        MinimizeBox = False
        Name = "InvAdjustForm"
        StartPosition = FormStartPosition.CenterScreen
        Text = "Inventory adjustment"
        StockFrame.ResumeLayout(False)
        StockFrame.PerformLayout()
        GroupBox1.ResumeLayout(False)
        GroupBox1.PerformLayout()
        GroupBox2.ResumeLayout(False)
        GroupBox2.PerformLayout()
        ResumeLayout(False)
    End Sub
    Friend WithEvents StockFrame As System.Windows.Forms.GroupBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents CalcCost As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Quantity As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents TotalValue As System.Windows.Forms.TextBox
    Friend WithEvents OKBut As System.Windows.Forms.Button
    Friend WithEvents CancelBut As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents NewCalcCost As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents NewQuantity As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents NewTotalValue As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Who As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Why As System.Windows.Forms.TextBox
End Class
