<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PayrollListForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PayrollListForm))
        Me.AutoBut = New System.Windows.Forms.Button()
        Me.DeleteBut = New System.Windows.Forms.Button()
        Me.NewBut = New System.Windows.Forms.Button()
        Me.EditBut = New System.Windows.Forms.Button()
        Me.STPFrame = New System.Windows.Forms.GroupBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.STPStatusBox = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.RestrictEmployee = New System.Windows.Forms.CheckBox()
        Me.EmployeeID = New System.Windows.Forms.TextBox()
        Me.SelectEmployeeBut = New System.Windows.Forms.Button()
        Me.Employee = New System.Windows.Forms.TextBox()
        Me.UpdateBut = New System.Windows.Forms.Button()
        Me.DateFrame = New System.Windows.Forms.GroupBox()
        Me.MediaCombo = New System.Windows.Forms.ComboBox()
        Me.ChangeEndDateBut = New System.Windows.Forms.Button()
        Me.ChangeStartDateBut = New System.Windows.Forms.Button()
        Me.EndDate = New System.Windows.Forms.TextBox()
        Me.StartDate = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.DateCombo = New System.Windows.Forms.ComboBox()
        Me.OKBut = New System.Windows.Forms.Button()
        Me.PayrollGrid = New TenTec.Windows.iGridLib.iGrid()
        Me.IGrid1DefaultColHdrStyle = New TenTec.Windows.iGridLib.iGColHdrStyle()
        Me.ExportBut = New System.Windows.Forms.Button()
        Me.STPCheckBut = New System.Windows.Forms.Button()
        Me.STPSendBut = New System.Windows.Forms.Button()
        Me.EmailBut = New System.Windows.Forms.Button()
        Me.STPLogBut = New System.Windows.Forms.Button()
        Me.IGrid1DefaultCellStyle = New TenTec.Windows.iGridLib.iGCellStyle()
        Me.IGrid1RowTextColCellStyle = New TenTec.Windows.iGridLib.iGCellStyle()
        Me.STPFrame.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.DateFrame.SuspendLayout()
        CType(Me.PayrollGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'AutoBut
        '
        Me.AutoBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.AutoBut.Image = CType(resources.GetObject("AutoBut.Image"), System.Drawing.Image)
        Me.AutoBut.Location = New System.Drawing.Point(166, 682)
        Me.AutoBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.AutoBut.Name = "AutoBut"
        Me.AutoBut.Size = New System.Drawing.Size(78, 67)
        Me.AutoBut.TabIndex = 140
        Me.AutoBut.TabStop = False
        Me.AutoBut.Text = "Auto"
        Me.AutoBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.AutoBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.AutoBut.UseMnemonic = False
        Me.AutoBut.UseVisualStyleBackColor = True
        '
        'DeleteBut
        '
        Me.DeleteBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.DeleteBut.Image = CType(resources.GetObject("DeleteBut.Image"), System.Drawing.Image)
        Me.DeleteBut.Location = New System.Drawing.Point(424, 682)
        Me.DeleteBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.DeleteBut.Name = "DeleteBut"
        Me.DeleteBut.Size = New System.Drawing.Size(78, 67)
        Me.DeleteBut.TabIndex = 139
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
        Me.NewBut.Location = New System.Drawing.Point(338, 682)
        Me.NewBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.NewBut.Name = "NewBut"
        Me.NewBut.Size = New System.Drawing.Size(78, 67)
        Me.NewBut.TabIndex = 138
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
        Me.EditBut.Location = New System.Drawing.Point(252, 682)
        Me.EditBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.EditBut.Name = "EditBut"
        Me.EditBut.Size = New System.Drawing.Size(78, 67)
        Me.EditBut.TabIndex = 137
        Me.EditBut.TabStop = False
        Me.EditBut.Text = "Edit"
        Me.EditBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.EditBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.EditBut.UseMnemonic = False
        Me.EditBut.UseVisualStyleBackColor = True
        '
        'STPFrame
        '
        Me.STPFrame.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.STPFrame.Controls.Add(Me.Label1)
        Me.STPFrame.Controls.Add(Me.STPStatusBox)
        Me.STPFrame.Location = New System.Drawing.Point(653, 593)
        Me.STPFrame.Name = "STPFrame"
        Me.STPFrame.Size = New System.Drawing.Size(187, 80)
        Me.STPFrame.TabIndex = 136
        Me.STPFrame.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 20)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(70, 14)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "STP status:"
        '
        'STPStatusBox
        '
        Me.STPStatusBox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.STPStatusBox.FormattingEnabled = True
        Me.STPStatusBox.Items.AddRange(New Object() {"All", "Accepted", "Failed", "Outstanding", "Partial", "Pending", "Rejected", "Warnings"})
        Me.STPStatusBox.Location = New System.Drawing.Point(16, 43)
        Me.STPStatusBox.Name = "STPStatusBox"
        Me.STPStatusBox.Size = New System.Drawing.Size(154, 22)
        Me.STPStatusBox.TabIndex = 0
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.GroupBox1.Controls.Add(Me.RestrictEmployee)
        Me.GroupBox1.Controls.Add(Me.EmployeeID)
        Me.GroupBox1.Controls.Add(Me.SelectEmployeeBut)
        Me.GroupBox1.Controls.Add(Me.Employee)
        Me.GroupBox1.Location = New System.Drawing.Point(344, 593)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(303, 80)
        Me.GroupBox1.TabIndex = 135
        Me.GroupBox1.TabStop = False
        '
        'RestrictEmployee
        '
        Me.RestrictEmployee.AutoSize = True
        Me.RestrictEmployee.Location = New System.Drawing.Point(15, 19)
        Me.RestrictEmployee.Name = "RestrictEmployee"
        Me.RestrictEmployee.Size = New System.Drawing.Size(79, 18)
        Me.RestrictEmployee.TabIndex = 37
        Me.RestrictEmployee.Text = "Employee"
        Me.RestrictEmployee.UseVisualStyleBackColor = True
        '
        'EmployeeID
        '
        Me.EmployeeID.Location = New System.Drawing.Point(158, 19)
        Me.EmployeeID.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.EmployeeID.MaxLength = 100
        Me.EmployeeID.Name = "EmployeeID"
        Me.EmployeeID.Size = New System.Drawing.Size(62, 22)
        Me.EmployeeID.TabIndex = 36
        Me.EmployeeID.Tag = ""
        Me.EmployeeID.Visible = False
        '
        'SelectEmployeeBut
        '
        Me.SelectEmployeeBut.Location = New System.Drawing.Point(256, 42)
        Me.SelectEmployeeBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SelectEmployeeBut.Name = "SelectEmployeeBut"
        Me.SelectEmployeeBut.Size = New System.Drawing.Size(34, 24)
        Me.SelectEmployeeBut.TabIndex = 35
        Me.SelectEmployeeBut.Text = "..."
        Me.SelectEmployeeBut.UseVisualStyleBackColor = True
        '
        'Employee
        '
        Me.Employee.Location = New System.Drawing.Point(15, 43)
        Me.Employee.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Employee.MaxLength = 50
        Me.Employee.Name = "Employee"
        Me.Employee.ReadOnly = True
        Me.Employee.Size = New System.Drawing.Size(241, 22)
        Me.Employee.TabIndex = 34
        Me.Employee.Tag = ""
        '
        'UpdateBut
        '
        Me.UpdateBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.UpdateBut.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.UpdateBut.Image = CType(resources.GetObject("UpdateBut.Image"), System.Drawing.Image)
        Me.UpdateBut.Location = New System.Drawing.Point(510, 682)
        Me.UpdateBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.UpdateBut.Name = "UpdateBut"
        Me.UpdateBut.Size = New System.Drawing.Size(78, 67)
        Me.UpdateBut.TabIndex = 134
        Me.UpdateBut.Text = "Update"
        Me.UpdateBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.UpdateBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.UpdateBut.UseVisualStyleBackColor = True
        '
        'DateFrame
        '
        Me.DateFrame.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.DateFrame.Controls.Add(Me.MediaCombo)
        Me.DateFrame.Controls.Add(Me.ChangeEndDateBut)
        Me.DateFrame.Controls.Add(Me.ChangeStartDateBut)
        Me.DateFrame.Controls.Add(Me.EndDate)
        Me.DateFrame.Controls.Add(Me.StartDate)
        Me.DateFrame.Controls.Add(Me.Label38)
        Me.DateFrame.Controls.Add(Me.Label37)
        Me.DateFrame.Controls.Add(Me.DateCombo)
        Me.DateFrame.Location = New System.Drawing.Point(309, 12)
        Me.DateFrame.Name = "DateFrame"
        Me.DateFrame.Size = New System.Drawing.Size(567, 56)
        Me.DateFrame.TabIndex = 133
        Me.DateFrame.TabStop = False
        Me.DateFrame.Text = "Transactions to show"
        '
        'MediaCombo
        '
        Me.MediaCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.MediaCombo.FormattingEnabled = True
        Me.MediaCombo.Items.AddRange(New Object() {"Cash", "Cheque", "Credit card", "EFT", "Star card"})
        Me.MediaCombo.Location = New System.Drawing.Point(436, 21)
        Me.MediaCombo.Name = "MediaCombo"
        Me.MediaCombo.Size = New System.Drawing.Size(118, 22)
        Me.MediaCombo.TabIndex = 51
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
        Me.OKBut.TabIndex = 132
        Me.OKBut.Text = "OK"
        Me.OKBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.OKBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.OKBut.UseVisualStyleBackColor = True
        '
        'PayrollGrid
        '
        Me.PayrollGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PayrollGrid.DefaultAutoGroupRow.Height = 19
        Me.PayrollGrid.DefaultCol.AllowGrouping = False
        Me.PayrollGrid.DefaultCol.AllowMoving = False
        Me.PayrollGrid.DefaultCol.ColHdrStyle = Me.IGrid1DefaultColHdrStyle
        Me.PayrollGrid.DefaultRow.Height = 19
        Me.PayrollGrid.DefaultRow.NormalCellHeight = 19
        Me.PayrollGrid.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.PayrollGrid.Footer.Visible = True
        Me.PayrollGrid.Header.Height = 18
        Me.PayrollGrid.Location = New System.Drawing.Point(13, 77)
        Me.PayrollGrid.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PayrollGrid.Name = "PayrollGrid"
        Me.PayrollGrid.ReadOnly = True
        Me.PayrollGrid.RowMode = True
        Me.PayrollGrid.Size = New System.Drawing.Size(1158, 513)
        Me.PayrollGrid.TabIndex = 131
        '
        'IGrid1DefaultColHdrStyle
        '
        Me.IGrid1DefaultColHdrStyle.BackColor = System.Drawing.SystemColors.Control
        Me.IGrid1DefaultColHdrStyle.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'ExportBut
        '
        Me.ExportBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ExportBut.Image = CType(resources.GetObject("ExportBut.Image"), System.Drawing.Image)
        Me.ExportBut.Location = New System.Drawing.Point(596, 682)
        Me.ExportBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ExportBut.Name = "ExportBut"
        Me.ExportBut.Size = New System.Drawing.Size(78, 67)
        Me.ExportBut.TabIndex = 145
        Me.ExportBut.TabStop = False
        Me.ExportBut.Text = "Export"
        Me.ExportBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ExportBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ExportBut.UseMnemonic = False
        Me.ExportBut.UseVisualStyleBackColor = True
        '
        'STPCheckBut
        '
        Me.STPCheckBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.STPCheckBut.Image = CType(resources.GetObject("STPCheckBut.Image"), System.Drawing.Image)
        Me.STPCheckBut.Location = New System.Drawing.Point(854, 682)
        Me.STPCheckBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.STPCheckBut.Name = "STPCheckBut"
        Me.STPCheckBut.Size = New System.Drawing.Size(78, 67)
        Me.STPCheckBut.TabIndex = 144
        Me.STPCheckBut.TabStop = False
        Me.STPCheckBut.Text = "STP check"
        Me.STPCheckBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.STPCheckBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.STPCheckBut.UseMnemonic = False
        Me.STPCheckBut.UseVisualStyleBackColor = True
        '
        'STPSendBut
        '
        Me.STPSendBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.STPSendBut.Image = CType(resources.GetObject("STPSendBut.Image"), System.Drawing.Image)
        Me.STPSendBut.Location = New System.Drawing.Point(768, 682)
        Me.STPSendBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.STPSendBut.Name = "STPSendBut"
        Me.STPSendBut.Size = New System.Drawing.Size(78, 67)
        Me.STPSendBut.TabIndex = 143
        Me.STPSendBut.TabStop = False
        Me.STPSendBut.Text = "STP send"
        Me.STPSendBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.STPSendBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.STPSendBut.UseMnemonic = False
        Me.STPSendBut.UseVisualStyleBackColor = True
        '
        'EmailBut
        '
        Me.EmailBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.EmailBut.Image = CType(resources.GetObject("EmailBut.Image"), System.Drawing.Image)
        Me.EmailBut.Location = New System.Drawing.Point(682, 682)
        Me.EmailBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.EmailBut.Name = "EmailBut"
        Me.EmailBut.Size = New System.Drawing.Size(78, 67)
        Me.EmailBut.TabIndex = 142
        Me.EmailBut.TabStop = False
        Me.EmailBut.Text = "Email"
        Me.EmailBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.EmailBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.EmailBut.UseMnemonic = False
        Me.EmailBut.UseVisualStyleBackColor = True
        '
        'STPLogBut
        '
        Me.STPLogBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.STPLogBut.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.STPLogBut.Image = CType(resources.GetObject("STPLogBut.Image"), System.Drawing.Image)
        Me.STPLogBut.Location = New System.Drawing.Point(940, 682)
        Me.STPLogBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.STPLogBut.Name = "STPLogBut"
        Me.STPLogBut.Size = New System.Drawing.Size(78, 67)
        Me.STPLogBut.TabIndex = 141
        Me.STPLogBut.Text = "STP log"
        Me.STPLogBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.STPLogBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.STPLogBut.UseVisualStyleBackColor = True
        '
        'PayrollListForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1184, 761)
        Me.Controls.Add(Me.ExportBut)
        Me.Controls.Add(Me.STPCheckBut)
        Me.Controls.Add(Me.STPSendBut)
        Me.Controls.Add(Me.EmailBut)
        Me.Controls.Add(Me.STPLogBut)
        Me.Controls.Add(Me.AutoBut)
        Me.Controls.Add(Me.DeleteBut)
        Me.Controls.Add(Me.NewBut)
        Me.Controls.Add(Me.EditBut)
        Me.Controls.Add(Me.STPFrame)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.UpdateBut)
        Me.Controls.Add(Me.DateFrame)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.PayrollGrid)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PayrollListForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Payroll"
        Me.STPFrame.ResumeLayout(False)
        Me.STPFrame.PerformLayout
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout
        Me.DateFrame.ResumeLayout(False)
        Me.DateFrame.PerformLayout
        CType(Me.PayrollGrid, System.ComponentModel.ISupportInitialize).EndInit
        Me.ResumeLayout(false)

End Sub
    Friend WithEvents AutoBut As Windows.Forms.Button
    Friend WithEvents DeleteBut As Windows.Forms.Button
    Friend WithEvents NewBut As Windows.Forms.Button
    Friend WithEvents EditBut As Windows.Forms.Button
    Friend WithEvents STPFrame As Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As Windows.Forms.GroupBox
    Friend WithEvents RestrictEmployee As Windows.Forms.CheckBox
    Friend WithEvents EmployeeID As Windows.Forms.TextBox
    Friend WithEvents SelectEmployeeBut As Windows.Forms.Button
    Friend WithEvents Employee As Windows.Forms.TextBox
    Friend WithEvents UpdateBut As Windows.Forms.Button
    Friend WithEvents DateFrame As Windows.Forms.GroupBox
    Friend WithEvents MediaCombo As Windows.Forms.ComboBox
    Friend WithEvents ChangeEndDateBut As Windows.Forms.Button
    Friend WithEvents ChangeStartDateBut As Windows.Forms.Button
    Friend WithEvents EndDate As Windows.Forms.TextBox
    Friend WithEvents StartDate As Windows.Forms.TextBox
    Friend WithEvents Label38 As Windows.Forms.Label
    Friend WithEvents Label37 As Windows.Forms.Label
    Friend WithEvents DateCombo As Windows.Forms.ComboBox
    Friend WithEvents OKBut As Windows.Forms.Button
    Friend WithEvents PayrollGrid As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents Label1 As Windows.Forms.Label
    Friend WithEvents STPStatusBox As Windows.Forms.ComboBox
    Friend WithEvents ExportBut As Windows.Forms.Button
    Friend WithEvents STPCheckBut As Windows.Forms.Button
    Friend WithEvents STPSendBut As Windows.Forms.Button
    Friend WithEvents EmailBut As Windows.Forms.Button
    Friend WithEvents STPLogBut As Windows.Forms.Button
    Friend WithEvents IGrid1DefaultColHdrStyle As TenTec.Windows.iGridLib.iGColHdrStyle
    Friend WithEvents IGrid1DefaultCellStyle As TenTec.Windows.iGridLib.iGCellStyle
    Friend WithEvents IGrid1RowTextColCellStyle As TenTec.Windows.iGridLib.iGCellStyle
End Class
