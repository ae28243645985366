<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NewStockTakeForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(NewStockTakeForm))
        Me.OKBut = New System.Windows.Forms.Button()
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.RebuildCheck = New System.Windows.Forms.CheckBox()
        Me.BuyInCheck = New System.Windows.Forms.CheckBox()
        Me.InventoryCheck = New System.Windows.Forms.CheckBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.LocCatOpt2 = New System.Windows.Forms.RadioButton()
        Me.LocCatOpt1 = New System.Windows.Forms.RadioButton()
        Me.LocCatOpt0 = New System.Windows.Forms.RadioButton()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.NoZeroCheck = New System.Windows.Forms.CheckBox()
        Me.NoLocCheck = New System.Windows.Forms.CheckBox()
        Me.NoCatCheck = New System.Windows.Forms.CheckBox()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBut.Image = CType(resources.GetObject("OKBut.Image"), System.Drawing.Image)
        Me.OKBut.Location = New System.Drawing.Point(526, 139)
        Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 67)
        Me.OKBut.TabIndex = 45
        Me.OKBut.TabStop = False
        Me.OKBut.Text = "OK"
        Me.OKBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.OKBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.OKBut.UseMnemonic = False
        Me.OKBut.UseVisualStyleBackColor = True
        '
        'CancelBut
        '
        Me.CancelBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CancelBut.Image = CType(resources.GetObject("CancelBut.Image"), System.Drawing.Image)
        Me.CancelBut.Location = New System.Drawing.Point(13, 139)
        Me.CancelBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.Size = New System.Drawing.Size(78, 67)
        Me.CancelBut.TabIndex = 44
        Me.CancelBut.TabStop = False
        Me.CancelBut.Text = "Cancel"
        Me.CancelBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CancelBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CancelBut.UseMnemonic = False
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.RebuildCheck)
        Me.GroupBox1.Controls.Add(Me.BuyInCheck)
        Me.GroupBox1.Controls.Add(Me.InventoryCheck)
        Me.GroupBox1.Location = New System.Drawing.Point(13, 12)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(132, 115)
        Me.GroupBox1.TabIndex = 46
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Part types"
        '
        'RebuildCheck
        '
        Me.RebuildCheck.AutoSize = True
        Me.RebuildCheck.Location = New System.Drawing.Point(23, 77)
        Me.RebuildCheck.Name = "RebuildCheck"
        Me.RebuildCheck.Size = New System.Drawing.Size(70, 18)
        Me.RebuildCheck.TabIndex = 2
        Me.RebuildCheck.Text = "Rebuilds"
        Me.RebuildCheck.UseVisualStyleBackColor = True
        '
        'BuyInCheck
        '
        Me.BuyInCheck.AutoSize = True
        Me.BuyInCheck.Location = New System.Drawing.Point(23, 53)
        Me.BuyInCheck.Name = "BuyInCheck"
        Me.BuyInCheck.Size = New System.Drawing.Size(66, 18)
        Me.BuyInCheck.TabIndex = 1
        Me.BuyInCheck.Text = "Buy-Ins"
        Me.BuyInCheck.UseVisualStyleBackColor = True
        '
        'InventoryCheck
        '
        Me.InventoryCheck.AutoSize = True
        Me.InventoryCheck.Checked = True
        Me.InventoryCheck.CheckState = System.Windows.Forms.CheckState.Checked
        Me.InventoryCheck.Location = New System.Drawing.Point(23, 29)
        Me.InventoryCheck.Name = "InventoryCheck"
        Me.InventoryCheck.Size = New System.Drawing.Size(79, 18)
        Me.InventoryCheck.TabIndex = 0
        Me.InventoryCheck.Text = "Inventory"
        Me.InventoryCheck.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.LocCatOpt2)
        Me.GroupBox2.Controls.Add(Me.LocCatOpt1)
        Me.GroupBox2.Controls.Add(Me.LocCatOpt0)
        Me.GroupBox2.Location = New System.Drawing.Point(161, 12)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(176, 115)
        Me.GroupBox2.TabIndex = 47
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Locations && Categories"
        '
        'LocCatOpt2
        '
        Me.LocCatOpt2.AutoSize = True
        Me.LocCatOpt2.Location = New System.Drawing.Point(18, 76)
        Me.LocCatOpt2.Name = "LocCatOpt2"
        Me.LocCatOpt2.Size = New System.Drawing.Size(125, 18)
        Me.LocCatOpt2.TabIndex = 2
        Me.LocCatOpt2.Text = "Selective locations"
        Me.LocCatOpt2.UseVisualStyleBackColor = True
        '
        'LocCatOpt1
        '
        Me.LocCatOpt1.AutoSize = True
        Me.LocCatOpt1.Location = New System.Drawing.Point(18, 52)
        Me.LocCatOpt1.Name = "LocCatOpt1"
        Me.LocCatOpt1.Size = New System.Drawing.Size(134, 18)
        Me.LocCatOpt1.TabIndex = 1
        Me.LocCatOpt1.Text = "Selective categories"
        Me.LocCatOpt1.UseVisualStyleBackColor = True
        '
        'LocCatOpt0
        '
        Me.LocCatOpt0.AutoSize = True
        Me.LocCatOpt0.Checked = True
        Me.LocCatOpt0.Location = New System.Drawing.Point(18, 28)
        Me.LocCatOpt0.Name = "LocCatOpt0"
        Me.LocCatOpt0.Size = New System.Drawing.Size(37, 18)
        Me.LocCatOpt0.TabIndex = 0
        Me.LocCatOpt0.TabStop = True
        Me.LocCatOpt0.Text = "All"
        Me.LocCatOpt0.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.NoZeroCheck)
        Me.GroupBox3.Controls.Add(Me.NoLocCheck)
        Me.GroupBox3.Controls.Add(Me.NoCatCheck)
        Me.GroupBox3.Location = New System.Drawing.Point(352, 12)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(250, 115)
        Me.GroupBox3.TabIndex = 48
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Options"
        '
        'NoZeroCheck
        '
        Me.NoZeroCheck.AutoSize = True
        Me.NoZeroCheck.Checked = True
        Me.NoZeroCheck.CheckState = System.Windows.Forms.CheckState.Checked
        Me.NoZeroCheck.Location = New System.Drawing.Point(23, 77)
        Me.NoZeroCheck.Name = "NoZeroCheck"
        Me.NoZeroCheck.Size = New System.Drawing.Size(203, 18)
        Me.NoZeroCheck.TabIndex = 2
        Me.NoZeroCheck.Text = "Exclude parts with zero on hand"
        Me.NoZeroCheck.UseVisualStyleBackColor = True
        '
        'NoLocCheck
        '
        Me.NoLocCheck.AutoSize = True
        Me.NoLocCheck.Checked = True
        Me.NoLocCheck.CheckState = System.Windows.Forms.CheckState.Checked
        Me.NoLocCheck.Location = New System.Drawing.Point(23, 53)
        Me.NoLocCheck.Name = "NoLocCheck"
        Me.NoLocCheck.Size = New System.Drawing.Size(191, 18)
        Me.NoLocCheck.TabIndex = 1
        Me.NoLocCheck.Text = "Exclude parts with no location"
        Me.NoLocCheck.UseVisualStyleBackColor = True
        '
        'NoCatCheck
        '
        Me.NoCatCheck.AutoSize = True
        Me.NoCatCheck.Checked = True
        Me.NoCatCheck.CheckState = System.Windows.Forms.CheckState.Checked
        Me.NoCatCheck.Location = New System.Drawing.Point(23, 29)
        Me.NoCatCheck.Name = "NoCatCheck"
        Me.NoCatCheck.Size = New System.Drawing.Size(197, 18)
        Me.NoCatCheck.TabIndex = 0
        Me.NoCatCheck.Text = "Exclude parts with no category"
        Me.NoCatCheck.UseVisualStyleBackColor = True
        '
        'NewStockTakeForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(617, 218)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.CancelBut)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "NewStockTakeForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "New Stocktake"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents OKBut As Button
    Friend WithEvents CancelBut As Button
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents RebuildCheck As CheckBox
    Friend WithEvents BuyInCheck As CheckBox
    Friend WithEvents InventoryCheck As CheckBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents LocCatOpt2 As RadioButton
    Friend WithEvents LocCatOpt1 As RadioButton
    Friend WithEvents LocCatOpt0 As RadioButton
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents NoZeroCheck As CheckBox
    Friend WithEvents NoLocCheck As CheckBox
    Friend WithEvents NoCatCheck As CheckBox
End Class
