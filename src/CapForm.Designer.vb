<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CapForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CapForm))
        Me.PrintBut = New System.Windows.Forms.Button()
        Me.RedoBut = New System.Windows.Forms.Button()
        Me.PaymentBut = New System.Windows.Forms.Button()
        Me.EditBut = New System.Windows.Forms.Button()
        Me.OKBut = New System.Windows.Forms.Button()
        Me.CapGrid = New TenTec.Windows.iGridLib.iGrid()
        Me.TotalGrid = New TenTec.Windows.iGridLib.iGrid()
        Me.CapFile = New System.Windows.Forms.TextBox()
        Me.CapID = New System.Windows.Forms.TextBox()
        CType(Me.CapGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TotalGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PrintBut
        '
        Me.PrintBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.PrintBut.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.PrintBut.Image = CType(resources.GetObject("PrintBut.Image"), System.Drawing.Image)
        Me.PrintBut.Location = New System.Drawing.Point(641, 637)
        Me.PrintBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PrintBut.Name = "PrintBut"
        Me.PrintBut.Size = New System.Drawing.Size(78, 63)
        Me.PrintBut.TabIndex = 98
        Me.PrintBut.Text = "Print"
        Me.PrintBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.PrintBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.PrintBut.UseVisualStyleBackColor = True
        '
        'RedoBut
        '
        Me.RedoBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.RedoBut.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.RedoBut.Image = CType(resources.GetObject("RedoBut.Image"), System.Drawing.Image)
        Me.RedoBut.Location = New System.Drawing.Point(520, 637)
        Me.RedoBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.RedoBut.Name = "RedoBut"
        Me.RedoBut.Size = New System.Drawing.Size(78, 63)
        Me.RedoBut.TabIndex = 97
        Me.RedoBut.Text = "Redo"
        Me.RedoBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RedoBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.RedoBut.UseVisualStyleBackColor = True
        '
        'PaymentBut
        '
        Me.PaymentBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.PaymentBut.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.PaymentBut.Image = CType(resources.GetObject("PaymentBut.Image"), System.Drawing.Image)
        Me.PaymentBut.Location = New System.Drawing.Point(399, 637)
        Me.PaymentBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PaymentBut.Name = "PaymentBut"
        Me.PaymentBut.Size = New System.Drawing.Size(78, 63)
        Me.PaymentBut.TabIndex = 96
        Me.PaymentBut.Text = "Payment"
        Me.PaymentBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.PaymentBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.PaymentBut.UseVisualStyleBackColor = True
        '
        'EditBut
        '
        Me.EditBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.EditBut.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.EditBut.Image = CType(resources.GetObject("EditBut.Image"), System.Drawing.Image)
        Me.EditBut.Location = New System.Drawing.Point(278, 637)
        Me.EditBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.EditBut.Name = "EditBut"
        Me.EditBut.Size = New System.Drawing.Size(78, 63)
        Me.EditBut.TabIndex = 95
        Me.EditBut.Text = "Edit"
        Me.EditBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.EditBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.EditBut.UseVisualStyleBackColor = True
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBut.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OKBut.Image = CType(resources.GetObject("OKBut.Image"), System.Drawing.Image)
        Me.OKBut.Location = New System.Drawing.Point(918, 637)
        Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 63)
        Me.OKBut.TabIndex = 94
        Me.OKBut.Text = "OK"
        Me.OKBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.OKBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.OKBut.UseVisualStyleBackColor = True
        '
        'CapGrid
        '
        Me.CapGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CapGrid.DefaultAutoGroupRow.Height = 19
        Me.CapGrid.DefaultCol.AllowMoving = False
        Me.CapGrid.DefaultRow.Height = 19
        Me.CapGrid.DefaultRow.NormalCellHeight = 19
        Me.CapGrid.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.CapGrid.Footer.Visible = True
        Me.CapGrid.Header.Height = 18
        Me.CapGrid.Location = New System.Drawing.Point(13, 11)
        Me.CapGrid.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CapGrid.Name = "CapGrid"
        Me.CapGrid.ReadOnly = True
        Me.CapGrid.RowMode = True
        Me.CapGrid.Size = New System.Drawing.Size(655, 611)
        Me.CapGrid.TabIndex = 93
        '
        'TotalGrid
        '
        Me.TotalGrid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TotalGrid.DefaultAutoGroupRow.Height = 19
        Me.TotalGrid.DefaultCol.AllowMoving = False
        Me.TotalGrid.DefaultRow.Height = 19
        Me.TotalGrid.DefaultRow.NormalCellHeight = 19
        Me.TotalGrid.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.TotalGrid.Footer.Visible = True
        Me.TotalGrid.Header.Height = 18
        Me.TotalGrid.Location = New System.Drawing.Point(680, 11)
        Me.TotalGrid.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TotalGrid.Name = "TotalGrid"
        Me.TotalGrid.ReadOnly = True
        Me.TotalGrid.RowMode = True
        Me.TotalGrid.Size = New System.Drawing.Size(316, 611)
        Me.TotalGrid.TabIndex = 99
        '
        'CapFile
        '
        Me.CapFile.Location = New System.Drawing.Point(30, 670)
        Me.CapFile.Name = "CapFile"
        Me.CapFile.Size = New System.Drawing.Size(76, 22)
        Me.CapFile.TabIndex = 101
        Me.CapFile.Text = "CapFile"
        Me.CapFile.Visible = False
        '
        'CapID
        '
        Me.CapID.Location = New System.Drawing.Point(30, 642)
        Me.CapID.Name = "CapID"
        Me.CapID.Size = New System.Drawing.Size(76, 22)
        Me.CapID.TabIndex = 100
        Me.CapID.Text = "CapID"
        Me.CapID.Visible = False
        '
        'CapForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1009, 710)
        Me.Controls.Add(Me.CapFile)
        Me.Controls.Add(Me.CapID)
        Me.Controls.Add(Me.TotalGrid)
        Me.Controls.Add(Me.PrintBut)
        Me.Controls.Add(Me.RedoBut)
        Me.Controls.Add(Me.PaymentBut)
        Me.Controls.Add(Me.EditBut)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.CapGrid)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "CapForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Capricorn reconciliation"
        CType(Me.CapGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TotalGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PrintBut As Button
    Friend WithEvents RedoBut As Button
    Friend WithEvents PaymentBut As Button
    Friend WithEvents EditBut As Button
    Friend WithEvents OKBut As Button
    Friend WithEvents CapGrid As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents TotalGrid As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents CapFile As TextBox
    Friend WithEvents CapID As TextBox
End Class
