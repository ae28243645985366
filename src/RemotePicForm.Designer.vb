<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class RemotePicForm
    Inherits MyBaseFormClass

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <Global.System.Diagnostics.DebuggerNonUserCode()>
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
    <Global.System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        components = New ComponentModel.Container()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(RemotePicForm))
        Me.DeleteBut = New System.Windows.Forms.Button()
        Me.InsertBut = New System.Windows.Forms.Button()
        Me.UploadBut = New System.Windows.Forms.Button()
        Me.OKBut = New System.Windows.Forms.Button()
        Me.PicGrid = New TenTec.Windows.iGridLib.iGrid()
        Me.RefreshBut = New System.Windows.Forms.Button()
        CType(Me.PicGrid, ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DeleteBut
        '
        Me.DeleteBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.DeleteBut.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.DeleteBut.Image = CType(resources.GetObject("DeleteBut.Image"), System.Drawing.Image)
        Me.DeleteBut.Location = New System.Drawing.Point(567, 582)
        Me.DeleteBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.DeleteBut.Name = "DeleteBut"
        Me.DeleteBut.Size = New System.Drawing.Size(78, 67)
        Me.DeleteBut.TabIndex = 104
        Me.DeleteBut.Text = "Delete"
        Me.DeleteBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.DeleteBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.DeleteBut.UseVisualStyleBackColor = True
        '
        'InsertBut
        '
        Me.InsertBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.InsertBut.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.InsertBut.Image = CType(resources.GetObject("InsertBut.Image"), System.Drawing.Image)
        Me.InsertBut.Location = New System.Drawing.Point(458, 582)
        Me.InsertBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.InsertBut.Name = "InsertBut"
        Me.InsertBut.Size = New System.Drawing.Size(78, 67)
        Me.InsertBut.TabIndex = 103
        Me.InsertBut.Text = "Insert"
        Me.InsertBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.InsertBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.InsertBut.UseVisualStyleBackColor = True
        '
        'UploadBut
        '
        Me.UploadBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.UploadBut.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.UploadBut.Image = CType(resources.GetObject("UploadBut.Image"), System.Drawing.Image)
        Me.UploadBut.Location = New System.Drawing.Point(349, 582)
        Me.UploadBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.UploadBut.Name = "UploadBut"
        Me.UploadBut.Size = New System.Drawing.Size(78, 67)
        Me.UploadBut.TabIndex = 102
        Me.UploadBut.Text = "Upload"
        Me.UploadBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.UploadBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.UploadBut.UseVisualStyleBackColor = True
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBut.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OKBut.Image = CType(resources.GetObject("OKBut.Image"), System.Drawing.Image)
        Me.OKBut.Location = New System.Drawing.Point(793, 582)
        Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 67)
        Me.OKBut.TabIndex = 101
        Me.OKBut.Text = "OK"
        Me.OKBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.OKBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.OKBut.UseVisualStyleBackColor = True
        '
        'PicGrid
        '
        Me.PicGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PicGrid.DefaultAutoGroupRow.Height = 19
        Me.PicGrid.DefaultCol.AllowMoving = False
        Me.PicGrid.DefaultRow.Height = 19
        Me.PicGrid.DefaultRow.NormalCellHeight = 19
        Me.PicGrid.Font = New Font("Tahoma", 9.0!)
        Me.PicGrid.Header.Height = 18
        Me.PicGrid.Location = New System.Drawing.Point(13, 12)
        Me.PicGrid.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PicGrid.Name = "PicGrid"
        Me.PicGrid.ReadOnly = True
        Me.PicGrid.RowMode = True
        Me.PicGrid.Size = New System.Drawing.Size(858, 564)
        Me.PicGrid.TabIndex = 100
        '
        'RefreshBut
        '
        Me.RefreshBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.RefreshBut.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.RefreshBut.Image = CType(resources.GetObject("RefreshBut.Image"), System.Drawing.Image)
        Me.RefreshBut.Location = New System.Drawing.Point(240, 582)
        Me.RefreshBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.RefreshBut.Name = "RefreshBut"
        Me.RefreshBut.Size = New System.Drawing.Size(78, 67)
        Me.RefreshBut.TabIndex = 105
        Me.RefreshBut.Text = "Refresh"
        Me.RefreshBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RefreshBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.RefreshBut.UseVisualStyleBackColor = True
        '
        'RemotePicForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(884, 661)
        Me.Controls.Add(Me.RefreshBut)
        Me.Controls.Add(Me.DeleteBut)
        Me.Controls.Add(Me.InsertBut)
        Me.Controls.Add(Me.UploadBut)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.PicGrid)
        Me.Font = New Font("Tahoma", 9.0!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "RemotePicForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Online site images"
        CType(Me.PicGrid, ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DeleteBut As System.Windows.Forms.Button
    Friend WithEvents InsertBut As System.Windows.Forms.Button
    Friend WithEvents UploadBut As System.Windows.Forms.Button
    Friend WithEvents OKBut As System.Windows.Forms.Button
    Friend WithEvents PicGrid As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents RefreshBut As System.Windows.Forms.Button
End Class
