<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class EmailDetailsForm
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
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EmailDetailsForm))
		EmailID = New TextBox()
		Label1 = New Label()
		Message = New TextBox()
		DateLabel = New Label()
		Title = New TextBox()
		OKBut = New Button()
		CancelBut = New Button()
		MergeFieldBut = New Button()
		SpellCheckBut = New Button()
		SuspendLayout()
		' 
		' EmailID
		' 
		EmailID.Location = New Point(393, 18)
		EmailID.Margin = New Padding(4, 3, 4, 3)
		EmailID.MaxLength = 100
		EmailID.Name = "EmailID"
		EmailID.Size = New Size(62, 22)
		EmailID.TabIndex = 122
		EmailID.Tag = "AutoField"
		EmailID.Visible = False
		' 
		' Label1
		' 
		Label1.AutoSize = True
		Label1.Location = New Point(23, 51)
		Label1.Margin = New Padding(5)
		Label1.Name = "Label1"
		Label1.Size = New Size(53, 14)
		Label1.TabIndex = 121
		Label1.Text = "Message"
		Label1.TextAlign = ContentAlignment.MiddleRight
		' 
		' Message
		' 
		Message.Location = New Point(84, 48)
		Message.MaxLength = 250
		Message.Multiline = True
		Message.Name = "Message"
		Message.ScrollBars = ScrollBars.Vertical
		Message.Size = New Size(419, 241)
		Message.TabIndex = 120
		Message.Tag = "TextField"
		' 
		' DateLabel
		' 
		DateLabel.AutoSize = True
		DateLabel.Location = New Point(23, 21)
		DateLabel.Margin = New Padding(5)
		DateLabel.Name = "DateLabel"
		DateLabel.Size = New Size(31, 14)
		DateLabel.TabIndex = 119
		DateLabel.Text = "Title"
		DateLabel.TextAlign = ContentAlignment.MiddleLeft
		' 
		' Title
		' 
		Title.Location = New Point(84, 18)
		Title.Margin = New Padding(5)
		Title.MaxLength = 100
		Title.Name = "Title"
		Title.Size = New Size(260, 22)
		Title.TabIndex = 118
		Title.Tag = "TextField"
		' 
		' OKBut
		' 
		OKBut.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
		OKBut.Image = CType(resources.GetObject("OKBut.Image"), Image)
		OKBut.Location = New Point(431, 341)
		OKBut.Margin = New Padding(4, 3, 4, 3)
		OKBut.Name = "OKBut"
		OKBut.Size = New Size(78, 67)
		OKBut.TabIndex = 117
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
		CancelBut.Location = New Point(13, 341)
		CancelBut.Margin = New Padding(4, 3, 4, 3)
		CancelBut.Name = "CancelBut"
		CancelBut.Size = New Size(78, 67)
		CancelBut.TabIndex = 116
		CancelBut.TabStop = False
		CancelBut.Text = "Cancel"
		CancelBut.TextAlign = ContentAlignment.BottomCenter
		CancelBut.TextImageRelation = TextImageRelation.ImageAboveText
		CancelBut.UseMnemonic = False
		CancelBut.UseVisualStyleBackColor = True
		' 
		' MergeFieldBut
		' 
		MergeFieldBut.Image = CType(resources.GetObject("MergeFieldBut.Image"), Image)
		MergeFieldBut.Location = New Point(243, 295)
		MergeFieldBut.Name = "MergeFieldBut"
		MergeFieldBut.Size = New Size(100, 30)
		MergeFieldBut.TabIndex = 124
		MergeFieldBut.Text = "Add field..."
		MergeFieldBut.TextAlign = ContentAlignment.MiddleRight
		MergeFieldBut.TextImageRelation = TextImageRelation.ImageBeforeText
		MergeFieldBut.UseVisualStyleBackColor = True
		' 
		' SpellCheckBut
		' 
		SpellCheckBut.Image = CType(resources.GetObject("SpellCheckBut.Image"), Image)
		SpellCheckBut.Location = New Point(15, 231)
		SpellCheckBut.Margin = New Padding(4, 3, 4, 3)
		SpellCheckBut.Name = "SpellCheckBut"
		SpellCheckBut.Size = New Size(62, 58)
		SpellCheckBut.TabIndex = 123
		SpellCheckBut.TabStop = False
		SpellCheckBut.Text = "Check"
		SpellCheckBut.TextAlign = ContentAlignment.BottomCenter
		SpellCheckBut.TextImageRelation = TextImageRelation.ImageAboveText
		SpellCheckBut.UseMnemonic = False
		SpellCheckBut.UseVisualStyleBackColor = True
		' 
		' EmailDetailsForm
		' 
		AutoScaleDimensions = New SizeF(7F, 14F)
		AutoScaleMode = AutoScaleMode.Font
		ClientSize = New Size(522, 420)
		Controls.Add(MergeFieldBut)
		Controls.Add(SpellCheckBut)
		Controls.Add(EmailID)
		Controls.Add(Label1)
		Controls.Add(Message)
		Controls.Add(DateLabel)
		Controls.Add(Title)
		Controls.Add(OKBut)
		Controls.Add(CancelBut)
		Font = New Font("Tahoma", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
		FormBorderStyle = FormBorderStyle.FixedDialog
		Icon = CType(resources.GetObject("$this.Icon"), Icon)
		KeyPreview = True
		MaximizeBox = False
		MinimizeBox = False
		Name = "EmailDetailsForm"
		StartPosition = FormStartPosition.CenterScreen
		Text = "Email template"
		ResumeLayout(False)
		PerformLayout()
	End Sub
	Friend WithEvents EmailID As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Message As TextBox
    Friend WithEvents DateLabel As Label
    Friend WithEvents Title As TextBox
    Friend WithEvents OKBut As Button
    Friend WithEvents CancelBut As Button
    Friend WithEvents MergeFieldBut As Button
    Friend WithEvents SpellCheckBut As Button
End Class
