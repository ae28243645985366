<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SelectAltPartForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SelectAltPartForm))
        OKBut = New Button()
        PartGrid = New TenTec.Windows.iGridLib.iGrid()
        CancelBut = New Button()
        BigLabel = New Label()
        CType(PartGrid, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' OKBut
        ' 
        OKBut.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        OKBut.Image = CType(resources.GetObject("OKBut.Image"), Image)
        OKBut.Location = New Point(694, 225)
        OKBut.Margin = New Padding(4, 3, 4, 3)
        OKBut.Name = "OKBut"
        OKBut.Size = New Size(78, 67)
        OKBut.TabIndex = 42
        OKBut.TabStop = False
        OKBut.Text = "OK"
        OKBut.TextAlign = ContentAlignment.BottomCenter
        OKBut.TextImageRelation = TextImageRelation.ImageAboveText
        OKBut.UseMnemonic = False
        OKBut.UseVisualStyleBackColor = True
        ' 
        ' PartGrid
        ' 
        PartGrid.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        PartGrid.DefaultAutoGroupRow.Height = 19
        PartGrid.DefaultCol.AllowMoving = False
        PartGrid.DefaultRow.Height = 19
        PartGrid.DefaultRow.NormalCellHeight = 19
        PartGrid.Font = New Font("Tahoma", 9F, FontStyle.Regular, GraphicsUnit.Point)
        PartGrid.Header.Height = 18
        PartGrid.Location = New Point(13, 36)
        PartGrid.Margin = New Padding(4, 3, 4, 3)
        PartGrid.Name = "PartGrid"
        PartGrid.ReadOnly = True
        PartGrid.RowMode = True
        PartGrid.ShowControlsInAllCells = False
        PartGrid.SingleClickEdit = True
        PartGrid.Size = New Size(759, 183)
        PartGrid.StretchComboButton = True
        PartGrid.TabIndex = 41
        ' 
        ' CancelBut
        ' 
        CancelBut.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        CancelBut.Image = CType(resources.GetObject("CancelBut.Image"), Image)
        CancelBut.Location = New Point(13, 225)
        CancelBut.Margin = New Padding(4, 3, 4, 3)
        CancelBut.Name = "CancelBut"
        CancelBut.Size = New Size(78, 67)
        CancelBut.TabIndex = 43
        CancelBut.TabStop = False
        CancelBut.Text = "Cancel"
        CancelBut.TextAlign = ContentAlignment.BottomCenter
        CancelBut.TextImageRelation = TextImageRelation.ImageAboveText
        CancelBut.UseMnemonic = False
        CancelBut.UseVisualStyleBackColor = True
        ' 
        ' BigLabel
        ' 
        BigLabel.AutoSize = True
        BigLabel.Location = New Point(12, 12)
        BigLabel.Name = "BigLabel"
        BigLabel.Size = New Size(42, 14)
        BigLabel.TabIndex = 44
        BigLabel.Text = "Label1"
        ' 
        ' SelectAltPartForm
        ' 
        AutoScaleDimensions = New SizeF(7F, 14F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(785, 304)
        Controls.Add(BigLabel)
        Controls.Add(CancelBut)
        Controls.Add(OKBut)
        Controls.Add(PartGrid)
        Font = New Font("Tahoma", 9F, FontStyle.Regular, GraphicsUnit.Point)
        FormBorderStyle = FormBorderStyle.FixedDialog
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        MaximizeBox = False
        MinimizeBox = False
        Name = "SelectAltPartForm"
        StartPosition = FormStartPosition.CenterScreen
        Text = "Select alternative part"
        CType(PartGrid, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents OKBut As System.Windows.Forms.Button
    Friend WithEvents PartGrid As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents CancelBut As System.Windows.Forms.Button
    Friend WithEvents BigLabel As Label
End Class
