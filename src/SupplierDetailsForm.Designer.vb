<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SupplierDetailsForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SupplierDetailsForm))
        Me.CategoryID = New System.Windows.Forms.TextBox()
        Me.SubOfID = New System.Windows.Forms.TextBox()
        Me.SupplierID = New System.Windows.Forms.TextBox()
        Me.ParentLabel = New System.Windows.Forms.Label()
        Me.Supplier = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SupplierTab = New System.Windows.Forms.TabControl()
        Me.DetailsTab = New System.Windows.Forms.TabPage()
        Me.CTypeLabel = New System.Windows.Forms.Label()
        Me.TheCType = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Terms = New System.Windows.Forms.ComboBox()
        Me.Web = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.OrderPhone = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.SetEmailBut = New System.Windows.Forms.Button()
        Me.Email = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.MobileTitle = New System.Windows.Forms.Label()
        Me.IsHidden = New System.Windows.Forms.CheckBox()
        Me.SetPhoneBut = New System.Windows.Forms.Button()
        Me.AddressTab = New System.Windows.Forms.TabControl()
        Me.ATab1 = New System.Windows.Forms.TabPage()
        Me.GoogleMapsBut = New System.Windows.Forms.Button()
        Me.LookupBut = New System.Windows.Forms.Button()
        Me.UseParent = New System.Windows.Forms.CheckBox()
        Me.State = New System.Windows.Forms.ComboBox()
        Me.Address = New System.Windows.Forms.TextBox()
        Me.PostCode = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Suburb = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.ATab2 = New System.Windows.Forms.TabPage()
        Me.GoogleMapsBut2 = New System.Windows.Forms.Button()
        Me.LookupBut2 = New System.Windows.Forms.Button()
        Me.UseAddress = New System.Windows.Forms.CheckBox()
        Me.BillingState = New System.Windows.Forms.ComboBox()
        Me.BillingAddress = New System.Windows.Forms.TextBox()
        Me.BillingPostCode = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.BillingSuburb = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Fax = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Phone = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.ABN = New System.Windows.Forms.TextBox()
        Me.ABNLabel = New System.Windows.Forms.Label()
        Me.Contact = New System.Windows.Forms.TextBox()
        Me.ContactLabel = New System.Windows.Forms.Label()
        Me.AccountNumber = New System.Windows.Forms.TextBox()
        Me.FirstNameLabel = New System.Windows.Forms.Label()
        Me.CommentsTab = New System.Windows.Forms.TabPage()
        Me.GroupBox16 = New System.Windows.Forms.GroupBox()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.BankAccountNumber = New System.Windows.Forms.TextBox()
        Me.BankBSB = New System.Windows.Forms.TextBox()
        Me.BankName = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.BankAccountName = New System.Windows.Forms.TextBox()
        Me.HaveComments = New System.Windows.Forms.TextBox()
        Me.Comments = New System.Windows.Forms.TextBox()
        Me.TasksTab = New System.Windows.Forms.TabPage()
        Me.TaskGrid = New TenTec.Windows.iGridLib.iGrid()
        Me.IsSystem = New System.Windows.Forms.CheckBox()
        Me.ChooseCatBut = New System.Windows.Forms.Button()
        Me.FullCategory = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.OKBut = New System.Windows.Forms.Button()
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.Code = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CapNo = New System.Windows.Forms.TextBox()
        Me.CapNoLabel = New System.Windows.Forms.Label()
        Me.SubCombo = New System.Windows.Forms.ComboBox()
        Me.DeleteBut = New System.Windows.Forms.Button()
        Me.TaskBut = New System.Windows.Forms.Button()
        Me.NoteBut = New System.Windows.Forms.Button()
        Me.HistBut = New System.Windows.Forms.Button()
        Me.SupplierTab.SuspendLayout()
        Me.DetailsTab.SuspendLayout()
        Me.AddressTab.SuspendLayout()
        Me.ATab1.SuspendLayout()
        Me.ATab2.SuspendLayout()
        Me.CommentsTab.SuspendLayout()
        Me.GroupBox16.SuspendLayout()
        Me.TasksTab.SuspendLayout()
        CType(Me.TaskGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CategoryID
        '
        Me.CategoryID.Location = New System.Drawing.Point(277, -6)
        Me.CategoryID.Margin = New System.Windows.Forms.Padding(5)
        Me.CategoryID.MaxLength = 100
        Me.CategoryID.Name = "CategoryID"
        Me.CategoryID.Size = New System.Drawing.Size(75, 22)
        Me.CategoryID.TabIndex = 33
        Me.CategoryID.Tag = "NumberField"
        Me.CategoryID.Text = "CategoryID"
        Me.CategoryID.Visible = False
        '
        'SubOfID
        '
        Me.SubOfID.Location = New System.Drawing.Point(195, -6)
        Me.SubOfID.Margin = New System.Windows.Forms.Padding(5)
        Me.SubOfID.MaxLength = 100
        Me.SubOfID.Name = "SubOfID"
        Me.SubOfID.Size = New System.Drawing.Size(75, 22)
        Me.SubOfID.TabIndex = 32
        Me.SubOfID.Tag = "NumberField"
        Me.SubOfID.Text = "SubOfID"
        Me.SubOfID.Visible = False
        '
        'SupplierID
        '
        Me.SupplierID.Location = New System.Drawing.Point(110, -6)
        Me.SupplierID.Margin = New System.Windows.Forms.Padding(5)
        Me.SupplierID.MaxLength = 100
        Me.SupplierID.Name = "SupplierID"
        Me.SupplierID.Size = New System.Drawing.Size(75, 22)
        Me.SupplierID.TabIndex = 31
        Me.SupplierID.Tag = "AutoField"
        Me.SupplierID.Text = "ClientID"
        Me.SupplierID.Visible = False
        '
        'ParentLabel
        '
        Me.ParentLabel.AutoSize = True
        Me.ParentLabel.Location = New System.Drawing.Point(15, 45)
        Me.ParentLabel.Name = "ParentLabel"
        Me.ParentLabel.Size = New System.Drawing.Size(43, 14)
        Me.ParentLabel.TabIndex = 28
        Me.ParentLabel.Text = "Parent"
        '
        'Supplier
        '
        Me.Supplier.Location = New System.Drawing.Point(78, 11)
        Me.Supplier.Margin = New System.Windows.Forms.Padding(5)
        Me.Supplier.MaxLength = 100
        Me.Supplier.Name = "Supplier"
        Me.Supplier.Size = New System.Drawing.Size(300, 22)
        Me.Supplier.TabIndex = 0
        Me.Supplier.Tag = "TextField"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 13)
        Me.Label1.Margin = New System.Windows.Forms.Padding(5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(50, 14)
        Me.Label1.TabIndex = 26
        Me.Label1.Text = "Supplier"
        '
        'SupplierTab
        '
        Me.SupplierTab.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.SupplierTab.Controls.Add(Me.DetailsTab)
        Me.SupplierTab.Controls.Add(Me.CommentsTab)
        Me.SupplierTab.Controls.Add(Me.TasksTab)
        Me.SupplierTab.ItemSize = New System.Drawing.Size(260, 19)
        Me.SupplierTab.Location = New System.Drawing.Point(15, 77)
        Me.SupplierTab.Name = "SupplierTab"
        Me.SupplierTab.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.SupplierTab.SelectedIndex = 0
        Me.SupplierTab.Size = New System.Drawing.Size(804, 335)
        Me.SupplierTab.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.SupplierTab.TabIndex = 25
        '
        'DetailsTab
        '
        Me.DetailsTab.Controls.Add(Me.CTypeLabel)
        Me.DetailsTab.Controls.Add(Me.TheCType)
        Me.DetailsTab.Controls.Add(Me.Label6)
        Me.DetailsTab.Controls.Add(Me.Terms)
        Me.DetailsTab.Controls.Add(Me.Web)
        Me.DetailsTab.Controls.Add(Me.Label5)
        Me.DetailsTab.Controls.Add(Me.OrderPhone)
        Me.DetailsTab.Controls.Add(Me.Label4)
        Me.DetailsTab.Controls.Add(Me.SetEmailBut)
        Me.DetailsTab.Controls.Add(Me.Email)
        Me.DetailsTab.Controls.Add(Me.Label3)
        Me.DetailsTab.Controls.Add(Me.MobileTitle)
        Me.DetailsTab.Controls.Add(Me.IsHidden)
        Me.DetailsTab.Controls.Add(Me.SetPhoneBut)
        Me.DetailsTab.Controls.Add(Me.AddressTab)
        Me.DetailsTab.Controls.Add(Me.Fax)
        Me.DetailsTab.Controls.Add(Me.Label11)
        Me.DetailsTab.Controls.Add(Me.Phone)
        Me.DetailsTab.Controls.Add(Me.Label10)
        Me.DetailsTab.Controls.Add(Me.ABN)
        Me.DetailsTab.Controls.Add(Me.ABNLabel)
        Me.DetailsTab.Controls.Add(Me.Contact)
        Me.DetailsTab.Controls.Add(Me.ContactLabel)
        Me.DetailsTab.Controls.Add(Me.AccountNumber)
        Me.DetailsTab.Controls.Add(Me.FirstNameLabel)
        Me.DetailsTab.Location = New System.Drawing.Point(4, 23)
        Me.DetailsTab.Name = "DetailsTab"
        Me.DetailsTab.Padding = New System.Windows.Forms.Padding(3)
        Me.DetailsTab.Size = New System.Drawing.Size(796, 308)
        Me.DetailsTab.TabIndex = 0
        Me.DetailsTab.Text = "Details"
        Me.DetailsTab.UseVisualStyleBackColor = True
        '
        'CTypeLabel
        '
        Me.CTypeLabel.AutoSize = True
        Me.CTypeLabel.Location = New System.Drawing.Point(15, 273)
        Me.CTypeLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.CTypeLabel.Name = "CTypeLabel"
        Me.CTypeLabel.Size = New System.Drawing.Size(94, 14)
        Me.CTypeLabel.TabIndex = 53
        Me.CTypeLabel.Text = "Contractor type"
        Me.CTypeLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'TheCType
        '
        Me.TheCType.FormattingEnabled = True
        Me.TheCType.Items.AddRange(New Object() {"Cash", "7 days", "14 days", "21 days", "30 days", "30 days EOM"})
        Me.TheCType.Location = New System.Drawing.Point(120, 270)
        Me.TheCType.MaxLength = 50
        Me.TheCType.Name = "TheCType"
        Me.TheCType.Size = New System.Drawing.Size(235, 22)
        Me.TheCType.TabIndex = 9
        Me.TheCType.Tag = "TextField"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(15, 241)
        Me.Label6.Margin = New System.Windows.Forms.Padding(5)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(41, 14)
        Me.Label6.TabIndex = 51
        Me.Label6.Text = "Terms"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Terms
        '
        Me.Terms.FormattingEnabled = True
        Me.Terms.Items.AddRange(New Object() {"Cash", "Cash on delivery", "7 days", "14 days", "21 days", "30 days", "30 days EOM"})
        Me.Terms.Location = New System.Drawing.Point(83, 238)
        Me.Terms.Name = "Terms"
        Me.Terms.Size = New System.Drawing.Size(123, 22)
        Me.Terms.TabIndex = 8
        Me.Terms.Tag = "TextField"
        '
        'Web
        '
        Me.Web.Location = New System.Drawing.Point(83, 174)
        Me.Web.Margin = New System.Windows.Forms.Padding(5)
        Me.Web.MaxLength = 100
        Me.Web.Name = "Web"
        Me.Web.Size = New System.Drawing.Size(333, 22)
        Me.Web.TabIndex = 6
        Me.Web.Tag = "TextField"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(15, 178)
        Me.Label5.Margin = New System.Windows.Forms.Padding(5)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(52, 14)
        Me.Label5.TabIndex = 48
        Me.Label5.Text = "Website"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'OrderPhone
        '
        Me.OrderPhone.Location = New System.Drawing.Point(294, 141)
        Me.OrderPhone.Margin = New System.Windows.Forms.Padding(5)
        Me.OrderPhone.MaxLength = 100
        Me.OrderPhone.Name = "OrderPhone"
        Me.OrderPhone.Size = New System.Drawing.Size(123, 22)
        Me.OrderPhone.TabIndex = 5
        Me.OrderPhone.Tag = "TextField"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(243, 144)
        Me.Label4.Margin = New System.Windows.Forms.Padding(5)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(43, 14)
        Me.Label4.TabIndex = 46
        Me.Label4.Text = "Orders"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'SetEmailBut
        '
        Me.SetEmailBut.Location = New System.Drawing.Point(379, 205)
        Me.SetEmailBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SetEmailBut.Name = "SetEmailBut"
        Me.SetEmailBut.Size = New System.Drawing.Size(38, 24)
        Me.SetEmailBut.TabIndex = 45
        Me.SetEmailBut.Text = "..."
        Me.SetEmailBut.UseVisualStyleBackColor = True
        '
        'Email
        '
        Me.Email.Location = New System.Drawing.Point(83, 206)
        Me.Email.Margin = New System.Windows.Forms.Padding(5)
        Me.Email.MaxLength = 100
        Me.Email.Name = "Email"
        Me.Email.Size = New System.Drawing.Size(296, 22)
        Me.Email.TabIndex = 7
        Me.Email.Tag = "TextField"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(15, 210)
        Me.Label3.Margin = New System.Windows.Forms.Padding(5)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(34, 14)
        Me.Label3.TabIndex = 43
        Me.Label3.Text = "Email"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'MobileTitle
        '
        Me.MobileTitle.AutoSize = True
        Me.MobileTitle.Location = New System.Drawing.Point(258, 115)
        Me.MobileTitle.Name = "MobileTitle"
        Me.MobileTitle.Size = New System.Drawing.Size(19, 14)
        Me.MobileTitle.TabIndex = 42
        Me.MobileTitle.Text = "..."
        '
        'IsHidden
        '
        Me.IsHidden.AutoSize = True
        Me.IsHidden.Location = New System.Drawing.Point(348, 240)
        Me.IsHidden.Name = "IsHidden"
        Me.IsHidden.Size = New System.Drawing.Size(69, 18)
        Me.IsHidden.TabIndex = 37
        Me.IsHidden.Tag = "CheckField"
        Me.IsHidden.Text = "Inactive"
        Me.IsHidden.UseVisualStyleBackColor = True
        '
        'SetPhoneBut
        '
        Me.SetPhoneBut.Location = New System.Drawing.Point(206, 108)
        Me.SetPhoneBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SetPhoneBut.Name = "SetPhoneBut"
        Me.SetPhoneBut.Size = New System.Drawing.Size(38, 24)
        Me.SetPhoneBut.TabIndex = 35
        Me.SetPhoneBut.Text = "..."
        Me.SetPhoneBut.UseVisualStyleBackColor = True
        '
        'AddressTab
        '
        Me.AddressTab.Controls.Add(Me.ATab1)
        Me.AddressTab.Controls.Add(Me.ATab2)
        Me.AddressTab.ItemSize = New System.Drawing.Size(170, 19)
        Me.AddressTab.Location = New System.Drawing.Point(437, 12)
        Me.AddressTab.Name = "AddressTab"
        Me.AddressTab.SelectedIndex = 0
        Me.AddressTab.Size = New System.Drawing.Size(344, 279)
        Me.AddressTab.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.AddressTab.TabIndex = 33
        '
        'ATab1
        '
        Me.ATab1.Controls.Add(Me.GoogleMapsBut)
        Me.ATab1.Controls.Add(Me.LookupBut)
        Me.ATab1.Controls.Add(Me.UseParent)
        Me.ATab1.Controls.Add(Me.State)
        Me.ATab1.Controls.Add(Me.Address)
        Me.ATab1.Controls.Add(Me.PostCode)
        Me.ATab1.Controls.Add(Me.Label16)
        Me.ATab1.Controls.Add(Me.Label15)
        Me.ATab1.Controls.Add(Me.Suburb)
        Me.ATab1.Controls.Add(Me.Label14)
        Me.ATab1.Location = New System.Drawing.Point(4, 23)
        Me.ATab1.Name = "ATab1"
        Me.ATab1.Padding = New System.Windows.Forms.Padding(3)
        Me.ATab1.Size = New System.Drawing.Size(336, 252)
        Me.ATab1.TabIndex = 0
        Me.ATab1.Text = "Address"
        Me.ATab1.UseVisualStyleBackColor = True
        '
        'GoogleMapsBut
        '
        Me.GoogleMapsBut.Image = CType(resources.GetObject("GoogleMapsBut.Image"), System.Drawing.Image)
        Me.GoogleMapsBut.Location = New System.Drawing.Point(270, 201)
        Me.GoogleMapsBut.Name = "GoogleMapsBut"
        Me.GoogleMapsBut.Size = New System.Drawing.Size(40, 35)
        Me.GoogleMapsBut.TabIndex = 6
        Me.GoogleMapsBut.UseVisualStyleBackColor = True
        '
        'LookupBut
        '
        Me.LookupBut.Image = CType(resources.GetObject("LookupBut.Image"), System.Drawing.Image)
        Me.LookupBut.Location = New System.Drawing.Point(270, 160)
        Me.LookupBut.Name = "LookupBut"
        Me.LookupBut.Size = New System.Drawing.Size(40, 35)
        Me.LookupBut.TabIndex = 5
        Me.LookupBut.UseVisualStyleBackColor = True
        '
        'UseParent
        '
        Me.UseParent.AutoSize = True
        Me.UseParent.Location = New System.Drawing.Point(25, 225)
        Me.UseParent.Name = "UseParent"
        Me.UseParent.Size = New System.Drawing.Size(131, 18)
        Me.UseParent.TabIndex = 4
        Me.UseParent.Tag = "CheckField"
        Me.UseParent.Text = "Use parent address"
        Me.UseParent.UseVisualStyleBackColor = True
        '
        'State
        '
        Me.State.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.State.FormattingEnabled = True
        Me.State.Items.AddRange(New Object() {"ACT", "NSW", "NT", "QLD", "SA", "TAS", "VIC", "WA"})
        Me.State.Location = New System.Drawing.Point(147, 160)
        Me.State.Name = "State"
        Me.State.Size = New System.Drawing.Size(82, 22)
        Me.State.TabIndex = 2
        Me.State.Tag = "TextField"
        '
        'Address
        '
        Me.Address.Location = New System.Drawing.Point(22, 12)
        Me.Address.Margin = New System.Windows.Forms.Padding(5)
        Me.Address.MaxLength = 100
        Me.Address.Multiline = True
        Me.Address.Name = "Address"
        Me.Address.Size = New System.Drawing.Size(288, 104)
        Me.Address.TabIndex = 0
        Me.Address.Tag = "TextField"
        '
        'PostCode
        '
        Me.PostCode.Location = New System.Drawing.Point(147, 192)
        Me.PostCode.Margin = New System.Windows.Forms.Padding(5)
        Me.PostCode.MaxLength = 100
        Me.PostCode.Name = "PostCode"
        Me.PostCode.Size = New System.Drawing.Size(82, 22)
        Me.PostCode.TabIndex = 3
        Me.PostCode.Tag = "TextField"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(82, 195)
        Me.Label16.Margin = New System.Windows.Forms.Padding(5)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(58, 14)
        Me.Label16.TabIndex = 21
        Me.Label16.Text = "Postcode"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(103, 163)
        Me.Label15.Margin = New System.Windows.Forms.Padding(5)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(37, 14)
        Me.Label15.TabIndex = 19
        Me.Label15.Text = "State"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Suburb
        '
        Me.Suburb.Location = New System.Drawing.Point(147, 128)
        Me.Suburb.Margin = New System.Windows.Forms.Padding(5)
        Me.Suburb.MaxLength = 100
        Me.Suburb.Name = "Suburb"
        Me.Suburb.Size = New System.Drawing.Size(163, 22)
        Me.Suburb.TabIndex = 1
        Me.Suburb.Tag = "TextField"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(94, 131)
        Me.Label14.Margin = New System.Windows.Forms.Padding(5)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(46, 14)
        Me.Label14.TabIndex = 17
        Me.Label14.Text = "Suburb"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ATab2
        '
        Me.ATab2.Controls.Add(Me.GoogleMapsBut2)
        Me.ATab2.Controls.Add(Me.LookupBut2)
        Me.ATab2.Controls.Add(Me.UseAddress)
        Me.ATab2.Controls.Add(Me.BillingState)
        Me.ATab2.Controls.Add(Me.BillingAddress)
        Me.ATab2.Controls.Add(Me.BillingPostCode)
        Me.ATab2.Controls.Add(Me.Label17)
        Me.ATab2.Controls.Add(Me.Label18)
        Me.ATab2.Controls.Add(Me.BillingSuburb)
        Me.ATab2.Controls.Add(Me.Label19)
        Me.ATab2.Location = New System.Drawing.Point(4, 23)
        Me.ATab2.Name = "ATab2"
        Me.ATab2.Padding = New System.Windows.Forms.Padding(3)
        Me.ATab2.Size = New System.Drawing.Size(336, 252)
        Me.ATab2.TabIndex = 1
        Me.ATab2.Text = "Billing Address"
        Me.ATab2.UseVisualStyleBackColor = True
        '
        'GoogleMapsBut2
        '
        Me.GoogleMapsBut2.Image = CType(resources.GetObject("GoogleMapsBut2.Image"), System.Drawing.Image)
        Me.GoogleMapsBut2.Location = New System.Drawing.Point(270, 201)
        Me.GoogleMapsBut2.Name = "GoogleMapsBut2"
        Me.GoogleMapsBut2.Size = New System.Drawing.Size(40, 35)
        Me.GoogleMapsBut2.TabIndex = 48
        Me.GoogleMapsBut2.UseVisualStyleBackColor = True
        '
        'LookupBut2
        '
        Me.LookupBut2.Image = CType(resources.GetObject("LookupBut2.Image"), System.Drawing.Image)
        Me.LookupBut2.Location = New System.Drawing.Point(270, 160)
        Me.LookupBut2.Name = "LookupBut2"
        Me.LookupBut2.Size = New System.Drawing.Size(40, 35)
        Me.LookupBut2.TabIndex = 47
        Me.LookupBut2.UseVisualStyleBackColor = True
        '
        'UseAddress
        '
        Me.UseAddress.AutoSize = True
        Me.UseAddress.Location = New System.Drawing.Point(25, 225)
        Me.UseAddress.Name = "UseAddress"
        Me.UseAddress.Size = New System.Drawing.Size(116, 18)
        Me.UseAddress.TabIndex = 46
        Me.UseAddress.Tag = "CheckField"
        Me.UseAddress.Text = "Same as address"
        Me.UseAddress.UseVisualStyleBackColor = True
        '
        'BillingState
        '
        Me.BillingState.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.BillingState.FormattingEnabled = True
        Me.BillingState.Items.AddRange(New Object() {"ACT", "NSW", "NT", "QLD", "SA", "TAS", "VIC", "WA"})
        Me.BillingState.Location = New System.Drawing.Point(147, 160)
        Me.BillingState.Name = "BillingState"
        Me.BillingState.Size = New System.Drawing.Size(82, 22)
        Me.BillingState.TabIndex = 45
        Me.BillingState.Tag = "TextField"
        '
        'BillingAddress
        '
        Me.BillingAddress.Location = New System.Drawing.Point(22, 12)
        Me.BillingAddress.Margin = New System.Windows.Forms.Padding(5)
        Me.BillingAddress.MaxLength = 100
        Me.BillingAddress.Multiline = True
        Me.BillingAddress.Name = "BillingAddress"
        Me.BillingAddress.Size = New System.Drawing.Size(288, 104)
        Me.BillingAddress.TabIndex = 44
        Me.BillingAddress.Tag = "TextField"
        '
        'BillingPostCode
        '
        Me.BillingPostCode.Location = New System.Drawing.Point(147, 192)
        Me.BillingPostCode.Margin = New System.Windows.Forms.Padding(5)
        Me.BillingPostCode.MaxLength = 100
        Me.BillingPostCode.Name = "BillingPostCode"
        Me.BillingPostCode.Size = New System.Drawing.Size(82, 22)
        Me.BillingPostCode.TabIndex = 43
        Me.BillingPostCode.Tag = "TextField"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(82, 195)
        Me.Label17.Margin = New System.Windows.Forms.Padding(5)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(58, 14)
        Me.Label17.TabIndex = 42
        Me.Label17.Text = "Postcode"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(103, 163)
        Me.Label18.Margin = New System.Windows.Forms.Padding(5)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(37, 14)
        Me.Label18.TabIndex = 41
        Me.Label18.Text = "State"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'BillingSuburb
        '
        Me.BillingSuburb.Location = New System.Drawing.Point(147, 128)
        Me.BillingSuburb.Margin = New System.Windows.Forms.Padding(5)
        Me.BillingSuburb.MaxLength = 100
        Me.BillingSuburb.Name = "BillingSuburb"
        Me.BillingSuburb.Size = New System.Drawing.Size(163, 22)
        Me.BillingSuburb.TabIndex = 40
        Me.BillingSuburb.Tag = "TextField"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(94, 131)
        Me.Label19.Margin = New System.Windows.Forms.Padding(5)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(46, 14)
        Me.Label19.TabIndex = 39
        Me.Label19.Text = "Suburb"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Fax
        '
        Me.Fax.Location = New System.Drawing.Point(83, 141)
        Me.Fax.Margin = New System.Windows.Forms.Padding(5)
        Me.Fax.MaxLength = 100
        Me.Fax.Name = "Fax"
        Me.Fax.Size = New System.Drawing.Size(123, 22)
        Me.Fax.TabIndex = 4
        Me.Fax.Tag = "TextField"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(15, 144)
        Me.Label11.Margin = New System.Windows.Forms.Padding(5)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(25, 14)
        Me.Label11.TabIndex = 27
        Me.Label11.Text = "Fax"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Phone
        '
        Me.Phone.Location = New System.Drawing.Point(83, 109)
        Me.Phone.Margin = New System.Windows.Forms.Padding(5)
        Me.Phone.MaxLength = 100
        Me.Phone.Name = "Phone"
        Me.Phone.Size = New System.Drawing.Size(123, 22)
        Me.Phone.TabIndex = 3
        Me.Phone.Tag = "TextField"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(15, 113)
        Me.Label10.Margin = New System.Windows.Forms.Padding(5)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(42, 14)
        Me.Label10.TabIndex = 25
        Me.Label10.Text = "Phone"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ABN
        '
        Me.ABN.Location = New System.Drawing.Point(83, 77)
        Me.ABN.Margin = New System.Windows.Forms.Padding(5)
        Me.ABN.MaxLength = 100
        Me.ABN.Name = "ABN"
        Me.ABN.Size = New System.Drawing.Size(123, 22)
        Me.ABN.TabIndex = 2
        Me.ABN.Tag = "TextField"
        '
        'ABNLabel
        '
        Me.ABNLabel.AutoSize = True
        Me.ABNLabel.Location = New System.Drawing.Point(15, 80)
        Me.ABNLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.ABNLabel.Name = "ABNLabel"
        Me.ABNLabel.Size = New System.Drawing.Size(30, 14)
        Me.ABNLabel.TabIndex = 19
        Me.ABNLabel.Text = "ABN"
        Me.ABNLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Contact
        '
        Me.Contact.Location = New System.Drawing.Point(83, 45)
        Me.Contact.Margin = New System.Windows.Forms.Padding(5)
        Me.Contact.MaxLength = 100
        Me.Contact.Name = "Contact"
        Me.Contact.Size = New System.Drawing.Size(123, 22)
        Me.Contact.TabIndex = 1
        Me.Contact.Tag = "TextField"
        '
        'ContactLabel
        '
        Me.ContactLabel.AutoSize = True
        Me.ContactLabel.Location = New System.Drawing.Point(15, 48)
        Me.ContactLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.ContactLabel.Name = "ContactLabel"
        Me.ContactLabel.Size = New System.Drawing.Size(50, 14)
        Me.ContactLabel.TabIndex = 15
        Me.ContactLabel.Text = "Contact"
        Me.ContactLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'AccountNumber
        '
        Me.AccountNumber.Location = New System.Drawing.Point(83, 13)
        Me.AccountNumber.Margin = New System.Windows.Forms.Padding(5)
        Me.AccountNumber.MaxLength = 100
        Me.AccountNumber.Name = "AccountNumber"
        Me.AccountNumber.Size = New System.Drawing.Size(123, 22)
        Me.AccountNumber.TabIndex = 0
        Me.AccountNumber.Tag = "TextField"
        '
        'FirstNameLabel
        '
        Me.FirstNameLabel.AutoSize = True
        Me.FirstNameLabel.Location = New System.Drawing.Point(15, 16)
        Me.FirstNameLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.FirstNameLabel.Name = "FirstNameLabel"
        Me.FirstNameLabel.Size = New System.Drawing.Size(53, 14)
        Me.FirstNameLabel.TabIndex = 13
        Me.FirstNameLabel.Text = "Account"
        Me.FirstNameLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CommentsTab
        '
        Me.CommentsTab.Controls.Add(Me.GroupBox16)
        Me.CommentsTab.Controls.Add(Me.HaveComments)
        Me.CommentsTab.Controls.Add(Me.Comments)
        Me.CommentsTab.Location = New System.Drawing.Point(4, 23)
        Me.CommentsTab.Name = "CommentsTab"
        Me.CommentsTab.Size = New System.Drawing.Size(796, 308)
        Me.CommentsTab.TabIndex = 4
        Me.CommentsTab.Text = "Bank details && comments"
        Me.CommentsTab.UseVisualStyleBackColor = True
        '
        'GroupBox16
        '
        Me.GroupBox16.Controls.Add(Me.Label35)
        Me.GroupBox16.Controls.Add(Me.Label34)
        Me.GroupBox16.Controls.Add(Me.BankAccountNumber)
        Me.GroupBox16.Controls.Add(Me.BankBSB)
        Me.GroupBox16.Controls.Add(Me.BankName)
        Me.GroupBox16.Controls.Add(Me.Label21)
        Me.GroupBox16.Controls.Add(Me.Label33)
        Me.GroupBox16.Controls.Add(Me.BankAccountName)
        Me.GroupBox16.Location = New System.Drawing.Point(19, 18)
        Me.GroupBox16.Name = "GroupBox16"
        Me.GroupBox16.Padding = New System.Windows.Forms.Padding(6, 3, 3, 3)
        Me.GroupBox16.Size = New System.Drawing.Size(373, 140)
        Me.GroupBox16.TabIndex = 21
        Me.GroupBox16.TabStop = False
        Me.GroupBox16.Text = "Banking details"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(12, 108)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(99, 14)
        Me.Label35.TabIndex = 48
        Me.Label35.Text = "Account number"
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(12, 80)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(74, 14)
        Me.Label34.TabIndex = 47
        Me.Label34.Text = "BSB number"
        '
        'BankAccountNumber
        '
        Me.BankAccountNumber.Location = New System.Drawing.Point(116, 105)
        Me.BankAccountNumber.MaxLength = 20
        Me.BankAccountNumber.Name = "BankAccountNumber"
        Me.BankAccountNumber.Size = New System.Drawing.Size(244, 22)
        Me.BankAccountNumber.TabIndex = 43
        Me.BankAccountNumber.Tag = "TextField"
        '
        'BankBSB
        '
        Me.BankBSB.Location = New System.Drawing.Point(116, 77)
        Me.BankBSB.MaxLength = 20
        Me.BankBSB.Name = "BankBSB"
        Me.BankBSB.Size = New System.Drawing.Size(244, 22)
        Me.BankBSB.TabIndex = 42
        Me.BankBSB.Tag = "TextField"
        '
        'BankName
        '
        Me.BankName.Location = New System.Drawing.Point(116, 49)
        Me.BankName.MaxLength = 20
        Me.BankName.Name = "BankName"
        Me.BankName.Size = New System.Drawing.Size(244, 22)
        Me.BankName.TabIndex = 37
        Me.BankName.Tag = "TextField"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(12, 52)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(33, 14)
        Me.Label21.TabIndex = 33
        Me.Label21.Text = "Bank"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(12, 24)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(87, 14)
        Me.Label33.TabIndex = 32
        Me.Label33.Text = "Account name"
        '
        'BankAccountName
        '
        Me.BankAccountName.Location = New System.Drawing.Point(116, 21)
        Me.BankAccountName.MaxLength = 20
        Me.BankAccountName.Name = "BankAccountName"
        Me.BankAccountName.Size = New System.Drawing.Size(244, 22)
        Me.BankAccountName.TabIndex = 29
        Me.BankAccountName.Tag = "TextField"
        '
        'HaveComments
        '
        Me.HaveComments.Location = New System.Drawing.Point(513, 136)
        Me.HaveComments.Margin = New System.Windows.Forms.Padding(5)
        Me.HaveComments.MaxLength = 100
        Me.HaveComments.Name = "HaveComments"
        Me.HaveComments.Size = New System.Drawing.Size(99, 22)
        Me.HaveComments.TabIndex = 20
        Me.HaveComments.Tag = "NumberField"
        Me.HaveComments.Text = "HaveComments"
        Me.HaveComments.Visible = False
        '
        'Comments
        '
        Me.Comments.Location = New System.Drawing.Point(420, 18)
        Me.Comments.Multiline = True
        Me.Comments.Name = "Comments"
        Me.Comments.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Comments.Size = New System.Drawing.Size(357, 269)
        Me.Comments.TabIndex = 0
        Me.Comments.Tag = "TextField"
        '
        'TasksTab
        '
        Me.TasksTab.Controls.Add(Me.TaskGrid)
        Me.TasksTab.Location = New System.Drawing.Point(4, 23)
        Me.TasksTab.Name = "TasksTab"
        Me.TasksTab.Size = New System.Drawing.Size(796, 308)
        Me.TasksTab.TabIndex = 3
        Me.TasksTab.Text = "Tasks"
        Me.TasksTab.UseVisualStyleBackColor = True
        '
        'TaskGrid
        '
        Me.TaskGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TaskGrid.DefaultAutoGroupRow.Height = 19
        Me.TaskGrid.DefaultCol.AllowMoving = False
        Me.TaskGrid.DefaultRow.Height = 19
        Me.TaskGrid.DefaultRow.NormalCellHeight = 19
        Me.TaskGrid.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.TaskGrid.Header.Height = 18
        Me.TaskGrid.Location = New System.Drawing.Point(19, 18)
        Me.TaskGrid.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TaskGrid.Name = "TaskGrid"
        Me.TaskGrid.ReadOnly = True
        Me.TaskGrid.RowMode = True
        Me.TaskGrid.Size = New System.Drawing.Size(755, 274)
        Me.TaskGrid.TabIndex = 7
        '
        'IsSystem
        '
        Me.IsSystem.AutoSize = True
        Me.IsSystem.Location = New System.Drawing.Point(181, 506)
        Me.IsSystem.Name = "IsSystem"
        Me.IsSystem.Size = New System.Drawing.Size(66, 18)
        Me.IsSystem.TabIndex = 41
        Me.IsSystem.Tag = "CheckField"
        Me.IsSystem.Text = "System"
        Me.IsSystem.UseVisualStyleBackColor = True
        Me.IsSystem.Visible = False
        '
        'ChooseCatBut
        '
        Me.ChooseCatBut.Location = New System.Drawing.Point(771, 40)
        Me.ChooseCatBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ChooseCatBut.Name = "ChooseCatBut"
        Me.ChooseCatBut.Size = New System.Drawing.Size(38, 24)
        Me.ChooseCatBut.TabIndex = 34
        Me.ChooseCatBut.Text = "..."
        Me.ChooseCatBut.UseVisualStyleBackColor = True
        '
        'FullCategory
        '
        Me.FullCategory.Location = New System.Drawing.Point(471, 41)
        Me.FullCategory.Margin = New System.Windows.Forms.Padding(5)
        Me.FullCategory.MaxLength = 100
        Me.FullCategory.Name = "FullCategory"
        Me.FullCategory.ReadOnly = True
        Me.FullCategory.Size = New System.Drawing.Size(300, 22)
        Me.FullCategory.TabIndex = 4
        Me.FullCategory.Tag = "Category_TextField"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(412, 45)
        Me.Label13.Margin = New System.Windows.Forms.Padding(5)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(56, 14)
        Me.Label13.TabIndex = 31
        Me.Label13.Text = "Category"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBut.Image = CType(resources.GetObject("OKBut.Image"), System.Drawing.Image)
        Me.OKBut.Location = New System.Drawing.Point(740, 426)
        Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 67)
        Me.OKBut.TabIndex = 10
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
        Me.CancelBut.Location = New System.Drawing.Point(13, 426)
        Me.CancelBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.Size = New System.Drawing.Size(78, 67)
        Me.CancelBut.TabIndex = 5
        Me.CancelBut.TabStop = False
        Me.CancelBut.Text = "Cancel"
        Me.CancelBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CancelBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CancelBut.UseMnemonic = False
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'Code
        '
        Me.Code.Location = New System.Drawing.Point(471, 11)
        Me.Code.Margin = New System.Windows.Forms.Padding(5)
        Me.Code.MaxLength = 100
        Me.Code.Name = "Code"
        Me.Code.Size = New System.Drawing.Size(89, 22)
        Me.Code.TabIndex = 1
        Me.Code.Tag = "TextField"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(412, 13)
        Me.Label2.Margin = New System.Windows.Forms.Padding(5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(35, 14)
        Me.Label2.TabIndex = 34
        Me.Label2.Text = "Code"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'CapNo
        '
        Me.CapNo.Location = New System.Drawing.Point(682, 10)
        Me.CapNo.Margin = New System.Windows.Forms.Padding(5)
        Me.CapNo.MaxLength = 100
        Me.CapNo.Name = "CapNo"
        Me.CapNo.Size = New System.Drawing.Size(89, 22)
        Me.CapNo.TabIndex = 2
        Me.CapNo.Tag = "TextField"
        '
        'CapNoLabel
        '
        Me.CapNoLabel.Location = New System.Drawing.Point(593, 12)
        Me.CapNoLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.CapNoLabel.Name = "CapNoLabel"
        Me.CapNoLabel.Size = New System.Drawing.Size(79, 14)
        Me.CapNoLabel.TabIndex = 42
        Me.CapNoLabel.Text = "Supplier#"
        Me.CapNoLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'SubCombo
        '
        Me.SubCombo.DropDownHeight = 500
        Me.SubCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SubCombo.IntegralHeight = False
        Me.SubCombo.Location = New System.Drawing.Point(78, 41)
        Me.SubCombo.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SubCombo.Name = "SubCombo"
        Me.SubCombo.Size = New System.Drawing.Size(300, 22)
        Me.SubCombo.TabIndex = 3
        '
        'DeleteBut
        '
        Me.DeleteBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.DeleteBut.Image = CType(resources.GetObject("DeleteBut.Image"), System.Drawing.Image)
        Me.DeleteBut.Location = New System.Drawing.Point(505, 426)
        Me.DeleteBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.DeleteBut.Name = "DeleteBut"
        Me.DeleteBut.Size = New System.Drawing.Size(78, 67)
        Me.DeleteBut.TabIndex = 9
        Me.DeleteBut.Text = "Delete"
        Me.DeleteBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.DeleteBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.DeleteBut.UseVisualStyleBackColor = True
        '
        'TaskBut
        '
        Me.TaskBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.TaskBut.Image = CType(resources.GetObject("TaskBut.Image"), System.Drawing.Image)
        Me.TaskBut.Location = New System.Drawing.Point(419, 426)
        Me.TaskBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TaskBut.Name = "TaskBut"
        Me.TaskBut.Size = New System.Drawing.Size(78, 67)
        Me.TaskBut.TabIndex = 8
        Me.TaskBut.Text = "Task"
        Me.TaskBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.TaskBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.TaskBut.UseVisualStyleBackColor = True
        '
        'NoteBut
        '
        Me.NoteBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.NoteBut.Image = CType(resources.GetObject("NoteBut.Image"), System.Drawing.Image)
        Me.NoteBut.Location = New System.Drawing.Point(333, 426)
        Me.NoteBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.NoteBut.Name = "NoteBut"
        Me.NoteBut.Size = New System.Drawing.Size(78, 67)
        Me.NoteBut.TabIndex = 7
        Me.NoteBut.Text = "Note"
        Me.NoteBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.NoteBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.NoteBut.UseVisualStyleBackColor = True
        '
        'HistBut
        '
        Me.HistBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.HistBut.Image = CType(resources.GetObject("HistBut.Image"), System.Drawing.Image)
        Me.HistBut.Location = New System.Drawing.Point(247, 426)
        Me.HistBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.HistBut.Name = "HistBut"
        Me.HistBut.Size = New System.Drawing.Size(78, 67)
        Me.HistBut.TabIndex = 6
        Me.HistBut.Text = "History"
        Me.HistBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.HistBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.HistBut.UseVisualStyleBackColor = True
        '
        'SupplierDetailsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(831, 505)
        Me.Controls.Add(Me.DeleteBut)
        Me.Controls.Add(Me.TaskBut)
        Me.Controls.Add(Me.NoteBut)
        Me.Controls.Add(Me.HistBut)
        Me.Controls.Add(Me.SubCombo)
        Me.Controls.Add(Me.CapNo)
        Me.Controls.Add(Me.CapNoLabel)
        Me.Controls.Add(Me.Code)
        Me.Controls.Add(Me.IsSystem)
        Me.Controls.Add(Me.ChooseCatBut)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.CategoryID)
        Me.Controls.Add(Me.FullCategory)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.SubOfID)
        Me.Controls.Add(Me.SupplierID)
        Me.Controls.Add(Me.ParentLabel)
        Me.Controls.Add(Me.Supplier)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.SupplierTab)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.CancelBut)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SupplierDetailsForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Supplier details"
        Me.SupplierTab.ResumeLayout(False)
        Me.DetailsTab.ResumeLayout(False)
        Me.DetailsTab.PerformLayout()
        Me.AddressTab.ResumeLayout(False)
        Me.ATab1.ResumeLayout(False)
        Me.ATab1.PerformLayout()
        Me.ATab2.ResumeLayout(False)
        Me.ATab2.PerformLayout()
        Me.CommentsTab.ResumeLayout(False)
        Me.CommentsTab.PerformLayout()
        Me.GroupBox16.ResumeLayout(False)
        Me.GroupBox16.PerformLayout()
        Me.TasksTab.ResumeLayout(False)
        CType(Me.TaskGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CategoryID As TextBox
    Friend WithEvents SubOfID As TextBox
    Friend WithEvents SupplierID As TextBox
    Friend WithEvents ParentLabel As Label
    Friend WithEvents Supplier As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents SupplierTab As TabControl
    Friend WithEvents DetailsTab As TabPage
    Friend WithEvents MobileTitle As Label
    Friend WithEvents IsSystem As CheckBox
    Friend WithEvents IsHidden As CheckBox
    Friend WithEvents SetPhoneBut As Button
    Friend WithEvents ChooseCatBut As Button
    Friend WithEvents AddressTab As TabControl
    Friend WithEvents ATab1 As TabPage
    Friend WithEvents GoogleMapsBut As Button
    Friend WithEvents LookupBut As Button
    Friend WithEvents UseParent As CheckBox
    Friend WithEvents State As ComboBox
    Friend WithEvents Address As TextBox
    Friend WithEvents PostCode As TextBox
    Friend WithEvents Label16 As Label
    Friend WithEvents Label15 As Label
    Friend WithEvents Suburb As TextBox
    Friend WithEvents Label14 As Label
    Friend WithEvents ATab2 As TabPage
    Friend WithEvents GoogleMapsBut2 As Button
    Friend WithEvents LookupBut2 As Button
    Friend WithEvents UseAddress As CheckBox
    Friend WithEvents BillingState As ComboBox
    Friend WithEvents BillingAddress As TextBox
    Friend WithEvents BillingPostCode As TextBox
    Friend WithEvents Label17 As Label
    Friend WithEvents Label18 As Label
    Friend WithEvents BillingSuburb As TextBox
    Friend WithEvents Label19 As Label
    Friend WithEvents FullCategory As TextBox
    Friend WithEvents Label13 As Label
    Friend WithEvents Fax As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents Phone As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents ABN As TextBox
    Friend WithEvents ABNLabel As Label
    Friend WithEvents Contact As TextBox
    Friend WithEvents ContactLabel As Label
    Friend WithEvents AccountNumber As TextBox
    Friend WithEvents FirstNameLabel As Label
    Friend WithEvents CommentsTab As TabPage
    Friend WithEvents HaveComments As TextBox
    Friend WithEvents Comments As TextBox
    Friend WithEvents TasksTab As TabPage
    Friend WithEvents TaskGrid As TenTec.Windows.iGridLib.iGrid
    Friend WithEvents OKBut As Button
    Friend WithEvents CancelBut As Button
    Friend WithEvents Code As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents CapNo As TextBox
    Friend WithEvents CapNoLabel As Label
    Friend WithEvents SetEmailBut As Button
    Friend WithEvents Email As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Web As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents OrderPhone As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents CTypeLabel As Label
    Friend WithEvents TheCType As ComboBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Terms As ComboBox
    Friend WithEvents SubCombo As ComboBox
    Friend WithEvents DeleteBut As Button
    Friend WithEvents TaskBut As Button
    Friend WithEvents NoteBut As Button
    Friend WithEvents HistBut As Button
    Friend WithEvents GroupBox16 As GroupBox
    Friend WithEvents Label35 As Label
    Friend WithEvents Label34 As Label
    Friend WithEvents BankAccountNumber As TextBox
    Friend WithEvents BankBSB As TextBox
    Friend WithEvents BankName As TextBox
    Friend WithEvents Label21 As Label
    Friend WithEvents Label33 As Label
    Friend WithEvents BankAccountName As TextBox
End Class
