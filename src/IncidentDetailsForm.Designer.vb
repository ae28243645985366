<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class IncidentDetailsForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(IncidentDetailsForm))
        Me.NoteBut = New System.Windows.Forms.Button()
        Me.ReportBut = New System.Windows.Forms.Button()
        Me.OKBut = New System.Windows.Forms.Button()
        Me.TaskGrid = New TenTec.Windows.iGridLib.iGrid()
        Me.IncidentID = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.IncidentNo = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.IncidentType = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.IncidentTitle = New System.Windows.Forms.TextBox()
        Me.TaskBut = New System.Windows.Forms.Button()
        Me.DeleteBut = New System.Windows.Forms.Button()
        Me.PrintBut = New System.Windows.Forms.Button()
        Me.CloseBut = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.OpenedDate = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.OpenedByWho = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ClosedByWho = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.ClosedDate = New System.Windows.Forms.TextBox()
        Me.OpenedBy = New System.Windows.Forms.TextBox()
        Me.ClosedBy = New System.Windows.Forms.TextBox()
        CType(Me.TaskGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'NoteBut
        '
        Me.NoteBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.NoteBut.Image = CType(resources.GetObject("NoteBut.Image"), System.Drawing.Image)
        Me.NoteBut.Location = New System.Drawing.Point(242, 395)
        Me.NoteBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.NoteBut.Name = "NoteBut"
        Me.NoteBut.Size = New System.Drawing.Size(78, 67)
        Me.NoteBut.TabIndex = 54
        Me.NoteBut.Text = "Note"
        Me.NoteBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.NoteBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.NoteBut.UseVisualStyleBackColor = True
        '
        'ReportBut
        '
        Me.ReportBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ReportBut.Image = CType(resources.GetObject("ReportBut.Image"), System.Drawing.Image)
        Me.ReportBut.Location = New System.Drawing.Point(139, 395)
        Me.ReportBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ReportBut.Name = "ReportBut"
        Me.ReportBut.Size = New System.Drawing.Size(78, 67)
        Me.ReportBut.TabIndex = 53
        Me.ReportBut.Text = "Report"
        Me.ReportBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ReportBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ReportBut.UseVisualStyleBackColor = True
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBut.Image = CType(resources.GetObject("OKBut.Image"), System.Drawing.Image)
        Me.OKBut.Location = New System.Drawing.Point(779, 395)
        Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 67)
        Me.OKBut.TabIndex = 48
        Me.OKBut.TabStop = False
        Me.OKBut.Text = "OK"
        Me.OKBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.OKBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.OKBut.UseMnemonic = False
        Me.OKBut.UseVisualStyleBackColor = True
        '
        'TaskGrid
        '
        Me.TaskGrid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TaskGrid.DefaultAutoGroupRow.Height = 19
        Me.TaskGrid.DefaultCol.AllowMoving = False
        Me.TaskGrid.DefaultRow.Height = 19
        Me.TaskGrid.DefaultRow.NormalCellHeight = 19
        Me.TaskGrid.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.TaskGrid.Header.Height = 18
        Me.TaskGrid.Location = New System.Drawing.Point(18, 84)
        Me.TaskGrid.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TaskGrid.Name = "TaskGrid"
        Me.TaskGrid.ReadOnly = True
        Me.TaskGrid.RowMode = True
        Me.TaskGrid.Size = New System.Drawing.Size(839, 293)
        Me.TaskGrid.TabIndex = 49
        '
        'IncidentID
        '
        Me.IncidentID.Location = New System.Drawing.Point(216, -6)
        Me.IncidentID.Margin = New System.Windows.Forms.Padding(5)
        Me.IncidentID.MaxLength = 100
        Me.IncidentID.Name = "IncidentID"
        Me.IncidentID.Size = New System.Drawing.Size(75, 22)
        Me.IncidentID.TabIndex = 52
        Me.IncidentID.Tag = "AutoField"
        Me.IncidentID.Text = "IncidentID"
        Me.IncidentID.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(18, 17)
        Me.Label2.Margin = New System.Windows.Forms.Padding(5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 14)
        Me.Label2.TabIndex = 51
        Me.Label2.Text = "Incident #"
        '
        'IncidentNo
        '
        Me.IncidentNo.Location = New System.Drawing.Point(92, 14)
        Me.IncidentNo.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.IncidentNo.MaxLength = 50
        Me.IncidentNo.Name = "IncidentNo"
        Me.IncidentNo.ReadOnly = True
        Me.IncidentNo.Size = New System.Drawing.Size(136, 22)
        Me.IncidentNo.TabIndex = 50
        Me.IncidentNo.Tag = "TextField"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(256, 17)
        Me.Label1.Margin = New System.Windows.Forms.Padding(5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(35, 14)
        Me.Label1.TabIndex = 56
        Me.Label1.Text = "Type"
        '
        'IncidentType
        '
        Me.IncidentType.Location = New System.Drawing.Point(300, 14)
        Me.IncidentType.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.IncidentType.MaxLength = 50
        Me.IncidentType.Name = "IncidentType"
        Me.IncidentType.ReadOnly = True
        Me.IncidentType.Size = New System.Drawing.Size(157, 22)
        Me.IncidentType.TabIndex = 55
        Me.IncidentType.Tag = "TextField"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(18, 48)
        Me.Label3.Margin = New System.Windows.Forms.Padding(5)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(31, 14)
        Me.Label3.TabIndex = 58
        Me.Label3.Text = "Title"
        '
        'IncidentTitle
        '
        Me.IncidentTitle.Location = New System.Drawing.Point(92, 45)
        Me.IncidentTitle.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.IncidentTitle.MaxLength = 50
        Me.IncidentTitle.Name = "IncidentTitle"
        Me.IncidentTitle.ReadOnly = True
        Me.IncidentTitle.Size = New System.Drawing.Size(365, 22)
        Me.IncidentTitle.TabIndex = 57
        Me.IncidentTitle.Tag = "TextField"
        '
        'TaskBut
        '
        Me.TaskBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.TaskBut.Image = CType(resources.GetObject("TaskBut.Image"), System.Drawing.Image)
        Me.TaskBut.Location = New System.Drawing.Point(345, 395)
        Me.TaskBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TaskBut.Name = "TaskBut"
        Me.TaskBut.Size = New System.Drawing.Size(78, 67)
        Me.TaskBut.TabIndex = 59
        Me.TaskBut.Text = "Task"
        Me.TaskBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.TaskBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.TaskBut.UseVisualStyleBackColor = True
        '
        'DeleteBut
        '
        Me.DeleteBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.DeleteBut.Image = CType(resources.GetObject("DeleteBut.Image"), System.Drawing.Image)
        Me.DeleteBut.Location = New System.Drawing.Point(448, 395)
        Me.DeleteBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.DeleteBut.Name = "DeleteBut"
        Me.DeleteBut.Size = New System.Drawing.Size(78, 67)
        Me.DeleteBut.TabIndex = 60
        Me.DeleteBut.Text = "Delete"
        Me.DeleteBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.DeleteBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.DeleteBut.UseVisualStyleBackColor = True
        '
        'PrintBut
        '
        Me.PrintBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.PrintBut.Image = CType(resources.GetObject("PrintBut.Image"), System.Drawing.Image)
        Me.PrintBut.Location = New System.Drawing.Point(551, 395)
        Me.PrintBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PrintBut.Name = "PrintBut"
        Me.PrintBut.Size = New System.Drawing.Size(78, 67)
        Me.PrintBut.TabIndex = 61
        Me.PrintBut.Text = "Print"
        Me.PrintBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PrintBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.PrintBut.UseVisualStyleBackColor = True
        '
        'CloseBut
        '
        Me.CloseBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.CloseBut.Image = CType(resources.GetObject("CloseBut.Image"), System.Drawing.Image)
        Me.CloseBut.Location = New System.Drawing.Point(654, 395)
        Me.CloseBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CloseBut.Name = "CloseBut"
        Me.CloseBut.Size = New System.Drawing.Size(78, 67)
        Me.CloseBut.TabIndex = 62
        Me.CloseBut.Text = "Close"
        Me.CloseBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CloseBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CloseBut.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(489, 17)
        Me.Label4.Margin = New System.Windows.Forms.Padding(5)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(51, 14)
        Me.Label4.TabIndex = 64
        Me.Label4.Text = "Opened"
        '
        'OpenedDate
        '
        Me.OpenedDate.Location = New System.Drawing.Point(549, 14)
        Me.OpenedDate.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OpenedDate.MaxLength = 50
        Me.OpenedDate.Name = "OpenedDate"
        Me.OpenedDate.ReadOnly = True
        Me.OpenedDate.Size = New System.Drawing.Size(78, 22)
        Me.OpenedDate.TabIndex = 63
        Me.OpenedDate.Tag = "DateField"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(654, 17)
        Me.Label5.Margin = New System.Windows.Forms.Padding(5)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(68, 14)
        Me.Label5.TabIndex = 66
        Me.Label5.Text = "Opened by"
        '
        'OpenedByWho
        '
        Me.OpenedByWho.Location = New System.Drawing.Point(731, 14)
        Me.OpenedByWho.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OpenedByWho.MaxLength = 50
        Me.OpenedByWho.Name = "OpenedByWho"
        Me.OpenedByWho.ReadOnly = True
        Me.OpenedByWho.Size = New System.Drawing.Size(126, 22)
        Me.OpenedByWho.TabIndex = 65
        Me.OpenedByWho.Tag = ""
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(654, 48)
        Me.Label6.Margin = New System.Windows.Forms.Padding(5)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(59, 14)
        Me.Label6.TabIndex = 70
        Me.Label6.Text = "Closed by"
        '
        'ClosedByWho
        '
        Me.ClosedByWho.Location = New System.Drawing.Point(731, 45)
        Me.ClosedByWho.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ClosedByWho.MaxLength = 50
        Me.ClosedByWho.Name = "ClosedByWho"
        Me.ClosedByWho.ReadOnly = True
        Me.ClosedByWho.Size = New System.Drawing.Size(126, 22)
        Me.ClosedByWho.TabIndex = 69
        Me.ClosedByWho.Tag = ""
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(489, 48)
        Me.Label7.Margin = New System.Windows.Forms.Padding(5)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(42, 14)
        Me.Label7.TabIndex = 68
        Me.Label7.Text = "Closed"
        '
        'ClosedDate
        '
        Me.ClosedDate.Location = New System.Drawing.Point(549, 45)
        Me.ClosedDate.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ClosedDate.MaxLength = 50
        Me.ClosedDate.Name = "ClosedDate"
        Me.ClosedDate.ReadOnly = True
        Me.ClosedDate.Size = New System.Drawing.Size(78, 22)
        Me.ClosedDate.TabIndex = 67
        Me.ClosedDate.Tag = "DateField"
        '
        'OpenedBy
        '
        Me.OpenedBy.Location = New System.Drawing.Point(690, -6)
        Me.OpenedBy.Margin = New System.Windows.Forms.Padding(5)
        Me.OpenedBy.MaxLength = 100
        Me.OpenedBy.Name = "OpenedBy"
        Me.OpenedBy.Size = New System.Drawing.Size(75, 22)
        Me.OpenedBy.TabIndex = 71
        Me.OpenedBy.Tag = "NumberField"
        Me.OpenedBy.Text = "OpenedBy"
        Me.OpenedBy.Visible = False
        '
        'ClosedBy
        '
        Me.ClosedBy.Location = New System.Drawing.Point(690, 26)
        Me.ClosedBy.Margin = New System.Windows.Forms.Padding(5)
        Me.ClosedBy.MaxLength = 100
        Me.ClosedBy.Name = "ClosedBy"
        Me.ClosedBy.Size = New System.Drawing.Size(75, 22)
        Me.ClosedBy.TabIndex = 72
        Me.ClosedBy.Tag = "NumberField"
        Me.ClosedBy.Text = "ClosedBy"
        Me.ClosedBy.Visible = False
        '
        'IncidentDetailsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(870, 474)
        Me.Controls.Add(Me.ClosedBy)
        Me.Controls.Add(Me.OpenedBy)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.ClosedByWho)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.ClosedDate)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.OpenedByWho)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.OpenedDate)
        Me.Controls.Add(Me.CloseBut)
        Me.Controls.Add(Me.PrintBut)
        Me.Controls.Add(Me.DeleteBut)
        Me.Controls.Add(Me.TaskBut)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.IncidentTitle)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.IncidentType)
        Me.Controls.Add(Me.NoteBut)
        Me.Controls.Add(Me.ReportBut)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.TaskGrid)
        Me.Controls.Add(Me.IncidentID)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.IncidentNo)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "IncidentDetailsForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Incident summary"
        CType(Me.TaskGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents NoteBut As Button
    Friend WithEvents ReportBut As Button
    Friend WithEvents OKBut As Button
    Friend WithEvents TaskGrid As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents IncidentID As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents IncidentNo As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents IncidentType As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents IncidentTitle As TextBox
    Friend WithEvents TaskBut As Button
    Friend WithEvents DeleteBut As Button
    Friend WithEvents PrintBut As Button
    Friend WithEvents CloseBut As Button
    Friend WithEvents Label4 As Label
    Friend WithEvents OpenedDate As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents OpenedByWho As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents ClosedByWho As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents ClosedDate As TextBox
    Friend WithEvents OpenedBy As TextBox
    Friend WithEvents ClosedBy As TextBox
End Class
