Partial Class ControlForm
    Inherits MyBaseFormClass

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ControlForm))
        Me.GroupBox25.Controls.Add(Me.JobCardLayout)
        Me.GroupBox25.Location = New System.Drawing.Point(304, 37)
        Me.GroupBox25.Name = "GroupBox25"
        Me.GroupBox25.Padding = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.GroupBox25.Size = New System.Drawing.Size(193, 53)
        Me.GroupBox25.TabIndex = 1
        Me.GroupBox25.TabStop = False
        Me.GroupBox25.Text = "Job card layout"
        '
        'JobCardLayout
        '
        Me.JobCardLayout.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.JobCardLayout.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.JobCardLayout.FormattingEnabled = True
        Me.JobCardLayout.Items.AddRange(New Object() {"Type 1", "Type 2"})
        Me.JobCardLayout.Location = New System.Drawing.Point(9, 21)
        Me.JobCardLayout.Name = "JobCardLayout"
        Me.JobCardLayout.Size = New System.Drawing.Size(173, 22)
        Me.JobCardLayout.TabIndex = 0
        '
        'GroupBox24
        '
        Me.GroupBox24.Controls.Add(Me.Startup)
        Me.GroupBox24.Location = New System.Drawing.Point(45, 37)
        Me.GroupBox24.Name = "GroupBox24"
        Me.GroupBox24.Padding = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.GroupBox24.Size = New System.Drawing.Size(218, 53)
        Me.GroupBox24.TabIndex = 0
        Me.GroupBox24.TabStop = False
        Me.GroupBox24.Text = "Program startup"
        '
        'Startup
        '
        Me.Startup.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Startup.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Startup.FormattingEnabled = True
        Me.Startup.Items.AddRange(New Object() {"Blank", "Job view", "Task view", "Sales screen"})
        Me.Startup.Location = New System.Drawing.Point(9, 21)
        Me.Startup.Name = "Startup"
        Me.Startup.Size = New System.Drawing.Size(198, 22)
        Me.Startup.TabIndex = 0
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.GroupBox39)
        Me.TabPage4.Controls.Add(Me.CustomEmailsButton)
        Me.TabPage4.Controls.Add(Me.GroupBox38)
        Me.TabPage4.Controls.Add(Me.GroupBox37)
        Me.TabPage4.Controls.Add(Me.GroupBox36)
        Me.TabPage4.Controls.Add(Me.GroupBox35)
        Me.TabPage4.Controls.Add(Me.GroupBox34)
        Me.TabPage4.Controls.Add(Me.TabControl2)
        Me.TabPage4.Controls.Add(Me.MyACBut)
        Me.TabPage4.Controls.Add(Me.NodeBut)
        Me.TabPage4.Controls.Add(Me.GroupBox33)
        Me.TabPage4.Controls.Add(Me.GroupBox32)
        Me.TabPage4.Location = New System.Drawing.Point(4, 23)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(976, 543)
        Me.TabPage4.TabIndex = 4
        Me.TabPage4.Text = "Online settings"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'GroupBox39
        '
        Me.GroupBox39.Controls.Add(Me.Label53)
        Me.GroupBox39.Controls.Add(Me.VVKey)
        Me.GroupBox39.Location = New System.Drawing.Point(680, 423)
        Me.GroupBox39.Name = "GroupBox39"
        Me.GroupBox39.Padding = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.GroupBox39.Size = New System.Drawing.Size(282, 52)
        Me.GroupBox39.TabIndex = 65
        Me.GroupBox39.TabStop = False
        Me.GroupBox39.Text = "Vehicle visuals"
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.Location = New System.Drawing.Point(12, 24)
        Me.Label53.Name = "Label53"
        Me.Label53.Size = New System.Drawing.Size(49, 14)
        Me.Label53.TabIndex = 41
        Me.Label53.Text = "API key"
        '
        'VVKey
        '
        Me.VVKey.Location = New System.Drawing.Point(67, 21)
        Me.VVKey.MaxLength = 100
        Me.VVKey.Name = "VVKey"
        Me.VVKey.Size = New System.Drawing.Size(204, 22)
        Me.VVKey.TabIndex = 36
        Me.VVKey.Tag = "TextField"
        '
        'CustomEmailsButton
        '
        Me.CustomEmailsButton.Image = CType(resources.GetObject("CustomEmailsButton.Image"), System.Drawing.Image)
        Me.CustomEmailsButton.Location = New System.Drawing.Point(408, 462)
        Me.CustomEmailsButton.Name = "CustomEmailsButton"
        Me.CustomEmailsButton.Size = New System.Drawing.Size(205, 30)
        Me.CustomEmailsButton.TabIndex = 64
        Me.CustomEmailsButton.Text = "Custom emails..."
        Me.CustomEmailsButton.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CustomEmailsButton.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.CustomEmailsButton.UseVisualStyleBackColor = True
        '
        'GroupBox38
        '
        Me.GroupBox38.Controls.Add(Me.EditEEBut)
        Me.GroupBox38.Controls.Add(Me.EnhancedResponse)
        Me.GroupBox38.Controls.Add(Me.DBEnhancedEmails)
        Me.GroupBox38.Location = New System.Drawing.Point(680, 339)
        Me.GroupBox38.Name = "GroupBox38"
        Me.GroupBox38.Padding = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.GroupBox38.Size = New System.Drawing.Size(282, 78)
        Me.GroupBox38.TabIndex = 63
        Me.GroupBox38.TabStop = False
        Me.GroupBox38.Text = "Enhanced emails"
        '
        'EditEEBut
        '
        Me.EditEEBut.Location = New System.Drawing.Point(248, 17)
        Me.EditEEBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.EditEEBut.Name = "EditEEBut"
        Me.EditEEBut.Size = New System.Drawing.Size(27, 24)
        Me.EditEEBut.TabIndex = 31
        Me.EditEEBut.Text = "..."
        Me.EditEEBut.UseVisualStyleBackColor = True
        '
        'EnhancedResponse
        '
        Me.EnhancedResponse.AutoSize = True
        Me.EnhancedResponse.Location = New System.Drawing.Point(12, 45)
        Me.EnhancedResponse.Name = "EnhancedResponse"
        Me.EnhancedResponse.Size = New System.Drawing.Size(226, 18)
        Me.EnhancedResponse.TabIndex = 1
        Me.EnhancedResponse.Tag = ""
        Me.EnhancedResponse.Text = "Check for responses on this machine"
        Me.EnhancedResponse.UseVisualStyleBackColor = True
        '
        'DBEnhancedEmails
        '
        Me.DBEnhancedEmails.AutoSize = True
        Me.DBEnhancedEmails.Location = New System.Drawing.Point(12, 21)
        Me.DBEnhancedEmails.Name = "DBEnhancedEmails"
        Me.DBEnhancedEmails.Size = New System.Drawing.Size(228, 18)
        Me.DBEnhancedEmails.TabIndex = 0
        Me.DBEnhancedEmails.Tag = "CheckField"
        Me.DBEnhancedEmails.Text = "Enable enhanced emails for database"
        Me.DBEnhancedEmails.UseVisualStyleBackColor = True
        '
        'GroupBox37
        '
        Me.GroupBox37.Controls.Add(Me.CSSCheck)
        Me.GroupBox37.Location = New System.Drawing.Point(680, 282)
        Me.GroupBox37.Name = "GroupBox37"
        Me.GroupBox37.Padding = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.GroupBox37.Size = New System.Drawing.Size(282, 51)
        Me.GroupBox37.TabIndex = 62
        Me.GroupBox37.TabStop = False
        Me.GroupBox37.Text = "Customer satisfaction surveys"
        '
        'CSSCheck
        '
        Me.CSSCheck.AutoSize = True
        Me.CSSCheck.Location = New System.Drawing.Point(12, 21)
        Me.CSSCheck.Name = "CSSCheck"
        Me.CSSCheck.Size = New System.Drawing.Size(221, 18)
        Me.CSSCheck.TabIndex = 1
        Me.CSSCheck.Tag = ""
        Me.CSSCheck.Text = "Prompt to send survey on job close"
        Me.CSSCheck.UseVisualStyleBackColor = True
        '
        'GroupBox36
        '
        Me.GroupBox36.Controls.Add(Me.RemoteBookings)
        Me.GroupBox36.Location = New System.Drawing.Point(680, 226)
        Me.GroupBox36.Name = "GroupBox36"
        Me.GroupBox36.Padding = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.GroupBox36.Size = New System.Drawing.Size(282, 50)
        Me.GroupBox36.TabIndex = 61
        Me.GroupBox36.TabStop = False
        Me.GroupBox36.Text = "Remote bookings"
        '
        'RemoteBookings
        '
        Me.RemoteBookings.AutoSize = True
        Me.RemoteBookings.Location = New System.Drawing.Point(12, 21)
        Me.RemoteBookings.Name = "RemoteBookings"
        Me.RemoteBookings.Size = New System.Drawing.Size(247, 18)
        Me.RemoteBookings.TabIndex = 1
        Me.RemoteBookings.Tag = ""
        Me.RemoteBookings.Text = "Check for site messages on this machine"
        Me.RemoteBookings.UseVisualStyleBackColor = True
        '
        'GroupBox35
        '
        Me.GroupBox35.Controls.Add(Me.RemoteGroup)
        Me.GroupBox35.Controls.Add(Me.RemoveRemoteBut)
        Me.GroupBox35.Controls.Add(Me.AddRemoteBut)
        Me.GroupBox35.Controls.Add(Me.RemoteList)
        Me.GroupBox35.Controls.Add(Me.RemoteListen)
        Me.GroupBox35.Location = New System.Drawing.Point(680, 90)
        Me.GroupBox35.Name = "GroupBox35"
        Me.GroupBox35.Padding = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.GroupBox35.Size = New System.Drawing.Size(282, 130)
        Me.GroupBox35.TabIndex = 60
        Me.GroupBox35.TabStop = False
        Me.GroupBox35.Text = "Remote group"
        '
        'RemoteGroup
        '
        Me.RemoteGroup.Location = New System.Drawing.Point(53, 48)
        Me.RemoteGroup.MaxLength = 100
        Me.RemoteGroup.Name = "RemoteGroup"
        Me.RemoteGroup.Size = New System.Drawing.Size(109, 22)
        Me.RemoteGroup.TabIndex = 20
        Me.RemoteGroup.Tag = "TextField"
        Me.RemoteGroup.Visible = False
        '
        'RemoveRemoteBut
        '
        Me.RemoveRemoteBut.Image = CType(resources.GetObject("RemoveRemoteBut.Image"), System.Drawing.Image)
        Me.RemoveRemoteBut.Location = New System.Drawing.Point(182, 65)
        Me.RemoveRemoteBut.Name = "RemoveRemoteBut"
        Me.RemoveRemoteBut.Size = New System.Drawing.Size(90, 30)
        Me.RemoveRemoteBut.TabIndex = 4
        Me.RemoveRemoteBut.Text = "Remove"
        Me.RemoveRemoteBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RemoveRemoteBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.RemoveRemoteBut.UseVisualStyleBackColor = True
        '
        'AddRemoteBut
        '
        Me.AddRemoteBut.Image = CType(resources.GetObject("AddRemoteBut.Image"), System.Drawing.Image)
        Me.AddRemoteBut.Location = New System.Drawing.Point(182, 21)
        Me.AddRemoteBut.Name = "AddRemoteBut"
        Me.AddRemoteBut.Size = New System.Drawing.Size(90, 30)
        Me.AddRemoteBut.TabIndex = 3
        Me.AddRemoteBut.Text = "Add"
        Me.AddRemoteBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.AddRemoteBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.AddRemoteBut.UseVisualStyleBackColor = True
        '
        'RemoteList
        '
        Me.RemoteList.FormattingEnabled = True
        Me.RemoteList.ItemHeight = 14
        Me.RemoteList.Location = New System.Drawing.Point(12, 21)
        Me.RemoteList.Name = "RemoteList"
        Me.RemoteList.Size = New System.Drawing.Size(164, 74)
        Me.RemoteList.TabIndex = 2
        '
        'RemoteListen
        '
        Me.RemoteListen.AutoSize = True
        Me.RemoteListen.Location = New System.Drawing.Point(12, 101)
        Me.RemoteListen.Name = "RemoteListen"
        Me.RemoteListen.Size = New System.Drawing.Size(264, 18)
        Me.RemoteListen.TabIndex = 1
        Me.RemoteListen.Tag = ""
        Me.RemoteListen.Text = "Check for remote enquiries on this machine"
        Me.RemoteListen.UseVisualStyleBackColor = True
        '
        'GroupBox34
        '
        Me.GroupBox34.Controls.Add(Me.SiteMessages)
        Me.GroupBox34.Controls.Add(Me.DBSiteMessages)
        Me.GroupBox34.Location = New System.Drawing.Point(680, 6)
        Me.GroupBox34.Name = "GroupBox34"
        Me.GroupBox34.Padding = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.GroupBox34.Size = New System.Drawing.Size(282, 78)
        Me.GroupBox34.TabIndex = 59
        Me.GroupBox34.TabStop = False
        Me.GroupBox34.Text = "Site messages"
        '
        'SiteMessages
        '
        Me.SiteMessages.AutoSize = True
        Me.SiteMessages.Location = New System.Drawing.Point(12, 49)
        Me.SiteMessages.Name = "SiteMessages"
        Me.SiteMessages.Size = New System.Drawing.Size(247, 18)
        Me.SiteMessages.TabIndex = 1
        Me.SiteMessages.Tag = ""
        Me.SiteMessages.Text = "Check for site messages on this machine"
        Me.SiteMessages.UseVisualStyleBackColor = True
        '
        'DBSiteMessages
        '
        Me.DBSiteMessages.AutoSize = True
        Me.DBSiteMessages.Location = New System.Drawing.Point(12, 21)
        Me.DBSiteMessages.Name = "DBSiteMessages"
        Me.DBSiteMessages.Size = New System.Drawing.Size(236, 18)
        Me.DBSiteMessages.TabIndex = 0
        Me.DBSiteMessages.Tag = "CheckField"
        Me.DBSiteMessages.Text = "Enable site messages for this database"
        Me.DBSiteMessages.UseVisualStyleBackColor = True
        '
        'TabControl2
        '
        Me.TabControl2.Controls.Add(Me.RepcoTab)
        Me.TabControl2.Controls.Add(Me.NAPATab)
        Me.TabControl2.Controls.Add(Me.BursonTab)
        Me.TabControl2.ItemSize = New System.Drawing.Size(100, 19)
        Me.TabControl2.Location = New System.Drawing.Point(359, 13)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.Size = New System.Drawing.Size(308, 431)
        Me.TabControl2.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabControl2.TabIndex = 58
        '
        'RepcoTab
        '
        Me.RepcoTab.Controls.Add(Me.GroupBox42)
        Me.RepcoTab.Controls.Add(Me.GroupBox41)
        Me.RepcoTab.Controls.Add(Me.GroupBox40)
        Me.RepcoTab.Location = New System.Drawing.Point(4, 23)
        Me.RepcoTab.Name = "RepcoTab"
        Me.RepcoTab.Padding = New System.Windows.Forms.Padding(3)
        Me.RepcoTab.Size = New System.Drawing.Size(300, 404)
        Me.RepcoTab.TabIndex = 0
        Me.RepcoTab.Text = "Repco"
        Me.RepcoTab.UseVisualStyleBackColor = True
        '
        'GroupBox42
        '
        Me.GroupBox42.Controls.Add(Me.NavVehiclePrompt)
        Me.GroupBox42.Controls.Add(Me.Label57)
        Me.GroupBox42.Controls.Add(Me.NavPassword)
        Me.GroupBox42.Controls.Add(Me.Label56)
        Me.GroupBox42.Controls.Add(Me.NavUsername)
        Me.GroupBox42.Controls.Add(Me.Label55)
        Me.GroupBox42.Controls.Add(Me.NavSitecode)
        Me.GroupBox42.Controls.Add(Me.NavUseQuote)
        Me.GroupBox42.Controls.Add(Me.NavServiceText)
        Me.GroupBox42.Controls.Add(Me.NavEnable)
        Me.GroupBox42.Location = New System.Drawing.Point(3, 201)
        Me.GroupBox42.Name = "GroupBox42"
        Me.GroupBox42.Padding = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.GroupBox42.Size = New System.Drawing.Size(291, 200)
        Me.GroupBox42.TabIndex = 6
        Me.GroupBox42.TabStop = False
        Me.GroupBox42.Text = "Navigator"
        '
        'NavVehiclePrompt
        '
        Me.NavVehiclePrompt.AutoSize = True
        Me.NavVehiclePrompt.Location = New System.Drawing.Point(36, 177)
        Me.NavVehiclePrompt.Name = "NavVehiclePrompt"
        Me.NavVehiclePrompt.Size = New System.Drawing.Size(174, 18)
        Me.NavVehiclePrompt.TabIndex = 43
        Me.NavVehiclePrompt.Tag = ""
        Me.NavVehiclePrompt.Text = "Prompt for vehicle updates"
        Me.NavVehiclePrompt.UseVisualStyleBackColor = True
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.Location = New System.Drawing.Point(36, 104)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(58, 14)
        Me.Label57.TabIndex = 42
        Me.Label57.Text = "Password"
        '
        'NavPassword
        '
        Me.NavPassword.Location = New System.Drawing.Point(100, 101)
        Me.NavPassword.MaxLength = 100
        Me.NavPassword.Name = "NavPassword"
        Me.NavPassword.Size = New System.Drawing.Size(147, 22)
        Me.NavPassword.TabIndex = 41
        Me.NavPassword.Tag = ""
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.Location = New System.Drawing.Point(36, 76)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(61, 14)
        Me.Label56.TabIndex = 40
        Me.Label56.Text = "Username"
        '
        'NavUsername
        '
        Me.NavUsername.Location = New System.Drawing.Point(100, 73)
        Me.NavUsername.MaxLength = 100
        Me.NavUsername.Name = "NavUsername"
        Me.NavUsername.Size = New System.Drawing.Size(147, 22)
        Me.NavUsername.TabIndex = 39
        Me.NavUsername.Tag = ""
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.Location = New System.Drawing.Point(36, 48)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(59, 14)
        Me.Label55.TabIndex = 38
        Me.Label55.Text = "Site code"
        '
        'NavSitecode
        '
        Me.NavSitecode.Location = New System.Drawing.Point(100, 45)
        Me.NavSitecode.MaxLength = 100
        Me.NavSitecode.Name = "NavSitecode"
        Me.NavSitecode.Size = New System.Drawing.Size(147, 22)
        Me.NavSitecode.TabIndex = 35
        Me.NavSitecode.Tag = ""
        '
        'NavUseQuote
        '
        Me.NavUseQuote.AutoSize = True
        Me.NavUseQuote.Location = New System.Drawing.Point(36, 153)
        Me.NavUseQuote.Name = "NavUseQuote"
        Me.NavUseQuote.Size = New System.Drawing.Size(191, 18)
        Me.NavUseQuote.TabIndex = 34
        Me.NavUseQuote.Tag = ""
        Me.NavUseQuote.Text = "Use quote price for new parts"
        Me.NavUseQuote.UseVisualStyleBackColor = True
        '
        'NavServiceText
        '
        Me.NavServiceText.AutoSize = True
        Me.NavServiceText.Location = New System.Drawing.Point(36, 129)
        Me.NavServiceText.Name = "NavServiceText"
        Me.NavServiceText.Size = New System.Drawing.Size(131, 18)
        Me.NavServiceText.TabIndex = 1
        Me.NavServiceText.Tag = ""
        Me.NavServiceText.Text = "Import service text"
        Me.NavServiceText.UseVisualStyleBackColor = True
        '
        'NavEnable
        '
        Me.NavEnable.AutoSize = True
        Me.NavEnable.Location = New System.Drawing.Point(12, 21)
        Me.NavEnable.Name = "NavEnable"
        Me.NavEnable.Size = New System.Drawing.Size(180, 18)
        Me.NavEnable.TabIndex = 0
        Me.NavEnable.Tag = ""
        Me.NavEnable.Text = "Enable Navigator integration"
        Me.NavEnable.UseVisualStyleBackColor = True
        '
        'GroupBox41
        '
        Me.GroupBox41.Controls.Add(Me.Label54)
        Me.GroupBox41.Controls.Add(Me.GLN)
        Me.GroupBox41.Controls.Add(Me.RIDProfit)
        Me.GroupBox41.Controls.Add(Me.RID)
        Me.GroupBox41.Controls.Add(Me.DBRID)
        Me.GroupBox41.Location = New System.Drawing.Point(3, 68)
        Me.GroupBox41.Name = "GroupBox41"
        Me.GroupBox41.Padding = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.GroupBox41.Size = New System.Drawing.Size(291, 127)
        Me.GroupBox41.TabIndex = 5
        Me.GroupBox41.TabStop = False
        Me.GroupBox41.Text = "Repco invoice retrieval"
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.Location = New System.Drawing.Point(33, 48)
        Me.Label54.Name = "Label54"
        Me.Label54.Size = New System.Drawing.Size(29, 14)
        Me.Label54.TabIndex = 38
        Me.Label54.Text = "GLN"
        '
        'GLN
        '
        Me.GLN.Location = New System.Drawing.Point(67, 45)
        Me.GLN.MaxLength = 100
        Me.GLN.Name = "GLN"
        Me.GLN.Size = New System.Drawing.Size(147, 22)
        Me.GLN.TabIndex = 35
        Me.GLN.Tag = "TextField"
        '
        'RIDProfit
        '
        Me.RIDProfit.AutoSize = True
        Me.RIDProfit.Location = New System.Drawing.Point(12, 98)
        Me.RIDProfit.Name = "RIDProfit"
        Me.RIDProfit.Size = New System.Drawing.Size(266, 18)
        Me.RIDProfit.TabIndex = 34
        Me.RIDProfit.Tag = ""
        Me.RIDProfit.Text = "Maintain profit margins when updating parts"
        Me.RIDProfit.UseVisualStyleBackColor = True
        '
        'RID
        '
        Me.RID.AutoSize = True
        Me.RID.Location = New System.Drawing.Point(12, 74)
        Me.RID.Name = "RID"
        Me.RID.Size = New System.Drawing.Size(252, 18)
        Me.RID.TabIndex = 1
        Me.RID.Tag = ""
        Me.RID.Text = "Check for Repco invoices on this machine"
        Me.RID.UseVisualStyleBackColor = True
        '
        'DBRID
        '
        Me.DBRID.AutoSize = True
        Me.DBRID.Location = New System.Drawing.Point(12, 21)
        Me.DBRID.Name = "DBRID"
        Me.DBRID.Size = New System.Drawing.Size(157, 18)
        Me.DBRID.TabIndex = 0
        Me.DBRID.Tag = "CheckField"
        Me.DBRID.Text = "Enable for this database"
        Me.DBRID.UseVisualStyleBackColor = True
        '
        'GroupBox40
        '
        Me.GroupBox40.Controls.Add(Me.RepcoSupplierID)
        Me.GroupBox40.Controls.Add(Me.RepcoSupplier)
        Me.GroupBox40.Controls.Add(Me.ChooseRepcoSupplierBut)
        Me.GroupBox40.Controls.Add(Me.Button13)
        Me.GroupBox40.Controls.Add(Me.Button14)
        Me.GroupBox40.Location = New System.Drawing.Point(3, 6)
        Me.GroupBox40.Name = "GroupBox40"
        Me.GroupBox40.Padding = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.GroupBox40.Size = New System.Drawing.Size(291, 56)
        Me.GroupBox40.TabIndex = 4
        Me.GroupBox40.TabStop = False
        Me.GroupBox40.Text = "Repco supplier"
        '
        'RepcoSupplierID
        '
        Me.RepcoSupplierID.Location = New System.Drawing.Point(150, 0)
        Me.RepcoSupplierID.MaxLength = 20
        Me.RepcoSupplierID.Name = "RepcoSupplierID"
        Me.RepcoSupplierID.Size = New System.Drawing.Size(68, 22)
        Me.RepcoSupplierID.TabIndex = 40
        Me.RepcoSupplierID.Tag = "NumberField"
        Me.RepcoSupplierID.Visible = False
        '
        'RepcoSupplier
        '
        Me.RepcoSupplier.Location = New System.Drawing.Point(12, 20)
        Me.RepcoSupplier.MaxLength = 100
        Me.RepcoSupplier.Name = "RepcoSupplier"
        Me.RepcoSupplier.ReadOnly = True
        Me.RepcoSupplier.Size = New System.Drawing.Size(241, 22)
        Me.RepcoSupplier.TabIndex = 39
        Me.RepcoSupplier.Tag = ""
        '
        'ChooseRepcoSupplierBut
        '
        Me.ChooseRepcoSupplierBut.Location = New System.Drawing.Point(253, 19)
        Me.ChooseRepcoSupplierBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ChooseRepcoSupplierBut.Name = "ChooseRepcoSupplierBut"
        Me.ChooseRepcoSupplierBut.Size = New System.Drawing.Size(27, 24)
        Me.ChooseRepcoSupplierBut.TabIndex = 38
        Me.ChooseRepcoSupplierBut.Text = "..."
        Me.ChooseRepcoSupplierBut.UseVisualStyleBackColor = True
        '
        'Button13
        '
        Me.Button13.Location = New System.Drawing.Point(300, 74)
        Me.Button13.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Button13.Name = "Button13"
        Me.Button13.Size = New System.Drawing.Size(27, 24)
        Me.Button13.TabIndex = 32
        Me.Button13.Text = "..."
        Me.Button13.UseVisualStyleBackColor = True
        '
        'Button14
        '
        Me.Button14.Location = New System.Drawing.Point(300, 46)
        Me.Button14.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Button14.Name = "Button14"
        Me.Button14.Size = New System.Drawing.Size(27, 24)
        Me.Button14.TabIndex = 30
        Me.Button14.Text = "..."
        Me.Button14.UseVisualStyleBackColor = True
        '
        'NAPATab
        '
        Me.NAPATab.Controls.Add(Me.GroupBox43)
        Me.NAPATab.Controls.Add(Me.GroupBox44)
        Me.NAPATab.Controls.Add(Me.GroupBox45)
        Me.NAPATab.Location = New System.Drawing.Point(4, 23)
        Me.NAPATab.Name = "NAPATab"
        Me.NAPATab.Padding = New System.Windows.Forms.Padding(3)
        Me.NAPATab.Size = New System.Drawing.Size(300, 404)
        Me.NAPATab.TabIndex = 1
        Me.NAPATab.Text = "NAPA"
        Me.NAPATab.UseVisualStyleBackColor = True
        '
        'GroupBox43
        '
        Me.GroupBox43.Controls.Add(Me.PROVehiclePrompt)
        Me.GroupBox43.Controls.Add(Me.Label58)
        Me.GroupBox43.Controls.Add(Me.PROPassword)
        Me.GroupBox43.Controls.Add(Me.Label59)
        Me.GroupBox43.Controls.Add(Me.PROUsername)
        Me.GroupBox43.Controls.Add(Me.Label60)
        Me.GroupBox43.Controls.Add(Me.PROSitecode)
        Me.GroupBox43.Controls.Add(Me.PROUseQuote)
        Me.GroupBox43.Controls.Add(Me.PROServiceText)
        Me.GroupBox43.Controls.Add(Me.PROEnable)
        Me.GroupBox43.Location = New System.Drawing.Point(3, 201)
        Me.GroupBox43.Name = "GroupBox43"
        Me.GroupBox43.Padding = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.GroupBox43.Size = New System.Drawing.Size(291, 200)
        Me.GroupBox43.TabIndex = 9
        Me.GroupBox43.TabStop = False
        Me.GroupBox43.Text = "PROLink"
        '
        'PROVehiclePrompt
        '
        Me.PROVehiclePrompt.AutoSize = True
        Me.PROVehiclePrompt.Location = New System.Drawing.Point(36, 177)
        Me.PROVehiclePrompt.Name = "PROVehiclePrompt"
        Me.PROVehiclePrompt.Size = New System.Drawing.Size(174, 18)
        Me.PROVehiclePrompt.TabIndex = 44
        Me.PROVehiclePrompt.Tag = ""
        Me.PROVehiclePrompt.Text = "Prompt for vehicle updates"
        Me.PROVehiclePrompt.UseVisualStyleBackColor = True
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.Location = New System.Drawing.Point(36, 104)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(58, 14)
        Me.Label58.TabIndex = 42
        Me.Label58.Text = "Password"
        '
        'PROPassword
        '
        Me.PROPassword.Location = New System.Drawing.Point(100, 101)
        Me.PROPassword.MaxLength = 20
        Me.PROPassword.Name = "PROPassword"
        Me.PROPassword.Size = New System.Drawing.Size(147, 22)
        Me.PROPassword.TabIndex = 41
        Me.PROPassword.Tag = ""
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.Location = New System.Drawing.Point(36, 76)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(61, 14)
        Me.Label59.TabIndex = 40
        Me.Label59.Text = "Username"
        '
        'PROUsername
        '
        Me.PROUsername.Location = New System.Drawing.Point(100, 73)
        Me.PROUsername.MaxLength = 20
        Me.PROUsername.Name = "PROUsername"
        Me.PROUsername.Size = New System.Drawing.Size(147, 22)
        Me.PROUsername.TabIndex = 39
        Me.PROUsername.Tag = ""
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.Location = New System.Drawing.Point(36, 48)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(59, 14)
        Me.Label60.TabIndex = 38
        Me.Label60.Text = "Site code"
        '
        'PROSitecode
        '
        Me.PROSitecode.Location = New System.Drawing.Point(100, 45)
        Me.PROSitecode.MaxLength = 20
        Me.PROSitecode.Name = "PROSitecode"
        Me.PROSitecode.Size = New System.Drawing.Size(147, 22)
        Me.PROSitecode.TabIndex = 35
        Me.PROSitecode.Tag = ""
        '
        'PROUseQuote
        '
        Me.PROUseQuote.AutoSize = True
        Me.PROUseQuote.Location = New System.Drawing.Point(36, 153)
        Me.PROUseQuote.Name = "PROUseQuote"
        Me.PROUseQuote.Size = New System.Drawing.Size(191, 18)
        Me.PROUseQuote.TabIndex = 34
        Me.PROUseQuote.Tag = ""
        Me.PROUseQuote.Text = "Use quote price for new parts"
        Me.PROUseQuote.UseVisualStyleBackColor = True
        '
        'PROServiceText
        '
        Me.PROServiceText.AutoSize = True
        Me.PROServiceText.Location = New System.Drawing.Point(36, 129)
        Me.PROServiceText.Name = "PROServiceText"
        Me.PROServiceText.Size = New System.Drawing.Size(131, 18)
        Me.PROServiceText.TabIndex = 1
        Me.PROServiceText.Tag = ""
        Me.PROServiceText.Text = "Import service text"
        Me.PROServiceText.UseVisualStyleBackColor = True
        '
        'PROEnable
        '
        Me.PROEnable.AutoSize = True
        Me.PROEnable.Location = New System.Drawing.Point(12, 21)
        Me.PROEnable.Name = "PROEnable"
        Me.PROEnable.Size = New System.Drawing.Size(173, 18)
        Me.PROEnable.TabIndex = 0
        Me.PROEnable.Tag = ""
        Me.PROEnable.Text = "Enable PROLink integration"
        Me.PROEnable.UseVisualStyleBackColor = True
        '
        'GroupBox44
        '
        Me.GroupBox44.Controls.Add(Me.Label61)
        Me.GroupBox44.Controls.Add(Me.CLN)
        Me.GroupBox44.Controls.Add(Me.CIDProfit)
        Me.GroupBox44.Controls.Add(Me.CID)
        Me.GroupBox44.Controls.Add(Me.DBCID)
        Me.GroupBox44.Location = New System.Drawing.Point(3, 68)
        Me.GroupBox44.Name = "GroupBox44"
        Me.GroupBox44.Padding = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.GroupBox44.Size = New System.Drawing.Size(291, 127)
        Me.GroupBox44.TabIndex = 8
        Me.GroupBox44.TabStop = False
        Me.GroupBox44.Text = "NAPA invoice retrieval"
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.Location = New System.Drawing.Point(33, 48)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(29, 14)
        Me.Label61.TabIndex = 38
        Me.Label61.Text = "GLN"
        '
        'CLN
        '
        Me.CLN.Location = New System.Drawing.Point(67, 45)
        Me.CLN.MaxLength = 20
        Me.CLN.Name = "CLN"
        Me.CLN.Size = New System.Drawing.Size(147, 22)
        Me.CLN.TabIndex = 35
        Me.CLN.Tag = "TextField"
        '
        'CIDProfit
        '
        Me.CIDProfit.AutoSize = True
        Me.CIDProfit.Location = New System.Drawing.Point(12, 98)
        Me.CIDProfit.Name = "CIDProfit"
        Me.CIDProfit.Size = New System.Drawing.Size(266, 18)
        Me.CIDProfit.TabIndex = 34
        Me.CIDProfit.Tag = ""
        Me.CIDProfit.Text = "Maintain profit margins when updating parts"
        Me.CIDProfit.UseVisualStyleBackColor = True
        '
        'CID
        '
        Me.CID.AutoSize = True
        Me.CID.Location = New System.Drawing.Point(12, 74)
        Me.CID.Name = "CID"
        Me.CID.Size = New System.Drawing.Size(249, 18)
        Me.CID.TabIndex = 1
        Me.CID.Tag = ""
        Me.CID.Text = "Check for NAPA invoices on this machine"
        Me.CID.UseVisualStyleBackColor = True
        '
        'DBCID
        '
        Me.DBCID.AutoSize = True
        Me.DBCID.Location = New System.Drawing.Point(12, 21)
        Me.DBCID.Name = "DBCID"
        Me.DBCID.Size = New System.Drawing.Size(157, 18)
        Me.DBCID.TabIndex = 0
        Me.DBCID.Tag = "CheckField"
        Me.DBCID.Text = "Enable for this database"
        Me.DBCID.UseVisualStyleBackColor = True
        '
        'GroupBox45
        '
        Me.GroupBox45.Controls.Add(Me.COVSupplierID)
        Me.GroupBox45.Controls.Add(Me.COVSupplier)
        Me.GroupBox45.Controls.Add(Me.ChooseCOVSupplierBut)
        Me.GroupBox45.Controls.Add(Me.Button7)
        Me.GroupBox45.Controls.Add(Me.Button15)
        Me.GroupBox45.Location = New System.Drawing.Point(3, 6)
        Me.GroupBox45.Name = "GroupBox45"
        Me.GroupBox45.Padding = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.GroupBox45.Size = New System.Drawing.Size(291, 56)
        Me.GroupBox45.TabIndex = 7
        Me.GroupBox45.TabStop = False
        Me.GroupBox45.Text = "NAPA supplier"
        '
        'COVSupplierID
        '
        Me.COVSupplierID.Location = New System.Drawing.Point(150, 0)
        Me.COVSupplierID.MaxLength = 20
        Me.COVSupplierID.Name = "COVSupplierID"
        Me.COVSupplierID.Size = New System.Drawing.Size(68, 22)
        Me.COVSupplierID.TabIndex = 40
        Me.COVSupplierID.Tag = "NumberField"
        Me.COVSupplierID.Visible = False
        '
        'COVSupplier
        '
        Me.COVSupplier.Location = New System.Drawing.Point(12, 20)
        Me.COVSupplier.MaxLength = 20
        Me.COVSupplier.Name = "COVSupplier"
        Me.COVSupplier.ReadOnly = True
        Me.COVSupplier.Size = New System.Drawing.Size(241, 22)
        Me.COVSupplier.TabIndex = 39
        Me.COVSupplier.Tag = ""
        '
        'ChooseCOVSupplierBut
        '
        Me.ChooseCOVSupplierBut.Location = New System.Drawing.Point(253, 19)
        Me.ChooseCOVSupplierBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ChooseCOVSupplierBut.Name = "ChooseCOVSupplierBut"
        Me.ChooseCOVSupplierBut.Size = New System.Drawing.Size(27, 24)
        Me.ChooseCOVSupplierBut.TabIndex = 38
        Me.ChooseCOVSupplierBut.Text = "..."
        Me.ChooseCOVSupplierBut.UseVisualStyleBackColor = True
        '
        'Button7
        '
        Me.Button7.Location = New System.Drawing.Point(300, 74)
        Me.Button7.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Button7.Name = "Button7"
        Me.Button7.Size = New System.Drawing.Size(27, 24)
        Me.Button7.TabIndex = 32
        Me.Button7.Text = "..."
        Me.Button7.UseVisualStyleBackColor = True
        '
        'Button15
        '
        Me.Button15.Location = New System.Drawing.Point(300, 46)
        Me.Button15.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Button15.Name = "Button15"
        Me.Button15.Size = New System.Drawing.Size(27, 24)
        Me.Button15.TabIndex = 30
        Me.Button15.Text = "..."
        Me.Button15.UseVisualStyleBackColor = True
        '
        'BursonTab
        '
        Me.BursonTab.Controls.Add(Me.GroupBox46)
        Me.BursonTab.Location = New System.Drawing.Point(4, 23)
        Me.BursonTab.Name = "BursonTab"
        Me.BursonTab.Size = New System.Drawing.Size(300, 404)
        Me.BursonTab.TabIndex = 2
        Me.BursonTab.Text = "Burson"
        Me.BursonTab.UseVisualStyleBackColor = True
        '
        'GroupBox46
        '
        Me.GroupBox46.Controls.Add(Me.Label62)
        Me.GroupBox46.Controls.Add(Me.EzyTerminalID)
        Me.GroupBox46.Controls.Add(Me.Label63)
        Me.GroupBox46.Controls.Add(Me.EzyServer)
        Me.GroupBox46.Controls.Add(Me.Label64)
        Me.GroupBox46.Controls.Add(Me.EzySitecode)
        Me.GroupBox46.Controls.Add(Me.EzyEnable)
        Me.GroupBox46.Location = New System.Drawing.Point(3, 6)
        Me.GroupBox46.Name = "GroupBox46"
        Me.GroupBox46.Padding = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.GroupBox46.Size = New System.Drawing.Size(291, 143)
        Me.GroupBox46.TabIndex = 10
        Me.GroupBox46.TabStop = False
        Me.GroupBox46.Text = "EzyParts"
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.Location = New System.Drawing.Point(39, 104)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(69, 14)
        Me.Label62.TabIndex = 42
        Me.Label62.Text = "Terminal ID"
        '
        'EzyTerminalID
        '
        Me.EzyTerminalID.Location = New System.Drawing.Point(114, 101)
        Me.EzyTerminalID.MaxLength = 20
        Me.EzyTerminalID.Name = "EzyTerminalID"
        Me.EzyTerminalID.Size = New System.Drawing.Size(147, 22)
        Me.EzyTerminalID.TabIndex = 41
        Me.EzyTerminalID.Tag = ""
        '
        'Label63
        '
        Me.Label63.AutoSize = True
        Me.Label63.Location = New System.Drawing.Point(39, 76)
        Me.Label63.Name = "Label63"
        Me.Label63.Size = New System.Drawing.Size(42, 14)
        Me.Label63.TabIndex = 40
        Me.Label63.Text = "Server"
        '
        'EzyServer
        '
        Me.EzyServer.Location = New System.Drawing.Point(114, 73)
        Me.EzyServer.MaxLength = 20
        Me.EzyServer.Name = "EzyServer"
        Me.EzyServer.Size = New System.Drawing.Size(147, 22)
        Me.EzyServer.TabIndex = 39
        Me.EzyServer.Tag = ""
        '
        'Label64
        '
        Me.Label64.AutoSize = True
        Me.Label64.Location = New System.Drawing.Point(39, 48)
        Me.Label64.Name = "Label64"
        Me.Label64.Size = New System.Drawing.Size(59, 14)
        Me.Label64.TabIndex = 38
        Me.Label64.Text = "Site code"
        '
        'EzySitecode
        '
        Me.EzySitecode.Location = New System.Drawing.Point(114, 45)
        Me.EzySitecode.MaxLength = 20
        Me.EzySitecode.Name = "EzySitecode"
        Me.EzySitecode.Size = New System.Drawing.Size(147, 22)
        Me.EzySitecode.TabIndex = 35
        Me.EzySitecode.Tag = ""
        '
        'EzyEnable
        '
        Me.EzyEnable.AutoSize = True
        Me.EzyEnable.Location = New System.Drawing.Point(15, 21)
        Me.EzyEnable.Name = "EzyEnable"
        Me.EzyEnable.Size = New System.Drawing.Size(174, 18)
        Me.EzyEnable.TabIndex = 0
        Me.EzyEnable.Tag = ""
        Me.EzyEnable.Text = "Enable EzyParts integration"
        Me.EzyEnable.UseVisualStyleBackColor = True
        '
        'MyACBut
        '
        Me.MyACBut.Image = CType(resources.GetObject("MyACBut.Image"), System.Drawing.Image)
        Me.MyACBut.Location = New System.Drawing.Point(216, 408)
        Me.MyACBut.Name = "MyACBut"
        Me.MyACBut.Size = New System.Drawing.Size(78, 67)
        Me.MyACBut.TabIndex = 56
        Me.MyACBut.Text = "MyAC"
        Me.MyACBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.MyACBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.MyACBut.UseMnemonic = False
        Me.MyACBut.UseVisualStyleBackColor = True
        '
        'NodeBut
        '
        Me.NodeBut.Image = CType(resources.GetObject("NodeBut.Image"), System.Drawing.Image)
        Me.NodeBut.Location = New System.Drawing.Point(53, 408)
        Me.NodeBut.Name = "NodeBut"
        Me.NodeBut.Size = New System.Drawing.Size(78, 67)
        Me.NodeBut.TabIndex = 55
        Me.NodeBut.Text = "Node"
        Me.NodeBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.NodeBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.NodeBut.UseMnemonic = False
        Me.NodeBut.UseVisualStyleBackColor = True
        '
        'GroupBox33
        '
        Me.GroupBox33.Controls.Add(Me.UMMBut)
        Me.GroupBox33.Controls.Add(Me.SMTPReplyTo)
        Me.GroupBox33.Controls.Add(Me.SMTPFrom)
        Me.GroupBox33.Controls.Add(Me.SMTPPass)
        Me.GroupBox33.Controls.Add(Me.SMTPUser)
        Me.GroupBox33.Controls.Add(Me.SMTPPort)
        Me.GroupBox33.Controls.Add(Me.Label52)
        Me.GroupBox33.Controls.Add(Me.Label51)
        Me.GroupBox33.Controls.Add(Me.Label50)
        Me.GroupBox33.Controls.Add(Me.Label49)
        Me.GroupBox33.Controls.Add(Me.Label46)
        Me.GroupBox33.Controls.Add(Me.Label45)
        Me.GroupBox33.Controls.Add(Me.MailServer)
        Me.GroupBox33.Location = New System.Drawing.Point(6, 178)
        Me.GroupBox33.Name = "GroupBox33"
        Me.GroupBox33.Padding = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.GroupBox33.Size = New System.Drawing.Size(338, 200)
        Me.GroupBox33.TabIndex = 4
        Me.GroupBox33.TabStop = False
        Me.GroupBox33.Text = "Email settings (SMTP)"
        '
        'UMMBut
        '
        Me.UMMBut.Image = CType(resources.GetObject("UMMBut.Image"), System.Drawing.Image)
        Me.UMMBut.Location = New System.Drawing.Point(249, 58)
        Me.UMMBut.Name = "UMMBut"
        Me.UMMBut.Size = New System.Drawing.Size(78, 67)
        Me.UMMBut.TabIndex = 53
        Me.UMMBut.Text = "Microbase"
        Me.UMMBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.UMMBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.UMMBut.UseMnemonic = False
        Me.UMMBut.UseVisualStyleBackColor = True
        '
        'SMTPReplyTo
        '
        Me.SMTPReplyTo.Location = New System.Drawing.Point(98, 165)
        Me.SMTPReplyTo.MaxLength = 100
        Me.SMTPReplyTo.Name = "SMTPReplyTo"
    End Sub

End Class
