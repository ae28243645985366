<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LabourAllocationForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LabourAllocationForm))
        Me.LabourLabel = New System.Windows.Forms.Label()
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.OKBut = New System.Windows.Forms.Button()
        Me.AllocGrid = New TenTec.Windows.iGridLib.iGrid()
        Me.ClearBut = New System.Windows.Forms.Button()
        Me.RemainderBut = New System.Windows.Forms.Button()
        CType(Me.AllocGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LabourLabel
        '
        Me.LabourLabel.AutoSize = True
        Me.LabourLabel.Location = New System.Drawing.Point(13, 14)
        Me.LabourLabel.Name = "LabourLabel"
        Me.LabourLabel.Size = New System.Drawing.Size(138, 14)
        Me.LabourLabel.TabIndex = 48
        Me.LabourLabel.Text = "Labour allocation for job"
        '
        'CancelBut
        '
        Me.CancelBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CancelBut.Image = CType(resources.GetObject("CancelBut.Image"), System.Drawing.Image)
        Me.CancelBut.Location = New System.Drawing.Point(13, 406)
        Me.CancelBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.Size = New System.Drawing.Size(78, 67)
        Me.CancelBut.TabIndex = 47
        Me.CancelBut.TabStop = False
        Me.CancelBut.Text = "Cancel"
        Me.CancelBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CancelBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CancelBut.UseMnemonic = False
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBut.Image = CType(resources.GetObject("OKBut.Image"), System.Drawing.Image)
        Me.OKBut.Location = New System.Drawing.Point(493, 406)
        Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 67)
        Me.OKBut.TabIndex = 46
        Me.OKBut.TabStop = False
        Me.OKBut.Text = "OK"
        Me.OKBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.OKBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.OKBut.UseMnemonic = False
        Me.OKBut.UseVisualStyleBackColor = True
        '
        'AllocGrid
        '
        Me.AllocGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AllocGrid.DefaultAutoGroupRow.Height = 19
        Me.AllocGrid.DefaultCol.AllowMoving = False
        Me.AllocGrid.DefaultRow.Height = 19
        Me.AllocGrid.DefaultRow.NormalCellHeight = 19
        Me.AllocGrid.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.AllocGrid.Footer.Visible = True
        Me.AllocGrid.Header.Height = 18
        Me.AllocGrid.Location = New System.Drawing.Point(13, 40)
        Me.AllocGrid.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.AllocGrid.Name = "AllocGrid"
        Me.AllocGrid.RowMode = True
        Me.AllocGrid.ShowControlsInAllCells = False
        Me.AllocGrid.SingleClickEdit = True
        Me.AllocGrid.Size = New System.Drawing.Size(558, 317)
        Me.AllocGrid.StretchComboButton = True
        Me.AllocGrid.TabIndex = 45
        '
        'ClearBut
        '
        Me.ClearBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ClearBut.Image = CType(resources.GetObject("ClearBut.Image"), System.Drawing.Image)
        Me.ClearBut.Location = New System.Drawing.Point(161, 364)
        Me.ClearBut.Name = "ClearBut"
        Me.ClearBut.Size = New System.Drawing.Size(100, 30)
        Me.ClearBut.TabIndex = 93
        Me.ClearBut.Text = "Clear"
        Me.ClearBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ClearBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ClearBut.UseVisualStyleBackColor = True
        '
        'RemainderBut
        '
        Me.RemainderBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.RemainderBut.Image = CType(resources.GetObject("RemainderBut.Image"), System.Drawing.Image)
        Me.RemainderBut.Location = New System.Drawing.Point(324, 364)
        Me.RemainderBut.Name = "RemainderBut"
        Me.RemainderBut.Size = New System.Drawing.Size(100, 30)
        Me.RemainderBut.TabIndex = 94
        Me.RemainderBut.Text = "Remainder"
        Me.RemainderBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RemainderBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.RemainderBut.UseVisualStyleBackColor = True
        '
        'LabourAllocationForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(584, 485)
        Me.Controls.Add(Me.RemainderBut)
        Me.Controls.Add(Me.ClearBut)
        Me.Controls.Add(Me.LabourLabel)
        Me.Controls.Add(Me.CancelBut)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.AllocGrid)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "LabourAllocationForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Labour allocation"
        CType(Me.AllocGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LabourLabel As Label
    Friend WithEvents CancelBut As Button
    Friend WithEvents OKBut As Button
    Friend WithEvents AllocGrid As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents ClearBut As Button
    Friend WithEvents RemainderBut As Button
End Class
