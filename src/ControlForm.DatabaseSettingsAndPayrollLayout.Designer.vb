Partial Class ControlForm
    Inherits MyBaseFormClass

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ControlForm))
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Location = New System.Drawing.Point(17, 26)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(121, 18)
        Me.RadioButton1.TabIndex = 23
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "Number of hours:"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(237, 58)
        Me.Button1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(16, 24)
        Me.Button1.TabIndex = 22
        Me.Button1.UseVisualStyleBackColor = True
        '
        'BookingStartTime
        '
        Me.BookingStartTime.Location = New System.Drawing.Point(164, 59)
        Me.BookingStartTime.MaxLength = 20
        Me.BookingStartTime.Name = "BookingStartTime"
        Me.BookingStartTime.Size = New System.Drawing.Size(73, 22)
        Me.BookingStartTime.TabIndex = 19
        Me.BookingStartTime.Tag = "TimeField"
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.DefPartType)
        Me.GroupBox10.Location = New System.Drawing.Point(751, 235)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(210, 56)
        Me.GroupBox10.TabIndex = 9
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Default new part type"
        '
        'DefPartType
        '
        Me.DefPartType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DefPartType.FormattingEnabled = True
        Me.DefPartType.Items.AddRange(New Object() {"Catalog", "Inventory"})
        Me.DefPartType.Location = New System.Drawing.Point(19, 21)
        Me.DefPartType.Name = "DefPartType"
        Me.DefPartType.Size = New System.Drawing.Size(174, 22)
        Me.DefPartType.TabIndex = 28
        Me.DefPartType.Tag = "TextField"
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.PUDownload)
        Me.GroupBox9.Controls.Add(Me.PUConfirm)
        Me.GroupBox9.Controls.Add(Me.PUManual)
        Me.GroupBox9.Location = New System.Drawing.Point(751, 130)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Padding = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.GroupBox9.Size = New System.Drawing.Size(210, 99)
        Me.GroupBox9.TabIndex = 8
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Purchase units"
        '
        'PUDownload
        '
        Me.PUDownload.AutoSize = True
        Me.PUDownload.Location = New System.Drawing.Point(9, 69)
        Me.PUDownload.Name = "PUDownload"
        Me.PUDownload.Size = New System.Drawing.Size(160, 18)
        Me.PUDownload.TabIndex = 3
        Me.PUDownload.Tag = "CheckField"
        Me.PUDownload.Text = "Process downloaded bills"
        Me.PUDownload.UseVisualStyleBackColor = True
        '
        'PUConfirm
        '
        Me.PUConfirm.AutoSize = True
        Me.PUConfirm.Location = New System.Drawing.Point(28, 45)
        Me.PUConfirm.Name = "PUConfirm"
        Me.PUConfirm.Size = New System.Drawing.Size(168, 18)
        Me.PUConfirm.TabIndex = 2
        Me.PUConfirm.Tag = "CheckField"
        Me.PUConfirm.Text = "Show confirmation screen"
        Me.PUConfirm.UseVisualStyleBackColor = True
        '
        'PUManual
        '
        Me.PUManual.AutoSize = True
        Me.PUManual.Location = New System.Drawing.Point(9, 21)
        Me.PUManual.Name = "PUManual"
        Me.PUManual.Size = New System.Drawing.Size(187, 18)
        Me.PUManual.TabIndex = 1
        Me.PUManual.Tag = "CheckField"
        Me.PUManual.Text = "Process manually entered bills"
        Me.PUManual.UseVisualStyleBackColor = True
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.YearDays)
        Me.GroupBox8.Location = New System.Drawing.Point(751, 68)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(210, 56)
        Me.GroupBox8.TabIndex = 7
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Yearly trading days"
        '
        'YearDays
        '
        Me.YearDays.Location = New System.Drawing.Point(55, 21)
        Me.YearDays.MaxLength = 20
        Me.YearDays.Name = "YearDays"
        Me.YearDays.Size = New System.Drawing.Size(96, 22)
        Me.YearDays.TabIndex = 29
        Me.YearDays.Tag = "NumberField"
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.DefaultAKF)
        Me.GroupBox7.Location = New System.Drawing.Point(751, 6)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(210, 56)
        Me.GroupBox7.TabIndex = 6
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Default account keeping fee"
        '
        'DefaultAKF
        '
        Me.DefaultAKF.Location = New System.Drawing.Point(55, 20)
        Me.DefaultAKF.MaxLength = 20
        Me.DefaultAKF.Name = "DefaultAKF"
        Me.DefaultAKF.Size = New System.Drawing.Size(96, 22)
        Me.DefaultAKF.TabIndex = 29
        Me.DefaultAKF.Tag = "MoneyField"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.LPO)
        Me.GroupBox6.Controls.Add(Me.CalcLPOBut)
        Me.GroupBox6.Location = New System.Drawing.Point(751, 297)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(210, 56)
        Me.GroupBox6.TabIndex = 5
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Last purchase order number"
        '
        'LPO
        '
        Me.LPO.Location = New System.Drawing.Point(55, 21)
        Me.LPO.MaxLength = 50
        Me.LPO.Name = "LPO"
        Me.LPO.Size = New System.Drawing.Size(96, 22)
        Me.LPO.TabIndex = 29
        Me.LPO.Tag = "NumberField"
        '
        'CalcLPOBut
        '
        Me.CalcLPOBut.Image = CType(resources.GetObject("CalcLPOBut.Image"), System.Drawing.Image)
        Me.CalcLPOBut.Location = New System.Drawing.Point(151, 20)
        Me.CalcLPOBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CalcLPOBut.Name = "CalcLPOBut"
        Me.CalcLPOBut.Size = New System.Drawing.Size(27, 24)
        Me.CalcLPOBut.TabIndex = 22
        Me.CalcLPOBut.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.CapSupplier)
        Me.GroupBox5.Controls.Add(Me.CapSupplierID)
        Me.GroupBox5.Controls.Add(Me.ChooseCapSupplierBut)
        Me.GroupBox5.Location = New System.Drawing.Point(479, 301)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(266, 56)
        Me.GroupBox5.TabIndex = 4
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Capricorn supplier"
        '
        'CapSupplier
        '
        Me.CapSupplier.Location = New System.Drawing.Point(12, 21)
        Me.CapSupplier.MaxLength = 100
        Me.CapSupplier.Name = "CapSupplier"
        Me.CapSupplier.ReadOnly = True
        Me.CapSupplier.Size = New System.Drawing.Size(217, 22)
        Me.CapSupplier.TabIndex = 29
        Me.CapSupplier.Tag = ""
        '
        'CapSupplierID
        '
        Me.CapSupplierID.Location = New System.Drawing.Point(166, -7)
        Me.CapSupplierID.MaxLength = 20
        Me.CapSupplierID.Name = "CapSupplierID"
        Me.CapSupplierID.Size = New System.Drawing.Size(74, 22)
        Me.CapSupplierID.TabIndex = 28
        Me.CapSupplierID.Tag = "NumberField"
        Me.CapSupplierID.Visible = False
        '
        'ChooseCapSupplierBut
        '
        Me.ChooseCapSupplierBut.Location = New System.Drawing.Point(229, 20)
        Me.ChooseCapSupplierBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ChooseCapSupplierBut.Name = "ChooseCapSupplierBut"
        Me.ChooseCapSupplierBut.Size = New System.Drawing.Size(27, 24)
        Me.ChooseCapSupplierBut.TabIndex = 22
        Me.ChooseCapSupplierBut.Text = "..."
        Me.ChooseCapSupplierBut.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.CentreLabel2)
        Me.GroupBox4.Controls.Add(Me.Authorise)
        Me.GroupBox4.Controls.Add(Me.SelectAuthoriseBut)
        Me.GroupBox4.Controls.Add(Me.CentreLabel1)
        Me.GroupBox4.Controls.Add(Me.Centre)
        Me.GroupBox4.Controls.Add(Me.CentreID)
        Me.GroupBox4.Controls.Add(Me.AuthoriseID)
        Me.GroupBox4.Controls.Add(Me.SelectCentreBut)
        Me.GroupBox4.Controls.Add(Me.TrackCentre)
        Me.GroupBox4.Location = New System.Drawing.Point(479, 149)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Padding = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.GroupBox4.Size = New System.Drawing.Size(266, 146)
        Me.GroupBox4.TabIndex = 3
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Cost centre"
        '
        'CentreLabel2
        '
        Me.CentreLabel2.AutoSize = True
        Me.CentreLabel2.Location = New System.Drawing.Point(26, 97)
        Me.CentreLabel2.Name = "CentreLabel2"
        Me.CentreLabel2.Size = New System.Drawing.Size(120, 14)
        Me.CentreLabel2.TabIndex = 33
        Me.CentreLabel2.Text = "Default authorisation"
        '
        'Authorise
        '
        Me.Authorise.Location = New System.Drawing.Point(23, 114)
        Me.Authorise.MaxLength = 100
        Me.Authorise.Name = "Authorise"
        Me.Authorise.ReadOnly = True
        Me.Authorise.Size = New System.Drawing.Size(206, 22)
        Me.Authorise.TabIndex = 32
        Me.Authorise.Tag = ""
        '
        'SelectAuthoriseBut
        '
        Me.SelectAuthoriseBut.Location = New System.Drawing.Point(229, 113)
        Me.SelectAuthoriseBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SelectAuthoriseBut.Name = "SelectAuthoriseBut"
        Me.SelectAuthoriseBut.Size = New System.Drawing.Size(27, 24)
        Me.SelectAuthoriseBut.TabIndex = 31
        Me.SelectAuthoriseBut.Text = "..."
        Me.SelectAuthoriseBut.UseVisualStyleBackColor = True
        '
        'CentreLabel1
        '
        Me.CentreLabel1.AutoSize = True
        Me.CentreLabel1.Location = New System.Drawing.Point(26, 49)
        Me.CentreLabel1.Name = "CentreLabel1"
        Me.CentreLabel1.Size = New System.Drawing.Size(113, 14)
        Me.CentreLabel1.TabIndex = 30
        Me.CentreLabel1.Text = "Default cost centre"
        '
        'Centre
        '
        Me.Centre.Location = New System.Drawing.Point(23, 66)
        Me.Centre.MaxLength = 100
        Me.Centre.Name = "Centre"
        Me.Centre.ReadOnly = True
        Me.Centre.Size = New System.Drawing.Size(206, 22)
        Me.Centre.TabIndex = 29
        Me.Centre.Tag = ""
        '
        'CentreID
        '
        Me.CentreID.Location = New System.Drawing.Point(211, 0)
        Me.CentreID.MaxLength = 20
        Me.CentreID.Name = "CentreID"
        Me.CentreID.Size = New System.Drawing.Size(74, 22)
        Me.CentreID.TabIndex = 28
        Me.CentreID.Tag = "NumberField"
        Me.CentreID.Visible = False
        '
        'AuthoriseID
        '
        Me.AuthoriseID.Location = New System.Drawing.Point(211, 28)
        Me.AuthoriseID.MaxLength = 20
        Me.AuthoriseID.Name = "AuthoriseID"
        Me.AuthoriseID.Size = New System.Drawing.Size(74, 22)
        Me.AuthoriseID.TabIndex = 24
        Me.AuthoriseID.Tag = "NumberField"
        Me.AuthoriseID.Visible = False
        '
        'SelectCentreBut
        '
        Me.SelectCentreBut.Location = New System.Drawing.Point(229, 65)
        Me.SelectCentreBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SelectCentreBut.Name = "SelectCentreBut"
        Me.SelectCentreBut.Size = New System.Drawing.Size(27, 24)
        Me.SelectCentreBut.TabIndex = 22
        Me.SelectCentreBut.Text = "..."
        Me.SelectCentreBut.UseVisualStyleBackColor = True
        '
        'TrackCentre
        '
        Me.TrackCentre.AutoSize = True
        Me.TrackCentre.Location = New System.Drawing.Point(9, 21)
        Me.TrackCentre.Name = "TrackCentre"
        Me.TrackCentre.Size = New System.Drawing.Size(123, 18)
        Me.TrackCentre.TabIndex = 1
        Me.TrackCentre.Tag = "CheckField"
        Me.TrackCentre.Text = "Track cost centre"
        Me.TrackCentre.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.LockDateBut)
        Me.GroupBox3.Controls.Add(Me.LockDate)
        Me.GroupBox3.Controls.Add(Me.DateLockCheck)
        Me.GroupBox3.Location = New System.Drawing.Point(479, 92)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Padding = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.GroupBox3.Size = New System.Drawing.Size(266, 51)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Date lock"
        '
        'LockDateBut
        '
        Me.LockDateBut.Location = New System.Drawing.Point(239, 18)
        Me.LockDateBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.LockDateBut.Name = "LockDateBut"
        Me.LockDateBut.Size = New System.Drawing.Size(16, 24)
        Me.LockDateBut.TabIndex = 22
        Me.LockDateBut.UseVisualStyleBackColor = True
        '
        'LockDate
        '
        Me.LockDate.Location = New System.Drawing.Point(166, 19)
        Me.LockDate.MaxLength = 20
        Me.LockDate.Name = "LockDate"
        Me.LockDate.Size = New System.Drawing.Size(73, 22)
        Me.LockDate.TabIndex = 19
        Me.LockDate.Tag = "DateField"
        '
        'DateLockCheck
        '
        Me.DateLockCheck.AutoSize = True
        Me.DateLockCheck.Location = New System.Drawing.Point(9, 21)
        Me.DateLockCheck.Name = "DateLockCheck"
        Me.DateLockCheck.Size = New System.Drawing.Size(154, 18)
        Me.DateLockCheck.TabIndex = 1
        Me.DateLockCheck.Tag = ""
        Me.DateLockCheck.Text = "Date lock on or before:"
        Me.DateLockCheck.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.ManageUsersBut)
        Me.GroupBox2.Controls.Add(Me.Label19)
        Me.GroupBox2.Controls.Add(Me.Label18)
        Me.GroupBox2.Controls.Add(Me.AutoLogout)
        Me.GroupBox2.Controls.Add(Me.SecurityCheck)
        Me.GroupBox2.Location = New System.Drawing.Point(479, 6)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Padding = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.GroupBox2.Size = New System.Drawing.Size(266, 80)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Security"
        '
        'ManageUsersBut
        '
        Me.ManageUsersBut.Image = CType(resources.GetObject("ManageUsersBut.Image"), System.Drawing.Image)
        Me.ManageUsersBut.Location = New System.Drawing.Point(129, 15)
        Me.ManageUsersBut.Name = "ManageUsersBut"
        Me.ManageUsersBut.Size = New System.Drawing.Size(90, 30)
        Me.ManageUsersBut.TabIndex = 22
        Me.ManageUsersBut.Text = "Users..."
        Me.ManageUsersBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ManageUsersBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ManageUsersBut.UseVisualStyleBackColor = True
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(227, 52)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(31, 14)
        Me.Label19.TabIndex = 21
        Me.Label19.Text = "mins"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(26, 52)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(149, 14)
        Me.Label18.TabIndex = 20
        Me.Label18.Text = "Auto-logout when idle for"
        '
        'AutoLogout
        '
        Me.AutoLogout.Location = New System.Drawing.Point(178, 49)
        Me.AutoLogout.MaxLength = 20
        Me.AutoLogout.Name = "AutoLogout"
        Me.AutoLogout.Size = New System.Drawing.Size(40, 22)
        Me.AutoLogout.TabIndex = 19
        Me.AutoLogout.Tag = ""
        '
        'SecurityCheck
        '
        Me.SecurityCheck.AutoSize = True
        Me.SecurityCheck.Location = New System.Drawing.Point(9, 21)
        Me.SecurityCheck.Name = "SecurityCheck"
        Me.SecurityCheck.Size = New System.Drawing.Size(108, 18)
        Me.SecurityCheck.TabIndex = 1
        Me.SecurityCheck.Tag = ""
        Me.SecurityCheck.Text = "Enable security"
        Me.SecurityCheck.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.LoanPrompt)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.ProfitCheckOption)
        Me.GroupBox1.Controls.Add(Me.ProfitCheckOpt)
        Me.GroupBox1.Controls.Add(Me.CheckUN)
        Me.GroupBox1.Controls.Add(Me.ProfitCheck)
        Me.GroupBox1.Controls.Add(Me.HiddenPartWarn)
        Me.GroupBox1.Controls.Add(Me.FutureDateWarn)
        Me.GroupBox1.Controls.Add(Me.EstRemind)
        Me.GroupBox1.Controls.Add(Me.DoCapitaliseWord)
        Me.GroupBox1.Controls.Add(Me.Label16)
        Me.GroupBox1.Controls.Add(Me.RSAContact)
        Me.GroupBox1.Controls.Add(Me.UseEstimatedHours)
        Me.GroupBox1.Controls.Add(Me.CRBTI)
        Me.GroupBox1.Controls.Add(Me.UseCostPerHour)
        Me.GroupBox1.Controls.Add(Me.ServiceText)
        Me.GroupBox1.Controls.Add(Me.InvAutoAlloc)
        Me.GroupBox1.Controls.Add(Me.BuyinsMustHaveJobs)
        Me.GroupBox1.Controls.Add(Me.UseRounding)
        Me.GroupBox1.Controls.Add(Me.RetainPromotions)
        Me.GroupBox1.Controls.Add(Me.ShowVehicleComments)
        Me.GroupBox1.Controls.Add(Me.ShowClientComments)
        Me.GroupBox1.Controls.Add(Me.StepByStep)
        Me.GroupBox1.Controls.Add(Me.AlternativePriceDisplay)
        Me.GroupBox1.Controls.Add(Me.DoCapitalise)
        Me.GroupBox1.Controls.Add(Me.JobCloseAuto)
        Me.GroupBox1.Controls.Add(Me.TrackRSA)
        Me.GroupBox1.Controls.Add(Me.HideServiceHours)
        Me.GroupBox1.Controls.Add(Me.TrackLoyalty)
        Me.GroupBox1.Controls.Add(Me.UseLearning)
        Me.GroupBox1.Location = New System.Drawing.Point(6, 6)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Padding = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.GroupBox1.Size = New System.Drawing.Size(467, 529)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "General options"
        '
        'LoanPrompt
        '
        Me.LoanPrompt.AutoSize = True
        Me.LoanPrompt.Location = New System.Drawing.Point(9, 504)
        Me.LoanPrompt.Name = "LoanPrompt"
        Me.LoanPrompt.Size = New System.Drawing.Size(236, 18)
        Me.LoanPrompt.TabIndex = 29
        Me.LoanPrompt.Tag = "CheckField"
        Me.LoanPrompt.Text = "Prompt for loan car after new booking"
        Me.LoanPrompt.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(218, 463)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(122, 14)
        Me.Label17.TabIndex = 28
        Me.Label17.Text = "Include labour costs?"
        '
        'ProfitCheckOption
        '
        Me.ProfitCheckOption.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ProfitCheckOption.FormattingEnabled = True
        Me.ProfitCheckOption.Items.AddRange(New Object() {"Always ask", "Always yes", "Always no"})
        Me.ProfitCheckOption.Location = New System.Drawing.Point(343, 460)
        Me.ProfitCheckOption.Name = "ProfitCheckOption"
        Me.ProfitCheckOption.Size = New System.Drawing.Size(108, 22)
        Me.ProfitCheckOption.TabIndex = 27
        '
        'ProfitCheckOpt
        '
        Me.ProfitCheckOpt.Location = New System.Drawing.Point(328, 399)
        Me.ProfitCheckOpt.MaxLength = 20
        Me.ProfitCheckOpt.Name = "ProfitCheckOpt"
        Me.ProfitCheckOpt.Size = New System.Drawing.Size(108, 22)
        Me.ProfitCheckOpt.TabIndex = 26
        Me.ProfitCheckOpt.Tag = "NumberField"
        Me.ProfitCheckOpt.Visible = False
        '
        'CheckUN
        '
        Me.CheckUN.AutoSize = True
        Me.CheckUN.Location = New System.Drawing.Point(9, 483)
        Me.CheckUN.Name = "CheckUN"
        Me.CheckUN.Size = New System.Drawing.Size(454, 18)
        Me.CheckUN.TabIndex = 25
        Me.CheckUN.Tag = "CheckField"
        Me.CheckUN.Text = "Check for unallocated payments and unapplied credits  when making a receipt"
        Me.CheckUN.UseVisualStyleBackColor = True
        '
        'ProfitCheck
        '
        Me.ProfitCheck.AutoSize = True
        Me.ProfitCheck.Location = New System.Drawing.Point(9, 462)
        Me.ProfitCheck.Name = "ProfitCheck"
        Me.ProfitCheck.Size = New System.Drawing.Size(197, 18)
        Me.ProfitCheck.TabIndex = 24
        Me.ProfitCheck.Tag = "CheckField"
        Me.ProfitCheck.Text = "Proft report check on job close"
        Me.ProfitCheck.UseVisualStyleBackColor = True
        '
        'HiddenPartWarn
        '
        Me.HiddenPartWarn.AutoSize = True
        Me.HiddenPartWarn.Location = New System.Drawing.Point(9, 441)
        Me.HiddenPartWarn.Name = "HiddenPartWarn"
        Me.HiddenPartWarn.Size = New System.Drawing.Size(266, 18)
        Me.HiddenPartWarn.TabIndex = 23
        Me.HiddenPartWarn.Tag = "CheckField"
        Me.HiddenPartWarn.Text = "Warn when adding hidden parts to job card"
        Me.HiddenPartWarn.UseVisualStyleBackColor = True
        '
        'FutureDateWarn
        '
        Me.FutureDateWarn.AutoSize = True
        Me.FutureDateWarn.Location = New System.Drawing.Point(9, 420)
        Me.FutureDateWarn.Name = "FutureDateWarn"
        Me.FutureDateWarn.Size = New System.Drawing.Size(217, 18)
        Me.FutureDateWarn.TabIndex = 22
        Me.FutureDateWarn.Tag = "CheckField"
        Me.FutureDateWarn.Text = "Warn for future dated transactions"
        Me.FutureDateWarn.UseVisualStyleBackColor = True
        '
        'EstRemind
        '
        Me.EstRemind.AutoSize = True
        Me.EstRemind.Location = New System.Drawing.Point(9, 399)
        Me.EstRemind.Name = "EstRemind"
        Me.EstRemind.Size = New System.Drawing.Size(313, 18)
        Me.EstRemind.TabIndex = 21
        Me.EstRemind.Tag = "CheckField"
        Me.EstRemind.Text = "Estimated hours reminder for jobs over multiple days"
        Me.EstRemind.UseVisualStyleBackColor = True
        '
        'DoCapitaliseWord
        '
        Me.DoCapitaliseWord.AutoSize = True
        Me.DoCapitaliseWord.Location = New System.Drawing.Point(184, 126)
        Me.DoCapitaliseWord.Name = "DoCapitaliseWord"
        Me.DoCapitaliseWord.Size = New System.Drawing.Size(138, 18)
        Me.DoCapitaliseWord.TabIndex = 20
        Me.DoCapitaliseWord.Tag = "CheckField"
        Me.DoCapitaliseWord.Text = "Apply to every word"
        Me.DoCapitaliseWord.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(117, 85)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(121, 14)
        Me.Label16.TabIndex = 19
        Me.Label16.Text = "RSA contact number"
        '
        'RSAContact
        '
        Me.RSAContact.Location = New System.Drawing.Point(241, 80)
        Me.RSAContact.MaxLength = 100
        Me.RSAContact.Name = "RSAContact"
        Me.RSAContact.Size = New System.Drawing.Size(113, 22)
        Me.RSAContact.TabIndex = 18
        Me.RSAContact.Tag = "TextField"
        '
        'UseEstimatedHours
        '
        Me.UseEstimatedHours.AutoSize = True
        Me.UseEstimatedHours.Location = New System.Drawing.Point(9, 378)
        Me.UseEstimatedHours.Name = "UseEstimatedHours"
        Me.UseEstimatedHours.Size = New System.Drawing.Size(281, 18)
        Me.UseEstimatedHours.TabIndex = 17
        Me.UseEstimatedHours.Tag = "CheckField"
        Me.UseEstimatedHours.Text = "Calculate diary tech time from estimated hours"
        Me.UseEstimatedHours.UseVisualStyleBackColor = True
        '
        'CRBTI
        '
        Me.CRBTI.AutoSize = True
        Me.CRBTI.Location = New System.Drawing.Point(9, 357)
        Me.CRBTI.Name = "CRBTI"
        Me.CRBTI.Size = New System.Drawing.Size(256, 18)
        Me.CRBTI.TabIndex = 16
        Me.CRBTI.Tag = "CheckField"
        Me.CRBTI.Text = "Insert carriage return between text items"
        Me.CRBTI.UseVisualStyleBackColor = True
        '
        'UseCostPerHour
        '
        Me.UseCostPerHour.AutoSize = True
        Me.UseCostPerHour.Location = New System.Drawing.Point(9, 336)
        Me.UseCostPerHour.Name = "UseCostPerHour"
        Me.UseCostPerHour.Size = New System.Drawing.Size(271, 18)
        Me.UseCostPerHour.TabIndex = 15
        Me.UseCostPerHour.Tag = "CheckField"
        Me.UseCostPerHour.Text = "Use employee cost per hour for profit report"
        Me.UseCostPerHour.UseVisualStyleBackColor = True
        '
        'ServiceText
        '
        Me.ServiceText.AutoSize = True
        Me.ServiceText.Location = New System.Drawing.Point(9, 315)
        Me.ServiceText.Name = "ServiceText"
        Me.ServiceText.Size = New System.Drawing.Size(306, 18)
        Me.ServiceText.TabIndex = 14
        Me.ServiceText.Tag = "CheckField"
        Me.ServiceText.Text = "Service text goes to service comments on job card"
        Me.ServiceText.UseVisualStyleBackColor = True
        '
        'InvAutoAlloc
        '
        Me.InvAutoAlloc.AutoSize = True
        Me.InvAutoAlloc.Location = New System.Drawing.Point(9, 294)
        Me.InvAutoAlloc.Name = "InvAutoAlloc"
        Me.InvAutoAlloc.Size = New System.Drawing.Size(258, 18)
        Me.InvAutoAlloc.TabIndex = 13
        Me.InvAutoAlloc.Tag = "CheckField"
        Me.InvAutoAlloc.Text = "Inventory is automatically allocated to jobs"
        Me.InvAutoAlloc.UseVisualStyleBackColor = True
        '
        'BuyinsMustHaveJobs
        '
        Me.BuyinsMustHaveJobs.AutoSize = True
        Me.BuyinsMustHaveJobs.Location = New System.Drawing.Point(9, 273)
        Me.BuyinsMustHaveJobs.Name = "BuyinsMustHaveJobs"
        Me.BuyinsMustHaveJobs.Size = New System.Drawing.Size(209, 18)
        Me.BuyinsMustHaveJobs.TabIndex = 12
        Me.BuyinsMustHaveJobs.Tag = "CheckField"
        Me.BuyinsMustHaveJobs.Text = "Buy-Ins must be allocated to jobs"
        Me.BuyinsMustHaveJobs.UseVisualStyleBackColor = True
        '
        'UseRounding
        '
        Me.UseRounding.AutoSize = True
        Me.UseRounding.Location = New System.Drawing.Point(9, 252)
        Me.UseRounding.Name = "UseRounding"
        Me.UseRounding.Size = New System.Drawing.Size(162, 18)
        Me.UseRounding.TabIndex = 11
        Me.UseRounding.Tag = "CheckField"
        Me.UseRounding.Text = "Use rounding on invoices"
        Me.UseRounding.UseVisualStyleBackColor = True
        '
        'RetainPromotions
        '
        Me.RetainPromotions.AutoSize = True
        Me.RetainPromotions.Location = New System.Drawing.Point(9, 231)
        Me.RetainPromotions.Name = "RetainPromotions"
        Me.RetainPromotions.Size = New System.Drawing.Size(245, 18)
        Me.RetainPromotions.TabIndex = 10
        Me.RetainPromotions.Tag = "CheckField"
        Me.RetainPromotions.Text = "Retain previous promotions for bookings"
        Me.RetainPromotions.UseVisualStyleBackColor = True
        '
        'ShowVehicleComments
        '
        Me.ShowVehicleComments.AutoSize = True
        Me.ShowVehicleComments.Location = New System.Drawing.Point(9, 210)
        Me.ShowVehicleComments.Name = "ShowVehicleComments"
        Me.ShowVehicleComments.Size = New System.Drawing.Size(249, 18)
        Me.ShowVehicleComments.TabIndex = 9
        Me.ShowVehicleComments.Tag = "CheckField"
        Me.ShowVehicleComments.Text = "Show vehicle comments during bookings"
        Me.ShowVehicleComments.UseVisualStyleBackColor = True
        '
        'ShowClientComments
        '
        Me.ShowClientComments.AutoSize = True
        Me.ShowClientComments.Location = New System.Drawing.Point(9, 189)
        Me.ShowClientComments.Name = "ShowClientComments"
        Me.ShowClientComments.Size = New System.Drawing.Size(241, 18)
        Me.ShowClientComments.TabIndex = 8
        Me.ShowClientComments.Tag = "CheckField"
        Me.ShowClientComments.Text = "Show client comments during bookings"
        Me.ShowClientComments.UseVisualStyleBackColor = True
        '
        'StepByStep
        '
        Me.StepByStep.AutoSize = True
        Me.StepByStep.Location = New System.Drawing.Point(9, 168)
        Me.StepByStep.Name = "StepByStep"
        Me.StepByStep.Size = New System.Drawing.Size(189, 18)
        Me.StepByStep.TabIndex = 7
        Me.StepByStep.Tag = "CheckField"
        Me.StepByStep.Text = "Step by step booking process"
        Me.StepByStep.UseVisualStyleBackColor = True
        '
        'AlternativePriceDisplay
        '
        Me.AlternativePriceDisplay.AutoSize = True
        Me.AlternativePriceDisplay.Location = New System.Drawing.Point(9, 147)
        Me.AlternativePriceDisplay.Name = "AlternativePriceDisplay"
        Me.AlternativePriceDisplay.Size = New System.Drawing.Size(278, 18)
        Me.AlternativePriceDisplay.TabIndex = 6
        Me.AlternativePriceDisplay.Tag = "CheckField"
        Me.AlternativePriceDisplay.Text = "Alternate price display in parts and service lists"
        Me.AlternativePriceDisplay.UseVisualStyleBackColor = True
        '
        'DoCapitalise
        '
        Me.DoCapitalise.AutoSize = True
        Me.DoCapitalise.Location = New System.Drawing.Point(9, 126)
        Me.DoCapitalise.Name = "DoCapitalise"
        Me.DoCapitalise.Size = New System.Drawing.Size(151, 18)
        Me.DoCapitalise.TabIndex = 5
        Me.DoCapitalise.Tag = "CheckField"
        Me.DoCapitalise.Text = "Auto-format text fields"
        Me.DoCapitalise.UseVisualStyleBackColor = True
        '
        'JobCloseAuto
        '
        Me.JobCloseAuto.AutoSize = True
        Me.JobCloseAuto.Location = New System.Drawing.Point(9, 105)
        Me.JobCloseAuto.Name = "JobCloseAuto"
        Me.JobCloseAuto.Size = New System.Drawing.Size(183, 18)
        Me.JobCloseAuto.TabIndex = 4
        Me.JobCloseAuto.Tag = "CheckField"
        Me.JobCloseAuto.Text = "Auto-procedure on job close"
        Me.JobCloseAuto.UseVisualStyleBackColor = True
        '
        'TrackRSA
        '
        Me.TrackRSA.AutoSize = True
        Me.TrackRSA.Location = New System.Drawing.Point(9, 84)
        Me.TrackRSA.Name = "TrackRSA"
        Me.TrackRSA.Size = New System.Drawing.Size(82, 18)
        Me.TrackRSA.TabIndex = 3
        Me.TrackRSA.Tag = "CheckField"
        Me.TrackRSA.Text = "Track RSA"
        Me.TrackRSA.UseVisualStyleBackColor = True
        '
        'HideServiceHours
        '
        Me.HideServiceHours.AutoSize = True
        Me.HideServiceHours.Location = New System.Drawing.Point(9, 63)
        Me.HideServiceHours.Name = "HideServiceHours"
        Me.HideServiceHours.Size = New System.Drawing.Size(195, 18)
        Me.HideServiceHours.TabIndex = 2
        Me.HideServiceHours.Tag = "CheckField"
        Me.HideServiceHours.Text = "Hide hours on service (default)"
        Me.HideServiceHours.UseVisualStyleBackColor = True
        '
        'TrackLoyalty
        '
        Me.TrackLoyalty.AutoSize = True
        Me.TrackLoyalty.Location = New System.Drawing.Point(9, 42)
        Me.TrackLoyalty.Name = "TrackLoyalty"
        Me.TrackLoyalty.Size = New System.Drawing.Size(131, 18)
        Me.TrackLoyalty.TabIndex = 1
        Me.TrackLoyalty.Tag = "CheckField"
        Me.TrackLoyalty.Text = "Track loyalty points"
        Me.TrackLoyalty.UseVisualStyleBackColor = True
        '
        'UseLearning
        '
        Me.UseLearning.AutoSize = True
        Me.UseLearning.Location = New System.Drawing.Point(9, 21)
        Me.UseLearning.Name = "UseLearning"
        Me.UseLearning.Size = New System.Drawing.Size(262, 18)
        Me.UseLearning.TabIndex = 0
        Me.UseLearning.Tag = "CheckField"
        Me.UseLearning.Text = "Keep track of service parts for make/model"
        Me.UseLearning.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GroupBox23)
        Me.TabPage2.Controls.Add(Me.GroupBox22)
        Me.TabPage2.Controls.Add(Me.GroupBox21)
        Me.TabPage2.Controls.Add(Me.GroupBox20)
        Me.TabPage2.Controls.Add(Me.GroupBox19)
        Me.TabPage2.Controls.Add(Me.GroupBox18)
        Me.TabPage2.Controls.Add(Me.GroupBox17)
        Me.TabPage2.Controls.Add(Me.GroupBox16)
        Me.TabPage2.Controls.Add(Me.GroupBox15)
        Me.TabPage2.Controls.Add(Me.GroupBox14)
        Me.TabPage2.Controls.Add(Me.GroupBox13)
        Me.TabPage2.Controls.Add(Me.GroupBox12)
        Me.TabPage2.Location = New System.Drawing.Point(4, 23)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Size = New System.Drawing.Size(976, 543)
        Me.TabPage2.TabIndex = 2
        Me.TabPage2.Text = "Accounts"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'GroupBox23
        '
        Me.GroupBox23.Controls.Add(Me.SuperPayFreq)
        Me.GroupBox23.Controls.Add(Me.SuperMonthCombo)
        Me.GroupBox23.Controls.Add(Me.SuperDayCombo)
        Me.GroupBox23.Controls.Add(Me.Label38)
        Me.GroupBox23.Controls.Add(Me.Label39)
        Me.GroupBox23.Controls.Add(Me.SuperPayDate)
        Me.GroupBox23.Location = New System.Drawing.Point(677, 372)
        Me.GroupBox23.Name = "GroupBox23"
        Me.GroupBox23.Padding = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.GroupBox23.Size = New System.Drawing.Size(283, 81)
        Me.GroupBox23.TabIndex = 17
        Me.GroupBox23.TabStop = False
        Me.GroupBox23.Text = "Super payment schedule"
        '
        'SuperPayFreq
        '
        Me.SuperPayFreq.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SuperPayFreq.FormattingEnabled = True
        Me.SuperPayFreq.Items.AddRange(New Object() {"", "Monthly", "Quarterly"})
        Me.SuperPayFreq.Location = New System.Drawing.Point(83, 49)
        Me.SuperPayFreq.Name = "SuperPayFreq"
        Me.SuperPayFreq.Size = New System.Drawing.Size(102, 22)
        Me.SuperPayFreq.TabIndex = 36
        Me.SuperPayFreq.Tag = "TextField"
        '
        'SuperMonthCombo
        '
        Me.SuperMonthCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SuperMonthCombo.FormattingEnabled = True
        Me.SuperMonthCombo.Items.AddRange(New Object() {"Always ask", "Always yes", "Always no"})
        Me.SuperMonthCombo.Location = New System.Drawing.Point(159, 21)
        Me.SuperMonthCombo.Name = "SuperMonthCombo"
        Me.SuperMonthCombo.Size = New System.Drawing.Size(102, 22)
        Me.SuperMonthCombo.TabIndex = 35
        '
        'SuperDayCombo
        '
        Me.SuperDayCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SuperDayCombo.FormattingEnabled = True
        Me.SuperDayCombo.Items.AddRange(New Object() {"Always ask", "Always yes", "Always no"})
        Me.SuperDayCombo.Location = New System.Drawing.Point(83, 21)
        Me.SuperDayCombo.Name = "SuperDayCombo"
        Me.SuperDayCombo.Size = New System.Drawing.Size(70, 22)
        Me.SuperDayCombo.TabIndex = 34
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(9, 24)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(68, 14)
        Me.Label38.TabIndex = 33
        Me.Label38.Text = "Day/month"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Location = New System.Drawing.Point(9, 52)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(64, 14)
        Me.Label39.TabIndex = 30
        Me.Label39.Text = "Frequency"
        '
        'SuperPayDate
        '
        Me.SuperPayDate.Location = New System.Drawing.Point(187, 49)
        Me.SuperPayDate.MaxLength = 20
        Me.SuperPayDate.Name = "SuperPayDate"
        Me.SuperPayDate.Size = New System.Drawing.Size(74, 22)
        Me.SuperPayDate.TabIndex = 24
        Me.SuperPayDate.Tag = "DateField"
        Me.SuperPayDate.Visible = False
        '
        'GroupBox22
        '
        Me.GroupBox22.Controls.Add(Me.PPMediaTypeID)
        Me.GroupBox22.Controls.Add(Me.PPMedia)
        Me.GroupBox22.Controls.Add(Me.Label40)
        Me.GroupBox22.Controls.Add(Me.Label41)
        Me.GroupBox22.Controls.Add(Me.PPAccount)
        Me.GroupBox22.Controls.Add(Me.PPAccountID)
        Me.GroupBox22.Controls.Add(Me.SelectPPAccBut)
        Me.GroupBox22.Location = New System.Drawing.Point(677, 285)
        Me.GroupBox22.Name = "GroupBox22"
        Me.GroupBox22.Padding = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.GroupBox22.Size = New System.Drawing.Size(283, 81)
        Me.GroupBox22.TabIndex = 16
        Me.GroupBox22.TabStop = False
        Me.GroupBox22.Text = "Default payroll payment"
        '
        'PPMediaTypeID
        '
        Me.PPMediaTypeID.Location = New System.Drawing.Point(176, 21)
        Me.PPMediaTypeID.MaxLength = 20
        Me.PPMediaTypeID.Name = "PPMediaTypeID"
        Me.PPMediaTypeID.Size = New System.Drawing.Size(74, 22)
        Me.PPMediaTypeID.TabIndex = 35
        Me.PPMediaTypeID.Tag = "NumberField"
        Me.PPMediaTypeID.Visible = False
        '
        'PPMedia
        '
        Me.PPMedia.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PPMedia.FormattingEnabled = True
        Me.PPMedia.Items.AddRange(New Object() {"Always ask", "Always yes", "Always no"})
        Me.PPMedia.Location = New System.Drawing.Point(71, 21)
        Me.PPMedia.Name = "PPMedia"
        Me.PPMedia.Size = New System.Drawing.Size(99, 22)
        Me.PPMedia.TabIndex = 34
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Location = New System.Drawing.Point(9, 24)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(38, 14)
        Me.Label40.TabIndex = 33
        Me.Label40.Text = "Media"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Location = New System.Drawing.Point(9, 52)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(53, 14)
        Me.Label41.TabIndex = 30
        Me.Label41.Text = "Account"
        '
        'PPAccount
        '
        Me.PPAccount.Location = New System.Drawing.Point(71, 49)
        Me.PPAccount.MaxLength = 100
        Me.PPAccount.Name = "PPAccount"
        Me.PPAccount.ReadOnly = True
        Me.PPAccount.Size = New System.Drawing.Size(179, 22)
        Me.PPAccount.TabIndex = 29
        Me.PPAccount.Tag = ""
        '
        'PPAccountID
        '
        Me.PPAccountID.Location = New System.Drawing.Point(256, 22)
        Me.PPAccountID.MaxLength = 20
        Me.PPAccountID.Name = "PPAccountID"
        Me.PPAccountID.Size = New System.Drawing.Size(74, 22)
        Me.PPAccountID.TabIndex = 24
        Me.PPAccountID.Tag = "NumberField"
        Me.PPAccountID.Visible = False
        '
        'SelectPPAccBut
        '
        Me.SelectPPAccBut.Location = New System.Drawing.Point(250, 48)
        Me.SelectPPAccBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SelectPPAccBut.Name = "SelectPPAccBut"
        Me.SelectPPAccBut.Size = New System.Drawing.Size(27, 24)
        Me.SelectPPAccBut.TabIndex = 22
        Me.SelectPPAccBut.Text = "..."
        Me.SelectPPAccBut.UseVisualStyleBackColor = True
        '
        'GroupBox21
        '
        Me.GroupBox21.Controls.Add(Me.ShowEmployeeSuper)
        Me.GroupBox21.Controls.Add(Me.ShowEmployerSuper)
        Me.GroupBox21.Location = New System.Drawing.Point(677, 206)
        Me.GroupBox21.Name = "GroupBox21"
        Me.GroupBox21.Padding = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.GroupBox21.Size = New System.Drawing.Size(283, 73)
        Me.GroupBox21.TabIndex = 15
        Me.GroupBox21.TabStop = False
        Me.GroupBox21.Text = "PAYG payment summaries"
        '
        'ShowEmployeeSuper
        '
        Me.ShowEmployeeSuper.AutoSize = True
        Me.ShowEmployeeSuper.Location = New System.Drawing.Point(15, 44)
    End Sub

End Class
