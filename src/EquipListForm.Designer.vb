Imports TenTec.Windows.iGridLib

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class EquipListForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EquipListForm))
        OKBut = New Button()
        EquipGrid = New TenTec.Windows.iGridLib.iGrid()
        DeleteBut = New Button()
        NewBut = New Button()
        EditBut = New Button()
        CType(EquipGrid, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' OKBut
        ' 
        OKBut.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        OKBut.DialogResult = DialogResult.OK
        OKBut.Image = CType(resources.GetObject("OKBut.Image"), Image)
        OKBut.Location = New Point(1066, 607)
        OKBut.Margin = New Padding(4, 3, 4, 3)
        OKBut.Name = "OKBut"
        OKBut.Size = New Size(78, 67)
        OKBut.TabIndex = 89
        OKBut.Text = "OK"
        OKBut.TextAlign = ContentAlignment.BottomCenter
        OKBut.TextImageRelation = TextImageRelation.ImageAboveText
        OKBut.UseVisualStyleBackColor = True
        ' 
        ' EquipGrid
        ' 
        EquipGrid.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        EquipGrid.DefaultAutoGroupRow.Height = 19
        EquipGrid.DefaultCol.AllowMoving = False
        EquipGrid.DefaultRow.Height = 19
        EquipGrid.DefaultRow.NormalCellHeight = 19
        EquipGrid.Font = New Font("Tahoma", 9F)
        EquipGrid.Header.Height = 18
        EquipGrid.Location = New Point(13, 12)
        EquipGrid.Margin = New Padding(4, 3, 4, 3)
        EquipGrid.Name = "EquipGrid"
        EquipGrid.ReadOnly = True
        EquipGrid.RowMode = True
        EquipGrid.Size = New Size(1131, 580)
        EquipGrid.TabIndex = 88
        ' 
        ' DeleteBut
        ' 
        DeleteBut.Anchor = AnchorStyles.Bottom
        DeleteBut.Image = CType(resources.GetObject("DeleteBut.Image"), Image)
        DeleteBut.Location = New Point(640, 607)
        DeleteBut.Margin = New Padding(4, 3, 4, 3)
        DeleteBut.Name = "DeleteBut"
        DeleteBut.Size = New Size(78, 67)
        DeleteBut.TabIndex = 92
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
        NewBut.Location = New Point(539, 607)
        NewBut.Margin = New Padding(4, 3, 4, 3)
        NewBut.Name = "NewBut"
        NewBut.Size = New Size(78, 67)
        NewBut.TabIndex = 91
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
        EditBut.Location = New Point(438, 607)
        EditBut.Margin = New Padding(4, 3, 4, 3)
        EditBut.Name = "EditBut"
        EditBut.Size = New Size(78, 67)
        EditBut.TabIndex = 90
        EditBut.TabStop = False
        EditBut.Text = "Edit"
        EditBut.TextAlign = ContentAlignment.BottomCenter
        EditBut.TextImageRelation = TextImageRelation.ImageAboveText
        EditBut.UseMnemonic = False
        EditBut.UseVisualStyleBackColor = True
        ' 
        ' EquipListForm
        ' 
        AutoScaleDimensions = New SizeF(7F, 14F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(1157, 686)
        Controls.Add(DeleteBut)
        Controls.Add(NewBut)
        Controls.Add(EditBut)
        Controls.Add(OKBut)
        Controls.Add(EquipGrid)
        Font = New Font("Tahoma", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        KeyPreview = True
        MaximizeBox = False
        MinimizeBox = False
        Name = "EquipListForm"
        StartPosition = FormStartPosition.CenterScreen
        Text = "Equipment maintenance register"
        CType(EquipGrid, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
    End Sub

    Friend WithEvents OKBut As Button
    Friend WithEvents EquipGrid As iGrid
    Friend WithEvents DeleteBut As Button
    Friend WithEvents NewBut As Button
    Friend WithEvents EditBut As Button
End Class
