Partial Class ReportOptionsForm
    Inherits MyBaseFormClass

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ReportOptionsForm))
        Me.DateRange = New System.Windows.Forms.GroupBox()
        Me.ChangeEndDateBut = New System.Windows.Forms.Button()
        Me.ChangeStartDateBut = New System.Windows.Forms.Button()
        Me.EndDate = New System.Windows.Forms.TextBox()
        Me.StartDate = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.DateCombo = New System.Windows.Forms.ComboBox()
        Me.OKBut = New System.Windows.Forms.Button()
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.TheReportTitle = New System.Windows.Forms.Label()
        Me.SingleDate = New System.Windows.Forms.GroupBox()
        Me.ChangeTheDateBut = New System.Windows.Forms.Button()
        Me.TheDate = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.AgingFormula = New System.Windows.Forms.GroupBox()
        Me.AgingByAllocation = New System.Windows.Forms.RadioButton()
        Me.AgingByDate = New System.Windows.Forms.RadioButton()
        Me.InvoiceGrouping = New System.Windows.Forms.GroupBox()
        Me.InvoiceShowDetail = New System.Windows.Forms.CheckBox()
        Me.InvoiceGroupBySales = New System.Windows.Forms.CheckBox()
        Me.SpecificClient = New System.Windows.Forms.GroupBox()
        Me.SpecificClientID = New System.Windows.Forms.TextBox()
        Me.SpecificClientLabel = New System.Windows.Forms.Label()
        Me.ChooseSpecificClientBut = New System.Windows.Forms.Button()
        Me.SpecificClientCompany = New System.Windows.Forms.TextBox()
        Me.SalesDetailInvoice = New System.Windows.Forms.GroupBox()
        Me.SDIJobsBut = New System.Windows.Forms.Button()
        Me.SalesDetailInvoiceJobs = New System.Windows.Forms.RadioButton()
        Me.SalesDetailInvoiceDateRange = New System.Windows.Forms.RadioButton()
        Me.Types = New System.Windows.Forms.GroupBox()
        Me.TypeServices = New System.Windows.Forms.CheckBox()
        Me.TypeRebuild = New System.Windows.Forms.CheckBox()
        Me.TypeOther = New System.Windows.Forms.CheckBox()
        Me.TypeBuyIns = New System.Windows.Forms.CheckBox()
        Me.TypeInventory = New System.Windows.Forms.CheckBox()
        Me.TypeCatalog = New System.Windows.Forms.CheckBox()
        Me.Categories = New System.Windows.Forms.GroupBox()
        Me.SelectCategoriesBut = New System.Windows.Forms.Button()
        Me.CategoriesSelected = New System.Windows.Forms.RadioButton()
        Me.CategoriesAll = New System.Windows.Forms.RadioButton()
        Me.ClientCategories = New System.Windows.Forms.GroupBox()
        Me.SelectClientsBut = New System.Windows.Forms.Button()
        Me.ClientCatSelCat = New System.Windows.Forms.RadioButton()
        Me.ClientCatSelClient = New System.Windows.Forms.RadioButton()
        Me.SelectClientCatsBut = New System.Windows.Forms.Button()
        Me.ClientCatAllCat = New System.Windows.Forms.RadioButton()
        Me.ClientCatAllClient = New System.Windows.Forms.RadioButton()
        Me.POTypes = New System.Windows.Forms.GroupBox()
        Me.POTypePOs = New System.Windows.Forms.CheckBox()
        Me.POTypeCredits = New System.Windows.Forms.CheckBox()
        Me.POTypeBills = New System.Windows.Forms.CheckBox()
        Me.Suppliers = New System.Windows.Forms.GroupBox()
        Me.SelectSuppliersBut = New System.Windows.Forms.Button()
        Me.SuppliersSelected = New System.Windows.Forms.RadioButton()
        Me.SuppliersAll = New System.Windows.Forms.RadioButton()
        Me.StockTypes = New System.Windows.Forms.GroupBox()
        Me.STHidden = New System.Windows.Forms.CheckBox()
        Me.STRebuild = New System.Windows.Forms.CheckBox()
        Me.STBuyIn = New System.Windows.Forms.CheckBox()
        Me.STNegative = New System.Windows.Forms.CheckBox()
        Me.STZero = New System.Windows.Forms.CheckBox()
        Me.STPositive = New System.Windows.Forms.CheckBox()
        Me.CurrentHistorical = New System.Windows.Forms.GroupBox()
        Me.ChangeHistoricalDateBut = New System.Windows.Forms.Button()
        Me.HistoricalDate = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CHHistorical = New System.Windows.Forms.RadioButton()
        Me.CHCurrent = New System.Windows.Forms.RadioButton()
        Me.Locations = New System.Windows.Forms.GroupBox()
        Me.SelectLocationsBut = New System.Windows.Forms.Button()
        Me.LocationsSelected = New System.Windows.Forms.RadioButton()
        Me.LocationsAll = New System.Windows.Forms.RadioButton()
        Me.Consignment = New System.Windows.Forms.GroupBox()
        Me.UsePreferredSupplier = New System.Windows.Forms.CheckBox()
        Me.ConsignmentOnly = New System.Windows.Forms.CheckBox()
        Me.Parts = New System.Windows.Forms.GroupBox()
        Me.SelectPartsBut = New System.Windows.Forms.Button()
        Me.PartsSelected = New System.Windows.Forms.RadioButton()
        Me.PartsAll = New System.Windows.Forms.RadioButton()
        Me.Barcode = New System.Windows.Forms.GroupBox()
        Me.BarcodeStartRow = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.BarcodeLabelB = New System.Windows.Forms.RadioButton()
        Me.BarcodeQuantity = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.BarcodeLabelA = New System.Windows.Forms.RadioButton()
        Me.BarcodeList = New System.Windows.Forms.RadioButton()
        Me.Received = New System.Windows.Forms.GroupBox()
        Me.ReceivedFilter = New System.Windows.Forms.CheckBox()
        Me.RecChangeEndDateBut = New System.Windows.Forms.Button()
        Me.RecChangeStartDateBut = New System.Windows.Forms.Button()
        Me.RecEndDate = New System.Windows.Forms.TextBox()
        Me.RecStartDate = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.RecDateCombo = New System.Windows.Forms.ComboBox()
        Me.SelectReceivedBut = New System.Windows.Forms.Button()
        Me.ReceivedSelected = New System.Windows.Forms.RadioButton()
        Me.ReceivedAll = New System.Windows.Forms.RadioButton()
        Me.SupplierInvoices = New System.Windows.Forms.GroupBox()
        Me.SupplierInvoicesSortBy = New System.Windows.Forms.ComboBox()
        Me.SupplierInvoicesUnalloc = New System.Windows.Forms.CheckBox()
        Me.SupplierInvoicesAll = New System.Windows.Forms.RadioButton()
        Me.SupplierInvoicesPaid = New System.Windows.Forms.RadioButton()
        Me.SupplierInvoicesOutstanding = New System.Windows.Forms.RadioButton()
        Me.SubAccounts = New System.Windows.Forms.GroupBox()
        Me.SubAccountsSummarise = New System.Windows.Forms.CheckBox()
        Me.Basis = New System.Windows.Forms.GroupBox()
        Me.BasisCash = New System.Windows.Forms.RadioButton()
        Me.BasisAccrual = New System.Windows.Forms.RadioButton()
        Me.TaxCodes = New System.Windows.Forms.GroupBox()
        Me.SelectTaxCodesBut = New System.Windows.Forms.Button()
        Me.TaxCodesSelected = New System.Windows.Forms.RadioButton()
        Me.TaxCodesAll = New System.Windows.Forms.RadioButton()
        Me.Accounts = New System.Windows.Forms.GroupBox()
        Me.SelectAccountsBut = New System.Windows.Forms.Button()
        Me.AccountsSelected = New System.Windows.Forms.RadioButton()
        Me.AccountsAll = New System.Windows.Forms.RadioButton()
        Me.TransTypes = New System.Windows.Forms.GroupBox()
        Me.TTInvAdjusts = New System.Windows.Forms.CheckBox()
        Me.TTStocktakes = New System.Windows.Forms.CheckBox()
        Me.TTCreditMemos = New System.Windows.Forms.CheckBox()
        Me.TTTransfers = New System.Windows.Forms.CheckBox()
        Me.TTJournals = New System.Windows.Forms.CheckBox()
        Me.TTPayroll = New System.Windows.Forms.CheckBox()
        Me.TTDeposits = New System.Windows.Forms.CheckBox()
        Me.TTSupplierCredits = New System.Windows.Forms.CheckBox()
        Me.TTBillPayments = New System.Windows.Forms.CheckBox()
        Me.TTBills = New System.Windows.Forms.CheckBox()
        Me.TTReceipts = New System.Windows.Forms.CheckBox()
        Me.TTInvoices = New System.Windows.Forms.CheckBox()
        Me.Technicians = New System.Windows.Forms.GroupBox()
        Me.TechsHidden = New System.Windows.Forms.CheckBox()
        Me.SelectTechsBut = New System.Windows.Forms.Button()
        Me.TechsSelected = New System.Windows.Forms.RadioButton()
        Me.TechsAll = New System.Windows.Forms.RadioButton()
        Me.Odometer = New System.Windows.Forms.GroupBox()
        Me.OdometerTo = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.OdometerFrom = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.OdometerRange = New System.Windows.Forms.RadioButton()
        Me.OdometerAny = New System.Windows.Forms.RadioButton()
        Me.ServiceStatus = New System.Windows.Forms.GroupBox()
        Me.ServiceStatusSkipped = New System.Windows.Forms.CheckBox()
        Me.ServiceStatusComp = New System.Windows.Forms.CheckBox()
        Me.ServiceStatusWIP = New System.Windows.Forms.CheckBox()
        Me.ServiceStatusEst = New System.Windows.Forms.CheckBox()
        Me.ServiceStatusBooked = New System.Windows.Forms.CheckBox()
        Me.ServiceStatusDue = New System.Windows.Forms.CheckBox()
        Me.ServiceStatusNo = New System.Windows.Forms.CheckBox()
        Me.Fleet = New System.Windows.Forms.GroupBox()
        Me.FleetSelClientsBut = New System.Windows.Forms.Button()
        Me.FleetSelVehicles = New System.Windows.Forms.RadioButton()
        Me.FleetSelClients = New System.Windows.Forms.RadioButton()
        Me.FleetSelVehiclesBut = New System.Windows.Forms.Button()
        Me.FleetAll = New System.Windows.Forms.RadioButton()
        Me.Services = New System.Windows.Forms.GroupBox()
        Me.SelectServicesBut = New System.Windows.Forms.Button()
        Me.ServicesSelected = New System.Windows.Forms.RadioButton()
        Me.ServicesAll = New System.Windows.Forms.RadioButton()
        Me.Reconciled = New System.Windows.Forms.GroupBox()
        Me.ReconciledNo = New System.Windows.Forms.RadioButton()
        Me.ReconciledYes = New System.Windows.Forms.RadioButton()
        Me.ReconciledAll = New System.Windows.Forms.RadioButton()
        Me.Employees = New System.Windows.Forms.GroupBox()
        Me.EmployeesHidden = New System.Windows.Forms.CheckBox()
        Me.SelectEmployeesBut = New System.Windows.Forms.Button()
        Me.EmployeesSelected = New System.Windows.Forms.RadioButton()
        Me.EmployeesAll = New System.Windows.Forms.RadioButton()
        Me.Jobs = New System.Windows.Forms.GroupBox()
        Me.JobsClosed = New System.Windows.Forms.RadioButton()
        Me.JobsOpen = New System.Windows.Forms.RadioButton()
        Me.JobsAll = New System.Windows.Forms.RadioButton()
        Me.Hours = New System.Windows.Forms.GroupBox()
        Me.HoursCharged = New System.Windows.Forms.RadioButton()
        Me.HoursActual = New System.Windows.Forms.RadioButton()
        Me.Incentive = New System.Windows.Forms.GroupBox()
        Me.IncentiveValue = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.IncentivePoint = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.SpecificEmployee = New System.Windows.Forms.GroupBox()
        Me.SpecificEmployeeID = New System.Windows.Forms.TextBox()
        Me.SpecificEmployeeLabel = New System.Windows.Forms.Label()
        Me.ChooseSpecificEmployeeBut = New System.Windows.Forms.Button()
        Me.SpecificEmployeeName = New System.Windows.Forms.TextBox()
        Me.SpecificVehicle = New System.Windows.Forms.GroupBox()
        Me.SpecificVehicleID = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.ChooseSpecificVehicleBut = New System.Windows.Forms.Button()
        Me.SpecificVehicleRego = New System.Windows.Forms.TextBox()
        Me.RSA = New System.Windows.Forms.GroupBox()
        Me.RSAExpired = New System.Windows.Forms.CheckBox()
        Me.RSACurrent = New System.Windows.Forms.CheckBox()
        Me.AccountOptions = New System.Windows.Forms.GroupBox()
        Me.AccountHideBalance = New System.Windows.Forms.CheckBox()
        Me.AccountWithBalance = New System.Windows.Forms.CheckBox()
        Me.Detail = New System.Windows.Forms.GroupBox()
        Me.DetailSummary = New System.Windows.Forms.RadioButton()
        Me.DetailFull = New System.Windows.Forms.RadioButton()
        Me.Promotions = New System.Windows.Forms.GroupBox()
        Me.SelectPromotionsBut = New System.Windows.Forms.Button()
        Me.PromotionsSelected = New System.Windows.Forms.RadioButton()
        Me.PromotionsAll = New System.Windows.Forms.RadioButton()
        Me.JobPart = New System.Windows.Forms.GroupBox()
        Me.JobPartParts = New System.Windows.Forms.RadioButton()
        Me.JobPartJobs = New System.Windows.Forms.RadioButton()
        Me.JobPartBoth = New System.Windows.Forms.RadioButton()
        Me.Exception = New System.Windows.Forms.GroupBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.ExceptionAbove = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.ExceptionBelow = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.VehicleClientCategories = New System.Windows.Forms.GroupBox()
        Me.SelVCCClientsBut = New System.Windows.Forms.Button()
        Me.SelVCCVehiclesBut = New System.Windows.Forms.Button()
        Me.VCCGroupByClient = New System.Windows.Forms.CheckBox()
        Me.VCCIncludeTax = New System.Windows.Forms.CheckBox()
        Me.SelVCCCatsBut = New System.Windows.Forms.Button()
        Me.VCCAll = New System.Windows.Forms.RadioButton()
        Me.VCCVehicles = New System.Windows.Forms.RadioButton()
        Me.VCCClients = New System.Windows.Forms.RadioButton()
        Me.VCCCats = New System.Windows.Forms.RadioButton()
        Me.ClientCats = New System.Windows.Forms.GroupBox()
        Me.ClientCatsBut = New System.Windows.Forms.Button()
        Me.ClientCatsSelected = New System.Windows.Forms.RadioButton()
        Me.ClientCatsAll = New System.Windows.Forms.RadioButton()
        Me.SortOpt = New System.Windows.Forms.GroupBox()
        Me.SortOptSalesQty = New System.Windows.Forms.RadioButton()
        Me.SortOptPurchQty = New System.Windows.Forms.RadioButton()
        Me.SortOptPartNo = New System.Windows.Forms.RadioButton()
        Me.EmployeeTypes = New System.Windows.Forms.GroupBox()
        Me.EmpTypesNonTechs = New System.Windows.Forms.RadioButton()
        Me.EmpTypesHidden = New System.Windows.Forms.CheckBox()
        Me.EmpTypesTechs = New System.Windows.Forms.RadioButton()
        Me.EmpTypesAll = New System.Windows.Forms.RadioButton()
        Me.TopN = New System.Windows.Forms.GroupBox()
        Me.TopNumber = New System.Windows.Forms.TextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Sources = New System.Windows.Forms.GroupBox()
        Me.SelectSourcesBut = New System.Windows.Forms.Button()
        Me.SourcesSelected = New System.Windows.Forms.RadioButton()
        Me.SourcesAll = New System.Windows.Forms.RadioButton()
        Me.Clients = New System.Windows.Forms.GroupBox()
        Me.SelectedClientsBut = New System.Windows.Forms.Button()
        Me.ClientsSelected = New System.Windows.Forms.RadioButton()
        Me.ClientsAll = New System.Windows.Forms.RadioButton()
        Me.TechCost = New System.Windows.Forms.GroupBox()
        Me.TechCostBut = New System.Windows.Forms.Button()
        Me.MyAC = New System.Windows.Forms.GroupBox()
        Me.MyAC_Auto = New System.Windows.Forms.RadioButton()
        Me.MyAC_All = New System.Windows.Forms.RadioButton()
        Me.DateRange.SuspendLayout()
        Me.SingleDate.SuspendLayout()
        Me.AgingFormula.SuspendLayout()
        Me.InvoiceGrouping.SuspendLayout()
        Me.SpecificClient.SuspendLayout()
        Me.SalesDetailInvoice.SuspendLayout()
        Me.Types.SuspendLayout()
        Me.Categories.SuspendLayout()
        Me.ClientCategories.SuspendLayout()
        Me.POTypes.SuspendLayout()
        Me.Suppliers.SuspendLayout()
        Me.StockTypes.SuspendLayout()
        Me.CurrentHistorical.SuspendLayout()
        Me.Locations.SuspendLayout()
        Me.Consignment.SuspendLayout()
        Me.Parts.SuspendLayout()
        Me.Barcode.SuspendLayout()
        Me.Received.SuspendLayout()
        Me.SupplierInvoices.SuspendLayout()
        Me.SubAccounts.SuspendLayout()
        Me.Basis.SuspendLayout()
        Me.TaxCodes.SuspendLayout()
        Me.Accounts.SuspendLayout()
        Me.TransTypes.SuspendLayout()
        Me.Technicians.SuspendLayout()
        Me.Odometer.SuspendLayout()
        Me.ServiceStatus.SuspendLayout()
        Me.Fleet.SuspendLayout()
        Me.Services.SuspendLayout()
        Me.Reconciled.SuspendLayout()
        Me.Employees.SuspendLayout()
        Me.Jobs.SuspendLayout()
        Me.Hours.SuspendLayout()
        Me.Incentive.SuspendLayout()
        Me.SpecificEmployee.SuspendLayout()
        Me.SpecificVehicle.SuspendLayout()
        Me.RSA.SuspendLayout()
        Me.AccountOptions.SuspendLayout()
        Me.Detail.SuspendLayout()
        Me.Promotions.SuspendLayout()
        Me.JobPart.SuspendLayout()
        Me.Exception.SuspendLayout()
        Me.VehicleClientCategories.SuspendLayout()
        Me.ClientCats.SuspendLayout()
        Me.SortOpt.SuspendLayout()
        Me.EmployeeTypes.SuspendLayout()
        Me.TopN.SuspendLayout()
        Me.Sources.SuspendLayout()
        Me.Clients.SuspendLayout()
        Me.TechCost.SuspendLayout()
        Me.MyAC.SuspendLayout()
        Me.SuspendLayout()
        '
        'DateRange
        '
        Me.DateRange.Controls.Add(Me.ChangeEndDateBut)
        Me.DateRange.Controls.Add(Me.ChangeStartDateBut)
        Me.DateRange.Controls.Add(Me.EndDate)
        Me.DateRange.Controls.Add(Me.StartDate)
        Me.DateRange.Controls.Add(Me.Label38)
        Me.DateRange.Controls.Add(Me.Label37)
        Me.DateRange.Controls.Add(Me.DateCombo)
        Me.DateRange.Location = New System.Drawing.Point(12, 40)
        Me.DateRange.Name = "DateRange"
        Me.DateRange.Size = New System.Drawing.Size(431, 56)
        Me.DateRange.TabIndex = 103
        Me.DateRange.TabStop = False
        Me.DateRange.Text = "Date range"
        '
        'ChangeEndDateBut
        '
        Me.ChangeEndDateBut.Location = New System.Drawing.Point(402, 20)
        Me.ChangeEndDateBut.Name = "ChangeEndDateBut"
        Me.ChangeEndDateBut.Size = New System.Drawing.Size(16, 24)
        Me.ChangeEndDateBut.TabIndex = 47
        Me.ChangeEndDateBut.UseVisualStyleBackColor = True
        '
        'ChangeStartDateBut
        '
        Me.ChangeStartDateBut.Location = New System.Drawing.Point(285, 20)
        Me.ChangeStartDateBut.Name = "ChangeStartDateBut"
        Me.ChangeStartDateBut.Size = New System.Drawing.Size(16, 24)
        Me.ChangeStartDateBut.TabIndex = 46
        Me.ChangeStartDateBut.UseVisualStyleBackColor = True
        '
        'EndDate
        '
        Me.EndDate.Location = New System.Drawing.Point(334, 21)
        Me.EndDate.Margin = New System.Windows.Forms.Padding(5)
        Me.EndDate.MaxLength = 100
        Me.EndDate.Name = "EndDate"
        Me.EndDate.Size = New System.Drawing.Size(68, 22)
        Me.EndDate.TabIndex = 45
        Me.EndDate.Tag = ""
        '
        'StartDate
        '
        Me.StartDate.Location = New System.Drawing.Point(217, 21)
        Me.StartDate.Margin = New System.Windows.Forms.Padding(5)
        Me.StartDate.MaxLength = 100
        Me.StartDate.Name = "StartDate"
        Me.StartDate.Size = New System.Drawing.Size(68, 22)
        Me.StartDate.TabIndex = 44
        Me.StartDate.Tag = ""
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(309, 24)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(22, 14)
        Me.Label38.TabIndex = 43
        Me.Label38.Text = "To"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(178, 24)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(34, 14)
        Me.Label37.TabIndex = 42
        Me.Label37.Text = "From"
        '
        'DateCombo
        '
        Me.DateCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DateCombo.FormattingEnabled = True
        Me.DateCombo.Location = New System.Drawing.Point(10, 21)
        Me.DateCombo.Name = "DateCombo"
        Me.DateCombo.Size = New System.Drawing.Size(150, 22)
        Me.DateCombo.TabIndex = 41
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBut.Image = CType(resources.GetObject("OKBut.Image"), System.Drawing.Image)
        Me.OKBut.Location = New System.Drawing.Point(1384, 1087)
        Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 67)
        Me.OKBut.TabIndex = 105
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
        Me.CancelBut.Location = New System.Drawing.Point(13, 1087)
        Me.CancelBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.Size = New System.Drawing.Size(78, 67)
        Me.CancelBut.TabIndex = 104
        Me.CancelBut.TabStop = False
        Me.CancelBut.Text = "Cancel"
        Me.CancelBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.CancelBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CancelBut.UseMnemonic = False
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'TheReportTitle
        '
        Me.TheReportTitle.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TheReportTitle.Location = New System.Drawing.Point(12, 9)
        Me.TheReportTitle.Name = "TheReportTitle"
        Me.TheReportTitle.Size = New System.Drawing.Size(433, 28)
        Me.TheReportTitle.TabIndex = 106
        Me.TheReportTitle.Text = "Label1"
        Me.TheReportTitle.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.TheReportTitle.UseMnemonic = False
        '
        'SingleDate
        '
        Me.SingleDate.Controls.Add(Me.ChangeTheDateBut)
        Me.SingleDate.Controls.Add(Me.TheDate)
        Me.SingleDate.Controls.Add(Me.Label1)
        Me.SingleDate.Location = New System.Drawing.Point(12, 102)
        Me.SingleDate.Name = "SingleDate"
        Me.SingleDate.Size = New System.Drawing.Size(212, 56)
        Me.SingleDate.TabIndex = 107
        Me.SingleDate.TabStop = False
        Me.SingleDate.Text = "Date"
        '
        'ChangeTheDateBut
        '
        Me.ChangeTheDateBut.Location = New System.Drawing.Point(149, 19)
        Me.ChangeTheDateBut.Name = "ChangeTheDateBut"
        Me.ChangeTheDateBut.Size = New System.Drawing.Size(16, 24)
        Me.ChangeTheDateBut.TabIndex = 47
        Me.ChangeTheDateBut.UseVisualStyleBackColor = True
        '
        'TheDate
        '
        Me.TheDate.Location = New System.Drawing.Point(81, 20)
        Me.TheDate.Margin = New System.Windows.Forms.Padding(5)
        Me.TheDate.MaxLength = 100
        Me.TheDate.Name = "TheDate"
        Me.TheDate.Size = New System.Drawing.Size(68, 22)
        Me.TheDate.TabIndex = 45
        Me.TheDate.Tag = ""
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(46, 23)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(33, 14)
        Me.Label1.TabIndex = 43
        Me.Label1.Text = "Date"
        '
        'AgingFormula
        '
        Me.AgingFormula.Controls.Add(Me.AgingByAllocation)
        Me.AgingFormula.Controls.Add(Me.AgingByDate)
        Me.AgingFormula.Location = New System.Drawing.Point(13, 164)
        Me.AgingFormula.Name = "AgingFormula"
        Me.AgingFormula.Size = New System.Drawing.Size(211, 56)
        Me.AgingFormula.TabIndex = 108
        Me.AgingFormula.TabStop = False
        Me.AgingFormula.Text = "Aging formula"
        '
        'AgingByAllocation
        '
        Me.AgingByAllocation.AutoSize = True
        Me.AgingByAllocation.Location = New System.Drawing.Point(97, 24)
        Me.AgingByAllocation.Name = "AgingByAllocation"
        Me.AgingByAllocation.Size = New System.Drawing.Size(92, 18)
        Me.AgingByAllocation.TabIndex = 1
        Me.AgingByAllocation.Text = "By allocation"
        Me.AgingByAllocation.UseVisualStyleBackColor = True
        '
        'AgingByDate
        '
        Me.AgingByDate.AutoSize = True
        Me.AgingByDate.Checked = True
        Me.AgingByDate.Location = New System.Drawing.Point(18, 24)
        Me.AgingByDate.Name = "AgingByDate"
        Me.AgingByDate.Size = New System.Drawing.Size(67, 18)
        Me.AgingByDate.TabIndex = 0
        Me.AgingByDate.TabStop = True
        Me.AgingByDate.Text = "By date"
        Me.AgingByDate.UseVisualStyleBackColor = True
        '
        'InvoiceGrouping
        '
        Me.InvoiceGrouping.Controls.Add(Me.InvoiceShowDetail)
        Me.InvoiceGrouping.Controls.Add(Me.InvoiceGroupBySales)
        Me.InvoiceGrouping.Location = New System.Drawing.Point(13, 226)
        Me.InvoiceGrouping.Name = "InvoiceGrouping"
        Me.InvoiceGrouping.Size = New System.Drawing.Size(430, 56)
        Me.InvoiceGrouping.TabIndex = 109
        Me.InvoiceGrouping.TabStop = False
        Me.InvoiceGrouping.Text = "Invoice grouping"
        '
        'InvoiceShowDetail
        '
        Me.InvoiceShowDetail.AutoSize = True
        Me.InvoiceShowDetail.Location = New System.Drawing.Point(216, 26)
        Me.InvoiceShowDetail.Name = "InvoiceShowDetail"
        Me.InvoiceShowDetail.Size = New System.Drawing.Size(130, 18)
        Me.InvoiceShowDetail.TabIndex = 1
        Me.InvoiceShowDetail.Text = "Show all job details"
        Me.InvoiceShowDetail.UseVisualStyleBackColor = True
        '
        'InvoiceGroupBySales
        '
        Me.InvoiceGroupBySales.AutoSize = True
        Me.InvoiceGroupBySales.Location = New System.Drawing.Point(13, 26)
        Me.InvoiceGroupBySales.Name = "InvoiceGroupBySales"
        Me.InvoiceGroupBySales.Size = New System.Drawing.Size(146, 18)
        Me.InvoiceGroupBySales.TabIndex = 0
        Me.InvoiceGroupBySales.Text = "Group by sales person"
        Me.InvoiceGroupBySales.UseVisualStyleBackColor = True
        '
        'SpecificClient
        '
        Me.SpecificClient.Controls.Add(Me.SpecificClientID)
        Me.SpecificClient.Controls.Add(Me.SpecificClientLabel)
        Me.SpecificClient.Controls.Add(Me.ChooseSpecificClientBut)
        Me.SpecificClient.Controls.Add(Me.SpecificClientCompany)
        Me.SpecificClient.Location = New System.Drawing.Point(12, 288)
        Me.SpecificClient.Name = "SpecificClient"
        Me.SpecificClient.Size = New System.Drawing.Size(430, 56)
        Me.SpecificClient.TabIndex = 110
        Me.SpecificClient.TabStop = False
        Me.SpecificClient.Text = "Client"
        '
        'SpecificClientID
        '
        Me.SpecificClientID.Location = New System.Drawing.Point(217, 0)
        Me.SpecificClientID.Name = "SpecificClientID"
        Me.SpecificClientID.Size = New System.Drawing.Size(93, 22)
        Me.SpecificClientID.TabIndex = 31
        Me.SpecificClientID.Visible = False
        '
        'SpecificClientLabel
        '
        Me.SpecificClientLabel.AutoSize = True
        Me.SpecificClientLabel.Location = New System.Drawing.Point(14, 24)
        Me.SpecificClientLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.SpecificClientLabel.Name = "SpecificClientLabel"
        Me.SpecificClientLabel.Size = New System.Drawing.Size(37, 14)
        Me.SpecificClientLabel.TabIndex = 30
        Me.SpecificClientLabel.Tag = ""
        Me.SpecificClientLabel.Text = "Client"
        '
        'ChooseSpecificClientBut
        '
        Me.ChooseSpecificClientBut.Location = New System.Drawing.Point(374, 20)
        Me.ChooseSpecificClientBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ChooseSpecificClientBut.Name = "ChooseSpecificClientBut"
        Me.ChooseSpecificClientBut.Size = New System.Drawing.Size(38, 24)
        Me.ChooseSpecificClientBut.TabIndex = 29
        Me.ChooseSpecificClientBut.Text = "..."
        Me.ChooseSpecificClientBut.UseVisualStyleBackColor = True
        '
        'SpecificClientCompany
        '
        Me.SpecificClientCompany.Location = New System.Drawing.Point(59, 21)
        Me.SpecificClientCompany.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SpecificClientCompany.MaxLength = 50
        Me.SpecificClientCompany.Name = "SpecificClientCompany"
        Me.SpecificClientCompany.ReadOnly = True
        Me.SpecificClientCompany.Size = New System.Drawing.Size(315, 22)
        Me.SpecificClientCompany.TabIndex = 28
        Me.SpecificClientCompany.Tag = ""
        '
        'SalesDetailInvoice
        '
        Me.SalesDetailInvoice.Controls.Add(Me.SDIJobsBut)
        Me.SalesDetailInvoice.Controls.Add(Me.SalesDetailInvoiceJobs)
        Me.SalesDetailInvoice.Controls.Add(Me.SalesDetailInvoiceDateRange)
        Me.SalesDetailInvoice.Location = New System.Drawing.Point(13, 350)
        Me.SalesDetailInvoice.Name = "SalesDetailInvoice"
        Me.SalesDetailInvoice.Size = New System.Drawing.Size(430, 56)
        Me.SalesDetailInvoice.TabIndex = 111
        Me.SalesDetailInvoice.TabStop = False
        Me.SalesDetailInvoice.Text = "Sales detail by invoice"
        '
        'SDIJobsBut
        '
        Me.SDIJobsBut.Location = New System.Drawing.Point(322, 21)
        Me.SDIJobsBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SDIJobsBut.Name = "SDIJobsBut"
        Me.SDIJobsBut.Size = New System.Drawing.Size(38, 24)
        Me.SDIJobsBut.TabIndex = 30
        Me.SDIJobsBut.Text = "..."
        Me.SDIJobsBut.UseVisualStyleBackColor = True
        '
        'SalesDetailInvoiceJobs
        '
        Me.SalesDetailInvoiceJobs.AutoSize = True
        Me.SalesDetailInvoiceJobs.Location = New System.Drawing.Point(216, 24)
        Me.SalesDetailInvoiceJobs.Name = "SalesDetailInvoiceJobs"
        Me.SalesDetailInvoiceJobs.Size = New System.Drawing.Size(99, 18)
        Me.SalesDetailInvoiceJobs.TabIndex = 3
        Me.SalesDetailInvoiceJobs.Text = "Selected jobs"
        Me.SalesDetailInvoiceJobs.UseVisualStyleBackColor = True
        '
        'SalesDetailInvoiceDateRange
        '
        Me.SalesDetailInvoiceDateRange.AutoSize = True
        Me.SalesDetailInvoiceDateRange.Checked = True
        Me.SalesDetailInvoiceDateRange.Location = New System.Drawing.Point(18, 24)
        Me.SalesDetailInvoiceDateRange.Name = "SalesDetailInvoiceDateRange"
        Me.SalesDetailInvoiceDateRange.Size = New System.Drawing.Size(102, 18)
        Me.SalesDetailInvoiceDateRange.TabIndex = 2
        Me.SalesDetailInvoiceDateRange.TabStop = True
        Me.SalesDetailInvoiceDateRange.Text = "By date range"
        Me.SalesDetailInvoiceDateRange.UseVisualStyleBackColor = True
        '
        'Types
        '
        Me.Types.Controls.Add(Me.TypeServices)
        Me.Types.Controls.Add(Me.TypeRebuild)
        Me.Types.Controls.Add(Me.TypeOther)
        Me.Types.Controls.Add(Me.TypeBuyIns)
        Me.Types.Controls.Add(Me.TypeInventory)
        Me.Types.Controls.Add(Me.TypeCatalog)
        Me.Types.Location = New System.Drawing.Point(12, 412)
        Me.Types.Name = "Types"
        Me.Types.Size = New System.Drawing.Size(430, 75)
        Me.Types.TabIndex = 112
        Me.Types.TabStop = False
        Me.Types.Text = "Types"
        '
        'TypeServices
        '
        Me.TypeServices.AutoSize = True
        Me.TypeServices.Checked = True
        Me.TypeServices.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TypeServices.Enabled = False
        Me.TypeServices.Location = New System.Drawing.Point(14, 45)
        Me.TypeServices.Name = "TypeServices"
        Me.TypeServices.Size = New System.Drawing.Size(70, 18)
        Me.TypeServices.TabIndex = 36
        Me.TypeServices.Text = "Services"
        Me.TypeServices.UseVisualStyleBackColor = True
        '
        'TypeRebuild
        '
        Me.TypeRebuild.AutoSize = True
        Me.TypeRebuild.Location = New System.Drawing.Point(309, 21)
        Me.TypeRebuild.Name = "TypeRebuild"
        Me.TypeRebuild.Size = New System.Drawing.Size(65, 18)
        Me.TypeRebuild.TabIndex = 35
        Me.TypeRebuild.Text = "Rebuild"
        Me.TypeRebuild.UseVisualStyleBackColor = True
        '
        'TypeOther
        '
        Me.TypeOther.AutoSize = True
        Me.TypeOther.Location = New System.Drawing.Point(243, 21)
        Me.TypeOther.Name = "TypeOther"
        Me.TypeOther.Size = New System.Drawing.Size(58, 18)
        Me.TypeOther.TabIndex = 34
        Me.TypeOther.Text = "Other"
        Me.TypeOther.UseVisualStyleBackColor = True
        '
        'TypeBuyIns
        '
        Me.TypeBuyIns.AutoSize = True
        Me.TypeBuyIns.Location = New System.Drawing.Point(171, 21)
        Me.TypeBuyIns.Name = "TypeBuyIns"
        Me.TypeBuyIns.Size = New System.Drawing.Size(66, 18)
        Me.TypeBuyIns.TabIndex = 33
        Me.TypeBuyIns.Text = "Buy-Ins"
        Me.TypeBuyIns.UseVisualStyleBackColor = True
        '
        'TypeInventory
        '
        Me.TypeInventory.AutoSize = True
        Me.TypeInventory.Checked = True
        Me.TypeInventory.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TypeInventory.Location = New System.Drawing.Point(86, 21)
        Me.TypeInventory.Name = "TypeInventory"
        Me.TypeInventory.Size = New System.Drawing.Size(79, 18)
        Me.TypeInventory.TabIndex = 32
        Me.TypeInventory.Text = "Inventory"
        Me.TypeInventory.UseVisualStyleBackColor = True
        '
        'TypeCatalog
        '
        Me.TypeCatalog.AutoSize = True
        Me.TypeCatalog.Checked = True
        Me.TypeCatalog.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TypeCatalog.Location = New System.Drawing.Point(14, 21)
        Me.TypeCatalog.Name = "TypeCatalog"
        Me.TypeCatalog.Size = New System.Drawing.Size(66, 18)
        Me.TypeCatalog.TabIndex = 31
        Me.TypeCatalog.Text = "Catalog"
        Me.TypeCatalog.UseVisualStyleBackColor = True
        '
        'Categories
        '
        Me.Categories.Controls.Add(Me.SelectCategoriesBut)
        Me.Categories.Controls.Add(Me.CategoriesSelected)
        Me.Categories.Controls.Add(Me.CategoriesAll)
        Me.Categories.Location = New System.Drawing.Point(12, 493)
        Me.Categories.Name = "Categories"
        Me.Categories.Size = New System.Drawing.Size(430, 56)
        Me.Categories.TabIndex = 113
        Me.Categories.TabStop = False
        Me.Categories.Text = "Categories"
        '
        'SelectCategoriesBut
        '
        Me.SelectCategoriesBut.Location = New System.Drawing.Point(352, 21)
        Me.SelectCategoriesBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SelectCategoriesBut.Name = "SelectCategoriesBut"
        Me.SelectCategoriesBut.Size = New System.Drawing.Size(38, 24)
        Me.SelectCategoriesBut.TabIndex = 30
        Me.SelectCategoriesBut.Text = "..."
        Me.SelectCategoriesBut.UseVisualStyleBackColor = True
        '
        'CategoriesSelected
        '
        Me.CategoriesSelected.AutoSize = True
        Me.CategoriesSelected.Location = New System.Drawing.Point(217, 24)
        Me.CategoriesSelected.Name = "CategoriesSelected"
        Me.CategoriesSelected.Size = New System.Drawing.Size(133, 18)
        Me.CategoriesSelected.TabIndex = 3
        Me.CategoriesSelected.Text = "Selected categories"
        Me.CategoriesSelected.UseVisualStyleBackColor = True
        '
        'CategoriesAll
        '
        Me.CategoriesAll.AutoSize = True
        Me.CategoriesAll.Checked = True
        Me.CategoriesAll.Location = New System.Drawing.Point(18, 24)
        Me.CategoriesAll.Name = "CategoriesAll"
        Me.CategoriesAll.Size = New System.Drawing.Size(97, 18)
        Me.CategoriesAll.TabIndex = 2
        Me.CategoriesAll.TabStop = True
        Me.CategoriesAll.Text = "All categories"
        Me.CategoriesAll.UseVisualStyleBackColor = True
        '
        'ClientCategories
        '
        Me.ClientCategories.Controls.Add(Me.SelectClientsBut)
        Me.ClientCategories.Controls.Add(Me.ClientCatSelCat)
        Me.ClientCategories.Controls.Add(Me.ClientCatSelClient)
        Me.ClientCategories.Controls.Add(Me.SelectClientCatsBut)
        Me.ClientCategories.Controls.Add(Me.ClientCatAllCat)
        Me.ClientCategories.Controls.Add(Me.ClientCatAllClient)
        Me.ClientCategories.Location = New System.Drawing.Point(12, 555)
        Me.ClientCategories.Name = "ClientCategories"
        Me.ClientCategories.Size = New System.Drawing.Size(430, 82)
        Me.ClientCategories.TabIndex = 114
        Me.ClientCategories.TabStop = False
        Me.ClientCategories.Text = "Client/Categories"
        '
        'SelectClientsBut
        '
        Me.SelectClientsBut.Location = New System.Drawing.Point(352, 21)
        Me.SelectClientsBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SelectClientsBut.Name = "SelectClientsBut"
        Me.SelectClientsBut.Size = New System.Drawing.Size(38, 24)
        Me.SelectClientsBut.TabIndex = 33
        Me.SelectClientsBut.Text = "..."
        Me.SelectClientsBut.UseVisualStyleBackColor = True
        '
        'ClientCatSelCat
        '
        Me.ClientCatSelCat.AutoSize = True
        Me.ClientCatSelCat.Location = New System.Drawing.Point(217, 48)
        Me.ClientCatSelCat.Name = "ClientCatSelCat"
        Me.ClientCatSelCat.Size = New System.Drawing.Size(133, 18)
        Me.ClientCatSelCat.TabIndex = 32
        Me.ClientCatSelCat.Text = "Selected categories"
        Me.ClientCatSelCat.UseVisualStyleBackColor = True
        '
        'ClientCatSelClient
        '
        Me.ClientCatSelClient.AutoSize = True
        Me.ClientCatSelClient.Location = New System.Drawing.Point(217, 24)
        Me.ClientCatSelClient.Name = "ClientCatSelClient"
        Me.ClientCatSelClient.Size = New System.Drawing.Size(111, 18)
        Me.ClientCatSelClient.TabIndex = 31
        Me.ClientCatSelClient.Text = "Selected clients"
        Me.ClientCatSelClient.UseVisualStyleBackColor = True
        '
        'SelectClientCatsBut
        '
        Me.SelectClientCatsBut.Location = New System.Drawing.Point(352, 45)
        Me.SelectClientCatsBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SelectClientCatsBut.Name = "SelectClientCatsBut"
        Me.SelectClientCatsBut.Size = New System.Drawing.Size(38, 24)
        Me.SelectClientCatsBut.TabIndex = 30
        Me.SelectClientCatsBut.Text = "..."
        Me.SelectClientCatsBut.UseVisualStyleBackColor = True
        '
        'ClientCatAllCat
        '
        Me.ClientCatAllCat.AutoSize = True
        Me.ClientCatAllCat.Location = New System.Drawing.Point(18, 48)
        Me.ClientCatAllCat.Name = "ClientCatAllCat"
        Me.ClientCatAllCat.Size = New System.Drawing.Size(150, 18)
        Me.ClientCatAllCat.TabIndex = 3
        Me.ClientCatAllCat.Text = "All - group by category"
        Me.ClientCatAllCat.UseVisualStyleBackColor = True
        '
        'ClientCatAllClient
        '
        Me.ClientCatAllClient.AutoSize = True
        Me.ClientCatAllClient.Checked = True
        Me.ClientCatAllClient.Location = New System.Drawing.Point(18, 24)
        Me.ClientCatAllClient.Name = "ClientCatAllClient"
        Me.ClientCatAllClient.Size = New System.Drawing.Size(131, 18)
        Me.ClientCatAllClient.TabIndex = 2
        Me.ClientCatAllClient.TabStop = True
        Me.ClientCatAllClient.Text = "All - group by client"
        Me.ClientCatAllClient.UseVisualStyleBackColor = True
        '
        'POTypes
        '
        Me.POTypes.Controls.Add(Me.POTypePOs)
        Me.POTypes.Controls.Add(Me.POTypeCredits)
        Me.POTypes.Controls.Add(Me.POTypeBills)
        Me.POTypes.Location = New System.Drawing.Point(451, 239)
        Me.POTypes.Name = "POTypes"
        Me.POTypes.Size = New System.Drawing.Size(430, 56)
        Me.POTypes.TabIndex = 115
        Me.POTypes.TabStop = False
        Me.POTypes.Text = "Purchasing types"
        '
        'POTypePOs
        '
        Me.POTypePOs.AutoSize = True
        Me.POTypePOs.Location = New System.Drawing.Point(249, 26)
        Me.POTypePOs.Name = "POTypePOs"
        Me.POTypePOs.Size = New System.Drawing.Size(113, 18)
        Me.POTypePOs.TabIndex = 33
        Me.POTypePOs.Text = "Purchase orders"
        Me.POTypePOs.UseVisualStyleBackColor = True
        '
        'POTypeCredits
        '
        Me.POTypeCredits.AutoSize = True
        Me.POTypeCredits.Location = New System.Drawing.Point(126, 26)
        Me.POTypeCredits.Name = "POTypeCredits"
        Me.POTypeCredits.Size = New System.Drawing.Size(63, 18)
        Me.POTypeCredits.TabIndex = 32
        Me.POTypeCredits.Text = "Credits"
        Me.POTypeCredits.UseVisualStyleBackColor = True
        '
        'POTypeBills
        '
        Me.POTypeBills.AutoSize = True
        Me.POTypeBills.Checked = True
        Me.POTypeBills.CheckState = System.Windows.Forms.CheckState.Checked
        Me.POTypeBills.Location = New System.Drawing.Point(15, 26)
        Me.POTypeBills.Name = "POTypeBills"
        Me.POTypeBills.Size = New System.Drawing.Size(44, 18)
        Me.POTypeBills.TabIndex = 31
        Me.POTypeBills.Text = "Bills"
        Me.POTypeBills.UseVisualStyleBackColor = True
        '
        'Suppliers
        '
        Me.Suppliers.Controls.Add(Me.SelectSuppliersBut)
        Me.Suppliers.Controls.Add(Me.SuppliersSelected)
        Me.Suppliers.Controls.Add(Me.SuppliersAll)
        Me.Suppliers.Location = New System.Drawing.Point(451, 301)
        Me.Suppliers.Name = "Suppliers"
        Me.Suppliers.Size = New System.Drawing.Size(430, 56)
        Me.Suppliers.TabIndex = 116
        Me.Suppliers.TabStop = False
        Me.Suppliers.Text = "Suppliers"
        '
        'SelectSuppliersBut
        '
        Me.SelectSuppliersBut.Location = New System.Drawing.Point(352, 21)
        Me.SelectSuppliersBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SelectSuppliersBut.Name = "SelectSuppliersBut"
        Me.SelectSuppliersBut.Size = New System.Drawing.Size(38, 24)
        Me.SelectSuppliersBut.TabIndex = 30
        Me.SelectSuppliersBut.Text = "..."
        Me.SelectSuppliersBut.UseVisualStyleBackColor = True
        '
        'SuppliersSelected
        '
        Me.SuppliersSelected.AutoSize = True
        Me.SuppliersSelected.Location = New System.Drawing.Point(217, 24)
        Me.SuppliersSelected.Name = "SuppliersSelected"
        Me.SuppliersSelected.Size = New System.Drawing.Size(123, 18)
        Me.SuppliersSelected.TabIndex = 3
        Me.SuppliersSelected.Text = "Selected suppliers"
        Me.SuppliersSelected.UseVisualStyleBackColor = True
        '
        'SuppliersAll
        '
        Me.SuppliersAll.AutoSize = True
        Me.SuppliersAll.Checked = True
        Me.SuppliersAll.Location = New System.Drawing.Point(18, 24)
        Me.SuppliersAll.Name = "SuppliersAll"
        Me.SuppliersAll.Size = New System.Drawing.Size(87, 18)
        Me.SuppliersAll.TabIndex = 2
        Me.SuppliersAll.TabStop = True
        Me.SuppliersAll.Text = "All suppliers"
        Me.SuppliersAll.UseVisualStyleBackColor = True
        '
        'StockTypes
        '
        Me.StockTypes.Controls.Add(Me.STHidden)
        Me.StockTypes.Controls.Add(Me.STRebuild)
        Me.StockTypes.Controls.Add(Me.STBuyIn)
        Me.StockTypes.Controls.Add(Me.STNegative)
        Me.StockTypes.Controls.Add(Me.STZero)
        Me.StockTypes.Controls.Add(Me.STPositive)
        Me.StockTypes.Location = New System.Drawing.Point(451, 363)
        Me.StockTypes.Name = "StockTypes"
        Me.StockTypes.Size = New System.Drawing.Size(430, 75)
        Me.StockTypes.TabIndex = 117
        Me.StockTypes.TabStop = False
        Me.StockTypes.Text = "Stock types"
        '
        'STHidden
        '
        Me.STHidden.AutoSize = True
        Me.STHidden.Checked = True
        Me.STHidden.CheckState = System.Windows.Forms.CheckState.Checked
        Me.STHidden.Location = New System.Drawing.Point(284, 45)
        Me.STHidden.Name = "STHidden"
        Me.STHidden.Size = New System.Drawing.Size(95, 18)
        Me.STHidden.TabIndex = 36
        Me.STHidden.Text = "Hidden parts"
        Me.STHidden.UseVisualStyleBackColor = True
        '
        'STRebuild
        '
        Me.STRebuild.AutoSize = True
        Me.STRebuild.Checked = True
        Me.STRebuild.CheckState = System.Windows.Forms.CheckState.Checked
        Me.STRebuild.Location = New System.Drawing.Point(150, 45)
        Me.STRebuild.Name = "STRebuild"
        Me.STRebuild.Size = New System.Drawing.Size(70, 18)
        Me.STRebuild.TabIndex = 35
        Me.STRebuild.Text = "Rebuilds"
        Me.STRebuild.UseVisualStyleBackColor = True
        '
        'STBuyIn
        '
        Me.STBuyIn.AutoSize = True
        Me.STBuyIn.Checked = True
        Me.STBuyIn.CheckState = System.Windows.Forms.CheckState.Checked
        Me.STBuyIn.Location = New System.Drawing.Point(14, 45)
        Me.STBuyIn.Name = "STBuyIn"
        Me.STBuyIn.Size = New System.Drawing.Size(66, 18)
        Me.STBuyIn.TabIndex = 34
        Me.STBuyIn.Text = "Buy-Ins"
        Me.STBuyIn.UseVisualStyleBackColor = True
        '
        'STNegative
        '
        Me.STNegative.AutoSize = True
        Me.STNegative.Checked = True
        Me.STNegative.CheckState = System.Windows.Forms.CheckState.Checked
        Me.STNegative.Location = New System.Drawing.Point(284, 21)
        Me.STNegative.Name = "STNegative"
        Me.STNegative.Size = New System.Drawing.Size(107, 18)
        Me.STNegative.TabIndex = 33
        Me.STNegative.Text = "Negative stock"
        Me.STNegative.UseVisualStyleBackColor = True
        '
        'STZero
        '
        Me.STZero.AutoSize = True
        Me.STZero.Checked = True
        Me.STZero.CheckState = System.Windows.Forms.CheckState.Checked
        Me.STZero.Location = New System.Drawing.Point(150, 21)
        Me.STZero.Name = "STZero"
        Me.STZero.Size = New System.Drawing.Size(84, 18)
        Me.STZero.TabIndex = 32
        Me.STZero.Text = "Zero stock"
        Me.STZero.UseVisualStyleBackColor = True
        '
        'STPositive
        '
        Me.STPositive.AutoSize = True
        Me.STPositive.Checked = True
        Me.STPositive.CheckState = System.Windows.Forms.CheckState.Checked
        Me.STPositive.Location = New System.Drawing.Point(14, 21)
        Me.STPositive.Name = "STPositive"
        Me.STPositive.Size = New System.Drawing.Size(100, 18)
        Me.STPositive.TabIndex = 31
        Me.STPositive.Text = "Positive stock"
        Me.STPositive.UseVisualStyleBackColor = True
        '
        'CurrentHistorical
        '
        Me.CurrentHistorical.Controls.Add(Me.ChangeHistoricalDateBut)
        Me.CurrentHistorical.Controls.Add(Me.HistoricalDate)
        Me.CurrentHistorical.Controls.Add(Me.Label2)
        Me.CurrentHistorical.Controls.Add(Me.CHHistorical)
        Me.CurrentHistorical.Controls.Add(Me.CHCurrent)
        Me.CurrentHistorical.Location = New System.Drawing.Point(451, 446)
        Me.CurrentHistorical.Name = "CurrentHistorical"
        Me.CurrentHistorical.Size = New System.Drawing.Size(430, 56)
        Me.CurrentHistorical.TabIndex = 118
        Me.CurrentHistorical.TabStop = False
        Me.CurrentHistorical.Text = "Current/historical"
        '
        'ChangeHistoricalDateBut
        '
        Me.ChangeHistoricalDateBut.Location = New System.Drawing.Point(296, 21)
        Me.ChangeHistoricalDateBut.Name = "ChangeHistoricalDateBut"
        Me.ChangeHistoricalDateBut.Size = New System.Drawing.Size(16, 24)
        Me.ChangeHistoricalDateBut.TabIndex = 50
        Me.ChangeHistoricalDateBut.UseVisualStyleBackColor = True
        '
        'HistoricalDate
        '
        Me.HistoricalDate.Location = New System.Drawing.Point(228, 22)
        Me.HistoricalDate.Margin = New System.Windows.Forms.Padding(5)
        Me.HistoricalDate.MaxLength = 100
        Me.HistoricalDate.Name = "HistoricalDate"
        Me.HistoricalDate.Size = New System.Drawing.Size(68, 22)
        Me.HistoricalDate.TabIndex = 49
        Me.HistoricalDate.Tag = ""
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(187, 26)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(33, 14)
        Me.Label2.TabIndex = 48
        Me.Label2.Text = "Date"
        '
        'CHHistorical
        '
        Me.CHHistorical.AutoSize = True
        Me.CHHistorical.Location = New System.Drawing.Point(109, 24)
        Me.CHHistorical.Name = "CHHistorical"
        Me.CHHistorical.Size = New System.Drawing.Size(72, 18)
        Me.CHHistorical.TabIndex = 1
        Me.CHHistorical.Text = "Historical"
        Me.CHHistorical.UseVisualStyleBackColor = True
        '
        'CHCurrent
        '
        Me.CHCurrent.AutoSize = True
        Me.CHCurrent.Checked = True
        Me.CHCurrent.Location = New System.Drawing.Point(18, 24)
        Me.CHCurrent.Name = "CHCurrent"
        Me.CHCurrent.Size = New System.Drawing.Size(66, 18)
        Me.CHCurrent.TabIndex = 0
        Me.CHCurrent.TabStop = True
        Me.CHCurrent.Text = "Current"
        Me.CHCurrent.UseVisualStyleBackColor = True
        '
        'Locations
        '
        Me.Locations.Controls.Add(Me.SelectLocationsBut)
        Me.Locations.Controls.Add(Me.LocationsSelected)
        Me.Locations.Controls.Add(Me.LocationsAll)
        Me.Locations.Location = New System.Drawing.Point(451, 508)
        Me.Locations.Name = "Locations"
        Me.Locations.Size = New System.Drawing.Size(430, 56)
        Me.Locations.TabIndex = 119
        Me.Locations.TabStop = False
        Me.Locations.Text = "Locations"
        '
        'SelectLocationsBut
        '
        Me.SelectLocationsBut.Location = New System.Drawing.Point(352, 21)
        Me.SelectLocationsBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SelectLocationsBut.Name = "SelectLocationsBut"
        Me.SelectLocationsBut.Size = New System.Drawing.Size(38, 24)
        Me.SelectLocationsBut.TabIndex = 30
        Me.SelectLocationsBut.Text = "..."
        Me.SelectLocationsBut.UseVisualStyleBackColor = True
        '
        'LocationsSelected
        '
        Me.LocationsSelected.AutoSize = True
        Me.LocationsSelected.Location = New System.Drawing.Point(217, 24)
        Me.LocationsSelected.Name = "LocationsSelected"
        Me.LocationsSelected.Size = New System.Drawing.Size(124, 18)
        Me.LocationsSelected.TabIndex = 3
        Me.LocationsSelected.Text = "Selected locations"
        Me.LocationsSelected.UseVisualStyleBackColor = True
        '
        'LocationsAll
        '
        Me.LocationsAll.AutoSize = True
        Me.LocationsAll.Checked = True
        Me.LocationsAll.Location = New System.Drawing.Point(18, 24)
        Me.LocationsAll.Name = "LocationsAll"
        Me.LocationsAll.Size = New System.Drawing.Size(88, 18)
        Me.LocationsAll.TabIndex = 2
        Me.LocationsAll.TabStop = True
        Me.LocationsAll.Text = "All locations"
        Me.LocationsAll.UseVisualStyleBackColor = True
        '
        'Consignment
        '
        Me.Consignment.Controls.Add(Me.UsePreferredSupplier)
        Me.Consignment.Controls.Add(Me.ConsignmentOnly)
        Me.Consignment.Location = New System.Drawing.Point(451, 581)
        Me.Consignment.Name = "Consignment"
        Me.Consignment.Size = New System.Drawing.Size(430, 56)
        Me.Consignment.TabIndex = 120
        Me.Consignment.TabStop = False
        Me.Consignment.Text = "Other stock options"
        '
        'UsePreferredSupplier
        '
        Me.UsePreferredSupplier.AutoSize = True
        Me.UsePreferredSupplier.Location = New System.Drawing.Point(216, 26)
        Me.UsePreferredSupplier.Name = "UsePreferredSupplier"
        Me.UsePreferredSupplier.Size = New System.Drawing.Size(146, 18)
        Me.UsePreferredSupplier.TabIndex = 1
        Me.UsePreferredSupplier.Text = "Use preferred supplier"
        Me.UsePreferredSupplier.UseVisualStyleBackColor = True
        '
        'ConsignmentOnly
        '
        Me.ConsignmentOnly.AutoSize = True
        Me.ConsignmentOnly.Location = New System.Drawing.Point(13, 26)
        Me.ConsignmentOnly.Name = "ConsignmentOnly"
        Me.ConsignmentOnly.Size = New System.Drawing.Size(156, 18)
        Me.ConsignmentOnly.TabIndex = 0
        Me.ConsignmentOnly.Text = "Consignment stock only"
        Me.ConsignmentOnly.UseVisualStyleBackColor = True
        '
        'Parts
        '
        Me.Parts.Controls.Add(Me.SelectPartsBut)
        Me.Parts.Controls.Add(Me.PartsSelected)
        Me.Parts.Controls.Add(Me.PartsAll)
        Me.Parts.Location = New System.Drawing.Point(451, 177)
        Me.Parts.Name = "Parts"
        Me.Parts.Size = New System.Drawing.Size(430, 56)
        Me.Parts.TabIndex = 121
        Me.Parts.TabStop = False
        Me.Parts.Text = "Parts"
        '
        'SelectPartsBut
        '
        Me.SelectPartsBut.Location = New System.Drawing.Point(352, 21)
        Me.SelectPartsBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SelectPartsBut.Name = "SelectPartsBut"
        Me.SelectPartsBut.Size = New System.Drawing.Size(38, 24)
        Me.SelectPartsBut.TabIndex = 30
        Me.SelectPartsBut.Text = "..."
        Me.SelectPartsBut.UseVisualStyleBackColor = True
        '
        'PartsSelected
        '
        Me.PartsSelected.AutoSize = True
        Me.PartsSelected.Location = New System.Drawing.Point(217, 24)
        Me.PartsSelected.Name = "PartsSelected"
        Me.PartsSelected.Size = New System.Drawing.Size(104, 18)
        Me.PartsSelected.TabIndex = 3
        Me.PartsSelected.Text = "Selected parts"
        Me.PartsSelected.UseVisualStyleBackColor = True
        '
        'PartsAll
        '
        Me.PartsAll.AutoSize = True
        Me.PartsAll.Checked = True
        Me.PartsAll.Location = New System.Drawing.Point(18, 24)
        Me.PartsAll.Name = "PartsAll"
        Me.PartsAll.Size = New System.Drawing.Size(68, 18)
        Me.PartsAll.TabIndex = 2
        Me.PartsAll.TabStop = True
        Me.PartsAll.Text = "All parts"
        Me.PartsAll.UseVisualStyleBackColor = True
        '
        'Barcode
        '
        Me.Barcode.Controls.Add(Me.BarcodeStartRow)
        Me.Barcode.Controls.Add(Me.Label4)
        Me.Barcode.Controls.Add(Me.BarcodeLabelB)
        Me.Barcode.Controls.Add(Me.BarcodeQuantity)
        Me.Barcode.Controls.Add(Me.Label3)
        Me.Barcode.Controls.Add(Me.BarcodeLabelA)
        Me.Barcode.Controls.Add(Me.BarcodeList)
        Me.Barcode.Location = New System.Drawing.Point(451, 91)
        Me.Barcode.Name = "Barcode"
        Me.Barcode.Size = New System.Drawing.Size(430, 80)
        Me.Barcode.TabIndex = 122
        Me.Barcode.TabStop = False
        Me.Barcode.Text = "Barcode options"
        '
        'BarcodeStartRow
        '
        Me.BarcodeStartRow.Location = New System.Drawing.Point(331, 47)
        Me.BarcodeStartRow.Margin = New System.Windows.Forms.Padding(5)
        Me.BarcodeStartRow.MaxLength = 100
        Me.BarcodeStartRow.Name = "BarcodeStartRow"
        Me.BarcodeStartRow.Size = New System.Drawing.Size(45, 22)
        Me.BarcodeStartRow.TabIndex = 52
        Me.BarcodeStartRow.Tag = "Label"
        Me.BarcodeStartRow.Text = "1"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(249, 50)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(74, 14)
        Me.Label4.TabIndex = 51
        Me.Label4.Tag = "Label"
        Me.Label4.Text = "Start at row"
        '
        'BarcodeLabelB
        '
        Me.BarcodeLabelB.AutoSize = True
        Me.BarcodeLabelB.Location = New System.Drawing.Point(193, 24)
        Me.BarcodeLabelB.Name = "BarcodeLabelB"
        Me.BarcodeLabelB.Size = New System.Drawing.Size(79, 18)
        Me.BarcodeLabelB.TabIndex = 50
        Me.BarcodeLabelB.Text = "Labels (B)"
        Me.BarcodeLabelB.UseVisualStyleBackColor = True
        '
        'BarcodeQuantity
        '
        Me.BarcodeQuantity.Location = New System.Drawing.Point(158, 47)
        Me.BarcodeQuantity.Margin = New System.Windows.Forms.Padding(5)
        Me.BarcodeQuantity.MaxLength = 100
        Me.BarcodeQuantity.Name = "BarcodeQuantity"
        Me.BarcodeQuantity.Size = New System.Drawing.Size(45, 22)
        Me.BarcodeQuantity.TabIndex = 49
        Me.BarcodeQuantity.Tag = "Label"
        Me.BarcodeQuantity.Text = "1"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(18, 50)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(132, 14)
        Me.Label3.TabIndex = 48
        Me.Label3.Tag = "Label"
        Me.Label3.Text = "# of each part to print"
        '
        'BarcodeLabelA
        '
        Me.BarcodeLabelA.AutoSize = True
        Me.BarcodeLabelA.Location = New System.Drawing.Point(93, 24)
        Me.BarcodeLabelA.Name = "BarcodeLabelA"
        Me.BarcodeLabelA.Size = New System.Drawing.Size(80, 18)
        Me.BarcodeLabelA.TabIndex = 1
        Me.BarcodeLabelA.Text = "Labels (A)"
        Me.BarcodeLabelA.UseVisualStyleBackColor = True
        '
        'BarcodeList
        '
        Me.BarcodeList.AutoSize = True
        Me.BarcodeList.Checked = True
        Me.BarcodeList.Location = New System.Drawing.Point(18, 24)
        Me.BarcodeList.Name = "BarcodeList"
        Me.BarcodeList.Size = New System.Drawing.Size(43, 18)
        Me.BarcodeList.TabIndex = 0
        Me.BarcodeList.TabStop = True
        Me.BarcodeList.Text = "List"
        Me.BarcodeList.UseVisualStyleBackColor = True
        '
        'Received
        '
        Me.Received.Controls.Add(Me.ReceivedFilter)
        Me.Received.Controls.Add(Me.RecChangeEndDateBut)
        Me.Received.Controls.Add(Me.RecChangeStartDateBut)
        Me.Received.Controls.Add(Me.RecEndDate)
        Me.Received.Controls.Add(Me.RecStartDate)
        Me.Received.Controls.Add(Me.Label5)
        Me.Received.Controls.Add(Me.Label6)
        Me.Received.Controls.Add(Me.RecDateCombo)
        Me.Received.Controls.Add(Me.SelectReceivedBut)
        Me.Received.Controls.Add(Me.ReceivedSelected)
        Me.Received.Controls.Add(Me.ReceivedAll)
        Me.Received.Location = New System.Drawing.Point(451, 6)
        Me.Received.Name = "Received"
        Me.Received.Size = New System.Drawing.Size(430, 79)
        Me.Received.TabIndex = 123
        Me.Received.TabStop = False
        Me.Received.Text = "Received inventory"
        '
        'ReceivedFilter
        '
        Me.ReceivedFilter.AutoSize = True
        Me.ReceivedFilter.Location = New System.Drawing.Point(8, 21)
        Me.ReceivedFilter.Name = "ReceivedFilter"
        Me.ReceivedFilter.Size = New System.Drawing.Size(107, 18)
        Me.ReceivedFilter.TabIndex = 55
        Me.ReceivedFilter.Text = "Received filter:"
        Me.ReceivedFilter.UseVisualStyleBackColor = True
        '
        'RecChangeEndDateBut
        '
        Me.RecChangeEndDateBut.Enabled = False
        Me.RecChangeEndDateBut.Location = New System.Drawing.Point(400, 46)
        Me.RecChangeEndDateBut.Name = "RecChangeEndDateBut"
        Me.RecChangeEndDateBut.Size = New System.Drawing.Size(16, 24)
        Me.RecChangeEndDateBut.TabIndex = 54
        Me.RecChangeEndDateBut.UseVisualStyleBackColor = True
        '
        'RecChangeStartDateBut
        '
        Me.RecChangeStartDateBut.Enabled = False
        Me.RecChangeStartDateBut.Location = New System.Drawing.Point(283, 46)
        Me.RecChangeStartDateBut.Name = "RecChangeStartDateBut"
        Me.RecChangeStartDateBut.Size = New System.Drawing.Size(16, 24)
        Me.RecChangeStartDateBut.TabIndex = 53
        Me.RecChangeStartDateBut.UseVisualStyleBackColor = True
        '
        'RecEndDate
        '
        Me.RecEndDate.Location = New System.Drawing.Point(332, 47)
        Me.RecEndDate.Margin = New System.Windows.Forms.Padding(5)
        Me.RecEndDate.MaxLength = 100
        Me.RecEndDate.Name = "RecEndDate"
        Me.RecEndDate.Size = New System.Drawing.Size(68, 22)
        Me.RecEndDate.TabIndex = 52
        Me.RecEndDate.Tag = ""
        '
        'RecStartDate
        '
        Me.RecStartDate.Location = New System.Drawing.Point(215, 47)
        Me.RecStartDate.Margin = New System.Windows.Forms.Padding(5)
        Me.RecStartDate.MaxLength = 100
        Me.RecStartDate.Name = "RecStartDate"
        Me.RecStartDate.Size = New System.Drawing.Size(68, 22)
        Me.RecStartDate.TabIndex = 51
        Me.RecStartDate.Tag = ""
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Enabled = False
        Me.Label5.Location = New System.Drawing.Point(307, 50)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(22, 14)
        Me.Label5.TabIndex = 50
        Me.Label5.Text = "To"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Enabled = False
        Me.Label6.Location = New System.Drawing.Point(176, 50)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(34, 14)
        Me.Label6.TabIndex = 49
        Me.Label6.Text = "From"
        '
        'RecDateCombo
        '
        Me.RecDateCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.RecDateCombo.Enabled = False
        Me.RecDateCombo.FormattingEnabled = True
        Me.RecDateCombo.Location = New System.Drawing.Point(8, 47)
        Me.RecDateCombo.Name = "RecDateCombo"
        Me.RecDateCombo.Size = New System.Drawing.Size(150, 22)
        Me.RecDateCombo.TabIndex = 48
        '
        'SelectReceivedBut
        '
        Me.SelectReceivedBut.Enabled = False
        Me.SelectReceivedBut.Location = New System.Drawing.Point(378, 17)
        Me.SelectReceivedBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SelectReceivedBut.Name = "SelectReceivedBut"
        Me.SelectReceivedBut.Size = New System.Drawing.Size(38, 24)
        Me.SelectReceivedBut.TabIndex = 30
        Me.SelectReceivedBut.Text = "..."
        Me.SelectReceivedBut.UseVisualStyleBackColor = True
        '
        'ReceivedSelected
        '
        Me.ReceivedSelected.AutoSize = True
        Me.ReceivedSelected.Enabled = False
        Me.ReceivedSelected.Location = New System.Drawing.Point(249, 21)
        Me.ReceivedSelected.Name = "ReceivedSelected"
        Me.ReceivedSelected.Size = New System.Drawing.Size(123, 18)
        Me.ReceivedSelected.TabIndex = 3
        Me.ReceivedSelected.Text = "Selected received"
        Me.ReceivedSelected.UseVisualStyleBackColor = True
        '
        'ReceivedAll
        '
        Me.ReceivedAll.AutoSize = True
        Me.ReceivedAll.Checked = True
        Me.ReceivedAll.Enabled = False
        Me.ReceivedAll.Location = New System.Drawing.Point(126, 21)
        Me.ReceivedAll.Name = "ReceivedAll"
        Me.ReceivedAll.Size = New System.Drawing.Size(114, 18)
        Me.ReceivedAll.TabIndex = 2
        Me.ReceivedAll.TabStop = True
        Me.ReceivedAll.Text = "All in date range"
        Me.ReceivedAll.UseVisualStyleBackColor = True
        '
        'SupplierInvoices
        '
        Me.SupplierInvoices.Controls.Add(Me.SupplierInvoicesSortBy)
        Me.SupplierInvoices.Controls.Add(Me.SupplierInvoicesUnalloc)
        Me.SupplierInvoices.Controls.Add(Me.SupplierInvoicesAll)
        Me.SupplierInvoices.Controls.Add(Me.SupplierInvoicesPaid)
        Me.SupplierInvoices.Controls.Add(Me.SupplierInvoicesOutstanding)
        Me.SupplierInvoices.Location = New System.Drawing.Point(897, 6)
        Me.SupplierInvoices.Name = "SupplierInvoices"
        Me.SupplierInvoices.Size = New System.Drawing.Size(430, 80)
        Me.SupplierInvoices.TabIndex = 124
        Me.SupplierInvoices.TabStop = False
        Me.SupplierInvoices.Text = "Supplier invoices"
        '
        'SupplierInvoicesSortBy
        '
        Me.SupplierInvoicesSortBy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.SupplierInvoicesSortBy.FormattingEnabled = True
        Me.SupplierInvoicesSortBy.Items.AddRange(New Object() {"Sort by date", "Sort by reference"})
        Me.SupplierInvoicesSortBy.Location = New System.Drawing.Point(18, 48)
        Me.SupplierInvoicesSortBy.Name = "SupplierInvoicesSortBy"
        Me.SupplierInvoicesSortBy.Size = New System.Drawing.Size(143, 22)
        Me.SupplierInvoicesSortBy.TabIndex = 52
        '
        'SupplierInvoicesUnalloc
        '
        Me.SupplierInvoicesUnalloc.AutoSize = True
        Me.SupplierInvoicesUnalloc.Location = New System.Drawing.Point(188, 50)
        Me.SupplierInvoicesUnalloc.Name = "SupplierInvoicesUnalloc"
        Me.SupplierInvoicesUnalloc.Size = New System.Drawing.Size(214, 18)
        Me.SupplierInvoicesUnalloc.TabIndex = 51
        Me.SupplierInvoicesUnalloc.Text = "Account for unallocated payments"
        Me.SupplierInvoicesUnalloc.UseVisualStyleBackColor = True
        '
        'SupplierInvoicesAll
        '
        Me.SupplierInvoicesAll.AutoSize = True
        Me.SupplierInvoicesAll.Location = New System.Drawing.Point(204, 22)
        Me.SupplierInvoicesAll.Name = "SupplierInvoicesAll"
        Me.SupplierInvoicesAll.Size = New System.Drawing.Size(37, 18)
        Me.SupplierInvoicesAll.TabIndex = 50
        Me.SupplierInvoicesAll.Text = "All"
        Me.SupplierInvoicesAll.UseVisualStyleBackColor = True
        '
        'SupplierInvoicesPaid
        '
        Me.SupplierInvoicesPaid.AutoSize = True
        Me.SupplierInvoicesPaid.Location = New System.Drawing.Point(133, 22)
        Me.SupplierInvoicesPaid.Name = "SupplierInvoicesPaid"
        Me.SupplierInvoicesPaid.Size = New System.Drawing.Size(47, 18)
        Me.SupplierInvoicesPaid.TabIndex = 1
        Me.SupplierInvoicesPaid.Text = "Paid"
        Me.SupplierInvoicesPaid.UseVisualStyleBackColor = True
        '
        'SupplierInvoicesOutstanding
        '
        Me.SupplierInvoicesOutstanding.AutoSize = True
        Me.SupplierInvoicesOutstanding.Checked = True
        Me.SupplierInvoicesOutstanding.Location = New System.Drawing.Point(18, 22)
        Me.SupplierInvoicesOutstanding.Name = "SupplierInvoicesOutstanding"
        Me.SupplierInvoicesOutstanding.Size = New System.Drawing.Size(92, 18)
        Me.SupplierInvoicesOutstanding.TabIndex = 0
        Me.SupplierInvoicesOutstanding.TabStop = True
        Me.SupplierInvoicesOutstanding.Text = "Outstanding"
        Me.SupplierInvoicesOutstanding.UseVisualStyleBackColor = True
        '
        'SubAccounts
        '
        Me.SubAccounts.Controls.Add(Me.SubAccountsSummarise)
        Me.SubAccounts.Location = New System.Drawing.Point(1115, 157)
        Me.SubAccounts.Name = "SubAccounts"
        Me.SubAccounts.Size = New System.Drawing.Size(212, 56)
        Me.SubAccounts.TabIndex = 125
        Me.SubAccounts.TabStop = False
        Me.SubAccounts.Text = "Sub-accounts"
        '
        'SubAccountsSummarise
        '
        Me.SubAccountsSummarise.AutoSize = True
        Me.SubAccountsSummarise.Location = New System.Drawing.Point(13, 26)
        Me.SubAccountsSummarise.Name = "SubAccountsSummarise"
        Me.SubAccountsSummarise.Size = New System.Drawing.Size(160, 18)
        Me.SubAccountsSummarise.TabIndex = 0
        Me.SubAccountsSummarise.Text = "Summarise sub-accounts"
        Me.SubAccountsSummarise.UseVisualStyleBackColor = True
        '
        'Basis
        '
        Me.Basis.Controls.Add(Me.BasisCash)
        Me.Basis.Controls.Add(Me.BasisAccrual)
        Me.Basis.Location = New System.Drawing.Point(897, 157)
        Me.Basis.Name = "Basis"
        Me.Basis.Size = New System.Drawing.Size(211, 56)
        Me.Basis.TabIndex = 126
        Me.Basis.TabStop = False
        Me.Basis.Text = "Basis"
        '
        'BasisCash
        '
        Me.BasisCash.AutoSize = True
        Me.BasisCash.Location = New System.Drawing.Point(111, 24)
        Me.BasisCash.Name = "BasisCash"
        Me.BasisCash.Size = New System.Drawing.Size(50, 18)
        Me.BasisCash.TabIndex = 1
        Me.BasisCash.Text = "Cash"
        Me.BasisCash.UseVisualStyleBackColor = True
        '
        'BasisAccrual
        '
        Me.BasisAccrual.AutoSize = True
        Me.BasisAccrual.Checked = True
        Me.BasisAccrual.Location = New System.Drawing.Point(18, 24)
        Me.BasisAccrual.Name = "BasisAccrual"
        Me.BasisAccrual.Size = New System.Drawing.Size(64, 18)
        Me.BasisAccrual.TabIndex = 0
        Me.BasisAccrual.TabStop = True
        Me.BasisAccrual.Text = "Accrual"
        Me.BasisAccrual.UseVisualStyleBackColor = True
        '
        'TaxCodes
        '
        Me.TaxCodes.Controls.Add(Me.SelectTaxCodesBut)
        Me.TaxCodes.Controls.Add(Me.TaxCodesSelected)
        Me.TaxCodes.Controls.Add(Me.TaxCodesAll)
        Me.TaxCodes.Location = New System.Drawing.Point(897, 219)
        Me.TaxCodes.Name = "TaxCodes"
        Me.TaxCodes.Size = New System.Drawing.Size(430, 56)
        Me.TaxCodes.TabIndex = 127
        Me.TaxCodes.TabStop = False
        Me.TaxCodes.Text = "Tax codes"
        '
        'SelectTaxCodesBut
        '
        Me.SelectTaxCodesBut.Location = New System.Drawing.Point(352, 21)
        Me.SelectTaxCodesBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SelectTaxCodesBut.Name = "SelectTaxCodesBut"
        Me.SelectTaxCodesBut.Size = New System.Drawing.Size(38, 24)
        Me.SelectTaxCodesBut.TabIndex = 30
        Me.SelectTaxCodesBut.Text = "..."
        Me.SelectTaxCodesBut.UseVisualStyleBackColor = True
        '
        'TaxCodesSelected
        '
        Me.TaxCodesSelected.AutoSize = True
        Me.TaxCodesSelected.Location = New System.Drawing.Point(217, 24)
        Me.TaxCodesSelected.Name = "TaxCodesSelected"
        Me.TaxCodesSelected.Size = New System.Drawing.Size(130, 18)
        Me.TaxCodesSelected.TabIndex = 3
        Me.TaxCodesSelected.Text = "Selected tax codes"
        Me.TaxCodesSelected.UseVisualStyleBackColor = True
        '
        'TaxCodesAll
        '
        Me.TaxCodesAll.AutoSize = True
        Me.TaxCodesAll.Checked = True
        Me.TaxCodesAll.Location = New System.Drawing.Point(18, 24)
        Me.TaxCodesAll.Name = "TaxCodesAll"
        Me.TaxCodesAll.Size = New System.Drawing.Size(94, 18)
        Me.TaxCodesAll.TabIndex = 2
        Me.TaxCodesAll.TabStop = True
        Me.TaxCodesAll.Text = "All tax codes"
        Me.TaxCodesAll.UseVisualStyleBackColor = True
        '
        'Accounts
        '
        Me.Accounts.Controls.Add(Me.SelectAccountsBut)
        Me.Accounts.Controls.Add(Me.AccountsSelected)
        Me.Accounts.Controls.Add(Me.AccountsAll)
        Me.Accounts.Location = New System.Drawing.Point(897, 281)
        Me.Accounts.Name = "Accounts"
        Me.Accounts.Size = New System.Drawing.Size(430, 56)
        Me.Accounts.TabIndex = 128
        Me.Accounts.TabStop = False
        Me.Accounts.Text = "Accounts"
        '
        'SelectAccountsBut
        '
        Me.SelectAccountsBut.Location = New System.Drawing.Point(352, 21)
        Me.SelectAccountsBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SelectAccountsBut.Name = "SelectAccountsBut"
        Me.SelectAccountsBut.Size = New System.Drawing.Size(38, 24)
        Me.SelectAccountsBut.TabIndex = 30
        Me.SelectAccountsBut.Text = "..."
        Me.SelectAccountsBut.UseVisualStyleBackColor = True
        '
        'AccountsSelected
        '
        Me.AccountsSelected.AutoSize = True
        Me.AccountsSelected.Location = New System.Drawing.Point(216, 24)
        Me.AccountsSelected.Name = "AccountsSelected"
        Me.AccountsSelected.Size = New System.Drawing.Size(126, 18)
        Me.AccountsSelected.TabIndex = 3
        Me.AccountsSelected.Text = "Selected accounts"
        Me.AccountsSelected.UseVisualStyleBackColor = True
        '
        'AccountsAll
        '
        Me.AccountsAll.AutoSize = True
        Me.AccountsAll.Checked = True
        Me.AccountsAll.Location = New System.Drawing.Point(18, 24)
        Me.AccountsAll.Name = "AccountsAll"
        Me.AccountsAll.Size = New System.Drawing.Size(90, 18)
        Me.AccountsAll.TabIndex = 2
        Me.AccountsAll.TabStop = True
        Me.AccountsAll.Text = "All accounts"
        Me.AccountsAll.UseVisualStyleBackColor = True
        '
        'TransTypes
        '
        Me.TransTypes.Controls.Add(Me.TTInvAdjusts)
        Me.TransTypes.Controls.Add(Me.TTStocktakes)
        Me.TransTypes.Controls.Add(Me.TTCreditMemos)
        Me.TransTypes.Controls.Add(Me.TTTransfers)
        Me.TransTypes.Controls.Add(Me.TTJournals)
        Me.TransTypes.Controls.Add(Me.TTPayroll)
        Me.TransTypes.Controls.Add(Me.TTDeposits)
        Me.TransTypes.Controls.Add(Me.TTSupplierCredits)
        Me.TransTypes.Controls.Add(Me.TTBillPayments)
        Me.TransTypes.Controls.Add(Me.TTBills)
        Me.TransTypes.Controls.Add(Me.TTReceipts)
        Me.TransTypes.Controls.Add(Me.TTInvoices)
        Me.TransTypes.Location = New System.Drawing.Point(897, 344)
        Me.TransTypes.Name = "TransTypes"
        Me.TransTypes.Size = New System.Drawing.Size(430, 107)
        Me.TransTypes.TabIndex = 129
        Me.TransTypes.TabStop = False
        Me.TransTypes.Text = "Account types"
        '
        'TTInvAdjusts
        '
        Me.TTInvAdjusts.AutoSize = True
        Me.TTInvAdjusts.Checked = True
        Me.TTInvAdjusts.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TTInvAdjusts.Enabled = False
        Me.TTInvAdjusts.Location = New System.Drawing.Point(270, 80)
        Me.TTInvAdjusts.Name = "TTInvAdjusts"
        Me.TTInvAdjusts.Size = New System.Drawing.Size(150, 18)
        Me.TTInvAdjusts.TabIndex = 42
        Me.TTInvAdjusts.Tag = "12"
        Me.TTInvAdjusts.Text = "Inventory adjustments"
        Me.TTInvAdjusts.UseVisualStyleBackColor = True
        '
        'TTStocktakes
        '
        Me.TTStocktakes.AutoSize = True
        Me.TTStocktakes.Checked = True
        Me.TTStocktakes.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TTStocktakes.Enabled = False
        Me.TTStocktakes.Location = New System.Drawing.Point(270, 60)
        Me.TTStocktakes.Name = "TTStocktakes"
        Me.TTStocktakes.Size = New System.Drawing.Size(86, 18)
        Me.TTStocktakes.TabIndex = 41
        Me.TTStocktakes.Tag = "11"
        Me.TTStocktakes.Text = "Stocktakes"
        Me.TTStocktakes.UseVisualStyleBackColor = True
        '
        'TTCreditMemos
        '
        Me.TTCreditMemos.AutoSize = True
        Me.TTCreditMemos.Checked = True
        Me.TTCreditMemos.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TTCreditMemos.Enabled = False
        Me.TTCreditMemos.Location = New System.Drawing.Point(270, 40)
        Me.TTCreditMemos.Name = "TTCreditMemos"
        Me.TTCreditMemos.Size = New System.Drawing.Size(101, 18)
        Me.TTCreditMemos.TabIndex = 40
        Me.TTCreditMemos.Tag = "10"
        Me.TTCreditMemos.Text = "Credit memos"
        Me.TTCreditMemos.UseVisualStyleBackColor = True
        '
        'TTTransfers
        '
        Me.TTTransfers.AutoSize = True
        Me.TTTransfers.Checked = True
        Me.TTTransfers.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TTTransfers.Enabled = False
        Me.TTTransfers.Location = New System.Drawing.Point(270, 20)
        Me.TTTransfers.Name = "TTTransfers"
        Me.TTTransfers.Size = New System.Drawing.Size(76, 18)
        Me.TTTransfers.TabIndex = 39
        Me.TTTransfers.Tag = "9"
        Me.TTTransfers.Text = "Transfers"
        Me.TTTransfers.UseVisualStyleBackColor = True
        '
        'TTJournals
        '
        Me.TTJournals.AutoSize = True
        Me.TTJournals.Checked = True
        Me.TTJournals.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TTJournals.Enabled = False
        Me.TTJournals.Location = New System.Drawing.Point(133, 80)
        Me.TTJournals.Name = "TTJournals"
        Me.TTJournals.Size = New System.Drawing.Size(105, 18)
        Me.TTJournals.TabIndex = 38
        Me.TTJournals.Tag = "8"
        Me.TTJournals.Text = "Journal entries"
        Me.TTJournals.UseVisualStyleBackColor = True
        '
        'TTPayroll
        '
        Me.TTPayroll.AutoSize = True
        Me.TTPayroll.Checked = True
        Me.TTPayroll.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TTPayroll.Enabled = False
        Me.TTPayroll.Location = New System.Drawing.Point(133, 60)
        Me.TTPayroll.Name = "TTPayroll"
        Me.TTPayroll.Size = New System.Drawing.Size(60, 18)
        Me.TTPayroll.TabIndex = 37
        Me.TTPayroll.Tag = "7"
        Me.TTPayroll.Text = "Payroll"
        Me.TTPayroll.UseVisualStyleBackColor = True
        '
        'TTDeposits
        '
        Me.TTDeposits.AutoSize = True
        Me.TTDeposits.Checked = True
        Me.TTDeposits.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TTDeposits.Enabled = False
        Me.TTDeposits.Location = New System.Drawing.Point(133, 40)
        Me.TTDeposits.Name = "TTDeposits"
        Me.TTDeposits.Size = New System.Drawing.Size(72, 18)
        Me.TTDeposits.TabIndex = 36
        Me.TTDeposits.Tag = "6"
        Me.TTDeposits.Text = "Deposits"
        Me.TTDeposits.UseVisualStyleBackColor = True
        '
        'TTSupplierCredits
        '
        Me.TTSupplierCredits.AutoSize = True
        Me.TTSupplierCredits.Checked = True
        Me.TTSupplierCredits.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TTSupplierCredits.Location = New System.Drawing.Point(133, 20)
        Me.TTSupplierCredits.Name = "TTSupplierCredits"
        Me.TTSupplierCredits.Size = New System.Drawing.Size(109, 18)
        Me.TTSupplierCredits.TabIndex = 35
        Me.TTSupplierCredits.Tag = "5"
        Me.TTSupplierCredits.Text = "Supplier credits"
        Me.TTSupplierCredits.UseVisualStyleBackColor = True
        '
        'TTBillPayments
        '
        Me.TTBillPayments.AutoSize = True
        Me.TTBillPayments.Checked = True
        Me.TTBillPayments.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TTBillPayments.Location = New System.Drawing.Point(14, 80)
        Me.TTBillPayments.Name = "TTBillPayments"
        Me.TTBillPayments.Size = New System.Drawing.Size(96, 18)
        Me.TTBillPayments.TabIndex = 34
        Me.TTBillPayments.Tag = "4"
        Me.TTBillPayments.Text = "Bill payments"
        Me.TTBillPayments.UseVisualStyleBackColor = True
        '
        'TTBills
        '
        Me.TTBills.AutoSize = True
        Me.TTBills.Checked = True
        Me.TTBills.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TTBills.Location = New System.Drawing.Point(14, 60)
        Me.TTBills.Name = "TTBills"
        Me.TTBills.Size = New System.Drawing.Size(44, 18)
        Me.TTBills.TabIndex = 33
        Me.TTBills.Tag = "3"
        Me.TTBills.Text = "Bills"
        Me.TTBills.UseVisualStyleBackColor = True
        '
        'TTReceipts
        '
        Me.TTReceipts.AutoSize = True
        Me.TTReceipts.Checked = True
        Me.TTReceipts.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TTReceipts.Location = New System.Drawing.Point(14, 40)
        Me.TTReceipts.Name = "TTReceipts"
        Me.TTReceipts.Size = New System.Drawing.Size(72, 18)
        Me.TTReceipts.TabIndex = 32
        Me.TTReceipts.Tag = "2"
        Me.TTReceipts.Text = "Receipts"
        Me.TTReceipts.UseVisualStyleBackColor = True
        '
        'TTInvoices
        '
        Me.TTInvoices.AutoSize = True
        Me.TTInvoices.Checked = True
        Me.TTInvoices.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TTInvoices.Location = New System.Drawing.Point(14, 20)
        Me.TTInvoices.Name = "TTInvoices"
        Me.TTInvoices.Size = New System.Drawing.Size(70, 18)
        Me.TTInvoices.TabIndex = 31
        Me.TTInvoices.Tag = "1"
        Me.TTInvoices.Text = "Invoices"
        Me.TTInvoices.UseVisualStyleBackColor = True
        '
        'Technicians
        '
        Me.Technicians.Controls.Add(Me.TechsHidden)
        Me.Technicians.Controls.Add(Me.SelectTechsBut)
        Me.Technicians.Controls.Add(Me.TechsSelected)
        Me.Technicians.Controls.Add(Me.TechsAll)
        Me.Technicians.Location = New System.Drawing.Point(897, 457)
        Me.Technicians.Name = "Technicians"
        Me.Technicians.Size = New System.Drawing.Size(430, 56)
        Me.Technicians.TabIndex = 130
        Me.Technicians.TabStop = False
        Me.Technicians.Text = "Technicians"
        '
        'TechsHidden
        '
        Me.TechsHidden.AutoSize = True
        Me.TechsHidden.Location = New System.Drawing.Point(279, 25)
        Me.TechsHidden.Name = "TechsHidden"
        Me.TechsHidden.Size = New System.Drawing.Size(141, 18)
        Me.TechsHidden.TabIndex = 31
        Me.TechsHidden.Text = "Include hidden techs"
        Me.TechsHidden.UseVisualStyleBackColor = True
        '
        'SelectTechsBut
        '
        Me.SelectTechsBut.Location = New System.Drawing.Point(217, 21)
        Me.SelectTechsBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SelectTechsBut.Name = "SelectTechsBut"
        Me.SelectTechsBut.Size = New System.Drawing.Size(38, 24)
        Me.SelectTechsBut.TabIndex = 30
        Me.SelectTechsBut.Text = "..."
        Me.SelectTechsBut.UseVisualStyleBackColor = True
        '
        'TechsSelected
        '
        Me.TechsSelected.AutoSize = True
        Me.TechsSelected.Location = New System.Drawing.Point(111, 24)
        Me.TechsSelected.Name = "TechsSelected"
        Me.TechsSelected.Size = New System.Drawing.Size(107, 18)
        Me.TechsSelected.TabIndex = 3
        Me.TechsSelected.Text = "Selected techs"
        Me.TechsSelected.UseVisualStyleBackColor = True
        '
        'TechsAll
        '
        Me.TechsAll.AutoSize = True
        Me.TechsAll.Checked = True
        Me.TechsAll.Location = New System.Drawing.Point(18, 24)
        Me.TechsAll.Name = "TechsAll"
        Me.TechsAll.Size = New System.Drawing.Size(71, 18)
        Me.TechsAll.TabIndex = 2
        Me.TechsAll.TabStop = True
        Me.TechsAll.Text = "All techs"
        Me.TechsAll.UseVisualStyleBackColor = True
        '
        'Odometer
        '
        Me.Odometer.Controls.Add(Me.OdometerTo)
        Me.Odometer.Controls.Add(Me.Label7)
        Me.Odometer.Controls.Add(Me.OdometerFrom)
        Me.Odometer.Controls.Add(Me.Label8)
        Me.Odometer.Controls.Add(Me.OdometerRange)
        Me.Odometer.Controls.Add(Me.OdometerAny)
        Me.Odometer.Location = New System.Drawing.Point(451, 643)
        Me.Odometer.Name = "Odometer"
        Me.Odometer.Size = New System.Drawing.Size(430, 61)
        Me.Odometer.TabIndex = 131
        Me.Odometer.TabStop = False
        Me.Odometer.Text = "Odometer"
        '
        'OdometerTo
        '
        Me.OdometerTo.Location = New System.Drawing.Point(332, 23)
        Me.OdometerTo.Margin = New System.Windows.Forms.Padding(5)
        Me.OdometerTo.MaxLength = 100
        Me.OdometerTo.Name = "OdometerTo"
        Me.OdometerTo.Size = New System.Drawing.Size(85, 22)
        Me.OdometerTo.TabIndex = 52
        Me.OdometerTo.Tag = ""
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(302, 26)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(22, 14)
        Me.Label7.TabIndex = 51
        Me.Label7.Tag = "Label"
        Me.Label7.Text = "To"
        '
        'OdometerFrom
        '
        Me.OdometerFrom.Location = New System.Drawing.Point(213, 23)
        Me.OdometerFrom.Margin = New System.Windows.Forms.Padding(5)
        Me.OdometerFrom.MaxLength = 100
        Me.OdometerFrom.Name = "OdometerFrom"
        Me.OdometerFrom.Size = New System.Drawing.Size(76, 22)
        Me.OdometerFrom.TabIndex = 49
        Me.OdometerFrom.Tag = ""
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(171, 26)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(34, 14)
        Me.Label8.TabIndex = 48
        Me.Label8.Tag = "Label"
        Me.Label8.Text = "From"
        '
        'OdometerRange
        '
        Me.OdometerRange.AutoSize = True
        Me.OdometerRange.Location = New System.Drawing.Point(87, 24)
        Me.OdometerRange.Name = "OdometerRange"
        Me.OdometerRange.Size = New System.Drawing.Size(63, 18)
        Me.OdometerRange.TabIndex = 1
        Me.OdometerRange.Text = "Range:"
        Me.OdometerRange.UseVisualStyleBackColor = True
        '
        'OdometerAny
        '
        Me.OdometerAny.AutoSize = True
        Me.OdometerAny.Checked = True
        Me.OdometerAny.Location = New System.Drawing.Point(18, 24)
        Me.OdometerAny.Name = "OdometerAny"
        Me.OdometerAny.Size = New System.Drawing.Size(46, 18)
        Me.OdometerAny.TabIndex = 0
        Me.OdometerAny.TabStop = True
        Me.OdometerAny.Text = "Any"
        Me.OdometerAny.UseVisualStyleBackColor = True
        '
        'ServiceStatus
        '
        Me.ServiceStatus.Controls.Add(Me.ServiceStatusSkipped)
        Me.ServiceStatus.Controls.Add(Me.ServiceStatusComp)
        Me.ServiceStatus.Controls.Add(Me.ServiceStatusWIP)
        Me.ServiceStatus.Controls.Add(Me.ServiceStatusEst)
        Me.ServiceStatus.Controls.Add(Me.ServiceStatusBooked)
        Me.ServiceStatus.Controls.Add(Me.ServiceStatusDue)
        Me.ServiceStatus.Controls.Add(Me.ServiceStatusNo)
        Me.ServiceStatus.Location = New System.Drawing.Point(451, 707)
        Me.ServiceStatus.Name = "ServiceStatus"
        Me.ServiceStatus.Size = New System.Drawing.Size(430, 75)
        Me.ServiceStatus.TabIndex = 132
        Me.ServiceStatus.TabStop = False
        Me.ServiceStatus.Text = "Service status"
        '
        'ServiceStatusSkipped
        '
        Me.ServiceStatusSkipped.AutoSize = True
        Me.ServiceStatusSkipped.Checked = True
        Me.ServiceStatusSkipped.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ServiceStatusSkipped.Location = New System.Drawing.Point(120, 21)
        Me.ServiceStatusSkipped.Name = "ServiceStatusSkipped"
        Me.ServiceStatusSkipped.Size = New System.Drawing.Size(69, 18)
        Me.ServiceStatusSkipped.TabIndex = 37
        Me.ServiceStatusSkipped.Text = "Skipped"
        Me.ServiceStatusSkipped.UseVisualStyleBackColor = True
        '
        'ServiceStatusComp
        '
        Me.ServiceStatusComp.AutoSize = True
        Me.ServiceStatusComp.Checked = True
        Me.ServiceStatusComp.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ServiceStatusComp.Location = New System.Drawing.Point(307, 45)
        Me.ServiceStatusComp.Name = "ServiceStatusComp"
        Me.ServiceStatusComp.Size = New System.Drawing.Size(85, 18)
        Me.ServiceStatusComp.TabIndex = 36
        Me.ServiceStatusComp.Text = "Completed"
        Me.ServiceStatusComp.UseVisualStyleBackColor = True
        '
        'ServiceStatusWIP
        '
        Me.ServiceStatusWIP.AutoSize = True
        Me.ServiceStatusWIP.Checked = True
        Me.ServiceStatusWIP.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ServiceStatusWIP.Location = New System.Drawing.Point(227, 45)
        Me.ServiceStatusWIP.Name = "ServiceStatusWIP"
        Me.ServiceStatusWIP.Size = New System.Drawing.Size(49, 18)
        Me.ServiceStatusWIP.TabIndex = 35
        Me.ServiceStatusWIP.Text = "WIP"
        Me.ServiceStatusWIP.UseVisualStyleBackColor = True
        '
        'ServiceStatusEst
        '
        Me.ServiceStatusEst.AutoSize = True
        Me.ServiceStatusEst.Checked = True
        Me.ServiceStatusEst.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ServiceStatusEst.Location = New System.Drawing.Point(120, 45)
        Me.ServiceStatusEst.Name = "ServiceStatusEst"
        Me.ServiceStatusEst.Size = New System.Drawing.Size(73, 18)
        Me.ServiceStatusEst.TabIndex = 34
        Me.ServiceStatusEst.Text = "Estimate"
        Me.ServiceStatusEst.UseVisualStyleBackColor = True
        '
        'ServiceStatusBooked
        '
        Me.ServiceStatusBooked.AutoSize = True
        Me.ServiceStatusBooked.Checked = True
        Me.ServiceStatusBooked.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ServiceStatusBooked.Location = New System.Drawing.Point(307, 21)
        Me.ServiceStatusBooked.Name = "ServiceStatusBooked"
        Me.ServiceStatusBooked.Size = New System.Drawing.Size(67, 18)
        Me.ServiceStatusBooked.TabIndex = 33
        Me.ServiceStatusBooked.Text = "Booked"
        Me.ServiceStatusBooked.UseVisualStyleBackColor = True
        '
        'ServiceStatusDue
        '
        Me.ServiceStatusDue.AutoSize = True
        Me.ServiceStatusDue.Checked = True
        Me.ServiceStatusDue.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ServiceStatusDue.Location = New System.Drawing.Point(228, 21)
        Me.ServiceStatusDue.Name = "ServiceStatusDue"
        Me.ServiceStatusDue.Size = New System.Drawing.Size(48, 18)
        Me.ServiceStatusDue.TabIndex = 32
        Me.ServiceStatusDue.Text = "Due"
        Me.ServiceStatusDue.UseVisualStyleBackColor = True
        '
        'ServiceStatusNo
        '
        Me.ServiceStatusNo.AutoSize = True
        Me.ServiceStatusNo.Checked = True
        Me.ServiceStatusNo.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ServiceStatusNo.Location = New System.Drawing.Point(14, 21)
        Me.ServiceStatusNo.Name = "ServiceStatusNo"
        Me.ServiceStatusNo.Size = New System.Drawing.Size(78, 18)
        Me.ServiceStatusNo.TabIndex = 31
        Me.ServiceStatusNo.Text = "No status"
        Me.ServiceStatusNo.UseVisualStyleBackColor = True
        '
        'Fleet
        '
        Me.Fleet.Controls.Add(Me.FleetSelClientsBut)
        Me.Fleet.Controls.Add(Me.FleetSelVehicles)
        Me.Fleet.Controls.Add(Me.FleetSelClients)
        Me.Fleet.Controls.Add(Me.FleetSelVehiclesBut)
        Me.Fleet.Controls.Add(Me.FleetAll)
        Me.Fleet.Location = New System.Drawing.Point(897, 519)
        Me.Fleet.Name = "Fleet"
        Me.Fleet.Size = New System.Drawing.Size(430, 82)
        Me.Fleet.TabIndex = 133
        Me.Fleet.TabStop = False
        Me.Fleet.Text = "Fleet"
        '
        'FleetSelClientsBut
        '
        Me.FleetSelClientsBut.Location = New System.Drawing.Point(352, 21)
        Me.FleetSelClientsBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.FleetSelClientsBut.Name = "FleetSelClientsBut"
        Me.FleetSelClientsBut.Size = New System.Drawing.Size(38, 24)
        Me.FleetSelClientsBut.TabIndex = 33
        Me.FleetSelClientsBut.Text = "..."
        Me.FleetSelClientsBut.UseVisualStyleBackColor = True
        '
        'FleetSelVehicles
        '
        Me.FleetSelVehicles.AutoSize = True
        Me.FleetSelVehicles.Location = New System.Drawing.Point(217, 48)
        Me.FleetSelVehicles.Name = "FleetSelVehicles"
        Me.FleetSelVehicles.Size = New System.Drawing.Size(119, 18)
        Me.FleetSelVehicles.TabIndex = 32
        Me.FleetSelVehicles.Text = "Selected vehicles"
        Me.FleetSelVehicles.UseVisualStyleBackColor = True
        '
        'FleetSelClients
        '
        Me.FleetSelClients.AutoSize = True
        Me.FleetSelClients.Location = New System.Drawing.Point(217, 24)
        Me.FleetSelClients.Name = "FleetSelClients"
        Me.FleetSelClients.Size = New System.Drawing.Size(111, 18)
        Me.FleetSelClients.TabIndex = 31
        Me.FleetSelClients.Text = "Selected clients"
        Me.FleetSelClients.UseVisualStyleBackColor = True
        '
        'FleetSelVehiclesBut
        '
        Me.FleetSelVehiclesBut.Location = New System.Drawing.Point(352, 45)
        Me.FleetSelVehiclesBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.FleetSelVehiclesBut.Name = "FleetSelVehiclesBut"
        Me.FleetSelVehiclesBut.Size = New System.Drawing.Size(38, 24)
        Me.FleetSelVehiclesBut.TabIndex = 30
        Me.FleetSelVehiclesBut.Text = "..."
        Me.FleetSelVehiclesBut.UseVisualStyleBackColor = True
        '
        'FleetAll
        '
        Me.FleetAll.AutoSize = True
        Me.FleetAll.Checked = True
        Me.FleetAll.Location = New System.Drawing.Point(18, 24)
        Me.FleetAll.Name = "FleetAll"
        Me.FleetAll.Size = New System.Drawing.Size(112, 18)
        Me.FleetAll.TabIndex = 2
        Me.FleetAll.TabStop = True
        Me.FleetAll.Text = "All fleet vehicles"
        Me.FleetAll.UseVisualStyleBackColor = True
        '
        'Services
        '
        Me.Services.Controls.Add(Me.SelectServicesBut)
        Me.Services.Controls.Add(Me.ServicesSelected)
        Me.Services.Controls.Add(Me.ServicesAll)
        Me.Services.Location = New System.Drawing.Point(897, 607)
        Me.Services.Name = "Services"
        Me.Services.Size = New System.Drawing.Size(430, 56)
        Me.Services.TabIndex = 134
        Me.Services.TabStop = False
        Me.Services.Text = "Services"
        '
        'SelectServicesBut
        '
        Me.SelectServicesBut.Location = New System.Drawing.Point(352, 21)
        Me.SelectServicesBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SelectServicesBut.Name = "SelectServicesBut"
        Me.SelectServicesBut.Size = New System.Drawing.Size(38, 24)
        Me.SelectServicesBut.TabIndex = 30
        Me.SelectServicesBut.Text = "..."
        Me.SelectServicesBut.UseVisualStyleBackColor = True
        '
        'ServicesSelected
        '
        Me.ServicesSelected.AutoSize = True
        Me.ServicesSelected.Location = New System.Drawing.Point(216, 24)
        Me.ServicesSelected.Name = "ServicesSelected"
        Me.ServicesSelected.Size = New System.Drawing.Size(119, 18)
        Me.ServicesSelected.TabIndex = 3
        Me.ServicesSelected.Text = "Selected services"
        Me.ServicesSelected.UseVisualStyleBackColor = True
        '
        'ServicesAll
        '
        Me.ServicesAll.AutoSize = True
        Me.ServicesAll.Checked = True
        Me.ServicesAll.Location = New System.Drawing.Point(18, 24)
        Me.ServicesAll.Name = "ServicesAll"
        Me.ServicesAll.Size = New System.Drawing.Size(83, 18)
        Me.ServicesAll.TabIndex = 2
        Me.ServicesAll.TabStop = True
        Me.ServicesAll.Text = "All services"
        Me.ServicesAll.UseVisualStyleBackColor = True
        '
        'Reconciled
        '
        Me.Reconciled.Controls.Add(Me.ReconciledNo)
        Me.Reconciled.Controls.Add(Me.ReconciledYes)
        Me.Reconciled.Controls.Add(Me.ReconciledAll)
        Me.Reconciled.Location = New System.Drawing.Point(897, 92)
        Me.Reconciled.Name = "Reconciled"
        Me.Reconciled.Size = New System.Drawing.Size(430, 56)
        Me.Reconciled.TabIndex = 135
        Me.Reconciled.TabStop = False
        Me.Reconciled.Text = "Reconciled"
        '
        'ReconciledNo
        '
        Me.ReconciledNo.AutoSize = True
        Me.ReconciledNo.Location = New System.Drawing.Point(250, 24)
        Me.ReconciledNo.Name = "ReconciledNo"
        Me.ReconciledNo.Size = New System.Drawing.Size(121, 18)
        Me.ReconciledNo.TabIndex = 2
        Me.ReconciledNo.Text = "Unreconciled only"
        Me.ReconciledNo.UseVisualStyleBackColor = True
        '
        'ReconciledYes
        '
        Me.ReconciledYes.AutoSize = True
        Me.ReconciledYes.Location = New System.Drawing.Point(102, 24)
        Me.ReconciledYes.Name = "ReconciledYes"
        Me.ReconciledYes.Size = New System.Drawing.Size(109, 18)
        Me.ReconciledYes.TabIndex = 1
        Me.ReconciledYes.Text = "Reconciled only"
        Me.ReconciledYes.UseVisualStyleBackColor = True
        '
        'ReconciledAll
        '
        Me.ReconciledAll.AutoSize = True
        Me.ReconciledAll.Checked = True
        Me.ReconciledAll.Location = New System.Drawing.Point(18, 24)
        Me.ReconciledAll.Name = "ReconciledAll"
        Me.ReconciledAll.Size = New System.Drawing.Size(37, 18)
        Me.ReconciledAll.TabIndex = 0
        Me.ReconciledAll.TabStop = True
        Me.ReconciledAll.Text = "All"
        Me.ReconciledAll.UseVisualStyleBackColor = True
        '
        'Employees
        '
        Me.Employees.Controls.Add(Me.EmployeesHidden)
        Me.Employees.Controls.Add(Me.SelectEmployeesBut)
        Me.Employees.Controls.Add(Me.EmployeesSelected)
        Me.Employees.Controls.Add(Me.EmployeesAll)
        Me.Employees.Location = New System.Drawing.Point(13, 643)
        Me.Employees.Name = "Employees"
        Me.Employees.Size = New System.Drawing.Size(430, 56)
        Me.Employees.TabIndex = 136
        Me.Employees.TabStop = False
        Me.Employees.Text = "Employees"
        '
        'EmployeesHidden
        '
        Me.EmployeesHidden.AutoSize = True
        Me.EmployeesHidden.Location = New System.Drawing.Point(316, 24)
        Me.EmployeesHidden.Name = "EmployeesHidden"
        Me.EmployeesHidden.Size = New System.Drawing.Size(107, 18)
        Me.EmployeesHidden.TabIndex = 31
        Me.EmployeesHidden.Text = "Include hidden"
        Me.EmployeesHidden.UseVisualStyleBackColor = True
        '
        'SelectEmployeesBut
        '
        Me.SelectEmployeesBut.Location = New System.Drawing.Point(263, 21)
        Me.SelectEmployeesBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SelectEmployeesBut.Name = "SelectEmployeesBut"
        Me.SelectEmployeesBut.Size = New System.Drawing.Size(38, 24)
        Me.SelectEmployeesBut.TabIndex = 30
        Me.SelectEmployeesBut.Text = "..."
        Me.SelectEmployeesBut.UseVisualStyleBackColor = True
        '
        'EmployeesSelected
        '
        Me.EmployeesSelected.AutoSize = True
        Me.EmployeesSelected.Location = New System.Drawing.Point(128, 24)
        Me.EmployeesSelected.Name = "EmployeesSelected"
        Me.EmployeesSelected.Size = New System.Drawing.Size(135, 18)
        Me.EmployeesSelected.TabIndex = 3
        Me.EmployeesSelected.Text = "Selected employees"
        Me.EmployeesSelected.UseVisualStyleBackColor = True
        '
        'EmployeesAll
        '
        Me.EmployeesAll.AutoSize = True
        Me.EmployeesAll.Checked = True
        Me.EmployeesAll.Location = New System.Drawing.Point(18, 24)
        Me.EmployeesAll.Name = "EmployeesAll"
        Me.EmployeesAll.Size = New System.Drawing.Size(99, 18)
        Me.EmployeesAll.TabIndex = 2
        Me.EmployeesAll.TabStop = True
        Me.EmployeesAll.Text = "All employees"
        Me.EmployeesAll.UseVisualStyleBackColor = True
        '
        'Jobs
        '
        Me.Jobs.Controls.Add(Me.JobsClosed)
        Me.Jobs.Controls.Add(Me.JobsOpen)
        Me.Jobs.Controls.Add(Me.JobsAll)
        Me.Jobs.Location = New System.Drawing.Point(897, 666)
        Me.Jobs.Name = "Jobs"
        Me.Jobs.Size = New System.Drawing.Size(430, 56)
        Me.Jobs.TabIndex = 137
        Me.Jobs.TabStop = False
        Me.Jobs.Text = "Job types"
        '
        'JobsClosed
        '
        Me.JobsClosed.AutoSize = True
        Me.JobsClosed.Location = New System.Drawing.Point(278, 24)
        Me.JobsClosed.Name = "JobsClosed"
        Me.JobsClosed.Size = New System.Drawing.Size(112, 18)
        Me.JobsClosed.TabIndex = 2
        Me.JobsClosed.Text = "Closed jobs only"
        Me.JobsClosed.UseVisualStyleBackColor = True
        '
        'JobsOpen
        '
        Me.JobsOpen.AutoSize = True
        Me.JobsOpen.Location = New System.Drawing.Point(131, 24)
        Me.JobsOpen.Name = "JobsOpen"
        Me.JobsOpen.Size = New System.Drawing.Size(107, 18)
        Me.JobsOpen.TabIndex = 1
        Me.JobsOpen.Text = "Open jobs only"
        Me.JobsOpen.UseVisualStyleBackColor = True
        '
        'JobsAll
        '
        Me.JobsAll.AutoSize = True
        Me.JobsAll.Checked = True
        Me.JobsAll.Location = New System.Drawing.Point(18, 24)
        Me.JobsAll.Name = "JobsAll"
        Me.JobsAll.Size = New System.Drawing.Size(63, 18)
        Me.JobsAll.TabIndex = 0
        Me.JobsAll.TabStop = True
        Me.JobsAll.Text = "All jobs"
        Me.JobsAll.UseVisualStyleBackColor = True
        '
        'Hours
        '
        Me.Hours.Controls.Add(Me.HoursCharged)
        Me.Hours.Controls.Add(Me.HoursActual)
        Me.Hours.Location = New System.Drawing.Point(234, 102)
        Me.Hours.Name = "Hours"
        Me.Hours.Size = New System.Drawing.Size(211, 56)
        Me.Hours.TabIndex = 138
        Me.Hours.TabStop = False
        Me.Hours.Text = "Hours"
        '
        'HoursCharged
        '
        Me.HoursCharged.AutoSize = True
        Me.HoursCharged.Location = New System.Drawing.Point(110, 24)
        Me.HoursCharged.Name = "HoursCharged"
        Me.HoursCharged.Size = New System.Drawing.Size(70, 18)
        Me.HoursCharged.TabIndex = 1
        Me.HoursCharged.Text = "Charged"
        Me.HoursCharged.UseVisualStyleBackColor = True
        '
        'HoursActual
        '
        Me.HoursActual.AutoSize = True
        Me.HoursActual.Checked = True
        Me.HoursActual.Location = New System.Drawing.Point(18, 24)
        Me.HoursActual.Name = "HoursActual"
        Me.HoursActual.Size = New System.Drawing.Size(59, 18)
        Me.HoursActual.TabIndex = 0
        Me.HoursActual.TabStop = True
        Me.HoursActual.Text = "Actual"
        Me.HoursActual.UseVisualStyleBackColor = True
        '
        'Incentive
        '
        Me.Incentive.Controls.Add(Me.IncentiveValue)
        Me.Incentive.Controls.Add(Me.Label9)
        Me.Incentive.Controls.Add(Me.IncentivePoint)
        Me.Incentive.Controls.Add(Me.Label10)
        Me.Incentive.Location = New System.Drawing.Point(897, 726)
        Me.Incentive.Name = "Incentive"
        Me.Incentive.Size = New System.Drawing.Size(430, 56)
        Me.Incentive.TabIndex = 139
        Me.Incentive.TabStop = False
        Me.Incentive.Text = "Incentive"
        '
        'IncentiveValue
        '
        Me.IncentiveValue.Location = New System.Drawing.Point(326, 20)
        Me.IncentiveValue.Margin = New System.Windows.Forms.Padding(5)
        Me.IncentiveValue.MaxLength = 100
        Me.IncentiveValue.Name = "IncentiveValue"
        Me.IncentiveValue.Size = New System.Drawing.Size(75, 22)
        Me.IncentiveValue.TabIndex = 56
        Me.IncentiveValue.Tag = ""
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(231, 23)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(90, 14)
        Me.Label9.TabIndex = 55
        Me.Label9.Tag = ""
        Me.Label9.Text = "Incentive value"
        '
        'IncentivePoint
        '
        Me.IncentivePoint.Location = New System.Drawing.Point(111, 20)
        Me.IncentivePoint.Margin = New System.Windows.Forms.Padding(5)
        Me.IncentivePoint.MaxLength = 100
        Me.IncentivePoint.Name = "IncentivePoint"
        Me.IncentivePoint.Size = New System.Drawing.Size(75, 22)
        Me.IncentivePoint.TabIndex = 54
        Me.IncentivePoint.Tag = ""
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(14, 23)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(90, 14)
        Me.Label10.TabIndex = 53
        Me.Label10.Tag = ""
        Me.Label10.Text = "Incentive point"
        '
        'SpecificEmployee
        '
        Me.SpecificEmployee.Controls.Add(Me.SpecificEmployeeID)
        Me.SpecificEmployee.Controls.Add(Me.SpecificEmployeeLabel)
        Me.SpecificEmployee.Controls.Add(Me.ChooseSpecificEmployeeBut)
        Me.SpecificEmployee.Controls.Add(Me.SpecificEmployeeName)
        Me.SpecificEmployee.Location = New System.Drawing.Point(12, 705)
        Me.SpecificEmployee.Name = "SpecificEmployee"
        Me.SpecificEmployee.Size = New System.Drawing.Size(430, 56)
        Me.SpecificEmployee.TabIndex = 140
        Me.SpecificEmployee.TabStop = False
        Me.SpecificEmployee.Text = "Employee"
        '
        'SpecificEmployeeID
        '
        Me.SpecificEmployeeID.Location = New System.Drawing.Point(217, 0)
        Me.SpecificEmployeeID.Name = "SpecificEmployeeID"
        Me.SpecificEmployeeID.Size = New System.Drawing.Size(93, 22)
        Me.SpecificEmployeeID.TabIndex = 31
        Me.SpecificEmployeeID.Visible = False
        '
        'SpecificEmployeeLabel
        '
        Me.SpecificEmployeeLabel.AutoSize = True
        Me.SpecificEmployeeLabel.Location = New System.Drawing.Point(14, 24)
        Me.SpecificEmployeeLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.SpecificEmployeeLabel.Name = "SpecificEmployeeLabel"
        Me.SpecificEmployeeLabel.Size = New System.Drawing.Size(60, 14)
        Me.SpecificEmployeeLabel.TabIndex = 30
        Me.SpecificEmployeeLabel.Tag = ""
        Me.SpecificEmployeeLabel.Text = "Employee"
        '
        'ChooseSpecificEmployeeBut
        '
        Me.ChooseSpecificEmployeeBut.Location = New System.Drawing.Point(374, 20)
        Me.ChooseSpecificEmployeeBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ChooseSpecificEmployeeBut.Name = "ChooseSpecificEmployeeBut"
        Me.ChooseSpecificEmployeeBut.Size = New System.Drawing.Size(38, 24)
        Me.ChooseSpecificEmployeeBut.TabIndex = 29
        Me.ChooseSpecificEmployeeBut.Text = "..."
        Me.ChooseSpecificEmployeeBut.UseVisualStyleBackColor = True
        '
        'SpecificEmployeeName
        '
        Me.SpecificEmployeeName.Location = New System.Drawing.Point(81, 21)
        Me.SpecificEmployeeName.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SpecificEmployeeName.MaxLength = 50
        Me.SpecificEmployeeName.Name = "SpecificEmployeeName"
        Me.SpecificEmployeeName.ReadOnly = True
        Me.SpecificEmployeeName.Size = New System.Drawing.Size(293, 22)
        Me.SpecificEmployeeName.TabIndex = 28
        Me.SpecificEmployeeName.Tag = ""
        '
        'SpecificVehicle
        '
        Me.SpecificVehicle.Controls.Add(Me.SpecificVehicleID)
        Me.SpecificVehicle.Controls.Add(Me.Label11)
        Me.SpecificVehicle.Controls.Add(Me.ChooseSpecificVehicleBut)
        Me.SpecificVehicle.Controls.Add(Me.SpecificVehicleRego)
        Me.SpecificVehicle.Location = New System.Drawing.Point(13, 767)
        Me.SpecificVehicle.Name = "SpecificVehicle"
        Me.SpecificVehicle.Size = New System.Drawing.Size(430, 56)
        Me.SpecificVehicle.TabIndex = 141
        Me.SpecificVehicle.TabStop = False
        Me.SpecificVehicle.Text = "Vehicle"
        '
        'SpecificVehicleID
        '
        Me.SpecificVehicleID.Location = New System.Drawing.Point(217, 0)
        Me.SpecificVehicleID.Name = "SpecificVehicleID"
        Me.SpecificVehicleID.Size = New System.Drawing.Size(93, 22)
        Me.SpecificVehicleID.TabIndex = 31
        Me.SpecificVehicleID.Visible = False
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(14, 24)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(46, 14)
        Me.Label11.TabIndex = 30
        Me.Label11.Tag = ""
        Me.Label11.Text = "Vehicle"
        '
        'ChooseSpecificVehicleBut
        '
        Me.ChooseSpecificVehicleBut.Location = New System.Drawing.Point(374, 20)
        Me.ChooseSpecificVehicleBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ChooseSpecificVehicleBut.Name = "ChooseSpecificVehicleBut"
        Me.ChooseSpecificVehicleBut.Size = New System.Drawing.Size(38, 24)
        Me.ChooseSpecificVehicleBut.TabIndex = 29
        Me.ChooseSpecificVehicleBut.Text = "..."
        Me.ChooseSpecificVehicleBut.UseVisualStyleBackColor = True
        '
        'SpecificVehicleRego
        '
        Me.SpecificVehicleRego.Location = New System.Drawing.Point(68, 21)
        Me.SpecificVehicleRego.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SpecificVehicleRego.MaxLength = 50
        Me.SpecificVehicleRego.Name = "SpecificVehicleRego"
        Me.SpecificVehicleRego.ReadOnly = True
        Me.SpecificVehicleRego.Size = New System.Drawing.Size(306, 22)
        Me.SpecificVehicleRego.TabIndex = 28
        Me.SpecificVehicleRego.Tag = ""
        '
        'RSA
        '
        Me.RSA.Controls.Add(Me.RSAExpired)
        Me.RSA.Controls.Add(Me.RSACurrent)
        Me.RSA.Location = New System.Drawing.Point(234, 164)
        Me.RSA.Name = "RSA"
        Me.RSA.Size = New System.Drawing.Size(211, 56)
        Me.RSA.TabIndex = 142
        Me.RSA.TabStop = False
        Me.RSA.Text = "RSA clients"
        '
        'RSAExpired
        '
        Me.RSAExpired.AutoSize = True
        Me.RSAExpired.Checked = True
        Me.RSAExpired.CheckState = System.Windows.Forms.CheckState.Checked
        Me.RSAExpired.Location = New System.Drawing.Point(110, 25)
        Me.RSAExpired.Name = "RSAExpired"
        Me.RSAExpired.Size = New System.Drawing.Size(66, 18)
        Me.RSAExpired.TabIndex = 34
        Me.RSAExpired.Text = "Expired"
        Me.RSAExpired.UseVisualStyleBackColor = True
        '
        'RSACurrent
        '
        Me.RSACurrent.AutoSize = True
        Me.RSACurrent.Checked = True
        Me.RSACurrent.CheckState = System.Windows.Forms.CheckState.Checked
        Me.RSACurrent.Location = New System.Drawing.Point(18, 25)
        Me.RSACurrent.Name = "RSACurrent"
        Me.RSACurrent.Size = New System.Drawing.Size(67, 18)
        Me.RSACurrent.TabIndex = 33
        Me.RSACurrent.Text = "Current"
        Me.RSACurrent.UseVisualStyleBackColor = True
        '
        'AccountOptions
        '
        Me.AccountOptions.Controls.Add(Me.AccountHideBalance)
        Me.AccountOptions.Controls.Add(Me.AccountWithBalance)
        Me.AccountOptions.Location = New System.Drawing.Point(451, 788)
        Me.AccountOptions.Name = "AccountOptions"
        Me.AccountOptions.Size = New System.Drawing.Size(430, 56)
        Me.AccountOptions.TabIndex = 143
        Me.AccountOptions.TabStop = False
        Me.AccountOptions.Text = "Account options"
        '
        'AccountHideBalance
        '
        Me.AccountHideBalance.AutoSize = True
        Me.AccountHideBalance.Location = New System.Drawing.Point(265, 26)
        Me.AccountHideBalance.Name = "AccountHideBalance"
        Me.AccountHideBalance.Size = New System.Drawing.Size(151, 18)
        Me.AccountHideBalance.TabIndex = 1
        Me.AccountHideBalance.Text = "Hide balances in report"
        Me.AccountHideBalance.UseVisualStyleBackColor = True
        '
        'AccountWithBalance
        '
        Me.AccountWithBalance.AutoSize = True
        Me.AccountWithBalance.Location = New System.Drawing.Point(13, 26)
        Me.AccountWithBalance.Name = "AccountWithBalance"
        Me.AccountWithBalance.Size = New System.Drawing.Size(214, 18)
        Me.AccountWithBalance.TabIndex = 0
        Me.AccountWithBalance.Text = "Only show accounts with balances"
        Me.AccountWithBalance.UseVisualStyleBackColor = True
        '
        'Detail
        '
        Me.Detail.Controls.Add(Me.DetailSummary)
        Me.Detail.Controls.Add(Me.DetailFull)
        Me.Detail.Location = New System.Drawing.Point(897, 788)
        Me.Detail.Name = "Detail"
        Me.Detail.Size = New System.Drawing.Size(211, 56)
        Me.Detail.TabIndex = 144
        Me.Detail.TabStop = False
        Me.Detail.Text = "Detail level"
        '
        'DetailSummary
        '
        Me.DetailSummary.AutoSize = True
        Me.DetailSummary.Location = New System.Drawing.Point(110, 24)
        Me.DetailSummary.Name = "DetailSummary"
        Me.DetailSummary.Size = New System.Drawing.Size(75, 18)
        Me.DetailSummary.TabIndex = 1
        Me.DetailSummary.Text = "Summary"
        Me.DetailSummary.UseVisualStyleBackColor = True
        '
        'DetailFull
        '
        Me.DetailFull.AutoSize = True
        Me.DetailFull.Checked = True
        Me.DetailFull.Location = New System.Drawing.Point(18, 24)
        Me.DetailFull.Name = "DetailFull"
        Me.DetailFull.Size = New System.Drawing.Size(42, 18)
        Me.DetailFull.TabIndex = 0
        Me.DetailFull.TabStop = True
        Me.DetailFull.Text = "Full"
        Me.DetailFull.UseVisualStyleBackColor = True
        '
        'Promotions
        '
        Me.Promotions.Controls.Add(Me.SelectPromotionsBut)
        Me.Promotions.Controls.Add(Me.PromotionsSelected)
        Me.Promotions.Controls.Add(Me.PromotionsAll)
        Me.Promotions.Location = New System.Drawing.Point(12, 829)
        Me.Promotions.Name = "Promotions"
        Me.Promotions.Size = New System.Drawing.Size(430, 56)
        Me.Promotions.TabIndex = 145
        Me.Promotions.TabStop = False
        Me.Promotions.Text = "Promotions"
        '
        'SelectPromotionsBut
        '
        Me.SelectPromotionsBut.Location = New System.Drawing.Point(360, 21)
        Me.SelectPromotionsBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SelectPromotionsBut.Name = "SelectPromotionsBut"
        Me.SelectPromotionsBut.Size = New System.Drawing.Size(38, 24)
        Me.SelectPromotionsBut.TabIndex = 30
        Me.SelectPromotionsBut.Text = "..."
        Me.SelectPromotionsBut.UseVisualStyleBackColor = True
        '
        'PromotionsSelected
        '
        Me.PromotionsSelected.AutoSize = True
        Me.PromotionsSelected.Location = New System.Drawing.Point(216, 24)
        Me.PromotionsSelected.Name = "PromotionsSelected"
        Me.PromotionsSelected.Size = New System.Drawing.Size(138, 18)
        Me.PromotionsSelected.TabIndex = 3
        Me.PromotionsSelected.Text = "Selected promotions"
        Me.PromotionsSelected.UseVisualStyleBackColor = True
        '
        'PromotionsAll
        '
        Me.PromotionsAll.AutoSize = True
        Me.PromotionsAll.Checked = True
        Me.PromotionsAll.Location = New System.Drawing.Point(18, 24)
        Me.PromotionsAll.Name = "PromotionsAll"
        Me.PromotionsAll.Size = New System.Drawing.Size(102, 18)
        Me.PromotionsAll.TabIndex = 2
        Me.PromotionsAll.TabStop = True
        Me.PromotionsAll.Text = "All promotions"
        Me.PromotionsAll.UseVisualStyleBackColor = True
        '
        'JobPart
        '
        Me.JobPart.Controls.Add(Me.JobPartParts)
        Me.JobPart.Controls.Add(Me.JobPartJobs)
        Me.JobPart.Controls.Add(Me.JobPartBoth)
        Me.JobPart.Location = New System.Drawing.Point(897, 850)
        Me.JobPart.Name = "JobPart"
        Me.JobPart.Size = New System.Drawing.Size(430, 56)
        Me.JobPart.TabIndex = 146
        Me.JobPart.TabStop = False
        Me.JobPart.Text = "Jobs/parts"
        '
        'JobPartParts
        '
        Me.JobPartParts.AutoSize = True
        Me.JobPartParts.Location = New System.Drawing.Point(278, 24)
        Me.JobPartParts.Name = "JobPartParts"
        Me.JobPartParts.Size = New System.Drawing.Size(78, 18)
        Me.JobPartParts.TabIndex = 2
        Me.JobPartParts.Text = "Parts only"
        Me.JobPartParts.UseVisualStyleBackColor = True
        '
        'JobPartJobs
        '
        Me.JobPartJobs.AutoSize = True
        Me.JobPartJobs.Location = New System.Drawing.Point(163, 24)
        Me.JobPartJobs.Name = "JobPartJobs"
        Me.JobPartJobs.Size = New System.Drawing.Size(75, 18)
        Me.JobPartJobs.TabIndex = 1
        Me.JobPartJobs.Text = "Jobs only"
        Me.JobPartJobs.UseVisualStyleBackColor = True
        '
        'JobPartBoth
        '
        Me.JobPartBoth.AutoSize = True
        Me.JobPartBoth.Checked = True
        Me.JobPartBoth.Location = New System.Drawing.Point(18, 24)
        Me.JobPartBoth.Name = "JobPartBoth"
        Me.JobPartBoth.Size = New System.Drawing.Size(92, 18)
        Me.JobPartBoth.TabIndex = 0
        Me.JobPartBoth.TabStop = True
        Me.JobPartBoth.Text = "Jobs & parts"
        Me.JobPartBoth.UseMnemonic = False
        Me.JobPartBoth.UseVisualStyleBackColor = True
        '
        'Exception
        '
        Me.Exception.Controls.Add(Me.Label15)
        Me.Exception.Controls.Add(Me.Label14)
        Me.Exception.Controls.Add(Me.ExceptionAbove)
        Me.Exception.Controls.Add(Me.Label12)
        Me.Exception.Controls.Add(Me.ExceptionBelow)
        Me.Exception.Controls.Add(Me.Label13)
        Me.Exception.Location = New System.Drawing.Point(451, 850)
        Me.Exception.Name = "Exception"
        Me.Exception.Size = New System.Drawing.Size(430, 61)
        Me.Exception.TabIndex = 147
        Me.Exception.TabStop = False
        Me.Exception.Text = "Exception range"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(272, 26)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(19, 14)
        Me.Label15.TabIndex = 54
        Me.Label15.Tag = "Label"
        Me.Label15.Text = "%"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(120, 26)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(19, 14)
        Me.Label14.TabIndex = 53
        Me.Label14.Tag = "Label"
        Me.Label14.Text = "%"
        '
        'ExceptionAbove
        '
        Me.ExceptionAbove.Location = New System.Drawing.Point(204, 23)
        Me.ExceptionAbove.Margin = New System.Windows.Forms.Padding(5)
        Me.ExceptionAbove.MaxLength = 100
        Me.ExceptionAbove.Name = "ExceptionAbove"
        Me.ExceptionAbove.Size = New System.Drawing.Size(68, 22)
        Me.ExceptionAbove.TabIndex = 52
        Me.ExceptionAbove.Tag = ""
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(146, 26)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(55, 14)
        Me.Label12.TabIndex = 51
        Me.Label12.Tag = "Label"
        Me.Label12.Text = "or above"
        '
        'ExceptionBelow
        '
        Me.ExceptionBelow.Location = New System.Drawing.Point(57, 23)
        Me.ExceptionBelow.Margin = New System.Windows.Forms.Padding(5)
        Me.ExceptionBelow.MaxLength = 100
        Me.ExceptionBelow.Name = "ExceptionBelow"
        Me.ExceptionBelow.Size = New System.Drawing.Size(63, 22)
        Me.ExceptionBelow.TabIndex = 49
        Me.ExceptionBelow.Tag = ""
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(15, 26)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(40, 14)
        Me.Label13.TabIndex = 48
        Me.Label13.Tag = "Label"
        Me.Label13.Text = "Below"
        '
        'VehicleClientCategories
        '
        Me.VehicleClientCategories.Controls.Add(Me.SelVCCClientsBut)
        Me.VehicleClientCategories.Controls.Add(Me.SelVCCVehiclesBut)
        Me.VehicleClientCategories.Controls.Add(Me.VCCGroupByClient)
        Me.VehicleClientCategories.Controls.Add(Me.VCCIncludeTax)
        Me.VehicleClientCategories.Controls.Add(Me.SelVCCCatsBut)
        Me.VehicleClientCategories.Controls.Add(Me.VCCAll)
        Me.VehicleClientCategories.Controls.Add(Me.VCCVehicles)
        Me.VehicleClientCategories.Controls.Add(Me.VCCClients)
        Me.VehicleClientCategories.Controls.Add(Me.VCCCats)
        Me.VehicleClientCategories.Location = New System.Drawing.Point(12, 891)
        Me.VehicleClientCategories.Name = "VehicleClientCategories"
        Me.VehicleClientCategories.Size = New System.Drawing.Size(430, 106)
        Me.VehicleClientCategories.TabIndex = 148
        Me.VehicleClientCategories.TabStop = False
        Me.VehicleClientCategories.Text = "Vehicles/Clients/Categories"
        '
        'SelVCCClientsBut
        '
        Me.SelVCCClientsBut.Location = New System.Drawing.Point(355, 45)
        Me.SelVCCClientsBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SelVCCClientsBut.Name = "SelVCCClientsBut"
        Me.SelVCCClientsBut.Size = New System.Drawing.Size(38, 24)
        Me.SelVCCClientsBut.TabIndex = 39
        Me.SelVCCClientsBut.Text = "..."
        Me.SelVCCClientsBut.UseVisualStyleBackColor = True
        '
        'SelVCCVehiclesBut
        '
        Me.SelVCCVehiclesBut.Location = New System.Drawing.Point(355, 21)
        Me.SelVCCVehiclesBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SelVCCVehiclesBut.Name = "SelVCCVehiclesBut"
        Me.SelVCCVehiclesBut.Size = New System.Drawing.Size(38, 24)
        Me.SelVCCVehiclesBut.TabIndex = 38
        Me.SelVCCVehiclesBut.Text = "..."
        Me.SelVCCVehiclesBut.UseVisualStyleBackColor = True
        '
        'VCCGroupByClient
        '
        Me.VCCGroupByClient.AutoSize = True
        Me.VCCGroupByClient.Location = New System.Drawing.Point(18, 73)
        Me.VCCGroupByClient.Name = "VCCGroupByClient"
        Me.VCCGroupByClient.Size = New System.Drawing.Size(109, 18)
        Me.VCCGroupByClient.TabIndex = 37
        Me.VCCGroupByClient.Text = "Group by client"
        Me.VCCGroupByClient.UseVisualStyleBackColor = True
        '
        'VCCIncludeTax
        '
        Me.VCCIncludeTax.AutoSize = True
        Me.VCCIncludeTax.Location = New System.Drawing.Point(18, 49)
        Me.VCCIncludeTax.Name = "VCCIncludeTax"
        Me.VCCIncludeTax.Size = New System.Drawing.Size(87, 18)
        Me.VCCIncludeTax.TabIndex = 36
        Me.VCCIncludeTax.Text = "Include tax"
        Me.VCCIncludeTax.UseVisualStyleBackColor = True
        '
        'SelVCCCatsBut
        '
        Me.SelVCCCatsBut.Location = New System.Drawing.Point(355, 69)
        Me.SelVCCCatsBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SelVCCCatsBut.Name = "SelVCCCatsBut"
        Me.SelVCCCatsBut.Size = New System.Drawing.Size(38, 24)
        Me.SelVCCCatsBut.TabIndex = 34
        Me.SelVCCCatsBut.Text = "..."
        Me.SelVCCCatsBut.UseVisualStyleBackColor = True
        '
        'VCCAll
        '
        Me.VCCAll.AutoSize = True
        Me.VCCAll.Checked = True
        Me.VCCAll.Location = New System.Drawing.Point(18, 24)
        Me.VCCAll.Name = "VCCAll"
        Me.VCCAll.Size = New System.Drawing.Size(37, 18)
        Me.VCCAll.TabIndex = 2
        Me.VCCAll.TabStop = True
        Me.VCCAll.Text = "All"
        Me.VCCAll.UseVisualStyleBackColor = True
        '
        'VCCVehicles
        '
        Me.VCCVehicles.AutoSize = True
        Me.VCCVehicles.Location = New System.Drawing.Point(217, 24)
        Me.VCCVehicles.Name = "VCCVehicles"
        Me.VCCVehicles.Size = New System.Drawing.Size(119, 18)
        Me.VCCVehicles.TabIndex = 31
        Me.VCCVehicles.Text = "Selected vehicles"
        Me.VCCVehicles.UseVisualStyleBackColor = True
        '
        'VCCClients
        '
        Me.VCCClients.AutoSize = True
        Me.VCCClients.Location = New System.Drawing.Point(217, 48)
        Me.VCCClients.Name = "VCCClients"
        Me.VCCClients.Size = New System.Drawing.Size(111, 18)
        Me.VCCClients.TabIndex = 32
        Me.VCCClients.Text = "Selected clients"
        Me.VCCClients.UseVisualStyleBackColor = True
        '
        'VCCCats
        '
        Me.VCCCats.AutoSize = True
        Me.VCCCats.Location = New System.Drawing.Point(217, 72)
        Me.VCCCats.Name = "VCCCats"
        Me.VCCCats.Size = New System.Drawing.Size(133, 18)
        Me.VCCCats.TabIndex = 35
        Me.VCCCats.Text = "Selected categories"
        Me.VCCCats.UseVisualStyleBackColor = True
        '
        'ClientCats
        '
        Me.ClientCats.Controls.Add(Me.ClientCatsBut)
        Me.ClientCats.Controls.Add(Me.ClientCatsSelected)
        Me.ClientCats.Controls.Add(Me.ClientCatsAll)
        Me.ClientCats.Location = New System.Drawing.Point(451, 917)
        Me.ClientCats.Name = "ClientCats"
        Me.ClientCats.Size = New System.Drawing.Size(430, 56)
        Me.ClientCats.TabIndex = 149
        Me.ClientCats.TabStop = False
        Me.ClientCats.Text = "Client categories"
        '
        'ClientCatsBut
        '
        Me.ClientCatsBut.Location = New System.Drawing.Point(352, 21)
        Me.ClientCatsBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ClientCatsBut.Name = "ClientCatsBut"
        Me.ClientCatsBut.Size = New System.Drawing.Size(38, 24)
        Me.ClientCatsBut.TabIndex = 30
        Me.ClientCatsBut.Text = "..."
        Me.ClientCatsBut.UseVisualStyleBackColor = True
        '
        'ClientCatsSelected
        '
        Me.ClientCatsSelected.AutoSize = True
        Me.ClientCatsSelected.Location = New System.Drawing.Point(217, 24)
        Me.ClientCatsSelected.Name = "ClientCatsSelected"
        Me.ClientCatsSelected.Size = New System.Drawing.Size(133, 18)
        Me.ClientCatsSelected.TabIndex = 3
        Me.ClientCatsSelected.Text = "Selected categories"
        Me.ClientCatsSelected.UseVisualStyleBackColor = True
        '
        'ClientCatsAll
        '
        Me.ClientCatsAll.AutoSize = True
        Me.ClientCatsAll.Checked = True
        Me.ClientCatsAll.Location = New System.Drawing.Point(18, 24)
        Me.ClientCatsAll.Name = "ClientCatsAll"
        Me.ClientCatsAll.Size = New System.Drawing.Size(130, 18)
        Me.ClientCatsAll.TabIndex = 2
        Me.ClientCatsAll.TabStop = True
        Me.ClientCatsAll.Text = "All client categories"
        Me.ClientCatsAll.UseVisualStyleBackColor = True
        '
        'SortOpt
        '
        Me.SortOpt.Controls.Add(Me.SortOptSalesQty)
        Me.SortOpt.Controls.Add(Me.SortOptPurchQty)
        Me.SortOpt.Controls.Add(Me.SortOptPartNo)
        Me.SortOpt.Location = New System.Drawing.Point(897, 912)
        Me.SortOpt.Name = "SortOpt"
        Me.SortOpt.Size = New System.Drawing.Size(430, 56)
        Me.SortOpt.TabIndex = 150
        Me.SortOpt.TabStop = False
        Me.SortOpt.Text = "Sort by"
        '
        'SortOptSalesQty
        '
        Me.SortOptSalesQty.AutoSize = True
        Me.SortOptSalesQty.Location = New System.Drawing.Point(301, 24)
        Me.SortOptSalesQty.Name = "SortOptSalesQty"
        Me.SortOptSalesQty.Size = New System.Drawing.Size(101, 18)
        Me.SortOptSalesQty.TabIndex = 2
        Me.SortOptSalesQty.Text = "Sales quantity"
        Me.SortOptSalesQty.UseVisualStyleBackColor = True
        '
        'SortOptPurchQty
        '
        Me.SortOptPurchQty.AutoSize = True
        Me.SortOptPurchQty.Location = New System.Drawing.Point(142, 24)
        Me.SortOptPurchQty.Name = "SortOptPurchQty"
        Me.SortOptPurchQty.Size = New System.Drawing.Size(123, 18)
        Me.SortOptPurchQty.TabIndex = 1
        Me.SortOptPurchQty.Text = "Purchase quantity"
        Me.SortOptPurchQty.UseVisualStyleBackColor = True
        '
        'SortOptPartNo
        '
        Me.SortOptPartNo.AutoSize = True
        Me.SortOptPartNo.Checked = True
        Me.SortOptPartNo.Location = New System.Drawing.Point(18, 24)
        Me.SortOptPartNo.Name = "SortOptPartNo"
        Me.SortOptPartNo.Size = New System.Drawing.Size(93, 18)
        Me.SortOptPartNo.TabIndex = 0
        Me.SortOptPartNo.TabStop = True
        Me.SortOptPartNo.Text = "Part number"
        Me.SortOptPartNo.UseVisualStyleBackColor = True
        '
        'EmployeeTypes
        '
        Me.EmployeeTypes.Controls.Add(Me.EmpTypesNonTechs)
        Me.EmployeeTypes.Controls.Add(Me.EmpTypesHidden)
        Me.EmployeeTypes.Controls.Add(Me.EmpTypesTechs)
        Me.EmployeeTypes.Controls.Add(Me.EmpTypesAll)
        Me.EmployeeTypes.Location = New System.Drawing.Point(451, 979)
        Me.EmployeeTypes.Name = "EmployeeTypes"
        Me.EmployeeTypes.Size = New System.Drawing.Size(430, 56)
        Me.EmployeeTypes.TabIndex = 151
        Me.EmployeeTypes.TabStop = False
        Me.EmployeeTypes.Text = "Employee types"
        '
        'EmpTypesNonTechs
        '
        Me.EmpTypesNonTechs.AutoSize = True
        Me.EmpTypesNonTechs.Location = New System.Drawing.Point(225, 24)
        Me.EmpTypesNonTechs.Name = "EmpTypesNonTechs"
        Me.EmpTypesNonTechs.Size = New System.Drawing.Size(81, 18)
        Me.EmpTypesNonTechs.TabIndex = 32
        Me.EmpTypesNonTechs.Text = "Non-techs"
        Me.EmpTypesNonTechs.UseVisualStyleBackColor = True
        '
        'EmpTypesHidden
        '
        Me.EmpTypesHidden.AutoSize = True
        Me.EmpTypesHidden.Location = New System.Drawing.Point(316, 24)
        Me.EmpTypesHidden.Name = "EmpTypesHidden"
        Me.EmpTypesHidden.Size = New System.Drawing.Size(107, 18)
        Me.EmpTypesHidden.TabIndex = 31
        Me.EmpTypesHidden.Text = "Include hidden"
        Me.EmpTypesHidden.UseVisualStyleBackColor = True
        '
        'EmpTypesTechs
        '
        Me.EmpTypesTechs.AutoSize = True
        Me.EmpTypesTechs.Location = New System.Drawing.Point(127, 24)
        Me.EmpTypesTechs.Name = "EmpTypesTechs"
        Me.EmpTypesTechs.Size = New System.Drawing.Size(88, 18)
        Me.EmpTypesTechs.TabIndex = 3
        Me.EmpTypesTechs.Text = "Technicians"
        Me.EmpTypesTechs.UseVisualStyleBackColor = True
        '
        'EmpTypesAll
        '
        Me.EmpTypesAll.AutoSize = True
        Me.EmpTypesAll.Checked = True
        Me.EmpTypesAll.Location = New System.Drawing.Point(18, 24)
        Me.EmpTypesAll.Name = "EmpTypesAll"
        Me.EmpTypesAll.Size = New System.Drawing.Size(99, 18)
        Me.EmpTypesAll.TabIndex = 2
        Me.EmpTypesAll.TabStop = True
        Me.EmpTypesAll.Text = "All employees"
        Me.EmpTypesAll.UseVisualStyleBackColor = True
        '
        'TopN
        '
        Me.TopN.Controls.Add(Me.TopNumber)
        Me.TopN.Controls.Add(Me.Label17)
        Me.TopN.Location = New System.Drawing.Point(897, 974)
        Me.TopN.Name = "TopN"
        Me.TopN.Size = New System.Drawing.Size(211, 56)
        Me.TopN.TabIndex = 152
        Me.TopN.TabStop = False
        Me.TopN.Text = "Top N clients"
        '
        'TopNumber
        '
        Me.TopNumber.Location = New System.Drawing.Point(101, 20)
        Me.TopNumber.Margin = New System.Windows.Forms.Padding(5)
        Me.TopNumber.MaxLength = 100
        Me.TopNumber.Name = "TopNumber"
        Me.TopNumber.Size = New System.Drawing.Size(75, 22)
        Me.TopNumber.TabIndex = 54
        Me.TopNumber.Tag = ""
        Me.TopNumber.Text = "50"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(14, 23)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(79, 14)
        Me.Label17.TabIndex = 53
        Me.Label17.Tag = ""
        Me.Label17.Text = "Top N clients"
        '
        'Sources
        '
        Me.Sources.Controls.Add(Me.SelectSourcesBut)
        Me.Sources.Controls.Add(Me.SourcesSelected)
        Me.Sources.Controls.Add(Me.SourcesAll)
        Me.Sources.Location = New System.Drawing.Point(12, 1003)
        Me.Sources.Name = "Sources"
        Me.Sources.Size = New System.Drawing.Size(430, 56)
        Me.Sources.TabIndex = 153
        Me.Sources.TabStop = False
        Me.Sources.Text = "Sources"
        '
        'SelectSourcesBut
        '
        Me.SelectSourcesBut.Location = New System.Drawing.Point(355, 21)
        Me.SelectSourcesBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SelectSourcesBut.Name = "SelectSourcesBut"
        Me.SelectSourcesBut.Size = New System.Drawing.Size(38, 24)
        Me.SelectSourcesBut.TabIndex = 30
        Me.SelectSourcesBut.Text = "..."
        Me.SelectSourcesBut.UseVisualStyleBackColor = True
        '
        'SourcesSelected
        '
        Me.SourcesSelected.AutoSize = True
        Me.SourcesSelected.Location = New System.Drawing.Point(216, 24)
        Me.SourcesSelected.Name = "SourcesSelected"
        Me.SourcesSelected.Size = New System.Drawing.Size(118, 18)
        Me.SourcesSelected.TabIndex = 3
        Me.SourcesSelected.Text = "Selected sources"
        Me.SourcesSelected.UseVisualStyleBackColor = True
        '
        'SourcesAll
        '
        Me.SourcesAll.AutoSize = True
        Me.SourcesAll.Checked = True
        Me.SourcesAll.Location = New System.Drawing.Point(18, 24)
        Me.SourcesAll.Name = "SourcesAll"
        Me.SourcesAll.Size = New System.Drawing.Size(82, 18)
        Me.SourcesAll.TabIndex = 2
        Me.SourcesAll.TabStop = True
        Me.SourcesAll.Text = "All sources"
        Me.SourcesAll.UseVisualStyleBackColor = True
        '
        'Clients
        '
        Me.Clients.Controls.Add(Me.SelectedClientsBut)
        Me.Clients.Controls.Add(Me.ClientsSelected)
        Me.Clients.Controls.Add(Me.ClientsAll)
        Me.Clients.Location = New System.Drawing.Point(451, 1041)
        Me.Clients.Name = "Clients"
        Me.Clients.Size = New System.Drawing.Size(430, 56)
        Me.Clients.TabIndex = 154
        Me.Clients.TabStop = False
        Me.Clients.Text = "Clients"
        '
        'SelectedClientsBut
        '
        Me.SelectedClientsBut.Location = New System.Drawing.Point(336, 21)
        Me.SelectedClientsBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SelectedClientsBut.Name = "SelectedClientsBut"
        Me.SelectedClientsBut.Size = New System.Drawing.Size(38, 24)
        Me.SelectedClientsBut.TabIndex = 30
        Me.SelectedClientsBut.Text = "..."
        Me.SelectedClientsBut.UseVisualStyleBackColor = True
        '
        'ClientsSelected
        '
        Me.ClientsSelected.AutoSize = True
        Me.ClientsSelected.Location = New System.Drawing.Point(217, 24)
        Me.ClientsSelected.Name = "ClientsSelected"
        Me.ClientsSelected.Size = New System.Drawing.Size(111, 18)
        Me.ClientsSelected.TabIndex = 3
        Me.ClientsSelected.Text = "Selected clients"
        Me.ClientsSelected.UseVisualStyleBackColor = True
        '
        'ClientsAll
        '
        Me.ClientsAll.AutoSize = True
        Me.ClientsAll.Checked = True
        Me.ClientsAll.Location = New System.Drawing.Point(18, 24)
        Me.ClientsAll.Name = "ClientsAll"
        Me.ClientsAll.Size = New System.Drawing.Size(75, 18)
        Me.ClientsAll.TabIndex = 2
        Me.ClientsAll.TabStop = True
        Me.ClientsAll.Text = "All clients"
        Me.ClientsAll.UseVisualStyleBackColor = True
        '
        'TechCost
        '
        Me.TechCost.Controls.Add(Me.TechCostBut)
        Me.TechCost.Location = New System.Drawing.Point(897, 1036)
        Me.TechCost.Name = "TechCost"
        Me.TechCost.Size = New System.Drawing.Size(211, 56)
        Me.TechCost.TabIndex = 155
        Me.TechCost.TabStop = False
        Me.TechCost.Text = "Technician cost accounts"
        '
        'TechCostBut
        '
        Me.TechCostBut.Location = New System.Drawing.Point(45, 21)
        Me.TechCostBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TechCostBut.Name = "TechCostBut"
        Me.TechCostBut.Size = New System.Drawing.Size(120, 24)
        Me.TechCostBut.TabIndex = 31
        Me.TechCostBut.Text = "View/edit..."
        Me.TechCostBut.UseVisualStyleBackColor = True
        '
        'MyAC
        '
        Me.MyAC.Controls.Add(Me.MyAC_Auto)
        Me.MyAC.Controls.Add(Me.MyAC_All)
        Me.MyAC.Location = New System.Drawing.Point(1116, 974)
        Me.MyAC.Name = "MyAC"
        Me.MyAC.Size = New System.Drawing.Size(211, 56)
        Me.MyAC.TabIndex = 156
        Me.MyAC.TabStop = False
        Me.MyAC.Text = "MyAC messages"
        '
        'MyAC_Auto
        '
        Me.MyAC_Auto.AutoSize = True
        Me.MyAC_Auto.Location = New System.Drawing.Point(82, 23)
        Me.MyAC_Auto.Name = "MyAC_Auto"
        Me.MyAC_Auto.Size = New System.Drawing.Size(107, 18)
        Me.MyAC_Auto.TabIndex = 1
        Me.MyAC_Auto.Text = "Automatic only"
        Me.MyAC_Auto.UseVisualStyleBackColor = True
        '
        'MyAC_All
        '
        Me.MyAC_All.AutoSize = True
        Me.MyAC_All.Checked = True
        Me.MyAC_All.Location = New System.Drawing.Point(18, 24)
        Me.MyAC_All.Name = "MyAC_All"
        Me.MyAC_All.Size = New System.Drawing.Size(37, 18)
        Me.MyAC_All.TabIndex = 0
        Me.MyAC_All.TabStop = True
        Me.MyAC_All.Text = "All"
        Me.MyAC_All.UseVisualStyleBackColor = True
        '
        'ReportOptionsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1475, 1166)
        Me.Controls.Add(Me.MyAC)
        Me.Controls.Add(Me.TechCost)
        Me.Controls.Add(Me.Clients)
        Me.Controls.Add(Me.Sources)
        Me.Controls.Add(Me.TopN)
        Me.Controls.Add(Me.EmployeeTypes)
        Me.Controls.Add(Me.SortOpt)
        Me.Controls.Add(Me.ClientCats)
        Me.Controls.Add(Me.VehicleClientCategories)
        Me.Controls.Add(Me.Exception)
        Me.Controls.Add(Me.JobPart)
        Me.Controls.Add(Me.Promotions)
        Me.Controls.Add(Me.Detail)
        Me.Controls.Add(Me.AccountOptions)
        Me.Controls.Add(Me.RSA)
        Me.Controls.Add(Me.SpecificVehicle)
        Me.Controls.Add(Me.SpecificEmployee)
        Me.Controls.Add(Me.Incentive)
        Me.Controls.Add(Me.Hours)
        Me.Controls.Add(Me.Jobs)
        Me.Controls.Add(Me.Employees)
        Me.Controls.Add(Me.Reconciled)
        Me.Controls.Add(Me.Services)
        Me.Controls.Add(Me.Fleet)
        Me.Controls.Add(Me.ServiceStatus)
        Me.Controls.Add(Me.Odometer)
        Me.Controls.Add(Me.Technicians)
        Me.Controls.Add(Me.TransTypes)
        Me.Controls.Add(Me.Accounts)
        Me.Controls.Add(Me.TaxCodes)
        Me.Controls.Add(Me.Basis)
        Me.Controls.Add(Me.SubAccounts)
        Me.Controls.Add(Me.SupplierInvoices)
        Me.Controls.Add(Me.Received)
        Me.Controls.Add(Me.Barcode)
        Me.Controls.Add(Me.Parts)
        Me.Controls.Add(Me.Consignment)
        Me.Controls.Add(Me.Locations)
        Me.Controls.Add(Me.CurrentHistorical)
        Me.Controls.Add(Me.StockTypes)
        Me.Controls.Add(Me.Suppliers)
        Me.Controls.Add(Me.POTypes)
        Me.Controls.Add(Me.ClientCategories)
        Me.Controls.Add(Me.Categories)
        Me.Controls.Add(Me.Types)
        Me.Controls.Add(Me.SalesDetailInvoice)
        Me.Controls.Add(Me.SpecificClient)
        Me.Controls.Add(Me.InvoiceGrouping)
        Me.Controls.Add(Me.AgingFormula)
        Me.Controls.Add(Me.SingleDate)
        Me.Controls.Add(Me.TheReportTitle)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.CancelBut)
        Me.Controls.Add(Me.DateRange)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ReportOptionsForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Report options"
        Me.DateRange.ResumeLayout(False)
        Me.DateRange.PerformLayout()
        Me.SingleDate.ResumeLayout(False)
        Me.SingleDate.PerformLayout()
        Me.AgingFormula.ResumeLayout(False)
        Me.AgingFormula.PerformLayout()
        Me.InvoiceGrouping.ResumeLayout(False)
        Me.InvoiceGrouping.PerformLayout()
        Me.SpecificClient.ResumeLayout(False)
        Me.SpecificClient.PerformLayout()
        Me.SalesDetailInvoice.ResumeLayout(False)
        Me.SalesDetailInvoice.PerformLayout()
        Me.Types.ResumeLayout(False)
        Me.Types.PerformLayout()
        Me.Categories.ResumeLayout(False)
        Me.Categories.PerformLayout()
        Me.ClientCategories.ResumeLayout(False)
        Me.ClientCategories.PerformLayout()
        Me.POTypes.ResumeLayout(False)
        Me.POTypes.PerformLayout()
        Me.Suppliers.ResumeLayout(False)
        Me.Suppliers.PerformLayout()
        Me.StockTypes.ResumeLayout(False)
        Me.StockTypes.PerformLayout()
        Me.CurrentHistorical.ResumeLayout(False)
        Me.CurrentHistorical.PerformLayout()
        Me.Locations.ResumeLayout(False)
        Me.Locations.PerformLayout()
        Me.Consignment.ResumeLayout(False)
        Me.Consignment.PerformLayout()
        Me.Parts.ResumeLayout(False)
        Me.Parts.PerformLayout()
        Me.Barcode.ResumeLayout(False)
        Me.Barcode.PerformLayout()
        Me.Received.ResumeLayout(False)
        Me.Received.PerformLayout()
        Me.SupplierInvoices.ResumeLayout(False)
        Me.SupplierInvoices.PerformLayout()
        Me.SubAccounts.ResumeLayout(False)
        Me.SubAccounts.PerformLayout()
        Me.Basis.ResumeLayout(False)
        Me.Basis.PerformLayout()
        Me.TaxCodes.ResumeLayout(False)
        Me.TaxCodes.PerformLayout()
        Me.Accounts.ResumeLayout(False)
        Me.Accounts.PerformLayout()
        Me.TransTypes.ResumeLayout(False)
        Me.TransTypes.PerformLayout()
        Me.Technicians.ResumeLayout(False)
        Me.Technicians.PerformLayout()
        Me.Odometer.ResumeLayout(False)
        Me.Odometer.PerformLayout()
        Me.ServiceStatus.ResumeLayout(False)
        Me.ServiceStatus.PerformLayout()
        Me.Fleet.ResumeLayout(False)
        Me.Fleet.PerformLayout()
        Me.Services.ResumeLayout(False)
        Me.Services.PerformLayout()
        Me.Reconciled.ResumeLayout(False)
        Me.Reconciled.PerformLayout()
        Me.Employees.ResumeLayout(False)
        Me.Employees.PerformLayout()
        Me.Jobs.ResumeLayout(False)
        Me.Jobs.PerformLayout()
        Me.Hours.ResumeLayout(False)
        Me.Hours.PerformLayout()
        Me.Incentive.ResumeLayout(False)
        Me.Incentive.PerformLayout()
        Me.SpecificEmployee.ResumeLayout(False)
        Me.SpecificEmployee.PerformLayout()
        Me.SpecificVehicle.ResumeLayout(False)
        Me.SpecificVehicle.PerformLayout()
        Me.RSA.ResumeLayout(False)
        Me.RSA.PerformLayout()
        Me.AccountOptions.ResumeLayout(False)
        Me.AccountOptions.PerformLayout()
        Me.Detail.ResumeLayout(False)
        Me.Detail.PerformLayout()
        Me.Promotions.ResumeLayout(False)
        Me.Promotions.PerformLayout()
        Me.JobPart.ResumeLayout(False)
        Me.JobPart.PerformLayout()
        Me.Exception.ResumeLayout(False)
        Me.Exception.PerformLayout()
        Me.VehicleClientCategories.ResumeLayout(False)
        Me.VehicleClientCategories.PerformLayout()
        Me.ClientCats.ResumeLayout(False)
        Me.ClientCats.PerformLayout()
        Me.SortOpt.ResumeLayout(False)
        Me.SortOpt.PerformLayout()
        Me.EmployeeTypes.ResumeLayout(False)
        Me.EmployeeTypes.PerformLayout()
        Me.TopN.ResumeLayout(False)
        Me.TopN.PerformLayout()
        Me.Sources.ResumeLayout(False)
        Me.Sources.PerformLayout()
        Me.Clients.ResumeLayout(False)
        Me.Clients.PerformLayout()
        Me.TechCost.ResumeLayout(False)
        Me.MyAC.ResumeLayout(False)
        Me.MyAC.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
