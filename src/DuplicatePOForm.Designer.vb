<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DuplicatePOForm
    Inherits System.Windows.Forms.Form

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DuplicatePOForm))
        Me.MainLabel = New System.Windows.Forms.Label()
        Me.QuestionImage = New System.Windows.Forms.PictureBox()
        Me.ReplaceBut = New System.Windows.Forms.Button()
        Me.NewBut = New System.Windows.Forms.Button()
        Me.KeepBut = New System.Windows.Forms.Button()
        Me.DoWhatLabel0 = New System.Windows.Forms.Label()
        Me.DoWhatLabel1 = New System.Windows.Forms.Label()
        Me.DoWhatLabel2 = New System.Windows.Forms.Label()
        Me.RememberCheck = New System.Windows.Forms.CheckBox()
        CType(Me.QuestionImage, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MainLabel
        '
        Me.MainLabel.Location = New System.Drawing.Point(59, 12)
        Me.MainLabel.Name = "MainLabel"
        Me.MainLabel.Size = New System.Drawing.Size(606, 32)
        Me.MainLabel.TabIndex = 0
        Me.MainLabel.Text = "New data has been downloaded."
        Me.MainLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'QuestionImage
        '
        Me.QuestionImage.Image = CType(resources.GetObject("QuestionImage.Image"), System.Drawing.Image)
        Me.QuestionImage.Location = New System.Drawing.Point(12, 12)
        Me.QuestionImage.Name = "QuestionImage"
        Me.QuestionImage.Size = New System.Drawing.Size(32, 32)
        Me.QuestionImage.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.QuestionImage.TabIndex = 1
        Me.QuestionImage.TabStop = False
        '
        'ReplaceBut
        '
        Me.ReplaceBut.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ReplaceBut.Image = CType(resources.GetObject("ReplaceBut.Image"), System.Drawing.Image)
        Me.ReplaceBut.Location = New System.Drawing.Point(80, 87)
        Me.ReplaceBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ReplaceBut.Name = "ReplaceBut"
        Me.ReplaceBut.Size = New System.Drawing.Size(78, 67)
        Me.ReplaceBut.TabIndex = 9
        Me.ReplaceBut.Text = "Replace"
        Me.ReplaceBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ReplaceBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ReplaceBut.UseVisualStyleBackColor = True
        '
        'NewBut
        '
        Me.NewBut.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.NewBut.Image = CType(resources.GetObject("NewBut.Image"), System.Drawing.Image)
        Me.NewBut.Location = New System.Drawing.Point(315, 87)
        Me.NewBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.NewBut.Name = "NewBut"
        Me.NewBut.Size = New System.Drawing.Size(78, 67)
        Me.NewBut.TabIndex = 10
        Me.NewBut.Text = "New"
        Me.NewBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.NewBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.NewBut.UseVisualStyleBackColor = True
        '
        'KeepBut
        '
        Me.KeepBut.DialogResult = System.Windows.Forms.DialogResult.Ignore
        Me.KeepBut.Image = CType(resources.GetObject("KeepBut.Image"), System.Drawing.Image)
        Me.KeepBut.Location = New System.Drawing.Point(550, 87)
        Me.KeepBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.KeepBut.Name = "KeepBut"
        Me.KeepBut.Size = New System.Drawing.Size(78, 67)
        Me.KeepBut.TabIndex = 11
        Me.KeepBut.Text = "Keep"
        Me.KeepBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.KeepBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.KeepBut.UseVisualStyleBackColor = True
        '
        'DoWhatLabel0
        '
        Me.DoWhatLabel0.Location = New System.Drawing.Point(59, 167)
        Me.DoWhatLabel0.Name = "DoWhatLabel0"
        Me.DoWhatLabel0.Size = New System.Drawing.Size(131, 87)
        Me.DoWhatLabel0.TabIndex = 12
        Me.DoWhatLabel0.Text = "Replace the existing PO with the new data."
        '
        'DoWhatLabel1
        '
        Me.DoWhatLabel1.Location = New System.Drawing.Point(292, 167)
        Me.DoWhatLabel1.Name = "DoWhatLabel1"
        Me.DoWhatLabel1.Size = New System.Drawing.Size(131, 87)
        Me.DoWhatLabel1.TabIndex = 13
        Me.DoWhatLabel1.Text = "Keep the existing PO. Create a new PO with the new data and give it a new Invoice/" & _
    "Ref#."
        '
        'DoWhatLabel2
        '
        Me.DoWhatLabel2.Location = New System.Drawing.Point(525, 167)
        Me.DoWhatLabel2.Name = "DoWhatLabel2"
        Me.DoWhatLabel2.Size = New System.Drawing.Size(131, 87)
        Me.DoWhatLabel2.TabIndex = 14
        Me.DoWhatLabel2.Text = "Keep the existing PO. Ignore the new data."
        '
        'RememberCheck
        '
        Me.RememberCheck.AutoSize = True
        Me.RememberCheck.Location = New System.Drawing.Point(190, 323)
        Me.RememberCheck.Name = "RememberCheck"
        Me.RememberCheck.Size = New System.Drawing.Size(328, 18)
        Me.RememberCheck.TabIndex = 15
        Me.RememberCheck.Text = "Use the same answer for all duplicates in this download"
        Me.RememberCheck.UseVisualStyleBackColor = True
        '
        'DuplicatePOForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(708, 375)
        Me.ControlBox = False
        Me.Controls.Add(Me.RememberCheck)
        Me.Controls.Add(Me.DoWhatLabel2)
        Me.Controls.Add(Me.DoWhatLabel1)
        Me.Controls.Add(Me.DoWhatLabel0)
        Me.Controls.Add(Me.KeepBut)
        Me.Controls.Add(Me.NewBut)
        Me.Controls.Add(Me.ReplaceBut)
        Me.Controls.Add(Me.QuestionImage)
        Me.Controls.Add(Me.MainLabel)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DuplicatePOForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Duplicate PO"
        CType(Me.QuestionImage, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MainLabel As Label
    Friend WithEvents QuestionImage As PictureBox
    Friend WithEvents ReplaceBut As Button
    Friend WithEvents NewBut As Button
    Friend WithEvents KeepBut As Button
    Friend WithEvents DoWhatLabel0 As Label
    Friend WithEvents DoWhatLabel1 As Label
    Friend WithEvents DoWhatLabel2 As Label
    Friend WithEvents RememberCheck As CheckBox
End Class
