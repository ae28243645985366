<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class MyACServicesForm
    Inherits Automation.MyBaseFormClass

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MyACServicesForm))
        OKBut = New Button()
        CancelBut = New Button()
        Label1 = New Label()
        ServicesGrid = New TenTec.Windows.iGridLib.iGrid()
        CType(ServicesGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' OKBut
        ' 
        OKBut.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        OKBut.Image = CType(resources.GetObject("OKBut.Image"), Image)
        OKBut.Location = New Point(348, 493)
        OKBut.Margin = New Padding(4, 3, 4, 3)
        OKBut.Name = "OKBut"
        OKBut.Size = New Size(78, 67)
        OKBut.TabIndex = 9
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
        CancelBut.Location = New Point(13, 493)
        CancelBut.Margin = New Padding(4, 3, 4, 3)
        CancelBut.Name = "CancelBut"
        CancelBut.Size = New Size(78, 67)
        CancelBut.TabIndex = 8
        CancelBut.TabStop = False
        CancelBut.Text = "Cancel"
        CancelBut.TextAlign = ContentAlignment.BottomCenter
        CancelBut.TextImageRelation = TextImageRelation.ImageAboveText
        CancelBut.UseMnemonic = False
        CancelBut.UseVisualStyleBackColor = True
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Location = New Point(13, 9)
        Label1.Name = "Label1"
        Label1.Size = New Size(404, 14)
        Label1.TabIndex = 10
        Label1.Text = "The following services will available for users of the MyAutoConnect app:"
        ' 
        ' ServicesGrid
        ' 
        ServicesGrid.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        ServicesGrid.DefaultAutoGroupRow.Height = 19
        ServicesGrid.DefaultCol.AllowMoving = False
        ServicesGrid.DefaultRow.Height = 19
        ServicesGrid.DefaultRow.NormalCellHeight = 19
        ServicesGrid.Font = New Font("Tahoma", 9F, FontStyle.Regular, GraphicsUnit.Point)
        ServicesGrid.Header.Height = 18
        ServicesGrid.Location = New Point(13, 37)
        ServicesGrid.Margin = New Padding(4, 3, 4, 3)
        ServicesGrid.Name = "ServicesGrid"
        ServicesGrid.ReadOnly = True
        ServicesGrid.RowMode = True
        ServicesGrid.Size = New Size(413, 438)
        ServicesGrid.TabIndex = 14
        ' 
        ' MyACServicesForm
        ' 
        AutoScaleDimensions = New SizeF(7F, 14F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(439, 572)
        Controls.Add(ServicesGrid)
        Controls.Add(Label1)
        Controls.Add(OKBut)
        Controls.Add(CancelBut)
        Font = New Font("Tahoma", 9F, FontStyle.Regular, GraphicsUnit.Point)
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        Name = "MyACServicesForm"
        StartPosition = FormStartPosition.CenterScreen
        Text = "MyAutoConnect services"
        CType(ServicesGrid, System.ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents OKBut As Button
    Friend WithEvents CancelBut As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents ServicesGrid As TenTec.Windows.iGridLib.iGrid
End Class
