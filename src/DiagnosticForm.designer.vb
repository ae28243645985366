<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class DiagnosticForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DiagnosticForm))
        Me.PrintBut = New System.Windows.Forms.Button()
        Me.OKBut = New System.Windows.Forms.Button()
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.JobID = New System.Windows.Forms.TextBox()
        Me.Choices = New System.Windows.Forms.TextBox()
        Me.Temp = New System.Windows.Forms.TextBox()
        Me.HaveDiag = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.DiagCheck0 = New System.Windows.Forms.CheckBox()
        Me.DiagCheck1 = New System.Windows.Forms.CheckBox()
        Me.DiagCheck3 = New System.Windows.Forms.CheckBox()
        Me.DiagCheck2 = New System.Windows.Forms.CheckBox()
        Me.DiagCheck4 = New System.Windows.Forms.CheckBox()
        Me.DiagCheck5 = New System.Windows.Forms.CheckBox()
        Me.DiagCheck6 = New System.Windows.Forms.CheckBox()
        Me.DiagCheck7 = New System.Windows.Forms.CheckBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.DiagCheck10 = New System.Windows.Forms.CheckBox()
        Me.DiagCheck9 = New System.Windows.Forms.CheckBox()
        Me.DiagCheck8 = New System.Windows.Forms.CheckBox()
        Me.CheckBox10 = New System.Windows.Forms.CheckBox()
        Me.CheckBox11 = New System.Windows.Forms.CheckBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.CheckBox12 = New System.Windows.Forms.CheckBox()
        Me.CheckBox13 = New System.Windows.Forms.CheckBox()
        Me.CheckBox14 = New System.Windows.Forms.CheckBox()
        Me.CheckBox15 = New System.Windows.Forms.CheckBox()
        Me.CheckBox16 = New System.Windows.Forms.CheckBox()
        Me.CheckBox17 = New System.Windows.Forms.CheckBox()
        Me.CheckBox18 = New System.Windows.Forms.CheckBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.CheckBox19 = New System.Windows.Forms.CheckBox()
        Me.CheckBox20 = New System.Windows.Forms.CheckBox()
        Me.CheckBox21 = New System.Windows.Forms.CheckBox()
        Me.CheckBox22 = New System.Windows.Forms.CheckBox()
        Me.CheckBox23 = New System.Windows.Forms.CheckBox()
        Me.CheckBox24 = New System.Windows.Forms.CheckBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.CheckBox25 = New System.Windows.Forms.CheckBox()
        Me.CheckBox26 = New System.Windows.Forms.CheckBox()
        Me.CheckBox27 = New System.Windows.Forms.CheckBox()
        Me.CheckBox28 = New System.Windows.Forms.CheckBox()
        Me.CheckBox29 = New System.Windows.Forms.CheckBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.CheckBox30 = New System.Windows.Forms.CheckBox()
        Me.CheckBox31 = New System.Windows.Forms.CheckBox()
        Me.CheckBox32 = New System.Windows.Forms.CheckBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.CheckBox33 = New System.Windows.Forms.CheckBox()
        Me.CheckBox34 = New System.Windows.Forms.CheckBox()
        Me.CheckBox35 = New System.Windows.Forms.CheckBox()
        Me.CheckBox36 = New System.Windows.Forms.CheckBox()
        Me.CheckBox37 = New System.Windows.Forms.CheckBox()
        Me.CheckBox38 = New System.Windows.Forms.CheckBox()
        Me.CheckBox39 = New System.Windows.Forms.CheckBox()
        Me.CheckBox40 = New System.Windows.Forms.CheckBox()
        Me.CheckBox41 = New System.Windows.Forms.CheckBox()
        Me.CheckBox42 = New System.Windows.Forms.CheckBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.CheckBox43 = New System.Windows.Forms.CheckBox()
        Me.CheckBox44 = New System.Windows.Forms.CheckBox()
        Me.CheckBox45 = New System.Windows.Forms.CheckBox()
        Me.CheckBox46 = New System.Windows.Forms.CheckBox()
        Me.CheckBox47 = New System.Windows.Forms.CheckBox()
        Me.CheckBox48 = New System.Windows.Forms.CheckBox()
        Me.CheckBox49 = New System.Windows.Forms.CheckBox()
        Me.CheckBox50 = New System.Windows.Forms.CheckBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.CheckBox51 = New System.Windows.Forms.CheckBox()
        Me.CheckBox52 = New System.Windows.Forms.CheckBox()
        Me.CheckBox53 = New System.Windows.Forms.CheckBox()
        Me.CheckBox54 = New System.Windows.Forms.CheckBox()
        Me.CheckBox55 = New System.Windows.Forms.CheckBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.CheckBox56 = New System.Windows.Forms.CheckBox()
        Me.CheckBox57 = New System.Windows.Forms.CheckBox()
        Me.CheckBox58 = New System.Windows.Forms.CheckBox()
        Me.CheckBox59 = New System.Windows.Forms.CheckBox()
        Me.CheckBox60 = New System.Windows.Forms.CheckBox()
        Me.CheckBox61 = New System.Windows.Forms.CheckBox()
        Me.CheckBox62 = New System.Windows.Forms.CheckBox()
        Me.CheckBox63 = New System.Windows.Forms.CheckBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.CheckBox64 = New System.Windows.Forms.CheckBox()
        Me.CheckBox65 = New System.Windows.Forms.CheckBox()
        Me.CheckBox66 = New System.Windows.Forms.CheckBox()
        Me.CheckBox67 = New System.Windows.Forms.CheckBox()
        Me.CheckBox68 = New System.Windows.Forms.CheckBox()
        Me.CheckBox69 = New System.Windows.Forms.CheckBox()
        Me.CheckBox70 = New System.Windows.Forms.CheckBox()
        Me.CheckBox71 = New System.Windows.Forms.CheckBox()
        Me.CheckBox72 = New System.Windows.Forms.CheckBox()
        Me.CheckBox73 = New System.Windows.Forms.CheckBox()
        Me.CheckBox74 = New System.Windows.Forms.CheckBox()
        Me.CheckBox75 = New System.Windows.Forms.CheckBox()
        Me.Other3 = New System.Windows.Forms.TextBox()
        Me.Other1 = New System.Windows.Forms.TextBox()
        Me.Other2 = New System.Windows.Forms.TextBox()
        Me.BigLabel0 = New System.Windows.Forms.Label()
        Me.BigLabel1 = New System.Windows.Forms.Label()
        Me.BigLabel2 = New System.Windows.Forms.Label()
        Me.BigLabel9 = New System.Windows.Forms.Label()
        Me.BigLabel4 = New System.Windows.Forms.Label()
        Me.BigLabel5 = New System.Windows.Forms.Label()
        Me.BigLabel3 = New System.Windows.Forms.Label()
        Me.BigLabel6 = New System.Windows.Forms.Label()
        Me.BigLabel7 = New System.Windows.Forms.Label()
        Me.BigLabel8 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'PrintBut
        '
        Me.PrintBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.PrintBut.Image = CType(resources.GetObject("PrintBut.Image"), System.Drawing.Image)
        Me.PrintBut.Location = New System.Drawing.Point(348, 701)
        Me.PrintBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PrintBut.Name = "PrintBut"
        Me.PrintBut.Size = New System.Drawing.Size(78, 67)
        Me.PrintBut.TabIndex = 218
        Me.PrintBut.Text = "Print"
        Me.PrintBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.PrintBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.PrintBut.UseVisualStyleBackColor = True
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBut.Image = CType(resources.GetObject("OKBut.Image"), System.Drawing.Image)
        Me.OKBut.Location = New System.Drawing.Point(684, 701)
        Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 67)
        Me.OKBut.TabIndex = 217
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
        Me.CancelBut.Location = New System.Drawing.Point(13, 701)
        Me.CancelBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.Size = New System.Drawing.Size(78, 67)
        Me.CancelBut.TabIndex = 216
        Me.CancelBut.TabStop = False
        Me.CancelBut.Text = "Cancel"
        Me.CancelBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CancelBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CancelBut.UseMnemonic = False
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'JobID
        '
        Me.JobID.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.JobID.Location = New System.Drawing.Point(575, 703)
        Me.JobID.Name = "JobID"
        Me.JobID.Size = New System.Drawing.Size(81, 22)
        Me.JobID.TabIndex = 219
        Me.JobID.Tag = "AutoField"
        Me.JobID.Visible = False
        '
        'Choices
        '
        Me.Choices.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Choices.Location = New System.Drawing.Point(575, 724)
        Me.Choices.Name = "Choices"
        Me.Choices.Size = New System.Drawing.Size(81, 22)
        Me.Choices.TabIndex = 220
        Me.Choices.Tag = "TextField"
        Me.Choices.Visible = False
        '
        'Temp
        '
        Me.Temp.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.Temp.Location = New System.Drawing.Point(575, 744)
        Me.Temp.Name = "Temp"
        Me.Temp.Size = New System.Drawing.Size(81, 22)
        Me.Temp.TabIndex = 221
        Me.Temp.Tag = ""
        Me.Temp.Visible = False
        '
        'HaveDiag
        '
        Me.HaveDiag.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.HaveDiag.AutoSize = True
        Me.HaveDiag.Location = New System.Drawing.Point(487, 726)
        Me.HaveDiag.Name = "HaveDiag"
        Me.HaveDiag.Size = New System.Drawing.Size(76, 18)
        Me.HaveDiag.TabIndex = 222
        Me.HaveDiag.Tag = "CheckField"
        Me.HaveDiag.Text = "HaveDiag"
        Me.HaveDiag.UseVisualStyleBackColor = True
        Me.HaveDiag.Visible = False
        '
        'Label1
        '
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.Label1.Location = New System.Drawing.Point(13, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(250, 35)
        Me.Label1.TabIndex = 223
        Me.Label1.Text = "Customer name"
        Me.Label1.UseMnemonic = False
        '
        'Label2
        '
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.Label2.Location = New System.Drawing.Point(262, 12)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(250, 35)
        Me.Label2.TabIndex = 224
        Me.Label2.Text = "Model & Year"
        Me.Label2.UseMnemonic = False
        '
        'Label3
        '
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.Label3.Location = New System.Drawing.Point(511, 12)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(250, 35)
        Me.Label3.TabIndex = 225
        Me.Label3.Text = "VIN"
        Me.Label3.UseMnemonic = False
        '
        'Label4
        '
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.Label4.Location = New System.Drawing.Point(13, 46)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(167, 35)
        Me.Label4.TabIndex = 226
        Me.Label4.Text = "Registration"
        Me.Label4.UseMnemonic = False
        '
        'Label5
        '
        Me.Label5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.Label5.Location = New System.Drawing.Point(179, 46)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(167, 35)
        Me.Label5.TabIndex = 227
        Me.Label5.Text = "Transmission type"
        Me.Label5.UseMnemonic = False
        '
        'Label6
        '
        Me.Label6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.Label6.Location = New System.Drawing.Point(345, 46)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(167, 35)
        Me.Label6.TabIndex = 228
        Me.Label6.Text = "Odometer"
        Me.Label6.UseMnemonic = False
        '
        'Label7
        '
        Me.Label7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.Label7.Location = New System.Drawing.Point(511, 46)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(250, 35)
        Me.Label7.TabIndex = 229
        Me.Label7.Text = "Engine No."
        Me.Label7.UseMnemonic = False
        '
        'Label8
        '
        Me.Label8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.Label8.Location = New System.Drawing.Point(511, 80)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(250, 35)
        Me.Label8.TabIndex = 232
        Me.Label8.Text = "In service date"
        Me.Label8.UseMnemonic = False
        '
        'Label9
        '
        Me.Label9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.Label9.Location = New System.Drawing.Point(262, 80)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(250, 35)
        Me.Label9.TabIndex = 231
        Me.Label9.Text = "Build date"
        Me.Label9.UseMnemonic = False
        '
        'Label10
        '
        Me.Label10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.Label10.Location = New System.Drawing.Point(13, 80)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(250, 35)
        Me.Label10.TabIndex = 230
        Me.Label10.Text = "Incident date"
        Me.Label10.UseMnemonic = False
        '
        'Label11
        '
        Me.Label11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label11.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.Label11.Location = New System.Drawing.Point(13, 114)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(748, 22)
        Me.Label11.TabIndex = 233
        Me.Label11.Text = "EMC light:"
        Me.Label11.UseMnemonic = False
        '
        'Label12
        '
        Me.Label12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.Label12.Location = New System.Drawing.Point(13, 135)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(748, 80)
        Me.Label12.TabIndex = 234
        Me.Label12.Text = "SYMPTOMS"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label12.UseMnemonic = False
        '
        'DiagCheck0
        '
        Me.DiagCheck0.AutoSize = True
        Me.DiagCheck0.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.DiagCheck0.Location = New System.Drawing.Point(125, 117)
        Me.DiagCheck0.Name = "DiagCheck0"
        Me.DiagCheck0.Size = New System.Drawing.Size(39, 16)
        Me.DiagCheck0.TabIndex = 235
        Me.DiagCheck0.Tag = "01-1a"
        Me.DiagCheck0.Text = "ON"
        Me.DiagCheck0.UseVisualStyleBackColor = True
        '
        'DiagCheck1
        '
        Me.DiagCheck1.AutoSize = True
        Me.DiagCheck1.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.DiagCheck1.Location = New System.Drawing.Point(290, 117)
        Me.DiagCheck1.Name = "DiagCheck1"
        Me.DiagCheck1.Size = New System.Drawing.Size(44, 16)
        Me.DiagCheck1.TabIndex = 236
        Me.DiagCheck1.Tag = "01-1b"
        Me.DiagCheck1.Text = "OFF"
        Me.DiagCheck1.UseVisualStyleBackColor = True
        '
        'DiagCheck3
        '
        Me.DiagCheck3.AutoSize = True
        Me.DiagCheck3.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.DiagCheck3.Location = New System.Drawing.Point(290, 148)
        Me.DiagCheck3.Name = "DiagCheck3"
        Me.DiagCheck3.Size = New System.Drawing.Size(92, 16)
        Me.DiagCheck3.TabIndex = 238
        Me.DiagCheck3.Tag = "02-1b"
        Me.DiagCheck3.Text = "No combustion"
        Me.DiagCheck3.UseVisualStyleBackColor = True
        '
        'DiagCheck2
        '
        Me.DiagCheck2.AutoSize = True
        Me.DiagCheck2.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.DiagCheck2.Location = New System.Drawing.Point(125, 148)
        Me.DiagCheck2.Name = "DiagCheck2"
        Me.DiagCheck2.Size = New System.Drawing.Size(105, 16)
        Me.DiagCheck2.TabIndex = 237
        Me.DiagCheck2.Tag = "02-1a"
        Me.DiagCheck2.Text = "Impossible to start"
        Me.DiagCheck2.UseVisualStyleBackColor = True
        '
        'DiagCheck4
        '
        Me.DiagCheck4.AutoSize = True
        Me.DiagCheck4.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.DiagCheck4.Location = New System.Drawing.Point(455, 148)
        Me.DiagCheck4.Name = "DiagCheck4"
        Me.DiagCheck4.Size = New System.Drawing.Size(106, 16)
        Me.DiagCheck4.TabIndex = 239
        Me.DiagCheck4.Tag = "02-1c"
        Me.DiagCheck4.Text = "Partial combustion"
        Me.DiagCheck4.UseVisualStyleBackColor = True
        '
        'DiagCheck5
        '
        Me.DiagCheck5.AutoSize = True
        Me.DiagCheck5.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.DiagCheck5.Location = New System.Drawing.Point(125, 164)
        Me.DiagCheck5.Name = "DiagCheck5"
        Me.DiagCheck5.Size = New System.Drawing.Size(232, 16)
        Me.DiagCheck5.TabIndex = 240
        Me.DiagCheck5.Tag = "02-02a"
        Me.DiagCheck5.Text = "Partial combustion affected by throttle position"
        Me.DiagCheck5.UseVisualStyleBackColor = True
        '
        'DiagCheck6
        '
        Me.DiagCheck6.AutoSize = True
        Me.DiagCheck6.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.DiagCheck6.Location = New System.Drawing.Point(125, 180)
        Me.DiagCheck6.Name = "DiagCheck6"
        Me.DiagCheck6.Size = New System.Drawing.Size(256, 16)
        Me.DiagCheck6.TabIndex = 241
        Me.DiagCheck6.Tag = "02-03a"
        Me.DiagCheck6.Text = "Partial combustion NOT affected by throttle position"
        Me.DiagCheck6.UseVisualStyleBackColor = True
        '
        'DiagCheck7
        '
        Me.DiagCheck7.AutoSize = True
        Me.DiagCheck7.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.DiagCheck7.Location = New System.Drawing.Point(125, 196)
        Me.DiagCheck7.Name = "DiagCheck7"
        Me.DiagCheck7.Size = New System.Drawing.Size(138, 16)
        Me.DiagCheck7.TabIndex = 242
        Me.DiagCheck7.Tag = "02-04a"
        Me.DiagCheck7.Text = "Possible, but hard to start"
        Me.DiagCheck7.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label13.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.Label13.Location = New System.Drawing.Point(13, 214)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(748, 38)
        Me.Label13.TabIndex = 243
        Me.Label13.Text = "Engine idling:"
        Me.Label13.UseMnemonic = False
        '
        'DiagCheck10
        '
        Me.DiagCheck10.AutoSize = True
        Me.DiagCheck10.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.DiagCheck10.Location = New System.Drawing.Point(455, 217)
        Me.DiagCheck10.Name = "DiagCheck10"
        Me.DiagCheck10.Size = New System.Drawing.Size(63, 16)
        Me.DiagCheck10.TabIndex = 246
        Me.DiagCheck10.Tag = "03-1c"
        Me.DiagCheck10.Text = "High idle"
        Me.DiagCheck10.UseVisualStyleBackColor = True
        '
        'DiagCheck9
        '
        Me.DiagCheck9.AutoSize = True
        Me.DiagCheck9.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.DiagCheck9.Location = New System.Drawing.Point(290, 217)
        Me.DiagCheck9.Name = "DiagCheck9"
        Me.DiagCheck9.Size = New System.Drawing.Size(62, 16)
        Me.DiagCheck9.TabIndex = 245
        Me.DiagCheck9.Tag = "03-1b"
        Me.DiagCheck9.Text = "Unstable"
        Me.DiagCheck9.UseVisualStyleBackColor = True
        '
        'DiagCheck8
        '
        Me.DiagCheck8.AutoSize = True
        Me.DiagCheck8.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.DiagCheck8.Location = New System.Drawing.Point(125, 217)
        Me.DiagCheck8.Name = "DiagCheck8"
        Me.DiagCheck8.Size = New System.Drawing.Size(73, 16)
        Me.DiagCheck8.TabIndex = 244
        Me.DiagCheck8.Tag = "03-1a"
        Me.DiagCheck8.Text = "No fast idle"
        Me.DiagCheck8.UseVisualStyleBackColor = True
        '
        'CheckBox10
        '
        Me.CheckBox10.AutoSize = True
        Me.CheckBox10.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.CheckBox10.Location = New System.Drawing.Point(620, 217)
        Me.CheckBox10.Name = "CheckBox10"
        Me.CheckBox10.Size = New System.Drawing.Size(61, 16)
        Me.CheckBox10.TabIndex = 247
        Me.CheckBox10.Tag = "03-1d"
        Me.CheckBox10.Text = "Low idle"
        Me.CheckBox10.UseVisualStyleBackColor = True
        '
        'CheckBox11
        '
        Me.CheckBox11.AutoSize = True
        Me.CheckBox11.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.CheckBox11.Location = New System.Drawing.Point(125, 233)
        Me.CheckBox11.Name = "CheckBox11"
        Me.CheckBox11.Size = New System.Drawing.Size(54, 16)
        Me.CheckBox11.TabIndex = 248
        Me.CheckBox11.Tag = "03-2a"
        Me.CheckBox11.Text = "Others"
        Me.CheckBox11.UseVisualStyleBackColor = True
        '
        'Label14
        '
        Me.Label14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label14.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.Label14.Location = New System.Drawing.Point(13, 251)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(748, 54)
        Me.Label14.TabIndex = 249
        Me.Label14.Text = "Driveability:"
        Me.Label14.UseMnemonic = False
        '
        'CheckBox12
        '
        Me.CheckBox12.AutoSize = True
        Me.CheckBox12.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.CheckBox12.Location = New System.Drawing.Point(620, 254)
        Me.CheckBox12.Name = "CheckBox12"
        Me.CheckBox12.Size = New System.Drawing.Size(89, 16)
        Me.CheckBox12.TabIndex = 253
        Me.CheckBox12.Tag = "04-1d"
        Me.CheckBox12.Text = "Lack of power"
        Me.CheckBox12.UseVisualStyleBackColor = True
        '
        'CheckBox13
        '
        Me.CheckBox13.AutoSize = True
        Me.CheckBox13.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.CheckBox13.Location = New System.Drawing.Point(455, 254)
        Me.CheckBox13.Name = "CheckBox13"
        Me.CheckBox13.Size = New System.Drawing.Size(73, 16)
        Me.CheckBox13.TabIndex = 252
        Me.CheckBox13.Tag = "04-1c"
        Me.CheckBox13.Text = "Detonation"
        Me.CheckBox13.UseVisualStyleBackColor = True
        '
        'CheckBox14
        '
        Me.CheckBox14.AutoSize = True
        Me.CheckBox14.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.CheckBox14.Location = New System.Drawing.Point(290, 254)
        Me.CheckBox14.Name = "CheckBox14"
        Me.CheckBox14.Size = New System.Drawing.Size(51, 16)
        Me.CheckBox14.TabIndex = 251
        Me.CheckBox14.Tag = "04-1b"
        Me.CheckBox14.Text = "Surge"
        Me.CheckBox14.UseVisualStyleBackColor = True
        '
        'CheckBox15
        '
        Me.CheckBox15.AutoSize = True
        Me.CheckBox15.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.CheckBox15.Location = New System.Drawing.Point(125, 254)
        Me.CheckBox15.Name = "CheckBox15"
        Me.CheckBox15.Size = New System.Drawing.Size(62, 16)
        Me.CheckBox15.TabIndex = 250
        Me.CheckBox15.Tag = "04-1a"
        Me.CheckBox15.Text = "Flat spot"
        Me.CheckBox15.UseVisualStyleBackColor = True
        '
        'CheckBox16
        '
        Me.CheckBox16.AutoSize = True
        Me.CheckBox16.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.CheckBox16.Location = New System.Drawing.Point(290, 270)
        Me.CheckBox16.Name = "CheckBox16"
        Me.CheckBox16.Size = New System.Drawing.Size(98, 16)
        Me.CheckBox16.TabIndex = 255
        Me.CheckBox16.Tag = "04-2b"
        Me.CheckBox16.Text = "Exhaust backfire"
        Me.CheckBox16.UseVisualStyleBackColor = True
        '
        'CheckBox17
        '
        Me.CheckBox17.AutoSize = True
        Me.CheckBox17.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.CheckBox17.Location = New System.Drawing.Point(125, 270)
        Me.CheckBox17.Name = "CheckBox17"
        Me.CheckBox17.Size = New System.Drawing.Size(92, 16)
        Me.CheckBox17.TabIndex = 254
        Me.CheckBox17.Tag = "04-2a"
        Me.CheckBox17.Text = "Intake backfire"
        Me.CheckBox17.UseVisualStyleBackColor = True
        '
        'CheckBox18
        '
        Me.CheckBox18.AutoSize = True
        Me.CheckBox18.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.CheckBox18.Location = New System.Drawing.Point(125, 286)
        Me.CheckBox18.Name = "CheckBox18"
        Me.CheckBox18.Size = New System.Drawing.Size(54, 16)
        Me.CheckBox18.TabIndex = 256
        Me.CheckBox18.Tag = "04-3a"
        Me.CheckBox18.Text = "Others"
        Me.CheckBox18.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label15.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.Label15.Location = New System.Drawing.Point(13, 304)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(748, 54)
        Me.Label15.TabIndex = 257
        Me.Label15.Text = "Engine stalls:"
        Me.Label15.UseMnemonic = False
        '
        'CheckBox19
        '
        Me.CheckBox19.AutoSize = True
        Me.CheckBox19.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.CheckBox19.Location = New System.Drawing.Point(455, 307)
        Me.CheckBox19.Name = "CheckBox19"
        Me.CheckBox19.Size = New System.Drawing.Size(109, 16)
        Me.CheckBox19.TabIndex = 259
        Me.CheckBox19.Tag = "05-1b"
        Me.CheckBox19.Text = "While engine idling"
        Me.CheckBox19.UseVisualStyleBackColor = True
        '
        'CheckBox20
        '
        Me.CheckBox20.AutoSize = True
        Me.CheckBox20.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.CheckBox20.Location = New System.Drawing.Point(125, 307)
        Me.CheckBox20.Name = "CheckBox20"
        Me.CheckBox20.Size = New System.Drawing.Size(89, 16)
        Me.CheckBox20.TabIndex = 258
        Me.CheckBox20.Tag = "05-1a"
        Me.CheckBox20.Text = "At time of start"
        Me.CheckBox20.UseVisualStyleBackColor = True
        '
        'CheckBox21
        '
        Me.CheckBox21.AutoSize = True
        Me.CheckBox21.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.CheckBox21.Location = New System.Drawing.Point(455, 323)
        Me.CheckBox21.Name = "CheckBox21"
        Me.CheckBox21.Size = New System.Drawing.Size(106, 16)
        Me.CheckBox21.TabIndex = 261
        Me.CheckBox21.Tag = "05-2b"
        Me.CheckBox21.Text = "While decelerating"
        Me.CheckBox21.UseVisualStyleBackColor = True
        '
        'CheckBox22
        '
        Me.CheckBox22.AutoSize = True
        Me.CheckBox22.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.CheckBox22.Location = New System.Drawing.Point(125, 323)
        Me.CheckBox22.Name = "CheckBox22"
        Me.CheckBox22.Size = New System.Drawing.Size(105, 16)
        Me.CheckBox22.TabIndex = 260
        Me.CheckBox22.Tag = "05-2a"
        Me.CheckBox22.Text = "While accelerating"
        Me.CheckBox22.UseVisualStyleBackColor = True
        '
        'CheckBox23
        '
        Me.CheckBox23.AutoSize = True
        Me.CheckBox23.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.CheckBox23.Location = New System.Drawing.Point(455, 339)
        Me.CheckBox23.Name = "CheckBox23"
        Me.CheckBox23.Size = New System.Drawing.Size(134, 16)
        Me.CheckBox23.TabIndex = 263
        Me.CheckBox23.Tag = "05-3b"
        Me.CheckBox23.Text = "While engine under load"
        Me.CheckBox23.UseVisualStyleBackColor = True
        '
        'CheckBox24
        '
        Me.CheckBox24.AutoSize = True
        Me.CheckBox24.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.CheckBox24.Location = New System.Drawing.Point(125, 339)
        Me.CheckBox24.Name = "CheckBox24"
        Me.CheckBox24.Size = New System.Drawing.Size(106, 16)
        Me.CheckBox24.TabIndex = 262
        Me.CheckBox24.Tag = "05-3a"
        Me.CheckBox24.Text = "Just after stopping"
        Me.CheckBox24.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label16.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.Label16.Location = New System.Drawing.Point(13, 357)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(748, 48)
        Me.Label16.TabIndex = 264
        Me.Label16.Text = "INCIDENCE OF OCCURRENCE"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label16.UseMnemonic = False
        '
        'CheckBox25
        '
        Me.CheckBox25.AutoSize = True
        Me.CheckBox25.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.CheckBox25.Location = New System.Drawing.Point(455, 370)
        Me.CheckBox25.Name = "CheckBox25"
        Me.CheckBox25.Size = New System.Drawing.Size(99, 16)
        Me.CheckBox25.TabIndex = 266
        Me.CheckBox25.Tag = "06-1b"
        Me.CheckBox25.Text = "Since last service"
        Me.CheckBox25.UseVisualStyleBackColor = True
        '
        'CheckBox26
        '
        Me.CheckBox26.AutoSize = True
        Me.CheckBox26.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.CheckBox26.Location = New System.Drawing.Point(125, 370)
        Me.CheckBox26.Name = "CheckBox26"
        Me.CheckBox26.Size = New System.Drawing.Size(105, 16)
        Me.CheckBox26.TabIndex = 265
        Me.CheckBox26.Tag = "06-1a"
        Me.CheckBox26.Text = "Since jumper start"
        Me.CheckBox26.UseVisualStyleBackColor = True
        '
        'CheckBox27
        '
        Me.CheckBox27.AutoSize = True
        Me.CheckBox27.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.CheckBox27.Location = New System.Drawing.Point(455, 386)
        Me.CheckBox27.Name = "CheckBox27"
        Me.CheckBox27.Size = New System.Drawing.Size(92, 16)
        Me.CheckBox27.TabIndex = 269
        Me.CheckBox27.Tag = "06-2c"
        Me.CheckBox27.Text = "In the day time"
        Me.CheckBox27.UseVisualStyleBackColor = True
        '
        'CheckBox28
        '
        Me.CheckBox28.AutoSize = True
        Me.CheckBox28.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.CheckBox28.Location = New System.Drawing.Point(290, 386)
        Me.CheckBox28.Name = "CheckBox28"
        Me.CheckBox28.Size = New System.Drawing.Size(60, 16)
        Me.CheckBox28.TabIndex = 268
        Me.CheckBox28.Tag = "06-2b"
        Me.CheckBox28.Text = "At night"
        Me.CheckBox28.UseVisualStyleBackColor = True
        '
        'CheckBox29
        '
        Me.CheckBox29.AutoSize = True
        Me.CheckBox29.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.CheckBox29.Location = New System.Drawing.Point(125, 386)
        Me.CheckBox29.Name = "CheckBox29"
        Me.CheckBox29.Size = New System.Drawing.Size(92, 16)
        Me.CheckBox29.TabIndex = 267
        Me.CheckBox29.Tag = "06-2a"
        Me.CheckBox29.Text = "In the morning"
        Me.CheckBox29.UseVisualStyleBackColor = True
        '
        'Label17
        '
        Me.Label17.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label17.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.Label17.Location = New System.Drawing.Point(13, 404)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(748, 32)
        Me.Label17.TabIndex = 270
        Me.Label17.Text = "FREQUENCY"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label17.UseMnemonic = False
        '
        'CheckBox30
        '
        Me.CheckBox30.AutoSize = True
        Me.CheckBox30.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.CheckBox30.Location = New System.Drawing.Point(455, 417)
        Me.CheckBox30.Name = "CheckBox30"
        Me.CheckBox30.Size = New System.Drawing.Size(71, 16)
        Me.CheckBox30.TabIndex = 273
        Me.CheckBox30.Tag = "07-1c"
        Me.CheckBox30.Text = "Sometimes"
        Me.CheckBox30.UseVisualStyleBackColor = True
        '
        'CheckBox31
        '
        Me.CheckBox31.AutoSize = True
        Me.CheckBox31.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.CheckBox31.Location = New System.Drawing.Point(290, 417)
        Me.CheckBox31.Name = "CheckBox31"
        Me.CheckBox31.Size = New System.Drawing.Size(134, 16)
        Me.CheckBox31.TabIndex = 272
        Me.CheckBox31.Tag = "07-1b"
        Me.CheckBox31.Text = "Under certain conditions"
        Me.CheckBox31.UseVisualStyleBackColor = True
        '
        'CheckBox32
        '
        Me.CheckBox32.AutoSize = True
        Me.CheckBox32.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.CheckBox32.Location = New System.Drawing.Point(125, 417)
        Me.CheckBox32.Name = "CheckBox32"
        Me.CheckBox32.Size = New System.Drawing.Size(73, 16)
        Me.CheckBox32.TabIndex = 271
        Me.CheckBox32.Tag = "07-1a"
        Me.CheckBox32.Text = "All the time"
        Me.CheckBox32.UseVisualStyleBackColor = True
        '
        'Label18
        '
        Me.Label18.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label18.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.Label18.Location = New System.Drawing.Point(13, 435)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(748, 80)
        Me.Label18.TabIndex = 274
        Me.Label18.Text = "WEATHER CONDITIONS"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label18.UseMnemonic = False
        '
        'CheckBox33
        '
        Me.CheckBox33.AutoSize = True
        Me.CheckBox33.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.CheckBox33.Location = New System.Drawing.Point(125, 496)
        Me.CheckBox33.Name = "CheckBox33"
        Me.CheckBox33.Size = New System.Drawing.Size(53, 16)
        Me.CheckBox33.TabIndex = 278
        Me.CheckBox33.Tag = "08-4a"
        Me.CheckBox33.Text = "Humid"
        Me.CheckBox33.UseVisualStyleBackColor = True
        '
        'CheckBox34
        '
        Me.CheckBox34.AutoSize = True
        Me.CheckBox34.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.CheckBox34.Location = New System.Drawing.Point(125, 480)
        Me.CheckBox34.Name = "CheckBox34"
        Me.CheckBox34.Size = New System.Drawing.Size(40, 16)
        Me.CheckBox34.TabIndex = 277
        Me.CheckBox34.Tag = "08-3a"
        Me.CheckBox34.Text = "Hot"
        Me.CheckBox34.UseVisualStyleBackColor = True
        '
        'CheckBox35
        '
        Me.CheckBox35.AutoSize = True
        Me.CheckBox35.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.CheckBox35.Location = New System.Drawing.Point(125, 464)
        Me.CheckBox35.Name = "CheckBox35"
        Me.CheckBox35.Size = New System.Drawing.Size(43, 16)
        Me.CheckBox35.TabIndex = 276
        Me.CheckBox35.Tag = "08-2a"
        Me.CheckBox35.Text = "Fine"
        Me.CheckBox35.UseVisualStyleBackColor = True
        '
        'CheckBox36
        '
        Me.CheckBox36.AutoSize = True
        Me.CheckBox36.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.CheckBox36.Location = New System.Drawing.Point(125, 448)
        Me.CheckBox36.Name = "CheckBox36"
        Me.CheckBox36.Size = New System.Drawing.Size(78, 16)
        Me.CheckBox36.TabIndex = 275
        Me.CheckBox36.Tag = "08-1a"
        Me.CheckBox36.Text = "Not affected"
        Me.CheckBox36.UseVisualStyleBackColor = True
        '
        'CheckBox37
        '
        Me.CheckBox37.AutoSize = True
        Me.CheckBox37.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.CheckBox37.Location = New System.Drawing.Point(290, 480)
        Me.CheckBox37.Name = "CheckBox37"
        Me.CheckBox37.Size = New System.Drawing.Size(51, 16)
        Me.CheckBox37.TabIndex = 280
        Me.CheckBox37.Tag = "08-3b"
        Me.CheckBox37.Text = "Warm"
        Me.CheckBox37.UseVisualStyleBackColor = True
        '
        'CheckBox38
        '
        Me.CheckBox38.AutoSize = True
        Me.CheckBox38.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.CheckBox38.Location = New System.Drawing.Point(290, 464)
        Me.CheckBox38.Name = "CheckBox38"
        Me.CheckBox38.Size = New System.Drawing.Size(57, 16)
        Me.CheckBox38.TabIndex = 279
        Me.CheckBox38.Tag = "08-2b"
        Me.CheckBox38.Text = "Raining"
        Me.CheckBox38.UseVisualStyleBackColor = True
        '
        'CheckBox39
        '
        Me.CheckBox39.AutoSize = True
        Me.CheckBox39.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.CheckBox39.Location = New System.Drawing.Point(455, 480)
        Me.CheckBox39.Name = "CheckBox39"
        Me.CheckBox39.Size = New System.Drawing.Size(45, 16)
        Me.CheckBox39.TabIndex = 282
        Me.CheckBox39.Tag = "08-3c"
        Me.CheckBox39.Text = "Cool"
        Me.CheckBox39.UseVisualStyleBackColor = True
        '
        'CheckBox40
        '
        Me.CheckBox40.AutoSize = True
        Me.CheckBox40.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.CheckBox40.Location = New System.Drawing.Point(455, 464)
        Me.CheckBox40.Name = "CheckBox40"
        Me.CheckBox40.Size = New System.Drawing.Size(64, 16)
        Me.CheckBox40.TabIndex = 281
        Me.CheckBox40.Tag = "08-2c"
        Me.CheckBox40.Text = "Snowing"
        Me.CheckBox40.UseVisualStyleBackColor = True
        '
        'CheckBox41
        '
        Me.CheckBox41.AutoSize = True
        Me.CheckBox41.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.CheckBox41.Location = New System.Drawing.Point(620, 480)
        Me.CheckBox41.Name = "CheckBox41"
        Me.CheckBox41.Size = New System.Drawing.Size(45, 16)
        Me.CheckBox41.TabIndex = 284
        Me.CheckBox41.Tag = "08-3d"
        Me.CheckBox41.Text = "Cold"
        Me.CheckBox41.UseVisualStyleBackColor = True
        '
        'CheckBox42
        '
        Me.CheckBox42.AutoSize = True
        Me.CheckBox42.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.CheckBox42.Location = New System.Drawing.Point(620, 464)
        Me.CheckBox42.Name = "CheckBox42"
        Me.CheckBox42.Size = New System.Drawing.Size(50, 16)
        Me.CheckBox42.TabIndex = 283
        Me.CheckBox42.Tag = "08-2d"
        Me.CheckBox42.Text = "Other"
        Me.CheckBox42.UseVisualStyleBackColor = True
        '
        'Label19
        '
        Me.Label19.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label19.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.Label19.Location = New System.Drawing.Point(13, 514)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(748, 48)
        Me.Label19.TabIndex = 285
        Me.Label19.Text = "ENGINE CONDITIONS"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label19.UseMnemonic = False
        '
        'CheckBox43
        '
        Me.CheckBox43.AutoSize = True
        Me.CheckBox43.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.CheckBox43.Location = New System.Drawing.Point(125, 543)
        Me.CheckBox43.Name = "CheckBox43"
        Me.CheckBox43.Size = New System.Drawing.Size(47, 16)
        Me.CheckBox43.TabIndex = 287
        Me.CheckBox43.Tag = "09-2a"
        Me.CheckBox43.Text = "1,000"
        Me.CheckBox43.UseVisualStyleBackColor = True
        '
        'CheckBox44
        '
        Me.CheckBox44.AutoSize = True
        Me.CheckBox44.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.CheckBox44.Location = New System.Drawing.Point(125, 527)
        Me.CheckBox44.Name = "CheckBox44"
        Me.CheckBox44.Size = New System.Drawing.Size(125, 16)
        Me.CheckBox44.TabIndex = 286
        Me.CheckBox44.Tag = "09-1a"
        Me.CheckBox44.Text = "Cold, during warm-up"
        Me.CheckBox44.UseVisualStyleBackColor = True
        '
        'CheckBox45
        '
        Me.CheckBox45.AutoSize = True
        Me.CheckBox45.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.CheckBox45.Location = New System.Drawing.Point(455, 543)
        Me.CheckBox45.Name = "CheckBox45"
        Me.CheckBox45.Size = New System.Drawing.Size(47, 16)
        Me.CheckBox45.TabIndex = 289
        Me.CheckBox45.Tag = "09-2d"
        Me.CheckBox45.Text = "4,000"
        Me.CheckBox45.UseVisualStyleBackColor = True
        '
        'CheckBox46
        '
        Me.CheckBox46.AutoSize = True
        Me.CheckBox46.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.CheckBox46.Location = New System.Drawing.Point(455, 527)
        Me.CheckBox46.Name = "CheckBox46"
        Me.CheckBox46.Size = New System.Drawing.Size(90, 16)
        Me.CheckBox46.TabIndex = 288
        Me.CheckBox46.Tag = "09-1b"
        Me.CheckBox46.Text = "After warm-up"
        Me.CheckBox46.UseVisualStyleBackColor = True
        '
        'CheckBox47
        '
        Me.CheckBox47.AutoSize = True
        Me.CheckBox47.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.CheckBox47.Location = New System.Drawing.Point(235, 543)
        Me.CheckBox47.Name = "CheckBox47"
        Me.CheckBox47.Size = New System.Drawing.Size(47, 16)
        Me.CheckBox47.TabIndex = 290
        Me.CheckBox47.Tag = "09-2b"
        Me.CheckBox47.Text = "2,000"
        Me.CheckBox47.UseVisualStyleBackColor = True
        '
        'CheckBox48
        '
        Me.CheckBox48.AutoSize = True
        Me.CheckBox48.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.CheckBox48.Location = New System.Drawing.Point(345, 543)
        Me.CheckBox48.Name = "CheckBox48"
        Me.CheckBox48.Size = New System.Drawing.Size(47, 16)
        Me.CheckBox48.TabIndex = 291
        Me.CheckBox48.Tag = "09-2c"
        Me.CheckBox48.Text = "3,000"
        Me.CheckBox48.UseVisualStyleBackColor = True
        '
        'CheckBox49
        '
        Me.CheckBox49.AutoSize = True
        Me.CheckBox49.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.CheckBox49.Location = New System.Drawing.Point(675, 543)
        Me.CheckBox49.Name = "CheckBox49"
        Me.CheckBox49.Size = New System.Drawing.Size(75, 16)
        Me.CheckBox49.TabIndex = 293
        Me.CheckBox49.Tag = "09-2f"
        Me.CheckBox49.Text = "6,000+ rpm"
        Me.CheckBox49.UseVisualStyleBackColor = True
        '
        'CheckBox50
        '
        Me.CheckBox50.AutoSize = True
        Me.CheckBox50.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.CheckBox50.Location = New System.Drawing.Point(565, 543)
        Me.CheckBox50.Name = "CheckBox50"
        Me.CheckBox50.Size = New System.Drawing.Size(47, 16)
        Me.CheckBox50.TabIndex = 292
        Me.CheckBox50.Tag = "09-2e"
        Me.CheckBox50.Text = "5,000"
        Me.CheckBox50.UseVisualStyleBackColor = True
        '
        'Label20
        '
        Me.Label20.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label20.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.Label20.Location = New System.Drawing.Point(13, 561)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(748, 34)
        Me.Label20.TabIndex = 294
        Me.Label20.Text = "ROAD CONDITIONS"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label20.UseMnemonic = False
        '
        'CheckBox51
        '
        Me.CheckBox51.AutoSize = True
        Me.CheckBox51.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.CheckBox51.Location = New System.Drawing.Point(565, 576)
        Me.CheckBox51.Name = "CheckBox51"
        Me.CheckBox51.Size = New System.Drawing.Size(66, 16)
        Me.CheckBox51.TabIndex = 299
        Me.CheckBox51.Tag = "10-1e"
        Me.CheckBox51.Text = "Down hill"
        Me.CheckBox51.UseVisualStyleBackColor = True
        '
        'CheckBox52
        '
        Me.CheckBox52.AutoSize = True
        Me.CheckBox52.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.CheckBox52.Location = New System.Drawing.Point(345, 576)
        Me.CheckBox52.Name = "CheckBox52"
        Me.CheckBox52.Size = New System.Drawing.Size(62, 16)
        Me.CheckBox52.TabIndex = 298
        Me.CheckBox52.Tag = "10-1c"
        Me.CheckBox52.Text = "Off road"
        Me.CheckBox52.UseVisualStyleBackColor = True
        '
        'CheckBox53
        '
        Me.CheckBox53.AutoSize = True
        Me.CheckBox53.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.CheckBox53.Location = New System.Drawing.Point(235, 576)
        Me.CheckBox53.Name = "CheckBox53"
        Me.CheckBox53.Size = New System.Drawing.Size(64, 16)
        Me.CheckBox53.TabIndex = 297
        Me.CheckBox53.Tag = "10-1b"
        Me.CheckBox53.Text = "Highway"
        Me.CheckBox53.UseVisualStyleBackColor = True
        '
        'CheckBox54
        '
        Me.CheckBox54.AutoSize = True
        Me.CheckBox54.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.CheckBox54.Location = New System.Drawing.Point(455, 576)
        Me.CheckBox54.Name = "CheckBox54"
        Me.CheckBox54.Size = New System.Drawing.Size(52, 16)
        Me.CheckBox54.TabIndex = 296
        Me.CheckBox54.Tag = "10-1d"
        Me.CheckBox54.Text = "Up hill"
        Me.CheckBox54.UseVisualStyleBackColor = True
        '
        'CheckBox55
        '
        Me.CheckBox55.AutoSize = True
        Me.CheckBox55.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.CheckBox55.Location = New System.Drawing.Point(125, 576)
        Me.CheckBox55.Name = "CheckBox55"
        Me.CheckBox55.Size = New System.Drawing.Size(53, 16)
        Me.CheckBox55.TabIndex = 295
        Me.CheckBox55.Tag = "10-1a"
        Me.CheckBox55.Text = "In city"
        Me.CheckBox55.UseVisualStyleBackColor = True
        '
        'Label21
        '
        Me.Label21.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label21.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.Label21.Location = New System.Drawing.Point(13, 594)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(748, 97)
        Me.Label21.TabIndex = 300
        Me.Label21.Text = "DRIVING CONDITIONS"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Label21.UseMnemonic = False
        '
        'CheckBox56
        '
        Me.CheckBox56.AutoSize = True
        Me.CheckBox56.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.CheckBox56.Location = New System.Drawing.Point(455, 624)
        Me.CheckBox56.Name = "CheckBox56"
        Me.CheckBox56.Size = New System.Drawing.Size(82, 16)
        Me.CheckBox56.TabIndex = 306
        Me.CheckBox56.Tag = "11-2c"
        Me.CheckBox56.Text = "At high rpms"
        Me.CheckBox56.UseVisualStyleBackColor = True
        '
        'CheckBox57
        '
        Me.CheckBox57.AutoSize = True
        Me.CheckBox57.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.CheckBox57.Location = New System.Drawing.Point(290, 640)
        Me.CheckBox57.Name = "CheckBox57"
        Me.CheckBox57.Size = New System.Drawing.Size(87, 16)
        Me.CheckBox57.TabIndex = 305
        Me.CheckBox57.Tag = "11-3b"
        Me.CheckBox57.Text = "While cruising"
        Me.CheckBox57.UseVisualStyleBackColor = True
        '
        'CheckBox58
        '
        Me.CheckBox58.AutoSize = True
        Me.CheckBox58.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.CheckBox58.Location = New System.Drawing.Point(290, 624)
        Me.CheckBox58.Name = "CheckBox58"
        Me.CheckBox58.Size = New System.Drawing.Size(109, 16)
        Me.CheckBox58.TabIndex = 304
        Me.CheckBox58.Tag = "11-2b"
        Me.CheckBox58.Text = "While engine idling"
        Me.CheckBox58.UseVisualStyleBackColor = True
        '
        'CheckBox59
        '
        Me.CheckBox59.AutoSize = True
        Me.CheckBox59.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.CheckBox59.Location = New System.Drawing.Point(125, 640)
        Me.CheckBox59.Name = "CheckBox59"
        Me.CheckBox59.Size = New System.Drawing.Size(105, 16)
        Me.CheckBox59.TabIndex = 303
        Me.CheckBox59.Tag = "11-3a"
        Me.CheckBox59.Text = "While accelerating"
        Me.CheckBox59.UseVisualStyleBackColor = True
        '
        'CheckBox60
        '
        Me.CheckBox60.AutoSize = True
        Me.CheckBox60.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.CheckBox60.Location = New System.Drawing.Point(125, 624)
        Me.CheckBox60.Name = "CheckBox60"
        Me.CheckBox60.Size = New System.Drawing.Size(70, 16)
        Me.CheckBox60.TabIndex = 302
        Me.CheckBox60.Tag = "11-2a"
        Me.CheckBox60.Text = "At starting"
        Me.CheckBox60.UseVisualStyleBackColor = True
        '
        'CheckBox61
        '
        Me.CheckBox61.AutoSize = True
        Me.CheckBox61.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.CheckBox61.Location = New System.Drawing.Point(125, 608)
        Me.CheckBox61.Name = "CheckBox61"
        Me.CheckBox61.Size = New System.Drawing.Size(78, 16)
        Me.CheckBox61.TabIndex = 301
        Me.CheckBox61.Tag = "11-1a"
        Me.CheckBox61.Text = "Not affected"
        Me.CheckBox61.UseVisualStyleBackColor = True
        '
        'CheckBox62
        '
        Me.CheckBox62.AutoSize = True
        Me.CheckBox62.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.CheckBox62.Location = New System.Drawing.Point(290, 656)
        Me.CheckBox62.Name = "CheckBox62"
        Me.CheckBox62.Size = New System.Drawing.Size(125, 16)
        Me.CheckBox62.TabIndex = 308
        Me.CheckBox62.Tag = "11-4b"
        Me.CheckBox62.Text = "While turning (RH/LH)"
        Me.CheckBox62.UseVisualStyleBackColor = True
        '
        'CheckBox63
        '
        Me.CheckBox63.AutoSize = True
        Me.CheckBox63.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.CheckBox63.Location = New System.Drawing.Point(125, 656)
        Me.CheckBox63.Name = "CheckBox63"
        Me.CheckBox63.Size = New System.Drawing.Size(106, 16)
        Me.CheckBox63.TabIndex = 307
        Me.CheckBox63.Tag = "11-4a"
        Me.CheckBox63.Text = "While decelerating"
        Me.CheckBox63.UseVisualStyleBackColor = True
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.Label22.Location = New System.Drawing.Point(16, 148)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(71, 12)
        Me.Label22.TabIndex = 309
        Me.Label22.Text = "Ability to start:"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.BackColor = System.Drawing.Color.Transparent
        Me.Label23.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.Label23.Location = New System.Drawing.Point(16, 465)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(47, 12)
        Me.Label23.TabIndex = 310
        Me.Label23.Text = "Weather:"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.BackColor = System.Drawing.Color.Transparent
        Me.Label24.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.Label24.Location = New System.Drawing.Point(16, 481)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(66, 12)
        Me.Label24.TabIndex = 311
        Me.Label24.Text = "Temperature:"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.BackColor = System.Drawing.Color.Transparent
        Me.Label25.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.Label25.Location = New System.Drawing.Point(16, 544)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(69, 12)
        Me.Label25.TabIndex = 312
        Me.Label25.Text = "Engine speed:"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.BackColor = System.Drawing.Color.Transparent
        Me.Label26.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.Label26.Location = New System.Drawing.Point(16, 673)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(69, 12)
        Me.Label26.TabIndex = 313
        Me.Label26.Text = "Vehicle speed:"
        '
        'CheckBox64
        '
        Me.CheckBox64.AutoSize = True
        Me.CheckBox64.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.CheckBox64.Location = New System.Drawing.Point(125, 672)
        Me.CheckBox64.Name = "CheckBox64"
        Me.CheckBox64.Size = New System.Drawing.Size(29, 16)
        Me.CheckBox64.TabIndex = 314
        Me.CheckBox64.Tag = "11-5a"
        Me.CheckBox64.Text = "0"
        Me.CheckBox64.UseVisualStyleBackColor = True
        '
        'CheckBox65
        '
        Me.CheckBox65.AutoSize = True
        Me.CheckBox65.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.CheckBox65.Location = New System.Drawing.Point(175, 672)
        Me.CheckBox65.Name = "CheckBox65"
        Me.CheckBox65.Size = New System.Drawing.Size(34, 16)
        Me.CheckBox65.TabIndex = 315
        Me.CheckBox65.Tag = "11-5b"
        Me.CheckBox65.Text = "10"
        Me.CheckBox65.UseVisualStyleBackColor = True
        '
        'CheckBox66
        '
        Me.CheckBox66.AutoSize = True
        Me.CheckBox66.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.CheckBox66.Location = New System.Drawing.Point(225, 672)
        Me.CheckBox66.Name = "CheckBox66"
        Me.CheckBox66.Size = New System.Drawing.Size(34, 16)
        Me.CheckBox66.TabIndex = 316
        Me.CheckBox66.Tag = "11-5c"
        Me.CheckBox66.Text = "20"
        Me.CheckBox66.UseVisualStyleBackColor = True
        '
        'CheckBox67
        '
        Me.CheckBox67.AutoSize = True
        Me.CheckBox67.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.CheckBox67.Location = New System.Drawing.Point(275, 672)
        Me.CheckBox67.Name = "CheckBox67"
        Me.CheckBox67.Size = New System.Drawing.Size(34, 16)
        Me.CheckBox67.TabIndex = 317
        Me.CheckBox67.Tag = "11-5d"
        Me.CheckBox67.Text = "30"
        Me.CheckBox67.UseVisualStyleBackColor = True
        '
        'CheckBox68
        '
        Me.CheckBox68.AutoSize = True
        Me.CheckBox68.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.CheckBox68.Location = New System.Drawing.Point(325, 672)
        Me.CheckBox68.Name = "CheckBox68"
        Me.CheckBox68.Size = New System.Drawing.Size(34, 16)
        Me.CheckBox68.TabIndex = 318
        Me.CheckBox68.Tag = "11-5e"
        Me.CheckBox68.Text = "40"
        Me.CheckBox68.UseVisualStyleBackColor = True
        '
        'CheckBox69
        '
        Me.CheckBox69.AutoSize = True
        Me.CheckBox69.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.CheckBox69.Location = New System.Drawing.Point(375, 672)
        Me.CheckBox69.Name = "CheckBox69"
        Me.CheckBox69.Size = New System.Drawing.Size(34, 16)
        Me.CheckBox69.TabIndex = 319
        Me.CheckBox69.Tag = "11-5f"
        Me.CheckBox69.Text = "50"
        Me.CheckBox69.UseVisualStyleBackColor = True
        '
        'CheckBox70
        '
        Me.CheckBox70.AutoSize = True
        Me.CheckBox70.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.CheckBox70.Location = New System.Drawing.Point(425, 672)
        Me.CheckBox70.Name = "CheckBox70"
        Me.CheckBox70.Size = New System.Drawing.Size(34, 16)
        Me.CheckBox70.TabIndex = 320
        Me.CheckBox70.Tag = "11-5g"
        Me.CheckBox70.Text = "60"
        Me.CheckBox70.UseVisualStyleBackColor = True
        '
        'CheckBox71
        '
        Me.CheckBox71.AutoSize = True
        Me.CheckBox71.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.CheckBox71.Location = New System.Drawing.Point(475, 672)
        Me.CheckBox71.Name = "CheckBox71"
        Me.CheckBox71.Size = New System.Drawing.Size(34, 16)
        Me.CheckBox71.TabIndex = 321
        Me.CheckBox71.Tag = "11-5h"
        Me.CheckBox71.Text = "70"
        Me.CheckBox71.UseVisualStyleBackColor = True
        '
        'CheckBox72
        '
        Me.CheckBox72.AutoSize = True
        Me.CheckBox72.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.CheckBox72.Location = New System.Drawing.Point(525, 672)
        Me.CheckBox72.Name = "CheckBox72"
        Me.CheckBox72.Size = New System.Drawing.Size(34, 16)
        Me.CheckBox72.TabIndex = 322
        Me.CheckBox72.Tag = "11-5i"
        Me.CheckBox72.Text = "80"
        Me.CheckBox72.UseVisualStyleBackColor = True
        '
        'CheckBox73
        '
        Me.CheckBox73.AutoSize = True
        Me.CheckBox73.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.CheckBox73.Location = New System.Drawing.Point(575, 672)
        Me.CheckBox73.Name = "CheckBox73"
        Me.CheckBox73.Size = New System.Drawing.Size(34, 16)
        Me.CheckBox73.TabIndex = 323
        Me.CheckBox73.Tag = "11-5j"
        Me.CheckBox73.Text = "90"
        Me.CheckBox73.UseVisualStyleBackColor = True
        '
        'CheckBox74
        '
        Me.CheckBox74.AutoSize = True
        Me.CheckBox74.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.CheckBox74.Location = New System.Drawing.Point(625, 672)
        Me.CheckBox74.Name = "CheckBox74"
        Me.CheckBox74.Size = New System.Drawing.Size(39, 16)
        Me.CheckBox74.TabIndex = 324
        Me.CheckBox74.Tag = "11-5k"
        Me.CheckBox74.Text = "100"
        Me.CheckBox74.UseVisualStyleBackColor = True
        '
        'CheckBox75
        '
        Me.CheckBox75.AutoSize = True
        Me.CheckBox75.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.CheckBox75.Location = New System.Drawing.Point(675, 672)
        Me.CheckBox75.Name = "CheckBox75"
        Me.CheckBox75.Size = New System.Drawing.Size(57, 16)
        Me.CheckBox75.TabIndex = 325
        Me.CheckBox75.Tag = "11-5l"
        Me.CheckBox75.Text = "120kph"
        Me.CheckBox75.UseVisualStyleBackColor = True
        '
        'Other3
        '
        Me.Other3.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.Other3.Location = New System.Drawing.Point(671, 463)
        Me.Other3.Name = "Other3"
        Me.Other3.Size = New System.Drawing.Size(85, 19)
        Me.Other3.TabIndex = 326
        Me.Other3.Tag = "TextField"
        Me.Other3.Text = "Blah,blah,blah"
        '
        'Other1
        '
        Me.Other1.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.Other1.Location = New System.Drawing.Point(185, 232)
        Me.Other1.Name = "Other1"
        Me.Other1.Size = New System.Drawing.Size(293, 19)
        Me.Other1.TabIndex = 327
        Me.Other1.Tag = "TextField"
        Me.Other1.Text = "Blah,blah,blah"
        '
        'Other2
        '
        Me.Other2.Font = New System.Drawing.Font("Tahoma", 7.0!)
        Me.Other2.Location = New System.Drawing.Point(185, 285)
        Me.Other2.Name = "Other2"
        Me.Other2.Size = New System.Drawing.Size(293, 19)
        Me.Other2.TabIndex = 328
        Me.Other2.Tag = "TextField"
        Me.Other2.Text = "Blah,blah,blah"
        '
        'BigLabel0
        '
        Me.BigLabel0.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.BigLabel0.Location = New System.Drawing.Point(16, 28)
        Me.BigLabel0.Name = "BigLabel0"
        Me.BigLabel0.Size = New System.Drawing.Size(238, 18)
        Me.BigLabel0.TabIndex = 329
        Me.BigLabel0.Text = "Blah"
        '
        'BigLabel1
        '
        Me.BigLabel1.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.BigLabel1.Location = New System.Drawing.Point(264, 28)
        Me.BigLabel1.Name = "BigLabel1"
        Me.BigLabel1.Size = New System.Drawing.Size(238, 18)
        Me.BigLabel1.TabIndex = 330
        Me.BigLabel1.Text = "Blah"
        '
        'BigLabel2
        '
        Me.BigLabel2.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.BigLabel2.Location = New System.Drawing.Point(513, 28)
        Me.BigLabel2.Name = "BigLabel2"
        Me.BigLabel2.Size = New System.Drawing.Size(238, 18)
        Me.BigLabel2.TabIndex = 331
        Me.BigLabel2.Text = "Blah"
        '
        'BigLabel9
        '
        Me.BigLabel9.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.BigLabel9.Location = New System.Drawing.Point(16, 62)
        Me.BigLabel9.Name = "BigLabel9"
        Me.BigLabel9.Size = New System.Drawing.Size(157, 18)
        Me.BigLabel9.TabIndex = 332
        Me.BigLabel9.Text = "Blah"
        '
        'BigLabel4
        '
        Me.BigLabel4.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.BigLabel4.Location = New System.Drawing.Point(182, 62)
        Me.BigLabel4.Name = "BigLabel4"
        Me.BigLabel4.Size = New System.Drawing.Size(157, 18)
        Me.BigLabel4.TabIndex = 333
        Me.BigLabel4.Text = "Blah"
        '
        'BigLabel5
        '
        Me.BigLabel5.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.BigLabel5.Location = New System.Drawing.Point(348, 62)
        Me.BigLabel5.Name = "BigLabel5"
        Me.BigLabel5.Size = New System.Drawing.Size(157, 18)
        Me.BigLabel5.TabIndex = 334
        Me.BigLabel5.Text = "Blah"
        '
        'BigLabel3
        '
        Me.BigLabel3.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.BigLabel3.Location = New System.Drawing.Point(513, 62)
        Me.BigLabel3.Name = "BigLabel3"
        Me.BigLabel3.Size = New System.Drawing.Size(157, 18)
        Me.BigLabel3.TabIndex = 335
        Me.BigLabel3.Text = "Blah"
        '
        'BigLabel6
        '
        Me.BigLabel6.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.BigLabel6.Location = New System.Drawing.Point(16, 96)
        Me.BigLabel6.Name = "BigLabel6"
        Me.BigLabel6.Size = New System.Drawing.Size(238, 18)
        Me.BigLabel6.TabIndex = 336
        Me.BigLabel6.Text = "Blah"
        '
        'BigLabel7
        '
        Me.BigLabel7.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.BigLabel7.Location = New System.Drawing.Point(264, 96)
        Me.BigLabel7.Name = "BigLabel7"
        Me.BigLabel7.Size = New System.Drawing.Size(238, 18)
        Me.BigLabel7.TabIndex = 337
        Me.BigLabel7.Text = "Blah"
        '
        'BigLabel8
        '
        Me.BigLabel8.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.BigLabel8.Location = New System.Drawing.Point(513, 96)
        Me.BigLabel8.Name = "BigLabel8"
        Me.BigLabel8.Size = New System.Drawing.Size(238, 18)
        Me.BigLabel8.TabIndex = 338
        Me.BigLabel8.Text = "Blah"
        '
        'DiagnosticForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(775, 780)
        Me.Controls.Add(Me.BigLabel8)
        Me.Controls.Add(Me.BigLabel7)
        Me.Controls.Add(Me.BigLabel6)
        Me.Controls.Add(Me.BigLabel3)
        Me.Controls.Add(Me.BigLabel5)
        Me.Controls.Add(Me.BigLabel4)
        Me.Controls.Add(Me.BigLabel9)
        Me.Controls.Add(Me.BigLabel2)
        Me.Controls.Add(Me.BigLabel1)
        Me.Controls.Add(Me.BigLabel0)
        Me.Controls.Add(Me.Other2)
        Me.Controls.Add(Me.Other1)
        Me.Controls.Add(Me.Other3)
        Me.Controls.Add(Me.CheckBox75)
        Me.Controls.Add(Me.CheckBox74)
        Me.Controls.Add(Me.CheckBox73)
        Me.Controls.Add(Me.CheckBox72)
        Me.Controls.Add(Me.CheckBox71)
        Me.Controls.Add(Me.CheckBox70)
        Me.Controls.Add(Me.CheckBox69)
        Me.Controls.Add(Me.CheckBox68)
        Me.Controls.Add(Me.CheckBox67)
        Me.Controls.Add(Me.CheckBox66)
        Me.Controls.Add(Me.CheckBox65)
        Me.Controls.Add(Me.CheckBox64)
        Me.Controls.Add(Me.Label26)
        Me.Controls.Add(Me.Label25)
        Me.Controls.Add(Me.Label24)
        Me.Controls.Add(Me.Label23)
        Me.Controls.Add(Me.Label22)
        Me.Controls.Add(Me.CheckBox62)
        Me.Controls.Add(Me.CheckBox63)
        Me.Controls.Add(Me.CheckBox56)
        Me.Controls.Add(Me.CheckBox57)
        Me.Controls.Add(Me.CheckBox58)
        Me.Controls.Add(Me.CheckBox59)
        Me.Controls.Add(Me.CheckBox60)
        Me.Controls.Add(Me.CheckBox61)
        Me.Controls.Add(Me.Label21)
        Me.Controls.Add(Me.CheckBox51)
        Me.Controls.Add(Me.CheckBox52)
        Me.Controls.Add(Me.CheckBox53)
        Me.Controls.Add(Me.CheckBox54)
        Me.Controls.Add(Me.CheckBox55)
        Me.Controls.Add(Me.Label20)
        Me.Controls.Add(Me.CheckBox49)
        Me.Controls.Add(Me.CheckBox50)
        Me.Controls.Add(Me.CheckBox48)
        Me.Controls.Add(Me.CheckBox47)
        Me.Controls.Add(Me.CheckBox45)
        Me.Controls.Add(Me.CheckBox46)
        Me.Controls.Add(Me.CheckBox43)
        Me.Controls.Add(Me.CheckBox44)
        Me.Controls.Add(Me.Label19)
        Me.Controls.Add(Me.CheckBox41)
        Me.Controls.Add(Me.CheckBox42)
        Me.Controls.Add(Me.CheckBox39)
        Me.Controls.Add(Me.CheckBox40)
        Me.Controls.Add(Me.CheckBox37)
        Me.Controls.Add(Me.CheckBox38)
        Me.Controls.Add(Me.CheckBox33)
        Me.Controls.Add(Me.CheckBox34)
        Me.Controls.Add(Me.CheckBox35)
        Me.Controls.Add(Me.CheckBox36)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.CheckBox30)
        Me.Controls.Add(Me.CheckBox31)
        Me.Controls.Add(Me.CheckBox32)
        Me.Controls.Add(Me.Label17)
        Me.Controls.Add(Me.CheckBox27)
        Me.Controls.Add(Me.CheckBox28)
        Me.Controls.Add(Me.CheckBox29)
        Me.Controls.Add(Me.CheckBox25)
        Me.Controls.Add(Me.CheckBox26)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.CheckBox23)
        Me.Controls.Add(Me.CheckBox24)
        Me.Controls.Add(Me.CheckBox21)
        Me.Controls.Add(Me.CheckBox22)
        Me.Controls.Add(Me.CheckBox19)
        Me.Controls.Add(Me.CheckBox20)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.CheckBox18)
        Me.Controls.Add(Me.CheckBox16)
        Me.Controls.Add(Me.CheckBox17)
        Me.Controls.Add(Me.CheckBox12)
        Me.Controls.Add(Me.CheckBox13)
        Me.Controls.Add(Me.CheckBox14)
        Me.Controls.Add(Me.CheckBox15)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.CheckBox11)
        Me.Controls.Add(Me.CheckBox10)
        Me.Controls.Add(Me.DiagCheck10)
        Me.Controls.Add(Me.DiagCheck9)
        Me.Controls.Add(Me.DiagCheck8)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.DiagCheck7)
        Me.Controls.Add(Me.DiagCheck6)
        Me.Controls.Add(Me.DiagCheck5)
        Me.Controls.Add(Me.DiagCheck4)
        Me.Controls.Add(Me.DiagCheck3)
        Me.Controls.Add(Me.DiagCheck2)
        Me.Controls.Add(Me.DiagCheck1)
        Me.Controls.Add(Me.DiagCheck0)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.HaveDiag)
        Me.Controls.Add(Me.Temp)
        Me.Controls.Add(Me.Choices)
        Me.Controls.Add(Me.JobID)
        Me.Controls.Add(Me.PrintBut)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.CancelBut)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DiagnosticForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Diagnostic worksheet"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents PrintBut As Button
    Friend WithEvents OKBut As Button
    Friend WithEvents CancelBut As Button
    Friend WithEvents JobID As TextBox
    Friend WithEvents Choices As TextBox
    Friend WithEvents Temp As TextBox
    Friend WithEvents HaveDiag As CheckBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents DiagCheck0 As CheckBox
    Friend WithEvents DiagCheck1 As CheckBox
    Friend WithEvents DiagCheck3 As CheckBox
    Friend WithEvents DiagCheck2 As CheckBox
    Friend WithEvents DiagCheck4 As CheckBox
    Friend WithEvents DiagCheck5 As CheckBox
    Friend WithEvents DiagCheck6 As CheckBox
    Friend WithEvents DiagCheck7 As CheckBox
    Friend WithEvents Label13 As Label
    Friend WithEvents DiagCheck10 As CheckBox
    Friend WithEvents DiagCheck9 As CheckBox
    Friend WithEvents DiagCheck8 As CheckBox
    Friend WithEvents CheckBox10 As CheckBox
    Friend WithEvents CheckBox11 As CheckBox
    Friend WithEvents Label14 As Label
    Friend WithEvents CheckBox12 As CheckBox
    Friend WithEvents CheckBox13 As CheckBox
    Friend WithEvents CheckBox14 As CheckBox
    Friend WithEvents CheckBox15 As CheckBox
    Friend WithEvents CheckBox16 As CheckBox
    Friend WithEvents CheckBox17 As CheckBox
    Friend WithEvents CheckBox18 As CheckBox
    Friend WithEvents Label15 As Label
    Friend WithEvents CheckBox19 As CheckBox
    Friend WithEvents CheckBox20 As CheckBox
    Friend WithEvents CheckBox21 As CheckBox
    Friend WithEvents CheckBox22 As CheckBox
    Friend WithEvents CheckBox23 As CheckBox
    Friend WithEvents CheckBox24 As CheckBox
    Friend WithEvents Label16 As Label
    Friend WithEvents CheckBox25 As CheckBox
    Friend WithEvents CheckBox26 As CheckBox
    Friend WithEvents CheckBox27 As CheckBox
    Friend WithEvents CheckBox28 As CheckBox
    Friend WithEvents CheckBox29 As CheckBox
    Friend WithEvents Label17 As Label
    Friend WithEvents CheckBox30 As CheckBox
    Friend WithEvents CheckBox31 As CheckBox
    Friend WithEvents CheckBox32 As CheckBox
    Friend WithEvents Label18 As Label
    Friend WithEvents CheckBox33 As CheckBox
    Friend WithEvents CheckBox34 As CheckBox
    Friend WithEvents CheckBox35 As CheckBox
    Friend WithEvents CheckBox36 As CheckBox
    Friend WithEvents CheckBox37 As CheckBox
    Friend WithEvents CheckBox38 As CheckBox
    Friend WithEvents CheckBox39 As CheckBox
    Friend WithEvents CheckBox40 As CheckBox
    Friend WithEvents CheckBox41 As CheckBox
    Friend WithEvents CheckBox42 As CheckBox
    Friend WithEvents Label19 As Label
    Friend WithEvents CheckBox43 As CheckBox
    Friend WithEvents CheckBox44 As CheckBox
    Friend WithEvents CheckBox45 As CheckBox
    Friend WithEvents CheckBox46 As CheckBox
    Friend WithEvents CheckBox47 As CheckBox
    Friend WithEvents CheckBox48 As CheckBox
    Friend WithEvents CheckBox49 As CheckBox
    Friend WithEvents CheckBox50 As CheckBox
    Friend WithEvents Label20 As Label
    Friend WithEvents CheckBox51 As CheckBox
    Friend WithEvents CheckBox52 As CheckBox
    Friend WithEvents CheckBox53 As CheckBox
    Friend WithEvents CheckBox54 As CheckBox
    Friend WithEvents CheckBox55 As CheckBox
    Friend WithEvents Label21 As Label
    Friend WithEvents CheckBox56 As CheckBox
    Friend WithEvents CheckBox57 As CheckBox
    Friend WithEvents CheckBox58 As CheckBox
    Friend WithEvents CheckBox59 As CheckBox
    Friend WithEvents CheckBox60 As CheckBox
    Friend WithEvents CheckBox61 As CheckBox
    Friend WithEvents CheckBox62 As CheckBox
    Friend WithEvents CheckBox63 As CheckBox
    Friend WithEvents Label22 As Label
    Friend WithEvents Label23 As Label
    Friend WithEvents Label24 As Label
    Friend WithEvents Label25 As Label
    Friend WithEvents Label26 As Label
    Friend WithEvents CheckBox64 As CheckBox
    Friend WithEvents CheckBox65 As CheckBox
    Friend WithEvents CheckBox66 As CheckBox
    Friend WithEvents CheckBox67 As CheckBox
    Friend WithEvents CheckBox68 As CheckBox
    Friend WithEvents CheckBox69 As CheckBox
    Friend WithEvents CheckBox70 As CheckBox
    Friend WithEvents CheckBox71 As CheckBox
    Friend WithEvents CheckBox72 As CheckBox
    Friend WithEvents CheckBox73 As CheckBox
    Friend WithEvents CheckBox74 As CheckBox
    Friend WithEvents CheckBox75 As CheckBox
    Friend WithEvents Other3 As TextBox
    Friend WithEvents Other1 As TextBox
    Friend WithEvents Other2 As TextBox
    Friend WithEvents BigLabel0 As Label
    Friend WithEvents BigLabel1 As Label
    Friend WithEvents BigLabel2 As Label
    Friend WithEvents BigLabel9 As Label
    Friend WithEvents BigLabel4 As Label
    Friend WithEvents BigLabel5 As Label
    Friend WithEvents BigLabel3 As Label
    Friend WithEvents BigLabel6 As Label
    Friend WithEvents BigLabel7 As Label
    Friend WithEvents BigLabel8 As Label
End Class
