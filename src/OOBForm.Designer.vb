<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class OOBForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(OOBForm))
        Me.OKBut = New System.Windows.Forms.Button()
        Me.TheGrid = New TenTec.Windows.iGridLib.iGrid()
        Me.IGrid1DefaultColHdrStyle = New TenTec.Windows.iGridLib.iGColHdrStyle()
        Me.VehicleBut = New System.Windows.Forms.Button()
        Me.ClientBut = New System.Windows.Forms.Button()
        Me.IGrid1DefaultCellStyle = New TenTec.Windows.iGridLib.iGCellStyle()
        Me.IGrid1RowTextColCellStyle = New TenTec.Windows.iGridLib.iGCellStyle()
        CType(Me.TheGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBut.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OKBut.Image = CType(resources.GetObject("OKBut.Image"), System.Drawing.Image)
        Me.OKBut.Location = New System.Drawing.Point(948, 380)
        Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 67)
        Me.OKBut.TabIndex = 93
        Me.OKBut.Text = "OK"
        Me.OKBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.OKBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.OKBut.UseVisualStyleBackColor = True
        '
        'TheGrid
        '
        Me.TheGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TheGrid.DefaultAutoGroupRow.Height = 19
        Me.TheGrid.DefaultCol.AllowGrouping = False
        Me.TheGrid.DefaultCol.AllowMoving = False
        Me.TheGrid.DefaultCol.ColHdrStyle = Me.IGrid1DefaultColHdrStyle
        Me.TheGrid.DefaultRow.Height = 19
        Me.TheGrid.DefaultRow.NormalCellHeight = 19
        Me.TheGrid.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.TheGrid.Header.Height = 18
        Me.TheGrid.Location = New System.Drawing.Point(13, 12)
        Me.TheGrid.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TheGrid.Name = "TheGrid"
        Me.TheGrid.ReadOnly = True
        Me.TheGrid.RowMode = True
        Me.TheGrid.Size = New System.Drawing.Size(1013, 351)
        Me.TheGrid.TabIndex = 92
        '
        'IGrid1DefaultColHdrStyle
        '
        Me.IGrid1DefaultColHdrStyle.BackColor = System.Drawing.SystemColors.Control
        Me.IGrid1DefaultColHdrStyle.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        '
        'VehicleBut
        '
        Me.VehicleBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.VehicleBut.Image = CType(resources.GetObject("VehicleBut.Image"), System.Drawing.Image)
        Me.VehicleBut.Location = New System.Drawing.Point(542, 380)
        Me.VehicleBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.VehicleBut.Name = "VehicleBut"
        Me.VehicleBut.Size = New System.Drawing.Size(78, 67)
        Me.VehicleBut.TabIndex = 95
        Me.VehicleBut.Text = "Vehicle"
        Me.VehicleBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.VehicleBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.VehicleBut.UseVisualStyleBackColor = True
        '
        'ClientBut
        '
        Me.ClientBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ClientBut.Image = CType(resources.GetObject("ClientBut.Image"), System.Drawing.Image)
        Me.ClientBut.Location = New System.Drawing.Point(418, 380)
        Me.ClientBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ClientBut.Name = "ClientBut"
        Me.ClientBut.Size = New System.Drawing.Size(78, 67)
        Me.ClientBut.TabIndex = 94
        Me.ClientBut.Text = "Client"
        Me.ClientBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ClientBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ClientBut.UseVisualStyleBackColor = True
        '
        'OOBForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1039, 459)
        Me.Controls.Add(Me.VehicleBut)
        Me.Controls.Add(Me.ClientBut)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.TheGrid)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "OOBForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Outstanding remote bookings"
        CType(Me.TheGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents OKBut As Button
    Friend WithEvents TheGrid As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents VehicleBut As Button
    Friend WithEvents ClientBut As Button
    Friend WithEvents IGrid1DefaultColHdrStyle As TenTec.Windows.iGridLib.iGColHdrStyle
    Friend WithEvents IGrid1DefaultCellStyle As TenTec.Windows.iGridLib.iGCellStyle
    Friend WithEvents IGrid1RowTextColCellStyle As TenTec.Windows.iGridLib.iGCellStyle
End Class
