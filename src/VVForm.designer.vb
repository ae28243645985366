<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class VVForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(VVForm))
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.VVGrid = New TenTec.Windows.iGridLib.iGrid()
        Me.PreviewBut = New System.Windows.Forms.Button()
        Me.OKBut = New System.Windows.Forms.Button()
        CType(Me.VVGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CancelBut
        '
        Me.CancelBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CancelBut.Image = CType(resources.GetObject("CancelBut.Image"), System.Drawing.Image)
        Me.CancelBut.Location = New System.Drawing.Point(13, 682)
        Me.CancelBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.Size = New System.Drawing.Size(78, 67)
        Me.CancelBut.TabIndex = 29
        Me.CancelBut.TabStop = False
        Me.CancelBut.Text = "Cancel"
        Me.CancelBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CancelBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CancelBut.UseMnemonic = False
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'VVGrid
        '
        Me.VVGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.VVGrid.DefaultAutoGroupRow.Height = 21
        Me.VVGrid.DefaultCol.AllowGrouping = False
        Me.VVGrid.DefaultCol.AllowMoving = False
        Me.VVGrid.DefaultRow.Height = 21
        Me.VVGrid.DefaultRow.NormalCellHeight = 21
        Me.VVGrid.Header.Height = 18
        Me.VVGrid.Location = New System.Drawing.Point(13, 12)
        Me.VVGrid.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.VVGrid.Name = "VVGrid"
        Me.VVGrid.ReadOnly = True
        Me.VVGrid.RowMode = True
        Me.VVGrid.RowResizeMode = TenTec.Windows.iGridLib.iGRowResizeMode.[Auto]
        Me.VVGrid.SearchAsType.LoopSearch = True
        Me.VVGrid.SearchAsType.MatchRule = TenTec.Windows.iGridLib.iGMatchRule.Contains
        Me.VVGrid.SearchAsType.Mode = TenTec.Windows.iGridLib.iGSearchAsTypeMode.Highlight
        Me.VVGrid.SearchAsType.StartFromCurRow = True
        Me.VVGrid.Size = New System.Drawing.Size(958, 653)
        Me.VVGrid.TabIndex = 26
        '
        '
        '
        Me.VVGrid.VScrollBar.HeightOverride = Nothing
        Me.VVGrid.VScrollBar.Visibility = TenTec.Windows.iGridLib.iGScrollBarVisibility.Automatic
        Me.VVGrid.VScrollBar.WidthOverride = Nothing
        '
        'PreviewBut
        '
        Me.PreviewBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.PreviewBut.Image = CType(resources.GetObject("PreviewBut.Image"), System.Drawing.Image)
        Me.PreviewBut.Location = New System.Drawing.Point(453, 682)
        Me.PreviewBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PreviewBut.Name = "PreviewBut"
        Me.PreviewBut.Size = New System.Drawing.Size(78, 67)
        Me.PreviewBut.TabIndex = 28
        Me.PreviewBut.TabStop = False
        Me.PreviewBut.Text = "Preview"
        Me.PreviewBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PreviewBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.PreviewBut.UseMnemonic = False
        Me.PreviewBut.UseVisualStyleBackColor = True
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBut.Image = CType(resources.GetObject("OKBut.Image"), System.Drawing.Image)
        Me.OKBut.Location = New System.Drawing.Point(893, 682)
        Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 67)
        Me.OKBut.TabIndex = 27
        Me.OKBut.TabStop = False
        Me.OKBut.Text = "OK"
        Me.OKBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.OKBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.OKBut.UseMnemonic = False
        Me.OKBut.UseVisualStyleBackColor = True
        '
        'VVForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(984, 761)
        Me.Controls.Add(Me.CancelBut)
        Me.Controls.Add(Me.VVGrid)
        Me.Controls.Add(Me.PreviewBut)
        Me.Controls.Add(Me.OKBut)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "VVForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Vehicle visuals"
        CType(Me.VVGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CancelBut As Button
    Friend WithEvents VVGrid As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents PreviewBut As Button
    Friend WithEvents OKBut As Button
End Class
