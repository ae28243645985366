<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class StepFormMaster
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(StepFormMaster))
        Me.OKBut = New System.Windows.Forms.Button()
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.StepFrame2 = New System.Windows.Forms.GroupBox()
        Me.MediaTV = New System.Windows.Forms.CheckBox()
        Me.MediaGoogle = New System.Windows.Forms.CheckBox()
        Me.MediaRadio = New System.Windows.Forms.CheckBox()
        Me.MediaTwitter = New System.Windows.Forms.CheckBox()
        Me.MediaInternet = New System.Windows.Forms.CheckBox()
        Me.MediaNewspaper = New System.Windows.Forms.CheckBox()
        Me.MediaPassing = New System.Windows.Forms.CheckBox()
        Me.MediaFacebook = New System.Windows.Forms.CheckBox()
        Me.MediaDirect = New System.Windows.Forms.CheckBox()
        Me.MediaYellow = New System.Windows.Forms.CheckBox()
        Me.MediaRec = New System.Windows.Forms.CheckBox()
        Me.MediaOther = New System.Windows.Forms.TextBox()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.DiagBut = New System.Windows.Forms.Button()
        Me.CheckBut = New System.Windows.Forms.Button()
        Me.WorkBut = New System.Windows.Forms.Button()
        Me.WorkDone = New System.Windows.Forms.RichTextBox()
        Me.StepFrame8 = New System.Windows.Forms.GroupBox()
        Me.StepFrame10 = New System.Windows.Forms.GroupBox()
        Me.PriorFaults = New System.Windows.Forms.RichTextBox()
        Me.StepFrame13 = New System.Windows.Forms.GroupBox()
        Me.StartTimeBut = New System.Windows.Forms.Button()
        Me.StartTime = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.EndTimeBut = New System.Windows.Forms.Button()
        Me.StartDate = New System.Windows.Forms.TextBox()
        Me.EndDate = New System.Windows.Forms.TextBox()
        Me.EndTime = New System.Windows.Forms.TextBox()
        Me.StartDateBut = New System.Windows.Forms.Button()
        Me.EndDateBut = New System.Windows.Forms.Button()
        Me.StepFrame16 = New System.Windows.Forms.GroupBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Odometer = New System.Windows.Forms.TextBox()
        Me.StepFrame17 = New System.Windows.Forms.GroupBox()
        Me.CopyFaults = New System.Windows.Forms.RichTextBox()
        Me.StepFrame19 = New System.Windows.Forms.GroupBox()
        Me.ClientComments = New System.Windows.Forms.TextBox()
        Me.StepFrame20 = New System.Windows.Forms.GroupBox()
        Me.VehicleComments = New System.Windows.Forms.TextBox()
        Me.EstGrid = New TenTec.Windows.iGridLib.iGrid()
        Me.StepFrame21 = New System.Windows.Forms.GroupBox()
        Me.StepFrame2.SuspendLayout()
        Me.StepFrame8.SuspendLayout()
        Me.StepFrame10.SuspendLayout()
        Me.StepFrame13.SuspendLayout()
        Me.StepFrame16.SuspendLayout()
        Me.StepFrame17.SuspendLayout()
        Me.StepFrame19.SuspendLayout()
        Me.StepFrame20.SuspendLayout()
        CType(Me.EstGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.StepFrame21.SuspendLayout()
        Me.SuspendLayout()
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBut.Image = CType(resources.GetObject("OKBut.Image"), System.Drawing.Image)
        Me.OKBut.Location = New System.Drawing.Point(1397, 676)
        Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 67)
        Me.OKBut.TabIndex = 25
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
        Me.CancelBut.Location = New System.Drawing.Point(13, 676)
        Me.CancelBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.Size = New System.Drawing.Size(78, 67)
        Me.CancelBut.TabIndex = 24
        Me.CancelBut.TabStop = False
        Me.CancelBut.Text = "Cancel"
        Me.CancelBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CancelBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CancelBut.UseMnemonic = False
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'StepFrame2
        '
        Me.StepFrame2.Controls.Add(Me.MediaTV)
        Me.StepFrame2.Controls.Add(Me.MediaGoogle)
        Me.StepFrame2.Controls.Add(Me.MediaRadio)
        Me.StepFrame2.Controls.Add(Me.MediaTwitter)
        Me.StepFrame2.Controls.Add(Me.MediaInternet)
        Me.StepFrame2.Controls.Add(Me.MediaNewspaper)
        Me.StepFrame2.Controls.Add(Me.MediaPassing)
        Me.StepFrame2.Controls.Add(Me.MediaFacebook)
        Me.StepFrame2.Controls.Add(Me.MediaDirect)
        Me.StepFrame2.Controls.Add(Me.MediaYellow)
        Me.StepFrame2.Controls.Add(Me.MediaRec)
        Me.StepFrame2.Controls.Add(Me.MediaOther)
        Me.StepFrame2.Controls.Add(Me.Label33)
        Me.StepFrame2.Location = New System.Drawing.Point(1007, 27)
        Me.StepFrame2.Name = "StepFrame2"
        Me.StepFrame2.Size = New System.Drawing.Size(335, 160)
        Me.StepFrame2.TabIndex = 51
        Me.StepFrame2.TabStop = False
        Me.StepFrame2.Text = "How did this client hear of us?"
        '
        'MediaTV
        '
        Me.MediaTV.AutoSize = True
        Me.MediaTV.Location = New System.Drawing.Point(246, 48)
        Me.MediaTV.Name = "MediaTV"
        Me.MediaTV.Size = New System.Drawing.Size(42, 18)
        Me.MediaTV.TabIndex = 5
        Me.MediaTV.Tag = "2"
        Me.MediaTV.Text = "TV"
        Me.MediaTV.UseVisualStyleBackColor = True
        '
        'MediaGoogle
        '
        Me.MediaGoogle.AutoSize = True
        Me.MediaGoogle.Location = New System.Drawing.Point(246, 72)
        Me.MediaGoogle.Name = "MediaGoogle"
        Me.MediaGoogle.Size = New System.Drawing.Size(64, 18)
        Me.MediaGoogle.TabIndex = 8
        Me.MediaGoogle.Tag = "2"
        Me.MediaGoogle.Text = "Google"
        Me.MediaGoogle.UseVisualStyleBackColor = True
        '
        'MediaRadio
        '
        Me.MediaRadio.AutoSize = True
        Me.MediaRadio.Location = New System.Drawing.Point(246, 24)
        Me.MediaRadio.Name = "MediaRadio"
        Me.MediaRadio.Size = New System.Drawing.Size(55, 18)
        Me.MediaRadio.TabIndex = 2
        Me.MediaRadio.Tag = "2"
        Me.MediaRadio.Text = "Radio"
        Me.MediaRadio.UseVisualStyleBackColor = True
        '
        'MediaTwitter
        '
        Me.MediaTwitter.AutoSize = True
        Me.MediaTwitter.Location = New System.Drawing.Point(136, 96)
        Me.MediaTwitter.Name = "MediaTwitter"
        Me.MediaTwitter.Size = New System.Drawing.Size(67, 18)
        Me.MediaTwitter.TabIndex = 10
        Me.MediaTwitter.Tag = "2"
        Me.MediaTwitter.Text = "Twitter"
        Me.MediaTwitter.UseVisualStyleBackColor = True
        '
        'MediaInternet
        '
        Me.MediaInternet.AutoSize = True
        Me.MediaInternet.Location = New System.Drawing.Point(136, 72)
        Me.MediaInternet.Name = "MediaInternet"
        Me.MediaInternet.Size = New System.Drawing.Size(72, 18)
        Me.MediaInternet.TabIndex = 7
        Me.MediaInternet.Tag = "2"
        Me.MediaInternet.Text = "Internet"
        Me.MediaInternet.UseVisualStyleBackColor = True
        '
        'MediaNewspaper
        '
        Me.MediaNewspaper.AutoSize = True
        Me.MediaNewspaper.Location = New System.Drawing.Point(136, 48)
        Me.MediaNewspaper.Name = "MediaNewspaper"
        Me.MediaNewspaper.Size = New System.Drawing.Size(87, 18)
        Me.MediaNewspaper.TabIndex = 4
        Me.MediaNewspaper.Tag = "2"
        Me.MediaNewspaper.Text = "Newspaper"
        Me.MediaNewspaper.UseVisualStyleBackColor = True
        '
        'MediaPassing
        '
        Me.MediaPassing.AutoSize = True
        Me.MediaPassing.Location = New System.Drawing.Point(136, 24)
        Me.MediaPassing.Name = "MediaPassing"
        Me.MediaPassing.Size = New System.Drawing.Size(91, 18)
        Me.MediaPassing.TabIndex = 1
        Me.MediaPassing.Tag = "2"
        Me.MediaPassing.Text = "Just passing"
        Me.MediaPassing.UseVisualStyleBackColor = True
        '
        'MediaFacebook
        '
        Me.MediaFacebook.AutoSize = True
        Me.MediaFacebook.Location = New System.Drawing.Point(15, 96)
        Me.MediaFacebook.Name = "MediaFacebook"
        Me.MediaFacebook.Size = New System.Drawing.Size(78, 18)
        Me.MediaFacebook.TabIndex = 9
        Me.MediaFacebook.Tag = "2"
        Me.MediaFacebook.Text = "Facebook"
        Me.MediaFacebook.UseVisualStyleBackColor = True
        '
        'MediaDirect
        '
        Me.MediaDirect.AutoSize = True
        Me.MediaDirect.Location = New System.Drawing.Point(15, 72)
        Me.MediaDirect.Name = "MediaDirect"
        Me.MediaDirect.Size = New System.Drawing.Size(82, 18)
        Me.MediaDirect.TabIndex = 6
        Me.MediaDirect.Tag = "2"
        Me.MediaDirect.Text = "Direct mail"
        Me.MediaDirect.UseVisualStyleBackColor = True
        '
        'MediaYellow
        '
        Me.MediaYellow.AutoSize = True
        Me.MediaYellow.Location = New System.Drawing.Point(15, 48)
        Me.MediaYellow.Name = "MediaYellow"
        Me.MediaYellow.Size = New System.Drawing.Size(98, 18)
        Me.MediaYellow.TabIndex = 3
        Me.MediaYellow.Tag = "2"
        Me.MediaYellow.Text = "Yellow pages"
        Me.MediaYellow.UseVisualStyleBackColor = True
        '
        'MediaRec
        '
        Me.MediaRec.AutoSize = True
        Me.MediaRec.Location = New System.Drawing.Point(15, 24)
        Me.MediaRec.Name = "MediaRec"
        Me.MediaRec.Size = New System.Drawing.Size(108, 18)
        Me.MediaRec.TabIndex = 0
        Me.MediaRec.Tag = "2"
        Me.MediaRec.Text = "Recommended"
        Me.MediaRec.UseVisualStyleBackColor = True
        '
        'MediaOther
        '
        Me.MediaOther.Location = New System.Drawing.Point(55, 125)
        Me.MediaOther.Margin = New System.Windows.Forms.Padding(5)
        Me.MediaOther.MaxLength = 100
        Me.MediaOther.Name = "MediaOther"
        Me.MediaOther.Size = New System.Drawing.Size(123, 22)
        Me.MediaOther.TabIndex = 12
        Me.MediaOther.Tag = "2"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(10, 128)
        Me.Label33.Margin = New System.Windows.Forms.Padding(5)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(39, 14)
        Me.Label33.TabIndex = 11
        Me.Label33.Text = "Other"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'DiagBut
        '
        Me.DiagBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.DiagBut.Image = CType(resources.GetObject("DiagBut.Image"), System.Drawing.Image)
        Me.DiagBut.Location = New System.Drawing.Point(316, 193)
        Me.DiagBut.Name = "DiagBut"
        Me.DiagBut.Size = New System.Drawing.Size(100, 30)
        Me.DiagBut.TabIndex = 55
        Me.DiagBut.Text = "Diagnostic"
        Me.DiagBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.DiagBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.DiagBut.UseVisualStyleBackColor = True
        '
        'CheckBut
        '
        Me.CheckBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.CheckBut.Image = CType(resources.GetObject("CheckBut.Image"), System.Drawing.Image)
        Me.CheckBut.Location = New System.Drawing.Point(163, 193)
        Me.CheckBut.Name = "CheckBut"
        Me.CheckBut.Size = New System.Drawing.Size(100, 30)
        Me.CheckBut.TabIndex = 54
        Me.CheckBut.Text = "Check"
        Me.CheckBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.CheckBut.UseVisualStyleBackColor = True
        '
        'WorkBut
        '
        Me.WorkBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.WorkBut.Image = CType(resources.GetObject("WorkBut.Image"), System.Drawing.Image)
        Me.WorkBut.Location = New System.Drawing.Point(10, 193)
        Me.WorkBut.Name = "WorkBut"
        Me.WorkBut.Size = New System.Drawing.Size(100, 30)
        Me.WorkBut.TabIndex = 53
        Me.WorkBut.Text = "Add"
        Me.WorkBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.WorkBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.WorkBut.UseVisualStyleBackColor = True
        '
        'WorkDone
        '
        Me.WorkDone.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.WorkDone.Location = New System.Drawing.Point(10, 21)
        Me.WorkDone.Name = "WorkDone"
        Me.WorkDone.Size = New System.Drawing.Size(406, 163)
        Me.WorkDone.TabIndex = 52
        Me.WorkDone.Tag = "8"
        Me.WorkDone.Text = ""
        '
        'StepFrame8
        '
        Me.StepFrame8.Controls.Add(Me.WorkDone)
        Me.StepFrame8.Controls.Add(Me.DiagBut)
        Me.StepFrame8.Controls.Add(Me.CheckBut)
        Me.StepFrame8.Controls.Add(Me.WorkBut)
        Me.StepFrame8.Location = New System.Drawing.Point(13, 12)
        Me.StepFrame8.Name = "StepFrame8"
        Me.StepFrame8.Size = New System.Drawing.Size(427, 235)
        Me.StepFrame8.TabIndex = 56
        Me.StepFrame8.TabStop = False
        Me.StepFrame8.Text = "Work to be done"
        '
        'StepFrame10
        '
        Me.StepFrame10.Controls.Add(Me.PriorFaults)
        Me.StepFrame10.Location = New System.Drawing.Point(13, 446)
        Me.StepFrame10.Name = "StepFrame10"
        Me.StepFrame10.Size = New System.Drawing.Size(427, 235)
        Me.StepFrame10.TabIndex = 57
        Me.StepFrame10.TabStop = False
        Me.StepFrame10.Text = "Prior faults"
        '
        'PriorFaults
        '
        Me.PriorFaults.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PriorFaults.Location = New System.Drawing.Point(10, 21)
        Me.PriorFaults.Name = "PriorFaults"
        Me.PriorFaults.Size = New System.Drawing.Size(406, 201)
        Me.PriorFaults.TabIndex = 1
        Me.PriorFaults.Tag = "10"
        Me.PriorFaults.Text = ""
        '
        'StepFrame13
        '
        Me.StepFrame13.Controls.Add(Me.StartTimeBut)
        Me.StepFrame13.Controls.Add(Me.StartTime)
        Me.StepFrame13.Controls.Add(Me.Label4)
        Me.StepFrame13.Controls.Add(Me.Label3)
        Me.StepFrame13.Controls.Add(Me.Label2)
        Me.StepFrame13.Controls.Add(Me.Label37)
        Me.StepFrame13.Controls.Add(Me.EndTimeBut)
        Me.StepFrame13.Controls.Add(Me.StartDate)
        Me.StepFrame13.Controls.Add(Me.EndDate)
        Me.StepFrame13.Controls.Add(Me.EndTime)
        Me.StepFrame13.Controls.Add(Me.StartDateBut)
        Me.StepFrame13.Controls.Add(Me.EndDateBut)
        Me.StepFrame13.Location = New System.Drawing.Point(491, 12)
        Me.StepFrame13.Name = "StepFrame13"
        Me.StepFrame13.Size = New System.Drawing.Size(272, 107)
        Me.StepFrame13.TabIndex = 205
        Me.StepFrame13.TabStop = False
        Me.StepFrame13.Text = "Vehicle availability"
        '
        'StartTimeBut
        '
        Me.StartTimeBut.Location = New System.Drawing.Point(241, 39)
        Me.StartTimeBut.Name = "StartTimeBut"
        Me.StartTimeBut.Size = New System.Drawing.Size(16, 24)
        Me.StartTimeBut.TabIndex = 207
        Me.StartTimeBut.UseVisualStyleBackColor = True
        '
        'StartTime
        '
        Me.StartTime.Location = New System.Drawing.Point(161, 40)
        Me.StartTime.Margin = New System.Windows.Forms.Padding(5)
        Me.StartTime.MaxLength = 100
        Me.StartTime.Name = "StartTime"
        Me.StartTime.Size = New System.Drawing.Size(80, 22)
        Me.StartTime.TabIndex = 206
        Me.StartTime.Tag = "13"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(18, 71)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(22, 14)
        Me.Label4.TabIndex = 205
        Me.Label4.Text = "To"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 43)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(34, 14)
        Me.Label3.TabIndex = 204
        Me.Label3.Text = "From"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(184, 20)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(34, 14)
        Me.Label2.TabIndex = 202
        Me.Label2.Text = "Time"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(72, 20)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(33, 14)
        Me.Label37.TabIndex = 195
        Me.Label37.Text = "Date"
        '
        'EndTimeBut
        '
        Me.EndTimeBut.Location = New System.Drawing.Point(241, 67)
        Me.EndTimeBut.Name = "EndTimeBut"
        Me.EndTimeBut.Size = New System.Drawing.Size(16, 24)
        Me.EndTimeBut.TabIndex = 201
        Me.EndTimeBut.UseVisualStyleBackColor = True
        '
        'StartDate
        '
        Me.StartDate.Location = New System.Drawing.Point(48, 40)
        Me.StartDate.Margin = New System.Windows.Forms.Padding(5)
        Me.StartDate.MaxLength = 100
        Me.StartDate.Name = "StartDate"
        Me.StartDate.Size = New System.Drawing.Size(80, 22)
        Me.StartDate.TabIndex = 196
        Me.StartDate.Tag = "13"
        '
        'EndDate
        '
        Me.EndDate.Location = New System.Drawing.Point(48, 68)
        Me.EndDate.Margin = New System.Windows.Forms.Padding(5)
        Me.EndDate.MaxLength = 100
        Me.EndDate.Name = "EndDate"
        Me.EndDate.Size = New System.Drawing.Size(80, 22)
        Me.EndDate.TabIndex = 197
        Me.EndDate.Tag = "13"
        '
        'EndTime
        '
        Me.EndTime.Location = New System.Drawing.Point(161, 68)
        Me.EndTime.Margin = New System.Windows.Forms.Padding(5)
        Me.EndTime.MaxLength = 100
        Me.EndTime.Name = "EndTime"
        Me.EndTime.Size = New System.Drawing.Size(80, 22)
        Me.EndTime.TabIndex = 200
        Me.EndTime.Tag = "13"
        '
        'StartDateBut
        '
        Me.StartDateBut.Location = New System.Drawing.Point(128, 39)
        Me.StartDateBut.Name = "StartDateBut"
        Me.StartDateBut.Size = New System.Drawing.Size(16, 24)
        Me.StartDateBut.TabIndex = 198
        Me.StartDateBut.UseVisualStyleBackColor = True
        '
        'EndDateBut
        '
        Me.EndDateBut.Location = New System.Drawing.Point(128, 67)
        Me.EndDateBut.Name = "EndDateBut"
        Me.EndDateBut.Size = New System.Drawing.Size(16, 24)
        Me.EndDateBut.TabIndex = 199
        Me.EndDateBut.UseVisualStyleBackColor = True
        '
        'StepFrame16
        '
        Me.StepFrame16.Controls.Add(Me.Label7)
        Me.StepFrame16.Controls.Add(Me.Odometer)
        Me.StepFrame16.Location = New System.Drawing.Point(491, 125)
        Me.StepFrame16.Name = "StepFrame16"
        Me.StepFrame16.Size = New System.Drawing.Size(223, 62)
        Me.StepFrame16.TabIndex = 212
        Me.StepFrame16.TabStop = False
        Me.StepFrame16.Text = "Details"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(19, 27)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(63, 14)
        Me.Label7.TabIndex = 198
        Me.Label7.Text = "Odometer"
        '
        'Odometer
        '
        Me.Odometer.Location = New System.Drawing.Point(97, 24)
        Me.Odometer.Margin = New System.Windows.Forms.Padding(5)
        Me.Odometer.MaxLength = 100
        Me.Odometer.Name = "Odometer"
        Me.Odometer.Size = New System.Drawing.Size(100, 22)
        Me.Odometer.TabIndex = 197
        Me.Odometer.Tag = "16"
        '
        'StepFrame17
        '
        Me.StepFrame17.Controls.Add(Me.CopyFaults)
        Me.StepFrame17.Location = New System.Drawing.Point(491, 205)
        Me.StepFrame17.Name = "StepFrame17"
        Me.StepFrame17.Size = New System.Drawing.Size(427, 235)
        Me.StepFrame17.TabIndex = 213
        Me.StepFrame17.TabStop = False
        Me.StepFrame17.Text = "Copy these faults to job card?"
        '
        'CopyFaults
        '
        Me.CopyFaults.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.CopyFaults.Location = New System.Drawing.Point(10, 21)
        Me.CopyFaults.Name = "CopyFaults"
        Me.CopyFaults.Size = New System.Drawing.Size(406, 201)
        Me.CopyFaults.TabIndex = 1
        Me.CopyFaults.Tag = "17"
        Me.CopyFaults.Text = ""
        '
        'StepFrame19
        '
        Me.StepFrame19.Controls.Add(Me.ClientComments)
        Me.StepFrame19.Location = New System.Drawing.Point(491, 446)
        Me.StepFrame19.Name = "StepFrame19"
        Me.StepFrame19.Size = New System.Drawing.Size(427, 235)
        Me.StepFrame19.TabIndex = 214
        Me.StepFrame19.TabStop = False
        Me.StepFrame19.Text = "Client comments"
        '
        'ClientComments
        '
        Me.ClientComments.Location = New System.Drawing.Point(10, 21)
        Me.ClientComments.Multiline = True
        Me.ClientComments.Name = "ClientComments"
        Me.ClientComments.Size = New System.Drawing.Size(406, 201)
        Me.ClientComments.TabIndex = 0
        Me.ClientComments.Tag = "19"
        '
        'StepFrame20
        '
        Me.StepFrame20.Controls.Add(Me.VehicleComments)
        Me.StepFrame20.Location = New System.Drawing.Point(947, 205)
        Me.StepFrame20.Name = "StepFrame20"
        Me.StepFrame20.Size = New System.Drawing.Size(427, 235)
        Me.StepFrame20.TabIndex = 215
        Me.StepFrame20.TabStop = False
        Me.StepFrame20.Text = "Vehicle comments"
        '
        'VehicleComments
        '
        Me.VehicleComments.Location = New System.Drawing.Point(10, 21)
        Me.VehicleComments.Multiline = True
        Me.VehicleComments.Name = "VehicleComments"
        Me.VehicleComments.Size = New System.Drawing.Size(406, 201)
        Me.VehicleComments.TabIndex = 1
        Me.VehicleComments.Tag = "20"
        '
        'EstGrid
        '
        Me.EstGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.EstGrid.DefaultAutoGroupRow.Height = 19
        Me.EstGrid.DefaultCol.AllowMoving = False
        Me.EstGrid.DefaultRow.Height = 19
        Me.EstGrid.DefaultRow.NormalCellHeight = 19
        Me.EstGrid.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.EstGrid.Header.Height = 18
        Me.EstGrid.Location = New System.Drawing.Point(10, 21)
        Me.EstGrid.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.EstGrid.Name = "EstGrid"
        Me.EstGrid.ReadOnly = True
        Me.EstGrid.RowMode = True
        Me.EstGrid.SingleClickEdit = True
        Me.EstGrid.Size = New System.Drawing.Size(406, 201)
        Me.EstGrid.TabIndex = 216
        '
        'StepFrame21
        '
        Me.StepFrame21.Controls.Add(Me.EstGrid)
        Me.StepFrame21.Location = New System.Drawing.Point(947, 446)
        Me.StepFrame21.Name = "StepFrame21"
        Me.StepFrame21.Size = New System.Drawing.Size(427, 235)
        Me.StepFrame21.TabIndex = 217
        Me.StepFrame21.TabStop = False
        Me.StepFrame21.Text = "Convert estimate"
        '
        'StepFormMaster
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1488, 755)
        Me.ControlBox = False
        Me.Controls.Add(Me.StepFrame21)
        Me.Controls.Add(Me.StepFrame20)
        Me.Controls.Add(Me.StepFrame19)
        Me.Controls.Add(Me.StepFrame17)
        Me.Controls.Add(Me.StepFrame16)
        Me.Controls.Add(Me.StepFrame13)
        Me.Controls.Add(Me.StepFrame10)
        Me.Controls.Add(Me.StepFrame8)
        Me.Controls.Add(Me.StepFrame2)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.CancelBut)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "StepFormMaster"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "New booking"
        Me.StepFrame2.ResumeLayout(False)
        Me.StepFrame2.PerformLayout()
        Me.StepFrame8.ResumeLayout(False)
        Me.StepFrame10.ResumeLayout(False)
        Me.StepFrame13.ResumeLayout(False)
        Me.StepFrame13.PerformLayout()
        Me.StepFrame16.ResumeLayout(False)
        Me.StepFrame16.PerformLayout()
        Me.StepFrame17.ResumeLayout(False)
        Me.StepFrame19.ResumeLayout(False)
        Me.StepFrame19.PerformLayout()
        Me.StepFrame20.ResumeLayout(False)
        Me.StepFrame20.PerformLayout()
        CType(Me.EstGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.StepFrame21.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents OKBut As Button
    Friend WithEvents CancelBut As Button
    Friend WithEvents StepFrame2 As GroupBox
    Friend WithEvents MediaTV As CheckBox
    Friend WithEvents MediaGoogle As CheckBox
    Friend WithEvents MediaRadio As CheckBox
    Friend WithEvents MediaTwitter As CheckBox
    Friend WithEvents MediaInternet As CheckBox
    Friend WithEvents MediaNewspaper As CheckBox
    Friend WithEvents MediaPassing As CheckBox
    Friend WithEvents MediaFacebook As CheckBox
    Friend WithEvents MediaDirect As CheckBox
    Friend WithEvents MediaYellow As CheckBox
    Friend WithEvents MediaRec As CheckBox
    Friend WithEvents MediaOther As TextBox
    Friend WithEvents Label33 As Label
    Friend WithEvents DiagBut As Button
    Friend WithEvents CheckBut As Button
    Friend WithEvents WorkBut As Button
    Friend WithEvents WorkDone As RichTextBox
    Friend WithEvents StepFrame8 As GroupBox
    Friend WithEvents StepFrame10 As GroupBox
    Friend WithEvents PriorFaults As RichTextBox
    Friend WithEvents StepFrame13 As GroupBox
    Friend WithEvents StartTimeBut As Button
    Friend WithEvents StartTime As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label37 As Label
    Friend WithEvents EndTimeBut As Button
    Friend WithEvents StartDate As TextBox
    Friend WithEvents EndDate As TextBox
    Friend WithEvents EndTime As TextBox
    Friend WithEvents StartDateBut As Button
    Friend WithEvents EndDateBut As Button
    Friend WithEvents StepFrame16 As GroupBox
    Friend WithEvents Label7 As Label
    Friend WithEvents Odometer As TextBox
    Friend WithEvents StepFrame17 As GroupBox
    Friend WithEvents CopyFaults As RichTextBox
    Friend WithEvents StepFrame19 As GroupBox
    Friend WithEvents StepFrame20 As GroupBox
    Friend WithEvents ClientComments As TextBox
    Friend WithEvents VehicleComments As TextBox
    Friend WithEvents EstGrid As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents StepFrame21 As GroupBox
End Class
