<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class InvListForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(InvListForm))
        GroupBox1 = New GroupBox()
        TypeCombo = New ComboBox()
        RestrictCategory = New CheckBox()
        CategoryID = New TextBox()
        SelectCategoryBut = New Button()
        Category = New TextBox()
        PricingBut = New Button()
        PartsBut = New Button()
        StocktakeBut = New Button()
        NewBut = New Button()
        EditBut = New Button()
        OKBut = New Button()
        PickGrid = New TenTec.Windows.iGridLib.iGrid()
        GroupBox1.SuspendLayout()
        CType(PickGrid, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' GroupBox1
        ' 
        GroupBox1.Anchor = AnchorStyles.Bottom
        GroupBox1.Controls.Add(TypeCombo)
        GroupBox1.Controls.Add(RestrictCategory)
        GroupBox1.Controls.Add(CategoryID)
        GroupBox1.Controls.Add(SelectCategoryBut)
        GroupBox1.Controls.Add(Category)
        GroupBox1.Location = New Point(297, 553)
        GroupBox1.Name = "GroupBox1"
        GroupBox1.Size = New Size(560, 59)
        GroupBox1.TabIndex = 102
        GroupBox1.TabStop = False
        GroupBox1.Text = "Stock to show"
        ' 
        ' TypeCombo
        ' 
        TypeCombo.DropDownStyle = ComboBoxStyle.DropDownList
        TypeCombo.FormattingEnabled = True
        TypeCombo.Items.AddRange(New Object() {"All", "Below minimum", "Needed", "On order", "On hand", "Buy-Ins"})
        TypeCombo.Location = New Point(16, 22)
        TypeCombo.Name = "TypeCombo"
        TypeCombo.Size = New Size(150, 22)
        TypeCombo.TabIndex = 49
        ' 
        ' RestrictCategory
        ' 
        RestrictCategory.AutoSize = True
        RestrictCategory.Location = New Point(190, 24)
        RestrictCategory.Name = "RestrictCategory"
        RestrictCategory.Size = New Size(75, 18)
        RestrictCategory.TabIndex = 37
        RestrictCategory.Text = "Category"
        RestrictCategory.UseVisualStyleBackColor = True
        ' 
        ' CategoryID
        ' 
        CategoryID.Location = New Point(361, 11)
        CategoryID.Margin = New Padding(4, 3, 4, 3)
        CategoryID.MaxLength = 100
        CategoryID.Name = "CategoryID"
        CategoryID.Size = New Size(62, 22)
        CategoryID.TabIndex = 36
        CategoryID.Tag = ""
        CategoryID.Visible = False
        ' 
        ' SelectCategoryBut
        ' 
        SelectCategoryBut.Location = New Point(513, 20)
        SelectCategoryBut.Margin = New Padding(4, 3, 4, 3)
        SelectCategoryBut.Name = "SelectCategoryBut"
        SelectCategoryBut.Size = New Size(34, 24)
        SelectCategoryBut.TabIndex = 35
        SelectCategoryBut.Text = "..."
        SelectCategoryBut.UseVisualStyleBackColor = True
        ' 
        ' Category
        ' 
        Category.Location = New Point(272, 21)
        Category.Margin = New Padding(4, 3, 4, 3)
        Category.MaxLength = 50
        Category.Name = "Category"
        Category.ReadOnly = True
        Category.Size = New Size(241, 22)
        Category.TabIndex = 34
        Category.Tag = ""
        ' 
        ' PricingBut
        ' 
        PricingBut.Anchor = AnchorStyles.Bottom
        PricingBut.DialogResult = DialogResult.OK
        PricingBut.Image = CType(resources.GetObject("PricingBut.Image"), Image)
        PricingBut.Location = New Point(710, 618)
        PricingBut.Margin = New Padding(4, 3, 4, 3)
        PricingBut.Name = "PricingBut"
        PricingBut.Size = New Size(78, 67)
        PricingBut.TabIndex = 101
        PricingBut.Text = "Pricing"
        PricingBut.TextAlign = ContentAlignment.BottomCenter
        PricingBut.TextImageRelation = TextImageRelation.ImageAboveText
        PricingBut.UseVisualStyleBackColor = True
        ' 
        ' PartsBut
        ' 
        PartsBut.Anchor = AnchorStyles.Bottom
        PartsBut.DialogResult = DialogResult.OK
        PartsBut.Image = CType(resources.GetObject("PartsBut.Image"), Image)
        PartsBut.Location = New Point(624, 618)
        PartsBut.Margin = New Padding(4, 3, 4, 3)
        PartsBut.Name = "PartsBut"
        PartsBut.Size = New Size(78, 67)
        PartsBut.TabIndex = 100
        PartsBut.Text = "Utility"
        PartsBut.TextAlign = ContentAlignment.BottomCenter
        PartsBut.TextImageRelation = TextImageRelation.ImageAboveText
        PartsBut.UseVisualStyleBackColor = True
        ' 
        ' StocktakeBut
        ' 
        StocktakeBut.Anchor = AnchorStyles.Bottom
        StocktakeBut.DialogResult = DialogResult.OK
        StocktakeBut.Image = CType(resources.GetObject("StocktakeBut.Image"), Image)
        StocktakeBut.Location = New Point(538, 618)
        StocktakeBut.Margin = New Padding(4, 3, 4, 3)
        StocktakeBut.Name = "StocktakeBut"
        StocktakeBut.Size = New Size(78, 67)
        StocktakeBut.TabIndex = 99
        StocktakeBut.Text = "Stocktake"
        StocktakeBut.TextAlign = ContentAlignment.BottomCenter
        StocktakeBut.TextImageRelation = TextImageRelation.ImageAboveText
        StocktakeBut.UseVisualStyleBackColor = True
        ' 
        ' NewBut
        ' 
        NewBut.Anchor = AnchorStyles.Bottom
        NewBut.DialogResult = DialogResult.OK
        NewBut.Image = CType(resources.GetObject("NewBut.Image"), Image)
        NewBut.Location = New Point(452, 618)
        NewBut.Margin = New Padding(4, 3, 4, 3)
        NewBut.Name = "NewBut"
        NewBut.Size = New Size(78, 67)
        NewBut.TabIndex = 98
        NewBut.Text = "New"
        NewBut.TextAlign = ContentAlignment.BottomCenter
        NewBut.TextImageRelation = TextImageRelation.ImageAboveText
        NewBut.UseVisualStyleBackColor = True
        ' 
        ' EditBut
        ' 
        EditBut.Anchor = AnchorStyles.Bottom
        EditBut.DialogResult = DialogResult.OK
        EditBut.Image = CType(resources.GetObject("EditBut.Image"), Image)
        EditBut.Location = New Point(366, 618)
        EditBut.Margin = New Padding(4, 3, 4, 3)
        EditBut.Name = "EditBut"
        EditBut.Size = New Size(78, 67)
        EditBut.TabIndex = 97
        EditBut.Text = "Edit"
        EditBut.TextAlign = ContentAlignment.BottomCenter
        EditBut.TextImageRelation = TextImageRelation.ImageAboveText
        EditBut.UseVisualStyleBackColor = True
        ' 
        ' OKBut
        ' 
        OKBut.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        OKBut.DialogResult = DialogResult.OK
        OKBut.Image = CType(resources.GetObject("OKBut.Image"), Image)
        OKBut.Location = New Point(1063, 618)
        OKBut.Margin = New Padding(4, 3, 4, 3)
        OKBut.Name = "OKBut"
        OKBut.Size = New Size(78, 67)
        OKBut.TabIndex = 96
        OKBut.Text = "OK"
        OKBut.TextAlign = ContentAlignment.BottomCenter
        OKBut.TextImageRelation = TextImageRelation.ImageAboveText
        OKBut.UseVisualStyleBackColor = True
        ' 
        ' PickGrid
        ' 
        PickGrid.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        PickGrid.DefaultAutoGroupRow.Height = 19
        PickGrid.DefaultCol.AllowMoving = False
        PickGrid.DefaultRow.Height = 19
        PickGrid.DefaultRow.NormalCellHeight = 19
        PickGrid.Font = New Font("Tahoma", 9F)
        PickGrid.Footer.Visible = True
        PickGrid.Header.Height = 18
        PickGrid.Location = New Point(13, 12)
        PickGrid.Margin = New Padding(4, 3, 4, 3)
        PickGrid.Name = "PickGrid"
        PickGrid.ReadOnly = True
        PickGrid.RowMode = True
        PickGrid.SearchAsType.LoopSearch = True
        PickGrid.SearchAsType.MatchRule = TenTec.Windows.iGridLib.iGMatchRule.Contains
        PickGrid.SearchAsType.Mode = TenTec.Windows.iGridLib.iGSearchAsTypeMode.HighlightMatchCell
        PickGrid.SearchAsType.StartFromCurRow = True
        PickGrid.Size = New Size(1128, 535)
        PickGrid.TabIndex = 95
        ' 
        ' InvListForm
        ' 
        AutoScaleDimensions = New SizeF(7F, 14F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(1154, 697)
        Controls.Add(GroupBox1)
        Controls.Add(PricingBut)
        Controls.Add(PartsBut)
        Controls.Add(StocktakeBut)
        Controls.Add(NewBut)
        Controls.Add(EditBut)
        Controls.Add(OKBut)
        Controls.Add(PickGrid)
        Font = New Font("Tahoma", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        KeyPreview = True
        MaximizeBox = False
        MinimizeBox = False
        Name = "InvListForm"
        StartPosition = FormStartPosition.CenterScreen
        Text = "Inventory"
        GroupBox1.ResumeLayout(False)
        GroupBox1.PerformLayout()
        CType(PickGrid, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents RestrictCategory As CheckBox
    Friend WithEvents CategoryID As TextBox
    Friend WithEvents SelectCategoryBut As Button
    Friend WithEvents Category As TextBox
    Friend WithEvents PricingBut As Button
    Friend WithEvents PartsBut As Button
    Friend WithEvents StocktakeBut As Button
    Friend WithEvents NewBut As Button
    Friend WithEvents EditBut As Button
    Friend WithEvents OKBut As Button
    Friend WithEvents PickGrid As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents TypeCombo As ComboBox
End Class
