<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TimeForm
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
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TimeForm))
		ViewBut = New Button()
		OKBut = New Button()
		CancelBut = New Button()
		EmployeeID = New TextBox()
		EmployeeCombo = New ComboBox()
		TechLabel = New Label()
		SuspendLayout()
		' 
		' ViewBut
		' 
		ViewBut.Anchor = AnchorStyles.Bottom
		ViewBut.Image = CType(resources.GetObject("ViewBut.Image"), Image)
		ViewBut.Location = New Point(122, 75)
		ViewBut.Margin = New Padding(4, 3, 4, 3)
		ViewBut.Name = "ViewBut"
		ViewBut.Size = New Size(78, 67)
		ViewBut.TabIndex = 37
		ViewBut.TabStop = False
		ViewBut.Text = "View"
		ViewBut.TextAlign = ContentAlignment.BottomCenter
		ViewBut.TextImageRelation = TextImageRelation.ImageAboveText
		ViewBut.UseMnemonic = False
		ViewBut.UseVisualStyleBackColor = True
		' 
		' OKBut
		' 
		OKBut.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
		OKBut.Image = CType(resources.GetObject("OKBut.Image"), Image)
		OKBut.Location = New Point(232, 75)
		OKBut.Margin = New Padding(4, 3, 4, 3)
		OKBut.Name = "OKBut"
		OKBut.Size = New Size(78, 67)
		OKBut.TabIndex = 36
		OKBut.TabStop = False
		OKBut.Text = "OK"
		OKBut.TextAlign = ContentAlignment.BottomCenter
		OKBut.TextImageRelation = TextImageRelation.ImageAboveText
		OKBut.UseMnemonic = False
		OKBut.UseVisualStyleBackColor = True
		' 
		' CancelBut
		' 
		CancelBut.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
		CancelBut.Image = CType(resources.GetObject("CancelBut.Image"), Image)
		CancelBut.Location = New Point(13, 75)
		CancelBut.Margin = New Padding(4, 3, 4, 3)
		CancelBut.Name = "CancelBut"
		CancelBut.Size = New Size(78, 67)
		CancelBut.TabIndex = 35
		CancelBut.TabStop = False
		CancelBut.Text = "Cancel"
		CancelBut.TextAlign = ContentAlignment.BottomCenter
		CancelBut.TextImageRelation = TextImageRelation.ImageAboveText
		CancelBut.UseMnemonic = False
		CancelBut.UseVisualStyleBackColor = True
		' 
		' EmployeeID
		' 
		EmployeeID.Location = New Point(192, -12)
		EmployeeID.Name = "EmployeeID"
		EmployeeID.Size = New Size(81, 22)
		EmployeeID.TabIndex = 34
		EmployeeID.Visible = False
		' 
		' EmployeeCombo
		' 
		EmployeeCombo.FormattingEnabled = True
		EmployeeCombo.Location = New Point(94, 24)
		EmployeeCombo.Name = "EmployeeCombo"
		EmployeeCombo.Size = New Size(200, 22)
		EmployeeCombo.TabIndex = 33
		' 
		' TechLabel
		' 
		TechLabel.AutoSize = True
		TechLabel.Location = New Point(28, 27)
		TechLabel.Name = "TechLabel"
		TechLabel.Size = New Size(60, 14)
		TechLabel.TabIndex = 32
		TechLabel.Text = "Employee"
		' 
		' TimeForm
		' 
		AutoScaleDimensions = New SizeF(7F, 14F)
		AutoScaleMode = AutoScaleMode.Font
		ClientSize = New Size(323, 154)
		Controls.Add(ViewBut)
		Controls.Add(OKBut)
		Controls.Add(CancelBut)
		Controls.Add(EmployeeID)
		Controls.Add(EmployeeCombo)
		Controls.Add(TechLabel)
		Font = New Font("Tahoma", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
		FormBorderStyle = FormBorderStyle.FixedDialog
		Icon = CType(resources.GetObject("$this.Icon"), Icon)
		KeyPreview = True
		MaximizeBox = False
		MinimizeBox = False
		Name = "TimeForm"
		StartPosition = FormStartPosition.CenterScreen
		Text = "Time on/off"
		ResumeLayout(False)
		PerformLayout()
	End Sub

	Friend WithEvents ViewBut As Button
	Friend WithEvents OKBut As Button
	Friend WithEvents CancelBut As Button
	Friend WithEvents EmployeeID As TextBox
	Friend WithEvents EmployeeCombo As ComboBox
	Friend WithEvents TechLabel As Label
End Class
