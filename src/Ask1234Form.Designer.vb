<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Ask1234Form
    Inherits MyBaseFormClass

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Ask1234Form))
        Me.CreditBut = New System.Windows.Forms.Button()
        Me.RemoveBut = New System.Windows.Forms.Button()
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.MainBox = New System.Windows.Forms.TextBox()
        Me.TitleLabel = New System.Windows.Forms.Label()
        Me.InventoryBut = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'CreditBut
        '
        Me.CreditBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CreditBut.DialogResult = System.Windows.Forms.DialogResult.Retry
        Me.CreditBut.Image = CType(resources.GetObject("CreditBut.Image"), System.Drawing.Image)
        Me.CreditBut.Location = New System.Drawing.Point(393, 232)
        Me.CreditBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CreditBut.Name = "CreditBut"
        Me.CreditBut.Size = New System.Drawing.Size(78, 67)
        Me.CreditBut.TabIndex = 14
        Me.CreditBut.Text = "Credit"
        Me.CreditBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CreditBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CreditBut.UseVisualStyleBackColor = True
        '
        'RemoveBut
        '
        Me.RemoveBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.RemoveBut.DialogResult = System.Windows.Forms.DialogResult.Yes
        Me.RemoveBut.Image = CType(resources.GetObject("RemoveBut.Image"), System.Drawing.Image)
        Me.RemoveBut.Location = New System.Drawing.Point(139, 232)
        Me.RemoveBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.RemoveBut.Name = "RemoveBut"
        Me.RemoveBut.Size = New System.Drawing.Size(78, 67)
        Me.RemoveBut.TabIndex = 13
        Me.RemoveBut.Text = "Remove"
        Me.RemoveBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.RemoveBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.RemoveBut.UseVisualStyleBackColor = True
        '
        'CancelBut
        '
        Me.CancelBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CancelBut.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.CancelBut.Image = CType(resources.GetObject("CancelBut.Image"), System.Drawing.Image)
        Me.CancelBut.Location = New System.Drawing.Point(13, 232)
        Me.CancelBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.Size = New System.Drawing.Size(78, 67)
        Me.CancelBut.TabIndex = 12
        Me.CancelBut.Text = "Cancel"
        Me.CancelBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CancelBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'MainBox
        '
        Me.MainBox.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.MainBox.Location = New System.Drawing.Point(13, 39)
        Me.MainBox.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MainBox.Multiline = True
        Me.MainBox.Name = "MainBox"
        Me.MainBox.ReadOnly = True
        Me.MainBox.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.MainBox.Size = New System.Drawing.Size(458, 176)
        Me.MainBox.TabIndex = 11
        '
        'TitleLabel
        '
        Me.TitleLabel.AutoSize = True
        Me.TitleLabel.Location = New System.Drawing.Point(13, 13)
        Me.TitleLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.TitleLabel.Name = "TitleLabel"
        Me.TitleLabel.Size = New System.Drawing.Size(150, 14)
        Me.TitleLabel.TabIndex = 10
        Me.TitleLabel.Text = "This is the title of the box"
        Me.TitleLabel.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'InventoryBut
        '
        Me.InventoryBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.InventoryBut.DialogResult = System.Windows.Forms.DialogResult.Ignore
        Me.InventoryBut.Image = CType(resources.GetObject("InventoryBut.Image"), System.Drawing.Image)
        Me.InventoryBut.Location = New System.Drawing.Point(265, 232)
        Me.InventoryBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.InventoryBut.Name = "InventoryBut"
        Me.InventoryBut.Size = New System.Drawing.Size(78, 67)
        Me.InventoryBut.TabIndex = 15
        Me.InventoryBut.Text = "Inventory"
        Me.InventoryBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.InventoryBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.InventoryBut.UseVisualStyleBackColor = True
        '
        'Ask1234Form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.CancelBut
        Me.ClientSize = New System.Drawing.Size(484, 311)
        Me.ControlBox = False
        Me.Controls.Add(Me.InventoryBut)
        Me.Controls.Add(Me.CreditBut)
        Me.Controls.Add(Me.RemoveBut)
        Me.Controls.Add(Me.CancelBut)
        Me.Controls.Add(Me.MainBox)
        Me.Controls.Add(Me.TitleLabel)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "Ask1234Form"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Automation"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CreditBut As System.Windows.Forms.Button
    Friend WithEvents RemoveBut As System.Windows.Forms.Button
    Friend WithEvents CancelBut As System.Windows.Forms.Button
    Friend WithEvents MainBox As System.Windows.Forms.TextBox
    Friend WithEvents TitleLabel As System.Windows.Forms.Label
    Friend WithEvents InventoryBut As System.Windows.Forms.Button
End Class
