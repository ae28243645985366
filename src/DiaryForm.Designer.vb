Partial Class DiaryForm
    Inherits MyBaseFormClass

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DiaryForm))
        Me.OptionBox = New System.Windows.Forms.ToolStripContainer()
        Me.SalesPerson = New System.Windows.Forms.ComboBox()
        Me.SALabel = New System.Windows.Forms.Label()
        Me.FilterLoanOver = New System.Windows.Forms.CheckBox()
        Me.FilterLoanAlloc = New System.Windows.Forms.CheckBox()
        Me.FilterLoanAvail = New System.Windows.Forms.CheckBox()
        Me.FilterClosure = New System.Windows.Forms.CheckBox()
        Me.FilterClosed = New System.Windows.Forms.CheckBox()
        Me.FilterOverdue = New System.Windows.Forms.CheckBox()
        Me.FilterOpen = New System.Windows.Forms.CheckBox()
        Me.FilterBooking = New System.Windows.Forms.CheckBox()
        Me.RemainLabel = New System.Windows.Forms.Label()
        Me.AllocLabel = New System.Windows.Forms.Label()
        Me.AvailLabel = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SelectDiaryDayBut = New System.Windows.Forms.Button()
        Me.DiaryDayBox = New System.Windows.Forms.TextBox()
        Me.TaskView = New DiaryViewButton()
        Me.TechView = New DiaryViewButton()
        Me.JobView = New DiaryViewButton()
        Me.WeekView = New DiaryViewButton()
        Me.DayView = New DiaryViewButton()
        Me.NoteBut = New System.Windows.Forms.Button()
        Me.PrintBut = New System.Windows.Forms.Button()
        Me.LoanCarBut = New System.Windows.Forms.Button()
        Me.BookingBut = New System.Windows.Forms.Button()
        Me.RefreshBut = New System.Windows.Forms.Button()
        Me.NextWeekBut = New System.Windows.Forms.Button()
        Me.NextBut = New System.Windows.Forms.Button()
        Me.NowBut = New System.Windows.Forms.Button()
        Me.PrevBut = New System.Windows.Forms.Button()
        Me.PrevWeekBut = New System.Windows.Forms.Button()
        Me.FilterOnHold = New System.Windows.Forms.CheckBox()
        Me.JobGrid = New TenTec.Windows.iGridLib.iGrid()
        Me.IGrid1DefaultCellStyle = New TenTec.Windows.iGridLib.iGCellStyle()
        Me.IGrid1DefaultColHdrStyle = New TenTec.Windows.iGridLib.iGColHdrStyle()
        Me.JobWeekGrid7 = New TenTec.Windows.iGridLib.iGrid()
        Me.JobWeekGrid6 = New TenTec.Windows.iGridLib.iGrid()
        Me.JobWeekGrid5 = New TenTec.Windows.iGridLib.iGrid()
        Me.JobWeekGrid4 = New TenTec.Windows.iGridLib.iGrid()
        Me.JobWeekGrid3 = New TenTec.Windows.iGridLib.iGrid()
        Me.JobWeekGrid2 = New TenTec.Windows.iGridLib.iGrid()
        Me.JobWeekGrid1 = New TenTec.Windows.iGridLib.iGrid()
        Me.JobWeekGrid0 = New TenTec.Windows.iGridLib.iGrid()
        Me.JobWeekPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.TechGrid2 = New TenTec.Windows.iGridLib.iGrid()
        Me.TechGrid = New TenTec.Windows.iGridLib.iGrid()
        Me.TaskAppPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.TaskPanel = New System.Windows.Forms.Panel()
        Me.TaskListLabel = New System.Windows.Forms.Label()
        Me.AppPanel = New System.Windows.Forms.Panel()
        Me.TALabel = New System.Windows.Forms.Label()
        Me.AppListLabel = New System.Windows.Forms.Label()
        Me.UserList = New System.Windows.Forms.ComboBox()
        Me.TaskGrid = New TenTec.Windows.iGridLib.iGrid()
        Me.AppGrid = New TenTec.Windows.iGridLib.iGrid()
        Me.TaskWeekPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.TaskWeekGrid0 = New TenTec.Windows.iGridLib.iGrid()
        Me.TaskWeekGrid1 = New TenTec.Windows.iGridLib.iGrid()
        Me.TaskWeekGrid2 = New TenTec.Windows.iGridLib.iGrid()
        Me.TaskWeekGrid3 = New TenTec.Windows.iGridLib.iGrid()
        Me.TaskWeekGrid4 = New TenTec.Windows.iGridLib.iGrid()
        Me.TaskWeekGrid5 = New TenTec.Windows.iGridLib.iGrid()
        Me.TaskWeekGrid6 = New TenTec.Windows.iGridLib.iGrid()
        Me.TaskWeekGrid7 = New TenTec.Windows.iGridLib.iGrid()
        Me.ClockPanel = New System.Windows.Forms.Panel()
        Me.ClockGrid = New TenTec.Windows.iGridLib.iGrid()
        Me.ClockGrid2 = New TenTec.Windows.iGridLib.iGrid()
        Me.TechPanel = New System.Windows.Forms.Panel()
        Me.TechTimePanel = New System.Windows.Forms.SplitContainer()
        Me.DayNoteLabel = New System.Windows.Forms.Label()
        Me.TechTimer = New System.Windows.Forms.Timer(Me.components)
        Me.ServicePanel = New System.Windows.Forms.Panel()
        Me.ServiceGrid = New TenTec.Windows.iGridLib.iGrid()
        Me.ShadowBox = New System.Windows.Forms.Panel()
        Me.NCPanel = New System.Windows.Forms.Panel()
        Me.NCLabel = New System.Windows.Forms.Label()
        Me.ColPanel = New System.Windows.Forms.Panel()
        Me.ColLabel = New System.Windows.Forms.Label()
        Me.OptionBox.ContentPanel.SuspendLayout()
        Me.OptionBox.SuspendLayout()
        CType(Me.JobGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.JobWeekGrid7, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.JobWeekGrid6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.JobWeekGrid5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.JobWeekGrid4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.JobWeekGrid3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.JobWeekGrid2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.JobWeekGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.JobWeekGrid0, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.JobWeekPanel.SuspendLayout()
        CType(Me.TechGrid2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TechGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TaskAppPanel.SuspendLayout()
        Me.TaskPanel.SuspendLayout()
        Me.AppPanel.SuspendLayout()
        CType(Me.TaskGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.AppGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TaskWeekPanel.SuspendLayout()
        CType(Me.TaskWeekGrid0, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TaskWeekGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TaskWeekGrid2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TaskWeekGrid3, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TaskWeekGrid4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TaskWeekGrid5, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TaskWeekGrid6, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.TaskWeekGrid7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ClockPanel.SuspendLayout()
        CType(Me.ClockGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ClockGrid2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TechPanel.SuspendLayout()
        CType(Me.TechTimePanel, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TechTimePanel.Panel1.SuspendLayout()
        Me.TechTimePanel.Panel2.SuspendLayout()
        Me.TechTimePanel.SuspendLayout()
        Me.ServicePanel.SuspendLayout()
        CType(Me.ServiceGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.NCPanel.SuspendLayout()
        Me.ColPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'OptionBox
        '
        Me.OptionBox.BottomToolStripPanelVisible = False
        '
        'OptionBox.ContentPanel
        '
        Me.OptionBox.ContentPanel.Controls.Add(Me.SalesPerson)
        Me.OptionBox.ContentPanel.Controls.Add(Me.SALabel)
        Me.OptionBox.ContentPanel.Controls.Add(Me.FilterLoanOver)
        Me.OptionBox.ContentPanel.Controls.Add(Me.FilterLoanAlloc)
        Me.OptionBox.ContentPanel.Controls.Add(Me.FilterLoanAvail)
        Me.OptionBox.ContentPanel.Controls.Add(Me.FilterClosure)
        Me.OptionBox.ContentPanel.Controls.Add(Me.FilterClosed)
        Me.OptionBox.ContentPanel.Controls.Add(Me.FilterOverdue)
        Me.OptionBox.ContentPanel.Controls.Add(Me.FilterOpen)
        Me.OptionBox.ContentPanel.Controls.Add(Me.FilterBooking)
        Me.OptionBox.ContentPanel.Controls.Add(Me.RemainLabel)
        Me.OptionBox.ContentPanel.Controls.Add(Me.AllocLabel)
        Me.OptionBox.ContentPanel.Controls.Add(Me.AvailLabel)
        Me.OptionBox.ContentPanel.Controls.Add(Me.Label4)
        Me.OptionBox.ContentPanel.Controls.Add(Me.Label3)
        Me.OptionBox.ContentPanel.Controls.Add(Me.Label2)
        Me.OptionBox.ContentPanel.Controls.Add(Me.Label1)
        Me.OptionBox.ContentPanel.Controls.Add(Me.SelectDiaryDayBut)
        Me.OptionBox.ContentPanel.Controls.Add(Me.DiaryDayBox)
        Me.OptionBox.ContentPanel.Controls.Add(Me.TaskView)
        Me.OptionBox.ContentPanel.Controls.Add(Me.TechView)
        Me.OptionBox.ContentPanel.Controls.Add(Me.JobView)
        Me.OptionBox.ContentPanel.Controls.Add(Me.WeekView)
        Me.OptionBox.ContentPanel.Controls.Add(Me.DayView)
        Me.OptionBox.ContentPanel.Controls.Add(Me.NoteBut)
        Me.OptionBox.ContentPanel.Controls.Add(Me.PrintBut)
        Me.OptionBox.ContentPanel.Controls.Add(Me.LoanCarBut)
        Me.OptionBox.ContentPanel.Controls.Add(Me.BookingBut)
        Me.OptionBox.ContentPanel.Controls.Add(Me.RefreshBut)
        Me.OptionBox.ContentPanel.Controls.Add(Me.NextWeekBut)
        Me.OptionBox.ContentPanel.Controls.Add(Me.NextBut)
        Me.OptionBox.ContentPanel.Controls.Add(Me.NowBut)
        Me.OptionBox.ContentPanel.Controls.Add(Me.PrevBut)
        Me.OptionBox.ContentPanel.Controls.Add(Me.PrevWeekBut)
        Me.OptionBox.ContentPanel.Controls.Add(Me.FilterOnHold)
        Me.OptionBox.ContentPanel.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OptionBox.ContentPanel.Size = New System.Drawing.Size(1934, 74)
        Me.OptionBox.Dock = System.Windows.Forms.DockStyle.Top
        Me.OptionBox.LeftToolStripPanelVisible = False
        Me.OptionBox.Location = New System.Drawing.Point(0, 0)
        Me.OptionBox.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OptionBox.Name = "OptionBox"
        Me.OptionBox.RightToolStripPanelVisible = False
        Me.OptionBox.Size = New System.Drawing.Size(1934, 74)
        Me.OptionBox.TabIndex = 4
        Me.OptionBox.Text = "ToolStripContainer1"
        Me.OptionBox.TopToolStripPanelVisible = False
        '
        'SalesPerson
        '
        Me.SalesPerson.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SalesPerson.FormattingEnabled = True
        Me.SalesPerson.Location = New System.Drawing.Point(1656, 36)
        Me.SalesPerson.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SalesPerson.Name = "SalesPerson"
        Me.SalesPerson.Size = New System.Drawing.Size(132, 22)
        Me.SalesPerson.TabIndex = 39
        Me.SalesPerson.Tag = "Filter"
        '
        'SALabel
        '
        Me.SALabel.AutoSize = True
        Me.SALabel.Location = New System.Drawing.Point(1656, 13)
        Me.SALabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.SALabel.Name = "SALabel"
        Me.SALabel.Size = New System.Drawing.Size(91, 14)
        Me.SALabel.TabIndex = 38
        Me.SALabel.Tag = "Filter"
        Me.SALabel.Text = "Service advisor:"
        '
        'FilterLoanOver
        '
        Me.FilterLoanOver.BackColor = System.Drawing.Color.SaddleBrown
        Me.FilterLoanOver.ForeColor = System.Drawing.Color.White
        Me.FilterLoanOver.Location = New System.Drawing.Point(1553, 47)
        Me.FilterLoanOver.Margin = New System.Windows.Forms.Padding(0)
        Me.FilterLoanOver.Name = "FilterLoanOver"
        Me.FilterLoanOver.Size = New System.Drawing.Size(91, 22)
        Me.FilterLoanOver.TabIndex = 37
        Me.FilterLoanOver.Tag = "Filter"
        Me.FilterLoanOver.Text = "Loan/over"
        Me.FilterLoanOver.UseVisualStyleBackColor = False
        '
        'FilterLoanAlloc
        '
        Me.FilterLoanAlloc.BackColor = System.Drawing.Color.Purple
        Me.FilterLoanAlloc.ForeColor = System.Drawing.Color.White
        Me.FilterLoanAlloc.Location = New System.Drawing.Point(1553, 26)
        Me.FilterLoanAlloc.Margin = New System.Windows.Forms.Padding(0)
        Me.FilterLoanAlloc.Name = "FilterLoanAlloc"
        Me.FilterLoanAlloc.Size = New System.Drawing.Size(91, 22)
        Me.FilterLoanAlloc.TabIndex = 36
        Me.FilterLoanAlloc.Tag = "Filter"
        Me.FilterLoanAlloc.Text = "Loan/alloc"
        Me.FilterLoanAlloc.UseVisualStyleBackColor = False
        '
        'FilterLoanAvail
        '
        Me.FilterLoanAvail.BackColor = System.Drawing.Color.MediumOrchid
        Me.FilterLoanAvail.ForeColor = System.Drawing.Color.White
        Me.FilterLoanAvail.Location = New System.Drawing.Point(1553, 4)
        Me.FilterLoanAvail.Margin = New System.Windows.Forms.Padding(0)
        Me.FilterLoanAvail.Name = "FilterLoanAvail"
        Me.FilterLoanAvail.Size = New System.Drawing.Size(91, 22)
        Me.FilterLoanAvail.TabIndex = 35
        Me.FilterLoanAvail.Tag = "Filter"
        Me.FilterLoanAvail.Text = "Loan/avail"
        Me.FilterLoanAvail.UseVisualStyleBackColor = False
        '
        'FilterClosure
        '
        Me.FilterClosure.BackColor = System.Drawing.Color.Orange
        Me.FilterClosure.Location = New System.Drawing.Point(1469, 26)
        Me.FilterClosure.Margin = New System.Windows.Forms.Padding(0)
        Me.FilterClosure.Name = "FilterClosure"
        Me.FilterClosure.Size = New System.Drawing.Size(84, 22)
        Me.FilterClosure.TabIndex = 33
        Me.FilterClosure.Tag = "Filter"
        Me.FilterClosure.Text = "Closure"
        Me.FilterClosure.UseVisualStyleBackColor = False
        '
        'FilterClosed
        '
        Me.FilterClosed.BackColor = System.Drawing.Color.ForestGreen
        Me.FilterClosed.ForeColor = System.Drawing.Color.White
        Me.FilterClosed.Location = New System.Drawing.Point(1469, 4)
        Me.FilterClosed.Margin = New System.Windows.Forms.Padding(0)
        Me.FilterClosed.Name = "FilterClosed"
        Me.FilterClosed.Size = New System.Drawing.Size(84, 22)
        Me.FilterClosed.TabIndex = 32
        Me.FilterClosed.Tag = "Filter"
        Me.FilterClosed.Text = "Closed"
        Me.FilterClosed.UseVisualStyleBackColor = False
        '
        'FilterOverdue
        '
        Me.FilterOverdue.BackColor = System.Drawing.Color.Firebrick
        Me.FilterOverdue.ForeColor = System.Drawing.Color.White
        Me.FilterOverdue.Location = New System.Drawing.Point(1385, 47)
        Me.FilterOverdue.Margin = New System.Windows.Forms.Padding(0)
        Me.FilterOverdue.Name = "FilterOverdue"
        Me.FilterOverdue.Size = New System.Drawing.Size(84, 22)
        Me.FilterOverdue.TabIndex = 31
        Me.FilterOverdue.Tag = "Filter"
        Me.FilterOverdue.Text = "Overdue"
        Me.FilterOverdue.UseVisualStyleBackColor = False
        '
        'FilterOpen
        '
        Me.FilterOpen.BackColor = System.Drawing.Color.LightSalmon
        Me.FilterOpen.Location = New System.Drawing.Point(1385, 26)
        Me.FilterOpen.Margin = New System.Windows.Forms.Padding(0)
        Me.FilterOpen.Name = "FilterOpen"
        Me.FilterOpen.Size = New System.Drawing.Size(84, 22)
        Me.FilterOpen.TabIndex = 30
        Me.FilterOpen.Tag = "Filter"
        Me.FilterOpen.Text = "Open"
        Me.FilterOpen.UseVisualStyleBackColor = False
        '
        'FilterBooking
        '
        Me.FilterBooking.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.FilterBooking.ForeColor = System.Drawing.Color.White
        Me.FilterBooking.Location = New System.Drawing.Point(1385, 4)
        Me.FilterBooking.Margin = New System.Windows.Forms.Padding(0)
        Me.FilterBooking.Name = "FilterBooking"
        Me.FilterBooking.Size = New System.Drawing.Size(86, 22)
        Me.FilterBooking.TabIndex = 29
        Me.FilterBooking.Tag = "Filter"
        Me.FilterBooking.Text = "Booking"
        Me.FilterBooking.UseVisualStyleBackColor = False
        '
        'RemainLabel
        '
        Me.RemainLabel.BackColor = System.Drawing.Color.WhiteSmoke
        Me.RemainLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.RemainLabel.Location = New System.Drawing.Point(1321, 47)
        Me.RemainLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.RemainLabel.Name = "RemainLabel"
        Me.RemainLabel.Size = New System.Drawing.Size(50, 23)
        Me.RemainLabel.TabIndex = 28
        Me.RemainLabel.Text = "0"
        Me.RemainLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'AllocLabel
        '
        Me.AllocLabel.BackColor = System.Drawing.Color.WhiteSmoke
        Me.AllocLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.AllocLabel.Location = New System.Drawing.Point(1321, 25)
        Me.AllocLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.AllocLabel.Name = "AllocLabel"
        Me.AllocLabel.Size = New System.Drawing.Size(50, 23)
        Me.AllocLabel.TabIndex = 27
        Me.AllocLabel.Text = "0"
        Me.AllocLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'AvailLabel
        '
        Me.AvailLabel.BackColor = System.Drawing.Color.WhiteSmoke
        Me.AvailLabel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.AvailLabel.Location = New System.Drawing.Point(1321, 3)
        Me.AvailLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.AvailLabel.Name = "AvailLabel"
        Me.AvailLabel.Size = New System.Drawing.Size(50, 23)
        Me.AvailLabel.TabIndex = 26
        Me.AvailLabel.Text = "0"
        Me.AvailLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Gainsboro
        Me.Label4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label4.Location = New System.Drawing.Point(1273, 47)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(50, 23)
        Me.Label4.TabIndex = 25
        Me.Label4.Text = "Rem."
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Gainsboro
        Me.Label3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label3.Location = New System.Drawing.Point(1273, 25)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(50, 23)
        Me.Label3.TabIndex = 24
        Me.Label3.Text = "Alloc."
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Gainsboro
        Me.Label2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label2.Location = New System.Drawing.Point(1273, 3)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(50, 23)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = "Avail."
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.LightGray
        Me.Label1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label1.Location = New System.Drawing.Point(1225, 3)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(50, 67)
        Me.Label1.TabIndex = 22
        Me.Label1.Text = "Tech Time"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SelectDiaryDayBut
        '
        Me.SelectDiaryDayBut.Location = New System.Drawing.Point(500, 23)
        Me.SelectDiaryDayBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SelectDiaryDayBut.Name = "SelectDiaryDayBut"
        Me.SelectDiaryDayBut.Size = New System.Drawing.Size(16, 24)
        Me.SelectDiaryDayBut.TabIndex = 21
        Me.SelectDiaryDayBut.UseVisualStyleBackColor = True
        '
        'DiaryDayBox
        '
        Me.DiaryDayBox.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.DiaryDayBox.Location = New System.Drawing.Point(415, 24)
        Me.DiaryDayBox.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.DiaryDayBox.Name = "DiaryDayBox"
        Me.DiaryDayBox.Size = New System.Drawing.Size(85, 22)
        Me.DiaryDayBox.TabIndex = 20
        '
        'TaskView
        '
        Me.TaskView.Appearance = System.Windows.Forms.Appearance.Button
        Me.TaskView.AutoCheck = False
        Me.TaskView.Image = CType(resources.GetObject("TaskView.Image"), System.Drawing.Image)
        Me.TaskView.Location = New System.Drawing.Point(324, 3)
        Me.TaskView.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TaskView.Name = "TaskView"
        Me.TaskView.Size = New System.Drawing.Size(78, 67)
        Me.TaskView.TabIndex = 19
        Me.TaskView.Text = "Tasks"
        Me.TaskView.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.TaskView.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.TaskView.UseMnemonic = False
        Me.TaskView.UseVisualStyleBackColor = True
        '
        'TechView
        '
        Me.TechView.Appearance = System.Windows.Forms.Appearance.Button
        Me.TechView.AutoCheck = False
        Me.TechView.Image = CType(resources.GetObject("TechView.Image"), System.Drawing.Image)
        Me.TechView.Location = New System.Drawing.Point(247, 3)
        Me.TechView.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TechView.Name = "TechView"
        Me.TechView.Size = New System.Drawing.Size(78, 67)
        Me.TechView.TabIndex = 18
        Me.TechView.Text = "Tech"
        Me.TechView.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.TechView.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.TechView.UseMnemonic = False
        Me.TechView.UseVisualStyleBackColor = True
        '
        'JobView
        '
        Me.JobView.Appearance = System.Windows.Forms.Appearance.Button
        Me.JobView.AutoCheck = False
        Me.JobView.Checked = True
        Me.JobView.Image = CType(resources.GetObject("JobView.Image"), System.Drawing.Image)
        Me.JobView.Location = New System.Drawing.Point(170, 3)
        Me.JobView.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.JobView.Name = "JobView"
        Me.JobView.Size = New System.Drawing.Size(78, 67)
        Me.JobView.TabIndex = 17
        Me.JobView.Text = "Jobs"
        Me.JobView.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.JobView.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.JobView.UseMnemonic = False
        Me.JobView.UseVisualStyleBackColor = True
        '
        'WeekView
        '
        Me.WeekView.Appearance = System.Windows.Forms.Appearance.Button
        Me.WeekView.AutoCheck = False
        Me.WeekView.Image = CType(resources.GetObject("WeekView.Image"), System.Drawing.Image)
        Me.WeekView.Location = New System.Drawing.Point(81, 3)
        Me.WeekView.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.WeekView.Name = "WeekView"
        Me.WeekView.Size = New System.Drawing.Size(78, 67)
        Me.WeekView.TabIndex = 16
        Me.WeekView.Text = "Week"
        Me.WeekView.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.WeekView.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.WeekView.UseMnemonic = False
        Me.WeekView.UseVisualStyleBackColor = True
        '
        'DayView
        '
        Me.DayView.Appearance = System.Windows.Forms.Appearance.Button
        Me.DayView.AutoCheck = False
        Me.DayView.Checked = True
        Me.DayView.Image = CType(resources.GetObject("DayView.Image"), System.Drawing.Image)
        Me.DayView.Location = New System.Drawing.Point(4, 3)
        Me.DayView.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.DayView.Name = "DayView"
        Me.DayView.Size = New System.Drawing.Size(78, 67)
        Me.DayView.TabIndex = 15
        Me.DayView.Text = "Day"
        Me.DayView.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.DayView.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.DayView.UseMnemonic = False
        Me.DayView.UseVisualStyleBackColor = True
        '
        'NoteBut
        '
        Me.NoteBut.Image = CType(resources.GetObject("NoteBut.Image"), System.Drawing.Image)
        Me.NoteBut.Location = New System.Drawing.Point(1132, 3)
        Me.NoteBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.NoteBut.Name = "NoteBut"
        Me.NoteBut.Size = New System.Drawing.Size(78, 67)
        Me.NoteBut.TabIndex = 14
        Me.NoteBut.TabStop = False
        Me.NoteBut.Text = "Note"
        Me.NoteBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.NoteBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.NoteBut.UseMnemonic = False
        Me.NoteBut.UseVisualStyleBackColor = True
        '
        'PrintBut
        '
        Me.PrintBut.Image = CType(resources.GetObject("PrintBut.Image"), System.Drawing.Image)
        Me.PrintBut.Location = New System.Drawing.Point(1055, 3)
        Me.PrintBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PrintBut.Name = "PrintBut"
        Me.PrintBut.Size = New System.Drawing.Size(78, 67)
        Me.PrintBut.TabIndex = 13
        Me.PrintBut.TabStop = False
        Me.PrintBut.Text = "Print"
        Me.PrintBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PrintBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.PrintBut.UseMnemonic = False
        Me.PrintBut.UseVisualStyleBackColor = True
        '
        'LoanCarBut
        '
        Me.LoanCarBut.Image = CType(resources.GetObject("LoanCarBut.Image"), System.Drawing.Image)
        Me.LoanCarBut.Location = New System.Drawing.Point(978, 3)
        Me.LoanCarBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.LoanCarBut.Name = "LoanCarBut"
        Me.LoanCarBut.Size = New System.Drawing.Size(78, 67)
        Me.LoanCarBut.TabIndex = 12
        Me.LoanCarBut.TabStop = False
        Me.LoanCarBut.Text = "Loan car"
        Me.LoanCarBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.LoanCarBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.LoanCarBut.UseMnemonic = False
        Me.LoanCarBut.UseVisualStyleBackColor = True
        '
        'BookingBut
        '
        Me.BookingBut.Image = CType(resources.GetObject("BookingBut.Image"), System.Drawing.Image)
        Me.BookingBut.Location = New System.Drawing.Point(901, 3)
        Me.BookingBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.BookingBut.Name = "BookingBut"
        Me.BookingBut.Size = New System.Drawing.Size(78, 67)
        Me.BookingBut.TabIndex = 11
        Me.BookingBut.TabStop = False
        Me.BookingBut.Text = "Booking"
        Me.BookingBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.BookingBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.BookingBut.UseMnemonic = False
        Me.BookingBut.UseVisualStyleBackColor = True
        '
        'RefreshBut
        '
        Me.RefreshBut.Image = CType(resources.GetObject("RefreshBut.Image"), System.Drawing.Image)
        Me.RefreshBut.Location = New System.Drawing.Point(829, 12)
        Me.RefreshBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.RefreshBut.Name = "RefreshBut"
        Me.RefreshBut.Size = New System.Drawing.Size(61, 51)
        Me.RefreshBut.TabIndex = 10
        Me.RefreshBut.TabStop = False
        Me.RefreshBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.RefreshBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.RefreshBut.UseMnemonic = False
        Me.RefreshBut.UseVisualStyleBackColor = True
        '
        'NextWeekBut
        '
        Me.NextWeekBut.Image = CType(resources.GetObject("NextWeekBut.Image"), System.Drawing.Image)
        Me.NextWeekBut.Location = New System.Drawing.Point(769, 12)
        Me.NextWeekBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.NextWeekBut.Name = "NextWeekBut"
        Me.NextWeekBut.Size = New System.Drawing.Size(61, 51)
        Me.NextWeekBut.TabIndex = 9
        Me.NextWeekBut.TabStop = False
        Me.NextWeekBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.NextWeekBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.NextWeekBut.UseMnemonic = False
        Me.NextWeekBut.UseVisualStyleBackColor = True
        '
        'NextBut
        '
        Me.NextBut.Image = CType(resources.GetObject("NextBut.Image"), System.Drawing.Image)
        Me.NextBut.Location = New System.Drawing.Point(709, 12)
        Me.NextBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.NextBut.Name = "NextBut"
        Me.NextBut.Size = New System.Drawing.Size(61, 51)
        Me.NextBut.TabIndex = 8
        Me.NextBut.TabStop = False
        Me.NextBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.NextBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.NextBut.UseMnemonic = False
        Me.NextBut.UseVisualStyleBackColor = True
        '
        'NowBut
        '
        Me.NowBut.Image = CType(resources.GetObject("NowBut.Image"), System.Drawing.Image)
        Me.NowBut.Location = New System.Drawing.Point(649, 12)
        Me.NowBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.NowBut.Name = "NowBut"
        Me.NowBut.Size = New System.Drawing.Size(61, 51)
        Me.NowBut.TabIndex = 7
        Me.NowBut.TabStop = False
        Me.NowBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.NowBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.NowBut.UseMnemonic = False
        Me.NowBut.UseVisualStyleBackColor = True
        '
        'PrevBut
        '
        Me.PrevBut.Image = CType(resources.GetObject("PrevBut.Image"), System.Drawing.Image)
        Me.PrevBut.Location = New System.Drawing.Point(589, 12)
        Me.PrevBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PrevBut.Name = "PrevBut"
        Me.PrevBut.Size = New System.Drawing.Size(61, 51)
        Me.PrevBut.TabIndex = 6
        Me.PrevBut.TabStop = False
        Me.PrevBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PrevBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.PrevBut.UseMnemonic = False
        Me.PrevBut.UseVisualStyleBackColor = True
        '
        'PrevWeekBut
        '
        Me.PrevWeekBut.Image = CType(resources.GetObject("PrevWeekBut.Image"), System.Drawing.Image)
        Me.PrevWeekBut.Location = New System.Drawing.Point(529, 12)
        Me.PrevWeekBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PrevWeekBut.Name = "PrevWeekBut"
        Me.PrevWeekBut.Size = New System.Drawing.Size(61, 51)
        Me.PrevWeekBut.TabIndex = 5
        Me.PrevWeekBut.TabStop = False
        Me.PrevWeekBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PrevWeekBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.PrevWeekBut.UseMnemonic = False
        Me.PrevWeekBut.UseVisualStyleBackColor = True
        '
        'FilterOnHold
        '
        Me.FilterOnHold.BackColor = System.Drawing.Color.DarkKhaki
        Me.FilterOnHold.ForeColor = System.Drawing.Color.White
        Me.FilterOnHold.Location = New System.Drawing.Point(1469, 47)
        Me.FilterOnHold.Margin = New System.Windows.Forms.Padding(0)
        Me.FilterOnHold.Name = "FilterOnHold"
        Me.FilterOnHold.Size = New System.Drawing.Size(84, 22)
        Me.FilterOnHold.TabIndex = 34
        Me.FilterOnHold.Tag = "Filter"
        Me.FilterOnHold.Text = "On hold"
        Me.FilterOnHold.UseVisualStyleBackColor = False
        '
        'JobGrid
        '
        Me.JobGrid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.JobGrid.DefaultAutoGroupRow.Height = 19
        Me.JobGrid.DefaultCol.AllowGrouping = False
        Me.JobGrid.DefaultCol.AllowMoving = False
        Me.JobGrid.DefaultCol.CellStyle = Me.IGrid1DefaultCellStyle
        Me.JobGrid.DefaultCol.ColHdrStyle = Me.IGrid1DefaultColHdrStyle
        Me.JobGrid.DefaultRow.Height = 19
        Me.JobGrid.DefaultRow.NormalCellHeight = 19
        Me.JobGrid.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.JobGrid.Header.Height = 18
        Me.JobGrid.HighlightSelCells = False
        Me.JobGrid.Location = New System.Drawing.Point(10, 131)
        Me.JobGrid.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.JobGrid.Name = "JobGrid"
        Me.JobGrid.ReadOnly = True
        Me.JobGrid.RowMode = True
        Me.JobGrid.Size = New System.Drawing.Size(351, 302)
        Me.JobGrid.TabIndex = 5
        Me.JobGrid.Visible = False
        '
        'IGrid1DefaultCellStyle
        '
        Me.IGrid1DefaultCellStyle.ImageAlign = TenTec.Windows.iGridLib.iGContentAlignment.MiddleCenter
        '
        'IGrid1DefaultColHdrStyle
        '
        Me.IGrid1DefaultColHdrStyle.BackColor = System.Drawing.SystemColors.Control
        Me.IGrid1DefaultColHdrStyle.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.IGrid1DefaultColHdrStyle.ImageAlign = TenTec.Windows.iGridLib.iGContentAlignment.MiddleCenter
        '
        'JobWeekGrid7
        '
        Me.JobWeekGrid7.DefaultAutoGroupRow.Height = 19
        Me.JobWeekGrid7.DefaultCol.AllowMoving = False
        Me.JobWeekGrid7.DefaultCol.CellStyle = Me.IGrid1DefaultCellStyle
        Me.JobWeekGrid7.DefaultCol.ColHdrStyle = Me.IGrid1DefaultColHdrStyle
        Me.JobWeekGrid7.DefaultRow.Height = 19
        Me.JobWeekGrid7.DefaultRow.NormalCellHeight = 19
        Me.JobWeekGrid7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.JobWeekGrid7.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.JobWeekGrid7.Header.Height = 18
        Me.JobWeekGrid7.Location = New System.Drawing.Point(334, 154)
        Me.JobWeekGrid7.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.JobWeekGrid7.Name = "JobWeekGrid7"
        Me.JobWeekGrid7.ReadOnly = True
        Me.JobWeekGrid7.RowMode = True
        Me.JobWeekGrid7.Size = New System.Drawing.Size(104, 145)
        Me.JobWeekGrid7.TabIndex = 21
        '
        'JobWeekGrid6
        '
        Me.JobWeekGrid6.DefaultAutoGroupRow.Height = 19
        Me.JobWeekGrid6.DefaultCol.AllowMoving = False
        Me.JobWeekGrid6.DefaultCol.CellStyle = Me.IGrid1DefaultCellStyle
        Me.JobWeekGrid6.DefaultCol.ColHdrStyle = Me.IGrid1DefaultColHdrStyle
        Me.JobWeekGrid6.DefaultRow.Height = 19
        Me.JobWeekGrid6.DefaultRow.NormalCellHeight = 19
        Me.JobWeekGrid6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.JobWeekGrid6.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.JobWeekGrid6.Header.Height = 18
        Me.JobWeekGrid6.Location = New System.Drawing.Point(224, 154)
        Me.JobWeekGrid6.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.JobWeekGrid6.Name = "JobWeekGrid6"
        Me.JobWeekGrid6.ReadOnly = True
        Me.JobWeekGrid6.RowMode = True
        Me.JobWeekGrid6.Size = New System.Drawing.Size(102, 145)
        Me.JobWeekGrid6.TabIndex = 20
        '
        'JobWeekGrid5
        '
        Me.JobWeekGrid5.DefaultAutoGroupRow.Height = 19
        Me.JobWeekGrid5.DefaultCol.AllowMoving = False
        Me.JobWeekGrid5.DefaultCol.CellStyle = Me.IGrid1DefaultCellStyle
        Me.JobWeekGrid5.DefaultCol.ColHdrStyle = Me.IGrid1DefaultColHdrStyle
        Me.JobWeekGrid5.DefaultRow.Height = 19
        Me.JobWeekGrid5.DefaultRow.NormalCellHeight = 19
        Me.JobWeekGrid5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.JobWeekGrid5.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.JobWeekGrid5.Header.Height = 18
        Me.JobWeekGrid5.Location = New System.Drawing.Point(114, 154)
        Me.JobWeekGrid5.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.JobWeekGrid5.Name = "JobWeekGrid5"
        Me.JobWeekGrid5.ReadOnly = True
        Me.JobWeekGrid5.RowMode = True
        Me.JobWeekGrid5.Size = New System.Drawing.Size(102, 145)
        Me.JobWeekGrid5.TabIndex = 19
        '
        'JobWeekGrid4
        '
        Me.JobWeekGrid4.DefaultAutoGroupRow.Height = 19
        Me.JobWeekGrid4.DefaultCol.AllowMoving = False
        Me.JobWeekGrid4.DefaultCol.CellStyle = Me.IGrid1DefaultCellStyle
        Me.JobWeekGrid4.DefaultCol.ColHdrStyle = Me.IGrid1DefaultColHdrStyle
        Me.JobWeekGrid4.DefaultRow.Height = 19
        Me.JobWeekGrid4.DefaultRow.NormalCellHeight = 19
        Me.JobWeekGrid4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.JobWeekGrid4.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.JobWeekGrid4.Header.Height = 18
        Me.JobWeekGrid4.Location = New System.Drawing.Point(4, 154)
        Me.JobWeekGrid4.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.JobWeekGrid4.Name = "JobWeekGrid4"
        Me.JobWeekGrid4.ReadOnly = True
        Me.JobWeekGrid4.RowMode = True
        Me.JobWeekGrid4.Size = New System.Drawing.Size(102, 145)
        Me.JobWeekGrid4.TabIndex = 18
        '
        'JobWeekGrid3
        '
        Me.JobWeekGrid3.DefaultAutoGroupRow.Height = 19
        Me.JobWeekGrid3.DefaultCol.AllowMoving = False
        Me.JobWeekGrid3.DefaultCol.CellStyle = Me.IGrid1DefaultCellStyle
        Me.JobWeekGrid3.DefaultCol.ColHdrStyle = Me.IGrid1DefaultColHdrStyle
        Me.JobWeekGrid3.DefaultRow.Height = 19
        Me.JobWeekGrid3.DefaultRow.NormalCellHeight = 19
        Me.JobWeekGrid3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.JobWeekGrid3.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.JobWeekGrid3.Header.Height = 18
        Me.JobWeekGrid3.Location = New System.Drawing.Point(334, 3)
        Me.JobWeekGrid3.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.JobWeekGrid3.Name = "JobWeekGrid3"
        Me.JobWeekGrid3.ReadOnly = True
        Me.JobWeekGrid3.RowMode = True
        Me.JobWeekGrid3.Size = New System.Drawing.Size(104, 145)
        Me.JobWeekGrid3.TabIndex = 17
        '
        'JobWeekGrid2
        '
        Me.JobWeekGrid2.DefaultAutoGroupRow.Height = 19
        Me.JobWeekGrid2.DefaultCol.AllowMoving = False
        Me.JobWeekGrid2.DefaultCol.CellStyle = Me.IGrid1DefaultCellStyle
        Me.JobWeekGrid2.DefaultCol.ColHdrStyle = Me.IGrid1DefaultColHdrStyle
        Me.JobWeekGrid2.DefaultRow.Height = 19
        Me.JobWeekGrid2.DefaultRow.NormalCellHeight = 19
        Me.JobWeekGrid2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.JobWeekGrid2.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.JobWeekGrid2.Header.Height = 18
        Me.JobWeekGrid2.Location = New System.Drawing.Point(224, 3)
        Me.JobWeekGrid2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.JobWeekGrid2.Name = "JobWeekGrid2"
        Me.JobWeekGrid2.ReadOnly = True
        Me.JobWeekGrid2.RowMode = True
        Me.JobWeekGrid2.Size = New System.Drawing.Size(102, 145)
        Me.JobWeekGrid2.TabIndex = 16
        '
        'JobWeekGrid1
        '
        Me.JobWeekGrid1.DefaultAutoGroupRow.Height = 19
        Me.JobWeekGrid1.DefaultCol.AllowMoving = False
        Me.JobWeekGrid1.DefaultCol.CellStyle = Me.IGrid1DefaultCellStyle
        Me.JobWeekGrid1.DefaultCol.ColHdrStyle = Me.IGrid1DefaultColHdrStyle
        Me.JobWeekGrid1.DefaultRow.Height = 19
        Me.JobWeekGrid1.DefaultRow.NormalCellHeight = 19
        Me.JobWeekGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.JobWeekGrid1.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.JobWeekGrid1.Header.Height = 18
        Me.JobWeekGrid1.Location = New System.Drawing.Point(114, 3)
        Me.JobWeekGrid1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.JobWeekGrid1.Name = "JobWeekGrid1"
        Me.JobWeekGrid1.ReadOnly = True
        Me.JobWeekGrid1.RowMode = True
        Me.JobWeekGrid1.Size = New System.Drawing.Size(102, 145)
        Me.JobWeekGrid1.TabIndex = 15
        '
        'JobWeekGrid0
        '
        Me.JobWeekGrid0.DefaultAutoGroupRow.Height = 19
        Me.JobWeekGrid0.DefaultCol.AllowMoving = False
        Me.JobWeekGrid0.DefaultCol.CellStyle = Me.IGrid1DefaultCellStyle
        Me.JobWeekGrid0.DefaultCol.ColHdrStyle = Me.IGrid1DefaultColHdrStyle
        Me.JobWeekGrid0.DefaultRow.Height = 19
        Me.JobWeekGrid0.DefaultRow.NormalCellHeight = 19
        Me.JobWeekGrid0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.JobWeekGrid0.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.JobWeekGrid0.Header.Height = 18
        Me.JobWeekGrid0.Location = New System.Drawing.Point(4, 3)
        Me.JobWeekGrid0.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.JobWeekGrid0.Name = "JobWeekGrid0"
        Me.JobWeekGrid0.ReadOnly = True
        Me.JobWeekGrid0.RowMode = True
        Me.JobWeekGrid0.Size = New System.Drawing.Size(102, 145)
        Me.JobWeekGrid0.TabIndex = 14
        '
        'JobWeekPanel
        '
        Me.JobWeekPanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.JobWeekPanel.ColumnCount = 4
        Me.JobWeekPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.JobWeekPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.JobWeekPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.JobWeekPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.JobWeekPanel.Controls.Add(Me.JobWeekGrid0, 0, 0)
        Me.JobWeekPanel.Controls.Add(Me.JobWeekGrid1, 1, 0)
        Me.JobWeekPanel.Controls.Add(Me.JobWeekGrid2, 2, 0)
        Me.JobWeekPanel.Controls.Add(Me.JobWeekGrid3, 3, 0)
        Me.JobWeekPanel.Controls.Add(Me.JobWeekGrid4, 0, 1)
        Me.JobWeekPanel.Controls.Add(Me.JobWeekGrid5, 1, 1)
        Me.JobWeekPanel.Controls.Add(Me.JobWeekGrid6, 2, 1)
        Me.JobWeekPanel.Controls.Add(Me.JobWeekGrid7, 3, 1)
        Me.JobWeekPanel.Location = New System.Drawing.Point(394, 131)
        Me.JobWeekPanel.Name = "JobWeekPanel"
        Me.JobWeekPanel.RowCount = 2
        Me.JobWeekPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.JobWeekPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.JobWeekPanel.Size = New System.Drawing.Size(442, 302)
        Me.JobWeekPanel.TabIndex = 15
        Me.JobWeekPanel.Visible = False
        '
        'TechGrid2
        '
        Me.TechGrid2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TechGrid2.DefaultAutoGroupRow.Height = 19
        Me.TechGrid2.DefaultCol.AllowMoving = False
        Me.TechGrid2.DefaultCol.CellStyle = Me.IGrid1DefaultCellStyle
        Me.TechGrid2.DefaultCol.ColHdrStyle = Me.IGrid1DefaultColHdrStyle
        Me.TechGrid2.DefaultRow.Height = 19
        Me.TechGrid2.DefaultRow.NormalCellHeight = 19
        Me.TechGrid2.FocusRect = False
        Me.TechGrid2.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.TechGrid2.Header.AutoHeightEvents = TenTec.Windows.iGridLib.iGAutoHeightEvents.None
        Me.TechGrid2.Header.Height = 18
        Me.TechGrid2.HighlightSelCells = False
        Me.TechGrid2.Location = New System.Drawing.Point(4, 181)
        Me.TechGrid2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TechGrid2.Name = "TechGrid2"
        Me.TechGrid2.ReadOnly = True
        Me.TechGrid2.RowMode = True
        Me.TechGrid2.Size = New System.Drawing.Size(383, 125)
        Me.TechGrid2.TabIndex = 17
        '
        'TechGrid
        '
        Me.TechGrid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TechGrid.DefaultAutoGroupRow.Height = 19
        Me.TechGrid.DefaultCol.AllowMoving = False
        Me.TechGrid.DefaultCol.CellStyle = Me.IGrid1DefaultCellStyle
        Me.TechGrid.DefaultCol.ColHdrStyle = Me.IGrid1DefaultColHdrStyle
        Me.TechGrid.DefaultRow.Height = 19
        Me.TechGrid.DefaultRow.NormalCellHeight = 19
        Me.TechGrid.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.TechGrid.Header.Height = 18
        Me.TechGrid.HighlightSelCells = False
        Me.TechGrid.Location = New System.Drawing.Point(4, 3)
        Me.TechGrid.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TechGrid.Name = "TechGrid"
        Me.TechGrid.ReadOnly = True
        Me.TechGrid.RowMode = True
        Me.TechGrid.Size = New System.Drawing.Size(383, 173)
        Me.TechGrid.TabIndex = 17
        '
        'TaskAppPanel
        '
        Me.TaskAppPanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TaskAppPanel.ColumnCount = 2
        Me.TaskAppPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TaskAppPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TaskAppPanel.Controls.Add(Me.TaskPanel, 0, 0)
        Me.TaskAppPanel.Controls.Add(Me.AppPanel, 1, 0)
        Me.TaskAppPanel.Controls.Add(Me.TaskGrid, 0, 1)
        Me.TaskAppPanel.Controls.Add(Me.AppGrid, 1, 1)
        Me.TaskAppPanel.Location = New System.Drawing.Point(1281, 142)
        Me.TaskAppPanel.Name = "TaskAppPanel"
        Me.TaskAppPanel.RowCount = 2
        Me.TaskAppPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.TaskAppPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TaskAppPanel.Size = New System.Drawing.Size(618, 461)
        Me.TaskAppPanel.TabIndex = 17
        Me.TaskAppPanel.Visible = False
        '
        'TaskPanel
        '
        Me.TaskPanel.Controls.Add(Me.TaskListLabel)
        Me.TaskPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TaskPanel.Location = New System.Drawing.Point(3, 3)
        Me.TaskPanel.Name = "TaskPanel"
        Me.TaskPanel.Size = New System.Drawing.Size(303, 24)
        Me.TaskPanel.TabIndex = 25
        '
        'TaskListLabel
        '
        Me.TaskListLabel.AutoSize = True
        Me.TaskListLabel.Font = New System.Drawing.Font("Tahoma", 11.25!)
        Me.TaskListLabel.Location = New System.Drawing.Point(3, 2)
        Me.TaskListLabel.Name = "TaskListLabel"
        Me.TaskListLabel.Size = New System.Drawing.Size(61, 18)
        Me.TaskListLabel.TabIndex = 16
        Me.TaskListLabel.Text = "Task list"
        '
        'AppPanel
        '
        Me.AppPanel.Controls.Add(Me.TALabel)
        Me.AppPanel.Controls.Add(Me.AppListLabel)
        Me.AppPanel.Controls.Add(Me.UserList)
        Me.AppPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AppPanel.Location = New System.Drawing.Point(312, 3)
        Me.AppPanel.Name = "AppPanel"
        Me.AppPanel.Size = New System.Drawing.Size(303, 24)
        Me.AppPanel.TabIndex = 25
        '
        'TALabel
        '
        Me.TALabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TALabel.AutoSize = True
        Me.TALabel.Location = New System.Drawing.Point(134, 4)
        Me.TALabel.Name = "TALabel"
        Me.TALabel.Size = New System.Drawing.Size(28, 14)
        Me.TALabel.TabIndex = 24
        Me.TALabel.Text = "For:"
        '
        'AppListLabel
        '
        Me.AppListLabel.AutoSize = True
        Me.AppListLabel.Font = New System.Drawing.Font("Tahoma", 11.25!)
        Me.AppListLabel.Location = New System.Drawing.Point(3, 2)
        Me.AppListLabel.Name = "AppListLabel"
        Me.AppListLabel.Size = New System.Drawing.Size(111, 18)
        Me.AppListLabel.TabIndex = 17
        Me.AppListLabel.Text = "Appointment list"
        '
        'UserList
        '
        Me.UserList.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.UserList.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.UserList.FormattingEnabled = True
        Me.UserList.Location = New System.Drawing.Point(168, 1)
        Me.UserList.Name = "UserList"
        Me.UserList.Size = New System.Drawing.Size(134, 22)
        Me.UserList.TabIndex = 23
        '
        'TaskGrid
        '
        Me.TaskGrid.DefaultAutoGroupRow.Height = 19
        Me.TaskGrid.DefaultCol.AllowMoving = False
        Me.TaskGrid.DefaultCol.CellStyle = Me.IGrid1DefaultCellStyle
        Me.TaskGrid.DefaultCol.ColHdrStyle = Me.IGrid1DefaultColHdrStyle
        Me.TaskGrid.DefaultRow.Height = 19
        Me.TaskGrid.DefaultRow.NormalCellHeight = 19
        Me.TaskGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TaskGrid.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.TaskGrid.Header.Height = 18
        Me.TaskGrid.Location = New System.Drawing.Point(4, 33)
        Me.TaskGrid.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TaskGrid.Name = "TaskGrid"
        Me.TaskGrid.ReadOnly = True
        Me.TaskGrid.RowMode = True
        Me.TaskGrid.Size = New System.Drawing.Size(301, 425)
        Me.TaskGrid.TabIndex = 14
        '
        'AppGrid
        '
        Me.AppGrid.DefaultAutoGroupRow.Height = 19
        Me.AppGrid.DefaultCol.AllowMoving = False
        Me.AppGrid.DefaultCol.CellStyle = Me.IGrid1DefaultCellStyle
        Me.AppGrid.DefaultCol.ColHdrStyle = Me.IGrid1DefaultColHdrStyle
        Me.AppGrid.DefaultRow.Height = 19
        Me.AppGrid.DefaultRow.NormalCellHeight = 19
        Me.AppGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.AppGrid.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.AppGrid.Header.Height = 18
        Me.AppGrid.Location = New System.Drawing.Point(313, 33)
        Me.AppGrid.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.AppGrid.Name = "AppGrid"
        Me.AppGrid.ReadOnly = True
        Me.AppGrid.RowMode = True
        Me.AppGrid.Size = New System.Drawing.Size(301, 425)
        Me.AppGrid.TabIndex = 15
        '
        'TaskWeekPanel
        '
        Me.TaskWeekPanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TaskWeekPanel.ColumnCount = 4
        Me.TaskWeekPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TaskWeekPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TaskWeekPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TaskWeekPanel.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TaskWeekPanel.Controls.Add(Me.TaskWeekGrid0, 0, 0)
        Me.TaskWeekPanel.Controls.Add(Me.TaskWeekGrid1, 1, 0)
        Me.TaskWeekPanel.Controls.Add(Me.TaskWeekGrid2, 2, 0)
        Me.TaskWeekPanel.Controls.Add(Me.TaskWeekGrid3, 3, 0)
        Me.TaskWeekPanel.Controls.Add(Me.TaskWeekGrid4, 0, 1)
        Me.TaskWeekPanel.Controls.Add(Me.TaskWeekGrid5, 1, 1)
        Me.TaskWeekPanel.Controls.Add(Me.TaskWeekGrid6, 2, 1)
        Me.TaskWeekPanel.Controls.Add(Me.TaskWeekGrid7, 3, 1)
        Me.TaskWeekPanel.Location = New System.Drawing.Point(394, 457)
        Me.TaskWeekPanel.Name = "TaskWeekPanel"
        Me.TaskWeekPanel.RowCount = 2
        Me.TaskWeekPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TaskWeekPanel.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TaskWeekPanel.Size = New System.Drawing.Size(442, 302)
        Me.TaskWeekPanel.TabIndex = 18
        Me.TaskWeekPanel.Visible = False
        '
        'TaskWeekGrid0
        '
        Me.TaskWeekGrid0.DefaultAutoGroupRow.Height = 19
        Me.TaskWeekGrid0.DefaultCol.AllowMoving = False
        Me.TaskWeekGrid0.DefaultCol.CellStyle = Me.IGrid1DefaultCellStyle
        Me.TaskWeekGrid0.DefaultCol.ColHdrStyle = Me.IGrid1DefaultColHdrStyle
        Me.TaskWeekGrid0.DefaultRow.Height = 19
        Me.TaskWeekGrid0.DefaultRow.NormalCellHeight = 19
        Me.TaskWeekGrid0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TaskWeekGrid0.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.TaskWeekGrid0.Header.Height = 18
        Me.TaskWeekGrid0.Location = New System.Drawing.Point(4, 3)
        Me.TaskWeekGrid0.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TaskWeekGrid0.Name = "TaskWeekGrid0"
        Me.TaskWeekGrid0.ReadOnly = True
        Me.TaskWeekGrid0.RowMode = True
        Me.TaskWeekGrid0.Size = New System.Drawing.Size(102, 145)
        Me.TaskWeekGrid0.TabIndex = 14
        '
        'TaskWeekGrid1
        '
        Me.TaskWeekGrid1.DefaultAutoGroupRow.Height = 19
        Me.TaskWeekGrid1.DefaultCol.AllowMoving = False
        Me.TaskWeekGrid1.DefaultCol.CellStyle = Me.IGrid1DefaultCellStyle
        Me.TaskWeekGrid1.DefaultCol.ColHdrStyle = Me.IGrid1DefaultColHdrStyle
        Me.TaskWeekGrid1.DefaultRow.Height = 19
        Me.TaskWeekGrid1.DefaultRow.NormalCellHeight = 19
        Me.TaskWeekGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TaskWeekGrid1.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.TaskWeekGrid1.Header.Height = 18
        Me.TaskWeekGrid1.Location = New System.Drawing.Point(114, 3)
        Me.TaskWeekGrid1.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TaskWeekGrid1.Name = "TaskWeekGrid1"
        Me.TaskWeekGrid1.ReadOnly = True
        Me.TaskWeekGrid1.RowMode = True
        Me.TaskWeekGrid1.Size = New System.Drawing.Size(102, 145)
        Me.TaskWeekGrid1.TabIndex = 15
        '
        'TaskWeekGrid2
        '
        Me.TaskWeekGrid2.DefaultAutoGroupRow.Height = 19
        Me.TaskWeekGrid2.DefaultCol.AllowMoving = False
        Me.TaskWeekGrid2.DefaultCol.CellStyle = Me.IGrid1DefaultCellStyle
        Me.TaskWeekGrid2.DefaultCol.ColHdrStyle = Me.IGrid1DefaultColHdrStyle
        Me.TaskWeekGrid2.DefaultRow.Height = 19
        Me.TaskWeekGrid2.DefaultRow.NormalCellHeight = 19
        Me.TaskWeekGrid2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TaskWeekGrid2.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.TaskWeekGrid2.Header.Height = 18
        Me.TaskWeekGrid2.Location = New System.Drawing.Point(224, 3)
        Me.TaskWeekGrid2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TaskWeekGrid2.Name = "TaskWeekGrid2"
        Me.TaskWeekGrid2.ReadOnly = True
        Me.TaskWeekGrid2.RowMode = True
        Me.TaskWeekGrid2.Size = New System.Drawing.Size(102, 145)
        Me.TaskWeekGrid2.TabIndex = 16
        '
        'TaskWeekGrid3
        '
        Me.TaskWeekGrid3.DefaultAutoGroupRow.Height = 19
        Me.TaskWeekGrid3.DefaultCol.AllowMoving = False
        Me.TaskWeekGrid3.DefaultCol.CellStyle = Me.IGrid1DefaultCellStyle
        Me.TaskWeekGrid3.DefaultCol.ColHdrStyle = Me.IGrid1DefaultColHdrStyle
        Me.TaskWeekGrid3.DefaultRow.Height = 19
        Me.TaskWeekGrid3.DefaultRow.NormalCellHeight = 19
        Me.TaskWeekGrid3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TaskWeekGrid3.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.TaskWeekGrid3.Header.Height = 18
        Me.TaskWeekGrid3.Location = New System.Drawing.Point(334, 3)
        Me.TaskWeekGrid3.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TaskWeekGrid3.Name = "TaskWeekGrid3"
        Me.TaskWeekGrid3.ReadOnly = True
        Me.TaskWeekGrid3.RowMode = True
        Me.TaskWeekGrid3.Size = New System.Drawing.Size(104, 145)
        Me.TaskWeekGrid3.TabIndex = 17
        '
        'TaskWeekGrid4
        '
        Me.TaskWeekGrid4.DefaultAutoGroupRow.Height = 19
        Me.TaskWeekGrid4.DefaultCol.AllowMoving = False
        Me.TaskWeekGrid4.DefaultCol.CellStyle = Me.IGrid1DefaultCellStyle
        Me.TaskWeekGrid4.DefaultCol.ColHdrStyle = Me.IGrid1DefaultColHdrStyle
        Me.TaskWeekGrid4.DefaultRow.Height = 19
        Me.TaskWeekGrid4.DefaultRow.NormalCellHeight = 19
        Me.TaskWeekGrid4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TaskWeekGrid4.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.TaskWeekGrid4.Header.Height = 18
        Me.TaskWeekGrid4.Location = New System.Drawing.Point(4, 154)
        Me.TaskWeekGrid4.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TaskWeekGrid4.Name = "TaskWeekGrid4"
        Me.TaskWeekGrid4.ReadOnly = True
        Me.TaskWeekGrid4.RowMode = True
        Me.TaskWeekGrid4.Size = New System.Drawing.Size(102, 145)
        Me.TaskWeekGrid4.TabIndex = 18
        '
        'TaskWeekGrid5
        '
        Me.TaskWeekGrid5.DefaultAutoGroupRow.Height = 19
        Me.TaskWeekGrid5.DefaultCol.AllowMoving = False
        Me.TaskWeekGrid5.DefaultCol.CellStyle = Me.IGrid1DefaultCellStyle
        Me.TaskWeekGrid5.DefaultCol.ColHdrStyle = Me.IGrid1DefaultColHdrStyle
        Me.TaskWeekGrid5.DefaultRow.Height = 19
        Me.TaskWeekGrid5.DefaultRow.NormalCellHeight = 19
        Me.TaskWeekGrid5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TaskWeekGrid5.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.TaskWeekGrid5.Header.Height = 18
        Me.TaskWeekGrid5.Location = New System.Drawing.Point(114, 154)
        Me.TaskWeekGrid5.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TaskWeekGrid5.Name = "TaskWeekGrid5"
        Me.TaskWeekGrid5.ReadOnly = True
        Me.TaskWeekGrid5.RowMode = True
        Me.TaskWeekGrid5.Size = New System.Drawing.Size(102, 145)
        Me.TaskWeekGrid5.TabIndex = 19
        '
        'TaskWeekGrid6
        '
        Me.TaskWeekGrid6.DefaultAutoGroupRow.Height = 19
        Me.TaskWeekGrid6.DefaultCol.AllowMoving = False
        Me.TaskWeekGrid6.DefaultCol.CellStyle = Me.IGrid1DefaultCellStyle
        Me.TaskWeekGrid6.DefaultCol.ColHdrStyle = Me.IGrid1DefaultColHdrStyle
        Me.TaskWeekGrid6.DefaultRow.Height = 19
        Me.TaskWeekGrid6.DefaultRow.NormalCellHeight = 19
        Me.TaskWeekGrid6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TaskWeekGrid6.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.TaskWeekGrid6.Header.Height = 18
        Me.TaskWeekGrid6.Location = New System.Drawing.Point(224, 154)
        Me.TaskWeekGrid6.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TaskWeekGrid6.Name = "TaskWeekGrid6"
        Me.TaskWeekGrid6.ReadOnly = True
        Me.TaskWeekGrid6.RowMode = True
        Me.TaskWeekGrid6.Size = New System.Drawing.Size(102, 145)
        Me.TaskWeekGrid6.TabIndex = 20
        '
        'TaskWeekGrid7
        '
        Me.TaskWeekGrid7.DefaultAutoGroupRow.Height = 19
        Me.TaskWeekGrid7.DefaultCol.AllowMoving = False
        Me.TaskWeekGrid7.DefaultCol.CellStyle = Me.IGrid1DefaultCellStyle
        Me.TaskWeekGrid7.DefaultCol.ColHdrStyle = Me.IGrid1DefaultColHdrStyle
        Me.TaskWeekGrid7.DefaultRow.Height = 19
        Me.TaskWeekGrid7.DefaultRow.NormalCellHeight = 19
        Me.TaskWeekGrid7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TaskWeekGrid7.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.TaskWeekGrid7.Header.Height = 18
        Me.TaskWeekGrid7.Location = New System.Drawing.Point(334, 154)
        Me.TaskWeekGrid7.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TaskWeekGrid7.Name = "TaskWeekGrid7"
        Me.TaskWeekGrid7.ReadOnly = True
        Me.TaskWeekGrid7.RowMode = True
        Me.TaskWeekGrid7.Size = New System.Drawing.Size(104, 145)
        Me.TaskWeekGrid7.TabIndex = 21
        '
        'ClockPanel
        '
        Me.ClockPanel.Controls.Add(Me.ClockGrid)
        Me.ClockPanel.Controls.Add(Me.ClockGrid2)
        Me.ClockPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ClockPanel.Location = New System.Drawing.Point(0, 0)
        Me.ClockPanel.Name = "ClockPanel"
        Me.ClockPanel.Size = New System.Drawing.Size(391, 302)
        Me.ClockPanel.TabIndex = 22
        '
        'ClockGrid
        '
        Me.ClockGrid.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.ClockGrid.DefaultAutoGroupRow.Height = 19
        Me.ClockGrid.DefaultCol.AllowMoving = False
        Me.ClockGrid.DefaultCol.CellStyle = Me.IGrid1DefaultCellStyle
        Me.ClockGrid.DefaultCol.ColHdrStyle = Me.IGrid1DefaultColHdrStyle
        Me.ClockGrid.DefaultRow.Height = 19
        Me.ClockGrid.DefaultRow.NormalCellHeight = 19
        Me.ClockGrid.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.ClockGrid.Header.Height = 18
        Me.ClockGrid.HighlightSelCells = False
        Me.ClockGrid.Location = New System.Drawing.Point(4, 3)
        Me.ClockGrid.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ClockGrid.Name = "ClockGrid"
        Me.ClockGrid.ReadOnly = True
        Me.ClockGrid.RowMode = True
        Me.ClockGrid.Size = New System.Drawing.Size(383, 239)
        Me.ClockGrid.TabIndex = 20
        '
        'ClockGrid2
        '
        Me.ClockGrid2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ClockGrid2.DefaultAutoGroupRow.Height = 19
        Me.ClockGrid2.DefaultCol.AllowMoving = False
        Me.ClockGrid2.DefaultCol.CellStyle = Me.IGrid1DefaultCellStyle
        Me.ClockGrid2.DefaultCol.ColHdrStyle = Me.IGrid1DefaultColHdrStyle
        Me.ClockGrid2.DefaultRow.Height = 19
        Me.ClockGrid2.DefaultRow.NormalCellHeight = 19
        Me.ClockGrid2.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.ClockGrid2.Header.Height = 18
        Me.ClockGrid2.HighlightSelCells = False
        Me.ClockGrid2.Location = New System.Drawing.Point(4, 248)
        Me.ClockGrid2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ClockGrid2.Name = "ClockGrid2"
        Me.ClockGrid2.ReadOnly = True
        Me.ClockGrid2.RowMode = True
        Me.ClockGrid2.Size = New System.Drawing.Size(383, 50)
        Me.ClockGrid2.TabIndex = 19
        '
        'TechPanel
        '
        Me.TechPanel.Controls.Add(Me.TechGrid2)
        Me.TechPanel.Controls.Add(Me.TechGrid)
        Me.TechPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TechPanel.Location = New System.Drawing.Point(0, 0)
        Me.TechPanel.Name = "TechPanel"
        Me.TechPanel.Size = New System.Drawing.Size(391, 310)
        Me.TechPanel.TabIndex = 21
        '
        'TechTimePanel
        '
        Me.TechTimePanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.TechTimePanel.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.TechTimePanel.Location = New System.Drawing.Point(867, 142)
        Me.TechTimePanel.Name = "TechTimePanel"
        Me.TechTimePanel.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'TechTimePanel.Panel1
        '
        Me.TechTimePanel.Panel1.BackColor = System.Drawing.SystemColors.Control
        Me.TechTimePanel.Panel1.Controls.Add(Me.TechPanel)
        Me.TechTimePanel.Panel1MinSize = 300
        '
        'TechTimePanel.Panel2
        '
        Me.TechTimePanel.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me.TechTimePanel.Panel2.Controls.Add(Me.ClockPanel)
        Me.TechTimePanel.Panel2MinSize = 150
        Me.TechTimePanel.Size = New System.Drawing.Size(391, 617)
        Me.TechTimePanel.SplitterDistance = 310
        Me.TechTimePanel.SplitterWidth = 5
        Me.TechTimePanel.TabIndex = 21
        '
        'DayNoteLabel
        '
        Me.DayNoteLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.DayNoteLabel.Dock = System.Windows.Forms.DockStyle.Top
        Me.DayNoteLabel.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.DayNoteLabel.Location = New System.Drawing.Point(0, 74)
        Me.DayNoteLabel.Name = "DayNoteLabel"
        Me.DayNoteLabel.Size = New System.Drawing.Size(1934, 34)
        Me.DayNoteLabel.TabIndex = 22
        Me.DayNoteLabel.Text = "DayNoteLabel"
        Me.DayNoteLabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'TechTimer
        '
        Me.TechTimer.Enabled = True
        Me.TechTimer.Interval = 500
        '
        'ServicePanel
        '
        Me.ServicePanel.BackColor = System.Drawing.Color.Black
        Me.ServicePanel.Controls.Add(Me.ServiceGrid)
        Me.ServicePanel.Location = New System.Drawing.Point(1281, 611)
        Me.ServicePanel.Name = "ServicePanel"
        Me.ServicePanel.Size = New System.Drawing.Size(400, 175)
        Me.ServicePanel.TabIndex = 42
        Me.ServicePanel.Visible = False
        '
        'ServiceGrid
        '
        Me.ServiceGrid.DefaultAutoGroupRow.Height = 21
        Me.ServiceGrid.DefaultCol.CellStyle = Me.IGrid1DefaultCellStyle
        Me.ServiceGrid.DefaultCol.ColHdrStyle = Me.IGrid1DefaultColHdrStyle
        Me.ServiceGrid.DefaultRow.Height = 21
        Me.ServiceGrid.DefaultRow.NormalCellHeight = 21
        Me.ServiceGrid.Footer.Visible = True
        Me.ServiceGrid.Header.Height = 18
        Me.ServiceGrid.HScrollBar.HeightOverride = Nothing
        Me.ServiceGrid.HScrollBar.Visibility = TenTec.Windows.iGridLib.iGScrollBarVisibility.Always
        Me.ServiceGrid.HScrollBar.WidthOverride = Nothing
        Me.ServiceGrid.Location = New System.Drawing.Point(1, 1)
        Me.ServiceGrid.Name = "ServiceGrid"
        Me.ServiceGrid.ReadOnly = True
        Me.ServiceGrid.Size = New System.Drawing.Size(398, 173)
        Me.ServiceGrid.TabIndex = 0
        Me.ServiceGrid.VScrollBar.HeightOverride = Nothing
        Me.ServiceGrid.VScrollBar.Visibility = TenTec.Windows.iGridLib.iGScrollBarVisibility.Always
        Me.ServiceGrid.VScrollBar.WidthOverride = Nothing
        '
        'ShadowBox
        '
        Me.ShadowBox.BackColor = System.Drawing.Color.DimGray
        Me.ShadowBox.Location = New System.Drawing.Point(1699, 612)
        Me.ShadowBox.Name = "ShadowBox"
        Me.ShadowBox.Size = New System.Drawing.Size(89, 85)
        Me.ShadowBox.TabIndex = 43
        Me.ShadowBox.Visible = False
        '
        'NCPanel
        '
        Me.NCPanel.BackColor = System.Drawing.Color.Black
        Me.NCPanel.Controls.Add(Me.NCLabel)
        Me.NCPanel.Location = New System.Drawing.Point(37, 476)
        Me.NCPanel.Name = "NCPanel"
        Me.NCPanel.Size = New System.Drawing.Size(275, 35)
        Me.NCPanel.TabIndex = 44
        Me.NCPanel.Visible = False
        '
        'NCLabel
        '
        Me.NCLabel.BackColor = System.Drawing.SystemColors.Control
        Me.NCLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.NCLabel.Location = New System.Drawing.Point(6, 5)
        Me.NCLabel.Name = "NCLabel"
        Me.NCLabel.Size = New System.Drawing.Size(208, 25)
        Me.NCLabel.TabIndex = 0
        Me.NCLabel.Text = "NCLabel"
        Me.NCLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ColPanel
        '
        Me.ColPanel.BackColor = System.Drawing.Color.Black
        Me.ColPanel.Controls.Add(Me.ColLabel)
        Me.ColPanel.Location = New System.Drawing.Point(37, 540)
        Me.ColPanel.Name = "ColPanel"
        Me.ColPanel.Size = New System.Drawing.Size(275, 35)
        Me.ColPanel.TabIndex = 45
        Me.ColPanel.Visible = False
        '
        'ColLabel
        '
        Me.ColLabel.BackColor = System.Drawing.SystemColors.Control
        Me.ColLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ColLabel.Location = New System.Drawing.Point(6, 5)
        Me.ColLabel.Name = "ColLabel"
        Me.ColLabel.Size = New System.Drawing.Size(208, 25)
        Me.ColLabel.TabIndex = 1
        Me.ColLabel.Text = "ColLabel"
        Me.ColLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'DiaryForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1934, 790)
        Me.Controls.Add(Me.ColPanel)
        Me.Controls.Add(Me.NCPanel)
        Me.Controls.Add(Me.ShadowBox)
        Me.Controls.Add(Me.ServicePanel)
        Me.Controls.Add(Me.DayNoteLabel)
        Me.Controls.Add(Me.TechTimePanel)
        Me.Controls.Add(Me.TaskWeekPanel)
        Me.Controls.Add(Me.TaskAppPanel)
        Me.Controls.Add(Me.JobWeekPanel)
        Me.Controls.Add(Me.JobGrid)
        Me.Controls.Add(Me.OptionBox)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DiaryForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "DiaryForm"
        Me.OptionBox.ContentPanel.ResumeLayout(False)
        Me.OptionBox.ContentPanel.PerformLayout()
        Me.OptionBox.ResumeLayout(False)
        Me.OptionBox.PerformLayout()
        CType(Me.JobGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.JobWeekGrid7, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.JobWeekGrid6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.JobWeekGrid5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.JobWeekGrid4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.JobWeekGrid3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.JobWeekGrid2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.JobWeekGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.JobWeekGrid0, System.ComponentModel.ISupportInitialize).EndInit()
        Me.JobWeekPanel.ResumeLayout(False)
        CType(Me.TechGrid2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TechGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TaskAppPanel.ResumeLayout(False)
        Me.TaskPanel.ResumeLayout(False)
        Me.TaskPanel.PerformLayout()
        Me.AppPanel.ResumeLayout(False)
        Me.AppPanel.PerformLayout()
        CType(Me.TaskGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.AppGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TaskWeekPanel.ResumeLayout(False)
        CType(Me.TaskWeekGrid0, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TaskWeekGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TaskWeekGrid2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TaskWeekGrid3, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TaskWeekGrid4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TaskWeekGrid5, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TaskWeekGrid6, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.TaskWeekGrid7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ClockPanel.ResumeLayout(False)
        CType(Me.ClockGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ClockGrid2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TechPanel.ResumeLayout(False)
        Me.TechTimePanel.Panel1.ResumeLayout(False)
        Me.TechTimePanel.Panel2.ResumeLayout(False)
        CType(Me.TechTimePanel, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TechTimePanel.ResumeLayout(False)
        Me.ServicePanel.ResumeLayout(False)
        CType(Me.ServiceGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.NCPanel.ResumeLayout(False)
        Me.ColPanel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
