<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ThumbForm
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
        Me.components = New ComponentModel.Container()
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(ThumbForm))
        Me.ImprintBut = New Button()
        Me.CertificateBut = New Button()
        Me.EditBut = New Button()
        Me.DownloadBut = New Button()
        Me.RefreshBut = New Button()
        Me.OKBut = New Button()
        Me.PicGrid = New TenTec.Windows.iGridLib.iGrid()
        CType(Me.PicGrid, ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ImprintBut
        '
        Me.ImprintBut.Anchor = AnchorStyles.Bottom
        Me.ImprintBut.DialogResult = DialogResult.OK
        Me.ImprintBut.Image = CType(resources.GetObject("ImprintBut.Image"), Image)
        Me.ImprintBut.Location = New Point(625, 582)
        Me.ImprintBut.Margin = New Padding(4, 3, 4, 3)
        Me.ImprintBut.Name = "ImprintBut"
        Me.ImprintBut.Size = New Size(78, 67)
        Me.ImprintBut.TabIndex = 100
        Me.ImprintBut.Text = "Imprint"
        Me.ImprintBut.TextAlign = ContentAlignment.BottomCenter
        Me.ImprintBut.TextImageRelation = TextImageRelation.ImageAboveText
        Me.ImprintBut.UseVisualStyleBackColor = True
        '
        'CertificateBut
        '
        Me.CertificateBut.Anchor = AnchorStyles.Bottom
        Me.CertificateBut.DialogResult = DialogResult.OK
        Me.CertificateBut.Image = CType(resources.GetObject("CertificateBut.Image"), Image)
        Me.CertificateBut.Location = New Point(514, 582)
        Me.CertificateBut.Margin = New Padding(4, 3, 4, 3)
        Me.CertificateBut.Name = "CertificateBut"
        Me.CertificateBut.Size = New Size(78, 67)
        Me.CertificateBut.TabIndex = 99
        Me.CertificateBut.Text = "Certificate"
        Me.CertificateBut.TextAlign = ContentAlignment.BottomCenter
        Me.CertificateBut.TextImageRelation = TextImageRelation.ImageAboveText
        Me.CertificateBut.UseVisualStyleBackColor = True
        '
        'EditBut
        '
        Me.EditBut.Anchor = AnchorStyles.Bottom
        Me.EditBut.DialogResult = DialogResult.OK
        Me.EditBut.Image = CType(resources.GetObject("EditBut.Image"), Image)
        Me.EditBut.Location = New Point(403, 582)
        Me.EditBut.Margin = New Padding(4, 3, 4, 3)
        Me.EditBut.Name = "EditBut"
        Me.EditBut.Size = New Size(78, 67)
        Me.EditBut.TabIndex = 98
        Me.EditBut.Text = "Edit"
        Me.EditBut.TextAlign = ContentAlignment.BottomCenter
        Me.EditBut.TextImageRelation = TextImageRelation.ImageAboveText
        Me.EditBut.UseVisualStyleBackColor = True
        '
        'DownloadBut
        '
        Me.DownloadBut.Anchor = AnchorStyles.Bottom
        Me.DownloadBut.DialogResult = DialogResult.OK
        Me.DownloadBut.Image = CType(resources.GetObject("DownloadBut.Image"), Image)
        Me.DownloadBut.Location = New Point(292, 582)
        Me.DownloadBut.Margin = New Padding(4, 3, 4, 3)
        Me.DownloadBut.Name = "DownloadBut"
        Me.DownloadBut.Size = New Size(78, 67)
        Me.DownloadBut.TabIndex = 97
        Me.DownloadBut.Text = "Download"
        Me.DownloadBut.TextAlign = ContentAlignment.BottomCenter
        Me.DownloadBut.TextImageRelation = TextImageRelation.ImageAboveText
        Me.DownloadBut.UseVisualStyleBackColor = True
        '
        'RefreshBut
        '
        Me.RefreshBut.Anchor = AnchorStyles.Bottom
        Me.RefreshBut.DialogResult = DialogResult.OK
        Me.RefreshBut.Image = CType(resources.GetObject("RefreshBut.Image"), Image)
        Me.RefreshBut.Location = New Point(181, 582)
        Me.RefreshBut.Margin = New Padding(4, 3, 4, 3)
        Me.RefreshBut.Name = "RefreshBut"
        Me.RefreshBut.Size = New Size(78, 67)
        Me.RefreshBut.TabIndex = 96
        Me.RefreshBut.Text = "Refresh"
        Me.RefreshBut.TextAlign = ContentAlignment.BottomCenter
        Me.RefreshBut.TextImageRelation = TextImageRelation.ImageAboveText
        Me.RefreshBut.UseVisualStyleBackColor = True
        '
        'OKBut
        '
        Me.OKBut.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        Me.OKBut.DialogResult = DialogResult.OK
        Me.OKBut.Image = CType(resources.GetObject("OKBut.Image"), Image)
        Me.OKBut.Location = New Point(793, 582)
        Me.OKBut.Margin = New Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New Size(78, 67)
        Me.OKBut.TabIndex = 95
        Me.OKBut.Text = "OK"
        Me.OKBut.TextAlign = ContentAlignment.BottomCenter
        Me.OKBut.TextImageRelation = TextImageRelation.ImageAboveText
        Me.OKBut.UseVisualStyleBackColor = True
        '
        'PicGrid
        '
        Me.PicGrid.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        Me.PicGrid.DefaultAutoGroupRow.Height = 19
        Me.PicGrid.DefaultCol.AllowMoving = False
        Me.PicGrid.DefaultRow.Height = 19
        Me.PicGrid.DefaultRow.NormalCellHeight = 19
        Me.PicGrid.Font = New Font("Tahoma", 9.0!)
        Me.PicGrid.Header.Height = 18
        Me.PicGrid.Location = New Point(13, 12)
        Me.PicGrid.Margin = New Padding(4, 3, 4, 3)
        Me.PicGrid.Name = "PicGrid"
        Me.PicGrid.ReadOnly = True
        Me.PicGrid.RowMode = True
        Me.PicGrid.Size = New Size(858, 564)
        Me.PicGrid.TabIndex = 94
        '
        'ThumbForm
        '
        Me.AutoScaleDimensions = New SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = AutoScaleMode.Font
        Me.ClientSize = New Size(884, 661)
        Me.Controls.Add(Me.ImprintBut)
        Me.Controls.Add(Me.CertificateBut)
        Me.Controls.Add(Me.EditBut)
        Me.Controls.Add(Me.DownloadBut)
        Me.Controls.Add(Me.RefreshBut)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.PicGrid)
        Me.Font = New Font("Tahoma", 9.0!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ThumbForm"
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.Text = "ThumbForm"
        CType(Me.PicGrid, ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents ImprintBut As Button
    Friend WithEvents CertificateBut As Button
    Friend WithEvents EditBut As Button
    Friend WithEvents DownloadBut As Button
    Friend WithEvents RefreshBut As Button
    Friend WithEvents OKBut As Button
    Friend WithEvents PicGrid As TenTec.Windows.iGridLib.iGrid
End Class
