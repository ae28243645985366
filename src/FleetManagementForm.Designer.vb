<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FleetManagementForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FleetManagementForm))
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.RestrictRego = New System.Windows.Forms.CheckBox()
        Me.Rego = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.RestrictClient = New System.Windows.Forms.CheckBox()
        Me.ClientID = New System.Windows.Forms.TextBox()
        Me.SelectClientBut = New System.Windows.Forms.Button()
        Me.Client = New System.Windows.Forms.TextBox()
        Me.ReportBut = New System.Windows.Forms.Button()
        Me.VehicleBut = New System.Windows.Forms.Button()
        Me.OKBut = New System.Windows.Forms.Button()
        Me.FleetGrid = New TenTec.Windows.iGridLib.iGrid()
        Me.HistoryBut = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.RestrictDue = New System.Windows.Forms.CheckBox()
        Me.DeleteBut = New System.Windows.Forms.Button()
        Me.NewBut = New System.Windows.Forms.Button()
        Me.EditBut = New System.Windows.Forms.Button()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.FleetGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox3
        '
        Me.GroupBox3.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.GroupBox3.Controls.Add(Me.RestrictRego)
        Me.GroupBox3.Controls.Add(Me.Rego)
        Me.GroupBox3.Location = New System.Drawing.Point(599, 506)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(114, 80)
        Me.GroupBox3.TabIndex = 105
        Me.GroupBox3.TabStop = False
        '
        'RestrictRego
        '
        Me.RestrictRego.AutoSize = True
        Me.RestrictRego.Location = New System.Drawing.Point(15, 19)
        Me.RestrictRego.Name = "RestrictRego"
        Me.RestrictRego.Size = New System.Drawing.Size(90, 18)
        Me.RestrictRego.TabIndex = 37
        Me.RestrictRego.Text = "Registration"
        Me.RestrictRego.UseVisualStyleBackColor = True
        '
        'Rego
        '
        Me.Rego.Location = New System.Drawing.Point(15, 43)
        Me.Rego.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Rego.MaxLength = 50
        Me.Rego.Name = "Rego"
        Me.Rego.Size = New System.Drawing.Size(83, 22)
        Me.Rego.TabIndex = 34
        Me.Rego.Tag = ""
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.GroupBox1.Controls.Add(Me.RestrictClient)
        Me.GroupBox1.Controls.Add(Me.ClientID)
        Me.GroupBox1.Controls.Add(Me.SelectClientBut)
        Me.GroupBox1.Controls.Add(Me.Client)
        Me.GroupBox1.Location = New System.Drawing.Point(290, 506)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(303, 80)
        Me.GroupBox1.TabIndex = 104
        Me.GroupBox1.TabStop = False
        '
        'RestrictClient
        '
        Me.RestrictClient.AutoSize = True
        Me.RestrictClient.Location = New System.Drawing.Point(15, 19)
        Me.RestrictClient.Name = "RestrictClient"
        Me.RestrictClient.Size = New System.Drawing.Size(56, 18)
        Me.RestrictClient.TabIndex = 37
        Me.RestrictClient.Text = "Client"
        Me.RestrictClient.UseVisualStyleBackColor = True
        '
        'ClientID
        '
        Me.ClientID.Location = New System.Drawing.Point(158, 19)
        Me.ClientID.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ClientID.MaxLength = 100
        Me.ClientID.Name = "ClientID"
        Me.ClientID.Size = New System.Drawing.Size(62, 22)
        Me.ClientID.TabIndex = 36
        Me.ClientID.Tag = ""
        Me.ClientID.Visible = False
        '
        'SelectClientBut
        '
        Me.SelectClientBut.Location = New System.Drawing.Point(256, 42)
        Me.SelectClientBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SelectClientBut.Name = "SelectClientBut"
        Me.SelectClientBut.Size = New System.Drawing.Size(34, 24)
        Me.SelectClientBut.TabIndex = 35
        Me.SelectClientBut.Text = "..."
        Me.SelectClientBut.UseVisualStyleBackColor = True
        '
        'Client
        '
        Me.Client.Location = New System.Drawing.Point(15, 43)
        Me.Client.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Client.MaxLength = 50
        Me.Client.Name = "Client"
        Me.Client.ReadOnly = True
        Me.Client.Size = New System.Drawing.Size(241, 22)
        Me.Client.TabIndex = 34
        Me.Client.Tag = ""
        '
        'ReportBut
        '
        Me.ReportBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ReportBut.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.ReportBut.Image = CType(resources.GetObject("ReportBut.Image"), System.Drawing.Image)
        Me.ReportBut.Location = New System.Drawing.Point(675, 597)
        Me.ReportBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ReportBut.Name = "ReportBut"
        Me.ReportBut.Size = New System.Drawing.Size(78, 67)
        Me.ReportBut.TabIndex = 103
        Me.ReportBut.Text = "Report"
        Me.ReportBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ReportBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ReportBut.UseVisualStyleBackColor = True
        '
        'VehicleBut
        '
        Me.VehicleBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.VehicleBut.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.VehicleBut.Image = CType(resources.GetObject("VehicleBut.Image"), System.Drawing.Image)
        Me.VehicleBut.Location = New System.Drawing.Point(579, 597)
        Me.VehicleBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.VehicleBut.Name = "VehicleBut"
        Me.VehicleBut.Size = New System.Drawing.Size(78, 67)
        Me.VehicleBut.TabIndex = 102
        Me.VehicleBut.Text = "Vehicle"
        Me.VehicleBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.VehicleBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.VehicleBut.UseVisualStyleBackColor = True
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBut.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OKBut.Image = CType(resources.GetObject("OKBut.Image"), System.Drawing.Image)
        Me.OKBut.Location = New System.Drawing.Point(1050, 597)
        Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 67)
        Me.OKBut.TabIndex = 98
        Me.OKBut.Text = "OK"
        Me.OKBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.OKBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.OKBut.UseVisualStyleBackColor = True
        '
        'FleetGrid
        '
        Me.FleetGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FleetGrid.DefaultAutoGroupRow.Height = 19
        Me.FleetGrid.DefaultCol.AllowMoving = False
        Me.FleetGrid.DefaultRow.Height = 19
        Me.FleetGrid.DefaultRow.NormalCellHeight = 19
        Me.FleetGrid.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.FleetGrid.Header.Height = 18
        Me.FleetGrid.Location = New System.Drawing.Point(13, 12)
        Me.FleetGrid.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.FleetGrid.Name = "FleetGrid"
        Me.FleetGrid.RowMode = True
        Me.FleetGrid.SingleClickEdit = True
        Me.FleetGrid.Size = New System.Drawing.Size(1115, 488)
        Me.FleetGrid.TabIndex = 97
        '
        'HistoryBut
        '
        Me.HistoryBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.HistoryBut.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.HistoryBut.Image = CType(resources.GetObject("HistoryBut.Image"), System.Drawing.Image)
        Me.HistoryBut.Location = New System.Drawing.Point(771, 597)
        Me.HistoryBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.HistoryBut.Name = "HistoryBut"
        Me.HistoryBut.Size = New System.Drawing.Size(78, 67)
        Me.HistoryBut.TabIndex = 106
        Me.HistoryBut.Text = "History"
        Me.HistoryBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.HistoryBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.HistoryBut.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.GroupBox2.Controls.Add(Me.RestrictDue)
        Me.GroupBox2.Location = New System.Drawing.Point(719, 506)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(132, 80)
        Me.GroupBox2.TabIndex = 107
        Me.GroupBox2.TabStop = False
        '
        'RestrictDue
        '
        Me.RestrictDue.Location = New System.Drawing.Point(15, 19)
        Me.RestrictDue.Name = "RestrictDue"
        Me.RestrictDue.Size = New System.Drawing.Size(107, 47)
        Me.RestrictDue.TabIndex = 37
        Me.RestrictDue.Text = "Vehicles with services due"
        Me.RestrictDue.UseVisualStyleBackColor = True
        '
        'DeleteBut
        '
        Me.DeleteBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.DeleteBut.Image = CType(resources.GetObject("DeleteBut.Image"), System.Drawing.Image)
        Me.DeleteBut.Location = New System.Drawing.Point(483, 597)
        Me.DeleteBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.DeleteBut.Name = "DeleteBut"
        Me.DeleteBut.Size = New System.Drawing.Size(78, 67)
        Me.DeleteBut.TabIndex = 110
        Me.DeleteBut.TabStop = False
        Me.DeleteBut.Text = "Delete"
        Me.DeleteBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.DeleteBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.DeleteBut.UseMnemonic = False
        Me.DeleteBut.UseVisualStyleBackColor = True
        '
        'NewBut
        '
        Me.NewBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.NewBut.Image = CType(resources.GetObject("NewBut.Image"), System.Drawing.Image)
        Me.NewBut.Location = New System.Drawing.Point(387, 597)
        Me.NewBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.NewBut.Name = "NewBut"
        Me.NewBut.Size = New System.Drawing.Size(78, 67)
        Me.NewBut.TabIndex = 109
        Me.NewBut.TabStop = False
        Me.NewBut.Text = "New"
        Me.NewBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.NewBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.NewBut.UseMnemonic = False
        Me.NewBut.UseVisualStyleBackColor = True
        '
        'EditBut
        '
        Me.EditBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.EditBut.Image = CType(resources.GetObject("EditBut.Image"), System.Drawing.Image)
        Me.EditBut.Location = New System.Drawing.Point(291, 597)
        Me.EditBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.EditBut.Name = "EditBut"
        Me.EditBut.Size = New System.Drawing.Size(78, 67)
        Me.EditBut.TabIndex = 108
        Me.EditBut.TabStop = False
        Me.EditBut.Text = "Edit"
        Me.EditBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.EditBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.EditBut.UseMnemonic = False
        Me.EditBut.UseVisualStyleBackColor = True
        '
        'FleetManagementForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1141, 676)
        Me.Controls.Add(Me.DeleteBut)
        Me.Controls.Add(Me.NewBut)
        Me.Controls.Add(Me.EditBut)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.HistoryBut)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ReportBut)
        Me.Controls.Add(Me.VehicleBut)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.FleetGrid)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FleetManagementForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Fleet management"
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.FleetGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents RestrictRego As CheckBox
    Friend WithEvents Rego As TextBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents RestrictClient As CheckBox
    Friend WithEvents ClientID As TextBox
    Friend WithEvents SelectClientBut As Button
    Friend WithEvents Client As TextBox
    Friend WithEvents ReportBut As Button
    Friend WithEvents VehicleBut As Button
    Friend WithEvents OKBut As Button
    Friend WithEvents FleetGrid As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents HistoryBut As Button
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents RestrictDue As CheckBox
    Friend WithEvents DeleteBut As Button
    Friend WithEvents NewBut As Button
    Friend WithEvents EditBut As Button
End Class
