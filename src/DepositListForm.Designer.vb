<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DepositListForm
    Inherits Automation.MyBaseFormClass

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DepositListForm))
        Me.DeleteBut = New System.Windows.Forms.Button()
        Me.NewBut = New System.Windows.Forms.Button()
        Me.EditBut = New System.Windows.Forms.Button()
        Me.DateFrame = New System.Windows.Forms.GroupBox()
        Me.ChangeEndDateBut = New System.Windows.Forms.Button()
        Me.ChangeStartDateBut = New System.Windows.Forms.Button()
        Me.EndDate = New System.Windows.Forms.TextBox()
        Me.StartDate = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.DateCombo = New System.Windows.Forms.ComboBox()
        Me.OKBut = New System.Windows.Forms.Button()
        Me.DepositGrid = New TenTec.Windows.iGridLib.iGrid()
        Me.IGrid1DefaultColHdrStyle = New TenTec.Windows.iGridLib.iGColHdrStyle()
        Me.IGrid1DefaultCellStyle = New TenTec.Windows.iGridLib.iGCellStyle()
        Me.IGrid1RowTextColCellStyle = New TenTec.Windows.iGridLib.iGCellStyle()
        Me.DateFrame.SuspendLayout()
        CType(Me.DepositGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'DeleteBut
        '
        Me.DeleteBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.DeleteBut.Image = CType(resources.GetObject("DeleteBut.Image"), System.Drawing.Image)
        Me.DeleteBut.Location = New System.Drawing.Point(745, 704)
        Me.DeleteBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.DeleteBut.Name = "DeleteBut"
        Me.DeleteBut.Size = New System.Drawing.Size(78, 67)
        Me.DeleteBut.TabIndex = 118
        Me.DeleteBut.TabStop = False
        Me.DeleteBut.Text = "Delete"
        Me.DeleteBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.DeleteBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.DeleteBut.UseMnemonic = False
        Me.DeleteBut.UseVisualStyleBackColor = True
        '
        'NewBut
        '
        Me.NewBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.NewBut.Image = CType(resources.GetObject("NewBut.Image"), System.Drawing.Image)
        Me.NewBut.Location = New System.Drawing.Point(659, 704)
        Me.NewBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.NewBut.Name = "NewBut"
        Me.NewBut.Size = New System.Drawing.Size(78, 67)
        Me.NewBut.TabIndex = 117
        Me.NewBut.TabStop = False
        Me.NewBut.Text = "New"
        Me.NewBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.NewBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.NewBut.UseMnemonic = False
        Me.NewBut.UseVisualStyleBackColor = True
        '
        'EditBut
        '
        Me.EditBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.EditBut.Image = CType(resources.GetObject("EditBut.Image"), System.Drawing.Image)
        Me.EditBut.Location = New System.Drawing.Point(574, 704)
        Me.EditBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.EditBut.Name = "EditBut"
        Me.EditBut.Size = New System.Drawing.Size(78, 67)
        Me.EditBut.TabIndex = 116
        Me.EditBut.TabStop = False
        Me.EditBut.Text = "Edit"
        Me.EditBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.EditBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.EditBut.UseMnemonic = False
        Me.EditBut.UseVisualStyleBackColor = True
        '
        'DateFrame
        '
        Me.DateFrame.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.DateFrame.Controls.Add(Me.ChangeEndDateBut)
        Me.DateFrame.Controls.Add(Me.ChangeStartDateBut)
        Me.DateFrame.Controls.Add(Me.EndDate)
        Me.DateFrame.Controls.Add(Me.StartDate)
        Me.DateFrame.Controls.Add(Me.Label38)
        Me.DateFrame.Controls.Add(Me.Label37)
        Me.DateFrame.Controls.Add(Me.DateCombo)
        Me.DateFrame.Location = New System.Drawing.Point(481, 8)
        Me.DateFrame.Name = "DateFrame"
        Me.DateFrame.Size = New System.Drawing.Size(434, 56)
        Me.DateFrame.TabIndex = 115
        Me.DateFrame.TabStop = False
        Me.DateFrame.Text = "Transactions to show"
        '
        'ChangeEndDateBut
        '
        Me.ChangeEndDateBut.Location = New System.Drawing.Point(404, 19)
        Me.ChangeEndDateBut.Name = "ChangeEndDateBut"
        Me.ChangeEndDateBut.Size = New System.Drawing.Size(16, 24)
        Me.ChangeEndDateBut.TabIndex = 47
        Me.ChangeEndDateBut.UseVisualStyleBackColor = True
        '
        'ChangeStartDateBut
        '
        Me.ChangeStartDateBut.Location = New System.Drawing.Point(287, 19)
        Me.ChangeStartDateBut.Name = "ChangeStartDateBut"
        Me.ChangeStartDateBut.Size = New System.Drawing.Size(16, 24)
        Me.ChangeStartDateBut.TabIndex = 46
        Me.ChangeStartDateBut.UseVisualStyleBackColor = True
        '
        'EndDate
        '
        Me.EndDate.Location = New System.Drawing.Point(336, 20)
        Me.EndDate.Margin = New System.Windows.Forms.Padding(5)
        Me.EndDate.MaxLength = 100
        Me.EndDate.Name = "EndDate"
        Me.EndDate.Size = New System.Drawing.Size(68, 22)
        Me.EndDate.TabIndex = 45
        Me.EndDate.Tag = ""
        '
        'StartDate
        '
        Me.StartDate.Location = New System.Drawing.Point(219, 20)
        Me.StartDate.Margin = New System.Windows.Forms.Padding(5)
        Me.StartDate.MaxLength = 100
        Me.StartDate.Name = "StartDate"
        Me.StartDate.Size = New System.Drawing.Size(68, 22)
        Me.StartDate.TabIndex = 44
        Me.StartDate.Tag = ""
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(311, 23)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(22, 14)
        Me.Label38.TabIndex = 43
        Me.Label38.Text = "To"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(180, 23)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(34, 14)
        Me.Label37.TabIndex = 42
        Me.Label37.Text = "From"
        '
        'DateCombo
        '
        Me.DateCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DateCombo.FormattingEnabled = True
        Me.DateCombo.Location = New System.Drawing.Point(14, 20)
        Me.DateCombo.Name = "DateCombo"
        Me.DateCombo.Size = New System.Drawing.Size(150, 22)
        Me.DateCombo.TabIndex = 41
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBut.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OKBut.Image = CType(resources.GetObject("OKBut.Image"), System.Drawing.Image)
        Me.OKBut.Location = New System.Drawing.Point(1305, 704)
        Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 67)
        Me.OKBut.TabIndex = 114
        Me.OKBut.Text = "OK"
        Me.OKBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.OKBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.OKBut.UseVisualStyleBackColor = True
        '
        'DepositGrid
        '
        Me.DepositGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DepositGrid.DefaultAutoGroupRow.Height = 19
        Me.DepositGrid.DefaultCol.AllowGrouping = False
        Me.DepositGrid.DefaultCol.AllowMoving = False
        Me.DepositGrid.DefaultCol.ColHdrStyle = Me.IGrid1DefaultColHdrStyle
        Me.DepositGrid.DefaultRow.Height = 19
        Me.DepositGrid.DefaultRow.NormalCellHeight = 19
        Me.DepositGrid.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.DepositGrid.Footer.Visible = True
        Me.DepositGrid.Header.Height = 18
        Me.DepositGrid.Location = New System.Drawing.Point(13, 77)
        Me.DepositGrid.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.DepositGrid.Name = "DepositGrid"
        Me.DepositGrid.ReadOnly = True
        Me.DepositGrid.RowMode = True
        Me.DepositGrid.Size = New System.Drawing.Size(1370, 614)
        Me.DepositGrid.TabIndex = 113
        '
        'IGrid1DefaultColHdrStyle
        '
        Me.IGrid1DefaultColHdrStyle.BackColor = System.Drawing.SystemColors.Control
        Me.IGrid1DefaultColHdrStyle.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'DepositListForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1396, 783)
        Me.Controls.Add(Me.DeleteBut)
        Me.Controls.Add(Me.NewBut)
        Me.Controls.Add(Me.EditBut)
        Me.Controls.Add(Me.DateFrame)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.DepositGrid)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DepositListForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Deposits"
        Me.DateFrame.ResumeLayout(False)
        Me.DateFrame.PerformLayout()
        CType(Me.DepositGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents DeleteBut As Button
    Friend WithEvents NewBut As Button
    Friend WithEvents EditBut As Button
    Friend WithEvents DateFrame As GroupBox
    Friend WithEvents ChangeEndDateBut As Button
    Friend WithEvents ChangeStartDateBut As Button
    Friend WithEvents EndDate As TextBox
    Friend WithEvents StartDate As TextBox
    Friend WithEvents Label38 As Label
    Friend WithEvents Label37 As Label
    Friend WithEvents DateCombo As ComboBox
    Friend WithEvents OKBut As Button
    Friend WithEvents DepositGrid As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents IGrid1DefaultColHdrStyle As TenTec.Windows.iGridLib.iGColHdrStyle
    Friend WithEvents IGrid1DefaultCellStyle As TenTec.Windows.iGridLib.iGCellStyle
    Friend WithEvents IGrid1RowTextColCellStyle As TenTec.Windows.iGridLib.iGCellStyle
End Class
