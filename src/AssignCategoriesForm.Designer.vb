<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class AssignCategoriesForm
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
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(AssignCategoriesForm))
        OKBut = New Button()
        CatGrid = New TenTec.Windows.iGridLib.iGrid()
        MainLabel = New Label()
        CType(CatGrid, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' OKBut
        ' 
        OKBut.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        OKBut.DialogResult = DialogResult.OK
        OKBut.Image = CType(resources.GetObject("OKBut.Image"), Image)
        OKBut.Location = New Point(709, 341)
        OKBut.Margin = New Padding(4, 3, 4, 3)
        OKBut.Name = "OKBut"
        OKBut.Size = New Size(78, 67)
        OKBut.TabIndex = 97
        OKBut.Text = "OK"
        OKBut.TextAlign = ContentAlignment.BottomCenter
        OKBut.TextImageRelation = TextImageRelation.ImageAboveText
        OKBut.UseVisualStyleBackColor = True
        ' 
        ' CatGrid
        ' 
        CatGrid.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        CatGrid.DefaultAutoGroupRow.Height = 19
        CatGrid.DefaultCol.AllowGrouping = False
        CatGrid.DefaultCol.AllowMoving = False
        CatGrid.DefaultRow.Height = 19
        CatGrid.DefaultRow.NormalCellHeight = 19
        CatGrid.Font = New Font("Tahoma", 9F)
        CatGrid.Header.Height = 18
        CatGrid.Location = New Point(13, 39)
        CatGrid.Margin = New Padding(4, 3, 4, 3)
        CatGrid.Name = "CatGrid"
        CatGrid.RowMode = True
        CatGrid.Size = New Size(774, 285)
        CatGrid.TabIndex = 96
        ' 
        ' MainLabel
        ' 
        MainLabel.Location = New Point(15, 10)
        MainLabel.Name = "MainLabel"
        MainLabel.Size = New Size(772, 18)
        MainLabel.TabIndex = 98
        MainLabel.Text = "NOTE: The following parts and/or services require categories to be assigned."
        MainLabel.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' AssignCategoriesForm
        ' 
        AutoScaleDimensions = New SizeF(7F, 14F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(800, 420)
        Controls.Add(MainLabel)
        Controls.Add(OKBut)
        Controls.Add(CatGrid)
        Font = New Font("Tahoma", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        FormBorderStyle = FormBorderStyle.FixedDialog
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        KeyPreview = True
        MaximizeBox = False
        MinimizeBox = False
        Name = "AssignCategoriesForm"
        StartPosition = FormStartPosition.CenterScreen
        Text = "Assign categories"
        CType(CatGrid, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
    End Sub

    Friend WithEvents OKBut As Button
    Friend WithEvents CatGrid As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents MainLabel As Label
End Class
