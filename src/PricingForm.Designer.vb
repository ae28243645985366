<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class PricingForm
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
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(PricingForm))
        Me.GroupBox1 = New GroupBox()
        Pos2 = New TextBox()
        Pos1 = New TextBox()
        Me.AmountBox2 = New TextBox()
        Me.ThanWhat2 = New ComboBox()
        Me.LessMore2 = New ComboBox()
        Me.PerDol2 = New ComboBox()
        Me.AmountBox1 = New TextBox()
        Me.ThanWhat1 = New ComboBox()
        Me.LessMore1 = New ComboBox()
        Me.PerDol1 = New ComboBox()
        Me.AmountBox0 = New TextBox()
        Me.ThanWhat0 = New ComboBox()
        Me.LessMore0 = New ComboBox()
        Me.PerDol0 = New ComboBox()
        Me.AdjustCheck2 = New CheckBox()
        Me.AdjustCheck1 = New CheckBox()
        Me.AdjustCheck0 = New CheckBox()
        Me.GroupBox2 = New GroupBox()
        CategoryID = New TextBox()
        ChangeCatBut = New Button()
        Category = New TextBox()
        Me.ApplyCat = New CheckBox()
        Me.ApplyServices = New CheckBox()
        ApplyParts = New CheckBox()
        AdjustBut = New Button()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        SuspendLayout()
        ' 
        ' GroupBox1
        ' 
        Me.GroupBox1.Controls.Add(Pos2)
        Me.GroupBox1.Controls.Add(Pos1)
        Me.GroupBox1.Controls.Add(Me.AmountBox2)
        Me.GroupBox1.Controls.Add(Me.ThanWhat2)
        Me.GroupBox1.Controls.Add(Me.LessMore2)
        Me.GroupBox1.Controls.Add(Me.PerDol2)
        Me.GroupBox1.Controls.Add(Me.AmountBox1)
        Me.GroupBox1.Controls.Add(Me.ThanWhat1)
        Me.GroupBox1.Controls.Add(Me.LessMore1)
        Me.GroupBox1.Controls.Add(Me.PerDol1)
        Me.GroupBox1.Controls.Add(Me.AmountBox0)
        Me.GroupBox1.Controls.Add(Me.ThanWhat0)
        Me.GroupBox1.Controls.Add(Me.LessMore0)
        Me.GroupBox1.Controls.Add(Me.PerDol0)
        Me.GroupBox1.Controls.Add(Me.AdjustCheck2)
        Me.GroupBox1.Controls.Add(Me.AdjustCheck1)
        Me.GroupBox1.Controls.Add(Me.AdjustCheck0)
        Me.GroupBox1.Location = New Point(12, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New Size(543, 141)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Prices to adjust"
        ' 
        ' Pos2
        ' 
        Pos2.Location = New Point(242, 0)
        Pos2.Name = "Pos2"
        Pos2.Size = New Size(24, 22)
        Pos2.TabIndex = 16
        Pos2.Visible = False
        ' 
        ' Pos1
        ' 
        Pos1.Location = New Point(184, 0)
        Pos1.Name = "Pos1"
        Pos1.Size = New Size(24, 22)
        Pos1.TabIndex = 15
        Pos1.Visible = False
        ' 
        ' AmountBox2
        ' 
        Me.AmountBox2.Location = New Point(242, 97)
        Me.AmountBox2.Name = "AmountBox2"
        Me.AmountBox2.Size = New Size(52, 22)
        Me.AmountBox2.TabIndex = 14
        ' 
        ' ThanWhat2
        ' 
        Me.ThanWhat2.DropDownStyle = ComboBoxStyle.DropDownList
        Me.ThanWhat2.FormattingEnabled = True
        Me.ThanWhat2.Items.AddRange(New Object() {"Current value", "Cost price", "Standard price", "Wholesale price", "Repco RRP"})
        Me.ThanWhat2.Location = New Point(411, 97)
        Me.ThanWhat2.Name = "ThanWhat2"
        Me.ThanWhat2.Size = New Size(114, 22)
        Me.ThanWhat2.TabIndex = 13
        ' 
        ' LessMore2
        ' 
        Me.LessMore2.DropDownStyle = ComboBoxStyle.DropDownList
        Me.LessMore2.FormattingEnabled = True
        Me.LessMore2.Items.AddRange(New Object() {"less than", "more than"})
        Me.LessMore2.Location = New Point(300, 97)
        Me.LessMore2.Name = "LessMore2"
        Me.LessMore2.Size = New Size(105, 22)
        Me.LessMore2.TabIndex = 12
        ' 
        ' PerDol2
        ' 
        Me.PerDol2.DropDownStyle = ComboBoxStyle.DropDownList
        Me.PerDol2.FormattingEnabled = True
        Me.PerDol2.Items.AddRange(New Object() {"%", "$"})
        Me.PerDol2.Location = New Point(184, 97)
        Me.PerDol2.Name = "PerDol2"
        Me.PerDol2.Size = New Size(52, 22)
        Me.PerDol2.TabIndex = 11
        ' 
        ' AmountBox1
        ' 
        Me.AmountBox1.Location = New Point(242, 62)
        Me.AmountBox1.Name = "AmountBox1"
        Me.AmountBox1.Size = New Size(52, 22)
        Me.AmountBox1.TabIndex = 10
        ' 
        ' ThanWhat1
        ' 
        Me.ThanWhat1.DropDownStyle = ComboBoxStyle.DropDownList
        Me.ThanWhat1.FormattingEnabled = True
        Me.ThanWhat1.Items.AddRange(New Object() {"Current value", "Cost price", "Standard price", "Repco RRP"})
        Me.ThanWhat1.Location = New Point(411, 62)
        Me.ThanWhat1.Name = "ThanWhat1"
        Me.ThanWhat1.Size = New Size(114, 22)
        Me.ThanWhat1.TabIndex = 9
        ' 
        ' LessMore1
        ' 
        Me.LessMore1.DropDownStyle = ComboBoxStyle.DropDownList
        Me.LessMore1.FormattingEnabled = True
        Me.LessMore1.Items.AddRange(New Object() {"less than", "more than"})
        Me.LessMore1.Location = New Point(300, 62)
        Me.LessMore1.Name = "LessMore1"
        Me.LessMore1.Size = New Size(105, 22)
        Me.LessMore1.TabIndex = 8
        ' 
        ' PerDol1
        ' 
        Me.PerDol1.DropDownStyle = ComboBoxStyle.DropDownList
        Me.PerDol1.FormattingEnabled = True
        Me.PerDol1.Items.AddRange(New Object() {"%", "$"})
        Me.PerDol1.Location = New Point(184, 62)
        Me.PerDol1.Name = "PerDol1"
        Me.PerDol1.Size = New Size(52, 22)
        Me.PerDol1.TabIndex = 7
        ' 
        ' AmountBox0
        ' 
        Me.AmountBox0.Location = New Point(242, 28)
        Me.AmountBox0.Name = "AmountBox0"
        Me.AmountBox0.Size = New Size(52, 22)
        Me.AmountBox0.TabIndex = 6
        ' 
        ' ThanWhat0
        ' 
        Me.ThanWhat0.DropDownStyle = ComboBoxStyle.DropDownList
        Me.ThanWhat0.FormattingEnabled = True
        Me.ThanWhat0.Items.AddRange(New Object() {"Current value", "Cost price", "Repco RRP"})
        Me.ThanWhat0.Location = New Point(411, 28)
        Me.ThanWhat0.Name = "ThanWhat0"
        Me.ThanWhat0.Size = New Size(114, 22)
        Me.ThanWhat0.TabIndex = 5
        ' 
        ' LessMore0
        ' 
        Me.LessMore0.DropDownStyle = ComboBoxStyle.DropDownList
        Me.LessMore0.FormattingEnabled = True
        Me.LessMore0.Items.AddRange(New Object() {"less than", "more than"})
        Me.LessMore0.Location = New Point(300, 28)
        Me.LessMore0.Name = "LessMore0"
        Me.LessMore0.Size = New Size(105, 22)
        Me.LessMore0.TabIndex = 4
        ' 
        ' PerDol0
        ' 
        Me.PerDol0.DropDownStyle = ComboBoxStyle.DropDownList
        Me.PerDol0.FormattingEnabled = True
        Me.PerDol0.Items.AddRange(New Object() {"%", "$"})
        Me.PerDol0.Location = New Point(184, 28)
        Me.PerDol0.Name = "PerDol0"
        Me.PerDol0.Size = New Size(52, 22)
        Me.PerDol0.TabIndex = 3
        ' 
        ' AdjustCheck2
        ' 
        Me.AdjustCheck2.AutoSize = True
        Me.AdjustCheck2.Location = New Point(17, 99)
        Me.AdjustCheck2.Name = "AdjustCheck2"
        Me.AdjustCheck2.Size = New Size(124, 18)
        Me.AdjustCheck2.TabIndex = 2
        Me.AdjustCheck2.Text = "Adjust trade price"
        Me.AdjustCheck2.UseVisualStyleBackColor = True
        ' 
        ' AdjustCheck1
        ' 
        Me.AdjustCheck1.AutoSize = True
        Me.AdjustCheck1.Location = New Point(17, 64)
        Me.AdjustCheck1.Name = "AdjustCheck1"
        Me.AdjustCheck1.Size = New Size(148, 18)
        Me.AdjustCheck1.TabIndex = 1
        Me.AdjustCheck1.Text = "Adjust wholesale price"
        Me.AdjustCheck1.UseVisualStyleBackColor = True
        ' 
        ' AdjustCheck0
        ' 
        Me.AdjustCheck0.AutoSize = True
        Me.AdjustCheck0.Location = New Point(17, 30)
        Me.AdjustCheck0.Name = "AdjustCheck0"
        Me.AdjustCheck0.Size = New Size(142, 18)
        Me.AdjustCheck0.TabIndex = 0
        Me.AdjustCheck0.Text = "Adjust standard price"
        Me.AdjustCheck0.UseVisualStyleBackColor = True
        ' 
        ' GroupBox2
        ' 
        Me.GroupBox2.Controls.Add(CategoryID)
        Me.GroupBox2.Controls.Add(ChangeCatBut)
        Me.GroupBox2.Controls.Add(Category)
        Me.GroupBox2.Controls.Add(Me.ApplyCat)
        Me.GroupBox2.Controls.Add(Me.ApplyServices)
        Me.GroupBox2.Controls.Add(ApplyParts)
        Me.GroupBox2.Location = New Point(12, 159)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New Size(389, 141)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Apply to"
        ' 
        ' CategoryID
        ' 
        CategoryID.Location = New Point(267, 69)
        CategoryID.Name = "CategoryID"
        CategoryID.Size = New Size(52, 22)
        CategoryID.TabIndex = 114
        CategoryID.Visible = False
        ' 
        ' ChangeCatBut
        ' 
        ChangeCatBut.Location = New Point(340, 96)
        ChangeCatBut.Margin = New Padding(4, 3, 4, 3)
        ChangeCatBut.Name = "ChangeCatBut"
        ChangeCatBut.Size = New Size(34, 24)
        ChangeCatBut.TabIndex = 113
        ChangeCatBut.Text = "..."
        ChangeCatBut.UseVisualStyleBackColor = True
        ' 
        ' Category
        ' 
        Category.Location = New Point(99, 97)
        Category.Margin = New Padding(4, 3, 4, 3)
        Category.MaxLength = 50
        Category.Name = "Category"
        Category.ReadOnly = True
        Category.Size = New Size(241, 22)
        Category.TabIndex = 112
        Category.Tag = ""
        ' 
        ' ApplyCat
        ' 
        Me.ApplyCat.AutoSize = True
        Me.ApplyCat.Location = New Point(17, 99)
        Me.ApplyCat.Name = "ApplyCat"
        Me.ApplyCat.Size = New Size(75, 18)
        Me.ApplyCat.TabIndex = 2
        Me.ApplyCat.Text = "Category"
        Me.ApplyCat.UseVisualStyleBackColor = True
        ' 
        ' ApplyServices
        ' 
        Me.ApplyServices.AutoSize = True
        Me.ApplyServices.Location = New Point(17, 64)
        Me.ApplyServices.Name = "ApplyServices"
        Me.ApplyServices.Size = New Size(70, 18)
        Me.ApplyServices.TabIndex = 1
        Me.ApplyServices.Text = "Services"
        Me.ApplyServices.UseVisualStyleBackColor = True
        ' 
        ' ApplyParts
        ' 
        ApplyParts.AutoSize = True
        ApplyParts.Location = New Point(17, 30)
        ApplyParts.Name = "ApplyParts"
        ApplyParts.Size = New Size(53, 18)
        ApplyParts.TabIndex = 0
        ApplyParts.Text = "Parts"
        ApplyParts.UseVisualStyleBackColor = True
        ' 
        ' AdjustBut
        ' 
        AdjustBut.Location = New Point(423, 214)
        AdjustBut.Name = "AdjustBut"
        AdjustBut.Size = New Size(132, 35)
        AdjustBut.TabIndex = 2
        AdjustBut.Text = "Adjust!"
        AdjustBut.UseVisualStyleBackColor = True
        ' 
        ' PricingForm
        ' 
        AutoScaleDimensions = New SizeF(7F, 14F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(570, 314)
        Controls.Add(AdjustBut)
        Controls.Add(Me.GroupBox2)
        Controls.Add(Me.GroupBox1)
        Font = New Font("Tahoma", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        FormBorderStyle = FormBorderStyle.FixedDialog
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        KeyPreview = True
        MaximizeBox = False
        MinimizeBox = False
        Name = "PricingForm"
        StartPosition = FormStartPosition.CenterScreen
        Text = "Pricing utility"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        ResumeLayout(False)
    End Sub

    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents LessMore0 As ComboBox
    Friend WithEvents PerDol0 As ComboBox
    Friend WithEvents AdjustCheck2 As CheckBox
    Friend WithEvents AdjustCheck1 As CheckBox
    Friend WithEvents AdjustCheck0 As CheckBox
    Friend WithEvents AmountBox0 As TextBox
    Friend WithEvents ThanWhat0 As ComboBox
    Friend WithEvents AmountBox2 As TextBox
    Friend WithEvents ThanWhat2 As ComboBox
    Friend WithEvents LessMore2 As ComboBox
    Friend WithEvents PerDol2 As ComboBox
    Friend WithEvents AmountBox1 As TextBox
    Friend WithEvents ThanWhat1 As ComboBox
    Friend WithEvents LessMore1 As ComboBox
    Friend WithEvents PerDol1 As ComboBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents ApplyCat As CheckBox
    Friend WithEvents ApplyServices As CheckBox
    Friend WithEvents ApplyParts As CheckBox
    Friend WithEvents ChangeCatBut As Button
    Friend WithEvents Category As TextBox
    Friend WithEvents AdjustBut As Button
    Friend WithEvents CategoryID As TextBox
    Friend WithEvents Pos2 As TextBox
    Friend WithEvents Pos1 As TextBox
End Class
