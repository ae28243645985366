<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AuditForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AuditForm))
        AuditGrid = New TenTec.Windows.iGridLib.iGrid()
        ReportBut = New Button()
        OKBut = New Button()
        CancelBut = New Button()
        Audited = New TextBox()
        Label1 = New Label()
        Label2 = New Label()
        Label3 = New Label()
        Auditor = New TextBox()
        AuditDate = New TextBox()
        LastAuditDate = New TextBox()
        Label4 = New Label()
        AuditID = New TextBox()
        ChangeAuditDateBut = New Button()
        IGrid1DefaultCellStyle = New TenTec.Windows.iGridLib.iGCellStyle()
        IGrid1DefaultColHdrStyle = New TenTec.Windows.iGridLib.iGColHdrStyle()
        IGrid1RowTextColCellStyle = New TenTec.Windows.iGridLib.iGCellStyle()
        CType(AuditGrid, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' AuditGrid
        ' 
        AuditGrid.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        AuditGrid.DefaultAutoGroupRow.Height = 19
        AuditGrid.DefaultCol.AllowGrouping = False
        AuditGrid.DefaultCol.AllowMoving = False
        AuditGrid.DefaultCol.CellStyle = IGrid1DefaultCellStyle
        AuditGrid.DefaultCol.ColHdrStyle = IGrid1DefaultColHdrStyle
        AuditGrid.DefaultRow.Height = 19
        AuditGrid.DefaultRow.NormalCellHeight = 19
        AuditGrid.Font = New Font("Tahoma", 9F)
        AuditGrid.Header.Height = 18
        AuditGrid.Location = New Point(13, 114)
        AuditGrid.Margin = New Padding(4, 3, 4, 3)
        AuditGrid.Name = "AuditGrid"
        AuditGrid.RowMode = True
        AuditGrid.SingleClickEdit = True
        AuditGrid.Size = New Size(890, 432)
        AuditGrid.TabIndex = 88
        ' 
        ' ReportBut
        ' 
        ReportBut.Anchor = AnchorStyles.Bottom
        ReportBut.Image = CType(resources.GetObject("ReportBut.Image"), Image)
        ReportBut.Location = New Point(419, 561)
        ReportBut.Margin = New Padding(4, 3, 4, 3)
        ReportBut.Name = "ReportBut"
        ReportBut.Size = New Size(78, 67)
        ReportBut.TabIndex = 91
        ReportBut.Text = "Report"
        ReportBut.TextAlign = ContentAlignment.BottomCenter
        ReportBut.TextImageRelation = TextImageRelation.ImageAboveText
        ReportBut.UseVisualStyleBackColor = True
        ' 
        ' OKBut
        ' 
        OKBut.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        OKBut.Image = CType(resources.GetObject("OKBut.Image"), Image)
        OKBut.Location = New Point(825, 561)
        OKBut.Margin = New Padding(4, 3, 4, 3)
        OKBut.Name = "OKBut"
        OKBut.Size = New Size(78, 67)
        OKBut.TabIndex = 90
        OKBut.TabStop = False
        OKBut.Text = "OK"
        OKBut.TextAlign = ContentAlignment.BottomCenter
        OKBut.TextImageRelation = TextImageRelation.ImageAboveText
        OKBut.UseMnemonic = False
        OKBut.UseVisualStyleBackColor = True
        ' 
        ' CancelBut
        ' 
        CancelBut.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        CancelBut.Image = CType(resources.GetObject("CancelBut.Image"), Image)
        CancelBut.Location = New Point(13, 561)
        CancelBut.Margin = New Padding(4, 3, 4, 3)
        CancelBut.Name = "CancelBut"
        CancelBut.Size = New Size(78, 67)
        CancelBut.TabIndex = 89
        CancelBut.TabStop = False
        CancelBut.Text = "Cancel"
        CancelBut.TextAlign = ContentAlignment.BottomCenter
        CancelBut.TextImageRelation = TextImageRelation.ImageAboveText
        CancelBut.UseMnemonic = False
        CancelBut.UseVisualStyleBackColor = True
        ' 
        ' Audited
        ' 
        Audited.Location = New Point(343, 15)
        Audited.Name = "Audited"
        Audited.Size = New Size(280, 22)
        Audited.TabIndex = 92
        Audited.Tag = "TextField"
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Location = New Point(249, 18)
        Label1.Name = "Label1"
        Label1.Size = New Size(57, 14)
        Label1.TabIndex = 93
        Label1.Text = "Company"
        ' 
        ' Label2
        ' 
        Label2.AutoSize = True
        Label2.Location = New Point(249, 46)
        Label2.Name = "Label2"
        Label2.Size = New Size(84, 14)
        Label2.TabIndex = 94
        Label2.Text = "Conducted by"
        ' 
        ' Label3
        ' 
        Label3.AutoSize = True
        Label3.Location = New Point(249, 75)
        Label3.Name = "Label3"
        Label3.Size = New Size(65, 14)
        Label3.TabIndex = 95
        Label3.Text = "Audit date"
        ' 
        ' Auditor
        ' 
        Auditor.Location = New Point(343, 43)
        Auditor.Name = "Auditor"
        Auditor.Size = New Size(280, 22)
        Auditor.TabIndex = 96
        Auditor.Tag = "TextField"
        ' 
        ' AuditDate
        ' 
        AuditDate.Location = New Point(343, 72)
        AuditDate.Name = "AuditDate"
        AuditDate.Size = New Size(78, 22)
        AuditDate.TabIndex = 97
        AuditDate.Tag = "DateField"
        ' 
        ' LastAuditDate
        ' 
        LastAuditDate.Location = New Point(545, 72)
        LastAuditDate.Name = "LastAuditDate"
        LastAuditDate.ReadOnly = True
        LastAuditDate.Size = New Size(78, 22)
        LastAuditDate.TabIndex = 99
        ' 
        ' Label4
        ' 
        Label4.AutoSize = True
        Label4.Location = New Point(451, 75)
        Label4.Name = "Label4"
        Label4.Size = New Size(89, 14)
        Label4.TabIndex = 98
        Label4.Text = "Last audit date"
        ' 
        ' AuditID
        ' 
        AuditID.Location = New Point(825, 15)
        AuditID.Name = "AuditID"
        AuditID.Size = New Size(78, 22)
        AuditID.TabIndex = 100
        AuditID.Tag = "AutoField"
        AuditID.Visible = False
        ' 
        ' ChangeAuditDateBut
        ' 
        ChangeAuditDateBut.Location = New Point(421, 71)
        ChangeAuditDateBut.Name = "ChangeAuditDateBut"
        ChangeAuditDateBut.Size = New Size(16, 24)
        ChangeAuditDateBut.TabIndex = 101
        ChangeAuditDateBut.UseVisualStyleBackColor = True
        ' 
        ' IGrid1DefaultCellStyle
        ' 
        IGrid1DefaultCellStyle.TextAlign = TenTec.Windows.iGridLib.iGContentAlignment.TopLeft
        IGrid1DefaultCellStyle.TextFormatFlags = TenTec.Windows.iGridLib.iGStringFormatFlags.NoWrap
        IGrid1DefaultCellStyle.TypeFlags = TenTec.Windows.iGridLib.iGCellTypeFlags.ReadOnly
        ' 
        ' IGrid1DefaultColHdrStyle
        ' 
        IGrid1DefaultColHdrStyle.BackColor = SystemColors.Control
        IGrid1DefaultColHdrStyle.Font = New Font("Tahoma", 9F, FontStyle.Bold, GraphicsUnit.Point, 0)
        ' 
        ' AuditForm
        ' 
        AutoScaleDimensions = New SizeF(7F, 14F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(916, 640)
        Controls.Add(ChangeAuditDateBut)
        Controls.Add(AuditID)
        Controls.Add(LastAuditDate)
        Controls.Add(Label4)
        Controls.Add(AuditDate)
        Controls.Add(Auditor)
        Controls.Add(Label3)
        Controls.Add(Label2)
        Controls.Add(Label1)
        Controls.Add(Audited)
        Controls.Add(ReportBut)
        Controls.Add(OKBut)
        Controls.Add(CancelBut)
        Controls.Add(AuditGrid)
        Font = New Font("Tahoma", 9F, FontStyle.Regular, GraphicsUnit.Point, 0)
        FormBorderStyle = FormBorderStyle.FixedDialog
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        KeyPreview = True
        MaximizeBox = False
        MinimizeBox = False
        Name = "AuditForm"
        StartPosition = FormStartPosition.CenterScreen
        Text = "Licensed vehicle tester audit checklist"
        CType(AuditGrid, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
        PerformLayout()
    End Sub
    Friend WithEvents AuditGrid As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents ReportBut As Button
    Friend WithEvents OKBut As Button
    Friend WithEvents CancelBut As Button
    Friend WithEvents Audited As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Auditor As TextBox
    Friend WithEvents AuditDate As TextBox
    Friend WithEvents LastAuditDate As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents AuditID As TextBox
    Friend WithEvents ChangeAuditDateBut As Button

    Friend WithEvents IGrid1DefaultCellStyle As TenTec.Windows.iGridLib.iGCellStyle

    Friend WithEvents IGrid1DefaultColHdrStyle As TenTec.Windows.iGridLib.iGColHdrStyle

    Friend WithEvents IGrid1RowTextColCellStyle As TenTec.Windows.iGridLib.iGCellStyle
End Class
