<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TimeDetailsForm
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
        Me.OKBut = New System.Windows.Forms.Button()
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.EmployeeID = New System.Windows.Forms.TextBox()
        Me.TimeID = New System.Windows.Forms.TextBox()
        Me.TechLabel = New System.Windows.Forms.Label()
        Me.TechBox = New System.Windows.Forms.TextBox()
        Me.ChooseTechBut = New System.Windows.Forms.Button()
        Me.TimeOnTimeBut = New System.Windows.Forms.Button()
        Me.TimeOnTime = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.TimeOffTimeBut = New System.Windows.Forms.Button()
        Me.TimeOnDate = New System.Windows.Forms.TextBox()
        Me.TimeOffDate = New System.Windows.Forms.TextBox()
        Me.TimeOffTime = New System.Windows.Forms.TextBox()
        Me.TimeOnDateBut = New System.Windows.Forms.Button()
        Me.TimeOffDateBut = New System.Windows.Forms.Button()
        Me.CalcTime = New System.Windows.Forms.TextBox()
        Me.TimeOn = New System.Windows.Forms.TextBox()
        Me.TimeOff = New System.Windows.Forms.TextBox()
        Me.EFirstName = New System.Windows.Forms.TextBox()
        Me.ELastName = New System.Windows.Forms.TextBox()
        Me.SuspendLayout()
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBut.Location = New System.Drawing.Point(307, 130)
        Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 63)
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
        Me.CancelBut.Location = New System.Drawing.Point(13, 130)
        Me.CancelBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.Size = New System.Drawing.Size(78, 63)
        Me.CancelBut.TabIndex = 31
        Me.CancelBut.TabStop = False
        Me.CancelBut.Text = "Cancel"
        Me.CancelBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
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
        'TimeID
        '
        Me.TimeID.Location = New System.Drawing.Point(26, -6)
        Me.TimeID.Name = "TimeID"
        Me.TimeID.Size = New System.Drawing.Size(81, 22)
        Me.TimeID.TabIndex = 37
        Me.TimeID.Tag = "AutoField"
        Me.TimeID.Text = "TimeID"
        Me.TimeID.Visible = False
        '
        'TechLabel
        '
        Me.TechLabel.AutoSize = True
        Me.TechLabel.Location = New System.Drawing.Point(26, 25)
        Me.TechLabel.Name = "TechLabel"
        Me.TechLabel.Size = New System.Drawing.Size(65, 14)
        Me.TechLabel.TabIndex = 35
        Me.TechLabel.Text = "Employee"
        '
        'TechBox
        '
        Me.TechBox.Location = New System.Drawing.Point(101, 22)
        Me.TechBox.Name = "TechBox"
        Me.TechBox.ReadOnly = True
        Me.TechBox.Size = New System.Drawing.Size(237, 22)
        Me.TechBox.TabIndex = 1
        Me.TechBox.Tag = ""
        '
        'ChooseTechBut
        '
        Me.ChooseTechBut.Location = New System.Drawing.Point(338, 21)
        Me.ChooseTechBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ChooseTechBut.Name = "ChooseTechBut"
        Me.ChooseTechBut.Size = New System.Drawing.Size(38, 24)
        Me.ChooseTechBut.TabIndex = 2
        Me.ChooseTechBut.Text = "..."
        Me.ChooseTechBut.UseVisualStyleBackColor = True
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(125, 57)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(33, 14)
        Me.Label37.TabIndex = 208
        Me.Label37.Text = "Date"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(237, 57)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(34, 14)
        Me.Label2.TabIndex = 215
        Me.Label2.Text = "Time"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(26, 81)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(53, 14)
        Me.Label3.TabIndex = 216
        Me.Label3.Text = "Time on"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(26, 108)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(54, 14)
        Me.Label4.TabIndex = 217
        Me.Label4.Text = "Time off"
        '
        'TimeOnDate
        '
        Me.TimeOnDate.Location = New System.Drawing.Point(101, 77)
        Me.TimeOnDate.Margin = New System.Windows.Forms.Padding(5)
        Me.TimeOnDate.MaxLength = 100
        Me.TimeOnDate.Name = "TimeOnDate"
        Me.TimeOnDate.Size = New System.Drawing.Size(80, 22)
        Me.TimeOnDate.TabIndex = 3
        Me.TimeOnDate.Tag = ""
        '
        'TimeOnDateBut
        '
        Me.TimeOnDateBut.Location = New System.Drawing.Point(181, 76)
        Me.TimeOnDateBut.Name = "TimeOnDateBut"
        Me.TimeOnDateBut.Size = New System.Drawing.Size(16, 24)
        Me.TimeOnDateBut.TabIndex = 4
        Me.TimeOnDateBut.UseVisualStyleBackColor = True
        '
        'TimeOnTime
        '
        Me.TimeOnTime.Location = New System.Drawing.Point(214, 77)
        Me.TimeOnTime.Margin = New System.Windows.Forms.Padding(5)
        Me.TimeOnTime.MaxLength = 100
        Me.TimeOnTime.Name = "TimeOnTime"
        Me.TimeOnTime.Size = New System.Drawing.Size(80, 22)
        Me.TimeOnTime.TabIndex = 5
        Me.TimeOnTime.Tag = ""
        '
        'TimeOnTimeBut
        '
        Me.TimeOnTimeBut.Location = New System.Drawing.Point(294, 76)
        Me.TimeOnTimeBut.Name = "TimeOnTimeBut"
        Me.TimeOnTimeBut.Size = New System.Drawing.Size(16, 24)
        Me.TimeOnTimeBut.TabIndex = 6
        Me.TimeOnTimeBut.UseVisualStyleBackColor = True
        '
        'TimeOffDate
        '
        Me.TimeOffDate.Location = New System.Drawing.Point(101, 105)
        Me.TimeOffDate.Margin = New System.Windows.Forms.Padding(5)
        Me.TimeOffDate.MaxLength = 100
        Me.TimeOffDate.Name = "TimeOffDate"
        Me.TimeOffDate.Size = New System.Drawing.Size(80, 22)
        Me.TimeOffDate.TabIndex = 7
        Me.TimeOffDate.Tag = ""
        '
        'TimeOffDateBut
        '
        Me.TimeOffDateBut.Location = New System.Drawing.Point(181, 104)
        Me.TimeOffDateBut.Name = "TimeOffDateBut"
        Me.TimeOffDateBut.Size = New System.Drawing.Size(16, 24)
        Me.TimeOffDateBut.TabIndex = 8
        Me.TimeOffDateBut.UseVisualStyleBackColor = True
        '
        'TimeOffTime
        '
        Me.TimeOffTime.Location = New System.Drawing.Point(214, 105)
        Me.TimeOffTime.Margin = New System.Windows.Forms.Padding(5)
        Me.TimeOffTime.MaxLength = 100
        Me.TimeOffTime.Name = "TimeOffTime"
        Me.TimeOffTime.Size = New System.Drawing.Size(80, 22)
        Me.TimeOffTime.TabIndex = 9
        Me.TimeOffTime.Tag = ""
        '
        'TimeOffTimeBut
        '
        Me.TimeOffTimeBut.Location = New System.Drawing.Point(294, 104)
        Me.TimeOffTimeBut.Name = "TimeOffTimeBut"
        Me.TimeOffTimeBut.Size = New System.Drawing.Size(16, 24)
        Me.TimeOffTimeBut.TabIndex = 10
        Me.TimeOffTimeBut.UseVisualStyleBackColor = True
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
        'TimeOn
        '
        Me.TimeOn.Location = New System.Drawing.Point(101, 238)
        Me.TimeOn.Name = "TimeOn"
        Me.TimeOn.Size = New System.Drawing.Size(112, 22)
        Me.TimeOn.TabIndex = 221
        Me.TimeOn.Tag = "DateTimeField"
        Me.TimeOn.Text = "TimeOn"
        Me.TimeOn.Visible = False
        '
        'TimeOff
        '
        Me.TimeOff.Location = New System.Drawing.Point(101, 266)
        Me.TimeOff.Name = "TimeOff"
        Me.TimeOff.Size = New System.Drawing.Size(112, 22)
        Me.TimeOff.TabIndex = 222
        Me.TimeOff.Tag = "DateTimeField"
        Me.TimeOff.Text = "TimeOff"
        Me.TimeOff.Visible = False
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
        'TimeDetailsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(398, 206)
        Me.Controls.Add(Me.ELastName)
        Me.Controls.Add(Me.EFirstName)
        Me.Controls.Add(Me.TimeOff)
        Me.Controls.Add(Me.TimeOn)
        Me.Controls.Add(Me.CalcTime)
        Me.Controls.Add(Me.TimeOnTimeBut)
        Me.Controls.Add(Me.TimeOnTime)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label37)
        Me.Controls.Add(Me.TimeOffTimeBut)
        Me.Controls.Add(Me.TimeOnDate)
        Me.Controls.Add(Me.TimeOffDate)
        Me.Controls.Add(Me.TimeOffTime)
        Me.Controls.Add(Me.TimeOnDateBut)
        Me.Controls.Add(Me.TimeOffDateBut)
        Me.Controls.Add(Me.ChooseTechBut)
        Me.Controls.Add(Me.TechBox)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.CancelBut)
        Me.Controls.Add(Me.EmployeeID)
        Me.Controls.Add(Me.TimeID)
        Me.Controls.Add(Me.TechLabel)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "TimeDetailsForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Time on/off details"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents OKBut As Button
    Friend WithEvents CancelBut As Button
    Friend WithEvents EmployeeID As TextBox
    Friend WithEvents TimeID As TextBox
    Friend WithEvents TechLabel As Label
    Friend WithEvents TechBox As TextBox
    Friend WithEvents ChooseTechBut As Button
    Friend WithEvents TimeOnTimeBut As Button
    Friend WithEvents TimeOnTime As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label37 As Label
    Friend WithEvents TimeOffTimeBut As Button
    Friend WithEvents TimeOnDate As TextBox
    Friend WithEvents TimeOffDate As TextBox
    Friend WithEvents TimeOffTime As TextBox
    Friend WithEvents TimeOnDateBut As Button
    Friend WithEvents TimeOffDateBut As Button
    Friend WithEvents CalcTime As TextBox
    Friend WithEvents TimeOn As TextBox
    Friend WithEvents TimeOff As TextBox
    Friend WithEvents EFirstName As TextBox
    Friend WithEvents ELastName As TextBox
End Class
