<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class EmailExportForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EmailExportForm))
        AllBut = New Button()
        OKBut = New Button()
        ClientGrid = New TenTec.Windows.iGridLib.iGrid()
        Label1 = New Label()
        CType(ClientGrid, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' AllBut
        ' 
        AllBut.Anchor = AnchorStyles.Bottom
        AllBut.Image = CType(resources.GetObject("AllBut.Image"), Image)
        AllBut.Location = New Point(359, 372)
        AllBut.Margin = New Padding(4, 3, 4, 3)
        AllBut.Name = "AllBut"
        AllBut.Size = New Size(78, 67)
        AllBut.TabIndex = 27
        AllBut.TabStop = False
        AllBut.Text = "All"
        AllBut.TextAlign = ContentAlignment.BottomCenter
        AllBut.TextImageRelation = TextImageRelation.ImageAboveText
        AllBut.UseMnemonic = False
        AllBut.UseVisualStyleBackColor = True
        ' 
        ' OKBut
        ' 
        OKBut.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        OKBut.Image = CType(resources.GetObject("OKBut.Image"), Image)
        OKBut.Location = New Point(706, 372)
        OKBut.Margin = New Padding(4, 3, 4, 3)
        OKBut.Name = "OKBut"
        OKBut.Size = New Size(78, 67)
        OKBut.TabIndex = 25
        OKBut.TabStop = False
        OKBut.Text = "OK"
        OKBut.TextAlign = ContentAlignment.BottomCenter
        OKBut.TextImageRelation = TextImageRelation.ImageAboveText
        OKBut.UseMnemonic = False
        OKBut.UseVisualStyleBackColor = True
        ' 
        ' ClientGrid
        ' 
        ClientGrid.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        ClientGrid.DefaultAutoGroupRow.Height = 19
        ClientGrid.DefaultCol.AllowGrouping = False
        ClientGrid.DefaultCol.AllowMoving = False
        ClientGrid.DefaultRow.Height = 19
        ClientGrid.DefaultRow.NormalCellHeight = 19
        ClientGrid.Font = New Font("Tahoma", 9F)
        ClientGrid.Header.Height = 18
        ClientGrid.Location = New Point(13, 37)
        ClientGrid.Margin = New Padding(4, 3, 4, 3)
        ClientGrid.Name = "ClientGrid"
        ClientGrid.ReadOnly = True
        ClientGrid.RowMode = True
        ClientGrid.Size = New Size(771, 315)
        ClientGrid.TabIndex = 26
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Location = New Point(12, 11)
        Label1.Name = "Label1"
        Label1.Size = New Size(298, 14)
        Label1.TabIndex = 28
        Label1.Text = "Clients with email addresses to be included in export:"
        ' 
        ' EmailExportForm
        ' 
        AutoScaleDimensions = New SizeF(7F, 14F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(797, 451)
        Controls.Add(Label1)
        Controls.Add(AllBut)
        Controls.Add(OKBut)
        Controls.Add(ClientGrid)
        Font = New Font("Tahoma", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        KeyPreview = True
        MaximizeBox = False
        MinimizeBox = False
        Name = "EmailExportForm"
        StartPosition = FormStartPosition.CenterScreen
        Text = "Client export list"
        CType(ClientGrid, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
        PerformLayout()
    End Sub
    Friend WithEvents AllBut As System.Windows.Forms.Button
    Friend WithEvents OKBut As System.Windows.Forms.Button
    Friend WithEvents ClientGrid As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents Label1 As Label
End Class
