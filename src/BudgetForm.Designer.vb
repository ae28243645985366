<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BudgetForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BudgetForm))
        Me.ReportBut = New System.Windows.Forms.Button()
        Me.OKBut = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.MonthCombo = New System.Windows.Forms.ComboBox()
        Me.YearCombo = New System.Windows.Forms.ComboBox()
        Me.MonthsCombo = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CopyBut = New System.Windows.Forms.Button()
        Me.PasteBut = New System.Windows.Forms.Button()
        Me.ImportBut = New System.Windows.Forms.Button()
        Me.BudgetGrid = New TenTec.Windows.iGridLib.iGrid()
        Me.IGrid1DefaultCellStyle = New TenTec.Windows.iGridLib.iGCellStyle()
        Me.IGrid1DefaultColHdrStyle = New TenTec.Windows.iGridLib.iGColHdrStyle()
        Me.IGrid1RowTextColCellStyle = New TenTec.Windows.iGridLib.iGCellStyle()
        CType(Me.BudgetGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ReportBut
        '
        Me.ReportBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ReportBut.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.ReportBut.Image = CType(resources.GetObject("ReportBut.Image"), System.Drawing.Image)
        Me.ReportBut.Location = New System.Drawing.Point(472, 584)
        Me.ReportBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ReportBut.Name = "ReportBut"
        Me.ReportBut.Size = New System.Drawing.Size(78, 67)
        Me.ReportBut.TabIndex = 95
        Me.ReportBut.Text = "Report"
        Me.ReportBut.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ReportBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ReportBut.UseVisualStyleBackColor = True
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBut.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OKBut.Image = CType(resources.GetObject("OKBut.Image"), System.Drawing.Image)
        Me.OKBut.Location = New System.Drawing.Point(931, 584)
        Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 67)
        Me.OKBut.TabIndex = 94
        Me.OKBut.Text = "OK"
        Me.OKBut.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.OKBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.OKBut.UseVisualStyleBackColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 18)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(94, 14)
        Me.Label1.TabIndex = 96
        Me.Label1.Text = "Starting month:"
        '
        'MonthCombo
        '
        Me.MonthCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.MonthCombo.FormattingEnabled = True
        Me.MonthCombo.Location = New System.Drawing.Point(112, 15)
        Me.MonthCombo.Name = "MonthCombo"
        Me.MonthCombo.Size = New System.Drawing.Size(121, 22)
        Me.MonthCombo.TabIndex = 97
        '
        'YearCombo
        '
        Me.YearCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.YearCombo.FormattingEnabled = True
        Me.YearCombo.Location = New System.Drawing.Point(239, 15)
        Me.YearCombo.Name = "YearCombo"
        Me.YearCombo.Size = New System.Drawing.Size(90, 22)
        Me.YearCombo.TabIndex = 98
        '
        'MonthsCombo
        '
        Me.MonthsCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.MonthsCombo.FormattingEnabled = True
        Me.MonthsCombo.Location = New System.Drawing.Point(453, 15)
        Me.MonthsCombo.Name = "MonthsCombo"
        Me.MonthsCombo.Size = New System.Drawing.Size(90, 22)
        Me.MonthsCombo.TabIndex = 100
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(345, 18)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(102, 14)
        Me.Label2.TabIndex = 99
        Me.Label2.Text = "Forecast months:"
        '
        'CopyBut
        '
        Me.CopyBut.Image = CType(resources.GetObject("CopyBut.Image"), System.Drawing.Image)
        Me.CopyBut.Location = New System.Drawing.Point(576, 10)
        Me.CopyBut.Name = "CopyBut"
        Me.CopyBut.Size = New System.Drawing.Size(100, 30)
        Me.CopyBut.TabIndex = 101
        Me.CopyBut.Text = "Copy"
        Me.CopyBut.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CopyBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.CopyBut.UseVisualStyleBackColor = True
        '
        'PasteBut
        '
        Me.PasteBut.Image = CType(resources.GetObject("PasteBut.Image"), System.Drawing.Image)
        Me.PasteBut.Location = New System.Drawing.Point(697, 10)
        Me.PasteBut.Name = "PasteBut"
        Me.PasteBut.Size = New System.Drawing.Size(100, 30)
        Me.PasteBut.TabIndex = 102
        Me.PasteBut.Text = "Paste"
        Me.PasteBut.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.PasteBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.PasteBut.UseVisualStyleBackColor = True
        '
        'ImportBut
        '
        Me.ImportBut.Image = CType(resources.GetObject("ImportBut.Image"), System.Drawing.Image)
        Me.ImportBut.Location = New System.Drawing.Point(817, 10)
        Me.ImportBut.Name = "ImportBut"
        Me.ImportBut.Size = New System.Drawing.Size(100, 30)
        Me.ImportBut.TabIndex = 103
        Me.ImportBut.Text = "Import"
        Me.ImportBut.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ImportBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ImportBut.UseVisualStyleBackColor = True
        '
        'BudgetGrid
        '
        Me.BudgetGrid.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right
        Me.BudgetGrid.DefaultAutoGroupRow.Height = 21
        Me.BudgetGrid.DefaultCol.AllowGrouping = False
        Me.BudgetGrid.DefaultCol.AllowMoving = False
        Me.BudgetGrid.DefaultCol.CellStyle = Me.IGrid1DefaultCellStyle
        Me.BudgetGrid.DefaultCol.ColHdrStyle = Me.IGrid1DefaultColHdrStyle
        Me.BudgetGrid.DefaultRow.Height = 21
        Me.BudgetGrid.DefaultRow.NormalCellHeight = 21
        Me.BudgetGrid.Header.Height = 18
        Me.BudgetGrid.Location = New System.Drawing.Point(12, 52)
        Me.BudgetGrid.Name = "BudgetGrid"
        Me.BudgetGrid.RowMode = True
        Me.BudgetGrid.SingleClickEdit = True
        Me.BudgetGrid.Size = New System.Drawing.Size(997, 524)
        Me.BudgetGrid.TabIndex = 104
        '
        'IGrid1DefaultColHdrStyle
        '
        Me.IGrid1DefaultColHdrStyle.BackColor = System.Drawing.SystemColors.Control
        Me.IGrid1DefaultColHdrStyle.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'BudgetForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1022, 663)
        Me.Controls.Add(Me.BudgetGrid)
        Me.Controls.Add(Me.ImportBut)
        Me.Controls.Add(Me.PasteBut)
        Me.Controls.Add(Me.CopyBut)
        Me.Controls.Add(Me.MonthsCombo)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.YearCombo)
        Me.Controls.Add(Me.MonthCombo)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ReportBut)
        Me.Controls.Add(Me.OKBut)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "BudgetForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Budgeting"
        CType(Me.BudgetGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ReportBut As Button
    Friend WithEvents OKBut As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents MonthCombo As ComboBox
    Friend WithEvents YearCombo As ComboBox
    Friend WithEvents MonthsCombo As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents CopyBut As Button
    Friend WithEvents PasteBut As Button
    Friend WithEvents ImportBut As Button
    Friend WithEvents BudgetGrid As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents IGrid1DefaultCellStyle As TenTec.Windows.iGridLib.iGCellStyle
    Friend WithEvents IGrid1DefaultColHdrStyle As TenTec.Windows.iGridLib.iGColHdrStyle
    Friend WithEvents IGrid1RowTextColCellStyle As TenTec.Windows.iGridLib.iGCellStyle
End Class
