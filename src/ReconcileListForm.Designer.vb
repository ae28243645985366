<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ReconcileListForm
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
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ReconcileListForm))
		Me.GroupBox1 = New System.Windows.Forms.GroupBox()
		Me.RestrictAccount = New System.Windows.Forms.CheckBox()
		Me.AccountID = New System.Windows.Forms.TextBox()
		Me.SelectAccountBut = New System.Windows.Forms.Button()
		Me.Account = New System.Windows.Forms.TextBox()
		Me.DateFrame = New System.Windows.Forms.GroupBox()
		Me.ChangeEndDateBut = New System.Windows.Forms.Button()
		Me.ChangeStartDateBut = New System.Windows.Forms.Button()
		Me.EndDate = New System.Windows.Forms.TextBox()
		Me.StartDate = New System.Windows.Forms.TextBox()
		Me.Label38 = New System.Windows.Forms.Label()
		Me.Label37 = New System.Windows.Forms.Label()
		Me.DateCombo = New System.Windows.Forms.ComboBox()
		Me.OKBut = New System.Windows.Forms.Button()
		Me.RecGrid = New TenTec.Windows.iGridLib.iGrid()
		Me.DeleteBut = New System.Windows.Forms.Button()
		Me.NewBut = New System.Windows.Forms.Button()
		Me.EditBut = New System.Windows.Forms.Button()
		Me.IGrid1DefaultCellStyle = New TenTec.Windows.iGridLib.iGCellStyle()
		Me.IGrid1DefaultColHdrStyle = New TenTec.Windows.iGridLib.iGColHdrStyle()
		Me.IGrid1RowTextColCellStyle = New TenTec.Windows.iGridLib.iGCellStyle()
		Me.GroupBox1.SuspendLayout()
		Me.DateFrame.SuspendLayout()
		CType(Me.RecGrid, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'GroupBox1
		'
		Me.GroupBox1.Anchor = System.Windows.Forms.AnchorStyles.Bottom
		Me.GroupBox1.Controls.Add(Me.RestrictAccount)
		Me.GroupBox1.Controls.Add(Me.AccountID)
		Me.GroupBox1.Controls.Add(Me.SelectAccountBut)
		Me.GroupBox1.Controls.Add(Me.Account)
		Me.GroupBox1.Location = New System.Drawing.Point(400, 580)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(367, 80)
		Me.GroupBox1.TabIndex = 108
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
		Me.AccountID.Location = New System.Drawing.Point(158, 19)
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
		Me.SelectAccountBut.Location = New System.Drawing.Point(321, 42)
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
		Me.Account.Size = New System.Drawing.Size(306, 22)
		Me.Account.TabIndex = 34
		Me.Account.Tag = ""
		'
		'DateFrame
		'
		Me.DateFrame.Anchor = System.Windows.Forms.AnchorStyles.Top
		Me.DateFrame.Controls.Add(Me.ChangeEndDateBut)
		Me.DateFrame.Controls.Add(Me.ChangeStartDateBut)
		Me.DateFrame.Controls.Add(Me.EndDate)
		Me.DateFrame.Controls.Add(Me.StartDate)
		Me.DateFrame.Controls.Add(Me.Label38)
		Me.DateFrame.Controls.Add(Me.Label37)
		Me.DateFrame.Controls.Add(Me.DateCombo)
		Me.DateFrame.Location = New System.Drawing.Point(366, 12)
		Me.DateFrame.Name = "DateFrame"
		Me.DateFrame.Size = New System.Drawing.Size(430, 56)
		Me.DateFrame.TabIndex = 102
		Me.DateFrame.TabStop = False
		Me.DateFrame.Text = "Transactions to show"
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
		Me.OKBut.Location = New System.Drawing.Point(1075, 669)
		Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.OKBut.Name = "OKBut"
		Me.OKBut.Size = New System.Drawing.Size(78, 67)
		Me.OKBut.TabIndex = 101
		Me.OKBut.Text = "OK"
		Me.OKBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.OKBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.OKBut.UseVisualStyleBackColor = True
		'
		'RecGrid
		'
		Me.RecGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.RecGrid.DefaultAutoGroupRow.Height = 19
		Me.RecGrid.DefaultCol.AllowGrouping = False
		Me.RecGrid.DefaultCol.AllowMoving = False
		Me.RecGrid.DefaultCol.ColHdrStyle = Me.IGrid1DefaultColHdrStyle
		Me.RecGrid.DefaultRow.Height = 19
		Me.RecGrid.DefaultRow.NormalCellHeight = 19
		Me.RecGrid.Font = New System.Drawing.Font("Tahoma", 9.0!)
		Me.RecGrid.Header.Height = 18
		Me.RecGrid.Location = New System.Drawing.Point(13, 77)
		Me.RecGrid.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.RecGrid.Name = "RecGrid"
		Me.RecGrid.ReadOnly = True
		Me.RecGrid.RowMode = True
		Me.RecGrid.Size = New System.Drawing.Size(1140, 500)
		Me.RecGrid.TabIndex = 100
		'
		'DeleteBut
		'
		Me.DeleteBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
		Me.DeleteBut.Image = CType(resources.GetObject("DeleteBut.Image"), System.Drawing.Image)
		Me.DeleteBut.Location = New System.Drawing.Point(630, 669)
		Me.DeleteBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.DeleteBut.Name = "DeleteBut"
		Me.DeleteBut.Size = New System.Drawing.Size(78, 67)
		Me.DeleteBut.TabIndex = 142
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
		Me.NewBut.Location = New System.Drawing.Point(544, 669)
		Me.NewBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.NewBut.Name = "NewBut"
		Me.NewBut.Size = New System.Drawing.Size(78, 67)
		Me.NewBut.TabIndex = 141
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
		Me.EditBut.Location = New System.Drawing.Point(458, 669)
		Me.EditBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
		Me.EditBut.Name = "EditBut"
		Me.EditBut.Size = New System.Drawing.Size(78, 67)
		Me.EditBut.TabIndex = 140
		Me.EditBut.TabStop = False
		Me.EditBut.Text = "Edit"
		Me.EditBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
		Me.EditBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
		Me.EditBut.UseMnemonic = False
		Me.EditBut.UseVisualStyleBackColor = True
		'
		'IGrid1DefaultColHdrStyle
		'
		Me.IGrid1DefaultColHdrStyle.BackColor = System.Drawing.SystemColors.Control
		Me.IGrid1DefaultColHdrStyle.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		'
		'ReconcileListForm
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.ClientSize = New System.Drawing.Size(1166, 748)
		Me.Controls.Add(Me.DeleteBut)
		Me.Controls.Add(Me.NewBut)
		Me.Controls.Add(Me.EditBut)
		Me.Controls.Add(Me.GroupBox1)
		Me.Controls.Add(Me.DateFrame)
		Me.Controls.Add(Me.OKBut)
		Me.Controls.Add(Me.RecGrid)
		Me.Font = New System.Drawing.Font("Tahoma", 9.0!)
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.KeyPreview = True
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "ReconcileListForm"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
		Me.Text = "Reconciliations"
		Me.GroupBox1.ResumeLayout(False)
		Me.GroupBox1.PerformLayout()
		Me.DateFrame.ResumeLayout(False)
		Me.DateFrame.PerformLayout()
		CType(Me.RecGrid, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub

	Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
	Friend WithEvents RestrictAmount As System.Windows.Forms.CheckBox
	Friend WithEvents Amount As System.Windows.Forms.TextBox
	Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
	Friend WithEvents RestrictOrder As System.Windows.Forms.CheckBox
	Friend WithEvents OrderNo As System.Windows.Forms.TextBox
	Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
	Friend WithEvents RestrictKey As System.Windows.Forms.CheckBox
	Friend WithEvents Keyword As System.Windows.Forms.TextBox
	Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
	Friend WithEvents Model As System.Windows.Forms.ComboBox
	Friend WithEvents Make As System.Windows.Forms.ComboBox
	Friend WithEvents RestrictMM As System.Windows.Forms.CheckBox
	Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
	Friend WithEvents RestrictRego As System.Windows.Forms.CheckBox
	Friend WithEvents Rego As System.Windows.Forms.TextBox
	Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
	Friend WithEvents RestrictInv As System.Windows.Forms.CheckBox
	Friend WithEvents InvNo As System.Windows.Forms.TextBox
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents RestrictAccount As System.Windows.Forms.CheckBox
	Friend WithEvents AccountID As System.Windows.Forms.TextBox
	Friend WithEvents SelectAccountBut As System.Windows.Forms.Button
	Friend WithEvents Account As System.Windows.Forms.TextBox
	Friend WithEvents DateFrame As System.Windows.Forms.GroupBox
	Friend WithEvents ChangeEndDateBut As System.Windows.Forms.Button
	Friend WithEvents ChangeStartDateBut As System.Windows.Forms.Button
	Friend WithEvents EndDate As System.Windows.Forms.TextBox
	Friend WithEvents StartDate As System.Windows.Forms.TextBox
	Friend WithEvents Label38 As System.Windows.Forms.Label
	Friend WithEvents Label37 As System.Windows.Forms.Label
	Friend WithEvents DateCombo As System.Windows.Forms.ComboBox
	Friend WithEvents OKBut As System.Windows.Forms.Button
	Friend WithEvents RecGrid As TenTec.Windows.iGridLib.iGrid
	Friend WithEvents DeleteBut As System.Windows.Forms.Button
	Friend WithEvents NewBut As System.Windows.Forms.Button
	Friend WithEvents EditBut As System.Windows.Forms.Button
	Friend WithEvents IGrid1DefaultColHdrStyle As TenTec.Windows.iGridLib.iGColHdrStyle
	Friend WithEvents IGrid1DefaultCellStyle As TenTec.Windows.iGridLib.iGCellStyle
	Friend WithEvents IGrid1RowTextColCellStyle As TenTec.Windows.iGridLib.iGCellStyle
End Class
