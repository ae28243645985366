<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class IncidentListForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(IncidentListForm))
        Me.DeleteBut = New Button()
        Me.NewBut = New Button()
        Me.EditBut = New Button()
        Me.OKBut = New Button()
        Me.IncidentGrid = New TenTec.Windows.iGridLib.iGrid()
        CType(Me.IncidentGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DeleteBut
        '
        Me.DeleteBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.DeleteBut.Image = CType(resources.GetObject("DeleteBut.Image"), System.Drawing.Image)
        Me.DeleteBut.Location = New System.Drawing.Point(640, 607)
        Me.DeleteBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.DeleteBut.Name = "DeleteBut"
        Me.DeleteBut.Size = New System.Drawing.Size(78, 67)
        Me.DeleteBut.TabIndex = 97
        Me.DeleteBut.TabStop = False
        Me.DeleteBut.Text = "Delete"
        Me.DeleteBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.DeleteBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.DeleteBut.UseMnemonic = False
        Me.DeleteBut.UseVisualStyleBackColor = True
        '
        'NewBut
        '
        Me.NewBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.NewBut.Image = CType(resources.GetObject("NewBut.Image"), System.Drawing.Image)
        Me.NewBut.Location = New System.Drawing.Point(539, 607)
        Me.NewBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.NewBut.Name = "NewBut"
        Me.NewBut.Size = New System.Drawing.Size(78, 67)
        Me.NewBut.TabIndex = 96
        Me.NewBut.TabStop = False
        Me.NewBut.Text = "New"
        Me.NewBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.NewBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.NewBut.UseMnemonic = False
        Me.NewBut.UseVisualStyleBackColor = True
        '
        'EditBut
        '
        Me.EditBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.EditBut.Image = CType(resources.GetObject("EditBut.Image"), System.Drawing.Image)
        Me.EditBut.Location = New System.Drawing.Point(438, 607)
        Me.EditBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.EditBut.Name = "EditBut"
        Me.EditBut.Size = New System.Drawing.Size(78, 67)
        Me.EditBut.TabIndex = 95
        Me.EditBut.TabStop = False
        Me.EditBut.Text = "Edit"
        Me.EditBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.EditBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.EditBut.UseMnemonic = False
        Me.EditBut.UseVisualStyleBackColor = True
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBut.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OKBut.Image = CType(resources.GetObject("OKBut.Image"), System.Drawing.Image)
        Me.OKBut.Location = New System.Drawing.Point(1066, 607)
        Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 67)
        Me.OKBut.TabIndex = 94
        Me.OKBut.Text = "OK"
        Me.OKBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.OKBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.OKBut.UseVisualStyleBackColor = True
        '
        'IncidentGrid
        '
        Me.IncidentGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.IncidentGrid.DefaultAutoGroupRow.Height = 19
        Me.IncidentGrid.DefaultCol.AllowMoving = False
        Me.IncidentGrid.DefaultRow.Height = 19
        Me.IncidentGrid.DefaultRow.NormalCellHeight = 19
        Me.IncidentGrid.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.IncidentGrid.Header.Height = 18
        Me.IncidentGrid.Location = New System.Drawing.Point(13, 12)
        Me.IncidentGrid.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.IncidentGrid.Name = "IncidentGrid"
        Me.IncidentGrid.ReadOnly = True
        Me.IncidentGrid.RowMode = True
        Me.IncidentGrid.Size = New System.Drawing.Size(1131, 580)
        Me.IncidentGrid.TabIndex = 93
        '
        'IncidentListForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1157, 686)
        Me.Controls.Add(Me.DeleteBut)
        Me.Controls.Add(Me.NewBut)
        Me.Controls.Add(Me.EditBut)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.IncidentGrid)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "IncidentListForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Incident register"
        CType(Me.IncidentGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents DeleteBut As Button
    Friend WithEvents NewBut As Button
    Friend WithEvents EditBut As Button
    Friend WithEvents OKBut As Button
    Friend WithEvents IncidentGrid As TenTec.Windows.iGridLib.iGrid
End Class
