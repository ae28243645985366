<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class StockTakeForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(StockTakeForm))
        DeleteBut = New Button()
        NewBut = New Button()
        EditBut = New Button()
        OKBut = New Button()
        StockGrid = New TenTec.Windows.iGridLib.iGrid()
        CType(StockGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' DeleteBut
        ' 
        DeleteBut.Anchor = AnchorStyles.Bottom
        DeleteBut.Image = CType(resources.GetObject("DeleteBut.Image"), Image)
        DeleteBut.Location = New Point(464, 407)
        DeleteBut.Margin = New Padding(4, 3, 4, 3)
        DeleteBut.Name = "DeleteBut"
        DeleteBut.Size = New Size(78, 67)
        DeleteBut.TabIndex = 147
        DeleteBut.TabStop = False
        DeleteBut.Text = "Delete"
        DeleteBut.TextAlign = ContentAlignment.BottomCenter
        DeleteBut.TextImageRelation = TextImageRelation.ImageAboveText
        DeleteBut.UseMnemonic = False
        DeleteBut.UseVisualStyleBackColor = True
        ' 
        ' NewBut
        ' 
        NewBut.Anchor = AnchorStyles.Bottom
        NewBut.Image = CType(resources.GetObject("NewBut.Image"), Image)
        NewBut.Location = New Point(378, 407)
        NewBut.Margin = New Padding(4, 3, 4, 3)
        NewBut.Name = "NewBut"
        NewBut.Size = New Size(78, 67)
        NewBut.TabIndex = 146
        NewBut.TabStop = False
        NewBut.Text = "New"
        NewBut.TextAlign = ContentAlignment.BottomCenter
        NewBut.TextImageRelation = TextImageRelation.ImageAboveText
        NewBut.UseMnemonic = False
        NewBut.UseVisualStyleBackColor = True
        ' 
        ' EditBut
        ' 
        EditBut.Anchor = AnchorStyles.Bottom
        EditBut.Image = CType(resources.GetObject("EditBut.Image"), Image)
        EditBut.Location = New Point(292, 407)
        EditBut.Margin = New Padding(4, 3, 4, 3)
        EditBut.Name = "EditBut"
        EditBut.Size = New Size(78, 67)
        EditBut.TabIndex = 145
        EditBut.TabStop = False
        EditBut.Text = "Edit"
        EditBut.TextAlign = ContentAlignment.BottomCenter
        EditBut.TextImageRelation = TextImageRelation.ImageAboveText
        EditBut.UseMnemonic = False
        EditBut.UseVisualStyleBackColor = True
        ' 
        ' OKBut
        ' 
        OKBut.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        OKBut.DialogResult = DialogResult.OK
        OKBut.Image = CType(resources.GetObject("OKBut.Image"), Image)
        OKBut.Location = New Point(743, 407)
        OKBut.Margin = New Padding(4, 3, 4, 3)
        OKBut.Name = "OKBut"
        OKBut.Size = New Size(78, 67)
        OKBut.TabIndex = 144
        OKBut.Text = "OK"
        OKBut.TextAlign = ContentAlignment.BottomCenter
        OKBut.TextImageRelation = TextImageRelation.ImageAboveText
        OKBut.UseVisualStyleBackColor = True
        ' 
        ' StockGrid
        ' 
        StockGrid.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        StockGrid.DefaultAutoGroupRow.Height = 19
        StockGrid.DefaultCol.AllowMoving = False
        StockGrid.DefaultRow.Height = 19
        StockGrid.DefaultRow.NormalCellHeight = 19
        StockGrid.Font = New Font("Tahoma", 9F, FontStyle.Regular, GraphicsUnit.Point)
        StockGrid.Header.Height = 18
        StockGrid.Location = New Point(13, 12)
        StockGrid.Margin = New Padding(4, 3, 4, 3)
        StockGrid.Name = "StockGrid"
        StockGrid.ReadOnly = True
        StockGrid.RowMode = True
        StockGrid.Size = New Size(808, 380)
        StockGrid.TabIndex = 143
        ' 
        ' StockTakeForm
        ' 
        AutoScaleDimensions = New SizeF(7F, 14F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(834, 486)
        Controls.Add(DeleteBut)
        Controls.Add(NewBut)
        Controls.Add(EditBut)
        Controls.Add(OKBut)
        Controls.Add(StockGrid)
        Font = New Font("Tahoma", 9F, FontStyle.Regular, GraphicsUnit.Point)
        Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        MaximizeBox = False
        MinimizeBox = False
        Name = "StockTakeForm"
        StartPosition = FormStartPosition.CenterScreen
        Text = "Stocktakes"
        CType(StockGrid, System.ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
    End Sub

    Friend WithEvents DeleteBut As Button
    Friend WithEvents NewBut As Button
    Friend WithEvents EditBut As Button
    Friend WithEvents OKBut As Button
    Friend WithEvents StockGrid As TenTec.Windows.iGridLib.iGrid
End Class
