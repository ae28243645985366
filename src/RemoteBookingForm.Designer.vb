<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class RemoteBookingForm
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
        Dim resources As ComponentModel.ComponentResourceManager = New ComponentModel.ComponentResourceManager(GetType(RemoteBookingForm))
        Me.ClientCompany = New System.Windows.Forms.TextBox()
        Me.Gender = New System.Windows.Forms.TextBox()
        Me.FirstName = New System.Windows.Forms.TextBox()
        Me.WorkPhone = New System.Windows.Forms.TextBox()
        Me.HomePhone = New System.Windows.Forms.TextBox()
        Me.Address = New System.Windows.Forms.TextBox()
        Me.Email = New System.Windows.Forms.TextBox()
        Me.Mobile = New System.Windows.Forms.TextBox()
        Me.Suburb = New System.Windows.Forms.TextBox()
        Me.State = New System.Windows.Forms.TextBox()
        Me.PostCode = New System.Windows.Forms.TextBox()
        Me.CCLabel = New System.Windows.Forms.Label()
        Me.GenderLabel = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.FirstNameLabel = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Registration = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Model = New System.Windows.Forms.TextBox()
        Me.Make = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Type = New System.Windows.Forms.TextBox()
        Me.Year = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.WorkDone = New System.Windows.Forms.TextBox()
        Me.Service = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.AcceptBut = New System.Windows.Forms.Button()
        Me.RejectBut = New System.Windows.Forms.Button()
        Me.DismissBut = New System.Windows.Forms.Button()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.StartDate = New System.Windows.Forms.TextBox()
        Me.StartTime = New System.Windows.Forms.TextBox()
        Me.EndDate = New System.Windows.Forms.TextBox()
        Me.EndTime = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.IsPrivate = New System.Windows.Forms.CheckBox()
        Me.IsBusiness = New System.Windows.Forms.CheckBox()
        Me.BookingID = New System.Windows.Forms.TextBox()
        Me.Estimate = New System.Windows.Forms.CheckBox()
        Me.CommID = New System.Windows.Forms.TextBox()
        Me.MyAC_ClientID = New System.Windows.Forms.TextBox()
        Me.MyAC_VehicleID = New System.Windows.Forms.TextBox()
        Me.MyAC_ServiceID = New System.Windows.Forms.TextBox()
        Me.EEID = New System.Windows.Forms.TextBox()
        Me.EE_ClientID = New System.Windows.Forms.TextBox()
        Me.EE_VehicleID = New System.Windows.Forms.TextBox()
        Me.EE_ServiceID = New System.Windows.Forms.TextBox()
        Me.ContactLabel = New System.Windows.Forms.Label()
        Me.CompanyContact = New System.Windows.Forms.TextBox()
        Me.TimePanel = New System.Windows.Forms.Panel()
        Me.TimePanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'ClientCompany
        '
        Me.ClientCompany.Location = New System.Drawing.Point(204, 27)
        Me.ClientCompany.Name = "ClientCompany"
        Me.ClientCompany.ReadOnly = True
        Me.ClientCompany.Size = New System.Drawing.Size(256, 22)
        Me.ClientCompany.TabIndex = 0
        Me.ClientCompany.Tag = "Param"
        '
        'Gender
        '
        Me.Gender.Location = New System.Drawing.Point(204, 65)
        Me.Gender.Name = "Gender"
        Me.Gender.Size = New System.Drawing.Size(121, 22)
        Me.Gender.TabIndex = 1
        Me.Gender.Tag = "Param"
        '
        'FirstName
        '
        Me.FirstName.Location = New System.Drawing.Point(430, 65)
        Me.FirstName.Name = "FirstName"
        Me.FirstName.ReadOnly = True
        Me.FirstName.Size = New System.Drawing.Size(121, 22)
        Me.FirstName.TabIndex = 2
        Me.FirstName.Tag = "Param"
        '
        'WorkPhone
        '
        Me.WorkPhone.Location = New System.Drawing.Point(204, 103)
        Me.WorkPhone.Name = "WorkPhone"
        Me.WorkPhone.ReadOnly = True
        Me.WorkPhone.Size = New System.Drawing.Size(121, 22)
        Me.WorkPhone.TabIndex = 3
        Me.WorkPhone.Tag = "Param"
        '
        'HomePhone
        '
        Me.HomePhone.Location = New System.Drawing.Point(430, 103)
        Me.HomePhone.Name = "HomePhone"
        Me.HomePhone.ReadOnly = True
        Me.HomePhone.Size = New System.Drawing.Size(121, 22)
        Me.HomePhone.TabIndex = 4
        Me.HomePhone.Tag = "Param"
        '
        'Address
        '
        Me.Address.Location = New System.Drawing.Point(204, 142)
        Me.Address.Multiline = True
        Me.Address.Name = "Address"
        Me.Address.ReadOnly = True
        Me.Address.Size = New System.Drawing.Size(347, 62)
        Me.Address.TabIndex = 5
        Me.Address.Tag = "Param"
        '
        'Email
        '
        Me.Email.Location = New System.Drawing.Point(204, 219)
        Me.Email.Name = "Email"
        Me.Email.ReadOnly = True
        Me.Email.Size = New System.Drawing.Size(256, 22)
        Me.Email.TabIndex = 6
        Me.Email.Tag = "Param"
        '
        'Mobile
        '
        Me.Mobile.Location = New System.Drawing.Point(632, 103)
        Me.Mobile.Name = "Mobile"
        Me.Mobile.ReadOnly = True
        Me.Mobile.Size = New System.Drawing.Size(121, 22)
        Me.Mobile.TabIndex = 7
        Me.Mobile.Tag = "Param"
        '
        'Suburb
        '
        Me.Suburb.Location = New System.Drawing.Point(632, 142)
        Me.Suburb.Name = "Suburb"
        Me.Suburb.ReadOnly = True
        Me.Suburb.Size = New System.Drawing.Size(121, 22)
        Me.Suburb.TabIndex = 8
        Me.Suburb.Tag = "Param"
        '
        'State
        '
        Me.State.Location = New System.Drawing.Point(632, 182)
        Me.State.Name = "State"
        Me.State.ReadOnly = True
        Me.State.Size = New System.Drawing.Size(79, 22)
        Me.State.TabIndex = 9
        Me.State.Tag = "Param"
        '
        'PostCode
        '
        Me.PostCode.Location = New System.Drawing.Point(798, 182)
        Me.PostCode.Name = "PostCode"
        Me.PostCode.ReadOnly = True
        Me.PostCode.Size = New System.Drawing.Size(79, 22)
        Me.PostCode.TabIndex = 10
        Me.PostCode.Tag = "Param"
        '
        'CCLabel
        '
        Me.CCLabel.Location = New System.Drawing.Point(123, 30)
        Me.CCLabel.Name = "CCLabel"
        Me.CCLabel.Size = New System.Drawing.Size(75, 14)
        Me.CCLabel.TabIndex = 11
        Me.CCLabel.Text = "Client"
        Me.CCLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GenderLabel
        '
        Me.GenderLabel.AutoSize = True
        Me.GenderLabel.Location = New System.Drawing.Point(167, 68)
        Me.GenderLabel.Name = "GenderLabel"
        Me.GenderLabel.Size = New System.Drawing.Size(31, 14)
        Me.GenderLabel.TabIndex = 12
        Me.GenderLabel.Text = "Title"
        Me.GenderLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(123, 106)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(75, 14)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "Work phone"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(346, 106)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(78, 14)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "Home phone"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(585, 106)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(41, 14)
        Me.Label5.TabIndex = 15
        Me.Label5.Text = "Mobile"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'FirstNameLabel
        '
        Me.FirstNameLabel.Location = New System.Drawing.Point(331, 68)
        Me.FirstNameLabel.Name = "FirstNameLabel"
        Me.FirstNameLabel.Size = New System.Drawing.Size(93, 14)
        Me.FirstNameLabel.TabIndex = 16
        Me.FirstNameLabel.Text = "First name"
        Me.FirstNameLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(148, 145)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(50, 14)
        Me.Label7.TabIndex = 17
        Me.Label7.Text = "Address"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(164, 222)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(34, 14)
        Me.Label8.TabIndex = 18
        Me.Label8.Text = "Email"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(580, 145)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(46, 14)
        Me.Label9.TabIndex = 19
        Me.Label9.Text = "Suburb"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(585, 185)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(37, 14)
        Me.Label10.TabIndex = 20
        Me.Label10.Text = "State"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(730, 185)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(62, 14)
        Me.Label11.TabIndex = 21
        Me.Label11.Text = "Post code"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(127, 281)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(71, 14)
        Me.Label12.TabIndex = 23
        Me.Label12.Text = "Registration"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Registration
        '
        Me.Registration.Location = New System.Drawing.Point(204, 278)
        Me.Registration.Name = "Registration"
        Me.Registration.ReadOnly = True
        Me.Registration.Size = New System.Drawing.Size(79, 22)
        Me.Registration.TabIndex = 22
        Me.Registration.Tag = "Param"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(316, 316)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(39, 14)
        Me.Label13.TabIndex = 27
        Me.Label13.Text = "Model"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(320, 281)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(35, 14)
        Me.Label14.TabIndex = 26
        Me.Label14.Text = "Make"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Model
        '
        Me.Model.Location = New System.Drawing.Point(361, 313)
        Me.Model.Name = "Model"
        Me.Model.ReadOnly = True
        Me.Model.Size = New System.Drawing.Size(121, 22)
        Me.Model.TabIndex = 25
        Me.Model.Tag = "Param"
        '
        'Make
        '
        Me.Make.Location = New System.Drawing.Point(361, 278)
        Me.Make.Name = "Make"
        Me.Make.ReadOnly = True
        Me.Make.Size = New System.Drawing.Size(121, 22)
        Me.Make.TabIndex = 24
        Me.Make.Tag = "Param"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(519, 316)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(35, 14)
        Me.Label15.TabIndex = 31
        Me.Label15.Text = "Type"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(522, 281)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(32, 14)
        Me.Label16.TabIndex = 30
        Me.Label16.Text = "Year"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Type
        '
        Me.Type.Location = New System.Drawing.Point(560, 313)
        Me.Type.Name = "Type"
        Me.Type.ReadOnly = True
        Me.Type.Size = New System.Drawing.Size(79, 22)
        Me.Type.TabIndex = 29
        Me.Type.Tag = "Param"
        '
        'Year
        '
        Me.Year.Location = New System.Drawing.Point(560, 278)
        Me.Year.Name = "Year"
        Me.Year.ReadOnly = True
        Me.Year.Size = New System.Drawing.Size(79, 22)
        Me.Year.TabIndex = 28
        Me.Year.Tag = "Param"
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(85, 417)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(113, 43)
        Me.Label17.TabIndex = 35
        Me.Label17.Text = "Additional notes / work to be done"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(152, 381)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(46, 14)
        Me.Label18.TabIndex = 34
        Me.Label18.Text = "Service"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'WorkDone
        '
        Me.WorkDone.Location = New System.Drawing.Point(204, 417)
        Me.WorkDone.Multiline = True
        Me.WorkDone.Name = "WorkDone"
        Me.WorkDone.ReadOnly = True
        Me.WorkDone.Size = New System.Drawing.Size(347, 74)
        Me.WorkDone.TabIndex = 33
        Me.WorkDone.Tag = "Param"
        '
        'Service
        '
        Me.Service.Location = New System.Drawing.Point(204, 378)
        Me.Service.Name = "Service"
        Me.Service.ReadOnly = True
        Me.Service.Size = New System.Drawing.Size(256, 22)
        Me.Service.TabIndex = 32
        Me.Service.Tag = "Param"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.Label19.Location = New System.Drawing.Point(31, 27)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(49, 19)
        Me.Label19.TabIndex = 36
        Me.Label19.Text = "Client"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.Label20.Location = New System.Drawing.Point(31, 278)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(59, 19)
        Me.Label20.TabIndex = 37
        Me.Label20.Text = "Vehicle"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.Label21.Location = New System.Drawing.Point(31, 378)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(59, 19)
        Me.Label21.TabIndex = 38
        Me.Label21.Text = "Service"
        '
        'AcceptBut
        '
        Me.AcceptBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AcceptBut.Image = CType(resources.GetObject("AcceptBut.Image"), System.Drawing.Image)
        Me.AcceptBut.Location = New System.Drawing.Point(837, 519)
        Me.AcceptBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.AcceptBut.Name = "AcceptBut"
        Me.AcceptBut.Size = New System.Drawing.Size(78, 67)
        Me.AcceptBut.TabIndex = 40
        Me.AcceptBut.TabStop = False
        Me.AcceptBut.Text = "Accept"
        Me.AcceptBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.AcceptBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.AcceptBut.UseMnemonic = False
        Me.AcceptBut.UseVisualStyleBackColor = True
        '
        'RejectBut
        '
        Me.RejectBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.RejectBut.Image = CType(resources.GetObject("RejectBut.Image"), System.Drawing.Image)
        Me.RejectBut.Location = New System.Drawing.Point(13, 519)
        Me.RejectBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.RejectBut.Name = "RejectBut"
        Me.RejectBut.Size = New System.Drawing.Size(78, 67)
        Me.RejectBut.TabIndex = 39
        Me.RejectBut.TabStop = False
        Me.RejectBut.Text = "Reject"
        Me.RejectBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.RejectBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.RejectBut.UseMnemonic = False
        Me.RejectBut.UseVisualStyleBackColor = True
        '
        'DismissBut
        '
        Me.DismissBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.DismissBut.Image = CType(resources.GetObject("DismissBut.Image"), System.Drawing.Image)
        Me.DismissBut.Location = New System.Drawing.Point(425, 519)
        Me.DismissBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.DismissBut.Name = "DismissBut"
        Me.DismissBut.Size = New System.Drawing.Size(78, 67)
        Me.DismissBut.TabIndex = 41
        Me.DismissBut.TabStop = False
        Me.DismissBut.Text = "Dismiss"
        Me.DismissBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.DismissBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.DismissBut.UseMnemonic = False
        Me.DismissBut.UseVisualStyleBackColor = True
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(19, 67)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(48, 14)
        Me.Label22.TabIndex = 42
        Me.Label22.Text = "Dropoff"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(19, 96)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(42, 14)
        Me.Label23.TabIndex = 43
        Me.Label23.Text = "Pickup"
        '
        'StartDate
        '
        Me.StartDate.Location = New System.Drawing.Point(84, 64)
        Me.StartDate.Name = "StartDate"
        Me.StartDate.ReadOnly = True
        Me.StartDate.Size = New System.Drawing.Size(79, 22)
        Me.StartDate.TabIndex = 44
        Me.StartDate.Tag = "Param"
        '
        'StartTime
        '
        Me.StartTime.Location = New System.Drawing.Point(169, 64)
        Me.StartTime.Name = "StartTime"
        Me.StartTime.ReadOnly = True
        Me.StartTime.Size = New System.Drawing.Size(79, 22)
        Me.StartTime.TabIndex = 45
        Me.StartTime.Tag = "Param"
        '
        'EndDate
        '
        Me.EndDate.Location = New System.Drawing.Point(84, 93)
        Me.EndDate.Name = "EndDate"
        Me.EndDate.ReadOnly = True
        Me.EndDate.Size = New System.Drawing.Size(79, 22)
        Me.EndDate.TabIndex = 46
        Me.EndDate.Tag = "Param"
        '
        'EndTime
        '
        Me.EndTime.Location = New System.Drawing.Point(169, 93)
        Me.EndTime.Name = "EndTime"
        Me.EndTime.ReadOnly = True
        Me.EndTime.Size = New System.Drawing.Size(79, 22)
        Me.EndTime.TabIndex = 47
        Me.EndTime.Tag = "Param"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.Label24.Location = New System.Drawing.Point(19, 13)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(93, 19)
        Me.Label24.TabIndex = 48
        Me.Label24.Text = "Date && time"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(107, 45)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(33, 14)
        Me.Label25.TabIndex = 49
        Me.Label25.Text = "Date"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(191, 45)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(34, 14)
        Me.Label26.TabIndex = 50
        Me.Label26.Text = "Time"
        '
        'IsPrivate
        '
        Me.IsPrivate.AutoSize = True
        Me.IsPrivate.Enabled = False
        Me.IsPrivate.Location = New System.Drawing.Point(491, 29)
        Me.IsPrivate.Name = "IsPrivate"
        Me.IsPrivate.Size = New System.Drawing.Size(63, 18)
        Me.IsPrivate.TabIndex = 51
        Me.IsPrivate.Tag = "Param"
        Me.IsPrivate.Text = "Private"
        Me.IsPrivate.UseVisualStyleBackColor = True
        '
        'IsBusiness
        '
        Me.IsBusiness.AutoSize = True
        Me.IsBusiness.Enabled = False
        Me.IsBusiness.Location = New System.Drawing.Point(576, 29)
        Me.IsBusiness.Name = "IsBusiness"
        Me.IsBusiness.Size = New System.Drawing.Size(71, 18)
        Me.IsBusiness.TabIndex = 52
        Me.IsBusiness.Tag = "Param"
        Me.IsBusiness.Text = "Business"
        Me.IsBusiness.UseVisualStyleBackColor = True
        '
        'BookingID
        '
        Me.BookingID.Location = New System.Drawing.Point(1032, 65)
        Me.BookingID.Name = "BookingID"
        Me.BookingID.Size = New System.Drawing.Size(79, 22)
        Me.BookingID.TabIndex = 53
        Me.BookingID.Tag = "Param"
        Me.BookingID.Text = "BookingID"
        Me.BookingID.Visible = False
        '
        'Estimate
        '
        Me.Estimate.AutoSize = True
        Me.Estimate.Location = New System.Drawing.Point(781, 30)
        Me.Estimate.Name = "Estimate"
        Me.Estimate.Size = New System.Drawing.Size(73, 18)
        Me.Estimate.TabIndex = 54
        Me.Estimate.Tag = "Param"
        Me.Estimate.Text = "Estimate"
        Me.Estimate.UseVisualStyleBackColor = True
        Me.Estimate.Visible = False
        '
        'CommID
        '
        Me.CommID.Location = New System.Drawing.Point(1032, 93)
        Me.CommID.Name = "CommID"
        Me.CommID.Size = New System.Drawing.Size(79, 22)
        Me.CommID.TabIndex = 55
        Me.CommID.Text = "CommID"
        Me.CommID.Visible = False
        '
        'MyAC_ClientID
        '
        Me.MyAC_ClientID.Location = New System.Drawing.Point(1032, 121)
        Me.MyAC_ClientID.Name = "MyAC_ClientID"
        Me.MyAC_ClientID.Size = New System.Drawing.Size(79, 22)
        Me.MyAC_ClientID.TabIndex = 56
        Me.MyAC_ClientID.Text = "MyAC_ClientID"
        Me.MyAC_ClientID.Visible = False
        '
        'MyAC_VehicleID
        '
        Me.MyAC_VehicleID.Location = New System.Drawing.Point(1032, 149)
        Me.MyAC_VehicleID.Name = "MyAC_VehicleID"
        Me.MyAC_VehicleID.Size = New System.Drawing.Size(79, 22)
        Me.MyAC_VehicleID.TabIndex = 57
        Me.MyAC_VehicleID.Text = "MyAC_VehicleID"
        Me.MyAC_VehicleID.Visible = False
        '
        'MyAC_ServiceID
        '
        Me.MyAC_ServiceID.Location = New System.Drawing.Point(1032, 177)
        Me.MyAC_ServiceID.Name = "MyAC_ServiceID"
        Me.MyAC_ServiceID.Size = New System.Drawing.Size(79, 22)
        Me.MyAC_ServiceID.TabIndex = 58
        Me.MyAC_ServiceID.Text = "MyAC_ServiceID"
        Me.MyAC_ServiceID.Visible = False
        '
        'EEID
        '
        Me.EEID.Location = New System.Drawing.Point(1032, 205)
        Me.EEID.Name = "EEID"
        Me.EEID.Size = New System.Drawing.Size(79, 22)
        Me.EEID.TabIndex = 59
        Me.EEID.Text = "EEID"
        Me.EEID.Visible = False
        '
        'EE_ClientID
        '
        Me.EE_ClientID.Location = New System.Drawing.Point(1032, 233)
        Me.EE_ClientID.Name = "EE_ClientID"
        Me.EE_ClientID.Size = New System.Drawing.Size(79, 22)
        Me.EE_ClientID.TabIndex = 60
        Me.EE_ClientID.Text = "EE_ClientID"
        Me.EE_ClientID.Visible = False
        '
        'EE_VehicleID
        '
        Me.EE_VehicleID.Location = New System.Drawing.Point(1032, 261)
        Me.EE_VehicleID.Name = "EE_VehicleID"
        Me.EE_VehicleID.Size = New System.Drawing.Size(79, 22)
        Me.EE_VehicleID.TabIndex = 61
        Me.EE_VehicleID.Text = "EE_VehicleID"
        Me.EE_VehicleID.Visible = False
        '
        'EE_ServiceID
        '
        Me.EE_ServiceID.Location = New System.Drawing.Point(1032, 289)
        Me.EE_ServiceID.Name = "EE_ServiceID"
        Me.EE_ServiceID.Size = New System.Drawing.Size(79, 22)
        Me.EE_ServiceID.TabIndex = 62
        Me.EE_ServiceID.Text = "EE_ServiceID"
        Me.EE_ServiceID.Visible = False
        '
        'ContactLabel
        '
        Me.ContactLabel.AutoSize = True
        Me.ContactLabel.Location = New System.Drawing.Point(148, 68)
        Me.ContactLabel.Name = "ContactLabel"
        Me.ContactLabel.Size = New System.Drawing.Size(50, 14)
        Me.ContactLabel.TabIndex = 64
        Me.ContactLabel.Text = "Contact"
        Me.ContactLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CompanyContact
        '
        Me.CompanyContact.Location = New System.Drawing.Point(204, 65)
        Me.CompanyContact.Name = "CompanyContact"
        Me.CompanyContact.ReadOnly = True
        Me.CompanyContact.Size = New System.Drawing.Size(121, 22)
        Me.CompanyContact.TabIndex = 63
        Me.CompanyContact.Tag = "Param"
        '
        'TimePanel
        '
        Me.TimePanel.Controls.Add(Me.Label26)
        Me.TimePanel.Controls.Add(Me.Label25)
        Me.TimePanel.Controls.Add(Me.Label24)
        Me.TimePanel.Controls.Add(Me.EndTime)
        Me.TimePanel.Controls.Add(Me.EndDate)
        Me.TimePanel.Controls.Add(Me.StartTime)
        Me.TimePanel.Controls.Add(Me.StartDate)
        Me.TimePanel.Controls.Add(Me.Label23)
        Me.TimePanel.Controls.Add(Me.Label22)
        Me.TimePanel.Location = New System.Drawing.Point(629, 365)
        Me.TimePanel.Name = "TimePanel"
        Me.TimePanel.Size = New System.Drawing.Size(269, 137)
        Me.TimePanel.TabIndex = 65
        '
        'RemoteBookingForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(928, 598)
        Me.Controls.Add(Me.TimePanel)
        Me.Controls.Add(Me.ContactLabel)
        Me.Controls.Add(Me.CompanyContact)
        Me.Controls.Add(Me.EE_ServiceID)
        Me.Controls.Add(Me.EE_VehicleID)
        Me.Controls.Add(Me.EE_ClientID)
        Me.Controls.Add(Me.EEID)
        Me.Controls.Add(Me.MyAC_ServiceID)
        Me.Controls.Add(Me.MyAC_VehicleID)
        Me.Controls.Add(Me.MyAC_ClientID)
        Me.Controls.Add(Me.CommID)
        Me.Controls.Add(Me.Estimate)
        Me.Controls.Add(Me.BookingID)
        Me.Controls.Add(Me.IsBusiness)
        Me.Controls.Add(Me.IsPrivate)
        Me.Controls.Add(Me.DismissBut)
        Me.Controls.Add(Me.AcceptBut)
        Me.Controls.Add(Me.RejectBut)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.WorkDone)
        Me.Controls.Add(Me.Service)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.Type)
        Me.Controls.Add(Me.Year)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.Model)
        Me.Controls.Add(Me.Make)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Registration)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.FirstNameLabel)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.GenderLabel)
        Me.Controls.Add(Me.CCLabel)
        Me.Controls.Add(Me.PostCode)
        Me.Controls.Add(Me.State)
        Me.Controls.Add(Me.Suburb)
        Me.Controls.Add(Me.Mobile)
        Me.Controls.Add(Me.Email)
        Me.Controls.Add(Me.Address)
        Me.Controls.Add(Me.HomePhone)
        Me.Controls.Add(Me.WorkPhone)
        Me.Controls.Add(Me.FirstName)
        Me.Controls.Add(Me.Gender)
        Me.Controls.Add(Me.ClientCompany)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "RemoteBookingForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Remote booking"
        Me.TimePanel.ResumeLayout(False)
        Me.TimePanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ClientCompany As TextBox
    Friend WithEvents Gender As TextBox
    Friend WithEvents FirstName As TextBox
    Friend WithEvents WorkPhone As TextBox
    Friend WithEvents HomePhone As TextBox
    Friend WithEvents Address As TextBox
    Friend WithEvents Email As TextBox
    Friend WithEvents Mobile As TextBox
    Friend WithEvents Suburb As TextBox
    Friend WithEvents State As TextBox
    Friend WithEvents PostCode As TextBox
    Friend WithEvents CCLabel As Label
    Friend WithEvents GenderLabel As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents FirstNameLabel As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents Registration As TextBox
    Friend WithEvents Label13 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Model As TextBox
    Friend WithEvents Make As TextBox
    Friend WithEvents Label15 As Label
    Friend WithEvents Label16 As Label
    Friend WithEvents Type As TextBox
    Friend WithEvents Year As TextBox
    Friend WithEvents Label17 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents WorkDone As TextBox
    Friend WithEvents Service As TextBox
    Friend WithEvents Label19 As Label
    Friend WithEvents Label20 As Label
    Friend WithEvents Label21 As Label
    Friend WithEvents AcceptBut As Button
    Friend WithEvents RejectBut As Button
    Friend WithEvents DismissBut As Button
    Friend WithEvents Label22 As Label
    Friend WithEvents Label23 As Label
    Friend WithEvents StartDate As TextBox
    Friend WithEvents StartTime As TextBox
    Friend WithEvents EndDate As TextBox
    Friend WithEvents EndTime As TextBox
    Friend WithEvents Label24 As Label
    Friend WithEvents Label25 As Label
    Friend WithEvents Label26 As Label
    Friend WithEvents IsPrivate As CheckBox
    Friend WithEvents IsBusiness As CheckBox
    Friend WithEvents BookingID As TextBox
    Friend WithEvents Estimate As CheckBox
    Friend WithEvents CommID As TextBox
    Friend WithEvents MyAC_ClientID As TextBox
    Friend WithEvents MyAC_VehicleID As TextBox
    Friend WithEvents MyAC_ServiceID As TextBox
    Friend WithEvents EEID As TextBox
    Friend WithEvents EE_ClientID As TextBox
    Friend WithEvents EE_VehicleID As TextBox
    Friend WithEvents EE_ServiceID As TextBox
    Friend WithEvents ContactLabel As Label
    Friend WithEvents CompanyContact As TextBox
    Friend WithEvents TimePanel As Panel
End Class
