<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ClockDetailsForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ClockDetailsForm))
        Me.OKBut = New System.Windows.Forms.Button()
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.EmployeeID = New System.Windows.Forms.TextBox()
        Me.ClockID = New System.Windows.Forms.TextBox()
        Me.TechLabel = New System.Windows.Forms.Label()
        Me.IsNC = New System.Windows.Forms.RadioButton()
        Me.IsJob = New System.Windows.Forms.RadioButton()
        Me.JobID = New System.Windows.Forms.TextBox()
        Me.JobBox = New System.Windows.Forms.TextBox()
        Me.NCBox = New System.Windows.Forms.TextBox()
        Me.TechBox = New System.Windows.Forms.TextBox()
        Me.ChooseTechBut = New System.Windows.Forms.Button()
        Me.ChooseNCBut = New System.Windows.Forms.Button()
        Me.ClockOnTimeBut = New System.Windows.Forms.Button()
        Me.ClockOnTime = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.ClockOffTimeBut = New System.Windows.Forms.Button()
        Me.ClockOnDate = New System.Windows.Forms.TextBox()
        Me.ClockOffDate = New System.Windows.Forms.TextBox()
        Me.ClockOffTime = New System.Windows.Forms.TextBox()
        Me.ClockOnDateBut = New System.Windows.Forms.Button()
        Me.ClockOffDateBut = New System.Windows.Forms.Button()
        Me.CalcTime = New System.Windows.Forms.TextBox()
        Me.ClockOn = New System.Windows.Forms.TextBox()
        Me.ClockOff = New System.Windows.Forms.TextBox()
        Me.EFirstName = New System.Windows.Forms.TextBox()
        Me.ELastName = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBut.Image = CType(resources.GetObject("OKBut.Image"), System.Drawing.Image)
        Me.OKBut.Location = New System.Drawing.Point(307, 229)
        Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 67)
        Me.OKBut.TabIndex = 40
        Me.OKBut.TabStop = False
        Me.OKBut.Text = "OK"
        Me.OKBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.OKBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.OKBut.UseMnemonic = False
        Me.OKBut.UseVisualStyleBackColor = True
        '
        'CancelBut
        '
        Me.CancelBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CancelBut.Image = CType(resources.GetObject("CancelBut.Image"), System.Drawing.Image)
        Me.CancelBut.Location = New System.Drawing.Point(13, 229)
        Me.CancelBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.Size = New System.Drawing.Size(78, 67)
        Me.CancelBut.TabIndex = 39
        Me.CancelBut.TabStop = False
        Me.CancelBut.Text = "Cancel"
        Me.CancelBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CancelBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CancelBut.UseMnemonic = False
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'EmployeeID
        '
        Me.EmployeeID.Location = New System.Drawing.Point(113, -6)
        Me.EmployeeID.Name = "EmployeeID"
        Me.EmployeeID.Size = New System.Drawing.Size(81, 22)
        Me.EmployeeID.TabIndex = 38
        Me.EmployeeID.Tag = "NumberField"
        Me.EmployeeID.Text = "EmployeeID"
        Me.EmployeeID.Visible = False
        '
        'ClockID
        '
        Me.ClockID.Location = New System.Drawing.Point(26, -6)
        Me.ClockID.Name = "ClockID"
        Me.ClockID.Size = New System.Drawing.Size(81, 22)
        Me.ClockID.TabIndex = 37
        Me.ClockID.Tag = "AutoField"
        Me.ClockID.Text = "ClockID"
        Me.ClockID.Visible = False
        '
        'TechLabel
        '
        Me.TechLabel.AutoSize = True
        Me.TechLabel.Location = New System.Drawing.Point(26, 25)
        Me.TechLabel.Name = "TechLabel"
        Me.TechLabel.Size = New System.Drawing.Size(65, 14)
        Me.TechLabel.TabIndex = 35
        Me.TechLabel.Text = "Technician"
        '
        'IsNC
        '
        Me.IsNC.AutoSize = True
        Me.IsNC.Location = New System.Drawing.Point(26, 93)
        Me.IsNC.Name = "IsNC"
        Me.IsNC.Size = New System.Drawing.Size(45, 18)
        Me.IsNC.TabIndex = 33
        Me.IsNC.Text = "N/C"
        Me.IsNC.UseVisualStyleBackColor = True
        '
        'IsJob
        '
        Me.IsJob.AutoSize = True
        Me.IsJob.Checked = True
        Me.IsJob.Location = New System.Drawing.Point(26, 58)
        Me.IsJob.Name = "IsJob"
        Me.IsJob.Size = New System.Drawing.Size(44, 18)
        Me.IsJob.TabIndex = 32
        Me.IsJob.TabStop = True
        Me.IsJob.Text = "Job"
        Me.IsJob.UseVisualStyleBackColor = True
        '
        'JobID
        '
        Me.JobID.Location = New System.Drawing.Point(200, -6)
        Me.JobID.Name = "JobID"
        Me.JobID.Size = New System.Drawing.Size(81, 22)
        Me.JobID.TabIndex = 41
        Me.JobID.Tag = "NumberField"
        Me.JobID.Text = "JobID"
        Me.JobID.Visible = False
        '
        'JobBox
        '
        Me.JobBox.Location = New System.Drawing.Point(101, 57)
        Me.JobBox.Name = "JobBox"
        Me.JobBox.Size = New System.Drawing.Size(81, 22)
        Me.JobBox.TabIndex = 42
        Me.JobBox.Tag = ""
        '
        'NCBox
        '
        Me.NCBox.Location = New System.Drawing.Point(101, 91)
        Me.NCBox.Name = "NCBox"
        Me.NCBox.ReadOnly = True
        Me.NCBox.Size = New System.Drawing.Size(237, 22)
        Me.NCBox.TabIndex = 43
        Me.NCBox.Tag = ""
        '
        'TechBox
        '
        Me.TechBox.Location = New System.Drawing.Point(101, 22)
        Me.TechBox.Name = "TechBox"
        Me.TechBox.ReadOnly = True
        Me.TechBox.Size = New System.Drawing.Size(237, 22)
        Me.TechBox.TabIndex = 44
        Me.TechBox.Tag = ""
        '
        'ChooseTechBut
        '
        Me.ChooseTechBut.Location = New System.Drawing.Point(338, 21)
        Me.ChooseTechBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ChooseTechBut.Name = "ChooseTechBut"
        Me.ChooseTechBut.Size = New System.Drawing.Size(38, 24)
        Me.ChooseTechBut.TabIndex = 45
        Me.ChooseTechBut.Text = "..."
        Me.ChooseTechBut.UseVisualStyleBackColor = True
        '
        'ChooseNCBut
        '
        Me.ChooseNCBut.Location = New System.Drawing.Point(338, 90)
        Me.ChooseNCBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ChooseNCBut.Name = "ChooseNCBut"
        Me.ChooseNCBut.Size = New System.Drawing.Size(38, 24)
        Me.ChooseNCBut.TabIndex = 46
        Me.ChooseNCBut.Text = "..."
        Me.ChooseNCBut.UseVisualStyleBackColor = True
        '
        'ClockOnTimeBut
        '
        Me.ClockOnTimeBut.Location = New System.Drawing.Point(294, 151)
        Me.ClockOnTimeBut.Name = "ClockOnTimeBut"
        Me.ClockOnTimeBut.Size = New System.Drawing.Size(16, 24)
        Me.ClockOnTimeBut.TabIndex = 219
        Me.ClockOnTimeBut.UseVisualStyleBackColor = True
        '
        'ClockOnTime
        '
        Me.ClockOnTime.Location = New System.Drawing.Point(214, 152)
        Me.ClockOnTime.Margin = New System.Windows.Forms.Padding(5)
        Me.ClockOnTime.MaxLength = 100
        Me.ClockOnTime.Name = "ClockOnTime"
        Me.ClockOnTime.Size = New System.Drawing.Size(80, 22)
        Me.ClockOnTime.TabIndex = 218
        Me.ClockOnTime.Tag = ""
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(26, 183)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(54, 14)
        Me.Label4.TabIndex = 217
        Me.Label4.Text = "Clock off"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(26, 156)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 14)
        Me.Label3.TabIndex = 216
        Me.Label3.Text = "Clock on"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(237, 132)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(34, 14)
        Me.Label2.TabIndex = 215
        Me.Label2.Text = "Time"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(125, 132)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(33, 14)
        Me.Label37.TabIndex = 208
        Me.Label37.Text = "Date"
        '
        'ClockOffTimeBut
        '
        Me.ClockOffTimeBut.Location = New System.Drawing.Point(294, 179)
        Me.ClockOffTimeBut.Name = "ClockOffTimeBut"
        Me.ClockOffTimeBut.Size = New System.Drawing.Size(16, 24)
        Me.ClockOffTimeBut.TabIndex = 214
        Me.ClockOffTimeBut.UseVisualStyleBackColor = True
        '
        'ClockOnDate
        '
        Me.ClockOnDate.Location = New System.Drawing.Point(101, 152)
        Me.ClockOnDate.Margin = New System.Windows.Forms.Padding(5)
        Me.ClockOnDate.MaxLength = 100
        Me.ClockOnDate.Name = "ClockOnDate"
        Me.ClockOnDate.Size = New System.Drawing.Size(80, 22)
        Me.ClockOnDate.TabIndex = 209
        Me.ClockOnDate.Tag = ""
        '
        'ClockOffDate
        '
        Me.ClockOffDate.Location = New System.Drawing.Point(101, 180)
        Me.ClockOffDate.Margin = New System.Windows.Forms.Padding(5)
        Me.ClockOffDate.MaxLength = 100
        Me.ClockOffDate.Name = "ClockOffDate"
        Me.ClockOffDate.Size = New System.Drawing.Size(80, 22)
        Me.ClockOffDate.TabIndex = 210
        Me.ClockOffDate.Tag = ""
        '
        'ClockOffTime
        '
        Me.ClockOffTime.Location = New System.Drawing.Point(214, 180)
        Me.ClockOffTime.Margin = New System.Windows.Forms.Padding(5)
        Me.ClockOffTime.MaxLength = 100
        Me.ClockOffTime.Name = "ClockOffTime"
        Me.ClockOffTime.Size = New System.Drawing.Size(80, 22)
        Me.ClockOffTime.TabIndex = 213
        Me.ClockOffTime.Tag = ""
        '
        'ClockOnDateBut
        '
        Me.ClockOnDateBut.Location = New System.Drawing.Point(181, 151)
        Me.ClockOnDateBut.Name = "ClockOnDateBut"
        Me.ClockOnDateBut.Size = New System.Drawing.Size(16, 24)
        Me.ClockOnDateBut.TabIndex = 211
        Me.ClockOnDateBut.UseVisualStyleBackColor = True
        '
        'ClockOffDateBut
        '
        Me.ClockOffDateBut.Location = New System.Drawing.Point(181, 179)
        Me.ClockOffDateBut.Name = "ClockOffDateBut"
        Me.ClockOffDateBut.Size = New System.Drawing.Size(16, 24)
        Me.ClockOffDateBut.TabIndex = 212
        Me.ClockOffDateBut.UseVisualStyleBackColor = True
        '
        'CalcTime
        '
        Me.CalcTime.Location = New System.Drawing.Point(287, -6)
        Me.CalcTime.Name = "CalcTime"
        Me.CalcTime.Size = New System.Drawing.Size(81, 22)
        Me.CalcTime.TabIndex = 220
        Me.CalcTime.Tag = "NumberField"
        Me.CalcTime.Text = "CalcTime"
        Me.CalcTime.Visible = False
        '
        'ClockOn
        '
        Me.ClockOn.Location = New System.Drawing.Point(101, 238)
        Me.ClockOn.Name = "ClockOn"
        Me.ClockOn.Size = New System.Drawing.Size(112, 22)
        Me.ClockOn.TabIndex = 221
        Me.ClockOn.Tag = "DateTimeField"
        Me.ClockOn.Text = "ClockOn"
        Me.ClockOn.Visible = False
        '
        'ClockOff
        '
        Me.ClockOff.Location = New System.Drawing.Point(101, 266)
        Me.ClockOff.Name = "ClockOff"
        Me.ClockOff.Size = New System.Drawing.Size(112, 22)
        Me.ClockOff.TabIndex = 222
        Me.ClockOff.Tag = "DateTimeField"
        Me.ClockOff.Text = "ClockOff"
        Me.ClockOff.Visible = False
        '
        'EFirstName
        '
        Me.EFirstName.Location = New System.Drawing.Point(219, 238)
        Me.EFirstName.Name = "EFirstName"
        Me.EFirstName.Size = New System.Drawing.Size(81, 22)
        Me.EFirstName.TabIndex = 223
        Me.EFirstName.Tag = "Employee_TextField"
        Me.EFirstName.Text = "EFirstName"
        Me.EFirstName.Visible = False
        '
        'ELastName
        '
        Me.ELastName.Location = New System.Drawing.Point(219, 266)
        Me.ELastName.Name = "ELastName"
        Me.ELastName.Size = New System.Drawing.Size(81, 22)
        Me.ELastName.TabIndex = 224
        Me.ELastName.Tag = "Employee_TextField"
        Me.ELastName.Text = "ELastName"
        Me.ELastName.Visible = False
        '
        'ClockDetailsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(398, 308)
        Me.Controls.Add(Me.ELastName)
        Me.Controls.Add(Me.EFirstName)
        Me.Controls.Add(Me.ClockOff)
        Me.Controls.Add(Me.ClockOn)
        Me.Controls.Add(Me.CalcTime)
        Me.Controls.Add(Me.ClockOnTimeBut)
        Me.Controls.Add(Me.ClockOnTime)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label37)
        Me.Controls.Add(Me.ClockOffTimeBut)
        Me.Controls.Add(Me.ClockOnDate)
        Me.Controls.Add(Me.ClockOffDate)
        Me.Controls.Add(Me.ClockOffTime)
        Me.Controls.Add(Me.ClockOnDateBut)
        Me.Controls.Add(Me.ClockOffDateBut)
        Me.Controls.Add(Me.ChooseNCBut)
        Me.Controls.Add(Me.ChooseTechBut)
        Me.Controls.Add(Me.TechBox)
        Me.Controls.Add(Me.NCBox)
        Me.Controls.Add(Me.JobBox)
        Me.Controls.Add(Me.JobID)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.CancelBut)
        Me.Controls.Add(Me.EmployeeID)
        Me.Controls.Add(Me.ClockID)
        Me.Controls.Add(Me.TechLabel)
        Me.Controls.Add(Me.IsNC)
        Me.Controls.Add(Me.IsJob)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ClockDetailsForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Clock on/off details"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents OKBut As Button
    Friend WithEvents CancelBut As Button
    Friend WithEvents EmployeeID As TextBox
    Friend WithEvents ClockID As TextBox
    Friend WithEvents TechLabel As Label
    Friend WithEvents IsNC As RadioButton
    Friend WithEvents IsJob As RadioButton
    Friend WithEvents JobID As TextBox
    Friend WithEvents JobBox As TextBox
    Friend WithEvents NCBox As TextBox
    Friend WithEvents TechBox As TextBox
    Friend WithEvents ChooseTechBut As Button
    Friend WithEvents ChooseNCBut As Button
    Friend WithEvents ClockOnTimeBut As Button
    Friend WithEvents ClockOnTime As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label37 As Label
    Friend WithEvents ClockOffTimeBut As Button
    Friend WithEvents ClockOnDate As TextBox
    Friend WithEvents ClockOffDate As TextBox
    Friend WithEvents ClockOffTime As TextBox
    Friend WithEvents ClockOnDateBut As Button
    Friend WithEvents ClockOffDateBut As Button
    Friend WithEvents CalcTime As TextBox
    Friend WithEvents ClockOn As TextBox
    Friend WithEvents ClockOff As TextBox
    Friend WithEvents EFirstName As TextBox
    Friend WithEvents ELastName As TextBox
End Class
