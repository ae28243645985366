<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AttachmentShowForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AttachmentShowForm))
        Me.OKBut = New System.Windows.Forms.Button()
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.PassBut = New System.Windows.Forms.Button()
        Me.RemoveBut = New System.Windows.Forms.Button()
        Me.PrintBut = New System.Windows.Forms.Button()
        Me.EmailBut = New System.Windows.Forms.Button()
        Me.ClearBut = New System.Windows.Forms.Button()
        Me.AttachmentGrid = New TenTec.Windows.iGridLib.iGrid()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ActiveGrid = New TenTec.Windows.iGridLib.iGrid()
        Me.Description = New System.Windows.Forms.RichTextBox()
        CType(Me.AttachmentGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ActiveGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBut.Image = CType(resources.GetObject("OKBut.Image"), System.Drawing.Image)
        Me.OKBut.Location = New System.Drawing.Point(901, 530)
        Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 67)
        Me.OKBut.TabIndex = 65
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
        Me.CancelBut.Location = New System.Drawing.Point(13, 530)
        Me.CancelBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.Size = New System.Drawing.Size(78, 67)
        Me.CancelBut.TabIndex = 64
        Me.CancelBut.TabStop = False
        Me.CancelBut.Text = "Cancel"
        Me.CancelBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CancelBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CancelBut.UseMnemonic = False
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'PassBut
        '
        Me.PassBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.PassBut.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.PassBut.Image = CType(resources.GetObject("PassBut.Image"), System.Drawing.Image)
        Me.PassBut.Location = New System.Drawing.Point(569, 530)
        Me.PassBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PassBut.Name = "PassBut"
        Me.PassBut.Size = New System.Drawing.Size(78, 67)
        Me.PassBut.TabIndex = 101
        Me.PassBut.Text = "Pass all"
        Me.PassBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PassBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.PassBut.UseVisualStyleBackColor = True
        '
        'RemoveBut
        '
        Me.RemoveBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.RemoveBut.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.RemoveBut.Image = CType(resources.GetObject("RemoveBut.Image"), System.Drawing.Image)
        Me.RemoveBut.Location = New System.Drawing.Point(457, 530)
        Me.RemoveBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.RemoveBut.Name = "RemoveBut"
        Me.RemoveBut.Size = New System.Drawing.Size(78, 67)
        Me.RemoveBut.TabIndex = 100
        Me.RemoveBut.Text = "Remove"
        Me.RemoveBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.RemoveBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.RemoveBut.UseVisualStyleBackColor = True
        '
        'PrintBut
        '
        Me.PrintBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.PrintBut.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.PrintBut.Image = CType(resources.GetObject("PrintBut.Image"), System.Drawing.Image)
        Me.PrintBut.Location = New System.Drawing.Point(345, 530)
        Me.PrintBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PrintBut.Name = "PrintBut"
        Me.PrintBut.Size = New System.Drawing.Size(78, 67)
        Me.PrintBut.TabIndex = 99
        Me.PrintBut.Text = "Print"
        Me.PrintBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PrintBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.PrintBut.UseVisualStyleBackColor = True
        '
        'EmailBut
        '
        Me.EmailBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.EmailBut.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.EmailBut.Image = CType(resources.GetObject("EmailBut.Image"), System.Drawing.Image)
        Me.EmailBut.Location = New System.Drawing.Point(233, 530)
        Me.EmailBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.EmailBut.Name = "EmailBut"
        Me.EmailBut.Size = New System.Drawing.Size(78, 67)
        Me.EmailBut.TabIndex = 98
        Me.EmailBut.Text = "Email"
        Me.EmailBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.EmailBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.EmailBut.UseVisualStyleBackColor = True
        '
        'ClearBut
        '
        Me.ClearBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ClearBut.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.ClearBut.Image = CType(resources.GetObject("ClearBut.Image"), System.Drawing.Image)
        Me.ClearBut.Location = New System.Drawing.Point(681, 530)
        Me.ClearBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ClearBut.Name = "ClearBut"
        Me.ClearBut.Size = New System.Drawing.Size(78, 67)
        Me.ClearBut.TabIndex = 102
        Me.ClearBut.Text = "Clear all"
        Me.ClearBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ClearBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ClearBut.UseVisualStyleBackColor = True
        '
        'AttachmentGrid
        '
        Me.AttachmentGrid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.AttachmentGrid.DefaultAutoGroupRow.Height = 19
        Me.AttachmentGrid.DefaultCol.AllowMoving = False
        Me.AttachmentGrid.DefaultRow.Height = 19
        Me.AttachmentGrid.DefaultRow.NormalCellHeight = 19
        Me.AttachmentGrid.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.AttachmentGrid.Header.Height = 18
        Me.AttachmentGrid.Location = New System.Drawing.Point(13, 40)
        Me.AttachmentGrid.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.AttachmentGrid.Name = "AttachmentGrid"
        Me.AttachmentGrid.ReadOnly = True
        Me.AttachmentGrid.RowMode = True
        Me.AttachmentGrid.Size = New System.Drawing.Size(401, 472)
        Me.AttachmentGrid.TabIndex = 103
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(59, 14)
        Me.Label1.TabIndex = 104
        Me.Label1.Text = "Checklists"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(422, 14)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(92, 14)
        Me.Label2.TabIndex = 105
        Me.Label2.Text = "Checklist details"
        '
        'ActiveGrid
        '
        Me.ActiveGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ActiveGrid.DefaultAutoGroupRow.Height = 19
        Me.ActiveGrid.DefaultCol.AllowMoving = False
        Me.ActiveGrid.DefaultRow.Height = 19
        Me.ActiveGrid.DefaultRow.NormalCellHeight = 19
        Me.ActiveGrid.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.ActiveGrid.Header.Height = 18
        Me.ActiveGrid.Location = New System.Drawing.Point(422, 40)
        Me.ActiveGrid.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ActiveGrid.Name = "ActiveGrid"
        Me.ActiveGrid.ReadOnly = True
        Me.ActiveGrid.RowMode = True
        Me.ActiveGrid.Size = New System.Drawing.Size(557, 472)
        Me.ActiveGrid.TabIndex = 106
        '
        'Description
        '
        Me.Description.Location = New System.Drawing.Point(422, 40)
        Me.Description.Name = "Description"
        Me.Description.ScrollBars = System.Windows.Forms.RichTextBoxScrollBars.Vertical
        Me.Description.Size = New System.Drawing.Size(557, 472)
        Me.Description.TabIndex = 107
        Me.Description.Text = ""
        '
        'AttachmentShowForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(992, 609)
        Me.Controls.Add(Me.ActiveGrid)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.AttachmentGrid)
        Me.Controls.Add(Me.ClearBut)
        Me.Controls.Add(Me.PassBut)
        Me.Controls.Add(Me.RemoveBut)
        Me.Controls.Add(Me.PrintBut)
        Me.Controls.Add(Me.EmailBut)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.CancelBut)
        Me.Controls.Add(Me.Description)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AttachmentShowForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Job checklists"
        CType(Me.AttachmentGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ActiveGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OKBut As System.Windows.Forms.Button
    Friend WithEvents CancelBut As System.Windows.Forms.Button
    Friend WithEvents PassBut As System.Windows.Forms.Button
    Friend WithEvents RemoveBut As System.Windows.Forms.Button
    Friend WithEvents PrintBut As System.Windows.Forms.Button
    Friend WithEvents EmailBut As System.Windows.Forms.Button
    Friend WithEvents ClearBut As System.Windows.Forms.Button
    Friend WithEvents AttachmentGrid As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ActiveGrid As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents Description As System.Windows.Forms.RichTextBox
End Class
