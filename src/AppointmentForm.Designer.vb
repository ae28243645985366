<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AppointmentForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AppointmentForm))
        Me.Remind = New System.Windows.Forms.TextBox()
        Me.Repeat = New System.Windows.Forms.TextBox()
        Me.ForID = New System.Windows.Forms.TextBox()
        Me.CreatorID = New System.Windows.Forms.TextBox()
        Me.ItemType = New System.Windows.Forms.TextBox()
        Me.TaskID = New System.Windows.Forms.TextBox()
        Me.OKBut = New System.Windows.Forms.Button()
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.CreatedLabel = New System.Windows.Forms.Label()
        Me.CreatedBy = New System.Windows.Forms.TextBox()
        Me.TaskNotes = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TaskTitle = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ForCombo = New System.Windows.Forms.ComboBox()
        Me.ExWeekend = New System.Windows.Forms.CheckBox()
        Me.RepeatCombo = New System.Windows.Forms.ComboBox()
        Me.RepeatCheck = New System.Windows.Forms.CheckBox()
        Me.RemindCombo = New System.Windows.Forms.ComboBox()
        Me.RemindCheck = New System.Windows.Forms.CheckBox()
        Me.StartTimeBut = New System.Windows.Forms.Button()
        Me.AppDateBut = New System.Windows.Forms.Button()
        Me.StartTime = New System.Windows.Forms.TextBox()
        Me.AppDate = New System.Windows.Forms.TextBox()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.WhatIsItLabel = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.EndTimeBut = New System.Windows.Forms.Button()
        Me.EndTime = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Remind
        '
        Me.Remind.Location = New System.Drawing.Point(274, 200)
        Me.Remind.Margin = New System.Windows.Forms.Padding(5)
        Me.Remind.MaxLength = 100
        Me.Remind.Name = "Remind"
        Me.Remind.Size = New System.Drawing.Size(68, 22)
        Me.Remind.TabIndex = 190
        Me.Remind.Tag = "NumberField"
        Me.Remind.Visible = False
        '
        'Repeat
        '
        Me.Repeat.Location = New System.Drawing.Point(274, 237)
        Me.Repeat.Margin = New System.Windows.Forms.Padding(5)
        Me.Repeat.MaxLength = 100
        Me.Repeat.Name = "Repeat"
        Me.Repeat.Size = New System.Drawing.Size(68, 22)
        Me.Repeat.TabIndex = 189
        Me.Repeat.Tag = "NumberField"
        Me.Repeat.Visible = False
        '
        'ForID
        '
        Me.ForID.Location = New System.Drawing.Point(203, 91)
        Me.ForID.Margin = New System.Windows.Forms.Padding(5)
        Me.ForID.MaxLength = 100
        Me.ForID.Name = "ForID"
        Me.ForID.Size = New System.Drawing.Size(68, 22)
        Me.ForID.TabIndex = 187
        Me.ForID.Tag = "NumberField"
        Me.ForID.Visible = False
        '
        'CreatorID
        '
        Me.CreatorID.Location = New System.Drawing.Point(479, 101)
        Me.CreatorID.Margin = New System.Windows.Forms.Padding(5)
        Me.CreatorID.MaxLength = 100
        Me.CreatorID.Name = "CreatorID"
        Me.CreatorID.Size = New System.Drawing.Size(68, 22)
        Me.CreatorID.TabIndex = 186
        Me.CreatorID.Tag = "NumberField"
        Me.CreatorID.Visible = False
        '
        'ItemType
        '
        Me.ItemType.Location = New System.Drawing.Point(479, 69)
        Me.ItemType.Margin = New System.Windows.Forms.Padding(5)
        Me.ItemType.MaxLength = 100
        Me.ItemType.Name = "ItemType"
        Me.ItemType.Size = New System.Drawing.Size(68, 22)
        Me.ItemType.TabIndex = 183
        Me.ItemType.Tag = "NumberField"
        Me.ItemType.Visible = False
        '
        'TaskID
        '
        Me.TaskID.Location = New System.Drawing.Point(479, 37)
        Me.TaskID.Margin = New System.Windows.Forms.Padding(5)
        Me.TaskID.MaxLength = 100
        Me.TaskID.Name = "TaskID"
        Me.TaskID.Size = New System.Drawing.Size(68, 22)
        Me.TaskID.TabIndex = 181
        Me.TaskID.Tag = "AutoField"
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBut.Image = CType(resources.GetObject("OKBut.Image"), System.Drawing.Image)
        Me.OKBut.Location = New System.Drawing.Point(268, 529)
        Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 67)
        Me.OKBut.TabIndex = 180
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
        Me.CancelBut.Location = New System.Drawing.Point(13, 529)
        Me.CancelBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.Size = New System.Drawing.Size(78, 67)
        Me.CancelBut.TabIndex = 179
        Me.CancelBut.TabStop = False
        Me.CancelBut.Text = "Cancel"
        Me.CancelBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CancelBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CancelBut.UseMnemonic = False
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'CreatedLabel
        '
        Me.CreatedLabel.AutoSize = True
        Me.CreatedLabel.Location = New System.Drawing.Point(27, 488)
        Me.CreatedLabel.Name = "CreatedLabel"
        Me.CreatedLabel.Size = New System.Drawing.Size(142, 14)
        Me.CreatedLabel.TabIndex = 178
        Me.CreatedLabel.Text = "Appointment created by"
        '
        'CreatedBy
        '
        Me.CreatedBy.Location = New System.Drawing.Point(177, 485)
        Me.CreatedBy.Margin = New System.Windows.Forms.Padding(5)
        Me.CreatedBy.MaxLength = 100
        Me.CreatedBy.Name = "CreatedBy"
        Me.CreatedBy.ReadOnly = True
        Me.CreatedBy.Size = New System.Drawing.Size(149, 22)
        Me.CreatedBy.TabIndex = 177
        Me.CreatedBy.Tag = ""
        '
        'TaskNotes
        '
        Me.TaskNotes.Location = New System.Drawing.Point(12, 317)
        Me.TaskNotes.Margin = New System.Windows.Forms.Padding(5)
        Me.TaskNotes.MaxLength = 1000
        Me.TaskNotes.Multiline = True
        Me.TaskNotes.Name = "TaskNotes"
        Me.TaskNotes.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TaskNotes.Size = New System.Drawing.Size(334, 152)
        Me.TaskNotes.TabIndex = 176
        Me.TaskNotes.Tag = "TextField"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 298)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(84, 14)
        Me.Label4.TabIndex = 175
        Me.Label4.Text = "Additional info"
        '
        'TaskTitle
        '
        Me.TaskTitle.Location = New System.Drawing.Point(12, 52)
        Me.TaskTitle.Margin = New System.Windows.Forms.Padding(5)
        Me.TaskTitle.MaxLength = 100
        Me.TaskTitle.Name = "TaskTitle"
        Me.TaskTitle.Size = New System.Drawing.Size(334, 22)
        Me.TaskTitle.TabIndex = 172
        Me.TaskTitle.Tag = "TextField"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 94)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(24, 14)
        Me.Label1.TabIndex = 171
        Me.Label1.Text = "For"
        '
        'ForCombo
        '
        Me.ForCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ForCombo.FormattingEnabled = True
        Me.ForCombo.Items.AddRange(New Object() {"Daily", "Weekly", "Fortnightly", "Monthly", "Quarterly", "6 monthly", "Annually"})
        Me.ForCombo.Location = New System.Drawing.Point(51, 91)
        Me.ForCombo.Name = "ForCombo"
        Me.ForCombo.Size = New System.Drawing.Size(144, 22)
        Me.ForCombo.TabIndex = 170
        '
        'ExWeekend
        '
        Me.ExWeekend.AutoSize = True
        Me.ExWeekend.Location = New System.Drawing.Point(122, 265)
        Me.ExWeekend.Name = "ExWeekend"
        Me.ExWeekend.Size = New System.Drawing.Size(128, 18)
        Me.ExWeekend.TabIndex = 169
        Me.ExWeekend.Tag = "CheckField"
        Me.ExWeekend.Text = "Exclude weekends"
        Me.ExWeekend.UseVisualStyleBackColor = True
        '
        'RepeatCombo
        '
        Me.RepeatCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.RepeatCombo.FormattingEnabled = True
        Me.RepeatCombo.Items.AddRange(New Object() {"Daily", "Weekly", "Fortnightly", "Monthly", "Quarterly", "6 monthly", "Annually"})
        Me.RepeatCombo.Location = New System.Drawing.Point(122, 237)
        Me.RepeatCombo.Name = "RepeatCombo"
        Me.RepeatCombo.Size = New System.Drawing.Size(144, 22)
        Me.RepeatCombo.TabIndex = 168
        '
        'RepeatCheck
        '
        Me.RepeatCheck.AutoSize = True
        Me.RepeatCheck.Location = New System.Drawing.Point(51, 239)
        Me.RepeatCheck.Name = "RepeatCheck"
        Me.RepeatCheck.Size = New System.Drawing.Size(65, 18)
        Me.RepeatCheck.TabIndex = 167
        Me.RepeatCheck.Tag = ""
        Me.RepeatCheck.Text = "Repeat"
        Me.RepeatCheck.UseVisualStyleBackColor = True
        '
        'RemindCombo
        '
        Me.RemindCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.RemindCombo.FormattingEnabled = True
        Me.RemindCombo.Items.AddRange(New Object() {"5 minutes before", "10 minutes before", "15 minutes before", "30 minutes before", "45 minutes before", "60 minutes before", "1 day before", "1 week before", "2 weeks before", "1 month before"})
        Me.RemindCombo.Location = New System.Drawing.Point(122, 200)
        Me.RemindCombo.Name = "RemindCombo"
        Me.RemindCombo.Size = New System.Drawing.Size(144, 22)
        Me.RemindCombo.TabIndex = 166
        '
        'RemindCheck
        '
        Me.RemindCheck.AutoSize = True
        Me.RemindCheck.Location = New System.Drawing.Point(51, 202)
        Me.RemindCheck.Name = "RemindCheck"
        Me.RemindCheck.Size = New System.Drawing.Size(66, 18)
        Me.RemindCheck.TabIndex = 165
        Me.RemindCheck.Tag = ""
        Me.RemindCheck.Text = "Remind"
        Me.RemindCheck.UseVisualStyleBackColor = True
        '
        'StartTimeBut
        '
        Me.StartTimeBut.Location = New System.Drawing.Point(119, 161)
        Me.StartTimeBut.Name = "StartTimeBut"
        Me.StartTimeBut.Size = New System.Drawing.Size(16, 24)
        Me.StartTimeBut.TabIndex = 160
        Me.StartTimeBut.UseVisualStyleBackColor = True
        '
        'AppDateBut
        '
        Me.AppDateBut.Location = New System.Drawing.Point(119, 130)
        Me.AppDateBut.Name = "AppDateBut"
        Me.AppDateBut.Size = New System.Drawing.Size(16, 24)
        Me.AppDateBut.TabIndex = 159
        Me.AppDateBut.UseVisualStyleBackColor = True
        '
        'StartTime
        '
        Me.StartTime.Location = New System.Drawing.Point(51, 162)
        Me.StartTime.Margin = New System.Windows.Forms.Padding(5)
        Me.StartTime.MaxLength = 100
        Me.StartTime.Name = "StartTime"
        Me.StartTime.Size = New System.Drawing.Size(68, 22)
        Me.StartTime.TabIndex = 158
        Me.StartTime.Tag = ""
        '
        'AppDate
        '
        Me.AppDate.Location = New System.Drawing.Point(51, 131)
        Me.AppDate.Margin = New System.Windows.Forms.Padding(5)
        Me.AppDate.MaxLength = 100
        Me.AppDate.Name = "AppDate"
        Me.AppDate.Size = New System.Drawing.Size(68, 22)
        Me.AppDate.TabIndex = 157
        Me.AppDate.Tag = ""
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(13, 134)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(33, 14)
        Me.Label37.TabIndex = 156
        Me.Label37.Text = "Date"
        '
        'WhatIsItLabel
        '
        Me.WhatIsItLabel.AutoSize = True
        Me.WhatIsItLabel.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.WhatIsItLabel.ForeColor = System.Drawing.Color.Maroon
        Me.WhatIsItLabel.Location = New System.Drawing.Point(50, 18)
        Me.WhatIsItLabel.Name = "WhatIsItLabel"
        Me.WhatIsItLabel.Size = New System.Drawing.Size(115, 19)
        Me.WhatIsItLabel.TabIndex = 155
        Me.WhatIsItLabel.Text = "Appointment"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(12, 12)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(32, 32)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 154
        Me.PictureBox1.TabStop = False
        '
        'EndTimeBut
        '
        Me.EndTimeBut.Location = New System.Drawing.Point(236, 161)
        Me.EndTimeBut.Name = "EndTimeBut"
        Me.EndTimeBut.Size = New System.Drawing.Size(16, 24)
        Me.EndTimeBut.TabIndex = 192
        Me.EndTimeBut.UseVisualStyleBackColor = True
        '
        'EndTime
        '
        Me.EndTime.Location = New System.Drawing.Point(168, 162)
        Me.EndTime.Margin = New System.Windows.Forms.Padding(5)
        Me.EndTime.MaxLength = 100
        Me.EndTime.Name = "EndTime"
        Me.EndTime.Size = New System.Drawing.Size(68, 22)
        Me.EndTime.TabIndex = 191
        Me.EndTime.Tag = ""
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(13, 166)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(34, 14)
        Me.Label2.TabIndex = 193
        Me.Label2.Text = "Time"
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(143, 165)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 194
        Me.PictureBox2.TabStop = False
        '
        'AppointmentForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(359, 608)
        Me.Controls.Add(Me.PictureBox2)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.EndTimeBut)
        Me.Controls.Add(Me.EndTime)
        Me.Controls.Add(Me.Remind)
        Me.Controls.Add(Me.Repeat)
        Me.Controls.Add(Me.ForID)
        Me.Controls.Add(Me.CreatorID)
        Me.Controls.Add(Me.ItemType)
        Me.Controls.Add(Me.TaskID)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.CancelBut)
        Me.Controls.Add(Me.CreatedLabel)
        Me.Controls.Add(Me.CreatedBy)
        Me.Controls.Add(Me.TaskNotes)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.TaskTitle)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ForCombo)
        Me.Controls.Add(Me.ExWeekend)
        Me.Controls.Add(Me.RepeatCombo)
        Me.Controls.Add(Me.RepeatCheck)
        Me.Controls.Add(Me.RemindCombo)
        Me.Controls.Add(Me.RemindCheck)
        Me.Controls.Add(Me.StartTimeBut)
        Me.Controls.Add(Me.AppDateBut)
        Me.Controls.Add(Me.StartTime)
        Me.Controls.Add(Me.AppDate)
        Me.Controls.Add(Me.Label37)
        Me.Controls.Add(Me.WhatIsItLabel)
        Me.Controls.Add(Me.PictureBox1)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AppointmentForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Appointment"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Remind As TextBox
    Friend WithEvents Repeat As TextBox
    Friend WithEvents ForID As TextBox
    Friend WithEvents CreatorID As TextBox
    Friend WithEvents ItemType As TextBox
    Friend WithEvents TaskID As TextBox
    Friend WithEvents OKBut As Button
    Friend WithEvents CancelBut As Button
    Friend WithEvents CreatedLabel As Label
    Friend WithEvents CreatedBy As TextBox
    Friend WithEvents TaskNotes As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents TaskTitle As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents ForCombo As ComboBox
    Friend WithEvents ExWeekend As CheckBox
    Friend WithEvents RepeatCombo As ComboBox
    Friend WithEvents RepeatCheck As CheckBox
    Friend WithEvents RemindCombo As ComboBox
    Friend WithEvents RemindCheck As CheckBox
    Friend WithEvents StartTimeBut As Button
    Friend WithEvents AppDateBut As Button
    Friend WithEvents StartTime As TextBox
    Friend WithEvents AppDate As TextBox
    Friend WithEvents Label37 As Label
    Friend WithEvents WhatIsItLabel As Label
    Friend WithEvents PictureBox1 As PictureBox
    Friend WithEvents EndTimeBut As Button
    Friend WithEvents EndTime As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents PictureBox2 As PictureBox
End Class
