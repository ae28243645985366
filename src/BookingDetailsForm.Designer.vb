<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class BookingDetailsForm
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
        Me.JobID = New System.Windows.Forms.TextBox()
        Me.ClientID = New System.Windows.Forms.TextBox()
        Me.VehicleID = New System.Windows.Forms.TextBox()
        Me.JobType = New System.Windows.Forms.TextBox()
        Me.Converted = New System.Windows.Forms.TextBox()
        Me.AddServiceID = New System.Windows.Forms.TextBox()
        Me.ClientLabel = New System.Windows.Forms.Label()
        Me.ClientCompany = New System.Windows.Forms.Label()
        Me.FirstName = New System.Windows.Forms.Label()
        Me.ChooseClientBut = New System.Windows.Forms.Button()
        Me.VehicleLabel = New System.Windows.Forms.Label()
        Me.Registration = New System.Windows.Forms.Label()
        Me.Make = New System.Windows.Forms.Label()
        Me.Model = New System.Windows.Forms.Label()
        Me.ChooseVehicleBut = New System.Windows.Forms.Button()
        Me.OdometerLabel = New System.Windows.Forms.Label()
        Me.Odometer = New System.Windows.Forms.Label()
        Me.AvailFrame = New System.Windows.Forms.GroupBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.StartDate = New System.Windows.Forms.TextBox()
        Me.StartDateBut = New System.Windows.Forms.Button()
        Me.StartTime = New System.Windows.Forms.TextBox()
        Me.StartTimeBut = New System.Windows.Forms.Button()
        Me.EndDate = New System.Windows.Forms.TextBox()
        Me.EndDateBut = New System.Windows.Forms.Button()
        Me.EndTime = New System.Windows.Forms.TextBox()
        Me.EndTimeBut = New System.Windows.Forms.Button()
        Me.ServicesLabel = New System.Windows.Forms.Label()
        Me.ServiceGrid = New TenTec.Windows.iGridLib.iGrid()
        Me.AddServiceBut = New System.Windows.Forms.Button()
        Me.RemoveServiceBut = New System.Windows.Forms.Button()
        Me.WorkDoneLabel = New System.Windows.Forms.Label()
        Me.WorkDone = New System.Windows.Forms.RichTextBox()
        Me.WorkBut = New System.Windows.Forms.Button()
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.PrintBut = New System.Windows.Forms.Button()
        Me.OKBut = New System.Windows.Forms.Button()
        Me.AvailFrame.SuspendLayout()
        CType(Me.ServiceGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'JobID
        '
        Me.JobID.Location = New System.Drawing.Point(120, 540)
        Me.JobID.Name = "JobID"
        Me.JobID.Size = New System.Drawing.Size(40, 22)
        Me.JobID.TabIndex = 100
        Me.JobID.Tag = "AutoField"
        Me.JobID.Visible = False
        '
        'ClientID
        '
        Me.ClientID.Location = New System.Drawing.Point(160, 540)
        Me.ClientID.Name = "ClientID"
        Me.ClientID.Size = New System.Drawing.Size(40, 22)
        Me.ClientID.TabIndex = 101
        Me.ClientID.Tag = "NumberField"
        Me.ClientID.Visible = False
        '
        'VehicleID
        '
        Me.VehicleID.Location = New System.Drawing.Point(200, 540)
        Me.VehicleID.Name = "VehicleID"
        Me.VehicleID.Size = New System.Drawing.Size(40, 22)
        Me.VehicleID.TabIndex = 102
        Me.VehicleID.Tag = "NumberField"
        Me.VehicleID.Visible = False
        '
        'JobType
        '
        Me.JobType.Location = New System.Drawing.Point(240, 540)
        Me.JobType.Name = "JobType"
        Me.JobType.Size = New System.Drawing.Size(40, 22)
        Me.JobType.TabIndex = 103
        Me.JobType.Tag = "TextField"
        Me.JobType.Visible = False
        '
        'Converted
        '
        Me.Converted.Location = New System.Drawing.Point(280, 540)
        Me.Converted.Name = "Converted"
        Me.Converted.Size = New System.Drawing.Size(40, 22)
        Me.Converted.TabIndex = 104
        Me.Converted.Tag = "NumberField"
        Me.Converted.Visible = False
        '
        'AddServiceID
        '
        Me.AddServiceID.Location = New System.Drawing.Point(320, 540)
        Me.AddServiceID.Name = "AddServiceID"
        Me.AddServiceID.Size = New System.Drawing.Size(40, 22)
        Me.AddServiceID.TabIndex = 105
        Me.AddServiceID.Visible = False
        '
        'ClientLabel
        '
        Me.ClientLabel.AutoSize = True
        Me.ClientLabel.Location = New System.Drawing.Point(14, 17)
        Me.ClientLabel.Name = "ClientLabel"
        Me.ClientLabel.Size = New System.Drawing.Size(39, 14)
        Me.ClientLabel.TabIndex = 0
        Me.ClientLabel.Text = "Client"
        '
        'ClientCompany
        '
        Me.ClientCompany.Location = New System.Drawing.Point(90, 17)
        Me.ClientCompany.Name = "ClientCompany"
        Me.ClientCompany.Size = New System.Drawing.Size(200, 18)
        Me.ClientCompany.TabIndex = 1
        Me.ClientCompany.Tag = "Client_TextField"
        '
        'FirstName
        '
        Me.FirstName.Location = New System.Drawing.Point(296, 17)
        Me.FirstName.Name = "FirstName"
        Me.FirstName.Size = New System.Drawing.Size(138, 18)
        Me.FirstName.TabIndex = 2
        Me.FirstName.Tag = "Client_TextField"
        '
        'ChooseClientBut
        '
        Me.ChooseClientBut.Location = New System.Drawing.Point(444, 11)
        Me.ChooseClientBut.Name = "ChooseClientBut"
        Me.ChooseClientBut.Size = New System.Drawing.Size(100, 26)
        Me.ChooseClientBut.TabIndex = 3
        Me.ChooseClientBut.Text = "Client..."
        Me.ChooseClientBut.UseVisualStyleBackColor = True
        '
        'VehicleLabel
        '
        Me.VehicleLabel.AutoSize = True
        Me.VehicleLabel.Location = New System.Drawing.Point(14, 49)
        Me.VehicleLabel.Name = "VehicleLabel"
        Me.VehicleLabel.Size = New System.Drawing.Size(48, 14)
        Me.VehicleLabel.TabIndex = 4
        Me.VehicleLabel.Text = "Vehicle"
        '
        'Registration
        '
        Me.Registration.Location = New System.Drawing.Point(90, 49)
        Me.Registration.Name = "Registration"
        Me.Registration.Size = New System.Drawing.Size(90, 18)
        Me.Registration.TabIndex = 5
        Me.Registration.Tag = "Vehicle_TextField"
        '
        'Make
        '
        Me.Make.Location = New System.Drawing.Point(186, 49)
        Me.Make.Name = "Make"
        Me.Make.Size = New System.Drawing.Size(120, 18)
        Me.Make.TabIndex = 6
        Me.Make.Tag = "Vehicle_TextField"
        '
        'Model
        '
        Me.Model.Location = New System.Drawing.Point(312, 49)
        Me.Model.Name = "Model"
        Me.Model.Size = New System.Drawing.Size(122, 18)
        Me.Model.TabIndex = 7
        Me.Model.Tag = "Vehicle_TextField"
        '
        'ChooseVehicleBut
        '
        Me.ChooseVehicleBut.Location = New System.Drawing.Point(444, 43)
        Me.ChooseVehicleBut.Name = "ChooseVehicleBut"
        Me.ChooseVehicleBut.Size = New System.Drawing.Size(100, 26)
        Me.ChooseVehicleBut.TabIndex = 8
        Me.ChooseVehicleBut.Text = "Vehicle..."
        Me.ChooseVehicleBut.UseVisualStyleBackColor = True
        '
        'OdometerLabel
        '
        Me.OdometerLabel.AutoSize = True
        Me.OdometerLabel.Location = New System.Drawing.Point(14, 79)
        Me.OdometerLabel.Name = "OdometerLabel"
        Me.OdometerLabel.Size = New System.Drawing.Size(63, 14)
        Me.OdometerLabel.TabIndex = 9
        Me.OdometerLabel.Text = "Odometer"
        '
        'Odometer
        '
        Me.Odometer.Location = New System.Drawing.Point(90, 79)
        Me.Odometer.Name = "Odometer"
        Me.Odometer.Size = New System.Drawing.Size(90, 18)
        Me.Odometer.TabIndex = 10
        Me.Odometer.Tag = "Vehicle_NumberField"
        '
        'AvailFrame
        '
        Me.AvailFrame.Controls.Add(Me.Label37)
        Me.AvailFrame.Controls.Add(Me.Label5)
        Me.AvailFrame.Controls.Add(Me.Label3)
        Me.AvailFrame.Controls.Add(Me.Label4)
        Me.AvailFrame.Controls.Add(Me.StartDate)
        Me.AvailFrame.Controls.Add(Me.StartDateBut)
        Me.AvailFrame.Controls.Add(Me.StartTime)
        Me.AvailFrame.Controls.Add(Me.StartTimeBut)
        Me.AvailFrame.Controls.Add(Me.EndDate)
        Me.AvailFrame.Controls.Add(Me.EndDateBut)
        Me.AvailFrame.Controls.Add(Me.EndTime)
        Me.AvailFrame.Controls.Add(Me.EndTimeBut)
        Me.AvailFrame.Location = New System.Drawing.Point(14, 106)
        Me.AvailFrame.Name = "AvailFrame"
        Me.AvailFrame.Size = New System.Drawing.Size(530, 102)
        Me.AvailFrame.TabIndex = 11
        Me.AvailFrame.TabStop = False
        Me.AvailFrame.Text = "Booking period"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(80, 20)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(33, 14)
        Me.Label37.TabIndex = 0
        Me.Label37.Text = "Date"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(192, 20)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(34, 14)
        Me.Label5.TabIndex = 1
        Me.Label5.Text = "Time"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(14, 43)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(34, 14)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Start"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(14, 71)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(28, 14)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "End"
        '
        'StartDate
        '
        Me.StartDate.Location = New System.Drawing.Point(56, 40)
        Me.StartDate.MaxLength = 100
        Me.StartDate.Name = "StartDate"
        Me.StartDate.Size = New System.Drawing.Size(80, 22)
        Me.StartDate.TabIndex = 4
        Me.StartDate.Tag = "DateField"
        '
        'StartDateBut
        '
        Me.StartDateBut.Location = New System.Drawing.Point(136, 39)
        Me.StartDateBut.Name = "StartDateBut"
        Me.StartDateBut.Size = New System.Drawing.Size(16, 24)
        Me.StartDateBut.TabIndex = 5
        Me.StartDateBut.TabStop = False
        Me.StartDateBut.UseVisualStyleBackColor = True
        '
        'StartTime
        '
        Me.StartTime.Location = New System.Drawing.Point(169, 40)
        Me.StartTime.MaxLength = 100
        Me.StartTime.Name = "StartTime"
        Me.StartTime.Size = New System.Drawing.Size(80, 22)
        Me.StartTime.TabIndex = 6
        Me.StartTime.Tag = "TimeField"
        '
        'StartTimeBut
        '
        Me.StartTimeBut.Location = New System.Drawing.Point(249, 39)
        Me.StartTimeBut.Name = "StartTimeBut"
        Me.StartTimeBut.Size = New System.Drawing.Size(16, 24)
        Me.StartTimeBut.TabIndex = 7
        Me.StartTimeBut.TabStop = False
        Me.StartTimeBut.UseVisualStyleBackColor = True
        '
        'EndDate
        '
        Me.EndDate.Location = New System.Drawing.Point(56, 68)
        Me.EndDate.MaxLength = 100
        Me.EndDate.Name = "EndDate"
        Me.EndDate.Size = New System.Drawing.Size(80, 22)
        Me.EndDate.TabIndex = 8
        Me.EndDate.Tag = "DateField"
        '
        'EndDateBut
        '
        Me.EndDateBut.Location = New System.Drawing.Point(136, 67)
        Me.EndDateBut.Name = "EndDateBut"
        Me.EndDateBut.Size = New System.Drawing.Size(16, 24)
        Me.EndDateBut.TabIndex = 9
        Me.EndDateBut.TabStop = False
        Me.EndDateBut.UseVisualStyleBackColor = True
        '
        'EndTime
        '
        Me.EndTime.Location = New System.Drawing.Point(169, 68)
        Me.EndTime.MaxLength = 100
        Me.EndTime.Name = "EndTime"
        Me.EndTime.Size = New System.Drawing.Size(80, 22)
        Me.EndTime.TabIndex = 10
        Me.EndTime.Tag = "TimeField"
        '
        'EndTimeBut
        '
        Me.EndTimeBut.Location = New System.Drawing.Point(249, 67)
        Me.EndTimeBut.Name = "EndTimeBut"
        Me.EndTimeBut.Size = New System.Drawing.Size(16, 24)
        Me.EndTimeBut.TabIndex = 11
        Me.EndTimeBut.TabStop = False
        Me.EndTimeBut.UseVisualStyleBackColor = True
        '
        'ServicesLabel
        '
        Me.ServicesLabel.AutoSize = True
        Me.ServicesLabel.Location = New System.Drawing.Point(14, 216)
        Me.ServicesLabel.Name = "ServicesLabel"
        Me.ServicesLabel.Size = New System.Drawing.Size(55, 14)
        Me.ServicesLabel.TabIndex = 12
        Me.ServicesLabel.Text = "Services"
        '
        'ServiceGrid
        '
        Me.ServiceGrid.DefaultAutoGroupRow.Height = 19
        Me.ServiceGrid.DefaultRow.Height = 19
        Me.ServiceGrid.DefaultRow.NormalCellHeight = 19
        Me.ServiceGrid.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.ServiceGrid.Footer.Visible = True
        Me.ServiceGrid.Header.Height = 18
        Me.ServiceGrid.Location = New System.Drawing.Point(14, 234)
        Me.ServiceGrid.Name = "ServiceGrid"
        Me.ServiceGrid.Size = New System.Drawing.Size(420, 160)
        Me.ServiceGrid.TabIndex = 13
        '
        'AddServiceBut
        '
        Me.AddServiceBut.Location = New System.Drawing.Point(444, 234)
        Me.AddServiceBut.Name = "AddServiceBut"
        Me.AddServiceBut.Size = New System.Drawing.Size(100, 26)
        Me.AddServiceBut.TabIndex = 14
        Me.AddServiceBut.Text = "Add..."
        Me.AddServiceBut.UseVisualStyleBackColor = True
        '
        'RemoveServiceBut
        '
        Me.RemoveServiceBut.Location = New System.Drawing.Point(444, 266)
        Me.RemoveServiceBut.Name = "RemoveServiceBut"
        Me.RemoveServiceBut.Size = New System.Drawing.Size(100, 26)
        Me.RemoveServiceBut.TabIndex = 15
        Me.RemoveServiceBut.Text = "Remove"
        Me.RemoveServiceBut.UseVisualStyleBackColor = True
        '
        'WorkDoneLabel
        '
        Me.WorkDoneLabel.AutoSize = True
        Me.WorkDoneLabel.Location = New System.Drawing.Point(14, 404)
        Me.WorkDoneLabel.Name = "WorkDoneLabel"
        Me.WorkDoneLabel.Size = New System.Drawing.Size(97, 14)
        Me.WorkDoneLabel.TabIndex = 16
        Me.WorkDoneLabel.Text = "Work to be done"
        '
        'WorkDone
        '
        Me.WorkDone.Location = New System.Drawing.Point(14, 422)
        Me.WorkDone.Name = "WorkDone"
        Me.WorkDone.Size = New System.Drawing.Size(420, 100)
        Me.WorkDone.TabIndex = 17
        Me.WorkDone.Tag = "TextField"
        Me.WorkDone.Text = ""
        '
        'WorkBut
        '
        Me.WorkBut.Location = New System.Drawing.Point(444, 422)
        Me.WorkBut.Name = "WorkBut"
        Me.WorkBut.Size = New System.Drawing.Size(100, 26)
        Me.WorkBut.TabIndex = 18
        Me.WorkBut.Text = "Items..."
        Me.WorkBut.UseVisualStyleBackColor = True
        '
        'CancelBut
        '
        Me.CancelBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CancelBut.Location = New System.Drawing.Point(14, 534)
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.Size = New System.Drawing.Size(90, 32)
        Me.CancelBut.TabIndex = 21
        Me.CancelBut.TabStop = False
        Me.CancelBut.Text = "Cancel"
        Me.CancelBut.UseMnemonic = False
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'PrintBut
        '
        Me.PrintBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PrintBut.Location = New System.Drawing.Point(358, 534)
        Me.PrintBut.Name = "PrintBut"
        Me.PrintBut.Size = New System.Drawing.Size(90, 32)
        Me.PrintBut.TabIndex = 19
        Me.PrintBut.TabStop = False
        Me.PrintBut.Text = "Print"
        Me.PrintBut.UseMnemonic = False
        Me.PrintBut.UseVisualStyleBackColor = True
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBut.Location = New System.Drawing.Point(454, 534)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(90, 32)
        Me.OKBut.TabIndex = 20
        Me.OKBut.TabStop = False
        Me.OKBut.Text = "OK"
        Me.OKBut.UseMnemonic = False
        Me.OKBut.UseVisualStyleBackColor = True
        '
        'BookingDetailsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(558, 578)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.PrintBut)
        Me.Controls.Add(Me.CancelBut)
        Me.Controls.Add(Me.WorkBut)
        Me.Controls.Add(Me.WorkDone)
        Me.Controls.Add(Me.WorkDoneLabel)
        Me.Controls.Add(Me.RemoveServiceBut)
        Me.Controls.Add(Me.AddServiceBut)
        Me.Controls.Add(Me.ServiceGrid)
        Me.Controls.Add(Me.ServicesLabel)
        Me.Controls.Add(Me.AvailFrame)
        Me.Controls.Add(Me.Odometer)
        Me.Controls.Add(Me.OdometerLabel)
        Me.Controls.Add(Me.ChooseVehicleBut)
        Me.Controls.Add(Me.Model)
        Me.Controls.Add(Me.Make)
        Me.Controls.Add(Me.Registration)
        Me.Controls.Add(Me.VehicleLabel)
        Me.Controls.Add(Me.ChooseClientBut)
        Me.Controls.Add(Me.FirstName)
        Me.Controls.Add(Me.ClientCompany)
        Me.Controls.Add(Me.ClientLabel)
        Me.Controls.Add(Me.AddServiceID)
        Me.Controls.Add(Me.Converted)
        Me.Controls.Add(Me.JobType)
        Me.Controls.Add(Me.VehicleID)
        Me.Controls.Add(Me.ClientID)
        Me.Controls.Add(Me.JobID)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "BookingDetailsForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Booking"
        Me.AvailFrame.ResumeLayout(False)
        Me.AvailFrame.PerformLayout()
        CType(Me.ServiceGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents JobID As System.Windows.Forms.TextBox
    Friend WithEvents ClientID As System.Windows.Forms.TextBox
    Friend WithEvents VehicleID As System.Windows.Forms.TextBox
    Friend WithEvents JobType As System.Windows.Forms.TextBox
    Friend WithEvents Converted As System.Windows.Forms.TextBox
    Friend WithEvents AddServiceID As System.Windows.Forms.TextBox
    Friend WithEvents ClientLabel As System.Windows.Forms.Label
    Friend WithEvents ClientCompany As System.Windows.Forms.Label
    Friend WithEvents FirstName As System.Windows.Forms.Label
    Friend WithEvents ChooseClientBut As System.Windows.Forms.Button
    Friend WithEvents VehicleLabel As System.Windows.Forms.Label
    Friend WithEvents Registration As System.Windows.Forms.Label
    Friend WithEvents Make As System.Windows.Forms.Label
    Friend WithEvents Model As System.Windows.Forms.Label
    Friend WithEvents ChooseVehicleBut As System.Windows.Forms.Button
    Friend WithEvents OdometerLabel As System.Windows.Forms.Label
    Friend WithEvents Odometer As System.Windows.Forms.Label
    Friend WithEvents AvailFrame As System.Windows.Forms.GroupBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents StartDate As System.Windows.Forms.TextBox
    Friend WithEvents StartDateBut As System.Windows.Forms.Button
    Friend WithEvents StartTime As System.Windows.Forms.TextBox
    Friend WithEvents StartTimeBut As System.Windows.Forms.Button
    Friend WithEvents EndDate As System.Windows.Forms.TextBox
    Friend WithEvents EndDateBut As System.Windows.Forms.Button
    Friend WithEvents EndTime As System.Windows.Forms.TextBox
    Friend WithEvents EndTimeBut As System.Windows.Forms.Button
    Friend WithEvents ServicesLabel As System.Windows.Forms.Label
    Friend WithEvents ServiceGrid As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents AddServiceBut As System.Windows.Forms.Button
    Friend WithEvents RemoveServiceBut As System.Windows.Forms.Button
    Friend WithEvents WorkDoneLabel As System.Windows.Forms.Label
    Friend WithEvents WorkDone As System.Windows.Forms.RichTextBox
    Friend WithEvents WorkBut As System.Windows.Forms.Button
    Friend WithEvents CancelBut As System.Windows.Forms.Button
    Friend WithEvents PrintBut As System.Windows.Forms.Button
    Friend WithEvents OKBut As System.Windows.Forms.Button
End Class
