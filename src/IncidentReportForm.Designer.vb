<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class IncidentReportForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(IncidentReportForm))
        Me.PlanBut = New System.Windows.Forms.Button()
        Me.OKBut = New System.Windows.Forms.Button()
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.IncidentID = New System.Windows.Forms.TextBox()
        Me.Sex = New System.Windows.Forms.TextBox()
        Me.Choices = New System.Windows.Forms.TextBox()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.FirstAider = New System.Windows.Forms.TextBox()
        Me.WitnessName = New System.Windows.Forms.TextBox()
        Me.IncidentDateTime = New System.Windows.Forms.TextBox()
        Me.PositionTitle = New System.Windows.Forms.TextBox()
        Me.GivenName = New System.Windows.Forms.TextBox()
        Me.Surname = New System.Windows.Forms.TextBox()
        Me.IncidentTitle = New System.Windows.Forms.TextBox()
        Me.IncidentNo = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Details = New System.Windows.Forms.TextBox()
        Me.IncidentType = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.ClosedBy = New System.Windows.Forms.TextBox()
        Me.OpenedBy = New System.Windows.Forms.TextBox()
        Me.ClosedDate = New System.Windows.Forms.TextBox()
        Me.OpenedDate = New System.Windows.Forms.TextBox()
        Me.InjuryTableLayout = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel13 = New System.Windows.Forms.Panel()
        Me.Days = New System.Windows.Forms.TextBox()
        Me.DiagCheck2 = New System.Windows.Forms.CheckBox()
        Me.DiagCheck1 = New System.Windows.Forms.CheckBox()
        Me.DiagCheck0 = New System.Windows.Forms.CheckBox()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.Other2 = New System.Windows.Forms.TextBox()
        Me.DiagCheck39 = New System.Windows.Forms.CheckBox()
        Me.DiagCheck38 = New System.Windows.Forms.CheckBox()
        Me.DiagCheck37 = New System.Windows.Forms.CheckBox()
        Me.DiagCheck36 = New System.Windows.Forms.CheckBox()
        Me.DiagCheck35 = New System.Windows.Forms.CheckBox()
        Me.DiagCheck34 = New System.Windows.Forms.CheckBox()
        Me.DiagCheck33 = New System.Windows.Forms.CheckBox()
        Me.DiagCheck32 = New System.Windows.Forms.CheckBox()
        Me.DiagCheck31 = New System.Windows.Forms.CheckBox()
        Me.DiagCheck30 = New System.Windows.Forms.CheckBox()
        Me.DiagCheck29 = New System.Windows.Forms.CheckBox()
        Me.DiagCheck28 = New System.Windows.Forms.CheckBox()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.Other1 = New System.Windows.Forms.TextBox()
        Me.DiagCheck27 = New System.Windows.Forms.CheckBox()
        Me.DiagCheck26 = New System.Windows.Forms.CheckBox()
        Me.DiagCheck25 = New System.Windows.Forms.CheckBox()
        Me.DiagCheck24 = New System.Windows.Forms.CheckBox()
        Me.DiagCheck23 = New System.Windows.Forms.CheckBox()
        Me.DiagCheck22 = New System.Windows.Forms.CheckBox()
        Me.DiagCheck21 = New System.Windows.Forms.CheckBox()
        Me.DiagCheck20 = New System.Windows.Forms.CheckBox()
        Me.DiagCheck19 = New System.Windows.Forms.CheckBox()
        Me.DiagCheck18 = New System.Windows.Forms.CheckBox()
        Me.DiagCheck17 = New System.Windows.Forms.CheckBox()
        Me.DiagCheck16 = New System.Windows.Forms.CheckBox()
        Me.DiagCheck15 = New System.Windows.Forms.CheckBox()
        Me.DiagCheck14 = New System.Windows.Forms.CheckBox()
        Me.DiagCheck13 = New System.Windows.Forms.CheckBox()
        Me.DiagCheck12 = New System.Windows.Forms.CheckBox()
        Me.DiagCheck11 = New System.Windows.Forms.CheckBox()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.DiagCheck10 = New System.Windows.Forms.CheckBox()
        Me.DiagCheck9 = New System.Windows.Forms.CheckBox()
        Me.DiagCheck8 = New System.Windows.Forms.CheckBox()
        Me.DiagCheck7 = New System.Windows.Forms.CheckBox()
        Me.DiagCheck6 = New System.Windows.Forms.CheckBox()
        Me.DiagCheck5 = New System.Windows.Forms.CheckBox()
        Me.DiagCheck4 = New System.Windows.Forms.CheckBox()
        Me.DiagCheck3 = New System.Windows.Forms.CheckBox()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Other3 = New System.Windows.Forms.TextBox()
        Me.DiagCheck58 = New System.Windows.Forms.CheckBox()
        Me.DiagCheck57 = New System.Windows.Forms.CheckBox()
        Me.DiagCheck56 = New System.Windows.Forms.CheckBox()
        Me.DiagCheck55 = New System.Windows.Forms.CheckBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.DiagCheck54 = New System.Windows.Forms.CheckBox()
        Me.DiagCheck53 = New System.Windows.Forms.CheckBox()
        Me.DiagCheck52 = New System.Windows.Forms.CheckBox()
        Me.DiagCheck51 = New System.Windows.Forms.CheckBox()
        Me.DiagCheck50 = New System.Windows.Forms.CheckBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.DiagCheck44 = New System.Windows.Forms.CheckBox()
        Me.DiagCheck43 = New System.Windows.Forms.CheckBox()
        Me.DiagCheck42 = New System.Windows.Forms.CheckBox()
        Me.DiagCheck41 = New System.Windows.Forms.CheckBox()
        Me.DiagCheck40 = New System.Windows.Forms.CheckBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.DiagCheck49 = New System.Windows.Forms.CheckBox()
        Me.DiagCheck48 = New System.Windows.Forms.CheckBox()
        Me.DiagCheck47 = New System.Windows.Forms.CheckBox()
        Me.DiagCheck46 = New System.Windows.Forms.CheckBox()
        Me.DiagCheck45 = New System.Windows.Forms.CheckBox()
        Me.SectionBLabel = New System.Windows.Forms.Label()
        Me.InBut = New System.Windows.Forms.Button()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.InjuryTableLayout.SuspendLayout()
        Me.Panel13.SuspendLayout()
        Me.Panel12.SuspendLayout()
        Me.Panel11.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PlanBut
        '
        Me.PlanBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.PlanBut.Image = CType(resources.GetObject("PlanBut.Image"), System.Drawing.Image)
        Me.PlanBut.Location = New System.Drawing.Point(330, 337)
        Me.PlanBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PlanBut.Name = "PlanBut"
        Me.PlanBut.Size = New System.Drawing.Size(78, 67)
        Me.PlanBut.TabIndex = 49
        Me.PlanBut.Text = "Action plan"
        Me.PlanBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.PlanBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.PlanBut.UseVisualStyleBackColor = True
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBut.Image = CType(resources.GetObject("OKBut.Image"), System.Drawing.Image)
        Me.OKBut.Location = New System.Drawing.Point(647, 337)
        Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 67)
        Me.OKBut.TabIndex = 48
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
        Me.CancelBut.Location = New System.Drawing.Point(13, 337)
        Me.CancelBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.Size = New System.Drawing.Size(78, 67)
        Me.CancelBut.TabIndex = 47
        Me.CancelBut.TabStop = False
        Me.CancelBut.Text = "Cancel"
        Me.CancelBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CancelBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CancelBut.UseMnemonic = False
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'IncidentID
        '
        Me.IncidentID.Location = New System.Drawing.Point(229, 6)
        Me.IncidentID.Name = "IncidentID"
        Me.IncidentID.Size = New System.Drawing.Size(65, 22)
        Me.IncidentID.TabIndex = 50
        Me.IncidentID.Tag = "AutoField"
        Me.IncidentID.Visible = False
        '
        'Sex
        '
        Me.Sex.Location = New System.Drawing.Point(372, 6)
        Me.Sex.Name = "Sex"
        Me.Sex.Size = New System.Drawing.Size(65, 22)
        Me.Sex.TabIndex = 51
        Me.Sex.Tag = "TextField"
        Me.Sex.Visible = False
        '
        'Choices
        '
        Me.Choices.Location = New System.Drawing.Point(301, 6)
        Me.Choices.Name = "Choices"
        Me.Choices.Size = New System.Drawing.Size(65, 22)
        Me.Choices.TabIndex = 52
        Me.Choices.Tag = "TextField"
        Me.Choices.Visible = False
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 4
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 105.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 125.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.FirstAider, 3, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.WitnessName, 1, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.IncidentDateTime, 3, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.PositionTitle, 1, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.GivenName, 3, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Surname, 1, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.IncidentTitle, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.IncidentNo, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label6, 0, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 0, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label4, 0, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label7, 0, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.Label8, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label9, 2, 2)
        Me.TableLayoutPanel1.Controls.Add(Me.Label10, 2, 3)
        Me.TableLayoutPanel1.Controls.Add(Me.Label11, 2, 4)
        Me.TableLayoutPanel1.Controls.Add(Me.Details, 1, 5)
        Me.TableLayoutPanel1.Controls.Add(Me.IncidentType, 3, 0)
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(13, 40)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 6
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(714, 246)
        Me.TableLayoutPanel1.TabIndex = 53
        '
        'FirstAider
        '
        Me.FirstAider.Location = New System.Drawing.Point(475, 103)
        Me.FirstAider.Name = "FirstAider"
        Me.FirstAider.Size = New System.Drawing.Size(211, 22)
        Me.FirstAider.TabIndex = 68
        Me.FirstAider.Tag = "TextField"
        '
        'WitnessName
        '
        Me.WitnessName.Location = New System.Drawing.Point(108, 103)
        Me.WitnessName.Name = "WitnessName"
        Me.WitnessName.Size = New System.Drawing.Size(211, 22)
        Me.WitnessName.TabIndex = 67
        Me.WitnessName.Tag = "TextField"
        '
        'IncidentDateTime
        '
        Me.IncidentDateTime.Location = New System.Drawing.Point(475, 78)
        Me.IncidentDateTime.Name = "IncidentDateTime"
        Me.IncidentDateTime.Size = New System.Drawing.Size(211, 22)
        Me.IncidentDateTime.TabIndex = 66
        Me.IncidentDateTime.Tag = "TextField"
        '
        'PositionTitle
        '
        Me.PositionTitle.Location = New System.Drawing.Point(108, 78)
        Me.PositionTitle.Name = "PositionTitle"
        Me.PositionTitle.Size = New System.Drawing.Size(211, 22)
        Me.PositionTitle.TabIndex = 65
        Me.PositionTitle.Tag = "TextField"
        '
        'GivenName
        '
        Me.GivenName.Location = New System.Drawing.Point(475, 53)
        Me.GivenName.Name = "GivenName"
        Me.GivenName.Size = New System.Drawing.Size(211, 22)
        Me.GivenName.TabIndex = 64
        Me.GivenName.Tag = "TextField"
        '
        'Surname
        '
        Me.Surname.Location = New System.Drawing.Point(108, 53)
        Me.Surname.Name = "Surname"
        Me.Surname.Size = New System.Drawing.Size(211, 22)
        Me.Surname.TabIndex = 63
        Me.Surname.Tag = "TextField"
        '
        'IncidentTitle
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.IncidentTitle, 3)
        Me.IncidentTitle.Location = New System.Drawing.Point(108, 28)
        Me.IncidentTitle.Name = "IncidentTitle"
        Me.IncidentTitle.Size = New System.Drawing.Size(578, 22)
        Me.IncidentTitle.TabIndex = 62
        Me.IncidentTitle.Tag = "TextField"
        '
        'IncidentNo
        '
        Me.IncidentNo.Location = New System.Drawing.Point(108, 3)
        Me.IncidentNo.Name = "IncidentNo"
        Me.IncidentNo.Size = New System.Drawing.Size(211, 22)
        Me.IncidentNo.TabIndex = 55
        Me.IncidentNo.Tag = "TextField"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(3, 100)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(99, 24)
        Me.Label6.TabIndex = 54
        Me.Label6.Text = "Witness name"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(99, 24)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Incident #"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(3, 25)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(99, 24)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Incident title"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(3, 50)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(99, 24)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Surname"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(3, 75)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(99, 24)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Position title"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(3, 125)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(99, 24)
        Me.Label7.TabIndex = 55
        Me.Label7.Text = "Details"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(350, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(119, 24)
        Me.Label8.TabIndex = 56
        Me.Label8.Text = "Incident type"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(350, 50)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(119, 24)
        Me.Label9.TabIndex = 57
        Me.Label9.Text = "Given name"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(350, 75)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(119, 24)
        Me.Label10.TabIndex = 58
        Me.Label10.Text = "Incident date/time"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(350, 100)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(119, 24)
        Me.Label11.TabIndex = 59
        Me.Label11.Text = "Witness contact"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Details
        '
        Me.TableLayoutPanel1.SetColumnSpan(Me.Details, 3)
        Me.Details.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Details.Location = New System.Drawing.Point(108, 128)
        Me.Details.Multiline = True
        Me.Details.Name = "Details"
        Me.Details.Size = New System.Drawing.Size(603, 115)
        Me.Details.TabIndex = 60
        Me.Details.Tag = "TextField"
        '
        'IncidentType
        '
        Me.IncidentType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.IncidentType.FormattingEnabled = True
        Me.IncidentType.Items.AddRange(New Object() {"OH&S", "Employee warnings", "Vehicle accident", "Client complaint", "Environmental", "Property damage", "Other"})
        Me.IncidentType.Location = New System.Drawing.Point(475, 3)
        Me.IncidentType.Name = "IncidentType"
        Me.IncidentType.Size = New System.Drawing.Size(211, 22)
        Me.IncidentType.TabIndex = 69
        Me.IncidentType.Tag = "TextField"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(13, 9)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(199, 19)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Section A - Incident details"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ClosedBy
        '
        Me.ClosedBy.Location = New System.Drawing.Point(531, 15)
        Me.ClosedBy.Margin = New System.Windows.Forms.Padding(5)
        Me.ClosedBy.MaxLength = 100
        Me.ClosedBy.Name = "ClosedBy"
        Me.ClosedBy.Size = New System.Drawing.Size(75, 22)
        Me.ClosedBy.TabIndex = 76
        Me.ClosedBy.Tag = "NumberField"
        Me.ClosedBy.Text = "ClosedBy"
        Me.ClosedBy.Visible = False
        '
        'OpenedBy
        '
        Me.OpenedBy.Location = New System.Drawing.Point(531, -7)
        Me.OpenedBy.Margin = New System.Windows.Forms.Padding(5)
        Me.OpenedBy.MaxLength = 100
        Me.OpenedBy.Name = "OpenedBy"
        Me.OpenedBy.Size = New System.Drawing.Size(75, 22)
        Me.OpenedBy.TabIndex = 75
        Me.OpenedBy.Tag = "NumberField"
        Me.OpenedBy.Text = "OpenedBy"
        Me.OpenedBy.Visible = False
        '
        'ClosedDate
        '
        Me.ClosedDate.Location = New System.Drawing.Point(444, 15)
        Me.ClosedDate.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ClosedDate.MaxLength = 50
        Me.ClosedDate.Name = "ClosedDate"
        Me.ClosedDate.ReadOnly = True
        Me.ClosedDate.Size = New System.Drawing.Size(78, 22)
        Me.ClosedDate.TabIndex = 74
        Me.ClosedDate.Tag = "DateField"
        Me.ClosedDate.Text = "ClosedDate"
        Me.ClosedDate.Visible = False
        '
        'OpenedDate
        '
        Me.OpenedDate.Location = New System.Drawing.Point(444, -7)
        Me.OpenedDate.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OpenedDate.MaxLength = 50
        Me.OpenedDate.Name = "OpenedDate"
        Me.OpenedDate.ReadOnly = True
        Me.OpenedDate.Size = New System.Drawing.Size(78, 22)
        Me.OpenedDate.TabIndex = 73
        Me.OpenedDate.Tag = "DateField"
        Me.OpenedDate.Text = "OpenedDate"
        Me.OpenedDate.Visible = False
        '
        'InjuryTableLayout
        '
        Me.InjuryTableLayout.ColumnCount = 12
        Me.InjuryTableLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.333333!))
        Me.InjuryTableLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.333333!))
        Me.InjuryTableLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.333333!))
        Me.InjuryTableLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.333333!))
        Me.InjuryTableLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.333333!))
        Me.InjuryTableLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.333333!))
        Me.InjuryTableLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.333333!))
        Me.InjuryTableLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.333333!))
        Me.InjuryTableLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.333333!))
        Me.InjuryTableLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.333333!))
        Me.InjuryTableLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.333333!))
        Me.InjuryTableLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 8.333333!))
        Me.InjuryTableLayout.Controls.Add(Me.Panel13, 1, 0)
        Me.InjuryTableLayout.Controls.Add(Me.Panel12, 4, 1)
        Me.InjuryTableLayout.Controls.Add(Me.Panel11, 1, 1)
        Me.InjuryTableLayout.Controls.Add(Me.Panel10, 3, 0)
        Me.InjuryTableLayout.Controls.Add(Me.Panel9, 3, 1)
        Me.InjuryTableLayout.Controls.Add(Me.Panel5, 2, 0)
        Me.InjuryTableLayout.Controls.Add(Me.Panel8, 0, 1)
        Me.InjuryTableLayout.Controls.Add(Me.Panel7, 0, 0)
        Me.InjuryTableLayout.Controls.Add(Me.Panel6, 0, 2)
        Me.InjuryTableLayout.Controls.Add(Me.Panel4, 6, 3)
        Me.InjuryTableLayout.Controls.Add(Me.Panel3, 4, 3)
        Me.InjuryTableLayout.Controls.Add(Me.Panel2, 0, 3)
        Me.InjuryTableLayout.Controls.Add(Me.Panel1, 2, 3)
        Me.InjuryTableLayout.Location = New System.Drawing.Point(13, 337)
        Me.InjuryTableLayout.Margin = New System.Windows.Forms.Padding(0)
        Me.InjuryTableLayout.Name = "InjuryTableLayout"
        Me.InjuryTableLayout.RowCount = 4
        Me.InjuryTableLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 70.0!))
        Me.InjuryTableLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 140.0!))
        Me.InjuryTableLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 25.0!))
        Me.InjuryTableLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 120.0!))
        Me.InjuryTableLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 20.0!))
        Me.InjuryTableLayout.Size = New System.Drawing.Size(711, 428)
        Me.InjuryTableLayout.TabIndex = 77
        Me.InjuryTableLayout.Visible = False
        '
        'Panel13
        '
        Me.Panel13.BackColor = System.Drawing.Color.White
        Me.Panel13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.InjuryTableLayout.SetColumnSpan(Me.Panel13, 3)
        Me.Panel13.Controls.Add(Me.Days)
        Me.Panel13.Controls.Add(Me.DiagCheck2)
        Me.Panel13.Controls.Add(Me.DiagCheck1)
        Me.Panel13.Controls.Add(Me.DiagCheck0)
        Me.Panel13.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel13.Location = New System.Drawing.Point(59, 0)
        Me.Panel13.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Size = New System.Drawing.Size(177, 70)
        Me.Panel13.TabIndex = 84
        '
        'Days
        '
        Me.Days.Location = New System.Drawing.Point(110, 45)
        Me.Days.MaxLength = 10
        Me.Days.Name = "Days"
        Me.Days.Size = New System.Drawing.Size(40, 22)
        Me.Days.TabIndex = 3
        Me.Days.Tag = "TextField"
        '
        'DiagCheck2
        '
        Me.DiagCheck2.AutoSize = True
        Me.DiagCheck2.Location = New System.Drawing.Point(4, 47)
        Me.DiagCheck2.Name = "DiagCheck2"
        Me.DiagCheck2.Size = New System.Drawing.Size(107, 18)
        Me.DiagCheck2.TabIndex = 2
        Me.DiagCheck2.Tag = "01-3a"
        Me.DiagCheck2.Text = "Days following:"
        Me.DiagCheck2.UseVisualStyleBackColor = True
        '
        'DiagCheck1
        '
        Me.DiagCheck1.AutoSize = True
        Me.DiagCheck1.Location = New System.Drawing.Point(4, 25)
        Me.DiagCheck1.Name = "DiagCheck1"
        Me.DiagCheck1.Size = New System.Drawing.Size(79, 18)
        Me.DiagCheck1.TabIndex = 1
        Me.DiagCheck1.Tag = "01-2a"
        Me.DiagCheck1.Text = "Same day"
        Me.DiagCheck1.UseVisualStyleBackColor = True
        '
        'DiagCheck0
        '
        Me.DiagCheck0.AutoSize = True
        Me.DiagCheck0.Location = New System.Drawing.Point(4, 3)
        Me.DiagCheck0.Name = "DiagCheck0"
        Me.DiagCheck0.Size = New System.Drawing.Size(92, 18)
        Me.DiagCheck0.TabIndex = 0
        Me.DiagCheck0.Tag = "01-1a"
        Me.DiagCheck0.Text = "Immediately"
        Me.DiagCheck0.UseVisualStyleBackColor = True
        '
        'Panel12
        '
        Me.Panel12.BackColor = System.Drawing.Color.White
        Me.Panel12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.InjuryTableLayout.SetColumnSpan(Me.Panel12, 6)
        Me.Panel12.Controls.Add(Me.Other2)
        Me.Panel12.Controls.Add(Me.DiagCheck39)
        Me.Panel12.Controls.Add(Me.DiagCheck38)
        Me.Panel12.Controls.Add(Me.DiagCheck37)
        Me.Panel12.Controls.Add(Me.DiagCheck36)
        Me.Panel12.Controls.Add(Me.DiagCheck35)
        Me.Panel12.Controls.Add(Me.DiagCheck34)
        Me.Panel12.Controls.Add(Me.DiagCheck33)
        Me.Panel12.Controls.Add(Me.DiagCheck32)
        Me.Panel12.Controls.Add(Me.DiagCheck31)
        Me.Panel12.Controls.Add(Me.DiagCheck30)
        Me.Panel12.Controls.Add(Me.DiagCheck29)
        Me.Panel12.Controls.Add(Me.DiagCheck28)
        Me.Panel12.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel12.Location = New System.Drawing.Point(354, 70)
        Me.Panel12.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(357, 140)
        Me.Panel12.TabIndex = 83
        '
        'Other2
        '
        Me.Other2.Location = New System.Drawing.Point(233, 42)
        Me.Other2.MaxLength = 50
        Me.Other2.Multiline = True
        Me.Other2.Name = "Other2"
        Me.Other2.Size = New System.Drawing.Size(114, 51)
        Me.Other2.TabIndex = 22
        Me.Other2.Tag = "TextField"
        '
        'DiagCheck39
        '
        Me.DiagCheck39.AutoSize = True
        Me.DiagCheck39.Location = New System.Drawing.Point(233, 25)
        Me.DiagCheck39.Name = "DiagCheck39"
        Me.DiagCheck39.Size = New System.Drawing.Size(62, 18)
        Me.DiagCheck39.TabIndex = 21
        Me.DiagCheck39.Tag = "04-2c"
        Me.DiagCheck39.Text = "Other:"
        Me.DiagCheck39.UseVisualStyleBackColor = True
        '
        'DiagCheck38
        '
        Me.DiagCheck38.AutoSize = True
        Me.DiagCheck38.Location = New System.Drawing.Point(233, 3)
        Me.DiagCheck38.Name = "DiagCheck38"
        Me.DiagCheck38.Size = New System.Drawing.Size(96, 18)
        Me.DiagCheck38.TabIndex = 20
        Me.DiagCheck38.Tag = "04-1c"
        Me.DiagCheck38.Text = "Skin irritation"
        Me.DiagCheck38.UseVisualStyleBackColor = True
        '
        'DiagCheck37
        '
        Me.DiagCheck37.AutoSize = True
        Me.DiagCheck37.Location = New System.Drawing.Point(109, 91)
        Me.DiagCheck37.Name = "DiagCheck37"
        Me.DiagCheck37.Size = New System.Drawing.Size(67, 18)
        Me.DiagCheck37.TabIndex = 19
        Me.DiagCheck37.Tag = "04-5b"
        Me.DiagCheck37.Text = "Multiple"
        Me.DiagCheck37.UseVisualStyleBackColor = True
        '
        'DiagCheck36
        '
        Me.DiagCheck36.AutoSize = True
        Me.DiagCheck36.Location = New System.Drawing.Point(109, 69)
        Me.DiagCheck36.Name = "DiagCheck36"
        Me.DiagCheck36.Size = New System.Drawing.Size(63, 18)
        Me.DiagCheck36.TabIndex = 18
        Me.DiagCheck36.Tag = "04-4b"
        Me.DiagCheck36.Text = "Bruises"
        Me.DiagCheck36.UseVisualStyleBackColor = True
        '
        'DiagCheck35
        '
        Me.DiagCheck35.AutoSize = True
        Me.DiagCheck35.Location = New System.Drawing.Point(109, 47)
        Me.DiagCheck35.Name = "DiagCheck35"
        Me.DiagCheck35.Size = New System.Drawing.Size(80, 18)
        Me.DiagCheck35.TabIndex = 17
        Me.DiagCheck35.Tag = "04-3b"
        Me.DiagCheck35.Text = "Superficial"
        Me.DiagCheck35.UseVisualStyleBackColor = True
        '
        'DiagCheck34
        '
        Me.DiagCheck34.AutoSize = True
        Me.DiagCheck34.Location = New System.Drawing.Point(109, 25)
        Me.DiagCheck34.Name = "DiagCheck34"
        Me.DiagCheck34.Size = New System.Drawing.Size(115, 18)
        Me.DiagCheck34.TabIndex = 16
        Me.DiagCheck34.Tag = "04-2b"
        Me.DiagCheck34.Text = "Lacerations/cuts"
        Me.DiagCheck34.UseVisualStyleBackColor = True
        '
        'DiagCheck33
        '
        Me.DiagCheck33.AutoSize = True
        Me.DiagCheck33.Location = New System.Drawing.Point(109, 3)
        Me.DiagCheck33.Name = "DiagCheck33"
        Me.DiagCheck33.Size = New System.Drawing.Size(90, 18)
        Me.DiagCheck33.TabIndex = 15
        Me.DiagCheck33.Tag = "04-1b"
        Me.DiagCheck33.Text = "Amputation"
        Me.DiagCheck33.UseVisualStyleBackColor = True
        '
        'DiagCheck32
        '
        Me.DiagCheck32.AutoSize = True
        Me.DiagCheck32.Location = New System.Drawing.Point(4, 91)
        Me.DiagCheck32.Name = "DiagCheck32"
        Me.DiagCheck32.Size = New System.Drawing.Size(51, 18)
        Me.DiagCheck32.TabIndex = 14
        Me.DiagCheck32.Tag = "04-5a"
        Me.DiagCheck32.Text = "Burn"
        Me.DiagCheck32.UseVisualStyleBackColor = True
        '
        'DiagCheck31
        '
        Me.DiagCheck31.AutoSize = True
        Me.DiagCheck31.Location = New System.Drawing.Point(4, 69)
        Me.DiagCheck31.Name = "DiagCheck31"
        Me.DiagCheck31.Size = New System.Drawing.Size(86, 18)
        Me.DiagCheck31.TabIndex = 13
        Me.DiagCheck31.Tag = "04-4a"
        Me.DiagCheck31.Text = "Concussion"
        Me.DiagCheck31.UseVisualStyleBackColor = True
        '
        'DiagCheck30
        '
        Me.DiagCheck30.AutoSize = True
        Me.DiagCheck30.Location = New System.Drawing.Point(4, 47)
        Me.DiagCheck30.Name = "DiagCheck30"
        Me.DiagCheck30.Size = New System.Drawing.Size(59, 18)
        Me.DiagCheck30.TabIndex = 12
        Me.DiagCheck30.Tag = "04-3a"
        Me.DiagCheck30.Text = "Sprain"
        Me.DiagCheck30.UseVisualStyleBackColor = True
        '
        'DiagCheck29
        '
        Me.DiagCheck29.AutoSize = True
        Me.DiagCheck29.Location = New System.Drawing.Point(4, 25)
        Me.DiagCheck29.Name = "DiagCheck29"
        Me.DiagCheck29.Size = New System.Drawing.Size(83, 18)
        Me.DiagCheck29.TabIndex = 11
        Me.DiagCheck29.Tag = "04-2a"
        Me.DiagCheck29.Text = "Dislocation"
        Me.DiagCheck29.UseVisualStyleBackColor = True
        '
        'DiagCheck28
        '
        Me.DiagCheck28.AutoSize = True
        Me.DiagCheck28.Location = New System.Drawing.Point(4, 3)
        Me.DiagCheck28.Name = "DiagCheck28"
        Me.DiagCheck28.Size = New System.Drawing.Size(71, 18)
        Me.DiagCheck28.TabIndex = 10
        Me.DiagCheck28.Tag = "04-1a"
        Me.DiagCheck28.Text = "Fracture"
        Me.DiagCheck28.UseVisualStyleBackColor = True
        '
        'Panel11
        '
        Me.Panel11.BackColor = System.Drawing.Color.White
        Me.Panel11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.InjuryTableLayout.SetColumnSpan(Me.Panel11, 4)
        Me.Panel11.Controls.Add(Me.Other1)
        Me.Panel11.Controls.Add(Me.DiagCheck27)
        Me.Panel11.Controls.Add(Me.DiagCheck26)
        Me.Panel11.Controls.Add(Me.DiagCheck25)
        Me.Panel11.Controls.Add(Me.DiagCheck24)
        Me.Panel11.Controls.Add(Me.DiagCheck23)
        Me.Panel11.Controls.Add(Me.DiagCheck22)
        Me.Panel11.Controls.Add(Me.DiagCheck21)
        Me.Panel11.Controls.Add(Me.DiagCheck20)
        Me.Panel11.Controls.Add(Me.DiagCheck19)
        Me.Panel11.Controls.Add(Me.DiagCheck18)
        Me.Panel11.Controls.Add(Me.DiagCheck17)
        Me.Panel11.Controls.Add(Me.DiagCheck16)
        Me.Panel11.Controls.Add(Me.DiagCheck15)
        Me.Panel11.Controls.Add(Me.DiagCheck14)
        Me.Panel11.Controls.Add(Me.DiagCheck13)
        Me.Panel11.Controls.Add(Me.DiagCheck12)
        Me.Panel11.Controls.Add(Me.DiagCheck11)
        Me.Panel11.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel11.Location = New System.Drawing.Point(59, 70)
        Me.Panel11.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(236, 140)
        Me.Panel11.TabIndex = 82
        '
        'Other1
        '
        Me.Other1.Location = New System.Drawing.Point(141, 111)
        Me.Other1.MaxLength = 50
        Me.Other1.Name = "Other1"
        Me.Other1.Size = New System.Drawing.Size(86, 22)
        Me.Other1.TabIndex = 21
        Me.Other1.Tag = "TextField"
        '
        'DiagCheck27
        '
        Me.DiagCheck27.AutoSize = True
        Me.DiagCheck27.Location = New System.Drawing.Point(153, 91)
        Me.DiagCheck27.Name = "DiagCheck27"
        Me.DiagCheck27.Size = New System.Drawing.Size(56, 18)
        Me.DiagCheck27.TabIndex = 20
        Me.DiagCheck27.Tag = "03-5c"
        Me.DiagCheck27.Text = "Ankle"
        Me.DiagCheck27.UseVisualStyleBackColor = True
        '
        'DiagCheck26
        '
        Me.DiagCheck26.AutoSize = True
        Me.DiagCheck26.Location = New System.Drawing.Point(153, 69)
        Me.DiagCheck26.Name = "DiagCheck26"
        Me.DiagCheck26.Size = New System.Drawing.Size(54, 18)
        Me.DiagCheck26.TabIndex = 19
        Me.DiagCheck26.Tag = "03-4c"
        Me.DiagCheck26.Text = "Knee"
        Me.DiagCheck26.UseVisualStyleBackColor = True
        '
        'DiagCheck25
        '
        Me.DiagCheck25.AutoSize = True
        Me.DiagCheck25.Location = New System.Drawing.Point(153, 47)
        Me.DiagCheck25.Name = "DiagCheck25"
        Me.DiagCheck25.Size = New System.Drawing.Size(74, 18)
        Me.DiagCheck25.TabIndex = 18
        Me.DiagCheck25.Tag = "03-3c"
        Me.DiagCheck25.Text = "Shoulder"
        Me.DiagCheck25.UseVisualStyleBackColor = True
        '
        'DiagCheck24
        '
        Me.DiagCheck24.AutoSize = True
        Me.DiagCheck24.Location = New System.Drawing.Point(153, 25)
        Me.DiagCheck24.Name = "DiagCheck24"
        Me.DiagCheck24.Size = New System.Drawing.Size(48, 18)
        Me.DiagCheck24.TabIndex = 17
        Me.DiagCheck24.Tag = "03-2c"
        Me.DiagCheck24.Text = "Toe"
        Me.DiagCheck24.UseVisualStyleBackColor = True
        '
        'DiagCheck23
        '
        Me.DiagCheck23.AutoSize = True
        Me.DiagCheck23.Location = New System.Drawing.Point(153, 3)
        Me.DiagCheck23.Name = "DiagCheck23"
        Me.DiagCheck23.Size = New System.Drawing.Size(59, 18)
        Me.DiagCheck23.TabIndex = 16
        Me.DiagCheck23.Tag = "03-1c"
        Me.DiagCheck23.Text = "Finger"
        Me.DiagCheck23.UseVisualStyleBackColor = True
        '
        'DiagCheck22
        '
        Me.DiagCheck22.AutoSize = True
        Me.DiagCheck22.Location = New System.Drawing.Point(80, 113)
        Me.DiagCheck22.Name = "DiagCheck22"
        Me.DiagCheck22.Size = New System.Drawing.Size(62, 18)
        Me.DiagCheck22.TabIndex = 15
        Me.DiagCheck22.Tag = "06-6b"
        Me.DiagCheck22.Text = "Other:"
        Me.DiagCheck22.UseVisualStyleBackColor = True
        '
        'DiagCheck21
        '
        Me.DiagCheck21.AutoSize = True
        Me.DiagCheck21.Location = New System.Drawing.Point(80, 91)
        Me.DiagCheck21.Name = "DiagCheck21"
        Me.DiagCheck21.Size = New System.Drawing.Size(54, 18)
        Me.DiagCheck21.TabIndex = 14
        Me.DiagCheck21.Tag = "03-5b"
        Me.DiagCheck21.Text = "Hand"
        Me.DiagCheck21.UseVisualStyleBackColor = True
        '
        'DiagCheck20
        '
        Me.DiagCheck20.AutoSize = True
        Me.DiagCheck20.Location = New System.Drawing.Point(80, 69)
        Me.DiagCheck20.Name = "DiagCheck20"
        Me.DiagCheck20.Size = New System.Drawing.Size(51, 18)
        Me.DiagCheck20.TabIndex = 13
        Me.DiagCheck20.Tag = "03-4b"
        Me.DiagCheck20.Text = "Back"
        Me.DiagCheck20.UseVisualStyleBackColor = True
        '
        'DiagCheck19
        '
        Me.DiagCheck19.AutoSize = True
        Me.DiagCheck19.Location = New System.Drawing.Point(80, 47)
        Me.DiagCheck19.Name = "DiagCheck19"
        Me.DiagCheck19.Size = New System.Drawing.Size(53, 18)
        Me.DiagCheck19.TabIndex = 12
        Me.DiagCheck19.Tag = "03-3b"
        Me.DiagCheck19.Text = "Neck"
        Me.DiagCheck19.UseVisualStyleBackColor = True
        '
        'DiagCheck18
        '
        Me.DiagCheck18.AutoSize = True
        Me.DiagCheck18.Location = New System.Drawing.Point(80, 25)
        Me.DiagCheck18.Name = "DiagCheck18"
        Me.DiagCheck18.Size = New System.Drawing.Size(51, 18)
        Me.DiagCheck18.TabIndex = 11
        Me.DiagCheck18.Tag = "03-2b"
        Me.DiagCheck18.Text = "Foot"
        Me.DiagCheck18.UseVisualStyleBackColor = True
        '
        'DiagCheck17
        '
        Me.DiagCheck17.AutoSize = True
        Me.DiagCheck17.Location = New System.Drawing.Point(80, 3)
        Me.DiagCheck17.Name = "DiagCheck17"
        Me.DiagCheck17.Size = New System.Drawing.Size(43, 18)
        Me.DiagCheck17.TabIndex = 10
        Me.DiagCheck17.Tag = "03-1b"
        Me.DiagCheck17.Text = "Ear"
        Me.DiagCheck17.UseVisualStyleBackColor = True
        '
        'DiagCheck16
        '
        Me.DiagCheck16.AutoSize = True
        Me.DiagCheck16.Location = New System.Drawing.Point(4, 113)
        Me.DiagCheck16.Name = "DiagCheck16"
        Me.DiagCheck16.Size = New System.Drawing.Size(46, 18)
        Me.DiagCheck16.TabIndex = 9
        Me.DiagCheck16.Tag = "03-6a"
        Me.DiagCheck16.Text = "Eye"
        Me.DiagCheck16.UseVisualStyleBackColor = True
        '
        'DiagCheck15
        '
        Me.DiagCheck15.AutoSize = True
        Me.DiagCheck15.Location = New System.Drawing.Point(4, 91)
        Me.DiagCheck15.Name = "DiagCheck15"
        Me.DiagCheck15.Size = New System.Drawing.Size(48, 18)
        Me.DiagCheck15.TabIndex = 8
        Me.DiagCheck15.Tag = "03-5a"
        Me.DiagCheck15.Text = "Arm"
        Me.DiagCheck15.UseVisualStyleBackColor = True
        '
        'DiagCheck14
        '
        Me.DiagCheck14.AutoSize = True
        Me.DiagCheck14.Location = New System.Drawing.Point(4, 69)
        Me.DiagCheck14.Name = "DiagCheck14"
        Me.DiagCheck14.Size = New System.Drawing.Size(58, 18)
        Me.DiagCheck14.TabIndex = 7
        Me.DiagCheck14.Tag = "03-4a"
        Me.DiagCheck14.Text = "Trunk"
        Me.DiagCheck14.UseVisualStyleBackColor = True
        '
        'DiagCheck13
        '
        Me.DiagCheck13.AutoSize = True
        Me.DiagCheck13.Location = New System.Drawing.Point(4, 47)
        Me.DiagCheck13.Name = "DiagCheck13"
        Me.DiagCheck13.Size = New System.Drawing.Size(67, 18)
        Me.DiagCheck13.TabIndex = 6
        Me.DiagCheck13.Tag = "03-3a"
        Me.DiagCheck13.Text = "Multiple"
        Me.DiagCheck13.UseVisualStyleBackColor = True
        '
        'DiagCheck12
        '
        Me.DiagCheck12.AutoSize = True
        Me.DiagCheck12.Location = New System.Drawing.Point(4, 25)
        Me.DiagCheck12.Name = "DiagCheck12"
        Me.DiagCheck12.Size = New System.Drawing.Size(46, 18)
        Me.DiagCheck12.TabIndex = 5
        Me.DiagCheck12.Tag = "03-2a"
        Me.DiagCheck12.Text = "Leg"
        Me.DiagCheck12.UseVisualStyleBackColor = True
        '
        'DiagCheck11
        '
        Me.DiagCheck11.AutoSize = True
        Me.DiagCheck11.Location = New System.Drawing.Point(4, 3)
        Me.DiagCheck11.Name = "DiagCheck11"
        Me.DiagCheck11.Size = New System.Drawing.Size(54, 18)
        Me.DiagCheck11.TabIndex = 4
        Me.DiagCheck11.Tag = "03-1a"
        Me.DiagCheck11.Text = "Head"
        Me.DiagCheck11.UseVisualStyleBackColor = True
        '
        'Panel10
        '
        Me.Panel10.BackColor = System.Drawing.Color.White
        Me.Panel10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.InjuryTableLayout.SetColumnSpan(Me.Panel10, 7)
        Me.Panel10.Controls.Add(Me.DiagCheck10)
        Me.Panel10.Controls.Add(Me.DiagCheck9)
        Me.Panel10.Controls.Add(Me.DiagCheck8)
        Me.Panel10.Controls.Add(Me.DiagCheck7)
        Me.Panel10.Controls.Add(Me.DiagCheck6)
        Me.Panel10.Controls.Add(Me.DiagCheck5)
        Me.Panel10.Controls.Add(Me.DiagCheck4)
        Me.Panel10.Controls.Add(Me.DiagCheck3)
        Me.Panel10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel10.Location = New System.Drawing.Point(295, 0)
        Me.Panel10.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(416, 70)
        Me.Panel10.TabIndex = 81
        '
        'DiagCheck10
        '
        Me.DiagCheck10.AutoSize = True
        Me.DiagCheck10.Location = New System.Drawing.Point(214, 47)
        Me.DiagCheck10.Name = "DiagCheck10"
        Me.DiagCheck10.Size = New System.Drawing.Size(194, 18)
        Me.DiagCheck10.TabIndex = 9
        Me.DiagCheck10.Tag = "02-3c"
        Me.DiagCheck10.Text = "MTI (medical treatment injury)"
        Me.DiagCheck10.UseVisualStyleBackColor = True
        '
        'DiagCheck9
        '
        Me.DiagCheck9.AutoSize = True
        Me.DiagCheck9.Location = New System.Drawing.Point(214, 25)
        Me.DiagCheck9.Name = "DiagCheck9"
        Me.DiagCheck9.Size = New System.Drawing.Size(138, 18)
        Me.DiagCheck9.TabIndex = 8
        Me.DiagCheck9.Tag = "02-2c"
        Me.DiagCheck9.Text = "LTI (lost time injury)"
        Me.DiagCheck9.UseVisualStyleBackColor = True
        '
        'DiagCheck8
        '
        Me.DiagCheck8.AutoSize = True
        Me.DiagCheck8.Location = New System.Drawing.Point(214, 3)
        Me.DiagCheck8.Name = "DiagCheck8"
        Me.DiagCheck8.Size = New System.Drawing.Size(116, 18)
        Me.DiagCheck8.TabIndex = 7
        Me.DiagCheck8.Tag = "02-1c"
        Me.DiagCheck8.Text = "WI (work injury)"
        Me.DiagCheck8.UseVisualStyleBackColor = True
        '
        'DiagCheck7
        '
        Me.DiagCheck7.AutoSize = True
        Me.DiagCheck7.Location = New System.Drawing.Point(125, 25)
        Me.DiagCheck7.Name = "DiagCheck7"
        Me.DiagCheck7.Size = New System.Drawing.Size(68, 18)
        Me.DiagCheck7.TabIndex = 5
        Me.DiagCheck7.Tag = "02-2b"
        Me.DiagCheck7.Text = "Hospital"
        Me.DiagCheck7.UseVisualStyleBackColor = True
        '
        'DiagCheck6
        '
        Me.DiagCheck6.AutoSize = True
        Me.DiagCheck6.Location = New System.Drawing.Point(125, 3)
        Me.DiagCheck6.Name = "DiagCheck6"
        Me.DiagCheck6.Size = New System.Drawing.Size(58, 18)
        Me.DiagCheck6.TabIndex = 4
        Me.DiagCheck6.Tag = "02-1b"
        Me.DiagCheck6.Text = "Home"
        Me.DiagCheck6.UseVisualStyleBackColor = True
        '
        'DiagCheck5
        '
        Me.DiagCheck5.AutoSize = True
        Me.DiagCheck5.Location = New System.Drawing.Point(4, 47)
        Me.DiagCheck5.Name = "DiagCheck5"
        Me.DiagCheck5.Size = New System.Drawing.Size(63, 18)
        Me.DiagCheck5.TabIndex = 3
        Me.DiagCheck5.Tag = "02-3a"
        Me.DiagCheck5.Text = "Doctor"
        Me.DiagCheck5.UseVisualStyleBackColor = True
        '
        'DiagCheck4
        '
        Me.DiagCheck4.AutoSize = True
        Me.DiagCheck4.Location = New System.Drawing.Point(4, 25)
        Me.DiagCheck4.Name = "DiagCheck4"
        Me.DiagCheck4.Size = New System.Drawing.Size(110, 18)
        Me.DiagCheck4.TabIndex = 2
        Me.DiagCheck4.Tag = "02-2a"
        Me.DiagCheck4.Text = "Return to work"
        Me.DiagCheck4.UseVisualStyleBackColor = True
        '
        'DiagCheck3
        '
        Me.DiagCheck3.AutoSize = True
        Me.DiagCheck3.Location = New System.Drawing.Point(4, 3)
        Me.DiagCheck3.Name = "DiagCheck3"
        Me.DiagCheck3.Size = New System.Drawing.Size(55, 18)
        Me.DiagCheck3.TabIndex = 1
        Me.DiagCheck3.Tag = "02-1a"
        Me.DiagCheck3.Text = "None"
        Me.DiagCheck3.UseVisualStyleBackColor = True
        '
        'Panel9
        '
        Me.Panel9.BackColor = System.Drawing.Color.LightGray
        Me.Panel9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel9.Controls.Add(Me.Label16)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel9.Location = New System.Drawing.Point(295, 70)
        Me.Panel9.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(59, 140)
        Me.Panel9.TabIndex = 80
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(0, 0)
        Me.Label16.Margin = New System.Windows.Forms.Padding(0)
        Me.Label16.Name = "Label16"
        Me.Label16.Padding = New System.Windows.Forms.Padding(3)
        Me.Label16.Size = New System.Drawing.Size(59, 58)
        Me.Label16.TabIndex = 57
        Me.Label16.Text = "Nature of injury"
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.LightGray
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel5.Controls.Add(Me.Label14)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel5.Location = New System.Drawing.Point(236, 0)
        Me.Panel5.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(59, 70)
        Me.Panel5.TabIndex = 79
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(0, 0)
        Me.Label14.Margin = New System.Windows.Forms.Padding(0)
        Me.Label14.Name = "Label14"
        Me.Label14.Padding = New System.Windows.Forms.Padding(3)
        Me.Label14.Size = New System.Drawing.Size(67, 58)
        Me.Label14.TabIndex = 57
        Me.Label14.Text = "Severity of injury"
        '
        'Panel8
        '
        Me.Panel8.BackColor = System.Drawing.Color.LightGray
        Me.Panel8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel8.Controls.Add(Me.Label15)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel8.Location = New System.Drawing.Point(0, 70)
        Me.Panel8.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(59, 140)
        Me.Panel8.TabIndex = 80
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(0, 0)
        Me.Label15.Margin = New System.Windows.Forms.Padding(0)
        Me.Label15.Name = "Label15"
        Me.Label15.Padding = New System.Windows.Forms.Padding(3)
        Me.Label15.Size = New System.Drawing.Size(60, 58)
        Me.Label15.TabIndex = 57
        Me.Label15.Text = "Part of body"
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.LightGray
        Me.Panel7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel7.Controls.Add(Me.Label13)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel7.Location = New System.Drawing.Point(0, 0)
        Me.Panel7.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(59, 70)
        Me.Panel7.TabIndex = 80
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(0, 0)
        Me.Label13.Margin = New System.Windows.Forms.Padding(0)
        Me.Label13.Name = "Label13"
        Me.Label13.Padding = New System.Windows.Forms.Padding(3)
        Me.Label13.Size = New System.Drawing.Size(77, 58)
        Me.Label13.TabIndex = 56
        Me.Label13.Text = "Incident reported"
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.LightGray
        Me.Panel6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.InjuryTableLayout.SetColumnSpan(Me.Panel6, 12)
        Me.Panel6.Controls.Add(Me.Label17)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel6.Location = New System.Drawing.Point(0, 210)
        Me.Panel6.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(711, 25)
        Me.Panel6.TabIndex = 80
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(0, 1)
        Me.Label17.Margin = New System.Windows.Forms.Padding(0)
        Me.Label17.Name = "Label17"
        Me.Label17.Padding = New System.Windows.Forms.Padding(3)
        Me.Label17.Size = New System.Drawing.Size(404, 20)
        Me.Label17.TabIndex = 79
        Me.Label17.Text = "Contributing factors causing injury"
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.White
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.InjuryTableLayout.SetColumnSpan(Me.Panel4, 3)
        Me.Panel4.Controls.Add(Me.Other3)
        Me.Panel4.Controls.Add(Me.DiagCheck58)
        Me.Panel4.Controls.Add(Me.DiagCheck57)
        Me.Panel4.Controls.Add(Me.DiagCheck56)
        Me.Panel4.Controls.Add(Me.DiagCheck55)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(531, 235)
        Me.Panel4.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(180, 193)
        Me.Panel4.TabIndex = 80
        '
        'Other3
        '
        Me.Other3.Location = New System.Drawing.Point(10, 137)
        Me.Other3.MaxLength = 50
        Me.Other3.Multiline = True
        Me.Other3.Name = "Other3"
        Me.Other3.Size = New System.Drawing.Size(160, 46)
        Me.Other3.TabIndex = 24
        Me.Other3.Tag = "TextField"
        '
        'DiagCheck58
        '
        Me.DiagCheck58.Location = New System.Drawing.Point(10, 111)
        Me.DiagCheck58.Name = "DiagCheck58"
        Me.DiagCheck58.Size = New System.Drawing.Size(160, 36)
        Me.DiagCheck58.TabIndex = 23
        Me.DiagCheck58.Tag = "08-4a"
        Me.DiagCheck58.Text = "Other:"
        Me.DiagCheck58.UseVisualStyleBackColor = True
        '
        'DiagCheck57
        '
        Me.DiagCheck57.Location = New System.Drawing.Point(10, 75)
        Me.DiagCheck57.Name = "DiagCheck57"
        Me.DiagCheck57.Size = New System.Drawing.Size(160, 36)
        Me.DiagCheck57.TabIndex = 22
        Me.DiagCheck57.Tag = "08-3a"
        Me.DiagCheck57.Text = "Hazard not identified"
        Me.DiagCheck57.UseVisualStyleBackColor = True
        '
        'DiagCheck56
        '
        Me.DiagCheck56.Location = New System.Drawing.Point(10, 39)
        Me.DiagCheck56.Name = "DiagCheck56"
        Me.DiagCheck56.Size = New System.Drawing.Size(160, 36)
        Me.DiagCheck56.TabIndex = 21
        Me.DiagCheck56.Tag = "08-2a"
        Me.DiagCheck56.Text = "Contact with product/material"
        Me.DiagCheck56.UseVisualStyleBackColor = True
        '
        'DiagCheck55
        '
        Me.DiagCheck55.Location = New System.Drawing.Point(10, 3)
        Me.DiagCheck55.Name = "DiagCheck55"
        Me.DiagCheck55.Size = New System.Drawing.Size(160, 36)
        Me.DiagCheck55.TabIndex = 20
        Me.DiagCheck55.Tag = "08-1a"
        Me.DiagCheck55.Text = "Insufficient training"
        Me.DiagCheck55.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.White
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.InjuryTableLayout.SetColumnSpan(Me.Panel3, 3)
        Me.Panel3.Controls.Add(Me.DiagCheck54)
        Me.Panel3.Controls.Add(Me.DiagCheck53)
        Me.Panel3.Controls.Add(Me.DiagCheck52)
        Me.Panel3.Controls.Add(Me.DiagCheck51)
        Me.Panel3.Controls.Add(Me.DiagCheck50)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(354, 235)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(177, 193)
        Me.Panel3.TabIndex = 80
        '
        'DiagCheck54
        '
        Me.DiagCheck54.Location = New System.Drawing.Point(10, 147)
        Me.DiagCheck54.Name = "DiagCheck54"
        Me.DiagCheck54.Size = New System.Drawing.Size(160, 36)
        Me.DiagCheck54.TabIndex = 24
        Me.DiagCheck54.Tag = "07-5a"
        Me.DiagCheck54.Text = "Pulling, pushing, lifting or carrying objects"
        Me.DiagCheck54.UseVisualStyleBackColor = True
        '
        'DiagCheck53
        '
        Me.DiagCheck53.Location = New System.Drawing.Point(10, 111)
        Me.DiagCheck53.Name = "DiagCheck53"
        Me.DiagCheck53.Size = New System.Drawing.Size(160, 36)
        Me.DiagCheck53.TabIndex = 23
        Me.DiagCheck53.Tag = "07-4a"
        Me.DiagCheck53.Text = "Contact with hold or cold substances"
        Me.DiagCheck53.UseVisualStyleBackColor = True
        '
        'DiagCheck52
        '
        Me.DiagCheck52.Location = New System.Drawing.Point(10, 75)
        Me.DiagCheck52.Name = "DiagCheck52"
        Me.DiagCheck52.Size = New System.Drawing.Size(160, 36)
        Me.DiagCheck52.TabIndex = 22
        Me.DiagCheck52.Tag = "07-3a"
        Me.DiagCheck52.Text = "Contact with hold or cold substances"
        Me.DiagCheck52.UseVisualStyleBackColor = True
        '
        'DiagCheck51
        '
        Me.DiagCheck51.Location = New System.Drawing.Point(10, 39)
        Me.DiagCheck51.Name = "DiagCheck51"
        Me.DiagCheck51.Size = New System.Drawing.Size(160, 36)
        Me.DiagCheck51.TabIndex = 21
        Me.DiagCheck51.Tag = "07-2a"
        Me.DiagCheck51.Text = "Incorrect placement of materials or equipment"
        Me.DiagCheck51.UseVisualStyleBackColor = True
        '
        'DiagCheck50
        '
        Me.DiagCheck50.Location = New System.Drawing.Point(10, 3)
        Me.DiagCheck50.Name = "DiagCheck50"
        Me.DiagCheck50.Size = New System.Drawing.Size(160, 36)
        Me.DiagCheck50.TabIndex = 20
        Me.DiagCheck50.Tag = "07-1a"
        Me.DiagCheck50.Text = "Slips, trips and falls from height"
        Me.DiagCheck50.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.InjuryTableLayout.SetColumnSpan(Me.Panel2, 3)
        Me.Panel2.Controls.Add(Me.DiagCheck44)
        Me.Panel2.Controls.Add(Me.DiagCheck43)
        Me.Panel2.Controls.Add(Me.DiagCheck42)
        Me.Panel2.Controls.Add(Me.DiagCheck41)
        Me.Panel2.Controls.Add(Me.DiagCheck40)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 235)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(177, 193)
        Me.Panel2.TabIndex = 80
        '
        'DiagCheck44
        '
        Me.DiagCheck44.Location = New System.Drawing.Point(10, 147)
        Me.DiagCheck44.Name = "DiagCheck44"
        Me.DiagCheck44.Size = New System.Drawing.Size(160, 36)
        Me.DiagCheck44.TabIndex = 19
        Me.DiagCheck44.Tag = "05-5a"
        Me.DiagCheck44.Text = "Exposure to fumes, mist, vapour or dust"
        Me.DiagCheck44.UseVisualStyleBackColor = True
        '
        'DiagCheck43
        '
        Me.DiagCheck43.Location = New System.Drawing.Point(10, 111)
        Me.DiagCheck43.Name = "DiagCheck43"
        Me.DiagCheck43.Size = New System.Drawing.Size(160, 36)
        Me.DiagCheck43.TabIndex = 18
        Me.DiagCheck43.Tag = "05-4a"
        Me.DiagCheck43.Text = "Exposure to noise"
        Me.DiagCheck43.UseVisualStyleBackColor = True
        '
        'DiagCheck42
        '
        Me.DiagCheck42.Location = New System.Drawing.Point(10, 75)
        Me.DiagCheck42.Name = "DiagCheck42"
        Me.DiagCheck42.Size = New System.Drawing.Size(160, 36)
        Me.DiagCheck42.TabIndex = 17
        Me.DiagCheck42.Tag = "05-3a"
        Me.DiagCheck42.Text = "Repetitive work method"
        Me.DiagCheck42.UseVisualStyleBackColor = True
        '
        'DiagCheck41
        '
        Me.DiagCheck41.Location = New System.Drawing.Point(10, 39)
        Me.DiagCheck41.Name = "DiagCheck41"
        Me.DiagCheck41.Size = New System.Drawing.Size(160, 36)
        Me.DiagCheck41.TabIndex = 16
        Me.DiagCheck41.Tag = "05-2a"
        Me.DiagCheck41.Text = "Deficiency of plant or equipment"
        Me.DiagCheck41.UseVisualStyleBackColor = True
        '
        'DiagCheck40
        '
        Me.DiagCheck40.Location = New System.Drawing.Point(10, 3)
        Me.DiagCheck40.Name = "DiagCheck40"
        Me.DiagCheck40.Size = New System.Drawing.Size(160, 36)
        Me.DiagCheck40.TabIndex = 15
        Me.DiagCheck40.Tag = "05-1a"
        Me.DiagCheck40.Text = "Struck by moving object"
        Me.DiagCheck40.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.InjuryTableLayout.SetColumnSpan(Me.Panel1, 3)
        Me.Panel1.Controls.Add(Me.DiagCheck49)
        Me.Panel1.Controls.Add(Me.DiagCheck48)
        Me.Panel1.Controls.Add(Me.DiagCheck47)
        Me.Panel1.Controls.Add(Me.DiagCheck46)
        Me.Panel1.Controls.Add(Me.DiagCheck45)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(177, 235)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(177, 193)
        Me.Panel1.TabIndex = 79
        '
        'DiagCheck49
        '
        Me.DiagCheck49.Location = New System.Drawing.Point(10, 147)
        Me.DiagCheck49.Name = "DiagCheck49"
        Me.DiagCheck49.Size = New System.Drawing.Size(160, 36)
        Me.DiagCheck49.TabIndex = 24
        Me.DiagCheck49.Tag = "06-5a"
        Me.DiagCheck49.Text = "Slips, trips and falls from same level"
        Me.DiagCheck49.UseVisualStyleBackColor = True
        '
        'DiagCheck48
        '
        Me.DiagCheck48.Location = New System.Drawing.Point(10, 111)
        Me.DiagCheck48.Name = "DiagCheck48"
        Me.DiagCheck48.Size = New System.Drawing.Size(160, 36)
        Me.DiagCheck48.TabIndex = 23
        Me.DiagCheck48.Tag = "06-4a"
        Me.DiagCheck48.Text = "Incorrect work method"
        Me.DiagCheck48.UseVisualStyleBackColor = True
        '
        'DiagCheck47
        '
        Me.DiagCheck47.Location = New System.Drawing.Point(10, 75)
        Me.DiagCheck47.Name = "DiagCheck47"
        Me.DiagCheck47.Size = New System.Drawing.Size(160, 36)
        Me.DiagCheck47.TabIndex = 22
        Me.DiagCheck47.Tag = "06-3a"
        Me.DiagCheck47.Text = "Vehicles"
        Me.DiagCheck47.UseVisualStyleBackColor = True
        '
        'DiagCheck46
        '
        Me.DiagCheck46.Location = New System.Drawing.Point(10, 39)
        Me.DiagCheck46.Name = "DiagCheck46"
        Me.DiagCheck46.Size = New System.Drawing.Size(160, 36)
        Me.DiagCheck46.TabIndex = 21
        Me.DiagCheck46.Tag = "06-2a"
        Me.DiagCheck46.Text = "Contact with chemicals/poisons"
        Me.DiagCheck46.UseVisualStyleBackColor = True
        '
        'DiagCheck45
        '
        Me.DiagCheck45.Location = New System.Drawing.Point(10, 3)
        Me.DiagCheck45.Name = "DiagCheck45"
        Me.DiagCheck45.Size = New System.Drawing.Size(160, 36)
        Me.DiagCheck45.TabIndex = 20
        Me.DiagCheck45.Tag = "06-1a"
        Me.DiagCheck45.Text = "Striking against object"
        Me.DiagCheck45.UseVisualStyleBackColor = True
        '
        'SectionBLabel
        '
        Me.SectionBLabel.AutoSize = True
        Me.SectionBLabel.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.SectionBLabel.Location = New System.Drawing.Point(12, 306)
        Me.SectionBLabel.Name = "SectionBLabel"
        Me.SectionBLabel.Size = New System.Drawing.Size(534, 19)
        Me.SectionBLabel.TabIndex = 78
        Me.SectionBLabel.Text = "Section B  - Injury record. To be completed if incident involves any injury."
        Me.SectionBLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.SectionBLabel.Visible = False
        '
        'InBut
        '
        Me.InBut.Image = CType(resources.GetObject("InBut.Image"), System.Drawing.Image)
        Me.InBut.Location = New System.Drawing.Point(605, 292)
        Me.InBut.Name = "InBut"
        Me.InBut.Size = New System.Drawing.Size(120, 30)
        Me.InBut.TabIndex = 79
        Me.InBut.Tag = ""
        Me.InBut.Text = "Injury record"
        Me.InBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.InBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.InBut.UseVisualStyleBackColor = True
        '
        'IncidentReportForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(738, 416)
        Me.Controls.Add(Me.PlanBut)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.CancelBut)
        Me.Controls.Add(Me.InBut)
        Me.Controls.Add(Me.SectionBLabel)
        Me.Controls.Add(Me.InjuryTableLayout)
        Me.Controls.Add(Me.ClosedBy)
        Me.Controls.Add(Me.OpenedBy)
        Me.Controls.Add(Me.ClosedDate)
        Me.Controls.Add(Me.OpenedDate)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.Choices)
        Me.Controls.Add(Me.Sex)
        Me.Controls.Add(Me.IncidentID)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "IncidentReportForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Incident report"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.InjuryTableLayout.ResumeLayout(False)
        Me.Panel13.ResumeLayout(False)
        Me.Panel13.PerformLayout()
        Me.Panel12.ResumeLayout(False)
        Me.Panel12.PerformLayout()
        Me.Panel11.ResumeLayout(False)
        Me.Panel11.PerformLayout()
        Me.Panel10.ResumeLayout(False)
        Me.Panel10.PerformLayout()
        Me.Panel9.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents PlanBut As Button
    Friend WithEvents OKBut As Button
    Friend WithEvents CancelBut As Button
    Friend WithEvents IncidentID As TextBox
    Friend WithEvents Sex As TextBox
    Friend WithEvents Choices As TextBox
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents Label1 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Label11 As Label
    Friend WithEvents Details As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents FirstAider As TextBox
    Friend WithEvents WitnessName As TextBox
    Friend WithEvents IncidentDateTime As TextBox
    Friend WithEvents PositionTitle As TextBox
    Friend WithEvents GivenName As TextBox
    Friend WithEvents Surname As TextBox
    Friend WithEvents IncidentTitle As TextBox
    Friend WithEvents IncidentNo As TextBox
    Friend WithEvents IncidentType As ComboBox
    Friend WithEvents ClosedBy As TextBox
    Friend WithEvents OpenedBy As TextBox
    Friend WithEvents ClosedDate As TextBox
    Friend WithEvents OpenedDate As TextBox
    Friend WithEvents InjuryTableLayout As TableLayoutPanel
    Friend WithEvents SectionBLabel As Label
    Friend WithEvents Panel4 As Panel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel5 As Panel
    Friend WithEvents Panel13 As Panel
    Friend WithEvents Panel12 As Panel
    Friend WithEvents Panel11 As Panel
    Friend WithEvents Panel10 As Panel
    Friend WithEvents Panel9 As Panel
    Friend WithEvents Panel8 As Panel
    Friend WithEvents Panel7 As Panel
    Friend WithEvents Panel6 As Panel
    Friend WithEvents Label16 As Label
    Friend WithEvents Label14 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents Label13 As Label
    Friend WithEvents DiagCheck2 As CheckBox
    Friend WithEvents DiagCheck1 As CheckBox
    Friend WithEvents DiagCheck0 As CheckBox
    Friend WithEvents DiagCheck10 As CheckBox
    Friend WithEvents DiagCheck9 As CheckBox
    Friend WithEvents DiagCheck8 As CheckBox
    Friend WithEvents DiagCheck7 As CheckBox
    Friend WithEvents DiagCheck6 As CheckBox
    Friend WithEvents DiagCheck5 As CheckBox
    Friend WithEvents DiagCheck4 As CheckBox
    Friend WithEvents DiagCheck3 As CheckBox
    Friend WithEvents Days As TextBox
    Friend WithEvents DiagCheck39 As CheckBox
    Friend WithEvents DiagCheck38 As CheckBox
    Friend WithEvents DiagCheck37 As CheckBox
    Friend WithEvents DiagCheck36 As CheckBox
    Friend WithEvents DiagCheck35 As CheckBox
    Friend WithEvents DiagCheck34 As CheckBox
    Friend WithEvents DiagCheck33 As CheckBox
    Friend WithEvents DiagCheck32 As CheckBox
    Friend WithEvents DiagCheck31 As CheckBox
    Friend WithEvents DiagCheck30 As CheckBox
    Friend WithEvents DiagCheck29 As CheckBox
    Friend WithEvents DiagCheck28 As CheckBox
    Friend WithEvents DiagCheck22 As CheckBox
    Friend WithEvents DiagCheck21 As CheckBox
    Friend WithEvents DiagCheck20 As CheckBox
    Friend WithEvents DiagCheck19 As CheckBox
    Friend WithEvents DiagCheck18 As CheckBox
    Friend WithEvents DiagCheck17 As CheckBox
    Friend WithEvents DiagCheck16 As CheckBox
    Friend WithEvents DiagCheck15 As CheckBox
    Friend WithEvents DiagCheck14 As CheckBox
    Friend WithEvents DiagCheck13 As CheckBox
    Friend WithEvents DiagCheck12 As CheckBox
    Friend WithEvents DiagCheck11 As CheckBox
    Friend WithEvents DiagCheck27 As CheckBox
    Friend WithEvents DiagCheck26 As CheckBox
    Friend WithEvents DiagCheck25 As CheckBox
    Friend WithEvents DiagCheck24 As CheckBox
    Friend WithEvents DiagCheck23 As CheckBox
    Friend WithEvents Label17 As Label
    Friend WithEvents DiagCheck44 As CheckBox
    Friend WithEvents DiagCheck43 As CheckBox
    Friend WithEvents DiagCheck42 As CheckBox
    Friend WithEvents DiagCheck41 As CheckBox
    Friend WithEvents DiagCheck40 As CheckBox
    Friend WithEvents DiagCheck58 As CheckBox
    Friend WithEvents DiagCheck57 As CheckBox
    Friend WithEvents DiagCheck56 As CheckBox
    Friend WithEvents DiagCheck55 As CheckBox
    Friend WithEvents DiagCheck54 As CheckBox
    Friend WithEvents DiagCheck53 As CheckBox
    Friend WithEvents DiagCheck52 As CheckBox
    Friend WithEvents DiagCheck51 As CheckBox
    Friend WithEvents DiagCheck50 As CheckBox
    Friend WithEvents DiagCheck49 As CheckBox
    Friend WithEvents DiagCheck48 As CheckBox
    Friend WithEvents DiagCheck47 As CheckBox
    Friend WithEvents DiagCheck46 As CheckBox
    Friend WithEvents DiagCheck45 As CheckBox
    Friend WithEvents Other2 As TextBox
    Friend WithEvents Other1 As TextBox
    Friend WithEvents Other3 As TextBox
    Friend WithEvents InBut As Button
End Class
