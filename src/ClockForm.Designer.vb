<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ClockForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(disposing As Boolean)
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ClockForm))
        Me.JobCombo = New System.Windows.Forms.ComboBox()
        Me.IsJob = New System.Windows.Forms.RadioButton()
        Me.IsNC = New System.Windows.Forms.RadioButton()
        Me.NCCombo = New System.Windows.Forms.ComboBox()
        Me.TechLabel = New System.Windows.Forms.Label()
        Me.TechCombo = New System.Windows.Forms.ComboBox()
        Me.JobID = New System.Windows.Forms.TextBox()
        Me.EmployeeID = New System.Windows.Forms.TextBox()
        Me.OKBut = New System.Windows.Forms.Button()
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.ViewBut = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'JobCombo
        '
        Me.JobCombo.FormattingEnabled = True
        Me.JobCombo.Location = New System.Drawing.Point(98, 20)
        Me.JobCombo.Name = "JobCombo"
        Me.JobCombo.Size = New System.Drawing.Size(100, 22)
        Me.JobCombo.TabIndex = 1
        '
        'IsJob
        '
        Me.IsJob.AutoSize = True
        Me.IsJob.Checked = True
        Me.IsJob.Location = New System.Drawing.Point(23, 21)
        Me.IsJob.Name = "IsJob"
        Me.IsJob.Size = New System.Drawing.Size(44, 18)
        Me.IsJob.TabIndex = 2
        Me.IsJob.TabStop = True
        Me.IsJob.Text = "Job"
        Me.IsJob.UseVisualStyleBackColor = True
        '
        'IsNC
        '
        Me.IsNC.AutoSize = True
        Me.IsNC.Location = New System.Drawing.Point(23, 55)
        Me.IsNC.Name = "IsNC"
        Me.IsNC.Size = New System.Drawing.Size(45, 18)
        Me.IsNC.TabIndex = 3
        Me.IsNC.Text = "N/C"
        Me.IsNC.UseVisualStyleBackColor = True
        '
        'NCCombo
        '
        Me.NCCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.NCCombo.FormattingEnabled = True
        Me.NCCombo.Location = New System.Drawing.Point(98, 54)
        Me.NCCombo.Name = "NCCombo"
        Me.NCCombo.Size = New System.Drawing.Size(200, 22)
        Me.NCCombo.TabIndex = 4
        '
        'TechLabel
        '
        Me.TechLabel.AutoSize = True
        Me.TechLabel.Location = New System.Drawing.Point(23, 92)
        Me.TechLabel.Name = "TechLabel"
        Me.TechLabel.Size = New System.Drawing.Size(65, 14)
        Me.TechLabel.TabIndex = 5
        Me.TechLabel.Text = "Technician"
        '
        'TechCombo
        '
        Me.TechCombo.FormattingEnabled = True
        Me.TechCombo.Location = New System.Drawing.Point(98, 89)
        Me.TechCombo.Name = "TechCombo"
        Me.TechCombo.Size = New System.Drawing.Size(200, 22)
        Me.TechCombo.TabIndex = 6
        '
        'JobID
        '
        Me.JobID.Location = New System.Drawing.Point(130, -8)
        Me.JobID.Name = "JobID"
        Me.JobID.Size = New System.Drawing.Size(81, 22)
        Me.JobID.TabIndex = 7
        Me.JobID.Visible = False
        '
        'EmployeeID
        '
        Me.EmployeeID.Location = New System.Drawing.Point(217, -8)
        Me.EmployeeID.Name = "EmployeeID"
        Me.EmployeeID.Size = New System.Drawing.Size(81, 22)
        Me.EmployeeID.TabIndex = 8
        Me.EmployeeID.Visible = False
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBut.Image = CType(resources.GetObject("OKBut.Image"), System.Drawing.Image)
        Me.OKBut.Location = New System.Drawing.Point(232, 140)
        Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 67)
        Me.OKBut.TabIndex = 30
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
        Me.CancelBut.Location = New System.Drawing.Point(13, 140)
        Me.CancelBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.Size = New System.Drawing.Size(78, 67)
        Me.CancelBut.TabIndex = 29
        Me.CancelBut.TabStop = False
        Me.CancelBut.Text = "Cancel"
        Me.CancelBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CancelBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CancelBut.UseMnemonic = False
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'ViewBut
        '
        Me.ViewBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ViewBut.Image = CType(resources.GetObject("ViewBut.Image"), System.Drawing.Image)
        Me.ViewBut.Location = New System.Drawing.Point(122, 140)
        Me.ViewBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ViewBut.Name = "ViewBut"
        Me.ViewBut.Size = New System.Drawing.Size(78, 67)
        Me.ViewBut.TabIndex = 31
        Me.ViewBut.TabStop = False
        Me.ViewBut.Text = "View"
        Me.ViewBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ViewBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ViewBut.UseMnemonic = False
        Me.ViewBut.UseVisualStyleBackColor = True
        '
        'ClockForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(323, 219)
        Me.Controls.Add(Me.ViewBut)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.CancelBut)
        Me.Controls.Add(Me.EmployeeID)
        Me.Controls.Add(Me.JobID)
        Me.Controls.Add(Me.TechCombo)
        Me.Controls.Add(Me.TechLabel)
        Me.Controls.Add(Me.NCCombo)
        Me.Controls.Add(Me.IsNC)
        Me.Controls.Add(Me.IsJob)
        Me.Controls.Add(Me.JobCombo)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ClockForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Clock on/off"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents JobCombo As ComboBox
    Friend WithEvents IsJob As RadioButton
    Friend WithEvents IsNC As RadioButton
    Friend WithEvents NCCombo As ComboBox
    Friend WithEvents TechLabel As Label
    Friend WithEvents TechCombo As ComboBox
    Friend WithEvents JobID As TextBox
    Friend WithEvents EmployeeID As TextBox
    Friend WithEvents OKBut As Button
    Friend WithEvents CancelBut As Button
    Friend WithEvents ViewBut As Button
End Class
