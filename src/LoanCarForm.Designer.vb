<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class LoanCarForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(LoanCarForm))
        Me.ContractBut = New System.Windows.Forms.Button()
        Me.ClientID = New System.Windows.Forms.TextBox()
        Me.VehicleID = New System.Windows.Forms.TextBox()
        Me.Registration = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.OKBut = New System.Windows.Forms.Button()
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.LoanID = New System.Windows.Forms.TextBox()
        Me.Make = New System.Windows.Forms.Label()
        Me.Model = New System.Windows.Forms.Label()
        Me.Odometer = New System.Windows.Forms.Label()
        Me.CategoryLabel = New System.Windows.Forms.Label()
        Me.ChooseClientBut = New System.Windows.Forms.Button()
        Me.ClientCompany = New System.Windows.Forms.TextBox()
        Me.ChooseVehicleBut = New System.Windows.Forms.Button()
        Me.DriverID = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.DriverCombo = New System.Windows.Forms.ComboBox()
        Me.AvailFrame = New System.Windows.Forms.GroupBox()
        Me.Returned = New System.Windows.Forms.CheckBox()
        Me.StartFuel = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.StartOdo = New System.Windows.Forms.TextBox()
        Me.EndOdo = New System.Windows.Forms.TextBox()
        Me.EndFuel = New System.Windows.Forms.TextBox()
        Me.StartTimeBut = New System.Windows.Forms.Button()
        Me.StartTime = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.EndTimeBut = New System.Windows.Forms.Button()
        Me.StartDate = New System.Windows.Forms.TextBox()
        Me.EndDate = New System.Windows.Forms.TextBox()
        Me.EndTime = New System.Windows.Forms.TextBox()
        Me.StartDateBut = New System.Windows.Forms.Button()
        Me.EndDateBut = New System.Windows.Forms.Button()
        Me.MakeModelLabel = New System.Windows.Forms.Label()
        Me.AvailFrame.SuspendLayout()
        Me.SuspendLayout()
        '
        'ContractBut
        '
        Me.ContractBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ContractBut.Image = CType(resources.GetObject("ContractBut.Image"), System.Drawing.Image)
        Me.ContractBut.Location = New System.Drawing.Point(218, 265)
        Me.ContractBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ContractBut.Name = "ContractBut"
        Me.ContractBut.Size = New System.Drawing.Size(78, 67)
        Me.ContractBut.TabIndex = 53
        Me.ContractBut.Text = "Contract"
        Me.ContractBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ContractBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ContractBut.UseVisualStyleBackColor = True
        '
        'ClientID
        '
        Me.ClientID.Location = New System.Drawing.Point(253, -9)
        Me.ClientID.Margin = New System.Windows.Forms.Padding(5)
        Me.ClientID.MaxLength = 100
        Me.ClientID.Name = "ClientID"
        Me.ClientID.Size = New System.Drawing.Size(75, 22)
        Me.ClientID.TabIndex = 52
        Me.ClientID.Tag = "NumberField"
        Me.ClientID.Text = "ClientID"
        Me.ClientID.Visible = False
        '
        'VehicleID
        '
        Me.VehicleID.Location = New System.Drawing.Point(168, -9)
        Me.VehicleID.Margin = New System.Windows.Forms.Padding(5)
        Me.VehicleID.MaxLength = 100
        Me.VehicleID.Name = "VehicleID"
        Me.VehicleID.Size = New System.Drawing.Size(75, 22)
        Me.VehicleID.TabIndex = 51
        Me.VehicleID.Tag = "NumberField"
        Me.VehicleID.Text = "VehicleID"
        Me.VehicleID.Visible = False
        '
        'Registration
        '
        Me.Registration.Location = New System.Drawing.Point(87, 21)
        Me.Registration.Margin = New System.Windows.Forms.Padding(5)
        Me.Registration.MaxLength = 100
        Me.Registration.Name = "Registration"
        Me.Registration.ReadOnly = True
        Me.Registration.Size = New System.Drawing.Size(82, 22)
        Me.Registration.TabIndex = 50
        Me.Registration.Tag = "Vehicle_TextField"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(20, 24)
        Me.Label1.Margin = New System.Windows.Forms.Padding(5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(53, 14)
        Me.Label1.TabIndex = 49
        Me.Label1.Text = "Loan car"
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBut.Image = CType(resources.GetObject("OKBut.Image"), System.Drawing.Image)
        Me.OKBut.Location = New System.Drawing.Point(424, 265)
        Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 67)
        Me.OKBut.TabIndex = 48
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
        Me.CancelBut.Location = New System.Drawing.Point(13, 265)
        Me.CancelBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.Size = New System.Drawing.Size(78, 67)
        Me.CancelBut.TabIndex = 47
        Me.CancelBut.TabStop = False
        Me.CancelBut.Text = "Cancel"
        Me.CancelBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CancelBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CancelBut.UseMnemonic = False
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'LoanID
        '
        Me.LoanID.Location = New System.Drawing.Point(83, -9)
        Me.LoanID.Margin = New System.Windows.Forms.Padding(5)
        Me.LoanID.MaxLength = 100
        Me.LoanID.Name = "LoanID"
        Me.LoanID.Size = New System.Drawing.Size(75, 22)
        Me.LoanID.TabIndex = 54
        Me.LoanID.Tag = "AutoField"
        Me.LoanID.Text = "LoanID"
        Me.LoanID.Visible = False
        '
        'Make
        '
        Me.Make.AutoSize = True
        Me.Make.Location = New System.Drawing.Point(345, -6)
        Me.Make.Margin = New System.Windows.Forms.Padding(5)
        Me.Make.Name = "Make"
        Me.Make.Size = New System.Drawing.Size(35, 14)
        Me.Make.TabIndex = 55
        Me.Make.Tag = "Vehicle_TextField"
        Me.Make.Text = "Make"
        Me.Make.Visible = False
        '
        'Model
        '
        Me.Model.AutoSize = True
        Me.Model.Location = New System.Drawing.Point(383, -6)
        Me.Model.Margin = New System.Windows.Forms.Padding(5)
        Me.Model.Name = "Model"
        Me.Model.Size = New System.Drawing.Size(39, 14)
        Me.Model.TabIndex = 56
        Me.Model.Tag = "Vehicle_TextField"
        Me.Model.Text = "Model"
        Me.Model.Visible = False
        '
        'Odometer
        '
        Me.Odometer.AutoSize = True
        Me.Odometer.Location = New System.Drawing.Point(432, -6)
        Me.Odometer.Margin = New System.Windows.Forms.Padding(5)
        Me.Odometer.Name = "Odometer"
        Me.Odometer.Size = New System.Drawing.Size(63, 14)
        Me.Odometer.TabIndex = 57
        Me.Odometer.Tag = "Vehicle_NumberField"
        Me.Odometer.Text = "Odometer"
        Me.Odometer.Visible = False
        '
        'CategoryLabel
        '
        Me.CategoryLabel.AutoSize = True
        Me.CategoryLabel.Location = New System.Drawing.Point(20, 55)
        Me.CategoryLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.CategoryLabel.Name = "CategoryLabel"
        Me.CategoryLabel.Size = New System.Drawing.Size(37, 14)
        Me.CategoryLabel.TabIndex = 114
        Me.CategoryLabel.Text = "Client"
        '
        'ChooseClientBut
        '
        Me.ChooseClientBut.Location = New System.Drawing.Point(328, 50)
        Me.ChooseClientBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ChooseClientBut.Name = "ChooseClientBut"
        Me.ChooseClientBut.Size = New System.Drawing.Size(34, 24)
        Me.ChooseClientBut.TabIndex = 113
        Me.ChooseClientBut.Text = "..."
        Me.ChooseClientBut.UseVisualStyleBackColor = True
        '
        'ClientCompany
        '
        Me.ClientCompany.Location = New System.Drawing.Point(87, 51)
        Me.ClientCompany.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ClientCompany.MaxLength = 50
        Me.ClientCompany.Name = "ClientCompany"
        Me.ClientCompany.ReadOnly = True
        Me.ClientCompany.Size = New System.Drawing.Size(241, 22)
        Me.ClientCompany.TabIndex = 112
        Me.ClientCompany.Tag = "Client_TextField"
        '
        'ChooseVehicleBut
        '
        Me.ChooseVehicleBut.Location = New System.Drawing.Point(169, 20)
        Me.ChooseVehicleBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ChooseVehicleBut.Name = "ChooseVehicleBut"
        Me.ChooseVehicleBut.Size = New System.Drawing.Size(34, 24)
        Me.ChooseVehicleBut.TabIndex = 115
        Me.ChooseVehicleBut.Text = "..."
        Me.ChooseVehicleBut.UseVisualStyleBackColor = True
        '
        'DriverID
        '
        Me.DriverID.Location = New System.Drawing.Point(305, 81)
        Me.DriverID.Margin = New System.Windows.Forms.Padding(5)
        Me.DriverID.MaxLength = 100
        Me.DriverID.Name = "DriverID"
        Me.DriverID.Size = New System.Drawing.Size(75, 22)
        Me.DriverID.TabIndex = 116
        Me.DriverID.Tag = "NumberField"
        Me.DriverID.Text = "DriverID"
        Me.DriverID.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(20, 85)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(38, 14)
        Me.Label2.TabIndex = 117
        Me.Label2.Text = "Driver"
        '
        'DriverCombo
        '
        Me.DriverCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DriverCombo.FormattingEnabled = True
        Me.DriverCombo.Location = New System.Drawing.Point(87, 82)
        Me.DriverCombo.Name = "DriverCombo"
        Me.DriverCombo.Size = New System.Drawing.Size(210, 22)
        Me.DriverCombo.TabIndex = 118
        '
        'AvailFrame
        '
        Me.AvailFrame.Controls.Add(Me.Returned)
        Me.AvailFrame.Controls.Add(Me.StartFuel)
        Me.AvailFrame.Controls.Add(Me.Label6)
        Me.AvailFrame.Controls.Add(Me.Label7)
        Me.AvailFrame.Controls.Add(Me.StartOdo)
        Me.AvailFrame.Controls.Add(Me.EndOdo)
        Me.AvailFrame.Controls.Add(Me.EndFuel)
        Me.AvailFrame.Controls.Add(Me.StartTimeBut)
        Me.AvailFrame.Controls.Add(Me.StartTime)
        Me.AvailFrame.Controls.Add(Me.Label4)
        Me.AvailFrame.Controls.Add(Me.Label3)
        Me.AvailFrame.Controls.Add(Me.Label5)
        Me.AvailFrame.Controls.Add(Me.Label37)
        Me.AvailFrame.Controls.Add(Me.EndTimeBut)
        Me.AvailFrame.Controls.Add(Me.StartDate)
        Me.AvailFrame.Controls.Add(Me.EndDate)
        Me.AvailFrame.Controls.Add(Me.EndTime)
        Me.AvailFrame.Controls.Add(Me.StartDateBut)
        Me.AvailFrame.Controls.Add(Me.EndDateBut)
        Me.AvailFrame.Location = New System.Drawing.Point(20, 120)
        Me.AvailFrame.Name = "AvailFrame"
        Me.AvailFrame.Size = New System.Drawing.Size(475, 131)
        Me.AvailFrame.TabIndex = 205
        Me.AvailFrame.TabStop = False
        Me.AvailFrame.Text = "Loan period"
        '
        'Returned
        '
        Me.Returned.AutoSize = True
        Me.Returned.Location = New System.Drawing.Point(199, 101)
        Me.Returned.Name = "Returned"
        Me.Returned.Size = New System.Drawing.Size(77, 18)
        Me.Returned.TabIndex = 217
        Me.Returned.Tag = "CheckField"
        Me.Returned.Text = "Returned"
        Me.Returned.UseVisualStyleBackColor = True
        '
        'StartFuel
        '
        Me.StartFuel.Location = New System.Drawing.Point(381, 40)
        Me.StartFuel.Margin = New System.Windows.Forms.Padding(5)
        Me.StartFuel.MaxLength = 100
        Me.StartFuel.Name = "StartFuel"
        Me.StartFuel.Size = New System.Drawing.Size(80, 22)
        Me.StartFuel.TabIndex = 216
        Me.StartFuel.Tag = "TextField"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(407, 20)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(29, 14)
        Me.Label6.TabIndex = 215
        Me.Label6.Text = "Fuel"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(292, 20)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(63, 14)
        Me.Label7.TabIndex = 208
        Me.Label7.Text = "Odometer"
        '
        'StartOdo
        '
        Me.StartOdo.Location = New System.Drawing.Point(283, 40)
        Me.StartOdo.Margin = New System.Windows.Forms.Padding(5)
        Me.StartOdo.MaxLength = 100
        Me.StartOdo.Name = "StartOdo"
        Me.StartOdo.Size = New System.Drawing.Size(80, 22)
        Me.StartOdo.TabIndex = 209
        Me.StartOdo.Tag = "ZNumberField"
        '
        'EndOdo
        '
        Me.EndOdo.Location = New System.Drawing.Point(283, 68)
        Me.EndOdo.Margin = New System.Windows.Forms.Padding(5)
        Me.EndOdo.MaxLength = 100
        Me.EndOdo.Name = "EndOdo"
        Me.EndOdo.Size = New System.Drawing.Size(80, 22)
        Me.EndOdo.TabIndex = 210
        Me.EndOdo.Tag = "ZNumberField"
        '
        'EndFuel
        '
        Me.EndFuel.Location = New System.Drawing.Point(381, 68)
        Me.EndFuel.Margin = New System.Windows.Forms.Padding(5)
        Me.EndFuel.MaxLength = 100
        Me.EndFuel.Name = "EndFuel"
        Me.EndFuel.Size = New System.Drawing.Size(80, 22)
        Me.EndFuel.TabIndex = 213
        Me.EndFuel.Tag = "TextField"
        '
        'StartTimeBut
        '
        Me.StartTimeBut.Location = New System.Drawing.Point(249, 39)
        Me.StartTimeBut.Name = "StartTimeBut"
        Me.StartTimeBut.Size = New System.Drawing.Size(16, 24)
        Me.StartTimeBut.TabIndex = 207
        Me.StartTimeBut.UseVisualStyleBackColor = True
        '
        'StartTime
        '
        Me.StartTime.Location = New System.Drawing.Point(169, 40)
        Me.StartTime.Margin = New System.Windows.Forms.Padding(5)
        Me.StartTime.MaxLength = 100
        Me.StartTime.Name = "StartTime"
        Me.StartTime.Size = New System.Drawing.Size(80, 22)
        Me.StartTime.TabIndex = 206
        Me.StartTime.Tag = "TimeField"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(14, 71)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(28, 14)
        Me.Label4.TabIndex = 205
        Me.Label4.Text = "End"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(14, 43)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(34, 14)
        Me.Label3.TabIndex = 204
        Me.Label3.Text = "Start"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(192, 20)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(34, 14)
        Me.Label5.TabIndex = 202
        Me.Label5.Text = "Time"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(80, 20)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(33, 14)
        Me.Label37.TabIndex = 195
        Me.Label37.Text = "Date"
        '
        'EndTimeBut
        '
        Me.EndTimeBut.Location = New System.Drawing.Point(249, 67)
        Me.EndTimeBut.Name = "EndTimeBut"
        Me.EndTimeBut.Size = New System.Drawing.Size(16, 24)
        Me.EndTimeBut.TabIndex = 201
        Me.EndTimeBut.UseVisualStyleBackColor = True
        '
        'StartDate
        '
        Me.StartDate.Location = New System.Drawing.Point(56, 40)
        Me.StartDate.Margin = New System.Windows.Forms.Padding(5)
        Me.StartDate.MaxLength = 100
        Me.StartDate.Name = "StartDate"
        Me.StartDate.Size = New System.Drawing.Size(80, 22)
        Me.StartDate.TabIndex = 196
        Me.StartDate.Tag = "DateField"
        '
        'EndDate
        '
        Me.EndDate.Location = New System.Drawing.Point(56, 68)
        Me.EndDate.Margin = New System.Windows.Forms.Padding(5)
        Me.EndDate.MaxLength = 100
        Me.EndDate.Name = "EndDate"
        Me.EndDate.Size = New System.Drawing.Size(80, 22)
        Me.EndDate.TabIndex = 197
        Me.EndDate.Tag = "DateField"
        '
        'EndTime
        '
        Me.EndTime.Location = New System.Drawing.Point(169, 68)
        Me.EndTime.Margin = New System.Windows.Forms.Padding(5)
        Me.EndTime.MaxLength = 100
        Me.EndTime.Name = "EndTime"
        Me.EndTime.Size = New System.Drawing.Size(80, 22)
        Me.EndTime.TabIndex = 200
        Me.EndTime.Tag = "TimeField"
        '
        'StartDateBut
        '
        Me.StartDateBut.Location = New System.Drawing.Point(136, 39)
        Me.StartDateBut.Name = "StartDateBut"
        Me.StartDateBut.Size = New System.Drawing.Size(16, 24)
        Me.StartDateBut.TabIndex = 198
        Me.StartDateBut.UseVisualStyleBackColor = True
        '
        'EndDateBut
        '
        Me.EndDateBut.Location = New System.Drawing.Point(136, 67)
        Me.EndDateBut.Name = "EndDateBut"
        Me.EndDateBut.Size = New System.Drawing.Size(16, 24)
        Me.EndDateBut.TabIndex = 199
        Me.EndDateBut.UseVisualStyleBackColor = True
        '
        'MakeModelLabel
        '
        Me.MakeModelLabel.AutoSize = True
        Me.MakeModelLabel.Location = New System.Drawing.Point(212, 25)
        Me.MakeModelLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.MakeModelLabel.Name = "MakeModelLabel"
        Me.MakeModelLabel.Size = New System.Drawing.Size(67, 14)
        Me.MakeModelLabel.TabIndex = 206
        Me.MakeModelLabel.Tag = ""
        Me.MakeModelLabel.Text = "MakeModel"
        '
        'LoanCarForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(515, 344)
        Me.Controls.Add(Me.MakeModelLabel)
        Me.Controls.Add(Me.AvailFrame)
        Me.Controls.Add(Me.DriverCombo)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.DriverID)
        Me.Controls.Add(Me.ChooseVehicleBut)
        Me.Controls.Add(Me.CategoryLabel)
        Me.Controls.Add(Me.ChooseClientBut)
        Me.Controls.Add(Me.ClientCompany)
        Me.Controls.Add(Me.Odometer)
        Me.Controls.Add(Me.Model)
        Me.Controls.Add(Me.Make)
        Me.Controls.Add(Me.LoanID)
        Me.Controls.Add(Me.ContractBut)
        Me.Controls.Add(Me.ClientID)
        Me.Controls.Add(Me.VehicleID)
        Me.Controls.Add(Me.Registration)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.CancelBut)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "LoanCarForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Loan car"
        Me.AvailFrame.ResumeLayout(False)
        Me.AvailFrame.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents ContractBut As Button
    Friend WithEvents ClientID As TextBox
    Friend WithEvents VehicleID As TextBox
    Friend WithEvents Registration As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents OKBut As Button
    Friend WithEvents CancelBut As Button
    Friend WithEvents LoanID As TextBox
    Friend WithEvents Make As Label
    Friend WithEvents Model As Label
    Friend WithEvents Odometer As Label
    Friend WithEvents CategoryLabel As Label
    Friend WithEvents ChooseClientBut As Button
    Friend WithEvents ClientCompany As TextBox
    Friend WithEvents ChooseVehicleBut As Button
    Friend WithEvents DriverID As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents DriverCombo As ComboBox
    Friend WithEvents AvailFrame As GroupBox
    Friend WithEvents StartFuel As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents StartOdo As TextBox
    Friend WithEvents EndOdo As TextBox
    Friend WithEvents EndFuel As TextBox
    Friend WithEvents StartTimeBut As Button
    Friend WithEvents StartTime As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label37 As Label
    Friend WithEvents EndTimeBut As Button
    Friend WithEvents StartDate As TextBox
    Friend WithEvents EndDate As TextBox
    Friend WithEvents EndTime As TextBox
    Friend WithEvents StartDateBut As Button
    Friend WithEvents EndDateBut As Button
    Friend WithEvents MakeModelLabel As Label
    Friend WithEvents Returned As CheckBox
End Class
