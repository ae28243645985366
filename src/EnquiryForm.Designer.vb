<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class EnquiryForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(EnquiryForm))
        OKBut = New Button()
        EnquiryGrid = New TenTec.Windows.iGridLib.iGrid()
        Label1 = New Label()
        PartNumber = New TextBox()
        StatusLabel = New Label()
        CType(EnquiryGrid, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' OKBut
        ' 
        OKBut.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        OKBut.DialogResult = DialogResult.OK
        OKBut.Image = CType(resources.GetObject("OKBut.Image"), Image)
        OKBut.Location = New Point(547, 330)
        OKBut.Margin = New Padding(4, 3, 4, 3)
        OKBut.Name = "OKBut"
        OKBut.Size = New Size(78, 67)
        OKBut.TabIndex = 116
        OKBut.Text = "OK"
        OKBut.TextAlign = ContentAlignment.BottomCenter
        OKBut.TextImageRelation = TextImageRelation.ImageAboveText
        OKBut.UseVisualStyleBackColor = True
        ' 
        ' EnquiryGrid
        ' 
        EnquiryGrid.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        EnquiryGrid.DefaultAutoGroupRow.Height = 19
        EnquiryGrid.DefaultCol.AllowGrouping = False
        EnquiryGrid.DefaultCol.AllowMoving = False
        EnquiryGrid.DefaultRow.Height = 19
        EnquiryGrid.DefaultRow.NormalCellHeight = 19
        EnquiryGrid.Font = New Font("Tahoma", 9F)
        EnquiryGrid.Header.Height = 18
        EnquiryGrid.Location = New Point(13, 49)
        EnquiryGrid.Margin = New Padding(4, 3, 4, 3)
        EnquiryGrid.Name = "EnquiryGrid"
        EnquiryGrid.ReadOnly = True
        EnquiryGrid.RowMode = True
        EnquiryGrid.Size = New Size(612, 263)
        EnquiryGrid.TabIndex = 115
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Location = New Point(13, 18)
        Label1.Name = "Label1"
        Label1.Size = New Size(75, 14)
        Label1.TabIndex = 117
        Label1.Text = "Part number"
        ' 
        ' PartNumber
        ' 
        PartNumber.Location = New Point(94, 15)
        PartNumber.Name = "PartNumber"
        PartNumber.ReadOnly = True
        PartNumber.Size = New Size(225, 22)
        PartNumber.TabIndex = 118
        ' 
        ' StatusLabel
        ' 
        StatusLabel.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
        StatusLabel.Location = New Point(344, 15)
        StatusLabel.Name = "StatusLabel"
        StatusLabel.Size = New Size(281, 22)
        StatusLabel.TabIndex = 119
        StatusLabel.Text = "..."
        StatusLabel.TextAlign = ContentAlignment.MiddleCenter
        ' 
        ' EnquiryForm
        ' 
        AutoScaleDimensions = New SizeF(7F, 14F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(638, 409)
        ControlBox = False
        Controls.Add(StatusLabel)
        Controls.Add(PartNumber)
        Controls.Add(Label1)
        Controls.Add(OKBut)
        Controls.Add(EnquiryGrid)
        Font = New Font("Tahoma", 9F, FontStyle.Regular, GraphicsUnit.Point, CByte(0))
        FormBorderStyle = FormBorderStyle.FixedDialog
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        KeyPreview = True
        MaximizeBox = False
        MinimizeBox = False
        Name = "EnquiryForm"
        StartPosition = FormStartPosition.CenterScreen
        Tag = """"""
        Text = "Parts enquiry"
        CType(EnquiryGrid, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
        PerformLayout()
    End Sub
    Friend WithEvents OKBut As Button
    Friend WithEvents EnquiryGrid As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents Label1 As Label
    Friend WithEvents PartNumber As TextBox
    Friend WithEvents StatusLabel As Label
End Class
