<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SAFFForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SAFFForm))
        NewBut = New Button()
        OKBut = New Button()
        SAFFGrid = New TenTec.Windows.iGridLib.iGrid()
        IGrid1DefaultCellStyle = New TenTec.Windows.iGridLib.iGCellStyle()
        IGrid1DefaultColHdrStyle = New TenTec.Windows.iGridLib.iGColHdrStyle()
        ReportBut = New Button()
        CType(SAFFGrid, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' NewBut
        ' 
        NewBut.Anchor = AnchorStyles.Bottom
        NewBut.Image = CType(resources.GetObject("NewBut.Image"), Image)
        NewBut.Location = New Point(169, 382)
        NewBut.Margin = New Padding(4, 3, 4, 3)
        NewBut.Name = "NewBut"
        NewBut.Size = New Size(78, 67)
        NewBut.TabIndex = 93
        NewBut.TabStop = False
        NewBut.Text = "New"
        NewBut.TextAlign = ContentAlignment.BottomCenter
        NewBut.TextImageRelation = TextImageRelation.ImageAboveText
        NewBut.UseMnemonic = False
        NewBut.UseVisualStyleBackColor = True
        ' 
        ' OKBut
        ' 
        OKBut.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        OKBut.Image = CType(resources.GetObject("OKBut.Image"), Image)
        OKBut.Location = New Point(462, 382)
        OKBut.Margin = New Padding(4, 3, 4, 3)
        OKBut.Name = "OKBut"
        OKBut.Size = New Size(78, 67)
        OKBut.TabIndex = 92
        OKBut.TabStop = False
        OKBut.Text = "OK"
        OKBut.TextAlign = ContentAlignment.BottomCenter
        OKBut.TextImageRelation = TextImageRelation.ImageAboveText
        OKBut.UseMnemonic = False
        OKBut.UseVisualStyleBackColor = True
        ' 
        ' SAFFGrid
        ' 
        SAFFGrid.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        SAFFGrid.DefaultAutoGroupRow.Height = 19
        SAFFGrid.DefaultCol.AllowGrouping = False
        SAFFGrid.DefaultCol.AllowMoving = False
        SAFFGrid.DefaultCol.CellStyle = IGrid1DefaultCellStyle
        SAFFGrid.DefaultCol.ColHdrStyle = IGrid1DefaultColHdrStyle
        SAFFGrid.DefaultRow.CellStyle = IGrid1DefaultCellStyle
        SAFFGrid.DefaultRow.Height = 19
        SAFFGrid.DefaultRow.NormalCellHeight = 19
        SAFFGrid.Font = New Font("Tahoma", 9F)
        SAFFGrid.Header.Height = 18
        SAFFGrid.Location = New Point(13, 12)
        SAFFGrid.Margin = New Padding(4, 3, 4, 3)
        SAFFGrid.Name = "SAFFGrid"
        SAFFGrid.ReadOnly = True
        SAFFGrid.RowMode = True
        SAFFGrid.Size = New Size(527, 355)
        SAFFGrid.TabIndex = 91
        ' 
        ' IGrid1DefaultCellStyle
        ' 
        IGrid1DefaultCellStyle.TextAlign = TenTec.Windows.iGridLib.iGContentAlignment.TopLeft
        IGrid1DefaultCellStyle.TextFormatFlags = TenTec.Windows.iGridLib.iGStringFormatFlags.WordWrap
        ' 
        ' IGrid1DefaultColHdrStyle
        ' 
        IGrid1DefaultColHdrStyle.BackColor = SystemColors.Control
        IGrid1DefaultColHdrStyle.Font = New Font("Tahoma", 9F, FontStyle.Bold, GraphicsUnit.Point, CByte(0))
        ' 
        ' ReportBut
        ' 
        ReportBut.Anchor = AnchorStyles.Bottom
        ReportBut.Image = CType(resources.GetObject("ReportBut.Image"), Image)
        ReportBut.Location = New Point(306, 382)
        ReportBut.Margin = New Padding(4, 3, 4, 3)
        ReportBut.Name = "ReportBut"
        ReportBut.Size = New Size(78, 67)
        ReportBut.TabIndex = 94
        ReportBut.Text = "Report"
        ReportBut.TextAlign = ContentAlignment.BottomCenter
        ReportBut.TextImageRelation = TextImageRelation.ImageAboveText
        ReportBut.UseVisualStyleBackColor = True
        ' 
        ' SAFFForm
        ' 
        AutoScaleDimensions = New SizeF(7F, 15F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(553, 461)
        Controls.Add(ReportBut)
        Controls.Add(NewBut)
        Controls.Add(OKBut)
        Controls.Add(SAFFGrid)
        FormBorderStyle = FormBorderStyle.FixedDialog
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        KeyPreview = True
        MaximizeBox = False
        MinimizeBox = False
        Name = "SAFFForm"
        StartPosition = FormStartPosition.CenterScreen
        Text = "SAFF"
        CType(SAFFGrid, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
    End Sub

    Friend WithEvents NewBut As Button
    Friend WithEvents OKBut As Button
    Friend WithEvents SAFFGrid As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents IGrid1DefaultColHdrStyle As TenTec.Windows.iGridLib.iGColHdrStyle
    Friend WithEvents IGrid1DefaultCellStyle As TenTec.Windows.iGridLib.iGCellStyle
    Friend WithEvents ReportBut As Button

End Class
