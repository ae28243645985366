<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Ask123Form
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(disposing As Boolean)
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Ask123Form))
        Me.MainBox = New System.Windows.Forms.TextBox()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.CopyBut = New System.Windows.Forms.Button()
        Me.ConvertBut = New System.Windows.Forms.Button()
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.BillBut = New System.Windows.Forms.Button()
        Me.CreditBut = New System.Windows.Forms.Button()
        Me.SuspendLayout()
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
        Me.MainBox.TabIndex = 5
        '
        'TitleLabel
        '
        Me.TitleLabel.AutoSize = True
        Me.TitleLabel.Location = New System.Drawing.Point(13, 12)
        Me.TitleLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.TitleLabel.Name = "TitleLabel"
        Me.TitleLabel.Size = New System.Drawing.Size(150, 14)
        Me.TitleLabel.TabIndex = 4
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
        Me.CopyBut.TabIndex = 3
        Me.CopyBut.Text = "Copy"
        Me.CopyBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CopyBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CopyBut.UseVisualStyleBackColor = True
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
        Me.ConvertBut.TabIndex = 6
        Me.ConvertBut.Text = "Convert"
        Me.ConvertBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ConvertBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ConvertBut.UseVisualStyleBackColor = True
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
        Me.CancelBut.TabIndex = 7
        Me.CancelBut.Text = "Cancel"
        Me.CancelBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CancelBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'BillBut
        '
        Me.BillBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.BillBut.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.BillBut.Image = CType(resources.GetObject("BillBut.Image"), System.Drawing.Image)
        Me.BillBut.Location = New System.Drawing.Point(203, 231)
        Me.BillBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.BillBut.Name = "BillBut"
        Me.BillBut.Size = New System.Drawing.Size(78, 67)
        Me.BillBut.TabIndex = 8
        Me.BillBut.Text = "Bill"
        Me.BillBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BillBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.BillBut.UseVisualStyleBackColor = True
        '
        'CreditBut
        '
        Me.CreditBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CreditBut.DialogResult = System.Windows.Forms.DialogResult.Ignore
        Me.CreditBut.Image = CType(resources.GetObject("CreditBut.Image"), System.Drawing.Image)
        Me.CreditBut.Location = New System.Drawing.Point(393, 231)
        Me.CreditBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CreditBut.Name = "CreditBut"
        Me.CreditBut.Size = New System.Drawing.Size(78, 67)
        Me.CreditBut.TabIndex = 9
        Me.CreditBut.Text = "Credit"
        Me.CreditBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CreditBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CreditBut.UseVisualStyleBackColor = True
        '
        'Ask123Form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CancelBut
        Me.ClientSize = New System.Drawing.Size(484, 311)
        Me.ControlBox = False
        Me.Controls.Add(Me.CreditBut)
        Me.Controls.Add(Me.BillBut)
        Me.Controls.Add(Me.CancelBut)
        Me.Controls.Add(Me.ConvertBut)
        Me.Controls.Add(Me.MainBox)
        Me.Controls.Add(Me.TitleLabel)
        Me.Controls.Add(Me.CopyBut)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Ask123Form"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Automation"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents MainBox As System.Windows.Forms.TextBox
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents CopyBut As System.Windows.Forms.Button
    Friend WithEvents ConvertBut As System.Windows.Forms.Button
    Friend WithEvents CancelBut As System.Windows.Forms.Button
    Friend WithEvents BillBut As System.Windows.Forms.Button
    Friend WithEvents CreditBut As System.Windows.Forms.Button
End Class
