<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class StockTakeDetailsForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(StockTakeDetailsForm))
        Me.OKBut = New System.Windows.Forms.Button()
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.VariationBut = New System.Windows.Forms.Button()
        Me.UpdateBut = New System.Windows.Forms.Button()
        Me.WorksheetBut = New System.Windows.Forms.Button()
        Me.STGrid = New TenTec.Windows.iGridLib.iGrid()
        Me.Description = New System.Windows.Forms.TextBox()
        Me.StartDate = New System.Windows.Forms.TextBox()
        Me.EndDate = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.StockTakeID = New System.Windows.Forms.TextBox()
        Me.ResetBut = New System.Windows.Forms.Button()
        Me.SameBut = New System.Windows.Forms.Button()
        Me.VarLabel = New System.Windows.Forms.Label()
        Me.Variation = New System.Windows.Forms.TextBox()
        Me.GroupOpt0 = New System.Windows.Forms.RadioButton()
        Me.GroupOpt1 = New System.Windows.Forms.RadioButton()
        Me.IGrid1DefaultCellStyle = New TenTec.Windows.iGridLib.iGCellStyle()
        Me.IGrid1DefaultColHdrStyle = New TenTec.Windows.iGridLib.iGColHdrStyle()
        Me.IGrid1RowTextColCellStyle = New TenTec.Windows.iGridLib.iGCellStyle()
        CType(Me.STGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBut.Image = CType(resources.GetObject("OKBut.Image"), System.Drawing.Image)
        Me.OKBut.Location = New System.Drawing.Point(1093, 682)
        Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 67)
        Me.OKBut.TabIndex = 47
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
        Me.CancelBut.Location = New System.Drawing.Point(13, 682)
        Me.CancelBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.Size = New System.Drawing.Size(78, 67)
        Me.CancelBut.TabIndex = 46
        Me.CancelBut.TabStop = False
        Me.CancelBut.Text = "Cancel"
        Me.CancelBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CancelBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CancelBut.UseMnemonic = False
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'VariationBut
        '
        Me.VariationBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.VariationBut.Image = CType(resources.GetObject("VariationBut.Image"), System.Drawing.Image)
        Me.VariationBut.Location = New System.Drawing.Point(669, 682)
        Me.VariationBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.VariationBut.Name = "VariationBut"
        Me.VariationBut.Size = New System.Drawing.Size(78, 67)
        Me.VariationBut.TabIndex = 146
        Me.VariationBut.TabStop = False
        Me.VariationBut.Text = "Variation"
        Me.VariationBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.VariationBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.VariationBut.UseMnemonic = False
        Me.VariationBut.UseVisualStyleBackColor = True
        '
        'UpdateBut
        '
        Me.UpdateBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.UpdateBut.Image = CType(resources.GetObject("UpdateBut.Image"), System.Drawing.Image)
        Me.UpdateBut.Location = New System.Drawing.Point(553, 682)
        Me.UpdateBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.UpdateBut.Name = "UpdateBut"
        Me.UpdateBut.Size = New System.Drawing.Size(78, 67)
        Me.UpdateBut.TabIndex = 145
        Me.UpdateBut.TabStop = False
        Me.UpdateBut.Text = "Update"
        Me.UpdateBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.UpdateBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.UpdateBut.UseMnemonic = False
        Me.UpdateBut.UseVisualStyleBackColor = True
        '
        'WorksheetBut
        '
        Me.WorksheetBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.WorksheetBut.Image = CType(resources.GetObject("WorksheetBut.Image"), System.Drawing.Image)
        Me.WorksheetBut.Location = New System.Drawing.Point(437, 682)
        Me.WorksheetBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.WorksheetBut.Name = "WorksheetBut"
        Me.WorksheetBut.Size = New System.Drawing.Size(78, 67)
        Me.WorksheetBut.TabIndex = 144
        Me.WorksheetBut.TabStop = False
        Me.WorksheetBut.Text = "Worksheet"
        Me.WorksheetBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.WorksheetBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.WorksheetBut.UseMnemonic = False
        Me.WorksheetBut.UseVisualStyleBackColor = True
        '
        'STGrid
        '
        Me.STGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.STGrid.DefaultAutoGroupRow.Height = 19
        Me.STGrid.DefaultCol.AllowGrouping = False
        Me.STGrid.DefaultCol.AllowMoving = False
        Me.STGrid.DefaultCol.ColHdrStyle = Me.IGrid1DefaultColHdrStyle
        Me.STGrid.DefaultRow.Height = 19
        Me.STGrid.DefaultRow.NormalCellHeight = 19
        Me.STGrid.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.STGrid.Header.Height = 18
        Me.STGrid.Location = New System.Drawing.Point(13, 47)
        Me.STGrid.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.STGrid.Name = "STGrid"
        Me.STGrid.RowMode = True
        Me.STGrid.SingleClickEdit = True
        Me.STGrid.Size = New System.Drawing.Size(1158, 572)
        Me.STGrid.TabIndex = 143
        '
        'Description
        '
        Me.Description.Location = New System.Drawing.Point(86, 12)
        Me.Description.Name = "Description"
        Me.Description.Size = New System.Drawing.Size(432, 22)
        Me.Description.TabIndex = 147
        Me.Description.Tag = "TextField"
        '
        'StartDate
        '
        Me.StartDate.Location = New System.Drawing.Point(638, 12)
        Me.StartDate.Name = "StartDate"
        Me.StartDate.ReadOnly = True
        Me.StartDate.Size = New System.Drawing.Size(76, 22)
        Me.StartDate.TabIndex = 148
        Me.StartDate.Tag = "DateField"
        '
        'EndDate
        '
        Me.EndDate.Location = New System.Drawing.Point(821, 12)
        Me.EndDate.Name = "EndDate"
        Me.EndDate.ReadOnly = True
        Me.EndDate.Size = New System.Drawing.Size(76, 22)
        Me.EndDate.TabIndex = 149
        Me.EndDate.Tag = "DateField"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(569, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(63, 14)
        Me.Label1.TabIndex = 150
        Me.Label1.Text = "Start date"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(758, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(57, 14)
        Me.Label2.TabIndex = 151
        Me.Label2.Text = "End date"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(13, 15)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(67, 14)
        Me.Label3.TabIndex = 152
        Me.Label3.Text = "Description"
        '
        'StockTakeID
        '
        Me.StockTakeID.Location = New System.Drawing.Point(993, 12)
        Me.StockTakeID.Name = "StockTakeID"
        Me.StockTakeID.Size = New System.Drawing.Size(76, 22)
        Me.StockTakeID.TabIndex = 153
        Me.StockTakeID.Tag = "AutoField"
        '
        'ResetBut
        '
        Me.ResetBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ResetBut.Image = CType(resources.GetObject("ResetBut.Image"), System.Drawing.Image)
        Me.ResetBut.Location = New System.Drawing.Point(13, 625)
        Me.ResetBut.Name = "ResetBut"
        Me.ResetBut.Size = New System.Drawing.Size(100, 30)
        Me.ResetBut.TabIndex = 156
        Me.ResetBut.Text = "Reset"
        Me.ResetBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ResetBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ResetBut.UseVisualStyleBackColor = True
        '
        'SameBut
        '
        Me.SameBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SameBut.Image = CType(resources.GetObject("SameBut.Image"), System.Drawing.Image)
        Me.SameBut.Location = New System.Drawing.Point(141, 625)
        Me.SameBut.Name = "SameBut"
        Me.SameBut.Size = New System.Drawing.Size(100, 30)
        Me.SameBut.TabIndex = 157
        Me.SameBut.Text = "Same"
        Me.SameBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.SameBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.SameBut.UseVisualStyleBackColor = True
        '
        'VarLabel
        '
        Me.VarLabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.VarLabel.AutoSize = True
        Me.VarLabel.Location = New System.Drawing.Point(1033, 633)
        Me.VarLabel.Name = "VarLabel"
        Me.VarLabel.Size = New System.Drawing.Size(54, 14)
        Me.VarLabel.TabIndex = 159
        Me.VarLabel.Text = "Variation"
        '
        'Variation
        '
        Me.Variation.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Variation.Location = New System.Drawing.Point(1093, 630)
        Me.Variation.Name = "Variation"
        Me.Variation.ReadOnly = True
        Me.Variation.Size = New System.Drawing.Size(79, 22)
        Me.Variation.TabIndex = 158
        Me.Variation.Tag = "MoneyField"
        Me.Variation.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'GroupOpt0
        '
        Me.GroupOpt0.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupOpt0.Appearance = System.Windows.Forms.Appearance.Button
        Me.GroupOpt0.Checked = True
        Me.GroupOpt0.Location = New System.Drawing.Point(316, 625)
        Me.GroupOpt0.Name = "GroupOpt0"
        Me.GroupOpt0.Size = New System.Drawing.Size(150, 30)
        Me.GroupOpt0.TabIndex = 160
        Me.GroupOpt0.TabStop = True
        Me.GroupOpt0.Text = "Group by location"
        Me.GroupOpt0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.GroupOpt0.UseVisualStyleBackColor = True
        '
        'GroupOpt1
        '
        Me.GroupOpt1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GroupOpt1.Appearance = System.Windows.Forms.Appearance.Button
        Me.GroupOpt1.Location = New System.Drawing.Point(464, 625)
        Me.GroupOpt1.Name = "GroupOpt1"
        Me.GroupOpt1.Size = New System.Drawing.Size(150, 30)
        Me.GroupOpt1.TabIndex = 161
        Me.GroupOpt1.Text = "Group by category"
        Me.GroupOpt1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.GroupOpt1.UseVisualStyleBackColor = True
        '
        'IGrid1DefaultColHdrStyle
        '
        Me.IGrid1DefaultColHdrStyle.BackColor = System.Drawing.SystemColors.Control
        Me.IGrid1DefaultColHdrStyle.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'StockTakeDetailsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1184, 761)
        Me.Controls.Add(Me.GroupOpt1)
        Me.Controls.Add(Me.GroupOpt0)
        Me.Controls.Add(Me.VarLabel)
        Me.Controls.Add(Me.Variation)
        Me.Controls.Add(Me.SameBut)
        Me.Controls.Add(Me.ResetBut)
        Me.Controls.Add(Me.StockTakeID)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.EndDate)
        Me.Controls.Add(Me.StartDate)
        Me.Controls.Add(Me.Description)
        Me.Controls.Add(Me.VariationBut)
        Me.Controls.Add(Me.UpdateBut)
        Me.Controls.Add(Me.WorksheetBut)
        Me.Controls.Add(Me.STGrid)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.CancelBut)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "StockTakeDetailsForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Stock take details"
        CType(Me.STGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents OKBut As Button
    Friend WithEvents CancelBut As Button
    Friend WithEvents VariationBut As Button
    Friend WithEvents UpdateBut As Button
    Friend WithEvents WorksheetBut As Button
    Friend WithEvents STGrid As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents Description As TextBox
    Friend WithEvents StartDate As TextBox
    Friend WithEvents EndDate As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents StockTakeID As TextBox
    Friend WithEvents ResetBut As Button
    Friend WithEvents SameBut As Button
    Friend WithEvents VarLabel As Label
    Friend WithEvents Variation As TextBox
    Friend WithEvents GroupOpt0 As RadioButton
    Friend WithEvents GroupOpt1 As RadioButton
    Friend WithEvents IGrid1DefaultColHdrStyle As TenTec.Windows.iGridLib.iGColHdrStyle
    Friend WithEvents IGrid1DefaultCellStyle As TenTec.Windows.iGridLib.iGCellStyle
    Friend WithEvents IGrid1RowTextColCellStyle As TenTec.Windows.iGridLib.iGCellStyle
End Class
