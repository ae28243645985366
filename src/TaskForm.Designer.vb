<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class TaskForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TaskForm))
        PictureBox1 = New PictureBox()
        WhatIsItLabel = New Label()
        DueTimeBut = New Button()
        DueDateBut = New Button()
        DueTime = New TextBox()
        DueDate = New TextBox()
        Label37 = New Label()
        ChooseChecklistBut = New Button()
        TheChecklist = New TextBox()
        ChooseClientBut = New Button()
        TheClient = New TextBox()
        RemindCombo = New ComboBox()
        RemindCheck = New CheckBox()
        RepeatCombo = New ComboBox()
        RepeatCheck = New CheckBox()
        ExWeekend = New CheckBox()
        ForCombo = New ComboBox()
        Label1 = New Label()
        TaskTitle = New TextBox()
        Label2 = New Label()
        ClientLabel = New Label()
        Label4 = New Label()
        TaskNotes = New TextBox()
        CreatedLabel = New Label()
        CreatedBy = New TextBox()
        CompleteBut = New Button()
        OKBut = New Button()
        CancelBut = New Button()
        Checklist = New CheckedListBox()
        StatusLabel = New Label()
        ChecklistLabel = New Label()
        MobileLabel = New Label()
        MethodLabel = New Label()
        Method = New ComboBox()
        CompletionNotes = New TextBox()
        Label7 = New Label()
        CompletedByLabel = New Label()
        CompletedBy = New TextBox()
        CompletedOnLabel = New Label()
        CompletedOn = New TextBox()
        SpellCheckBut = New Button()
        FileLinkBut = New Button()
        SelectAll = New CheckBox()
        TaskID = New TextBox()
        CheckListID = New TextBox()
        ItemType = New TextBox()
        TaskType = New TextBox()
        LinkID = New TextBox()
        CreatorID = New TextBox()
        FileLink = New TextBox()
        Status = New TextBox()
        Remind = New TextBox()
        Repeat = New TextBox()
        DoneID = New TextBox()
        ForID = New TextBox()
        Sent = New CheckBox()
        ChecklistBut = New Button()
        EmailLabel = New Label()
        Email = New ComboBox()
        Mobile = New ComboBox()
        CType(PictureBox1, ComponentModel.ISupportInitialize).BeginInit()
        SuspendLayout()
        ' 
        ' PictureBox1
        ' 
        PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), Image)
        PictureBox1.Location = New Point(19, 15)
        PictureBox1.Name = "PictureBox1"
        PictureBox1.Size = New Size(32, 32)
        PictureBox1.SizeMode = PictureBoxSizeMode.AutoSize
        PictureBox1.TabIndex = 0
        PictureBox1.TabStop = False
        ' 
        ' WhatIsItLabel
        ' 
        WhatIsItLabel.AutoSize = True
        WhatIsItLabel.Font = New Font("Tahoma", 12F, FontStyle.Bold)
        WhatIsItLabel.ForeColor = Color.Green
        WhatIsItLabel.Location = New Point(57, 21)
        WhatIsItLabel.Name = "WhatIsItLabel"
        WhatIsItLabel.Size = New Size(112, 19)
        WhatIsItLabel.TabIndex = 1
        WhatIsItLabel.Text = "Contact task"
        ' 
        ' DueTimeBut
        ' 
        DueTimeBut.Location = New Point(218, 133)
        DueTimeBut.Name = "DueTimeBut"
        DueTimeBut.Size = New Size(16, 24)
        DueTimeBut.TabIndex = 46
        DueTimeBut.UseVisualStyleBackColor = True
        ' 
        ' DueDateBut
        ' 
        DueDateBut.Location = New Point(126, 133)
        DueDateBut.Name = "DueDateBut"
        DueDateBut.Size = New Size(16, 24)
        DueDateBut.TabIndex = 45
        DueDateBut.UseVisualStyleBackColor = True
        ' 
        ' DueTime
        ' 
        DueTime.Location = New Point(150, 134)
        DueTime.Margin = New Padding(5)
        DueTime.MaxLength = 100
        DueTime.Name = "DueTime"
        DueTime.Size = New Size(68, 22)
        DueTime.TabIndex = 44
        DueTime.Tag = ""
        ' 
        ' DueDate
        ' 
        DueDate.Location = New Point(58, 134)
        DueDate.Margin = New Padding(5)
        DueDate.MaxLength = 100
        DueDate.Name = "DueDate"
        DueDate.Size = New Size(68, 22)
        DueDate.TabIndex = 43
        DueDate.Tag = ""
        ' 
        ' Label37
        ' 
        Label37.AutoSize = True
        Label37.Location = New Point(19, 137)
        Label37.Name = "Label37"
        Label37.Size = New Size(29, 14)
        Label37.TabIndex = 41
        Label37.Text = "Due"
        ' 
        ' ChooseChecklistBut
        ' 
        ChooseChecklistBut.Location = New Point(315, 275)
        ChooseChecklistBut.Margin = New Padding(4, 3, 4, 3)
        ChooseChecklistBut.Name = "ChooseChecklistBut"
        ChooseChecklistBut.Size = New Size(38, 24)
        ChooseChecklistBut.TabIndex = 48
        ChooseChecklistBut.Text = "..."
        ChooseChecklistBut.UseVisualStyleBackColor = True
        ' 
        ' TheChecklist
        ' 
        TheChecklist.Location = New Point(85, 276)
        TheChecklist.Margin = New Padding(5)
        TheChecklist.MaxLength = 100
        TheChecklist.Name = "TheChecklist"
        TheChecklist.ReadOnly = True
        TheChecklist.Size = New Size(230, 22)
        TheChecklist.TabIndex = 47
        TheChecklist.Tag = ""
        ' 
        ' ChooseClientBut
        ' 
        ChooseClientBut.Location = New Point(315, 307)
        ChooseClientBut.Margin = New Padding(4, 3, 4, 3)
        ChooseClientBut.Name = "ChooseClientBut"
        ChooseClientBut.Size = New Size(38, 24)
        ChooseClientBut.TabIndex = 50
        ChooseClientBut.Text = "..."
        ChooseClientBut.UseVisualStyleBackColor = True
        ' 
        ' TheClient
        ' 
        TheClient.Location = New Point(85, 308)
        TheClient.Margin = New Padding(5)
        TheClient.MaxLength = 100
        TheClient.Name = "TheClient"
        TheClient.ReadOnly = True
        TheClient.Size = New Size(230, 22)
        TheClient.TabIndex = 49
        TheClient.Tag = ""
        ' 
        ' RemindCombo
        ' 
        RemindCombo.DropDownStyle = ComboBoxStyle.DropDownList
        RemindCombo.FormattingEnabled = True
        RemindCombo.Items.AddRange(New Object() {"5 minutes before", "10 minutes before", "15 minutes before", "30 minutes before", "45 minutes before", "60 minutes before", "1 day before", "1 week before", "2 weeks before", "1 month before"})
        RemindCombo.Location = New Point(129, 173)
        RemindCombo.Name = "RemindCombo"
        RemindCombo.Size = New Size(144, 22)
        RemindCombo.TabIndex = 109
        ' 
        ' RemindCheck
        ' 
        RemindCheck.AutoSize = True
        RemindCheck.Location = New Point(58, 175)
        RemindCheck.Name = "RemindCheck"
        RemindCheck.Size = New Size(66, 18)
        RemindCheck.TabIndex = 108
        RemindCheck.Tag = ""
        RemindCheck.Text = "Remind"
        RemindCheck.UseVisualStyleBackColor = True
        ' 
        ' RepeatCombo
        ' 
        RepeatCombo.DropDownStyle = ComboBoxStyle.DropDownList
        RepeatCombo.FormattingEnabled = True
        RepeatCombo.Items.AddRange(New Object() {"Daily", "Weekly", "Fortnightly", "Monthly", "Quarterly", "6 monthly", "Annually"})
        RepeatCombo.Location = New Point(129, 210)
        RepeatCombo.Name = "RepeatCombo"
        RepeatCombo.Size = New Size(144, 22)
        RepeatCombo.TabIndex = 111
        ' 
        ' RepeatCheck
        ' 
        RepeatCheck.AutoSize = True
        RepeatCheck.Location = New Point(58, 212)
        RepeatCheck.Name = "RepeatCheck"
        RepeatCheck.Size = New Size(65, 18)
        RepeatCheck.TabIndex = 110
        RepeatCheck.Tag = ""
        RepeatCheck.Text = "Repeat"
        RepeatCheck.UseVisualStyleBackColor = True
        ' 
        ' ExWeekend
        ' 
        ExWeekend.AutoSize = True
        ExWeekend.Location = New Point(129, 238)
        ExWeekend.Name = "ExWeekend"
        ExWeekend.Size = New Size(128, 18)
        ExWeekend.TabIndex = 112
        ExWeekend.Tag = "CheckField"
        ExWeekend.Text = "Exclude weekends"
        ExWeekend.UseVisualStyleBackColor = True
        ' 
        ' ForCombo
        ' 
        ForCombo.DropDownStyle = ComboBoxStyle.DropDownList
        ForCombo.FormattingEnabled = True
        ForCombo.Items.AddRange(New Object() {"Daily", "Weekly", "Fortnightly", "Monthly", "Quarterly", "6 monthly", "Annually"})
        ForCombo.Location = New Point(58, 94)
        ForCombo.Name = "ForCombo"
        ForCombo.Size = New Size(144, 22)
        ForCombo.TabIndex = 113
        ' 
        ' Label1
        ' 
        Label1.AutoSize = True
        Label1.Location = New Point(19, 97)
        Label1.Name = "Label1"
        Label1.Size = New Size(24, 14)
        Label1.TabIndex = 114
        Label1.Text = "For"
        ' 
        ' TaskTitle
        ' 
        TaskTitle.Location = New Point(19, 55)
        TaskTitle.Margin = New Padding(5)
        TaskTitle.MaxLength = 100
        TaskTitle.Name = "TaskTitle"
        TaskTitle.Size = New Size(334, 22)
        TaskTitle.TabIndex = 115
        TaskTitle.Tag = "TextField"
        ' 
        ' Label2
        ' 
        Label2.AutoSize = True
        Label2.Location = New Point(19, 280)
        Label2.Name = "Label2"
        Label2.Size = New Size(58, 14)
        Label2.TabIndex = 116
        Label2.Text = "To-do list"
        ' 
        ' ClientLabel
        ' 
        ClientLabel.AutoSize = True
        ClientLabel.Location = New Point(19, 312)
        ClientLabel.Name = "ClientLabel"
        ClientLabel.Size = New Size(37, 14)
        ClientLabel.TabIndex = 117
        ClientLabel.Text = "Client"
        ' 
        ' Label4
        ' 
        Label4.AutoSize = True
        Label4.Location = New Point(19, 348)
        Label4.Name = "Label4"
        Label4.Size = New Size(84, 14)
        Label4.TabIndex = 118
        Label4.Text = "Additional info"
        ' 
        ' TaskNotes
        ' 
        TaskNotes.Location = New Point(19, 367)
        TaskNotes.Margin = New Padding(5)
        TaskNotes.MaxLength = 1000
        TaskNotes.Multiline = True
        TaskNotes.Name = "TaskNotes"
        TaskNotes.ScrollBars = ScrollBars.Vertical
        TaskNotes.Size = New Size(334, 152)
        TaskNotes.TabIndex = 119
        TaskNotes.Tag = "TextField"
        ' 
        ' CreatedLabel
        ' 
        CreatedLabel.AutoSize = True
        CreatedLabel.Location = New Point(57, 539)
        CreatedLabel.Name = "CreatedLabel"
        CreatedLabel.Size = New Size(95, 14)
        CreatedLabel.TabIndex = 121
        CreatedLabel.Text = "Task created by"
        ' 
        ' CreatedBy
        ' 
        CreatedBy.Location = New Point(158, 535)
        CreatedBy.Margin = New Padding(5)
        CreatedBy.MaxLength = 100
        CreatedBy.Name = "CreatedBy"
        CreatedBy.ReadOnly = True
        CreatedBy.Size = New Size(149, 22)
        CreatedBy.TabIndex = 120
        CreatedBy.Tag = ""
        ' 
        ' CompleteBut
        ' 
        CompleteBut.Image = CType(resources.GetObject("CompleteBut.Image"), Image)
        CompleteBut.Location = New Point(136, 572)
        CompleteBut.Name = "CompleteBut"
        CompleteBut.Size = New Size(100, 30)
        CompleteBut.TabIndex = 122
        CompleteBut.Text = "Complete"
        CompleteBut.TextAlign = ContentAlignment.MiddleRight
        CompleteBut.TextImageRelation = TextImageRelation.TextBeforeImage
        CompleteBut.UseVisualStyleBackColor = True
        ' 
        ' OKBut
        ' 
        OKBut.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        OKBut.Image = CType(resources.GetObject("OKBut.Image"), Image)
        OKBut.Location = New Point(780, 622)
        OKBut.Margin = New Padding(4, 3, 4, 3)
        OKBut.Name = "OKBut"
        OKBut.Size = New Size(78, 67)
        OKBut.TabIndex = 124
        OKBut.TabStop = False
        OKBut.Text = "OK"
        OKBut.TextAlign = ContentAlignment.BottomCenter
        OKBut.TextImageRelation = TextImageRelation.ImageAboveText
        OKBut.UseMnemonic = False
        OKBut.UseVisualStyleBackColor = True
        ' 
        ' CancelBut
        ' 
        CancelBut.Anchor = AnchorStyles.Bottom Or AnchorStyles.Left
        CancelBut.Image = CType(resources.GetObject("CancelBut.Image"), Image)
        CancelBut.Location = New Point(13, 622)
        CancelBut.Margin = New Padding(4, 3, 4, 3)
        CancelBut.Name = "CancelBut"
        CancelBut.Size = New Size(78, 67)
        CancelBut.TabIndex = 123
        CancelBut.TabStop = False
        CancelBut.Text = "Cancel"
        CancelBut.TextAlign = ContentAlignment.BottomCenter
        CancelBut.TextImageRelation = TextImageRelation.ImageAboveText
        CancelBut.UseMnemonic = False
        CancelBut.UseVisualStyleBackColor = True
        ' 
        ' Checklist
        ' 
        Checklist.CheckOnClick = True
        Checklist.FormattingEnabled = True
        Checklist.Location = New Point(393, 72)
        Checklist.Name = "Checklist"
        Checklist.Size = New Size(461, 191)
        Checklist.TabIndex = 125
        ' 
        ' StatusLabel
        ' 
        StatusLabel.AutoSize = True
        StatusLabel.Font = New Font("Tahoma", 12F)
        StatusLabel.ForeColor = Color.Maroon
        StatusLabel.Location = New Point(393, 21)
        StatusLabel.Name = "StatusLabel"
        StatusLabel.Size = New Size(52, 19)
        StatusLabel.TabIndex = 126
        StatusLabel.Text = "Status"
        ' 
        ' ChecklistLabel
        ' 
        ChecklistLabel.AutoSize = True
        ChecklistLabel.Location = New Point(393, 55)
        ChecklistLabel.Name = "ChecklistLabel"
        ChecklistLabel.Size = New Size(58, 14)
        ChecklistLabel.TabIndex = 127
        ChecklistLabel.Text = "To-do list"
        ' 
        ' MobileLabel
        ' 
        MobileLabel.Location = New Point(497, 312)
        MobileLabel.Name = "MobileLabel"
        MobileLabel.Size = New Size(80, 14)
        MobileLabel.TabIndex = 130
        MobileLabel.Text = "Mobile"
        MobileLabel.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' MethodLabel
        ' 
        MethodLabel.Location = New Point(456, 280)
        MethodLabel.Name = "MethodLabel"
        MethodLabel.Size = New Size(123, 14)
        MethodLabel.TabIndex = 132
        MethodLabel.Text = "Contact method"
        MethodLabel.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' Method
        ' 
        Method.DropDownStyle = ComboBoxStyle.DropDownList
        Method.FormattingEnabled = True
        Method.Items.AddRange(New Object() {"Direct", "Email", "Fax", "Letter", "Phone", "SMS"})
        Method.Location = New Point(585, 276)
        Method.Name = "Method"
        Method.Size = New Size(144, 22)
        Method.TabIndex = 131
        Method.Tag = "TextField"
        ' 
        ' CompletionNotes
        ' 
        CompletionNotes.Location = New Point(393, 367)
        CompletionNotes.Margin = New Padding(5)
        CompletionNotes.MaxLength = 1000
        CompletionNotes.Multiline = True
        CompletionNotes.Name = "CompletionNotes"
        CompletionNotes.ScrollBars = ScrollBars.Vertical
        CompletionNotes.Size = New Size(461, 152)
        CompletionNotes.TabIndex = 134
        CompletionNotes.Tag = "TextField"
        ' 
        ' Label7
        ' 
        Label7.AutoSize = True
        Label7.Location = New Point(393, 348)
        Label7.Name = "Label7"
        Label7.Size = New Size(103, 14)
        Label7.TabIndex = 133
        Label7.Text = "Completion notes"
        ' 
        ' CompletedByLabel
        ' 
        CompletedByLabel.AutoSize = True
        CompletedByLabel.Location = New Point(516, 539)
        CompletedByLabel.Name = "CompletedByLabel"
        CompletedByLabel.Size = New Size(111, 14)
        CompletedByLabel.TabIndex = 136
        CompletedByLabel.Text = "Task completed by"
        ' 
        ' CompletedBy
        ' 
        CompletedBy.Location = New Point(632, 535)
        CompletedBy.Margin = New Padding(5)
        CompletedBy.MaxLength = 100
        CompletedBy.Name = "CompletedBy"
        CompletedBy.ReadOnly = True
        CompletedBy.Size = New Size(149, 22)
        CompletedBy.TabIndex = 135
        CompletedBy.Tag = ""
        ' 
        ' CompletedOnLabel
        ' 
        CompletedOnLabel.AutoSize = True
        CompletedOnLabel.Location = New Point(516, 571)
        CompletedOnLabel.Name = "CompletedOnLabel"
        CompletedOnLabel.Size = New Size(112, 14)
        CompletedOnLabel.TabIndex = 138
        CompletedOnLabel.Text = "Task completed on"
        ' 
        ' CompletedOn
        ' 
        CompletedOn.Location = New Point(632, 567)
        CompletedOn.Margin = New Padding(5)
        CompletedOn.MaxLength = 100
        CompletedOn.Name = "CompletedOn"
        CompletedOn.ReadOnly = True
        CompletedOn.Size = New Size(149, 22)
        CompletedOn.TabIndex = 137
        CompletedOn.Tag = ""
        ' 
        ' SpellCheckBut
        ' 
        SpellCheckBut.Image = CType(resources.GetObject("SpellCheckBut.Image"), Image)
        SpellCheckBut.Location = New Point(392, 522)
        SpellCheckBut.Margin = New Padding(4, 3, 4, 3)
        SpellCheckBut.Name = "SpellCheckBut"
        SpellCheckBut.Size = New Size(62, 58)
        SpellCheckBut.TabIndex = 139
        SpellCheckBut.TabStop = False
        SpellCheckBut.Text = "Check"
        SpellCheckBut.TextAlign = ContentAlignment.BottomCenter
        SpellCheckBut.TextImageRelation = TextImageRelation.ImageAboveText
        SpellCheckBut.UseMnemonic = False
        SpellCheckBut.UseVisualStyleBackColor = True
        ' 
        ' FileLinkBut
        ' 
        FileLinkBut.Image = CType(resources.GetObject("FileLinkBut.Image"), Image)
        FileLinkBut.Location = New Point(19, 569)
        FileLinkBut.Name = "FileLinkBut"
        FileLinkBut.Size = New Size(40, 35)
        FileLinkBut.TabIndex = 140
        FileLinkBut.UseVisualStyleBackColor = True
        ' 
        ' SelectAll
        ' 
        SelectAll.AutoSize = True
        SelectAll.Location = New Point(395, 264)
        SelectAll.Name = "SelectAll"
        SelectAll.Size = New Size(38, 18)
        SelectAll.TabIndex = 141
        SelectAll.Tag = ""
        SelectAll.Text = "All"
        SelectAll.UseVisualStyleBackColor = True
        ' 
        ' TaskID
        ' 
        TaskID.Location = New Point(247, 18)
        TaskID.Margin = New Padding(5)
        TaskID.MaxLength = 100
        TaskID.Name = "TaskID"
        TaskID.Size = New Size(68, 22)
        TaskID.TabIndex = 142
        TaskID.Tag = "AutoField"
        TaskID.Visible = False
        ' 
        ' CheckListID
        ' 
        CheckListID.Location = New Point(645, 104)
        CheckListID.Margin = New Padding(5)
        CheckListID.MaxLength = 100
        CheckListID.Name = "CheckListID"
        CheckListID.Size = New Size(68, 22)
        CheckListID.TabIndex = 143
        CheckListID.Tag = "NumberField"
        CheckListID.Visible = False
        ' 
        ' ItemType
        ' 
        ItemType.Location = New Point(645, 136)
        ItemType.Margin = New Padding(5)
        ItemType.MaxLength = 100
        ItemType.Name = "ItemType"
        ItemType.Size = New Size(68, 22)
        ItemType.TabIndex = 144
        ItemType.Tag = "NumberField"
        ItemType.Visible = False
        ' 
        ' TaskType
        ' 
        TaskType.Location = New Point(645, 168)
        TaskType.Margin = New Padding(5)
        TaskType.MaxLength = 100
        TaskType.Name = "TaskType"
        TaskType.Size = New Size(68, 22)
        TaskType.TabIndex = 145
        TaskType.Tag = "NumberField"
        TaskType.Visible = False
        ' 
        ' LinkID
        ' 
        LinkID.Location = New Point(645, 200)
        LinkID.Margin = New Padding(5)
        LinkID.MaxLength = 100
        LinkID.Name = "LinkID"
        LinkID.Size = New Size(68, 22)
        LinkID.TabIndex = 146
        LinkID.Tag = "NumberField"
        LinkID.Visible = False
        ' 
        ' CreatorID
        ' 
        CreatorID.Location = New Point(645, 232)
        CreatorID.Margin = New Padding(5)
        CreatorID.MaxLength = 100
        CreatorID.Name = "CreatorID"
        CreatorID.Size = New Size(68, 22)
        CreatorID.TabIndex = 147
        CreatorID.Tag = "NumberField"
        CreatorID.Visible = False
        ' 
        ' FileLink
        ' 
        FileLink.Location = New Point(723, 232)
        FileLink.Margin = New Padding(5)
        FileLink.MaxLength = 250
        FileLink.Name = "FileLink"
        FileLink.Size = New Size(68, 22)
        FileLink.TabIndex = 153
        FileLink.Tag = "TextField"
        FileLink.Visible = False
        ' 
        ' Status
        ' 
        Status.Location = New Point(723, 200)
        Status.Margin = New Padding(5)
        Status.MaxLength = 100
        Status.Name = "Status"
        Status.Size = New Size(68, 22)
        Status.TabIndex = 152
        Status.Tag = "NumberField"
        Status.Visible = False
        ' 
        ' Remind
        ' 
        Remind.Location = New Point(723, 168)
        Remind.Margin = New Padding(5)
        Remind.MaxLength = 100
        Remind.Name = "Remind"
        Remind.Size = New Size(68, 22)
        Remind.TabIndex = 151
        Remind.Tag = "NumberField"
        Remind.Visible = False
        ' 
        ' Repeat
        ' 
        Repeat.Location = New Point(723, 136)
        Repeat.Margin = New Padding(5)
        Repeat.MaxLength = 100
        Repeat.Name = "Repeat"
        Repeat.Size = New Size(68, 22)
        Repeat.TabIndex = 150
        Repeat.Tag = "NumberField"
        Repeat.Visible = False
        ' 
        ' DoneID
        ' 
        DoneID.Location = New Point(723, 104)
        DoneID.Margin = New Padding(5)
        DoneID.MaxLength = 100
        DoneID.Name = "DoneID"
        DoneID.Size = New Size(68, 22)
        DoneID.TabIndex = 149
        DoneID.Tag = "NumberField"
        DoneID.Visible = False
        ' 
        ' ForID
        ' 
        ForID.Location = New Point(723, 72)
        ForID.Margin = New Padding(5)
        ForID.MaxLength = 100
        ForID.Name = "ForID"
        ForID.Size = New Size(68, 22)
        ForID.TabIndex = 148
        ForID.Tag = "NumberField"
        ForID.Visible = False
        ' 
        ' Sent
        ' 
        Sent.AutoSize = True
        Sent.Location = New Point(714, 46)
        Sent.Name = "Sent"
        Sent.Size = New Size(52, 18)
        Sent.TabIndex = 154
        Sent.Tag = "CheckField"
        Sent.Text = "Sent"
        Sent.UseVisualStyleBackColor = True
        Sent.Visible = False
        ' 
        ' ChecklistBut
        ' 
        ChecklistBut.Anchor = AnchorStyles.Bottom
        ChecklistBut.Image = CType(resources.GetObject("ChecklistBut.Image"), Image)
        ChecklistBut.Location = New Point(396, 622)
        ChecklistBut.Margin = New Padding(4, 3, 4, 3)
        ChecklistBut.Name = "ChecklistBut"
        ChecklistBut.Size = New Size(78, 67)
        ChecklistBut.TabIndex = 155
        ChecklistBut.TabStop = False
        ChecklistBut.Text = "Checklist"
        ChecklistBut.TextAlign = ContentAlignment.BottomCenter
        ChecklistBut.TextImageRelation = TextImageRelation.ImageAboveText
        ChecklistBut.UseMnemonic = False
        ChecklistBut.UseVisualStyleBackColor = True
        ' 
        ' EmailLabel
        ' 
        EmailLabel.Location = New Point(497, 312)
        EmailLabel.Name = "EmailLabel"
        EmailLabel.Size = New Size(80, 14)
        EmailLabel.TabIndex = 157
        EmailLabel.Text = "Email"
        EmailLabel.TextAlign = ContentAlignment.MiddleRight
        ' 
        ' Email
        ' 
        Email.FormattingEnabled = True
        Email.Location = New Point(585, 309)
        Email.Name = "Email"
        Email.Size = New Size(249, 22)
        Email.TabIndex = 158
        Email.Tag = "TextField"
        ' 
        ' Mobile
        ' 
        Mobile.FormattingEnabled = True
        Mobile.Location = New Point(585, 309)
        Mobile.Name = "Mobile"
        Mobile.Size = New Size(249, 22)
        Mobile.TabIndex = 159
        Mobile.Tag = "TextField"
        ' 
        ' TaskForm
        ' 
        AutoScaleDimensions = New SizeF(7F, 14F)
        AutoScaleMode = AutoScaleMode.Font
        ClientSize = New Size(871, 701)
        Controls.Add(Mobile)
        Controls.Add(Email)
        Controls.Add(EmailLabel)
        Controls.Add(ChecklistBut)
        Controls.Add(Sent)
        Controls.Add(FileLink)
        Controls.Add(Status)
        Controls.Add(Remind)
        Controls.Add(Repeat)
        Controls.Add(DoneID)
        Controls.Add(ForID)
        Controls.Add(CreatorID)
        Controls.Add(LinkID)
        Controls.Add(TaskType)
        Controls.Add(ItemType)
        Controls.Add(CheckListID)
        Controls.Add(TaskID)
        Controls.Add(SelectAll)
        Controls.Add(FileLinkBut)
        Controls.Add(SpellCheckBut)
        Controls.Add(CompletedOnLabel)
        Controls.Add(CompletedOn)
        Controls.Add(CompletedByLabel)
        Controls.Add(CompletedBy)
        Controls.Add(CompletionNotes)
        Controls.Add(Label7)
        Controls.Add(MethodLabel)
        Controls.Add(Method)
        Controls.Add(MobileLabel)
        Controls.Add(ChecklistLabel)
        Controls.Add(StatusLabel)
        Controls.Add(Checklist)
        Controls.Add(OKBut)
        Controls.Add(CancelBut)
        Controls.Add(CompleteBut)
        Controls.Add(CreatedLabel)
        Controls.Add(CreatedBy)
        Controls.Add(TaskNotes)
        Controls.Add(Label4)
        Controls.Add(ClientLabel)
        Controls.Add(Label2)
        Controls.Add(TaskTitle)
        Controls.Add(Label1)
        Controls.Add(ForCombo)
        Controls.Add(ExWeekend)
        Controls.Add(RepeatCombo)
        Controls.Add(RepeatCheck)
        Controls.Add(RemindCombo)
        Controls.Add(RemindCheck)
        Controls.Add(ChooseClientBut)
        Controls.Add(TheClient)
        Controls.Add(ChooseChecklistBut)
        Controls.Add(TheChecklist)
        Controls.Add(DueTimeBut)
        Controls.Add(DueDateBut)
        Controls.Add(DueTime)
        Controls.Add(DueDate)
        Controls.Add(Label37)
        Controls.Add(WhatIsItLabel)
        Controls.Add(PictureBox1)
        Font = New Font("Tahoma", 9F)
        FormBorderStyle = FormBorderStyle.FixedDialog
        Icon = CType(resources.GetObject("$this.Icon"), Icon)
        KeyPreview = True
        MaximizeBox = False
        MinimizeBox = False
        Name = "TaskForm"
        StartPosition = FormStartPosition.CenterScreen
        Text = "Task"
        CType(PictureBox1, ComponentModel.ISupportInitialize).EndInit()
        ResumeLayout(False)
        PerformLayout()
    End Sub

    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents WhatIsItLabel As System.Windows.Forms.Label
    Friend WithEvents DueTimeBut As System.Windows.Forms.Button
    Friend WithEvents DueDateBut As System.Windows.Forms.Button
    Friend WithEvents DueTime As System.Windows.Forms.TextBox
    Friend WithEvents DueDate As System.Windows.Forms.TextBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents ChooseChecklistBut As System.Windows.Forms.Button
    Friend WithEvents TheChecklist As System.Windows.Forms.TextBox
    Friend WithEvents ChooseClientBut As System.Windows.Forms.Button
    Friend WithEvents TheClient As System.Windows.Forms.TextBox
    Friend WithEvents RemindCombo As System.Windows.Forms.ComboBox
    Friend WithEvents RemindCheck As System.Windows.Forms.CheckBox
    Friend WithEvents RepeatCombo As System.Windows.Forms.ComboBox
    Friend WithEvents RepeatCheck As System.Windows.Forms.CheckBox
    Friend WithEvents ExWeekend As System.Windows.Forms.CheckBox
    Friend WithEvents ForCombo As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TaskTitle As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ClientLabel As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TaskNotes As System.Windows.Forms.TextBox
    Friend WithEvents CreatedLabel As System.Windows.Forms.Label
    Friend WithEvents CreatedBy As System.Windows.Forms.TextBox
    Friend WithEvents CompleteBut As System.Windows.Forms.Button
    Friend WithEvents OKBut As System.Windows.Forms.Button
    Friend WithEvents CancelBut As System.Windows.Forms.Button
    Friend WithEvents Checklist As System.Windows.Forms.CheckedListBox
    Friend WithEvents StatusLabel As System.Windows.Forms.Label
    Friend WithEvents ChecklistLabel As System.Windows.Forms.Label
    Friend WithEvents MobileLabel As Label
    Friend WithEvents MethodLabel As Label
    Friend WithEvents Method As ComboBox
    Friend WithEvents CompletionNotes As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents CompletedByLabel As Label
    Friend WithEvents CompletedBy As TextBox
    Friend WithEvents CompletedOnLabel As Label
    Friend WithEvents CompletedOn As TextBox
    Friend WithEvents SpellCheckBut As Button
    Friend WithEvents FileLinkBut As Button
    Friend WithEvents SelectAll As CheckBox
    Friend WithEvents TaskID As TextBox
    Friend WithEvents CheckListID As TextBox
    Friend WithEvents ItemType As TextBox
    Friend WithEvents TaskType As TextBox
    Friend WithEvents LinkID As TextBox
    Friend WithEvents CreatorID As TextBox
    Friend WithEvents FileLink As TextBox
    Friend WithEvents Status As TextBox
    Friend WithEvents Remind As TextBox
    Friend WithEvents Repeat As TextBox
    Friend WithEvents DoneID As TextBox
    Friend WithEvents ForID As TextBox
    Friend WithEvents Sent As CheckBox
    Friend WithEvents ChecklistBut As Button
    Friend WithEvents EmailLabel As Label
    Friend WithEvents Email As ComboBox
    Friend WithEvents Mobile As ComboBox
End Class
