<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ResultsForm
    Inherits MyBaseFormClass

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <Global.System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows Form Designer requires the following procedure
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ResultsForm))
        Me.TaskBut = New System.Windows.Forms.Button()
        Me.NoteBut = New System.Windows.Forms.Button()
        Me.VehicleBut = New System.Windows.Forms.Button()
        Me.BookingBut = New System.Windows.Forms.Button()
        Me.ClientBut = New System.Windows.Forms.Button()
        Me.OKBut = New System.Windows.Forms.Button()
        Me.ResultsGrid = New TenTec.Windows.iGridLib.iGrid()
        Me.PrintBut = New System.Windows.Forms.Button()
        Me.MyACBut = New System.Windows.Forms.Button()
        Me.RewardBut = New System.Windows.Forms.Button()
        Me.EnhancedEmailBut = New System.Windows.Forms.Button()
        Me.EmailBut = New System.Windows.Forms.Button()
        Me.SMSBut = New System.Windows.Forms.Button()
        Me.ExportBut = New System.Windows.Forms.Button()
        CType(Me.ResultsGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TaskBut
        '
        Me.TaskBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.TaskBut.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.TaskBut.Image = CType(resources.GetObject("TaskBut.Image"), System.Drawing.Image)
        Me.TaskBut.Location = New System.Drawing.Point(509, 651)
        Me.TaskBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TaskBut.Name = "TaskBut"
        Me.TaskBut.Size = New System.Drawing.Size(78, 67)
        Me.TaskBut.TabIndex = 99
        Me.TaskBut.Text = "Task"
        Me.TaskBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.TaskBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.TaskBut.UseVisualStyleBackColor = True
        '
        'NoteBut
        '
        Me.NoteBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.NoteBut.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.NoteBut.Image = CType(resources.GetObject("NoteBut.Image"), System.Drawing.Image)
        Me.NoteBut.Location = New System.Drawing.Point(423, 651)
        Me.NoteBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.NoteBut.Name = "NoteBut"
        Me.NoteBut.Size = New System.Drawing.Size(78, 67)
        Me.NoteBut.TabIndex = 98
        Me.NoteBut.Text = "Note"
        Me.NoteBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.NoteBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.NoteBut.UseVisualStyleBackColor = True
        '
        'VehicleBut
        '
        Me.VehicleBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.VehicleBut.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.VehicleBut.Image = CType(resources.GetObject("VehicleBut.Image"), System.Drawing.Image)
        Me.VehicleBut.Location = New System.Drawing.Point(337, 651)
        Me.VehicleBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.VehicleBut.Name = "VehicleBut"
        Me.VehicleBut.Size = New System.Drawing.Size(78, 67)
        Me.VehicleBut.TabIndex = 97
        Me.VehicleBut.Text = "Vehicle"
        Me.VehicleBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.VehicleBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.VehicleBut.UseVisualStyleBackColor = True
        '
        'BookingBut
        '
        Me.BookingBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.BookingBut.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.BookingBut.Image = CType(resources.GetObject("BookingBut.Image"), System.Drawing.Image)
        Me.BookingBut.Location = New System.Drawing.Point(251, 651)
        Me.BookingBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.BookingBut.Name = "BookingBut"
        Me.BookingBut.Size = New System.Drawing.Size(78, 67)
        Me.BookingBut.TabIndex = 96
        Me.BookingBut.Text = "Booking"
        Me.BookingBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BookingBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.BookingBut.UseVisualStyleBackColor = True
        '
        'ClientBut
        '
        Me.ClientBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ClientBut.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.ClientBut.Image = CType(resources.GetObject("ClientBut.Image"), System.Drawing.Image)
        Me.ClientBut.Location = New System.Drawing.Point(165, 651)
        Me.ClientBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ClientBut.Name = "ClientBut"
        Me.ClientBut.Size = New System.Drawing.Size(78, 67)
        Me.ClientBut.TabIndex = 95
        Me.ClientBut.Text = "Client"
        Me.ClientBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ClientBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ClientBut.UseVisualStyleBackColor = True
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBut.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OKBut.Image = CType(resources.GetObject("OKBut.Image"), System.Drawing.Image)
        Me.OKBut.Location = New System.Drawing.Point(1263, 651)
        Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 67)
        Me.OKBut.TabIndex = 94
        Me.OKBut.Text = "OK"
        Me.OKBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.OKBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.OKBut.UseVisualStyleBackColor = True
        '
        'ResultsGrid
        '
        Me.ResultsGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ResultsGrid.DefaultAutoGroupRow.Height = 19
        Me.ResultsGrid.DefaultCol.AllowMoving = False
        Me.ResultsGrid.DefaultRow.Height = 19
        Me.ResultsGrid.DefaultRow.NormalCellHeight = 19
        Me.ResultsGrid.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.ResultsGrid.Header.Height = 18
        Me.ResultsGrid.Location = New System.Drawing.Point(13, 12)
        Me.ResultsGrid.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ResultsGrid.Name = "ResultsGrid"
        Me.ResultsGrid.ReadOnly = True
        Me.ResultsGrid.RowMode = True
        Me.ResultsGrid.Size = New System.Drawing.Size(1328, 633)
        Me.ResultsGrid.TabIndex = 100
        '
        'PrintBut
        '
        Me.PrintBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.PrintBut.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.PrintBut.Image = CType(resources.GetObject("PrintBut.Image"), System.Drawing.Image)
        Me.PrintBut.Location = New System.Drawing.Point(595, 651)
        Me.PrintBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PrintBut.Name = "PrintBut"
        Me.PrintBut.Size = New System.Drawing.Size(78, 67)
        Me.PrintBut.TabIndex = 101
        Me.PrintBut.Text = "Print"
        Me.PrintBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PrintBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.PrintBut.UseVisualStyleBackColor = True
        '
        'MyACBut
        '
        Me.MyACBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.MyACBut.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.MyACBut.Image = CType(resources.GetObject("MyACBut.Image"), System.Drawing.Image)
        Me.MyACBut.Location = New System.Drawing.Point(1111, 651)
        Me.MyACBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MyACBut.Name = "MyACBut"
        Me.MyACBut.Size = New System.Drawing.Size(78, 67)
        Me.MyACBut.TabIndex = 107
        Me.MyACBut.Text = "MyAC"
        Me.MyACBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.MyACBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.MyACBut.UseVisualStyleBackColor = True
        '
        'RewardBut
        '
        Me.RewardBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.RewardBut.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.RewardBut.Image = CType(resources.GetObject("RewardBut.Image"), System.Drawing.Image)
        Me.RewardBut.Location = New System.Drawing.Point(1025, 651)
        Me.RewardBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.RewardBut.Name = "RewardBut"
        Me.RewardBut.Size = New System.Drawing.Size(78, 67)
        Me.RewardBut.TabIndex = 106
        Me.RewardBut.Text = "Reward"
        Me.RewardBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.RewardBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.RewardBut.UseVisualStyleBackColor = True
        '
        'EnhancedEmailBut
        '
        Me.EnhancedEmailBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.EnhancedEmailBut.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.EnhancedEmailBut.Image = CType(resources.GetObject("EnhancedEmailBut.Image"), System.Drawing.Image)
        Me.EnhancedEmailBut.Location = New System.Drawing.Point(939, 651)
        Me.EnhancedEmailBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.EnhancedEmailBut.Name = "EnhancedEmailBut"
        Me.EnhancedEmailBut.Size = New System.Drawing.Size(78, 67)
        Me.EnhancedEmailBut.TabIndex = 105
        Me.EnhancedEmailBut.Text = "Email"
        Me.EnhancedEmailBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.EnhancedEmailBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.EnhancedEmailBut.UseVisualStyleBackColor = True
        '
        'EmailBut
        '
        Me.EmailBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.EmailBut.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.EmailBut.Image = CType(resources.GetObject("EmailBut.Image"), System.Drawing.Image)
        Me.EmailBut.Location = New System.Drawing.Point(853, 651)
        Me.EmailBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.EmailBut.Name = "EmailBut"
        Me.EmailBut.Size = New System.Drawing.Size(78, 67)
        Me.EmailBut.TabIndex = 104
        Me.EmailBut.Text = "Email"
        Me.EmailBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.EmailBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.EmailBut.UseVisualStyleBackColor = True
        '
        'SMSBut
        '
        Me.SMSBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.SMSBut.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.SMSBut.Image = CType(resources.GetObject("SMSBut.Image"), System.Drawing.Image)
        Me.SMSBut.Location = New System.Drawing.Point(767, 651)
        Me.SMSBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SMSBut.Name = "SMSBut"
        Me.SMSBut.Size = New System.Drawing.Size(78, 67)
        Me.SMSBut.TabIndex = 103
        Me.SMSBut.Text = "SMS"
        Me.SMSBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.SMSBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.SMSBut.UseVisualStyleBackColor = True
        '
        'ExportBut
        '
        Me.ExportBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ExportBut.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.ExportBut.Image = CType(resources.GetObject("ExportBut.Image"), System.Drawing.Image)
        Me.ExportBut.Location = New System.Drawing.Point(681, 651)
        Me.ExportBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ExportBut.Name = "ExportBut"
        Me.ExportBut.Size = New System.Drawing.Size(78, 67)
        Me.ExportBut.TabIndex = 102
        Me.ExportBut.Text = "Export"
        Me.ExportBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ExportBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ExportBut.UseVisualStyleBackColor = True
        '
        'ResultsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1354, 730)
        Me.Controls.Add(Me.MyACBut)
        Me.Controls.Add(Me.RewardBut)
        Me.Controls.Add(Me.EnhancedEmailBut)
        Me.Controls.Add(Me.EmailBut)
        Me.Controls.Add(Me.SMSBut)
        Me.Controls.Add(Me.ExportBut)
        Me.Controls.Add(Me.PrintBut)
        Me.Controls.Add(Me.ResultsGrid)
        Me.Controls.Add(Me.TaskBut)
        Me.Controls.Add(Me.NoteBut)
        Me.Controls.Add(Me.VehicleBut)
        Me.Controls.Add(Me.BookingBut)
        Me.Controls.Add(Me.ClientBut)
        Me.Controls.Add(Me.OKBut)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ResultsForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Marketing extract"
        CType(Me.ResultsGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents TaskBut As Button
    Friend WithEvents NoteBut As Button
    Friend WithEvents VehicleBut As Button
    Friend WithEvents BookingBut As Button
    Friend WithEvents ClientBut As Button
    Friend WithEvents OKBut As Button
    Friend WithEvents ResultsGrid As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents PrintBut As Button
    Friend WithEvents MyACBut As Button
    Friend WithEvents RewardBut As Button
    Friend WithEvents EnhancedEmailBut As Button
    Friend WithEvents EmailBut As Button
    Friend WithEvents SMSBut As Button
    Friend WithEvents ExportBut As Button
End Class
