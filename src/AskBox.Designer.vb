<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Ask123FormB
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Ask123FormB))
        Me.OverwriteBut = New System.Windows.Forms.Button()
        Me.AppendBut = New System.Windows.Forms.Button()
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.ConvertBut = New System.Windows.Forms.Button()
        Me.MainBox = New System.Windows.Forms.TextBox()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.CopyBut = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'OverwriteBut
        '
        Me.OverwriteBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OverwriteBut.DialogResult = System.Windows.Forms.DialogResult.Ignore
        Me.OverwriteBut.Image = CType(resources.GetObject("OverwriteBut.Image"), System.Drawing.Image)
        Me.OverwriteBut.Location = New System.Drawing.Point(393, 231)
        Me.OverwriteBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OverwriteBut.Name = "OverwriteBut"
        Me.OverwriteBut.Size = New System.Drawing.Size(78, 67)
        Me.OverwriteBut.TabIndex = 16
        Me.OverwriteBut.Text = "Overwrite"
        Me.OverwriteBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.OverwriteBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.OverwriteBut.UseVisualStyleBackColor = True
        '
        'AppendBut
        '
        Me.AppendBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.AppendBut.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.AppendBut.Image = CType(resources.GetObject("AppendBut.Image"), System.Drawing.Image)
        Me.AppendBut.Location = New System.Drawing.Point(203, 231)
        Me.AppendBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.AppendBut.Name = "AppendBut"
        Me.AppendBut.Size = New System.Drawing.Size(78, 67)
        Me.AppendBut.TabIndex = 15
        Me.AppendBut.Text = "Append"
        Me.AppendBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.AppendBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.AppendBut.UseVisualStyleBackColor = True
        '
        'CancelBut
        '
        Me.CancelBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CancelBut.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelBut.Image = CType(resources.GetObject("CancelBut.Image"), System.Drawing.Image)
        Me.CancelBut.Location = New System.Drawing.Point(13, 231)
        Me.CancelBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.Size = New System.Drawing.Size(78, 67)
        Me.CancelBut.TabIndex = 14
        Me.CancelBut.Text = "Cancel"
        Me.CancelBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CancelBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'ConvertBut
        '
        Me.ConvertBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ConvertBut.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.ConvertBut.Image = CType(resources.GetObject("ConvertBut.Image"), System.Drawing.Image)
        Me.ConvertBut.Location = New System.Drawing.Point(203, 231)
        Me.ConvertBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ConvertBut.Name = "ConvertBut"
        Me.ConvertBut.Size = New System.Drawing.Size(78, 67)
        Me.ConvertBut.TabIndex = 13
        Me.ConvertBut.Text = "Convert"
        Me.ConvertBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ConvertBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ConvertBut.UseVisualStyleBackColor = True
        '
        'MainBox
        '
        Me.MainBox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MainBox.Location = New System.Drawing.Point(13, 38)
        Me.MainBox.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MainBox.Multiline = True
        Me.MainBox.Name = "MainBox"
        Me.MainBox.ReadOnly = True
        Me.MainBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.MainBox.Size = New System.Drawing.Size(458, 176)
        Me.MainBox.TabIndex = 12
        '
        'TitleLabel
        '
        Me.TitleLabel.AutoSize = True
        Me.TitleLabel.Location = New System.Drawing.Point(13, 12)
        Me.TitleLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.TitleLabel.Name = "TitleLabel"
        Me.TitleLabel.Size = New System.Drawing.Size(150, 14)
        Me.TitleLabel.TabIndex = 11
        Me.TitleLabel.Text = "This is the title of the box"
        Me.TitleLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'CopyBut
        '
        Me.CopyBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CopyBut.DialogResult = System.Windows.Forms.DialogResult.Ignore
        Me.CopyBut.Image = CType(resources.GetObject("CopyBut.Image"), System.Drawing.Image)
        Me.CopyBut.Location = New System.Drawing.Point(393, 231)
        Me.CopyBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CopyBut.Name = "CopyBut"
        Me.CopyBut.Size = New System.Drawing.Size(78, 67)
        Me.CopyBut.TabIndex = 10
        Me.CopyBut.Text = "Copy"
        Me.CopyBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CopyBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CopyBut.UseVisualStyleBackColor = True
        '
        'Ask123FormB
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(484, 311)
        Me.ControlBox = False
        Me.Controls.Add(Me.OverwriteBut)
        Me.Controls.Add(Me.AppendBut)
        Me.Controls.Add(Me.CancelBut)
        Me.Controls.Add(Me.ConvertBut)
        Me.Controls.Add(Me.MainBox)
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.CopyBut)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Ask123FormB"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Automation"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents OverwriteBut As Button
    Friend WithEvents AppendBut As Button
    Friend WithEvents CancelBut As Button
    Friend WithEvents ConvertBut As Button
    Friend WithEvents MainBox As TextBox
    Friend WithEvents TitleLabel As Label
    Friend WithEvents CopyBut As Button
End Class

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Ask123FormC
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Ask123FormC))
        Me.WorkDoneBut = New System.Windows.Forms.Button()
        Me.ChecklistBut = New System.Windows.Forms.Button()
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.ConvertBut = New System.Windows.Forms.Button()
        Me.MainBox = New System.Windows.Forms.TextBox()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.CopyBut = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'WorkDoneBut
        '
        Me.WorkDoneBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WorkDoneBut.DialogResult = System.Windows.Forms.DialogResult.Ignore
        Me.WorkDoneBut.Image = CType(resources.GetObject("WorkDoneBut.Image"), System.Drawing.Image)
        Me.WorkDoneBut.Location = New System.Drawing.Point(393, 231)
        Me.WorkDoneBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.WorkDoneBut.Name = "WorkDoneBut"
        Me.WorkDoneBut.Size = New System.Drawing.Size(78, 67)
        Me.WorkDoneBut.TabIndex = 23
        Me.WorkDoneBut.Text = "Work done"
        Me.WorkDoneBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.WorkDoneBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.WorkDoneBut.UseVisualStyleBackColor = True
        '
        'ChecklistBut
        '
        Me.ChecklistBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ChecklistBut.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.ChecklistBut.Image = CType(resources.GetObject("ChecklistBut.Image"), System.Drawing.Image)
        Me.ChecklistBut.Location = New System.Drawing.Point(203, 231)
        Me.ChecklistBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ChecklistBut.Name = "ChecklistBut"
        Me.ChecklistBut.Size = New System.Drawing.Size(78, 67)
        Me.ChecklistBut.TabIndex = 22
        Me.ChecklistBut.Text = "Checklist"
        Me.ChecklistBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ChecklistBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ChecklistBut.UseVisualStyleBackColor = True
        '
        'CancelBut
        '
        Me.CancelBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CancelBut.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelBut.Image = CType(resources.GetObject("CancelBut.Image"), System.Drawing.Image)
        Me.CancelBut.Location = New System.Drawing.Point(13, 231)
        Me.CancelBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.Size = New System.Drawing.Size(78, 67)
        Me.CancelBut.TabIndex = 21
        Me.CancelBut.Text = "Discard"
        Me.CancelBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CancelBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'ConvertBut
        '
        Me.ConvertBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ConvertBut.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.ConvertBut.Image = CType(resources.GetObject("ConvertBut.Image"), System.Drawing.Image)
        Me.ConvertBut.Location = New System.Drawing.Point(203, 231)
        Me.ConvertBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ConvertBut.Name = "ConvertBut"
        Me.ConvertBut.Size = New System.Drawing.Size(78, 67)
        Me.ConvertBut.TabIndex = 20
        Me.ConvertBut.Text = "Convert"
        Me.ConvertBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ConvertBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ConvertBut.UseVisualStyleBackColor = True
        '
        'MainBox
        '
        Me.MainBox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MainBox.Location = New System.Drawing.Point(13, 38)
        Me.MainBox.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MainBox.Multiline = True
        Me.MainBox.Name = "MainBox"
        Me.MainBox.ReadOnly = True
        Me.MainBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.MainBox.Size = New System.Drawing.Size(458, 176)
        Me.MainBox.TabIndex = 19
        '
        'TitleLabel
        '
        Me.TitleLabel.AutoSize = True
        Me.TitleLabel.Location = New System.Drawing.Point(13, 12)
        Me.TitleLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.TitleLabel.Name = "TitleLabel"
        Me.TitleLabel.Size = New System.Drawing.Size(150, 14)
        Me.TitleLabel.TabIndex = 18
        Me.TitleLabel.Text = "This is the title of the box"
        Me.TitleLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'CopyBut
        '
        Me.CopyBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CopyBut.DialogResult = System.Windows.Forms.DialogResult.Ignore
        Me.CopyBut.Image = CType(resources.GetObject("CopyBut.Image"), System.Drawing.Image)
        Me.CopyBut.Location = New System.Drawing.Point(393, 231)
        Me.CopyBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CopyBut.Name = "CopyBut"
        Me.CopyBut.Size = New System.Drawing.Size(78, 67)
        Me.CopyBut.TabIndex = 17
        Me.CopyBut.Text = "Copy"
        Me.CopyBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CopyBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CopyBut.UseVisualStyleBackColor = True
        '
        'Ask123FormC
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(484, 311)
        Me.ControlBox = False
        Me.Controls.Add(Me.WorkDoneBut)
        Me.Controls.Add(Me.ChecklistBut)
        Me.Controls.Add(Me.CancelBut)
        Me.Controls.Add(Me.ConvertBut)
        Me.Controls.Add(Me.MainBox)
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.CopyBut)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Ask123FormC"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Automation"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents WorkDoneBut As Button
    Friend WithEvents ChecklistBut As Button
    Friend WithEvents CancelBut As Button
    Friend WithEvents ConvertBut As Button
    Friend WithEvents MainBox As TextBox
    Friend WithEvents TitleLabel As Label
    Friend WithEvents CopyBut As Button
End Class
