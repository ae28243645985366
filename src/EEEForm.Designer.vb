<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class EEEForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EEEForm))
        Me.EEBox = New System.Windows.Forms.TextBox()
        Me.OKBut = New System.Windows.Forms.Button()
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.ResetBut = New System.Windows.Forms.Button()
        Me.ImagesBut = New System.Windows.Forms.Button()
        Me.MergeBut = New System.Windows.Forms.Button()
        Me.PreviewBut = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'EEBox
        '
        Me.EEBox.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.EEBox.Location = New System.Drawing.Point(12, 11)
        Me.EEBox.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.EEBox.Multiline = True
        Me.EEBox.Name = "EEBox"
        Me.EEBox.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.EEBox.Size = New System.Drawing.Size(761, 407)
        Me.EEBox.TabIndex = 0
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBut.Image = CType(resources.GetObject("OKBut.Image"), System.Drawing.Image)
        Me.OKBut.Location = New System.Drawing.Point(693, 439)
        Me.OKBut.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 67)
        Me.OKBut.TabIndex = 11
        Me.OKBut.TabStop = False
        Me.OKBut.Text = "OK"
        Me.OKBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.OKBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.OKBut.UseMnemonic = False
        Me.OKBut.UseVisualStyleBackColor = True
        '
        'CancelBut
        '
        Me.CancelBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CancelBut.Image = CType(resources.GetObject("CancelBut.Image"), System.Drawing.Image)
        Me.CancelBut.Location = New System.Drawing.Point(14, 439)
        Me.CancelBut.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.Size = New System.Drawing.Size(78, 67)
        Me.CancelBut.TabIndex = 10
        Me.CancelBut.TabStop = False
        Me.CancelBut.Text = "Cancel"
        Me.CancelBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CancelBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CancelBut.UseMnemonic = False
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'ResetBut
        '
        Me.ResetBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ResetBut.Image = CType(resources.GetObject("ResetBut.Image"), System.Drawing.Image)
        Me.ResetBut.Location = New System.Drawing.Point(203, 439)
        Me.ResetBut.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.ResetBut.Name = "ResetBut"
        Me.ResetBut.Size = New System.Drawing.Size(78, 67)
        Me.ResetBut.TabIndex = 12
        Me.ResetBut.TabStop = False
        Me.ResetBut.Text = "Reset"
        Me.ResetBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ResetBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ResetBut.UseMnemonic = False
        Me.ResetBut.UseVisualStyleBackColor = True
        '
        'ImagesBut
        '
        Me.ImagesBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ImagesBut.Image = CType(resources.GetObject("ImagesBut.Image"), System.Drawing.Image)
        Me.ImagesBut.Location = New System.Drawing.Point(303, 439)
        Me.ImagesBut.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.ImagesBut.Name = "ImagesBut"
        Me.ImagesBut.Size = New System.Drawing.Size(78, 67)
        Me.ImagesBut.TabIndex = 13
        Me.ImagesBut.TabStop = False
        Me.ImagesBut.Text = "Images"
        Me.ImagesBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ImagesBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ImagesBut.UseMnemonic = False
        Me.ImagesBut.UseVisualStyleBackColor = True
        '
        'MergeBut
        '
        Me.MergeBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.MergeBut.Image = CType(resources.GetObject("MergeBut.Image"), System.Drawing.Image)
        Me.MergeBut.Location = New System.Drawing.Point(404, 439)
        Me.MergeBut.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.MergeBut.Name = "MergeBut"
        Me.MergeBut.Size = New System.Drawing.Size(78, 67)
        Me.MergeBut.TabIndex = 14
        Me.MergeBut.TabStop = False
        Me.MergeBut.Text = "Merge"
        Me.MergeBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.MergeBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.MergeBut.UseMnemonic = False
        Me.MergeBut.UseVisualStyleBackColor = True
        '
        'PreviewBut
        '
        Me.PreviewBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.PreviewBut.Image = CType(resources.GetObject("PreviewBut.Image"), System.Drawing.Image)
        Me.PreviewBut.Location = New System.Drawing.Point(504, 439)
        Me.PreviewBut.Margin = New System.Windows.Forms.Padding(5, 3, 5, 3)
        Me.PreviewBut.Name = "PreviewBut"
        Me.PreviewBut.Size = New System.Drawing.Size(78, 67)
        Me.PreviewBut.TabIndex = 15
        Me.PreviewBut.TabStop = False
        Me.PreviewBut.Text = "Preview"
        Me.PreviewBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PreviewBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.PreviewBut.UseMnemonic = False
        Me.PreviewBut.UseVisualStyleBackColor = True
        '
        'EEEForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(785, 518)
        Me.Controls.Add(Me.PreviewBut)
        Me.Controls.Add(Me.MergeBut)
        Me.Controls.Add(Me.ImagesBut)
        Me.Controls.Add(Me.ResetBut)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.CancelBut)
        Me.Controls.Add(Me.EEBox)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "EEEForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Enhanced email"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents EEBox As TextBox
    Friend WithEvents OKBut As Button
    Friend WithEvents CancelBut As Button
    Friend WithEvents ResetBut As Button
    Friend WithEvents ImagesBut As Button
    Friend WithEvents MergeBut As Button
    Friend WithEvents PreviewBut As Button
End Class
