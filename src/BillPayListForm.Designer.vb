<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BillPayListForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BillPayListForm))
        Me.ExportBut = New System.Windows.Forms.Button()
        Me.DeleteBut = New System.Windows.Forms.Button()
        Me.NewBut = New System.Windows.Forms.Button()
        Me.EditBut = New System.Windows.Forms.Button()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.RestrictInv = New System.Windows.Forms.CheckBox()
        Me.InvNo = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.RestrictSupplier = New System.Windows.Forms.CheckBox()
        Me.SupplierID = New System.Windows.Forms.TextBox()
        Me.SelectSupplierBut = New System.Windows.Forms.Button()
        Me.Supplier = New System.Windows.Forms.TextBox()
        Me.PrintBut = New System.Windows.Forms.Button()
        Me.DateFrame = New System.Windows.Forms.GroupBox()
        Me.MediaCombo = New System.Windows.Forms.ComboBox()
        Me.TypeCombo = New System.Windows.Forms.ComboBox()
        Me.OnHold = New System.Windows.Forms.CheckBox()
        Me.Unallocated = New System.Windows.Forms.CheckBox()
        Me.ChangeEndDateBut = New System.Windows.Forms.Button()
        Me.ChangeStartDateBut = New System.Windows.Forms.Button()
        Me.EndDate = New System.Windows.Forms.TextBox()
        Me.StartDate = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.DateCombo = New System.Windows.Forms.ComboBox()
        Me.OKBut = New System.Windows.Forms.Button()
        Me.BillGrid = New TenTec.Windows.iGridLib.iGrid()
        Me.IGrid1DefaultColHdrStyle = New TenTec.Windows.iGridLib.iGColHdrStyle()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.DateFrame.SuspendLayout()
        CType(Me.BillGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ExportBut
        '
        Me.ExportBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ExportBut.Image = CType(resources.GetObject("ExportBut.Image"), System.Drawing.Image)
        Me.ExportBut.Location = New System.Drawing.Point(639, 682)
        Me.ExportBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ExportBut.Name = "ExportBut"
        Me.ExportBut.Size = New System.Drawing.Size(78, 67)
        Me.ExportBut.TabIndex = 130
        Me.ExportBut.TabStop = False
        Me.ExportBut.Text = "Export"
        Me.ExportBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ExportBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ExportBut.UseMnemonic = False
        Me.ExportBut.UseVisualStyleBackColor = True
        '
        'DeleteBut
        '
        Me.DeleteBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.DeleteBut.Image = CType(resources.GetObject("DeleteBut.Image"), System.Drawing.Image)
        Me.DeleteBut.Location = New System.Drawing.Point(553, 682)
        Me.DeleteBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.DeleteBut.Name = "DeleteBut"
        Me.DeleteBut.Size = New System.Drawing.Size(78, 67)
        Me.DeleteBut.TabIndex = 128
        Me.DeleteBut.TabStop = False
        Me.DeleteBut.Text = "Delete"
        Me.DeleteBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.DeleteBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.DeleteBut.UseMnemonic = False
        Me.DeleteBut.UseVisualStyleBackColor = True
        '
        'NewBut
        '
        Me.NewBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.NewBut.Image = CType(resources.GetObject("NewBut.Image"), System.Drawing.Image)
        Me.NewBut.Location = New System.Drawing.Point(467, 682)
        Me.NewBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.NewBut.Name = "NewBut"
        Me.NewBut.Size = New System.Drawing.Size(78, 67)
        Me.NewBut.TabIndex = 127
        Me.NewBut.TabStop = False
        Me.NewBut.Text = "New"
        Me.NewBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.NewBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.NewBut.UseMnemonic = False
        Me.NewBut.UseVisualStyleBackColor = True
        '
        'EditBut
        '
        Me.EditBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.EditBut.Image = CType(resources.GetObject("EditBut.Image"), System.Drawing.Image)
        Me.EditBut.Location = New System.Drawing.Point(381, 682)
        Me.EditBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.EditBut.Name = "EditBut"
        Me.EditBut.Size = New System.Drawing.Size(78, 67)
        Me.EditBut.TabIndex = 126
        Me.EditBut.TabStop = False
        Me.EditBut.Text = "Edit"
        Me.EditBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.EditBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.EditBut.UseMnemonic = False
        Me.EditBut.UseVisualStyleBackColor = True
        '
        'GroupBox7
        '
        Me.GroupBox7.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.GroupBox7.Controls.Add(Me.RestrictInv)
        Me.GroupBox7.Controls.Add(Me.InvNo)
        Me.GroupBox7.Location = New System.Drawing.Point(672, 593)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(150, 80)
        Me.GroupBox7.TabIndex = 125
        Me.GroupBox7.TabStop = False
        '
        'RestrictInv
        '
        Me.RestrictInv.AutoSize = True
        Me.RestrictInv.Location = New System.Drawing.Point(15, 19)
        Me.RestrictInv.Name = "RestrictInv"
        Me.RestrictInv.Size = New System.Drawing.Size(122, 18)
        Me.RestrictInv.TabIndex = 37
        Me.RestrictInv.Text = "Allocated to Inv#"
        Me.RestrictInv.UseVisualStyleBackColor = True
        '
        'InvNo
        '
        Me.InvNo.Location = New System.Drawing.Point(15, 43)
        Me.InvNo.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.InvNo.MaxLength = 50
        Me.InvNo.Name = "InvNo"
        Me.InvNo.Size = New System.Drawing.Size(119, 22)
        Me.InvNo.TabIndex = 34
        Me.InvNo.Tag = ""
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.GroupBox1.Controls.Add(Me.RestrictSupplier)
        Me.GroupBox1.Controls.Add(Me.SupplierID)
        Me.GroupBox1.Controls.Add(Me.SelectSupplierBut)
        Me.GroupBox1.Controls.Add(Me.Supplier)
        Me.GroupBox1.Location = New System.Drawing.Point(363, 593)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(303, 80)
        Me.GroupBox1.TabIndex = 124
        Me.GroupBox1.TabStop = False
        '
        'RestrictSupplier
        '
        Me.RestrictSupplier.AutoSize = True
        Me.RestrictSupplier.Location = New System.Drawing.Point(15, 19)
        Me.RestrictSupplier.Name = "RestrictSupplier"
        Me.RestrictSupplier.Size = New System.Drawing.Size(69, 18)
        Me.RestrictSupplier.TabIndex = 37
        Me.RestrictSupplier.Text = "Supplier"
        Me.RestrictSupplier.UseVisualStyleBackColor = True
        '
        'SupplierID
        '
        Me.SupplierID.Location = New System.Drawing.Point(158, 19)
        Me.SupplierID.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SupplierID.MaxLength = 100
        Me.SupplierID.Name = "SupplierID"
        Me.SupplierID.Size = New System.Drawing.Size(62, 22)
        Me.SupplierID.TabIndex = 36
        Me.SupplierID.Tag = ""
        Me.SupplierID.Visible = False
        '
        'SelectSupplierBut
        '
        Me.SelectSupplierBut.Location = New System.Drawing.Point(256, 42)
        Me.SelectSupplierBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SelectSupplierBut.Name = "SelectSupplierBut"
        Me.SelectSupplierBut.Size = New System.Drawing.Size(34, 24)
        Me.SelectSupplierBut.TabIndex = 35
        Me.SelectSupplierBut.Text = "..."
        Me.SelectSupplierBut.UseVisualStyleBackColor = True
        '
        'Supplier
        '
        Me.Supplier.Location = New System.Drawing.Point(15, 43)
        Me.Supplier.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Supplier.MaxLength = 50
        Me.Supplier.Name = "Supplier"
        Me.Supplier.ReadOnly = True
        Me.Supplier.Size = New System.Drawing.Size(241, 22)
        Me.Supplier.TabIndex = 34
        Me.Supplier.Tag = ""
        '
        'PrintBut
        '
        Me.PrintBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.PrintBut.DialogResult = System.Windows.Forms.DialogResult.None
        Me.PrintBut.Image = CType(resources.GetObject("PrintBut.Image"), System.Drawing.Image)
        Me.PrintBut.Location = New System.Drawing.Point(725, 682)
        Me.PrintBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PrintBut.Name = "PrintBut"
        Me.PrintBut.Size = New System.Drawing.Size(78, 67)
        Me.PrintBut.TabIndex = 123
        Me.PrintBut.Text = "Print"
        Me.PrintBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.PrintBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.PrintBut.UseVisualStyleBackColor = True
        '
        'DateFrame
        '
        Me.DateFrame.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.DateFrame.Controls.Add(Me.MediaCombo)
        Me.DateFrame.Controls.Add(Me.TypeCombo)
        Me.DateFrame.Controls.Add(Me.OnHold)
        Me.DateFrame.Controls.Add(Me.Unallocated)
        Me.DateFrame.Controls.Add(Me.ChangeEndDateBut)
        Me.DateFrame.Controls.Add(Me.ChangeStartDateBut)
        Me.DateFrame.Controls.Add(Me.EndDate)
        Me.DateFrame.Controls.Add(Me.StartDate)
        Me.DateFrame.Controls.Add(Me.Label38)
        Me.DateFrame.Controls.Add(Me.Label37)
        Me.DateFrame.Controls.Add(Me.DateCombo)
        Me.DateFrame.Location = New System.Drawing.Point(129, 12)
        Me.DateFrame.Name = "DateFrame"
        Me.DateFrame.Size = New System.Drawing.Size(926, 56)
        Me.DateFrame.TabIndex = 122
        Me.DateFrame.TabStop = False
        Me.DateFrame.Text = "Transactions to show"
        '
        'MediaCombo
        '
        Me.MediaCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.MediaCombo.FormattingEnabled = True
        Me.MediaCombo.Items.AddRange(New Object() {"Cash", "Cheque", "Credit card", "EFT", "Star card"})
        Me.MediaCombo.Location = New System.Drawing.Point(710, 21)
        Me.MediaCombo.Name = "MediaCombo"
        Me.MediaCombo.Size = New System.Drawing.Size(118, 22)
        Me.MediaCombo.TabIndex = 51
        '
        'TypeCombo
        '
        Me.TypeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TypeCombo.FormattingEnabled = True
        Me.TypeCombo.Items.AddRange(New Object() {"All types", "Bills/Supplier credits", "Super/Tax payments"})
        Me.TypeCombo.Location = New System.Drawing.Point(441, 21)
        Me.TypeCombo.Name = "TypeCombo"
        Me.TypeCombo.Size = New System.Drawing.Size(150, 22)
        Me.TypeCombo.TabIndex = 50
        '
        'OnHold
        '
        Me.OnHold.AutoSize = True
        Me.OnHold.Location = New System.Drawing.Point(851, 23)
        Me.OnHold.Name = "OnHold"
        Me.OnHold.Size = New System.Drawing.Size(69, 18)
        Me.OnHold.TabIndex = 49
        Me.OnHold.Text = "On hold"
        Me.OnHold.UseVisualStyleBackColor = True
        '
        'Unallocated
        '
        Me.Unallocated.AutoSize = True
        Me.Unallocated.Location = New System.Drawing.Point(606, 23)
        Me.Unallocated.Name = "Unallocated"
        Me.Unallocated.Size = New System.Drawing.Size(89, 18)
        Me.Unallocated.TabIndex = 48
        Me.Unallocated.Text = "Unallocated"
        Me.Unallocated.UseVisualStyleBackColor = True
        '
        'ChangeEndDateBut
        '
        Me.ChangeEndDateBut.Location = New System.Drawing.Point(402, 20)
        Me.ChangeEndDateBut.Name = "ChangeEndDateBut"
        Me.ChangeEndDateBut.Size = New System.Drawing.Size(16, 24)
        Me.ChangeEndDateBut.TabIndex = 47
        Me.ChangeEndDateBut.UseVisualStyleBackColor = True
        '
        'ChangeStartDateBut
        '
        Me.ChangeStartDateBut.Location = New System.Drawing.Point(285, 20)
        Me.ChangeStartDateBut.Name = "ChangeStartDateBut"
        Me.ChangeStartDateBut.Size = New System.Drawing.Size(16, 24)
        Me.ChangeStartDateBut.TabIndex = 46
        Me.ChangeStartDateBut.UseVisualStyleBackColor = True
        '
        'EndDate
        '
        Me.EndDate.Location = New System.Drawing.Point(334, 21)
        Me.EndDate.Margin = New System.Windows.Forms.Padding(5)
        Me.EndDate.MaxLength = 100
        Me.EndDate.Name = "EndDate"
        Me.EndDate.Size = New System.Drawing.Size(68, 22)
        Me.EndDate.TabIndex = 45
        Me.EndDate.Tag = ""
        '
        'StartDate
        '
        Me.StartDate.Location = New System.Drawing.Point(217, 21)
        Me.StartDate.Margin = New System.Windows.Forms.Padding(5)
        Me.StartDate.MaxLength = 100
        Me.StartDate.Name = "StartDate"
        Me.StartDate.Size = New System.Drawing.Size(68, 22)
        Me.StartDate.TabIndex = 44
        Me.StartDate.Tag = ""
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(309, 24)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(22, 14)
        Me.Label38.TabIndex = 43
        Me.Label38.Text = "To"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(178, 24)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(34, 14)
        Me.Label37.TabIndex = 42
        Me.Label37.Text = "From"
        '
        'DateCombo
        '
        Me.DateCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DateCombo.FormattingEnabled = True
        Me.DateCombo.Location = New System.Drawing.Point(10, 21)
        Me.DateCombo.Name = "DateCombo"
        Me.DateCombo.Size = New System.Drawing.Size(150, 22)
        Me.DateCombo.TabIndex = 41
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBut.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OKBut.Image = CType(resources.GetObject("OKBut.Image"), System.Drawing.Image)
        Me.OKBut.Location = New System.Drawing.Point(1093, 682)
        Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 67)
        Me.OKBut.TabIndex = 121
        Me.OKBut.Text = "OK"
        Me.OKBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.OKBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.OKBut.UseVisualStyleBackColor = True
        '
        'BillGrid
        '
        Me.BillGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BillGrid.DefaultAutoGroupRow.Height = 19
        Me.BillGrid.DefaultCol.AllowGrouping = False
        Me.BillGrid.DefaultCol.AllowMoving = False
        Me.BillGrid.DefaultCol.ColHdrStyle = Me.IGrid1DefaultColHdrStyle
        Me.BillGrid.DefaultRow.Height = 19
        Me.BillGrid.DefaultRow.NormalCellHeight = 19
        Me.BillGrid.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.BillGrid.Footer.Visible = True
        Me.BillGrid.Header.Height = 18
        Me.BillGrid.Location = New System.Drawing.Point(13, 77)
        Me.BillGrid.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.BillGrid.Name = "BillGrid"
        Me.BillGrid.ReadOnly = True
        Me.BillGrid.RowMode = True
        Me.BillGrid.Size = New System.Drawing.Size(1158, 513)
        Me.BillGrid.TabIndex = 120
        '
        'IGrid1DefaultColHdrStyle
        '
        Me.IGrid1DefaultColHdrStyle.BackColor = System.Drawing.SystemColors.Control
        Me.IGrid1DefaultColHdrStyle.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'BillPayListForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1184, 761)
        Me.Controls.Add(Me.ExportBut)
        Me.Controls.Add(Me.DeleteBut)
        Me.Controls.Add(Me.NewBut)
        Me.Controls.Add(Me.EditBut)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.PrintBut)
        Me.Controls.Add(Me.DateFrame)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.BillGrid)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "BillPayListForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Bill payments"
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.DateFrame.ResumeLayout(False)
        Me.DateFrame.PerformLayout()
        CType(Me.BillGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ExportBut As Button
    Friend WithEvents DeleteBut As Button
    Friend WithEvents NewBut As Button
    Friend WithEvents EditBut As Button
    Friend WithEvents GroupBox7 As GroupBox
    Friend WithEvents RestrictInv As CheckBox
    Friend WithEvents InvNo As TextBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents RestrictSupplier As CheckBox
    Friend WithEvents SupplierID As TextBox
    Friend WithEvents SelectSupplierBut As Button
    Friend WithEvents Supplier As TextBox
    Friend WithEvents PrintBut As Button
    Friend WithEvents DateFrame As GroupBox
    Friend WithEvents OnHold As CheckBox
    Friend WithEvents Unallocated As CheckBox
    Friend WithEvents ChangeEndDateBut As Button
    Friend WithEvents ChangeStartDateBut As Button
    Friend WithEvents EndDate As TextBox
    Friend WithEvents StartDate As TextBox
    Friend WithEvents Label38 As Label
    Friend WithEvents Label37 As Label
    Friend WithEvents DateCombo As ComboBox
    Friend WithEvents OKBut As Button
    Friend WithEvents BillGrid As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents TypeCombo As ComboBox
    Friend WithEvents MediaCombo As ComboBox
    Friend WithEvents IGrid1DefaultColHdrStyle As TenTec.Windows.iGridLib.iGColHdrStyle
End Class
