Partial Class ControlForm
    Inherits Automation.MyBaseFormClass

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ControlForm))
        SMTPReplyTo.Size = New System.Drawing.Size(229, 22)
        SMTPReplyTo.TabIndex = 50
        SMTPReplyTo.Tag = ""
        SMTPFrom.Location = New System.Drawing.Point(98, 137)
        SMTPFrom.MaxLength = 100
        SMTPFrom.Name = "SMTPFrom"
        SMTPFrom.Size = New System.Drawing.Size(229, 22)
        SMTPFrom.TabIndex = 49
        SMTPFrom.Tag = ""
        SMTPPass.Location = New System.Drawing.Point(84, 109)
        SMTPPass.MaxLength = 100
        SMTPPass.Name = "SMTPPass"
        SMTPPass.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        SMTPPass.Size = New System.Drawing.Size(133, 22)
        SMTPPass.TabIndex = 48
        SMTPPass.Tag = ""
        SMTPUser.Location = New System.Drawing.Point(84, 81)
        SMTPUser.MaxLength = 100
        SMTPUser.Name = "SMTPUser"
        SMTPUser.Size = New System.Drawing.Size(133, 22)
        SMTPUser.TabIndex = 47
        SMTPUser.Tag = ""
        SMTPPort.Location = New System.Drawing.Point(47, 53)
        SMTPPort.MaxLength = 20
        SMTPPort.Name = "SMTPPort"
        SMTPPort.Size = New System.Drawing.Size(64, 22)
        SMTPPort.TabIndex = 44
        SMTPPort.Tag = ""
        Label52.AutoSize = True
        Label52.Location = New System.Drawing.Point(9, 168)
        Label52.Name = "Label52"
        Label52.Size = New System.Drawing.Size(83, 14)
        Label52.TabIndex = 43
        Label52.Text = "Reply-to email"
        Label51.AutoSize = True
        Label51.Location = New System.Drawing.Point(9, 140)
        Label51.Name = "Label51"
        Label51.Size = New System.Drawing.Size(65, 14)
        Label51.TabIndex = 42
        Label51.Text = "From email"
        Label50.AutoSize = True
        Label50.Location = New System.Drawing.Point(9, 112)
        Label50.Name = "Label50"
        Label50.Size = New System.Drawing.Size(58, 14)
        Label50.TabIndex = 41
        Label50.Text = "Password"
        Label49.AutoSize = True
        Label49.Location = New System.Drawing.Point(9, 84)
        Label49.Name = "Label49"
        Label49.Size = New System.Drawing.Size(61, 14)
        Label49.TabIndex = 40
        Label49.Text = "Username"
        Label46.AutoSize = True
        Label46.Location = New System.Drawing.Point(9, 56)
        Label46.Name = "Label46"
        Label46.Size = New System.Drawing.Size(30, 14)
        Label46.TabIndex = 37
        Label46.Text = "Port"
        Label45.AutoSize = True
        Label45.Location = New System.Drawing.Point(9, 28)
        Label45.Name = "Label45"
        Label45.Size = New System.Drawing.Size(32, 14)
        Label45.TabIndex = 36
        Label45.Text = "Host"
        MailServer.Location = New System.Drawing.Point(47, 25)
        MailServer.MaxLength = 100
        MailServer.Name = "MailServer"
        MailServer.Size = New System.Drawing.Size(280, 22)
        MailServer.TabIndex = 35
        MailServer.Tag = ""
        GroupBox32.Controls.Add(BSMSID)
        GroupBox32.Controls.Add(DSMSID)
        GroupBox32.Controls.Add(ShowSMSAlphaTag)
        GroupBox32.Controls.Add(SMSAlpha)
        GroupBox32.Controls.Add(BSMS)
        GroupBox32.Controls.Add(ChooseBSMSBut)
        GroupBox32.Controls.Add(DSMS)
        GroupBox32.Controls.Add(ChooseDSMSBut)
        GroupBox32.Controls.Add(SMSReplies)
        GroupBox32.Controls.Add(BCSMS)
        GroupBox32.Controls.Add(JCSMS)
        GroupBox32.Controls.Add(SMS)
        GroupBox32.Location = New System.Drawing.Point(6, 6)
        GroupBox32.Name = "GroupBox32"
        GroupBox32.Padding = New System.Windows.Forms.Padding(6, 3, 3, 3)
        GroupBox32.Size = New System.Drawing.Size(338, 166)
        GroupBox32.TabIndex = 3
        GroupBox32.TabStop = False
        GroupBox32.Text = "SMS"
        BSMSID.Location = New System.Drawing.Point(237, 0)
        BSMSID.MaxLength = 100
        BSMSID.Name = "BSMSID"
        BSMSID.Size = New System.Drawing.Size(68, 22)
        BSMSID.TabIndex = 37
        BSMSID.Tag = "NumberField"
        BSMSID.Visible = False
        DSMSID.Location = New System.Drawing.Point(163, 0)
        DSMSID.MaxLength = 100
        DSMSID.Name = "DSMSID"
        DSMSID.Size = New System.Drawing.Size(68, 22)
        DSMSID.TabIndex = 36
        DSMSID.Tag = "NumberField"
        DSMSID.Visible = False
        ShowSMSAlphaTag.Location = New System.Drawing.Point(118, 130)
        ShowSMSAlphaTag.MaxLength = 20
        ShowSMSAlphaTag.Name = "ShowSMSAlphaTag"
        ShowSMSAlphaTag.Size = New System.Drawing.Size(182, 22)
        ShowSMSAlphaTag.TabIndex = 35
        ShowSMSAlphaTag.Tag = ""
        SMSAlpha.AutoSize = True
        SMSAlpha.Location = New System.Drawing.Point(9, 132)
        SMSAlpha.Name = "SMSAlpha"
        SMSAlpha.Size = New System.Drawing.Size(100, 18)
        SMSAlpha.TabIndex = 34
        SMSAlpha.Tag = "CheckField"
        SMSAlpha.Text = "Use alpha tag"
        SMSAlpha.UseVisualStyleBackColor = True
        BSMS.Location = New System.Drawing.Point(118, 75)
        BSMS.MaxLength = 100
        BSMS.Name = "BSMS"
        BSMS.ReadOnly = True
        BSMS.Size = New System.Drawing.Size(182, 22)
        BSMS.TabIndex = 33
        BSMS.Tag = ""
        ChooseBSMSBut.Location = New System.Drawing.Point(300, 74)
        ChooseBSMSBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        ChooseBSMSBut.Name = "ChooseBSMSBut"
        ChooseBSMSBut.Size = New System.Drawing.Size(27, 24)
        ChooseBSMSBut.TabIndex = 32
        ChooseBSMSBut.Text = "..."
        ChooseBSMSBut.UseVisualStyleBackColor = True
        DSMS.Location = New System.Drawing.Point(118, 47)
        DSMS.MaxLength = 100
        DSMS.Name = "DSMS"
        DSMS.ReadOnly = True
        DSMS.Size = New System.Drawing.Size(182, 22)
        DSMS.TabIndex = 31
        DSMS.Tag = ""
        ChooseDSMSBut.Location = New System.Drawing.Point(300, 46)
        ChooseDSMSBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        ChooseDSMSBut.Name = "ChooseDSMSBut"
        ChooseDSMSBut.Size = New System.Drawing.Size(27, 24)
        ChooseDSMSBut.TabIndex = 30
        ChooseDSMSBut.Text = "..."
        ChooseDSMSBut.UseVisualStyleBackColor = True
        SMSReplies.AutoSize = True
        SMSReplies.Location = New System.Drawing.Point(9, 105)
        SMSReplies.Name = "SMSReplies"
        SMSReplies.Size = New System.Drawing.Size(305, 18)
        SMSReplies.TabIndex = 3
        SMSReplies.Text = "Check for SMS replies and updates on this machine"
        SMSReplies.UseVisualStyleBackColor = True
        BCSMS.AutoSize = True
        BCSMS.Location = New System.Drawing.Point(9, 77)
        BCSMS.Name = "BCSMS"
        BCSMS.Size = New System.Drawing.Size(96, 18)
        BCSMS.TabIndex = 2
        BCSMS.Tag = "CheckField"
        BCSMS.Text = "Booking SMS"
        BCSMS.UseVisualStyleBackColor = True
        JCSMS.AutoSize = True
        JCSMS.Location = New System.Drawing.Point(9, 49)
        JCSMS.Name = "JCSMS"
        JCSMS.Size = New System.Drawing.Size(103, 18)
        JCSMS.TabIndex = 1
        JCSMS.Tag = "CheckField"
        JCSMS.Text = "Job close SMS"
        JCSMS.UseVisualStyleBackColor = True
        SMS.AutoSize = True
        SMS.Location = New System.Drawing.Point(9, 21)
        SMS.Name = "SMS"
        SMS.Size = New System.Drawing.Size(135, 18)
        SMS.TabIndex = 0
        SMS.Tag = "CheckField"
        SMS.Text = "Enable SMS sending"
        SMS.UseVisualStyleBackColor = True
        ControlID.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        ControlID.Location = New System.Drawing.Point(120, 613)
        ControlID.Name = "ControlID"
        ControlID.Size = New System.Drawing.Size(68, 22)
        ControlID.TabIndex = 10
        ControlID.Tag = "AutoField"
        ControlID.Visible = False
        Me.AcceptButton = OKBut
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = CancelBut
        Me.ClientSize = New System.Drawing.Size(1008, 667)
        Me.Controls.Add(ControlID)
        Me.Controls.Add(ControlTabs)
        Me.Controls.Add(OKBut)
        Me.Controls.Add(CancelBut)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ControlForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Settings"
        ControlTabs.ResumeLayout(False)
        TabPage0.ResumeLayout(False)
        TabPage0.PerformLayout()
        SpecialTabs.ResumeLayout(False)
        TabPage5.ResumeLayout(False)
        TabPage6.ResumeLayout(False)
        TabPage7.ResumeLayout(False)
        TabPage7.PerformLayout()
        TabPage8.ResumeLayout(False)
        TabPage8.PerformLayout()
        TabPage9.ResumeLayout(False)
        TabPage9.PerformLayout()
        AddressBox.ResumeLayout(False)
        AddressBox.PerformLayout()
        TabPage1.ResumeLayout(False)
        GroupBox11.ResumeLayout(False)
        GroupBox11.PerformLayout()
        GroupBox10.ResumeLayout(False)
        GroupBox9.ResumeLayout(False)
        GroupBox9.PerformLayout()
        GroupBox8.ResumeLayout(False)
        GroupBox8.PerformLayout()
        GroupBox7.ResumeLayout(False)
        GroupBox7.PerformLayout()
        GroupBox6.ResumeLayout(False)
        GroupBox6.PerformLayout()
        GroupBox5.ResumeLayout(False)
        GroupBox5.PerformLayout()
        GroupBox4.ResumeLayout(False)
        GroupBox4.PerformLayout()
        GroupBox3.ResumeLayout(False)
        GroupBox3.PerformLayout()
        GroupBox2.ResumeLayout(False)
        GroupBox2.PerformLayout()
        GroupBox1.ResumeLayout(False)
        GroupBox1.PerformLayout()
        TabPage2.ResumeLayout(False)
        GroupBox23.ResumeLayout(False)
        GroupBox23.PerformLayout()
        GroupBox22.ResumeLayout(False)
        GroupBox22.PerformLayout()
        GroupBox21.ResumeLayout(False)
        GroupBox21.PerformLayout()
        GroupBox20.ResumeLayout(False)
        GroupBox20.PerformLayout()
        GroupBox19.ResumeLayout(False)
        GroupBox18.ResumeLayout(False)
        GroupBox18.PerformLayout()
        GroupBox17.ResumeLayout(False)
        TabControl1.ResumeLayout(False)
        TabPage10.ResumeLayout(False)
        CType(APGrid, System.ComponentModel.ISupportInitialize).EndInit()
        TabPage11.ResumeLayout(False)
        CType(ARGrid, System.ComponentModel.ISupportInitialize).EndInit()
        GroupBox16.ResumeLayout(False)
        GroupBox16.PerformLayout()
        GroupBox15.ResumeLayout(False)
        GroupBox15.PerformLayout()
        GroupBox14.ResumeLayout(False)
        CType(GrossGrid, System.ComponentModel.ISupportInitialize).EndInit()
        GroupBox13.ResumeLayout(False)
        GroupBox13.PerformLayout()
        GroupBox12.ResumeLayout(False)
        GroupBox12.PerformLayout()
        TabPage3.ResumeLayout(False)
        GroupBox31.ResumeLayout(False)
        GroupBox31.PerformLayout()
        GroupBox30.ResumeLayout(False)
        GroupBox30.PerformLayout()
        GroupBox29.ResumeLayout(False)
        GroupBox29.PerformLayout()
        GroupBox28.ResumeLayout(False)
        GroupBox28.PerformLayout()
        GroupBox27.ResumeLayout(False)
        GroupBox27.PerformLayout()
        GroupBox26.ResumeLayout(False)
        GroupBox26.PerformLayout()
        GroupBox25.ResumeLayout(False)
        GroupBox24.ResumeLayout(False)
        TabPage4.ResumeLayout(False)
        GroupBox39.ResumeLayout(False)
        GroupBox39.PerformLayout()
        GroupBox38.ResumeLayout(False)
        GroupBox38.PerformLayout()
        GroupBox37.ResumeLayout(False)
        GroupBox37.PerformLayout()
        GroupBox36.ResumeLayout(False)
        GroupBox36.PerformLayout()
        GroupBox35.ResumeLayout(False)
        GroupBox35.PerformLayout()
        GroupBox34.ResumeLayout(False)
        GroupBox34.PerformLayout()
        TabControl2.ResumeLayout(False)
        RepcoTab.ResumeLayout(False)
        GroupBox42.ResumeLayout(False)
        GroupBox42.PerformLayout()
        GroupBox41.ResumeLayout(False)
        GroupBox41.PerformLayout()
        GroupBox40.ResumeLayout(False)
        GroupBox40.PerformLayout()
        NAPATab.ResumeLayout(False)
        GroupBox43.ResumeLayout(False)
        GroupBox43.PerformLayout()
        GroupBox44.ResumeLayout(False)
        GroupBox44.PerformLayout()
        GroupBox45.ResumeLayout(False)
        GroupBox45.PerformLayout()
        BursonTab.ResumeLayout(False)
        GroupBox46.ResumeLayout(False)
        GroupBox46.PerformLayout()
        GroupBox33.ResumeLayout(False)
        GroupBox33.PerformLayout()
        GroupBox32.ResumeLayout(False)
        GroupBox32.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
