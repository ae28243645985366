<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ServiceRemindersForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ServiceRemindersForm))
        Me.ReminderGrid = New TenTec.Windows.iGridLib.iGrid()
        Me.JobID = New System.Windows.Forms.TextBox()
        Me.ClientID = New System.Windows.Forms.TextBox()
        Me.VehicleID = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ClientCompany = New System.Windows.Forms.TextBox()
        Me.Registration = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.OKBut = New System.Windows.Forms.Button()
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.DeleteSRBut = New System.Windows.Forms.Button()
        Me.EditSRBut = New System.Windows.Forms.Button()
        Me.AddSRBut = New System.Windows.Forms.Button()
        CType(Me.ReminderGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ReminderGrid
        '
        Me.ReminderGrid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.ReminderGrid.DefaultAutoGroupRow.Height = 19
        Me.ReminderGrid.DefaultCol.AllowMoving = False
        Me.ReminderGrid.DefaultRow.Height = 19
        Me.ReminderGrid.DefaultRow.NormalCellHeight = 19
        Me.ReminderGrid.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.ReminderGrid.Header.Height = 18
        Me.ReminderGrid.Location = New System.Drawing.Point(13, 40)
        Me.ReminderGrid.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ReminderGrid.Name = "ReminderGrid"
        Me.ReminderGrid.ReadOnly = True
        Me.ReminderGrid.RowMode = True
        Me.ReminderGrid.Size = New System.Drawing.Size(743, 248)
        Me.ReminderGrid.TabIndex = 8
        '
        'JobID
        '
        Me.JobID.Location = New System.Drawing.Point(569, 12)
        Me.JobID.Name = "JobID"
        Me.JobID.Size = New System.Drawing.Size(77, 22)
        Me.JobID.TabIndex = 9
        Me.JobID.Text = "JobID"
        Me.JobID.Visible = False
        '
        'ClientID
        '
        Me.ClientID.Location = New System.Drawing.Point(640, 12)
        Me.ClientID.Name = "ClientID"
        Me.ClientID.Size = New System.Drawing.Size(77, 22)
        Me.ClientID.TabIndex = 10
        Me.ClientID.Text = "ClientID"
        Me.ClientID.Visible = False
        '
        'VehicleID
        '
        Me.VehicleID.Location = New System.Drawing.Point(710, 12)
        Me.VehicleID.Name = "VehicleID"
        Me.VehicleID.Size = New System.Drawing.Size(77, 22)
        Me.VehicleID.TabIndex = 11
        Me.VehicleID.Text = "VehicleID"
        Me.VehicleID.Visible = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 15)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(37, 14)
        Me.Label1.TabIndex = 12
        Me.Label1.Text = "Client"
        '
        'ClientCompany
        '
        Me.ClientCompany.Location = New System.Drawing.Point(55, 12)
        Me.ClientCompany.Name = "ClientCompany"
        Me.ClientCompany.ReadOnly = True
        Me.ClientCompany.Size = New System.Drawing.Size(308, 22)
        Me.ClientCompany.TabIndex = 13
        Me.ClientCompany.Tag = "Client_TextField"
        Me.ClientCompany.Text = "ClientCompany"
        '
        'Registration
        '
        Me.Registration.Location = New System.Drawing.Point(457, 12)
        Me.Registration.Name = "Registration"
        Me.Registration.ReadOnly = True
        Me.Registration.Size = New System.Drawing.Size(81, 22)
        Me.Registration.TabIndex = 15
        Me.Registration.Tag = "Vehicle_TextField"
        Me.Registration.Text = "Registration"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(380, 15)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(71, 14)
        Me.Label2.TabIndex = 14
        Me.Label2.Text = "Registration"
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBut.Image = CType(resources.GetObject("OKBut.Image"), System.Drawing.Image)
        Me.OKBut.Location = New System.Drawing.Point(679, 337)
        Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 67)
        Me.OKBut.TabIndex = 26
        Me.OKBut.TabStop = False
        Me.OKBut.Text = "OK"
        Me.OKBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.OKBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.OKBut.UseMnemonic = False
        Me.OKBut.UseVisualStyleBackColor = True
        '
        'CancelBut
        '
        Me.CancelBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CancelBut.Image = CType(resources.GetObject("CancelBut.Image"), System.Drawing.Image)
        Me.CancelBut.Location = New System.Drawing.Point(13, 337)
        Me.CancelBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.Size = New System.Drawing.Size(78, 67)
        Me.CancelBut.TabIndex = 25
        Me.CancelBut.TabStop = False
        Me.CancelBut.Text = "Cancel"
        Me.CancelBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CancelBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CancelBut.UseMnemonic = False
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'DeleteSRBut
        '
        Me.DeleteSRBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DeleteSRBut.Image = CType(resources.GetObject("DeleteSRBut.Image"), System.Drawing.Image)
        Me.DeleteSRBut.Location = New System.Drawing.Point(656, 295)
        Me.DeleteSRBut.Name = "DeleteSRBut"
        Me.DeleteSRBut.Size = New System.Drawing.Size(100, 30)
        Me.DeleteSRBut.TabIndex = 29
        Me.DeleteSRBut.Text = "Remove"
        Me.DeleteSRBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.DeleteSRBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.DeleteSRBut.UseVisualStyleBackColor = True
        '
        'EditSRBut
        '
        Me.EditSRBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.EditSRBut.Image = CType(resources.GetObject("EditSRBut.Image"), System.Drawing.Image)
        Me.EditSRBut.Location = New System.Drawing.Point(335, 295)
        Me.EditSRBut.Name = "EditSRBut"
        Me.EditSRBut.Size = New System.Drawing.Size(100, 30)
        Me.EditSRBut.TabIndex = 28
        Me.EditSRBut.Text = "Edit"
        Me.EditSRBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.EditSRBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.EditSRBut.UseVisualStyleBackColor = True
        '
        'AddSRBut
        '
        Me.AddSRBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.AddSRBut.Image = CType(resources.GetObject("AddSRBut.Image"), System.Drawing.Image)
        Me.AddSRBut.Location = New System.Drawing.Point(13, 295)
        Me.AddSRBut.Name = "AddSRBut"
        Me.AddSRBut.Size = New System.Drawing.Size(100, 30)
        Me.AddSRBut.TabIndex = 27
        Me.AddSRBut.Text = "Add"
        Me.AddSRBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.AddSRBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.AddSRBut.UseVisualStyleBackColor = True
        '
        'ServiceRemindersForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(770, 416)
        Me.Controls.Add(Me.DeleteSRBut)
        Me.Controls.Add(Me.EditSRBut)
        Me.Controls.Add(Me.AddSRBut)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.CancelBut)
        Me.Controls.Add(Me.Registration)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ClientCompany)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.VehicleID)
        Me.Controls.Add(Me.ClientID)
        Me.Controls.Add(Me.JobID)
        Me.Controls.Add(Me.ReminderGrid)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ServiceRemindersForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Service reminders"
        CType(Me.ReminderGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ReminderGrid As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents JobID As TextBox
    Friend WithEvents ClientID As TextBox
    Friend WithEvents VehicleID As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents ClientCompany As TextBox
    Friend WithEvents Registration As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents OKBut As Button
    Friend WithEvents CancelBut As Button
    Friend WithEvents DeleteSRBut As Button
    Friend WithEvents EditSRBut As Button
    Friend WithEvents AddSRBut As Button
End Class
