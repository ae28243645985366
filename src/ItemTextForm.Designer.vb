<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ItemTextForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ItemTextForm))
        Me.WDFrame = New System.Windows.Forms.GroupBox()
        Me.ItemText = New System.Windows.Forms.RichTextBox()
        Me.SP1But = New System.Windows.Forms.Button()
        Me.WorkBut = New System.Windows.Forms.Button()
        Me.OKBut = New System.Windows.Forms.Button()
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ItemBox = New System.Windows.Forms.TextBox()
        Me.WDFrame.SuspendLayout()
        Me.SuspendLayout()
        '
        'WDFrame
        '
        Me.WDFrame.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WDFrame.Controls.Add(Me.ItemText)
        Me.WDFrame.Controls.Add(Me.SP1But)
        Me.WDFrame.Controls.Add(Me.WorkBut)
        Me.WDFrame.Location = New System.Drawing.Point(14, 42)
        Me.WDFrame.Name = "WDFrame"
        Me.WDFrame.Size = New System.Drawing.Size(458, 343)
        Me.WDFrame.TabIndex = 36
        Me.WDFrame.TabStop = False
        Me.WDFrame.Text = "Comments"
        '
        'ItemText
        '
        Me.ItemText.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ItemText.Location = New System.Drawing.Point(6, 16)
        Me.ItemText.Name = "ItemText"
        Me.ItemText.Size = New System.Drawing.Size(371, 321)
        Me.ItemText.TabIndex = 0
        Me.ItemText.Text = ""
        '
        'SP1But
        '
        Me.SP1But.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SP1But.Image = CType(resources.GetObject("SP1But.Image"), System.Drawing.Image)
        Me.SP1But.Location = New System.Drawing.Point(384, 281)
        Me.SP1But.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SP1But.Name = "SP1But"
        Me.SP1But.Size = New System.Drawing.Size(67, 56)
        Me.SP1But.TabIndex = 23
        Me.SP1But.Text = "Check"
        Me.SP1But.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.SP1But.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.SP1But.UseVisualStyleBackColor = True
        '
        'WorkBut
        '
        Me.WorkBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WorkBut.Image = CType(resources.GetObject("WorkBut.Image"), System.Drawing.Image)
        Me.WorkBut.Location = New System.Drawing.Point(384, 16)
        Me.WorkBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.WorkBut.Name = "WorkBut"
        Me.WorkBut.Size = New System.Drawing.Size(67, 56)
        Me.WorkBut.TabIndex = 21
        Me.WorkBut.Text = "Add"
        Me.WorkBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.WorkBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.WorkBut.UseVisualStyleBackColor = True
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBut.Image = CType(resources.GetObject("OKBut.Image"), System.Drawing.Image)
        Me.OKBut.Location = New System.Drawing.Point(396, 400)
        Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 67)
        Me.OKBut.TabIndex = 38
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
        Me.CancelBut.Location = New System.Drawing.Point(14, 400)
        Me.CancelBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.Size = New System.Drawing.Size(78, 67)
        Me.CancelBut.TabIndex = 37
        Me.CancelBut.TabStop = False
        Me.CancelBut.Text = "Cancel"
        Me.CancelBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CancelBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CancelBut.UseMnemonic = False
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(14, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(33, 14)
        Me.Label1.TabIndex = 39
        Me.Label1.Text = "Item"
        '
        'ItemBox
        '
        Me.ItemBox.Location = New System.Drawing.Point(53, 11)
        Me.ItemBox.Name = "ItemBox"
        Me.ItemBox.ReadOnly = True
        Me.ItemBox.Size = New System.Drawing.Size(383, 22)
        Me.ItemBox.TabIndex = 40
        '
        'ItemTextForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(487, 479)
        Me.Controls.Add(Me.ItemBox)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.CancelBut)
        Me.Controls.Add(Me.WDFrame)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ItemTextForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Job item notes"
        Me.WDFrame.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents WDFrame As System.Windows.Forms.GroupBox
    Friend WithEvents ItemText As System.Windows.Forms.RichTextBox
    Friend WithEvents SP1But As Button
    Friend WithEvents WorkBut As Button
    Friend WithEvents OKBut As Button
    Friend WithEvents CancelBut As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents ItemBox As TextBox
End Class
