<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LedgerForm
    Inherits Automation.MyBaseFormClass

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LedgerForm))
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.RestrictAmount = New System.Windows.Forms.CheckBox
        Me.Amount = New System.Windows.Forms.TextBox
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.RestrictRef = New System.Windows.Forms.CheckBox
        Me.Reference = New System.Windows.Forms.TextBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.RestrictAccount = New System.Windows.Forms.CheckBox
        Me.AccountID = New System.Windows.Forms.TextBox
        Me.SelectAccountBut = New System.Windows.Forms.Button
        Me.Account = New System.Windows.Forms.TextBox
        Me.PrintBut = New System.Windows.Forms.Button
        Me.EntryBut = New System.Windows.Forms.Button
        Me.DeleteBut = New System.Windows.Forms.Button
        Me.EditBut = New System.Windows.Forms.Button
        Me.DateFrame = New System.Windows.Forms.GroupBox
        Me.TypeCombo = New System.Windows.Forms.ComboBox
        Me.ChangeEndDateBut = New System.Windows.Forms.Button
        Me.ChangeStartDateBut = New System.Windows.Forms.Button
        Me.EndDate = New System.Windows.Forms.TextBox
        Me.StartDate = New System.Windows.Forms.TextBox
        Me.Label38 = New System.Windows.Forms.Label
        Me.Label37 = New System.Windows.Forms.Label
        Me.DateCombo = New System.Windows.Forms.ComboBox
        Me.OKBut = New System.Windows.Forms.Button
        Me.TransGrid = New TenTec.Windows.iGridLib.iGrid
        Me.IGrid1DefaultColHdrStyle = New TenTec.Windows.iGridLib.iGColHdrStyle
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.BasisCash = New System.Windows.Forms.RadioButton
        Me.BasisAccrual = New System.Windows.Forms.RadioButton
        Me.IGrid1DefaultCellStyle = New TenTec.Windows.iGridLib.iGCellStyle
        Me.IGrid1RowTextColCellStyle = New TenTec.Windows.iGridLib.iGCellStyle
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.DateFrame.SuspendLayout()
        CType(Me.TransGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox7
        '
        Me.GroupBox7.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.GroupBox7.Controls.Add(Me.RestrictAmount)
        Me.GroupBox7.Controls.Add(Me.Amount)
        Me.GroupBox7.Location = New System.Drawing.Point(764, 599)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(114, 80)
        Me.GroupBox7.TabIndex = 109
        Me.GroupBox7.TabStop = False
        '
        'RestrictAmount
        '
        Me.RestrictAmount.AutoSize = True
        Me.RestrictAmount.Location = New System.Drawing.Point(15, 19)
        Me.RestrictAmount.Name = "RestrictAmount"
        Me.RestrictAmount.Size = New System.Drawing.Size(70, 18)
        Me.RestrictAmount.TabIndex = 37
        Me.RestrictAmount.Text = "Amount"
        Me.RestrictAmount.UseVisualStyleBackColor = True
        '
        'Amount
        '
        Me.Amount.Location = New System.Drawing.Point(15, 43)
        Me.Amount.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Amount.MaxLength = 50
        Me.Amount.Name = "Amount"
        Me.Amount.Size = New System.Drawing.Size(83, 22)
        Me.Amount.TabIndex = 34
        Me.Amount.Tag = ""
        '
        'GroupBox6
        '
        Me.GroupBox6.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.GroupBox6.Controls.Add(Me.RestrictRef)
        Me.GroupBox6.Controls.Add(Me.Reference)
        Me.GroupBox6.Location = New System.Drawing.Point(644, 599)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(114, 80)
        Me.GroupBox6.TabIndex = 108
        Me.GroupBox6.TabStop = False
        '
        'RestrictRef
        '
        Me.RestrictRef.AutoSize = True
        Me.RestrictRef.Location = New System.Drawing.Point(15, 19)
        Me.RestrictRef.Name = "RestrictRef"
        Me.RestrictRef.Size = New System.Drawing.Size(82, 18)
        Me.RestrictRef.TabIndex = 37
        Me.RestrictRef.Text = "Reference"
        Me.RestrictRef.UseVisualStyleBackColor = True
        '
        'Reference
        '
        Me.Reference.Location = New System.Drawing.Point(15, 43)
        Me.Reference.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Reference.MaxLength = 50
        Me.Reference.Name = "Reference"
        Me.Reference.Size = New System.Drawing.Size(83, 22)
        Me.Reference.TabIndex = 34
        Me.Reference.Tag = ""
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.GroupBox1.Controls.Add(Me.RestrictAccount)
        Me.GroupBox1.Controls.Add(Me.AccountID)
        Me.GroupBox1.Controls.Add(Me.SelectAccountBut)
        Me.GroupBox1.Controls.Add(Me.Account)
        Me.GroupBox1.Location = New System.Drawing.Point(288, 599)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(350, 80)
        Me.GroupBox1.TabIndex = 107
        Me.GroupBox1.TabStop = False
        '
        'RestrictAccount
        '
        Me.RestrictAccount.AutoSize = True
        Me.RestrictAccount.Location = New System.Drawing.Point(15, 19)
        Me.RestrictAccount.Name = "RestrictAccount"
        Me.RestrictAccount.Size = New System.Drawing.Size(72, 18)
        Me.RestrictAccount.TabIndex = 37
        Me.RestrictAccount.Text = "Account"
        Me.RestrictAccount.UseVisualStyleBackColor = True
        '
        'AccountID
        '
        Me.AccountID.Location = New System.Drawing.Point(241, 15)
        Me.AccountID.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.AccountID.MaxLength = 100
        Me.AccountID.Name = "AccountID"
        Me.AccountID.Size = New System.Drawing.Size(62, 22)
        Me.AccountID.TabIndex = 36
        Me.AccountID.Tag = ""
        Me.AccountID.Visible = False
        '
        'SelectAccountBut
        '
        Me.SelectAccountBut.Location = New System.Drawing.Point(303, 42)
        Me.SelectAccountBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SelectAccountBut.Name = "SelectAccountBut"
        Me.SelectAccountBut.Size = New System.Drawing.Size(34, 24)
        Me.SelectAccountBut.TabIndex = 35
        Me.SelectAccountBut.Text = "..."
        Me.SelectAccountBut.UseVisualStyleBackColor = True
        '
        'Account
        '
        Me.Account.Location = New System.Drawing.Point(15, 43)
        Me.Account.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Account.MaxLength = 50
        Me.Account.Name = "Account"
        Me.Account.ReadOnly = True
        Me.Account.Size = New System.Drawing.Size(288, 22)
        Me.Account.TabIndex = 34
        Me.Account.Tag = ""
        '
        'PrintBut
        '
        Me.PrintBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.PrintBut.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.PrintBut.Image = CType(resources.GetObject("PrintBut.Image"), System.Drawing.Image)
        Me.PrintBut.Location = New System.Drawing.Point(731, 688)
        Me.PrintBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PrintBut.Name = "PrintBut"
        Me.PrintBut.Size = New System.Drawing.Size(78, 67)
        Me.PrintBut.TabIndex = 106
        Me.PrintBut.Text = "Print"
        Me.PrintBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PrintBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.PrintBut.UseVisualStyleBackColor = True
        '
        'EntryBut
        '
        Me.EntryBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.EntryBut.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.EntryBut.Image = CType(resources.GetObject("EntryBut.Image"), System.Drawing.Image)
        Me.EntryBut.Location = New System.Drawing.Point(645, 688)
        Me.EntryBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.EntryBut.Name = "EntryBut"
        Me.EntryBut.Size = New System.Drawing.Size(78, 67)
        Me.EntryBut.TabIndex = 105
        Me.EntryBut.Text = "Entry"
        Me.EntryBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.EntryBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.EntryBut.UseVisualStyleBackColor = True
        '
        'DeleteBut
        '
        Me.DeleteBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.DeleteBut.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.DeleteBut.Image = CType(resources.GetObject("DeleteBut.Image"), System.Drawing.Image)
        Me.DeleteBut.Location = New System.Drawing.Point(559, 688)
        Me.DeleteBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.DeleteBut.Name = "DeleteBut"
        Me.DeleteBut.Size = New System.Drawing.Size(78, 67)
        Me.DeleteBut.TabIndex = 104
        Me.DeleteBut.Text = "Delete"
        Me.DeleteBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.DeleteBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.DeleteBut.UseVisualStyleBackColor = True
        '
        'EditBut
        '
        Me.EditBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.EditBut.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.EditBut.Image = CType(resources.GetObject("EditBut.Image"), System.Drawing.Image)
        Me.EditBut.Location = New System.Drawing.Point(473, 688)
        Me.EditBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.EditBut.Name = "EditBut"
        Me.EditBut.Size = New System.Drawing.Size(78, 67)
        Me.EditBut.TabIndex = 103
        Me.EditBut.Text = "Edit"
        Me.EditBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.EditBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.EditBut.UseVisualStyleBackColor = True
        '
        'DateFrame
        '
        Me.DateFrame.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.DateFrame.Controls.Add(Me.TypeCombo)
        Me.DateFrame.Controls.Add(Me.ChangeEndDateBut)
        Me.DateFrame.Controls.Add(Me.ChangeStartDateBut)
        Me.DateFrame.Controls.Add(Me.EndDate)
        Me.DateFrame.Controls.Add(Me.StartDate)
        Me.DateFrame.Controls.Add(Me.Label38)
        Me.DateFrame.Controls.Add(Me.Label37)
        Me.DateFrame.Controls.Add(Me.DateCombo)
        Me.DateFrame.Location = New System.Drawing.Point(334, 12)
        Me.DateFrame.Name = "DateFrame"
        Me.DateFrame.Size = New System.Drawing.Size(593, 56)
        Me.DateFrame.TabIndex = 102
        Me.DateFrame.TabStop = False
        Me.DateFrame.Text = "Transactions to show"
        '
        'TypeCombo
        '
        Me.TypeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.TypeCombo.FormattingEnabled = True
        Me.TypeCombo.Items.AddRange(New Object() {"All types", "Invoices", "Receipts", "Bills", "Bill payments", "Supplier credits", "Deposits", "Payroll", "Journal entries", "Transfers", "Credit memos", "Stocktakes", "Inventory adjustments"})
        Me.TypeCombo.Location = New System.Drawing.Point(433, 21)
        Me.TypeCombo.Name = "TypeCombo"
        Me.TypeCombo.Size = New System.Drawing.Size(150, 22)
        Me.TypeCombo.TabIndex = 48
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
        Me.OKBut.Location = New System.Drawing.Point(1169, 688)
        Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 67)
        Me.OKBut.TabIndex = 101
        Me.OKBut.Text = "OK"
        Me.OKBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.OKBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.OKBut.UseVisualStyleBackColor = True
        '
        'TransGrid
        '
        Me.TransGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TransGrid.DefaultAutoGroupRow.Height = 19
        Me.TransGrid.DefaultCol.AllowGrouping = False
        Me.TransGrid.DefaultCol.AllowMoving = False
        Me.TransGrid.DefaultCol.ColHdrStyle = Me.IGrid1DefaultColHdrStyle
        Me.TransGrid.DefaultRow.Height = 19
        Me.TransGrid.DefaultRow.NormalCellHeight = 19
        Me.TransGrid.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.TransGrid.Footer.Visible = True
        Me.TransGrid.Header.Height = 18
        Me.TransGrid.Location = New System.Drawing.Point(13, 77)
        Me.TransGrid.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TransGrid.Name = "TransGrid"
        Me.TransGrid.ReadOnly = True
        Me.TransGrid.RowMode = True
        Me.TransGrid.Size = New System.Drawing.Size(1234, 519)
        Me.TransGrid.TabIndex = 100
        '
        'IGrid1DefaultColHdrStyle
        '
        Me.IGrid1DefaultColHdrStyle.BackColor = System.Drawing.SystemColors.Control
        Me.IGrid1DefaultColHdrStyle.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.GroupBox2.Controls.Add(Me.BasisCash)
        Me.GroupBox2.Controls.Add(Me.BasisAccrual)
        Me.GroupBox2.Location = New System.Drawing.Point(884, 599)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(89, 80)
        Me.GroupBox2.TabIndex = 110
        Me.GroupBox2.TabStop = False
        '
        'BasisCash
        '
        Me.BasisCash.AutoSize = True
        Me.BasisCash.Location = New System.Drawing.Point(11, 45)
        Me.BasisCash.Name = "BasisCash"
        Me.BasisCash.Size = New System.Drawing.Size(50, 18)
        Me.BasisCash.TabIndex = 1
        Me.BasisCash.TabStop = True
        Me.BasisCash.Text = "Cash"
        Me.BasisCash.UseVisualStyleBackColor = True
        '
        'BasisAccrual
        '
        Me.BasisAccrual.AutoSize = True
        Me.BasisAccrual.Location = New System.Drawing.Point(11, 18)
        Me.BasisAccrual.Name = "BasisAccrual"
        Me.BasisAccrual.Size = New System.Drawing.Size(64, 18)
        Me.BasisAccrual.TabIndex = 0
        Me.BasisAccrual.TabStop = True
        Me.BasisAccrual.Text = "Accrual"
        Me.BasisAccrual.UseVisualStyleBackColor = True
        '
        'LedgerForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1260, 767)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox7)
        Me.Controls.Add(Me.GroupBox6)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.PrintBut)
        Me.Controls.Add(Me.EntryBut)
        Me.Controls.Add(Me.DeleteBut)
        Me.Controls.Add(Me.EditBut)
        Me.Controls.Add(Me.DateFrame)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.TransGrid)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "LedgerForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "LedgerForm"
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.DateFrame.ResumeLayout(False)
        Me.DateFrame.PerformLayout()
        CType(Me.TransGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents RestrictAmount As System.Windows.Forms.CheckBox
    Friend WithEvents Amount As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents RestrictRef As System.Windows.Forms.CheckBox
    Friend WithEvents Reference As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RestrictAccount As System.Windows.Forms.CheckBox
    Friend WithEvents AccountID As System.Windows.Forms.TextBox
    Friend WithEvents SelectAccountBut As System.Windows.Forms.Button
    Friend WithEvents Account As System.Windows.Forms.TextBox
    Friend WithEvents PrintBut As System.Windows.Forms.Button
    Friend WithEvents EntryBut As System.Windows.Forms.Button
    Friend WithEvents DeleteBut As System.Windows.Forms.Button
    Friend WithEvents EditBut As System.Windows.Forms.Button
    Friend WithEvents DateFrame As System.Windows.Forms.GroupBox
    Friend WithEvents TypeCombo As System.Windows.Forms.ComboBox
    Friend WithEvents ChangeEndDateBut As System.Windows.Forms.Button
    Friend WithEvents ChangeStartDateBut As System.Windows.Forms.Button
    Friend WithEvents EndDate As System.Windows.Forms.TextBox
    Friend WithEvents StartDate As System.Windows.Forms.TextBox
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents DateCombo As System.Windows.Forms.ComboBox
    Friend WithEvents OKBut As System.Windows.Forms.Button
    Friend WithEvents TransGrid As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents BasisCash As System.Windows.Forms.RadioButton
    Friend WithEvents BasisAccrual As System.Windows.Forms.RadioButton
    Friend WithEvents IGrid1DefaultColHdrStyle As TenTec.Windows.iGridLib.iGColHdrStyle
    Friend WithEvents IGrid1DefaultCellStyle As TenTec.Windows.iGridLib.iGCellStyle
    Friend WithEvents IGrid1RowTextColCellStyle As TenTec.Windows.iGridLib.iGCellStyle
End Class
