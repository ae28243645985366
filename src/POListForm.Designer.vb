<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class POListForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(POListForm))
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.RestrictKey = New System.Windows.Forms.CheckBox()
        Me.Keyword = New System.Windows.Forms.TextBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.RestrictInv = New System.Windows.Forms.CheckBox()
        Me.InvNo = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.SubCheck = New System.Windows.Forms.CheckBox()
        Me.RestrictSupplier = New System.Windows.Forms.CheckBox()
        Me.SupplierID = New System.Windows.Forms.TextBox()
        Me.SelectSupplierBut = New System.Windows.Forms.Button()
        Me.Supplier = New System.Windows.Forms.TextBox()
        Me.RemoveBut = New System.Windows.Forms.Button()
        Me.StockBut = New System.Windows.Forms.Button()
        Me.LocateBut = New System.Windows.Forms.Button()
        Me.PaymentBut = New System.Windows.Forms.Button()
        Me.DateFrame = New System.Windows.Forms.GroupBox()
        Me.OutstandingCheck = New System.Windows.Forms.CheckBox()
        Me.TypeOption4 = New System.Windows.Forms.RadioButton()
        Me.TypeOption3 = New System.Windows.Forms.RadioButton()
        Me.TypeOption2 = New System.Windows.Forms.RadioButton()
        Me.TypeOption1 = New System.Windows.Forms.RadioButton()
        Me.DueDateCheck = New System.Windows.Forms.CheckBox()
        Me.ChangeEndDateBut = New System.Windows.Forms.Button()
        Me.ChangeStartDateBut = New System.Windows.Forms.Button()
        Me.EndDate = New System.Windows.Forms.TextBox()
        Me.StartDate = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.DateCombo = New System.Windows.Forms.ComboBox()
        Me.OKBut = New System.Windows.Forms.Button()
        Me.POGrid = New TenTec.Windows.iGridLib.iGrid()
        Me.IGrid1DefaultColHdrStyle = New TenTec.Windows.iGridLib.iGColHdrStyle()
        Me.DeleteBut = New System.Windows.Forms.Button()
        Me.NewBut = New System.Windows.Forms.Button()
        Me.EditBut = New System.Windows.Forms.Button()
        Me.IGrid1DefaultCellStyle = New TenTec.Windows.iGridLib.iGCellStyle()
        Me.IGrid1RowTextColCellStyle = New TenTec.Windows.iGridLib.iGCellStyle()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.DateFrame.SuspendLayout()
        CType(Me.POGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox5
        '
        Me.GroupBox5.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.GroupBox5.Controls.Add(Me.RestrictKey)
        Me.GroupBox5.Controls.Add(Me.Keyword)
        Me.GroupBox5.Location = New System.Drawing.Point(831, 630)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(164, 80)
        Me.GroupBox5.TabIndex = 109
        Me.GroupBox5.TabStop = False
        '
        'RestrictKey
        '
        Me.RestrictKey.AutoSize = True
        Me.RestrictKey.Location = New System.Drawing.Point(15, 19)
        Me.RestrictKey.Name = "RestrictKey"
        Me.RestrictKey.Size = New System.Drawing.Size(130, 18)
        Me.RestrictKey.TabIndex = 37
        Me.RestrictKey.Text = "Comment keyword"
        Me.RestrictKey.UseVisualStyleBackColor = True
        '
        'Keyword
        '
        Me.Keyword.Location = New System.Drawing.Point(15, 43)
        Me.Keyword.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Keyword.MaxLength = 50
        Me.Keyword.Name = "Keyword"
        Me.Keyword.Size = New System.Drawing.Size(133, 22)
        Me.Keyword.TabIndex = 34
        Me.Keyword.Tag = ""
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.GroupBox2.Controls.Add(Me.RestrictInv)
        Me.GroupBox2.Controls.Add(Me.InvNo)
        Me.GroupBox2.Location = New System.Drawing.Point(711, 630)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(114, 80)
        Me.GroupBox2.TabIndex = 108
        Me.GroupBox2.TabStop = False
        '
        'RestrictInv
        '
        Me.RestrictInv.AutoSize = True
        Me.RestrictInv.Location = New System.Drawing.Point(15, 19)
        Me.RestrictInv.Name = "RestrictInv"
        Me.RestrictInv.Size = New System.Drawing.Size(74, 18)
        Me.RestrictInv.TabIndex = 37
        Me.RestrictInv.Text = "Invoice#"
        Me.RestrictInv.UseVisualStyleBackColor = True
        '
        'InvNo
        '
        Me.InvNo.Location = New System.Drawing.Point(15, 43)
        Me.InvNo.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.InvNo.MaxLength = 50
        Me.InvNo.Name = "InvNo"
        Me.InvNo.Size = New System.Drawing.Size(83, 22)
        Me.InvNo.TabIndex = 34
        Me.InvNo.Tag = ""
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.GroupBox1.Controls.Add(Me.SubCheck)
        Me.GroupBox1.Controls.Add(Me.RestrictSupplier)
        Me.GroupBox1.Controls.Add(Me.SupplierID)
        Me.GroupBox1.Controls.Add(Me.SelectSupplierBut)
        Me.GroupBox1.Controls.Add(Me.Supplier)
        Me.GroupBox1.Location = New System.Drawing.Point(402, 630)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(303, 80)
        Me.GroupBox1.TabIndex = 107
        Me.GroupBox1.TabStop = False
        '
        'SubCheck
        '
        Me.SubCheck.AutoSize = True
        Me.SubCheck.Location = New System.Drawing.Point(148, 19)
        Me.SubCheck.Name = "SubCheck"
        Me.SubCheck.Size = New System.Drawing.Size(142, 18)
        Me.SubCheck.TabIndex = 38
        Me.SubCheck.Text = "Include sub-accounts"
        Me.SubCheck.UseVisualStyleBackColor = True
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
        Me.SupplierID.Location = New System.Drawing.Point(87, 0)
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
        'RemoveBut
        '
        Me.RemoveBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.RemoveBut.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.RemoveBut.Image = CType(resources.GetObject("RemoveBut.Image"), System.Drawing.Image)
        Me.RemoveBut.Location = New System.Drawing.Point(917, 719)
        Me.RemoveBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.RemoveBut.Name = "RemoveBut"
        Me.RemoveBut.Size = New System.Drawing.Size(78, 67)
        Me.RemoveBut.TabIndex = 106
        Me.RemoveBut.Text = "Remove"
        Me.RemoveBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.RemoveBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.RemoveBut.UseVisualStyleBackColor = True
        '
        'StockBut
        '
        Me.StockBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.StockBut.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.StockBut.Image = CType(resources.GetObject("StockBut.Image"), System.Drawing.Image)
        Me.StockBut.Location = New System.Drawing.Point(831, 719)
        Me.StockBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.StockBut.Name = "StockBut"
        Me.StockBut.Size = New System.Drawing.Size(78, 67)
        Me.StockBut.TabIndex = 105
        Me.StockBut.Text = "Stock"
        Me.StockBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.StockBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.StockBut.UseVisualStyleBackColor = True
        '
        'LocateBut
        '
        Me.LocateBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.LocateBut.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.LocateBut.Image = CType(resources.GetObject("LocateBut.Image"), System.Drawing.Image)
        Me.LocateBut.Location = New System.Drawing.Point(745, 719)
        Me.LocateBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.LocateBut.Name = "LocateBut"
        Me.LocateBut.Size = New System.Drawing.Size(78, 67)
        Me.LocateBut.TabIndex = 104
        Me.LocateBut.Text = "Locate"
        Me.LocateBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.LocateBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.LocateBut.UseVisualStyleBackColor = True
        '
        'PaymentBut
        '
        Me.PaymentBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.PaymentBut.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.PaymentBut.Image = CType(resources.GetObject("PaymentBut.Image"), System.Drawing.Image)
        Me.PaymentBut.Location = New System.Drawing.Point(659, 719)
        Me.PaymentBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PaymentBut.Name = "PaymentBut"
        Me.PaymentBut.Size = New System.Drawing.Size(78, 67)
        Me.PaymentBut.TabIndex = 103
        Me.PaymentBut.Text = "Payment"
        Me.PaymentBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PaymentBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.PaymentBut.UseVisualStyleBackColor = True
        '
        'DateFrame
        '
        Me.DateFrame.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.DateFrame.Controls.Add(Me.OutstandingCheck)
        Me.DateFrame.Controls.Add(Me.TypeOption4)
        Me.DateFrame.Controls.Add(Me.TypeOption3)
        Me.DateFrame.Controls.Add(Me.TypeOption2)
        Me.DateFrame.Controls.Add(Me.TypeOption1)
        Me.DateFrame.Controls.Add(Me.DueDateCheck)
        Me.DateFrame.Controls.Add(Me.ChangeEndDateBut)
        Me.DateFrame.Controls.Add(Me.ChangeStartDateBut)
        Me.DateFrame.Controls.Add(Me.EndDate)
        Me.DateFrame.Controls.Add(Me.StartDate)
        Me.DateFrame.Controls.Add(Me.Label38)
        Me.DateFrame.Controls.Add(Me.Label37)
        Me.DateFrame.Controls.Add(Me.DateCombo)
        Me.DateFrame.Location = New System.Drawing.Point(166, 8)
        Me.DateFrame.Name = "DateFrame"
        Me.DateFrame.Size = New System.Drawing.Size(1065, 56)
        Me.DateFrame.TabIndex = 101
        Me.DateFrame.TabStop = False
        Me.DateFrame.Text = "Transactions to show"
        '
        'OutstandingCheck
        '
        Me.OutstandingCheck.AutoSize = True
        Me.OutstandingCheck.Location = New System.Drawing.Point(438, 21)
        Me.OutstandingCheck.Name = "OutstandingCheck"
        Me.OutstandingCheck.Size = New System.Drawing.Size(93, 18)
        Me.OutstandingCheck.TabIndex = 53
        Me.OutstandingCheck.Text = "Outstanding"
        Me.OutstandingCheck.UseVisualStyleBackColor = True
        '
        'TypeOption4
        '
        Me.TypeOption4.Appearance = System.Windows.Forms.Appearance.Button
        Me.TypeOption4.Location = New System.Drawing.Point(323, 17)
        Me.TypeOption4.Name = "TypeOption4"
        Me.TypeOption4.Size = New System.Drawing.Size(105, 27)
        Me.TypeOption4.TabIndex = 52
        Me.TypeOption4.Text = "Orders"
        Me.TypeOption4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.TypeOption4.UseVisualStyleBackColor = True
        '
        'TypeOption3
        '
        Me.TypeOption3.Appearance = System.Windows.Forms.Appearance.Button
        Me.TypeOption3.Location = New System.Drawing.Point(219, 17)
        Me.TypeOption3.Name = "TypeOption3"
        Me.TypeOption3.Size = New System.Drawing.Size(105, 27)
        Me.TypeOption3.TabIndex = 51
        Me.TypeOption3.Text = "Bills && credits"
        Me.TypeOption3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.TypeOption3.UseVisualStyleBackColor = True
        '
        'TypeOption2
        '
        Me.TypeOption2.Appearance = System.Windows.Forms.Appearance.Button
        Me.TypeOption2.Location = New System.Drawing.Point(115, 17)
        Me.TypeOption2.Name = "TypeOption2"
        Me.TypeOption2.Size = New System.Drawing.Size(105, 27)
        Me.TypeOption2.TabIndex = 50
        Me.TypeOption2.Text = "Credits"
        Me.TypeOption2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.TypeOption2.UseVisualStyleBackColor = True
        '
        'TypeOption1
        '
        Me.TypeOption1.Appearance = System.Windows.Forms.Appearance.Button
        Me.TypeOption1.Checked = True
        Me.TypeOption1.Location = New System.Drawing.Point(11, 17)
        Me.TypeOption1.Name = "TypeOption1"
        Me.TypeOption1.Size = New System.Drawing.Size(105, 27)
        Me.TypeOption1.TabIndex = 49
        Me.TypeOption1.TabStop = True
        Me.TypeOption1.Text = "Bills"
        Me.TypeOption1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.TypeOption1.UseVisualStyleBackColor = True
        '
        'DueDateCheck
        '
        Me.DueDateCheck.AutoSize = True
        Me.DueDateCheck.Location = New System.Drawing.Point(974, 21)
        Me.DueDateCheck.Name = "DueDateCheck"
        Me.DueDateCheck.Size = New System.Drawing.Size(77, 18)
        Me.DueDateCheck.TabIndex = 48
        Me.DueDateCheck.Text = "Due date"
        Me.DueDateCheck.UseVisualStyleBackColor = True
        '
        'ChangeEndDateBut
        '
        Me.ChangeEndDateBut.Location = New System.Drawing.Point(940, 18)
        Me.ChangeEndDateBut.Name = "ChangeEndDateBut"
        Me.ChangeEndDateBut.Size = New System.Drawing.Size(16, 24)
        Me.ChangeEndDateBut.TabIndex = 47
        Me.ChangeEndDateBut.UseVisualStyleBackColor = True
        '
        'ChangeStartDateBut
        '
        Me.ChangeStartDateBut.Location = New System.Drawing.Point(823, 18)
        Me.ChangeStartDateBut.Name = "ChangeStartDateBut"
        Me.ChangeStartDateBut.Size = New System.Drawing.Size(16, 24)
        Me.ChangeStartDateBut.TabIndex = 46
        Me.ChangeStartDateBut.UseVisualStyleBackColor = True
        '
        'EndDate
        '
        Me.EndDate.Location = New System.Drawing.Point(872, 19)
        Me.EndDate.Margin = New System.Windows.Forms.Padding(5)
        Me.EndDate.MaxLength = 100
        Me.EndDate.Name = "EndDate"
        Me.EndDate.Size = New System.Drawing.Size(68, 22)
        Me.EndDate.TabIndex = 45
        Me.EndDate.Tag = ""
        '
        'StartDate
        '
        Me.StartDate.Location = New System.Drawing.Point(755, 19)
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
        Me.Label38.Location = New System.Drawing.Point(847, 22)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(22, 14)
        Me.Label38.TabIndex = 43
        Me.Label38.Text = "To"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(716, 22)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(34, 14)
        Me.Label37.TabIndex = 42
        Me.Label37.Text = "From"
        '
        'DateCombo
        '
        Me.DateCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DateCombo.FormattingEnabled = True
        Me.DateCombo.Location = New System.Drawing.Point(550, 19)
        Me.DateCombo.Name = "DateCombo"
        Me.DateCombo.Size = New System.Drawing.Size(150, 22)
        Me.DateCombo.TabIndex = 41
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBut.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OKBut.Image = CType(resources.GetObject("OKBut.Image"), System.Drawing.Image)
        Me.OKBut.Location = New System.Drawing.Point(1305, 719)
        Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 67)
        Me.OKBut.TabIndex = 100
        Me.OKBut.Text = "OK"
        Me.OKBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.OKBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.OKBut.UseVisualStyleBackColor = True
        '
        'POGrid
        '
        Me.POGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.POGrid.DefaultAutoGroupRow.Height = 19
        Me.POGrid.DefaultCol.AllowGrouping = False
        Me.POGrid.DefaultCol.AllowMoving = False
        Me.POGrid.DefaultCol.ColHdrStyle = Me.IGrid1DefaultColHdrStyle
        Me.POGrid.DefaultRow.Height = 19
        Me.POGrid.DefaultRow.NormalCellHeight = 19
        Me.POGrid.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.POGrid.Footer.Visible = True
        Me.POGrid.Header.Height = 18
        Me.POGrid.Location = New System.Drawing.Point(13, 77)
        Me.POGrid.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.POGrid.Name = "POGrid"
        Me.POGrid.ReadOnly = True
        Me.POGrid.RowMode = True
        Me.POGrid.Size = New System.Drawing.Size(1370, 547)
        Me.POGrid.TabIndex = 99
        '
        'IGrid1DefaultColHdrStyle
        '
        Me.IGrid1DefaultColHdrStyle.BackColor = System.Drawing.SystemColors.Control
        Me.IGrid1DefaultColHdrStyle.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'DeleteBut
        '
        Me.DeleteBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.DeleteBut.Image = CType(resources.GetObject("DeleteBut.Image"), System.Drawing.Image)
        Me.DeleteBut.Location = New System.Drawing.Point(573, 719)
        Me.DeleteBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.DeleteBut.Name = "DeleteBut"
        Me.DeleteBut.Size = New System.Drawing.Size(78, 67)
        Me.DeleteBut.TabIndex = 112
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
        Me.NewBut.Location = New System.Drawing.Point(487, 719)
        Me.NewBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.NewBut.Name = "NewBut"
        Me.NewBut.Size = New System.Drawing.Size(78, 67)
        Me.NewBut.TabIndex = 111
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
        Me.EditBut.Location = New System.Drawing.Point(402, 719)
        Me.EditBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.EditBut.Name = "EditBut"
        Me.EditBut.Size = New System.Drawing.Size(78, 67)
        Me.EditBut.TabIndex = 110
        Me.EditBut.TabStop = False
        Me.EditBut.Text = "Edit"
        Me.EditBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.EditBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.EditBut.UseMnemonic = False
        Me.EditBut.UseVisualStyleBackColor = True
        '
        'POListForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1396, 798)
        Me.Controls.Add(Me.DeleteBut)
        Me.Controls.Add(Me.NewBut)
        Me.Controls.Add(Me.EditBut)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.RemoveBut)
        Me.Controls.Add(Me.StockBut)
        Me.Controls.Add(Me.LocateBut)
        Me.Controls.Add(Me.PaymentBut)
        Me.Controls.Add(Me.DateFrame)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.POGrid)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "POListForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Purchasing"
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.DateFrame.ResumeLayout(False)
        Me.DateFrame.PerformLayout()
        CType(Me.POGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBox5 As GroupBox
    Friend WithEvents RestrictKey As CheckBox
    Friend WithEvents Keyword As TextBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents RestrictInv As CheckBox
    Friend WithEvents InvNo As TextBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents RestrictSupplier As CheckBox
    Friend WithEvents SupplierID As TextBox
    Friend WithEvents SelectSupplierBut As Button
    Friend WithEvents Supplier As TextBox
    Friend WithEvents RemoveBut As Button
    Friend WithEvents StockBut As Button
    Friend WithEvents LocateBut As Button
    Friend WithEvents PaymentBut As Button
    Friend WithEvents DateFrame As GroupBox
    Friend WithEvents ChangeEndDateBut As Button
    Friend WithEvents ChangeStartDateBut As Button
    Friend WithEvents EndDate As TextBox
    Friend WithEvents StartDate As TextBox
    Friend WithEvents Label38 As Label
    Friend WithEvents Label37 As Label
    Friend WithEvents DateCombo As ComboBox
    Friend WithEvents OKBut As Button
    Friend WithEvents POGrid As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents SubCheck As CheckBox
    Friend WithEvents OutstandingCheck As CheckBox
    Friend WithEvents TypeOption4 As RadioButton
    Friend WithEvents TypeOption3 As RadioButton
    Friend WithEvents TypeOption2 As RadioButton
    Friend WithEvents TypeOption1 As RadioButton
    Friend WithEvents DueDateCheck As CheckBox
    Friend WithEvents DeleteBut As Button
    Friend WithEvents NewBut As Button
    Friend WithEvents EditBut As Button
    Friend WithEvents IGrid1DefaultColHdrStyle As TenTec.Windows.iGridLib.iGColHdrStyle
    Friend WithEvents IGrid1DefaultCellStyle As TenTec.Windows.iGridLib.iGCellStyle
    Friend WithEvents IGrid1RowTextColCellStyle As TenTec.Windows.iGridLib.iGCellStyle
End Class
