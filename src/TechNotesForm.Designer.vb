<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TechNotesForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TechNotesForm))
        Me.CommentGrid = New TenTec.Windows.iGridLib.iGrid()
        Me.OKBut = New System.Windows.Forms.Button()
        Me.RemoveNoteBut = New System.Windows.Forms.Button()
        Me.AddNoteBut = New System.Windows.Forms.Button()
        CType(Me.CommentGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CommentGrid
        '
        Me.CommentGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CommentGrid.DefaultAutoGroupRow.Height = 19
        Me.CommentGrid.DefaultCol.AllowMoving = False
        Me.CommentGrid.DefaultRow.Height = 45
        Me.CommentGrid.DefaultRow.NormalCellHeight = 45
        Me.CommentGrid.DefaultRowHeightAutoSet = False
        Me.CommentGrid.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.CommentGrid.Header.Height = 18
        Me.CommentGrid.Location = New System.Drawing.Point(13, 12)
        Me.CommentGrid.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CommentGrid.Name = "CommentGrid"
        Me.CommentGrid.ReadOnly = True
        Me.CommentGrid.RowMode = True
        Me.CommentGrid.ShowControlsInAllCells = False
        Me.CommentGrid.SingleClickEdit = True
        Me.CommentGrid.Size = New System.Drawing.Size(715, 315)
        Me.CommentGrid.StretchComboButton = True
        Me.CommentGrid.TabIndex = 37
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBut.Image = CType(resources.GetObject("OKBut.Image"), System.Drawing.Image)
        Me.OKBut.Location = New System.Drawing.Point(650, 333)
        Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 67)
        Me.OKBut.TabIndex = 38
        Me.OKBut.TabStop = False
        Me.OKBut.Text = "OK"
        Me.OKBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.OKBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.OKBut.UseMnemonic = False
        Me.OKBut.UseVisualStyleBackColor = True
        '
        'RemoveNoteBut
        '
        Me.RemoveNoteBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.RemoveNoteBut.Image = CType(resources.GetObject("RemoveNoteBut.Image"), System.Drawing.Image)
        Me.RemoveNoteBut.Location = New System.Drawing.Point(325, 333)
        Me.RemoveNoteBut.Name = "RemoveNoteBut"
        Me.RemoveNoteBut.Size = New System.Drawing.Size(100, 30)
        Me.RemoveNoteBut.TabIndex = 84
        Me.RemoveNoteBut.Text = "Remove"
        Me.RemoveNoteBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RemoveNoteBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.RemoveNoteBut.UseVisualStyleBackColor = True
        '
        'AddNoteBut
        '
        Me.AddNoteBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.AddNoteBut.Image = CType(resources.GetObject("AddNoteBut.Image"), System.Drawing.Image)
        Me.AddNoteBut.Location = New System.Drawing.Point(12, 333)
        Me.AddNoteBut.Name = "AddNoteBut"
        Me.AddNoteBut.Size = New System.Drawing.Size(100, 30)
        Me.AddNoteBut.TabIndex = 83
        Me.AddNoteBut.Text = "Add"
        Me.AddNoteBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.AddNoteBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.AddNoteBut.UseVisualStyleBackColor = True
        '
        'TechNotesForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(741, 412)
        Me.Controls.Add(Me.RemoveNoteBut)
        Me.Controls.Add(Me.AddNoteBut)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.CommentGrid)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "TechNotesForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Tech notes"
        CType(Me.CommentGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CommentGrid As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents OKBut As System.Windows.Forms.Button
    Friend WithEvents RemoveNoteBut As System.Windows.Forms.Button
    Friend WithEvents AddNoteBut As System.Windows.Forms.Button
End Class
