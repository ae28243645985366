<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OnlineBackupForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OnlineBackupForm))
        DownloadBut = New Button()
        AllBut = New Button()
        OKBut = New Button()
        OBGrid = New TenTec.Windows.iGridLib.iGrid()
        CType(OBGrid, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' DownloadBut
        ' 
        DownloadBut.Anchor = AnchorStyles.Bottom
        DownloadBut.DialogResult = DialogResult.OK
        DownloadBut.Image = CType(resources.GetObject("DownloadBut.Image"), Image)
        DownloadBut.Location = New Point(460, 217)
        DownloadBut.Margin = New Padding(4, 3, 4, 3)
        DownloadBut.Name = "DownloadBut"
        DownloadBut.Size = New Size(78, 67)
        DownloadBut.TabIndex = 94
        DownloadBut.Text = "Download"
        DownloadBut.TextAlign = ContentAlignment.BottomCenter
        DownloadBut.TextImageRelation = TextImageRelation.ImageAboveText
        DownloadBut.UseVisualStyleBackColor = True
        ' 
        ' AllBut
        ' 
        AllBut.Anchor = AnchorStyles.Bottom
        AllBut.DialogResult = DialogResult.OK
        AllBut.Image = CType(resources.GetObject("AllBut.Image"), Image)
        AllBut.Location = New Point(340, 217)
        AllBut.Margin = New Padding(4, 3, 4, 3)
        AllBut.Name = "AllBut"
        AllBut.Size = New Size(78, 67)
        AllBut.TabIndex = 93
        AllBut.Text = "All"
        AllBut.TextAlign = ContentAlignment.BottomCenter
        AllBut.TextImageRelation = TextImageRelation.ImageAboveText
        AllBut.UseVisualStyleBackColor = True
        ' 
        ' OKBut
        ' 
        OKBut.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        OKBut.DialogResult = DialogResult.OK
        OKBut.Image = CType(resources.GetObject("OKBut.Image"), Image)
        OKBut.Location = New Point(788, 217)
        OKBut.Margin = New Padding(4, 3, 4, 3)
        OKBut.Name = "OKBut"
        OKBut.Size = New Size(78, 67)
        OKBut.TabIndex = 92
        OKBut.Text = "OK"
        OKBut.TextAlign = ContentAlignment.BottomCenter
        OKBut.TextImageRelation = TextImageRelation.ImageAboveText
        OKBut.UseVisualStyleBackColor = True
        ' 
        ' OBGrid
        ' 
        OBGrid.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        OBGrid.DefaultAutoGroupRow.Height = 19
        OBGrid.DefaultCol.AllowMoving = False
        OBGrid.DefaultRow.Height = 19
        OBGrid.DefaultRow.NormalCellHeight = 19
        OBGrid.Font = New Font("Tahoma", 9F)
        OBGrid.Header.Height = 18
        OBGrid.Location = New Point(13, 12)
        OBGrid.Margin = New Padding(4, 3, 4, 3)
        OBGrid.Name = "OBGrid"
        OBGrid.ReadOnly = True
        OBGrid.RowMode = True
        OBGrid.Size = New Size(853, 188)
        OBGrid.TabIndex = 91
        ' 
        ' OnlineBackupForm
        ' 
        AutoScaleDimensions = New SizeF(7F, 14F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(879, 296)
        Controls.Add(DownloadBut)
        Controls.Add(AllBut)
        Controls.Add(OKBut)
        Controls.Add(OBGrid)
        Font = New Font("Tahoma", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        FormBorderStyle = FormBorderStyle.FixedDialog
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        KeyPreview = True
        MaximizeBox = False
        MinimizeBox = False
        Name = "OnlineBackupForm"
        StartPosition = FormStartPosition.CenterScreen
        Text = "Online backups"
        CType(OBGrid, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
    End Sub
    Friend WithEvents DownloadBut As Button
    Friend WithEvents AllBut As Button
    Friend WithEvents OKBut As Button
    Friend WithEvents OBGrid As TenTec.Windows.iGridLib.iGrid
End Class
