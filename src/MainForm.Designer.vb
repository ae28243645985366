Partial Class MainForm
  Inherits MyBaseFormClass

  'NOTE: The following procedure is required by the Windows Form Designer
  'It can be modified using the Windows Form Designer.  
  'Do not modify it using the code editor.
  <System.Diagnostics.DebuggerStepThrough()>
  Private Sub InitializeComponent()
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
    Me.MainMenuStrip = New System.Windows.Forms.MenuStrip()
    Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.SiteSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.PrinterSettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
    Me.IntegrityCheckToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
    Me.LogoutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.ChangeDatabaseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.ActivitiesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.CreateInvoiceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.CashSaleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.ChargeInvoiceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.VehicleInvoiceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.CreateEstimateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.CreateCreditMemoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.ReceivePaymentToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
    Me.CreateStatementsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator()
    Me.EnterBillReceiveItemsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.PayBillsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.RecurringBillsJournalsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.SupplierCreditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.PayTaxLiabilityToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.PayOtherPayrollLiabilityToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator()
    Me.InventoryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.StockTakeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.PartsInventoryUtilityToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.PricingUtilityToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripSeparator()
    Me.MarketingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripSeparator()
    Me.FleetManagementToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripSeparator()
    Me.CreatePurchaseOrderToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripSeparator()
    Me.ReconcileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripSeparator()
    Me.OpenTillToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.ClockOnoffToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.TimeOnoffToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolStripMenuItem13 = New System.Windows.Forms.ToolStripSeparator()
    Me.EquipmentMaintenanceRegisterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.IncidentRegisterToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.ClientsToExportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.AdminToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.BudgetingToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.JournalEntryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.TransferFundsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.MakeDepositToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.ProcessAccountKeepingFeesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.UpdateListsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.ResetClientAccountNumbersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.ListsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.ClientsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.VehiclesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.LoanCarsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.ServicesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.PartsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.BuyInsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.OtherItemsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.SupplierToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.EmployeesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
    Me.MakesmodelsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.ChecklistsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.FaultsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.WorkDoneToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.CategoriesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.StockLocationsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.TodoListsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.PromotionsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.CostCentresToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.SMSMessageTemplatesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.EmailMessageTemplatesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.NonchargeableItemsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.SiteMessageTemplatesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.SourcesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
    Me.ChartOfAccountsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.TaxCodesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
    Me.TechnicalSpecsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.ReportsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.AccountsReceivableToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.OpenInvoicesByClientToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.ReceivablesAgingSummaryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.InvoiceSummmaryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.ReceiptsReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.ClientActivityReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.SalesReportsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.ServiceSalesSummaryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.ItemSalesSummaryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.SalesDetailByInvoiceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.SalesDetailByDateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.SalesDetailByClientToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.JobSummaryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.AdjustmentsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.PromotionReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.UpsellReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.ExceptionReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.SalesPerformanceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.ClientSpendReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.VehicleServiceDetailReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.ProftReportViewingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.ServiceSalesByClientToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.SalesByServiceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.SalesByServiceCategoryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.PurchaseReportsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.ItemPurchaseDetailToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.SupplierPurchaseDetailToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.SupplierPurchaseSummaryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.SupplierReportByItemCategoryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.PurchaseTransactionSummaryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.PurchasesByAllocationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.PurchaseOrderDetailToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.InventoryReportsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.InventoryValuationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.InventoryStockStatusToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.ReorderReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.PriceListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.BarcodePrintoutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.StockAdjustmentsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.ItemDetailToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.StockMovementToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.StockMovementBySourceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.InventoryOverStockToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.AccountsPayableToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.InvoicesBySupplierToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.SupplierAgingSummaryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.TaxReportsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.TaxDetailToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.TaxLiabilityToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.BASToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.TaxRemittanceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.TransactionReportsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.TransactionsByDateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.TransactionsByAccountToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.GeneralLedgerToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.ProftLossToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.ProfitLossComparisonToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.BalanceSheetToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.TrialBalanceToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.JournalsTransfersToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.AccountantsReviewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolStripMenuItem23 = New System.Windows.Forms.ToolStripSeparator()
    Me.CostCalculationsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolStripMenuItem24 = New System.Windows.Forms.ToolStripSeparator()
    Me.FinancialSummaryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.KPIReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.BankReportsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.TransactionDetailToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.DepositDetailToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.PayrollReportsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.PayrollSummaryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.PayrollDetailToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.PayrollTransactionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.HolidaySickRDOAndLSLAllocationsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.PAYGPaymentSummariesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.PAYGPaymentSummaryStatementToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.SuperContributionReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.EmployeeDetailsReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.EmployeeTimeOnoffToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolStripMenuItem25 = New System.Windows.Forms.ToolStripSeparator()
    Me.EMPDUPEDataFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.SAFFDataFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.TechnicianTimeReportsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.HoursByJobToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.HoursByTechnicianToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.IncentiveReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.LabourAllocationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.WorksheetToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.ProductivityReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.NonchargeableTimeReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.ClockedestimatedTimeReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.EfficiencyproductivityReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.ServiceReportsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.ClientServiceHistoryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.VehicleServiceReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.ServicesDuenoResponseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.EstimationReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.MarketingReportsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.DemographicAnalysisToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.LoyaltyReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.LoyaltyStatementToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.RSAClientListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.ClientIntroReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.MarketingResponseReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.MyAutoConnectCommsReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.ListsToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
    Me.FaultsListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.WorkDoneListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.CategoriesListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.ClientListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.AccountListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.SupplierListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.ServiceListToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.OtherItemsToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
    Me.OtherReportsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.NewClientbookingFormToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.EmployeeBarcodeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.SMSLogToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.LoanCarReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.BookingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.BouncedEmailsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.RoadworthyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.RegisterOfCertificatesOfRoadworthinessToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.LicensedVehicleTesterAuditsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.GraphsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.IncomeExpensesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.AYBManagementReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.OnlineToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.SollatiaWebsiteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.SollatiaSupportyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.ReleaseNotesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.ContactUsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.SuggestionBoxToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolStripMenuItem14 = New System.Windows.Forms.ToolStripSeparator()
    Me.OnlineJobCardToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.OnlineBookingFormToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.OnlineReportsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.OutstandingRemoteBookingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolStripMenuItem15 = New System.Windows.Forms.ToolStripSeparator()
    Me.MyAutoConnectInfoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.MyAutoConnectRegistrationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolStripMenuItem16 = New System.Windows.Forms.ToolStripSeparator()
    Me.AutoupdateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolStripMenuItem17 = New System.Windows.Forms.ToolStripSeparator()
    Me.OnlineUtilityToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolStripMenuItem18 = New System.Windows.Forms.ToolStripSeparator()
    Me.CapricornWebsiteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.CapricornReconciliationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolStripMenuItem20 = New System.Windows.Forms.ToolStripSeparator()
    Me.VehicleVisualsWebsiteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.VehicleVisualsAnimationsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolStripMenuItem21 = New System.Windows.Forms.ToolStripSeparator()
    Me.SollatiaQuickSupportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.ToolStripMenuItem22 = New System.Windows.Forms.ToolStripSeparator()
    Me.SiteCommunicationsReportToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.OnlineBackupsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.HelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.AutomationHelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.OnlineJobCardHelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.OnlineBookingFormReportsHelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.MyAutoConnectHelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.SingleTouchPayrollSTPHelpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.AboutToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.OptionBox = New System.Windows.Forms.ToolStripContainer()
    Me.Button1 = New System.Windows.Forms.Button()
    Me.HelpBut = New System.Windows.Forms.Button()
    Me.MarketingBut = New System.Windows.Forms.Button()
    Me.EstimatesBut = New System.Windows.Forms.Button()
    Me.TasksBut = New System.Windows.Forms.Button()
    Me.InvoiceBut = New System.Windows.Forms.Button()
    Me.SalesBut = New System.Windows.Forms.Button()
    Me.PayrollBut = New System.Windows.Forms.Button()
    Me.AccountsBut = New System.Windows.Forms.Button()
    Me.BankingBut = New System.Windows.Forms.Button()
    Me.PurchasingBut = New System.Windows.Forms.Button()
    Me.SuppliersBut = New System.Windows.Forms.Button()
    Me.PartsBut = New System.Windows.Forms.Button()
    Me.ServicesBut = New System.Windows.Forms.Button()
    Me.VehiclesBut = New System.Windows.Forms.Button()
    Me.ClientsBut = New System.Windows.Forms.Button()
    Me.DiaryBut = New System.Windows.Forms.Button()
    Me.FormListPanel = New System.Windows.Forms.Panel()
    Me.ImportV3SettingsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
    Me.MainMenuStrip.SuspendLayout()
    Me.OptionBox.ContentPanel.SuspendLayout()
    Me.OptionBox.SuspendLayout()
    Me.SuspendLayout()
    '
    'MainMenuStrip
    '
    Me.MainMenuStrip.Font = New System.Drawing.Font("Tahoma", 9.0!)
    Me.MainMenuStrip.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.ActivitiesToolStripMenuItem, Me.AdminToolStripMenuItem, Me.ListsToolStripMenuItem, Me.ReportsToolStripMenuItem, Me.OnlineToolStripMenuItem, Me.HelpToolStripMenuItem})
    Me.MainMenuStrip.Location = New System.Drawing.Point(0, 0)
    Me.MainMenuStrip.Name = "MainMenuStrip"
    Me.MainMenuStrip.Size = New System.Drawing.Size(1423, 24)
    Me.MainMenuStrip.TabIndex = 1
    Me.MainMenuStrip.Text = "MenuStrip1"
    '
    'FileToolStripMenuItem
    '
    Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SiteSettingsToolStripMenuItem, Me.PrinterSettingsToolStripMenuItem, Me.ToolStripSeparator1, Me.IntegrityCheckToolStripMenuItem, Me.ToolStripMenuItem4, Me.LogoutToolStripMenuItem, Me.ChangeDatabaseToolStripMenuItem, Me.ExitToolStripMenuItem})
    Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
    Me.FileToolStripMenuItem.Size = New System.Drawing.Size(36, 20)
    Me.FileToolStripMenuItem.Text = "File"
    '
    'SiteSettingsToolStripMenuItem
    '
    Me.SiteSettingsToolStripMenuItem.Name = "SiteSettingsToolStripMenuItem"
    Me.SiteSettingsToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
    Me.SiteSettingsToolStripMenuItem.Text = "Site settings"
    '
    'PrinterSettingsToolStripMenuItem
    '
    Me.PrinterSettingsToolStripMenuItem.Name = "PrinterSettingsToolStripMenuItem"
    Me.PrinterSettingsToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
    Me.PrinterSettingsToolStripMenuItem.Text = "Printer settings"
    '
    'ToolStripSeparator1
    '
    Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
    Me.ToolStripSeparator1.Size = New System.Drawing.Size(177, 6)
    '
    'IntegrityCheckToolStripMenuItem
    '
    Me.IntegrityCheckToolStripMenuItem.Name = "IntegrityCheckToolStripMenuItem"
    Me.IntegrityCheckToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
    Me.IntegrityCheckToolStripMenuItem.Text = "Integrity check"
    '
    'ToolStripMenuItem4
    '
    Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
    Me.ToolStripMenuItem4.Size = New System.Drawing.Size(177, 6)
    '
    'LogoutToolStripMenuItem
    '
    Me.LogoutToolStripMenuItem.Name = "LogoutToolStripMenuItem"
    Me.LogoutToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
    Me.LogoutToolStripMenuItem.Text = "Logout"
    '
    'ChangeDatabaseToolStripMenuItem
    '
    Me.ChangeDatabaseToolStripMenuItem.Name = "ChangeDatabaseToolStripMenuItem"
    Me.ChangeDatabaseToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
    Me.ChangeDatabaseToolStripMenuItem.Text = "Change database"
    '
    'ExitToolStripMenuItem
    '
    Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
    Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(180, 22)
    Me.ExitToolStripMenuItem.Text = "Exit"
    '
    'ActivitiesToolStripMenuItem
    '
    Me.ActivitiesToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CreateInvoiceToolStripMenuItem, Me.CreateEstimateToolStripMenuItem, Me.CreateCreditMemoToolStripMenuItem, Me.ReceivePaymentToolStripMenuItem, Me.ToolStripMenuItem5, Me.CreateStatementsToolStripMenuItem, Me.ToolStripMenuItem6, Me.EnterBillReceiveItemsToolStripMenuItem, Me.PayBillsToolStripMenuItem, Me.RecurringBillsJournalsToolStripMenuItem, Me.SupplierCreditToolStripMenuItem, Me.PayTaxLiabilityToolStripMenuItem, Me.PayOtherPayrollLiabilityToolStripMenuItem, Me.ToolStripMenuItem7, Me.InventoryToolStripMenuItem, Me.StockTakeToolStripMenuItem, Me.PartsInventoryUtilityToolStripMenuItem, Me.PricingUtilityToolStripMenuItem, Me.ToolStripMenuItem8, Me.MarketingToolStripMenuItem, Me.ToolStripMenuItem9, Me.FleetManagementToolStripMenuItem, Me.ToolStripMenuItem10, Me.CreatePurchaseOrderToolStripMenuItem, Me.ToolStripMenuItem11, Me.ReconcileToolStripMenuItem, Me.ToolStripMenuItem12, Me.OpenTillToolStripMenuItem, Me.ClockOnoffToolStripMenuItem, Me.TimeOnoffToolStripMenuItem, Me.ToolStripMenuItem13, Me.EquipmentMaintenanceRegisterToolStripMenuItem, Me.IncidentRegisterToolStripMenuItem, Me.ClientsToExportToolStripMenuItem})
    Me.ActivitiesToolStripMenuItem.Name = "ActivitiesToolStripMenuItem"
    Me.ActivitiesToolStripMenuItem.Size = New System.Drawing.Size(67, 20)
    Me.ActivitiesToolStripMenuItem.Text = "Activities"
    '
    'CreateInvoiceToolStripMenuItem
    '
    Me.CreateInvoiceToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CashSaleToolStripMenuItem, Me.ChargeInvoiceToolStripMenuItem, Me.VehicleInvoiceToolStripMenuItem})
    Me.CreateInvoiceToolStripMenuItem.Name = "CreateInvoiceToolStripMenuItem"
    Me.CreateInvoiceToolStripMenuItem.Size = New System.Drawing.Size(252, 22)
    Me.CreateInvoiceToolStripMenuItem.Text = "Create invoice"
    '
    'CashSaleToolStripMenuItem
    '
    Me.CashSaleToolStripMenuItem.Name = "CashSaleToolStripMenuItem"
    Me.CashSaleToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F6
    Me.CashSaleToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
    Me.CashSaleToolStripMenuItem.Text = "Cash sale"
    '
    'ChargeInvoiceToolStripMenuItem
    '
    Me.ChargeInvoiceToolStripMenuItem.Name = "ChargeInvoiceToolStripMenuItem"
    Me.ChargeInvoiceToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F7
    Me.ChargeInvoiceToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
    Me.ChargeInvoiceToolStripMenuItem.Text = "Charge invoice"
    '
    'VehicleInvoiceToolStripMenuItem
    '
    Me.VehicleInvoiceToolStripMenuItem.Name = "VehicleInvoiceToolStripMenuItem"
    Me.VehicleInvoiceToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F8
    Me.VehicleInvoiceToolStripMenuItem.Size = New System.Drawing.Size(174, 22)
    Me.VehicleInvoiceToolStripMenuItem.Text = "Vehicle invoice"
    '
    'CreateEstimateToolStripMenuItem
    '
    Me.CreateEstimateToolStripMenuItem.Name = "CreateEstimateToolStripMenuItem"
    Me.CreateEstimateToolStripMenuItem.Size = New System.Drawing.Size(252, 22)
    Me.CreateEstimateToolStripMenuItem.Text = "Create estimate"
    '
    'CreateCreditMemoToolStripMenuItem
    '
    Me.CreateCreditMemoToolStripMenuItem.Name = "CreateCreditMemoToolStripMenuItem"
    Me.CreateCreditMemoToolStripMenuItem.Size = New System.Drawing.Size(252, 22)
    Me.CreateCreditMemoToolStripMenuItem.Text = "Create credit memo"
    '
    'ReceivePaymentToolStripMenuItem
    '
    Me.ReceivePaymentToolStripMenuItem.Name = "ReceivePaymentToolStripMenuItem"
    Me.ReceivePaymentToolStripMenuItem.Size = New System.Drawing.Size(252, 22)
    Me.ReceivePaymentToolStripMenuItem.Text = "Receive payment"
    '
    'ToolStripMenuItem5
    '
    Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
    Me.ToolStripMenuItem5.Size = New System.Drawing.Size(249, 6)
    '
    'CreateStatementsToolStripMenuItem
    '
    Me.CreateStatementsToolStripMenuItem.Name = "CreateStatementsToolStripMenuItem"
    Me.CreateStatementsToolStripMenuItem.Size = New System.Drawing.Size(252, 22)
    Me.CreateStatementsToolStripMenuItem.Text = "Create statements"
    '
    'ToolStripMenuItem6
    '
    Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
    Me.ToolStripMenuItem6.Size = New System.Drawing.Size(249, 6)
    '
    'EnterBillReceiveItemsToolStripMenuItem
    '
    Me.EnterBillReceiveItemsToolStripMenuItem.Name = "EnterBillReceiveItemsToolStripMenuItem"
    Me.EnterBillReceiveItemsToolStripMenuItem.Size = New System.Drawing.Size(252, 22)
    Me.EnterBillReceiveItemsToolStripMenuItem.Text = "Enter bill / receive items"
    '
    'PayBillsToolStripMenuItem
    '
    Me.PayBillsToolStripMenuItem.Name = "PayBillsToolStripMenuItem"
    Me.PayBillsToolStripMenuItem.Size = New System.Drawing.Size(252, 22)
    Me.PayBillsToolStripMenuItem.Text = "Pay bills"
    '
    'RecurringBillsJournalsToolStripMenuItem
    '
    Me.RecurringBillsJournalsToolStripMenuItem.Name = "RecurringBillsJournalsToolStripMenuItem"
    Me.RecurringBillsJournalsToolStripMenuItem.Size = New System.Drawing.Size(252, 22)
    Me.RecurringBillsJournalsToolStripMenuItem.Text = "Recurring bills && journals"
    '
    'SupplierCreditToolStripMenuItem
    '
    Me.SupplierCreditToolStripMenuItem.Name = "SupplierCreditToolStripMenuItem"
    Me.SupplierCreditToolStripMenuItem.Size = New System.Drawing.Size(252, 22)
    Me.SupplierCreditToolStripMenuItem.Text = "Supplier credit"
    '
    'PayTaxLiabilityToolStripMenuItem
    '
    Me.PayTaxLiabilityToolStripMenuItem.Name = "PayTaxLiabilityToolStripMenuItem"
    Me.PayTaxLiabilityToolStripMenuItem.Size = New System.Drawing.Size(252, 22)
    Me.PayTaxLiabilityToolStripMenuItem.Text = "Pay tax liability"
    '
    'PayOtherPayrollLiabilityToolStripMenuItem
    '
    Me.PayOtherPayrollLiabilityToolStripMenuItem.Name = "PayOtherPayrollLiabilityToolStripMenuItem"
    Me.PayOtherPayrollLiabilityToolStripMenuItem.Size = New System.Drawing.Size(252, 22)
    Me.PayOtherPayrollLiabilityToolStripMenuItem.Text = "Pay other payroll liability"
    '
    'ToolStripMenuItem7
    '
    Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
    Me.ToolStripMenuItem7.Size = New System.Drawing.Size(249, 6)
    '
    'InventoryToolStripMenuItem
    '
    Me.InventoryToolStripMenuItem.Name = "InventoryToolStripMenuItem"
    Me.InventoryToolStripMenuItem.Size = New System.Drawing.Size(252, 22)
    Me.InventoryToolStripMenuItem.Text = "Inventory"
    '
    'StockTakeToolStripMenuItem
    '
    Me.StockTakeToolStripMenuItem.Name = "StockTakeToolStripMenuItem"
    Me.StockTakeToolStripMenuItem.Size = New System.Drawing.Size(252, 22)
    Me.StockTakeToolStripMenuItem.Text = "Stock take"
    '
    'PartsInventoryUtilityToolStripMenuItem
    '
    Me.PartsInventoryUtilityToolStripMenuItem.Name = "PartsInventoryUtilityToolStripMenuItem"
    Me.PartsInventoryUtilityToolStripMenuItem.Size = New System.Drawing.Size(252, 22)
    Me.PartsInventoryUtilityToolStripMenuItem.Text = "Parts && inventory utility"
    '
    'PricingUtilityToolStripMenuItem
    '
    Me.PricingUtilityToolStripMenuItem.Name = "PricingUtilityToolStripMenuItem"
    Me.PricingUtilityToolStripMenuItem.Size = New System.Drawing.Size(252, 22)
    Me.PricingUtilityToolStripMenuItem.Text = "Pricing utility"
    '
    'ToolStripMenuItem8
    '
    Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
    Me.ToolStripMenuItem8.Size = New System.Drawing.Size(249, 6)
    '
    'MarketingToolStripMenuItem
    '
    Me.MarketingToolStripMenuItem.Name = "MarketingToolStripMenuItem"
    Me.MarketingToolStripMenuItem.Size = New System.Drawing.Size(252, 22)
    Me.MarketingToolStripMenuItem.Text = "Marketing"
    '
    'ToolStripMenuItem9
    '
    Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
    Me.ToolStripMenuItem9.Size = New System.Drawing.Size(249, 6)
    '
    'FleetManagementToolStripMenuItem
    '
    Me.FleetManagementToolStripMenuItem.Name = "FleetManagementToolStripMenuItem"
    Me.FleetManagementToolStripMenuItem.Size = New System.Drawing.Size(252, 22)
    Me.FleetManagementToolStripMenuItem.Text = "Fleet management"
    '
    'ToolStripMenuItem10
    '
    Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
    Me.ToolStripMenuItem10.Size = New System.Drawing.Size(249, 6)
    '
    'CreatePurchaseOrderToolStripMenuItem
    '
    Me.CreatePurchaseOrderToolStripMenuItem.Name = "CreatePurchaseOrderToolStripMenuItem"
    Me.CreatePurchaseOrderToolStripMenuItem.Size = New System.Drawing.Size(252, 22)
    Me.CreatePurchaseOrderToolStripMenuItem.Text = "Create purchase order"
    '
    'ToolStripMenuItem11
    '
    Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
    Me.ToolStripMenuItem11.Size = New System.Drawing.Size(249, 6)
    '
    'ReconcileToolStripMenuItem
    '
    Me.ReconcileToolStripMenuItem.Name = "ReconcileToolStripMenuItem"
    Me.ReconcileToolStripMenuItem.Size = New System.Drawing.Size(252, 22)
    Me.ReconcileToolStripMenuItem.Text = "Reconcile"
    '
    'ToolStripMenuItem12
    '
    Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
    Me.ToolStripMenuItem12.Size = New System.Drawing.Size(249, 6)
    '
    'OpenTillToolStripMenuItem
    '
    Me.OpenTillToolStripMenuItem.Name = "OpenTillToolStripMenuItem"
    Me.OpenTillToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F9
    Me.OpenTillToolStripMenuItem.Size = New System.Drawing.Size(252, 22)
    Me.OpenTillToolStripMenuItem.Text = "Open till"
    '
    'ClockOnoffToolStripMenuItem
    '
    Me.ClockOnoffToolStripMenuItem.Name = "ClockOnoffToolStripMenuItem"
    Me.ClockOnoffToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F11
    Me.ClockOnoffToolStripMenuItem.Size = New System.Drawing.Size(252, 22)
    Me.ClockOnoffToolStripMenuItem.Text = "Clock on/off"
    '
    'TimeOnoffToolStripMenuItem
    '
    Me.TimeOnoffToolStripMenuItem.Name = "TimeOnoffToolStripMenuItem"
    Me.TimeOnoffToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Shift Or System.Windows.Forms.Keys.F11), System.Windows.Forms.Keys)
    Me.TimeOnoffToolStripMenuItem.Size = New System.Drawing.Size(252, 22)
    Me.TimeOnoffToolStripMenuItem.Text = "Time on/off"
    '
    'ToolStripMenuItem13
    '
    Me.ToolStripMenuItem13.Name = "ToolStripMenuItem13"
    Me.ToolStripMenuItem13.Size = New System.Drawing.Size(249, 6)
    '
    'EquipmentMaintenanceRegisterToolStripMenuItem
    '
    Me.EquipmentMaintenanceRegisterToolStripMenuItem.Name = "EquipmentMaintenanceRegisterToolStripMenuItem"
    Me.EquipmentMaintenanceRegisterToolStripMenuItem.Size = New System.Drawing.Size(252, 22)
    Me.EquipmentMaintenanceRegisterToolStripMenuItem.Text = "Equipment maintenance register"
    '
    'IncidentRegisterToolStripMenuItem
    '
    Me.IncidentRegisterToolStripMenuItem.Name = "IncidentRegisterToolStripMenuItem"
    Me.IncidentRegisterToolStripMenuItem.Size = New System.Drawing.Size(252, 22)
    Me.IncidentRegisterToolStripMenuItem.Text = "Incident register"
    '
    'ClientsToExportToolStripMenuItem
    '
    Me.ClientsToExportToolStripMenuItem.Name = "ClientsToExportToolStripMenuItem"
    Me.ClientsToExportToolStripMenuItem.Size = New System.Drawing.Size(252, 22)
    Me.ClientsToExportToolStripMenuItem.Text = "Clients to export"
    '
    'AdminToolStripMenuItem
    '
    Me.AdminToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.BudgetingToolStripMenuItem, Me.JournalEntryToolStripMenuItem, Me.TransferFundsToolStripMenuItem, Me.MakeDepositToolStripMenuItem, Me.ProcessAccountKeepingFeesToolStripMenuItem, Me.UpdateListsToolStripMenuItem, Me.ResetClientAccountNumbersToolStripMenuItem, Me.ImportV3SettingsToolStripMenuItem})
    Me.AdminToolStripMenuItem.Name = "AdminToolStripMenuItem"
    Me.AdminToolStripMenuItem.Size = New System.Drawing.Size(53, 20)
    Me.AdminToolStripMenuItem.Text = "Admin"
    '
    'BudgetingToolStripMenuItem
    '
    Me.BudgetingToolStripMenuItem.Name = "BudgetingToolStripMenuItem"
    Me.BudgetingToolStripMenuItem.Size = New System.Drawing.Size(237, 22)
    Me.BudgetingToolStripMenuItem.Text = "Budgeting"
    '
    'JournalEntryToolStripMenuItem
    '
    Me.JournalEntryToolStripMenuItem.Name = "JournalEntryToolStripMenuItem"
    Me.JournalEntryToolStripMenuItem.Size = New System.Drawing.Size(237, 22)
    Me.JournalEntryToolStripMenuItem.Text = "Journal entry"
    '
    'TransferFundsToolStripMenuItem
    '
    Me.TransferFundsToolStripMenuItem.Name = "TransferFundsToolStripMenuItem"
    Me.TransferFundsToolStripMenuItem.Size = New System.Drawing.Size(237, 22)
    Me.TransferFundsToolStripMenuItem.Text = "Transfer funds"
    '
    'MakeDepositToolStripMenuItem
    '
    Me.MakeDepositToolStripMenuItem.Name = "MakeDepositToolStripMenuItem"
    Me.MakeDepositToolStripMenuItem.Size = New System.Drawing.Size(237, 22)
    Me.MakeDepositToolStripMenuItem.Text = "Make deposit"
    '
    'ProcessAccountKeepingFeesToolStripMenuItem
    '
    Me.ProcessAccountKeepingFeesToolStripMenuItem.Name = "ProcessAccountKeepingFeesToolStripMenuItem"
    Me.ProcessAccountKeepingFeesToolStripMenuItem.Size = New System.Drawing.Size(237, 22)
    Me.ProcessAccountKeepingFeesToolStripMenuItem.Text = "Process account keeping fees"
    '
    'UpdateListsToolStripMenuItem
    '
    Me.UpdateListsToolStripMenuItem.Name = "UpdateListsToolStripMenuItem"
    Me.UpdateListsToolStripMenuItem.Size = New System.Drawing.Size(237, 22)
    Me.UpdateListsToolStripMenuItem.Text = "Update lists"
    '
    'ResetClientAccountNumbersToolStripMenuItem
    '
    Me.ResetClientAccountNumbersToolStripMenuItem.Name = "ResetClientAccountNumbersToolStripMenuItem"
    Me.ResetClientAccountNumbersToolStripMenuItem.Size = New System.Drawing.Size(237, 22)
    Me.ResetClientAccountNumbersToolStripMenuItem.Text = "Reset client account numbers"
    '
    'ListsToolStripMenuItem
    '
    Me.ListsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ClientsToolStripMenuItem, Me.VehiclesToolStripMenuItem, Me.LoanCarsToolStripMenuItem, Me.ServicesToolStripMenuItem, Me.PartsToolStripMenuItem, Me.BuyInsToolStripMenuItem, Me.OtherItemsToolStripMenuItem, Me.SupplierToolStripMenuItem, Me.EmployeesToolStripMenuItem, Me.ToolStripMenuItem1, Me.MakesmodelsToolStripMenuItem, Me.ChecklistsToolStripMenuItem, Me.FaultsToolStripMenuItem, Me.WorkDoneToolStripMenuItem, Me.CategoriesToolStripMenuItem, Me.StockLocationsToolStripMenuItem, Me.TodoListsToolStripMenuItem, Me.PromotionsToolStripMenuItem, Me.CostCentresToolStripMenuItem, Me.SMSMessageTemplatesToolStripMenuItem, Me.EmailMessageTemplatesToolStripMenuItem, Me.NonchargeableItemsToolStripMenuItem, Me.SiteMessageTemplatesToolStripMenuItem, Me.SourcesToolStripMenuItem, Me.ToolStripMenuItem2, Me.ChartOfAccountsToolStripMenuItem, Me.TaxCodesToolStripMenuItem, Me.ToolStripMenuItem3, Me.TechnicalSpecsToolStripMenuItem})
    Me.ListsToolStripMenuItem.Name = "ListsToolStripMenuItem"
    Me.ListsToolStripMenuItem.Size = New System.Drawing.Size(42, 20)
    Me.ListsToolStripMenuItem.Text = "Lists"
    '
    'ClientsToolStripMenuItem
    '
    Me.ClientsToolStripMenuItem.Name = "ClientsToolStripMenuItem"
    Me.ClientsToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
    Me.ClientsToolStripMenuItem.Text = "Clients"
    '
    'VehiclesToolStripMenuItem
    '
    Me.VehiclesToolStripMenuItem.Name = "VehiclesToolStripMenuItem"
    Me.VehiclesToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
    Me.VehiclesToolStripMenuItem.Text = "Vehicles"
    '
    'LoanCarsToolStripMenuItem
    '
    Me.LoanCarsToolStripMenuItem.Name = "LoanCarsToolStripMenuItem"
    Me.LoanCarsToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
    Me.LoanCarsToolStripMenuItem.Text = "Loan cars"
    '
    'ServicesToolStripMenuItem
    '
    Me.ServicesToolStripMenuItem.Name = "ServicesToolStripMenuItem"
    Me.ServicesToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
    Me.ServicesToolStripMenuItem.Text = "Services"
    '
    'PartsToolStripMenuItem
    '
    Me.PartsToolStripMenuItem.Name = "PartsToolStripMenuItem"
    Me.PartsToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
    Me.PartsToolStripMenuItem.Text = "Parts"
    '
    'BuyInsToolStripMenuItem
    '
    Me.BuyInsToolStripMenuItem.Name = "BuyInsToolStripMenuItem"
    Me.BuyInsToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
    Me.BuyInsToolStripMenuItem.Text = "Buy-ins"
    '
    'OtherItemsToolStripMenuItem
    '
    Me.OtherItemsToolStripMenuItem.Name = "OtherItemsToolStripMenuItem"
    Me.OtherItemsToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
    Me.OtherItemsToolStripMenuItem.Text = "Other items"
    '
    'SupplierToolStripMenuItem
    '
    Me.SupplierToolStripMenuItem.Name = "SupplierToolStripMenuItem"
    Me.SupplierToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
    Me.SupplierToolStripMenuItem.Text = "Suppliers"
    '
    'EmployeesToolStripMenuItem
    '
    Me.EmployeesToolStripMenuItem.Name = "EmployeesToolStripMenuItem"
    Me.EmployeesToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
    Me.EmployeesToolStripMenuItem.Text = "Employees"
    '
    'ToolStripMenuItem1
    '
    Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
    Me.ToolStripMenuItem1.Size = New System.Drawing.Size(207, 6)
    '
    'MakesmodelsToolStripMenuItem
    '
    Me.MakesmodelsToolStripMenuItem.Name = "MakesmodelsToolStripMenuItem"
    Me.MakesmodelsToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
    Me.MakesmodelsToolStripMenuItem.Text = "Makes/models"
    '
    'ChecklistsToolStripMenuItem
    '
    Me.ChecklistsToolStripMenuItem.Name = "ChecklistsToolStripMenuItem"
    Me.ChecklistsToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
    Me.ChecklistsToolStripMenuItem.Text = "Checklists"
    '
    'FaultsToolStripMenuItem
    '
    Me.FaultsToolStripMenuItem.Name = "FaultsToolStripMenuItem"
    Me.FaultsToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
    Me.FaultsToolStripMenuItem.Text = "Faults"
    '
    'WorkDoneToolStripMenuItem
    '
    Me.WorkDoneToolStripMenuItem.Name = "WorkDoneToolStripMenuItem"
    Me.WorkDoneToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
    Me.WorkDoneToolStripMenuItem.Text = "Work done"
    '
    'CategoriesToolStripMenuItem
    '
    Me.CategoriesToolStripMenuItem.Name = "CategoriesToolStripMenuItem"
    Me.CategoriesToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
    Me.CategoriesToolStripMenuItem.Text = "Categories"
    '
    'StockLocationsToolStripMenuItem
    '
    Me.StockLocationsToolStripMenuItem.Name = "StockLocationsToolStripMenuItem"
    Me.StockLocationsToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
    Me.StockLocationsToolStripMenuItem.Text = "Stock locations"
    '
    'TodoListsToolStripMenuItem
    '
    Me.TodoListsToolStripMenuItem.Name = "TodoListsToolStripMenuItem"
    Me.TodoListsToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
    Me.TodoListsToolStripMenuItem.Text = "To-do lists"
    '
    'PromotionsToolStripMenuItem
    '
    Me.PromotionsToolStripMenuItem.Name = "PromotionsToolStripMenuItem"
    Me.PromotionsToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
    Me.PromotionsToolStripMenuItem.Text = "Promotions"
    '
    'CostCentresToolStripMenuItem
    '
    Me.CostCentresToolStripMenuItem.Name = "CostCentresToolStripMenuItem"
    Me.CostCentresToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
    Me.CostCentresToolStripMenuItem.Text = "Cost centres"
    '
    'SMSMessageTemplatesToolStripMenuItem
    '
    Me.SMSMessageTemplatesToolStripMenuItem.Name = "SMSMessageTemplatesToolStripMenuItem"
    Me.SMSMessageTemplatesToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
    Me.SMSMessageTemplatesToolStripMenuItem.Text = "SMS message templates"
    '
    'EmailMessageTemplatesToolStripMenuItem
    '
    Me.EmailMessageTemplatesToolStripMenuItem.Name = "EmailMessageTemplatesToolStripMenuItem"
    Me.EmailMessageTemplatesToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
    Me.EmailMessageTemplatesToolStripMenuItem.Text = "Email message templates"
    '
    'NonchargeableItemsToolStripMenuItem
    '
    Me.NonchargeableItemsToolStripMenuItem.Name = "NonchargeableItemsToolStripMenuItem"
    Me.NonchargeableItemsToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
    Me.NonchargeableItemsToolStripMenuItem.Text = "Non-chargeable items"
    '
    'SiteMessageTemplatesToolStripMenuItem
    '
    Me.SiteMessageTemplatesToolStripMenuItem.Name = "SiteMessageTemplatesToolStripMenuItem"
    Me.SiteMessageTemplatesToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
    Me.SiteMessageTemplatesToolStripMenuItem.Text = "Site messages"
    '
    'SourcesToolStripMenuItem
    '
    Me.SourcesToolStripMenuItem.Name = "SourcesToolStripMenuItem"
    Me.SourcesToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
    Me.SourcesToolStripMenuItem.Text = "Sources"
    '
    'ToolStripMenuItem2
    '
    Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
    Me.ToolStripMenuItem2.Size = New System.Drawing.Size(207, 6)
    '
    'ChartOfAccountsToolStripMenuItem
    '
    Me.ChartOfAccountsToolStripMenuItem.Name = "ChartOfAccountsToolStripMenuItem"
    Me.ChartOfAccountsToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
    Me.ChartOfAccountsToolStripMenuItem.Text = "Chart of accounts"
    '
    'TaxCodesToolStripMenuItem
    '
    Me.TaxCodesToolStripMenuItem.Name = "TaxCodesToolStripMenuItem"
    Me.TaxCodesToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
    Me.TaxCodesToolStripMenuItem.Text = "Tax codes"
    '
    'ToolStripMenuItem3
    '
    Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
    Me.ToolStripMenuItem3.Size = New System.Drawing.Size(207, 6)
    '
    'TechnicalSpecsToolStripMenuItem
    '
    Me.TechnicalSpecsToolStripMenuItem.Name = "TechnicalSpecsToolStripMenuItem"
    Me.TechnicalSpecsToolStripMenuItem.Size = New System.Drawing.Size(210, 22)
    Me.TechnicalSpecsToolStripMenuItem.Text = "Technical specs"
    '
    'ReportsToolStripMenuItem
    '
    Me.ReportsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AccountsReceivableToolStripMenuItem, Me.SalesReportsToolStripMenuItem, Me.PurchaseReportsToolStripMenuItem, Me.InventoryReportsToolStripMenuItem, Me.AccountsPayableToolStripMenuItem, Me.TaxReportsToolStripMenuItem, Me.TransactionReportsToolStripMenuItem, Me.GeneralLedgerToolStripMenuItem, Me.BankReportsToolStripMenuItem, Me.PayrollReportsToolStripMenuItem, Me.TechnicianTimeReportsToolStripMenuItem, Me.ServiceReportsToolStripMenuItem, Me.MarketingReportsToolStripMenuItem, Me.ListsToolStripMenuItem1, Me.OtherReportsToolStripMenuItem, Me.GraphsToolStripMenuItem})
    Me.ReportsToolStripMenuItem.Name = "ReportsToolStripMenuItem"
    Me.ReportsToolStripMenuItem.Size = New System.Drawing.Size(61, 20)
    Me.ReportsToolStripMenuItem.Text = "Reports"
    '
    'AccountsReceivableToolStripMenuItem
    '
    Me.AccountsReceivableToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.OpenInvoicesByClientToolStripMenuItem, Me.ReceivablesAgingSummaryToolStripMenuItem, Me.InvoiceSummmaryToolStripMenuItem, Me.ReceiptsReportToolStripMenuItem, Me.ClientActivityReportToolStripMenuItem})
    Me.AccountsReceivableToolStripMenuItem.Name = "AccountsReceivableToolStripMenuItem"
    Me.AccountsReceivableToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
    Me.AccountsReceivableToolStripMenuItem.Text = "Accounts receivable"
    '
    'OpenInvoicesByClientToolStripMenuItem
    '
    Me.OpenInvoicesByClientToolStripMenuItem.Name = "OpenInvoicesByClientToolStripMenuItem"
    Me.OpenInvoicesByClientToolStripMenuItem.Size = New System.Drawing.Size(221, 22)
    Me.OpenInvoicesByClientToolStripMenuItem.Text = "Open invoices by client"
    '
    'ReceivablesAgingSummaryToolStripMenuItem
    '
    Me.ReceivablesAgingSummaryToolStripMenuItem.Name = "ReceivablesAgingSummaryToolStripMenuItem"
    Me.ReceivablesAgingSummaryToolStripMenuItem.Size = New System.Drawing.Size(221, 22)
    Me.ReceivablesAgingSummaryToolStripMenuItem.Text = "Receivables aging summary"
    '
    'InvoiceSummmaryToolStripMenuItem
    '
    Me.InvoiceSummmaryToolStripMenuItem.Name = "InvoiceSummmaryToolStripMenuItem"
    Me.InvoiceSummmaryToolStripMenuItem.Size = New System.Drawing.Size(221, 22)
    Me.InvoiceSummmaryToolStripMenuItem.Text = "Invoice summary"
    '
    'ReceiptsReportToolStripMenuItem
    '
    Me.ReceiptsReportToolStripMenuItem.Name = "ReceiptsReportToolStripMenuItem"
    Me.ReceiptsReportToolStripMenuItem.Size = New System.Drawing.Size(221, 22)
    Me.ReceiptsReportToolStripMenuItem.Text = "Receipts report"
    '
    'ClientActivityReportToolStripMenuItem
    '
    Me.ClientActivityReportToolStripMenuItem.Name = "ClientActivityReportToolStripMenuItem"
    Me.ClientActivityReportToolStripMenuItem.Size = New System.Drawing.Size(221, 22)
    Me.ClientActivityReportToolStripMenuItem.Text = "Client activity report"
    '
    'SalesReportsToolStripMenuItem
    '
    Me.SalesReportsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ServiceSalesSummaryToolStripMenuItem, Me.ItemSalesSummaryToolStripMenuItem, Me.SalesDetailByInvoiceToolStripMenuItem, Me.SalesDetailByDateToolStripMenuItem, Me.SalesDetailByClientToolStripMenuItem, Me.JobSummaryToolStripMenuItem, Me.AdjustmentsToolStripMenuItem, Me.PromotionReportToolStripMenuItem, Me.UpsellReportToolStripMenuItem, Me.ExceptionReportToolStripMenuItem, Me.SalesPerformanceToolStripMenuItem, Me.ClientSpendReportToolStripMenuItem, Me.VehicleServiceDetailReportToolStripMenuItem, Me.ProftReportViewingsToolStripMenuItem, Me.ServiceSalesByClientToolStripMenuItem, Me.SalesByServiceToolStripMenuItem, Me.SalesByServiceCategoryToolStripMenuItem})
    Me.SalesReportsToolStripMenuItem.Name = "SalesReportsToolStripMenuItem"
    Me.SalesReportsToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
    Me.SalesReportsToolStripMenuItem.Text = "Sales reports"
    '
    'ServiceSalesSummaryToolStripMenuItem
    '
    Me.ServiceSalesSummaryToolStripMenuItem.Name = "ServiceSalesSummaryToolStripMenuItem"
    Me.ServiceSalesSummaryToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
    Me.ServiceSalesSummaryToolStripMenuItem.Text = "Service sales summary"
    '
    'ItemSalesSummaryToolStripMenuItem
    '
    Me.ItemSalesSummaryToolStripMenuItem.Name = "ItemSalesSummaryToolStripMenuItem"
    Me.ItemSalesSummaryToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
    Me.ItemSalesSummaryToolStripMenuItem.Text = "Item sales summary"
    '
    'SalesDetailByInvoiceToolStripMenuItem
    '
    Me.SalesDetailByInvoiceToolStripMenuItem.Name = "SalesDetailByInvoiceToolStripMenuItem"
    Me.SalesDetailByInvoiceToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
    Me.SalesDetailByInvoiceToolStripMenuItem.Text = "Sales detail by invoice"
    '
    'SalesDetailByDateToolStripMenuItem
    '
    Me.SalesDetailByDateToolStripMenuItem.Name = "SalesDetailByDateToolStripMenuItem"
    Me.SalesDetailByDateToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
    Me.SalesDetailByDateToolStripMenuItem.Text = "Sales detail by date"
    '
    'SalesDetailByClientToolStripMenuItem
    '
    Me.SalesDetailByClientToolStripMenuItem.Name = "SalesDetailByClientToolStripMenuItem"
    Me.SalesDetailByClientToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
    Me.SalesDetailByClientToolStripMenuItem.Text = "Sales detail by client"
    '
    'JobSummaryToolStripMenuItem
    '
    Me.JobSummaryToolStripMenuItem.Name = "JobSummaryToolStripMenuItem"
    Me.JobSummaryToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
    Me.JobSummaryToolStripMenuItem.Text = "Job summary"
    '
    'AdjustmentsToolStripMenuItem
    '
    Me.AdjustmentsToolStripMenuItem.Name = "AdjustmentsToolStripMenuItem"
    Me.AdjustmentsToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
    Me.AdjustmentsToolStripMenuItem.Text = "Adjustments"
    '
    'PromotionReportToolStripMenuItem
    '
    Me.PromotionReportToolStripMenuItem.Name = "PromotionReportToolStripMenuItem"
    Me.PromotionReportToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
    Me.PromotionReportToolStripMenuItem.Text = "Promotion response"
    '
    'UpsellReportToolStripMenuItem
    '
    Me.UpsellReportToolStripMenuItem.Name = "UpsellReportToolStripMenuItem"
    Me.UpsellReportToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
    Me.UpsellReportToolStripMenuItem.Text = "Up-sell report"
    '
    'ExceptionReportToolStripMenuItem
    '
    Me.ExceptionReportToolStripMenuItem.Name = "ExceptionReportToolStripMenuItem"
    Me.ExceptionReportToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
    Me.ExceptionReportToolStripMenuItem.Text = "Exception report"
    '
    'SalesPerformanceToolStripMenuItem
    '
    Me.SalesPerformanceToolStripMenuItem.Name = "SalesPerformanceToolStripMenuItem"
    Me.SalesPerformanceToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
    Me.SalesPerformanceToolStripMenuItem.Text = "Sales performance"
    '
    'ClientSpendReportToolStripMenuItem
    '
    Me.ClientSpendReportToolStripMenuItem.Name = "ClientSpendReportToolStripMenuItem"
    Me.ClientSpendReportToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
    Me.ClientSpendReportToolStripMenuItem.Text = "Client spend report"
    '
    'VehicleServiceDetailReportToolStripMenuItem
    '
    Me.VehicleServiceDetailReportToolStripMenuItem.Name = "VehicleServiceDetailReportToolStripMenuItem"
    Me.VehicleServiceDetailReportToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
    Me.VehicleServiceDetailReportToolStripMenuItem.Text = "Vehicle service detail report"
    '
    'ProftReportViewingsToolStripMenuItem
    '
    Me.ProftReportViewingsToolStripMenuItem.Name = "ProftReportViewingsToolStripMenuItem"
    Me.ProftReportViewingsToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
    Me.ProftReportViewingsToolStripMenuItem.Text = "Profit report viewings"
    '
    'ServiceSalesByClientToolStripMenuItem
    '
    Me.ServiceSalesByClientToolStripMenuItem.Name = "ServiceSalesByClientToolStripMenuItem"
    Me.ServiceSalesByClientToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
    Me.ServiceSalesByClientToolStripMenuItem.Text = "Service sales by client"
    '
    'SalesByServiceToolStripMenuItem
    '
    Me.SalesByServiceToolStripMenuItem.Name = "SalesByServiceToolStripMenuItem"
    Me.SalesByServiceToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
    Me.SalesByServiceToolStripMenuItem.Text = "Sales by service"
    '
    'SalesByServiceCategoryToolStripMenuItem
    '
    Me.SalesByServiceCategoryToolStripMenuItem.Name = "SalesByServiceCategoryToolStripMenuItem"
    Me.SalesByServiceCategoryToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
    Me.SalesByServiceCategoryToolStripMenuItem.Text = "Sales by service category"
    '
    'PurchaseReportsToolStripMenuItem
    '
    Me.PurchaseReportsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ItemPurchaseDetailToolStripMenuItem, Me.SupplierPurchaseDetailToolStripMenuItem, Me.SupplierPurchaseSummaryToolStripMenuItem, Me.SupplierReportByItemCategoryToolStripMenuItem, Me.PurchaseTransactionSummaryToolStripMenuItem, Me.PurchasesByAllocationToolStripMenuItem, Me.PurchaseOrderDetailToolStripMenuItem})
    Me.PurchaseReportsToolStripMenuItem.Name = "PurchaseReportsToolStripMenuItem"
    Me.PurchaseReportsToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
    Me.PurchaseReportsToolStripMenuItem.Text = "Purchase reports"
    '
    'ItemPurchaseDetailToolStripMenuItem
    '
    Me.ItemPurchaseDetailToolStripMenuItem.Name = "ItemPurchaseDetailToolStripMenuItem"
    Me.ItemPurchaseDetailToolStripMenuItem.Size = New System.Drawing.Size(252, 22)
    Me.ItemPurchaseDetailToolStripMenuItem.Text = "Item purchase detail"
    '
    'SupplierPurchaseDetailToolStripMenuItem
    '
    Me.SupplierPurchaseDetailToolStripMenuItem.Name = "SupplierPurchaseDetailToolStripMenuItem"
    Me.SupplierPurchaseDetailToolStripMenuItem.Size = New System.Drawing.Size(252, 22)
    Me.SupplierPurchaseDetailToolStripMenuItem.Text = "Supplier purchase detail"
    '
    'SupplierPurchaseSummaryToolStripMenuItem
    '
    Me.SupplierPurchaseSummaryToolStripMenuItem.Name = "SupplierPurchaseSummaryToolStripMenuItem"
    Me.SupplierPurchaseSummaryToolStripMenuItem.Size = New System.Drawing.Size(252, 22)
    Me.SupplierPurchaseSummaryToolStripMenuItem.Text = "Supplier purchase summary"
    '
    'SupplierReportByItemCategoryToolStripMenuItem
    '
    Me.SupplierReportByItemCategoryToolStripMenuItem.Name = "SupplierReportByItemCategoryToolStripMenuItem"
    Me.SupplierReportByItemCategoryToolStripMenuItem.Size = New System.Drawing.Size(252, 22)
    Me.SupplierReportByItemCategoryToolStripMenuItem.Text = "Supplier report by item category"
    '
    'PurchaseTransactionSummaryToolStripMenuItem
    '
    Me.PurchaseTransactionSummaryToolStripMenuItem.Name = "PurchaseTransactionSummaryToolStripMenuItem"
    Me.PurchaseTransactionSummaryToolStripMenuItem.Size = New System.Drawing.Size(252, 22)
    Me.PurchaseTransactionSummaryToolStripMenuItem.Text = "Purchase transaction summary"
    '
    'PurchasesByAllocationToolStripMenuItem
    '
    Me.PurchasesByAllocationToolStripMenuItem.Name = "PurchasesByAllocationToolStripMenuItem"
    Me.PurchasesByAllocationToolStripMenuItem.Size = New System.Drawing.Size(252, 22)
    Me.PurchasesByAllocationToolStripMenuItem.Text = "Purchases by allocation"
    '
    'PurchaseOrderDetailToolStripMenuItem
    '
    Me.PurchaseOrderDetailToolStripMenuItem.Name = "PurchaseOrderDetailToolStripMenuItem"
    Me.PurchaseOrderDetailToolStripMenuItem.Size = New System.Drawing.Size(252, 22)
    Me.PurchaseOrderDetailToolStripMenuItem.Text = "Purchase order detail"
    '
    'InventoryReportsToolStripMenuItem
    '
    Me.InventoryReportsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InventoryValuationToolStripMenuItem, Me.InventoryStockStatusToolStripMenuItem, Me.ReorderReportToolStripMenuItem, Me.PriceListToolStripMenuItem, Me.BarcodePrintoutToolStripMenuItem, Me.StockAdjustmentsToolStripMenuItem, Me.ItemDetailToolStripMenuItem, Me.StockMovementToolStripMenuItem, Me.StockMovementBySourceToolStripMenuItem, Me.InventoryOverStockToolStripMenuItem})
    Me.InventoryReportsToolStripMenuItem.Name = "InventoryReportsToolStripMenuItem"
    Me.InventoryReportsToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
    Me.InventoryReportsToolStripMenuItem.Text = "Inventory reports"
    '
    'InventoryValuationToolStripMenuItem
    '
    Me.InventoryValuationToolStripMenuItem.Name = "InventoryValuationToolStripMenuItem"
    Me.InventoryValuationToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
    Me.InventoryValuationToolStripMenuItem.Text = "Inventory valuation"
    '
    'InventoryStockStatusToolStripMenuItem
    '
    Me.InventoryStockStatusToolStripMenuItem.Name = "InventoryStockStatusToolStripMenuItem"
    Me.InventoryStockStatusToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
    Me.InventoryStockStatusToolStripMenuItem.Text = "Inventory stock status"
    '
    'ReorderReportToolStripMenuItem
    '
    Me.ReorderReportToolStripMenuItem.Name = "ReorderReportToolStripMenuItem"
    Me.ReorderReportToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
    Me.ReorderReportToolStripMenuItem.Text = "Reorder report"
    '
    'PriceListToolStripMenuItem
    '
    Me.PriceListToolStripMenuItem.Name = "PriceListToolStripMenuItem"
    Me.PriceListToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
    Me.PriceListToolStripMenuItem.Text = "Price list"
    '
    'BarcodePrintoutToolStripMenuItem
    '
    Me.BarcodePrintoutToolStripMenuItem.Name = "BarcodePrintoutToolStripMenuItem"
    Me.BarcodePrintoutToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
    Me.BarcodePrintoutToolStripMenuItem.Text = "Barcode printout"
    '
    'StockAdjustmentsToolStripMenuItem
    '
    Me.StockAdjustmentsToolStripMenuItem.Name = "StockAdjustmentsToolStripMenuItem"
    Me.StockAdjustmentsToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
    Me.StockAdjustmentsToolStripMenuItem.Text = "Stock adjustments"
    '
    'ItemDetailToolStripMenuItem
    '
    Me.ItemDetailToolStripMenuItem.Name = "ItemDetailToolStripMenuItem"
    Me.ItemDetailToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
    Me.ItemDetailToolStripMenuItem.Text = "Item detail"
    '
    'StockMovementToolStripMenuItem
    '
    Me.StockMovementToolStripMenuItem.Name = "StockMovementToolStripMenuItem"
    Me.StockMovementToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
    Me.StockMovementToolStripMenuItem.Text = "Stock movement"
    '
    'StockMovementBySourceToolStripMenuItem
    '
    Me.StockMovementBySourceToolStripMenuItem.Name = "StockMovementBySourceToolStripMenuItem"
    Me.StockMovementBySourceToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
    Me.StockMovementBySourceToolStripMenuItem.Text = "Stock movement by source"
    '
    'InventoryOverStockToolStripMenuItem
    '
    Me.InventoryOverStockToolStripMenuItem.Name = "InventoryOverStockToolStripMenuItem"
    Me.InventoryOverStockToolStripMenuItem.Size = New System.Drawing.Size(225, 22)
    Me.InventoryOverStockToolStripMenuItem.Text = "Inventory over stock"
    '
    'AccountsPayableToolStripMenuItem
    '
    Me.AccountsPayableToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InvoicesBySupplierToolStripMenuItem, Me.SupplierAgingSummaryToolStripMenuItem})
    Me.AccountsPayableToolStripMenuItem.Name = "AccountsPayableToolStripMenuItem"
    Me.AccountsPayableToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
    Me.AccountsPayableToolStripMenuItem.Text = "Accounts payable"
    '
    'InvoicesBySupplierToolStripMenuItem
    '
    Me.InvoicesBySupplierToolStripMenuItem.Name = "InvoicesBySupplierToolStripMenuItem"
    Me.InvoicesBySupplierToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
    Me.InvoicesBySupplierToolStripMenuItem.Text = "Invoices by supplier"
    '
    'SupplierAgingSummaryToolStripMenuItem
    '
    Me.SupplierAgingSummaryToolStripMenuItem.Name = "SupplierAgingSummaryToolStripMenuItem"
    Me.SupplierAgingSummaryToolStripMenuItem.Size = New System.Drawing.Size(202, 22)
    Me.SupplierAgingSummaryToolStripMenuItem.Text = "Supplier aging summary"
    '
    'TaxReportsToolStripMenuItem
    '
    Me.TaxReportsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TaxDetailToolStripMenuItem, Me.TaxLiabilityToolStripMenuItem, Me.BASToolStripMenuItem, Me.TaxRemittanceToolStripMenuItem})
    Me.TaxReportsToolStripMenuItem.Name = "TaxReportsToolStripMenuItem"
    Me.TaxReportsToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
    Me.TaxReportsToolStripMenuItem.Text = "Tax reports"
    '
    'TaxDetailToolStripMenuItem
    '
    Me.TaxDetailToolStripMenuItem.Name = "TaxDetailToolStripMenuItem"
    Me.TaxDetailToolStripMenuItem.Size = New System.Drawing.Size(157, 22)
    Me.TaxDetailToolStripMenuItem.Text = "Tax detail"
    '
    'TaxLiabilityToolStripMenuItem
    '
    Me.TaxLiabilityToolStripMenuItem.Name = "TaxLiabilityToolStripMenuItem"
    Me.TaxLiabilityToolStripMenuItem.Size = New System.Drawing.Size(157, 22)
    Me.TaxLiabilityToolStripMenuItem.Text = "Tax liability"
    '
    'BASToolStripMenuItem
    '
    Me.BASToolStripMenuItem.Name = "BASToolStripMenuItem"
    Me.BASToolStripMenuItem.Size = New System.Drawing.Size(157, 22)
    Me.BASToolStripMenuItem.Text = "BAS"
    '
    'TaxRemittanceToolStripMenuItem
    '
    Me.TaxRemittanceToolStripMenuItem.Name = "TaxRemittanceToolStripMenuItem"
    Me.TaxRemittanceToolStripMenuItem.Size = New System.Drawing.Size(157, 22)
    Me.TaxRemittanceToolStripMenuItem.Text = "Tax remittance"
    '
    'TransactionReportsToolStripMenuItem
    '
    Me.TransactionReportsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TransactionsByDateToolStripMenuItem, Me.TransactionsByAccountToolStripMenuItem})
    Me.TransactionReportsToolStripMenuItem.Name = "TransactionReportsToolStripMenuItem"
    Me.TransactionReportsToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
    Me.TransactionReportsToolStripMenuItem.Text = "Transaction reports"
    '
    'TransactionsByDateToolStripMenuItem
    '
    Me.TransactionsByDateToolStripMenuItem.Name = "TransactionsByDateToolStripMenuItem"
    Me.TransactionsByDateToolStripMenuItem.Size = New System.Drawing.Size(207, 22)
    Me.TransactionsByDateToolStripMenuItem.Text = "Transactions by date"
    '
    'TransactionsByAccountToolStripMenuItem
    '
    Me.TransactionsByAccountToolStripMenuItem.Name = "TransactionsByAccountToolStripMenuItem"
    Me.TransactionsByAccountToolStripMenuItem.Size = New System.Drawing.Size(207, 22)
    Me.TransactionsByAccountToolStripMenuItem.Text = "Transactions by account"
    '
    'GeneralLedgerToolStripMenuItem
    '
    Me.GeneralLedgerToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ProftLossToolStripMenuItem, Me.ProfitLossComparisonToolStripMenuItem, Me.BalanceSheetToolStripMenuItem, Me.TrialBalanceToolStripMenuItem, Me.JournalsTransfersToolStripMenuItem, Me.AccountantsReviewToolStripMenuItem, Me.ToolStripMenuItem23, Me.CostCalculationsToolStripMenuItem, Me.ToolStripMenuItem24, Me.FinancialSummaryToolStripMenuItem, Me.KPIReportToolStripMenuItem})
    Me.GeneralLedgerToolStripMenuItem.Name = "GeneralLedgerToolStripMenuItem"
    Me.GeneralLedgerToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
    Me.GeneralLedgerToolStripMenuItem.Text = "General ledger"
    '
    'ProftLossToolStripMenuItem
    '
    Me.ProftLossToolStripMenuItem.Name = "ProftLossToolStripMenuItem"
    Me.ProftLossToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
    Me.ProftLossToolStripMenuItem.Text = "Profit && loss"
    '
    'ProfitLossComparisonToolStripMenuItem
    '
    Me.ProfitLossComparisonToolStripMenuItem.Name = "ProfitLossComparisonToolStripMenuItem"
    Me.ProfitLossComparisonToolStripMenuItem.ShowShortcutKeys = False
    Me.ProfitLossComparisonToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
    Me.ProfitLossComparisonToolStripMenuItem.Text = "Profit && loss comparison"
    '
    'BalanceSheetToolStripMenuItem
    '
    Me.BalanceSheetToolStripMenuItem.Name = "BalanceSheetToolStripMenuItem"
    Me.BalanceSheetToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
    Me.BalanceSheetToolStripMenuItem.Text = "Balance sheet"
    '
    'TrialBalanceToolStripMenuItem
    '
    Me.TrialBalanceToolStripMenuItem.Name = "TrialBalanceToolStripMenuItem"
    Me.TrialBalanceToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
    Me.TrialBalanceToolStripMenuItem.Text = "Trial balance"
    '
    'JournalsTransfersToolStripMenuItem
    '
    Me.JournalsTransfersToolStripMenuItem.Name = "JournalsTransfersToolStripMenuItem"
    Me.JournalsTransfersToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
    Me.JournalsTransfersToolStripMenuItem.Text = "Journals && transfers"
    '
    'AccountantsReviewToolStripMenuItem
    '
    Me.AccountantsReviewToolStripMenuItem.Name = "AccountantsReviewToolStripMenuItem"
    Me.AccountantsReviewToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
    Me.AccountantsReviewToolStripMenuItem.Text = "Accountant's review"
    '
    'ToolStripMenuItem23
    '
    Me.ToolStripMenuItem23.Name = "ToolStripMenuItem23"
    Me.ToolStripMenuItem23.Size = New System.Drawing.Size(193, 6)
    '
    'CostCalculationsToolStripMenuItem
    '
    Me.CostCalculationsToolStripMenuItem.Name = "CostCalculationsToolStripMenuItem"
    Me.CostCalculationsToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
    Me.CostCalculationsToolStripMenuItem.Text = "Cost calculations"
    '
    'ToolStripMenuItem24
    '
    Me.ToolStripMenuItem24.Name = "ToolStripMenuItem24"
    Me.ToolStripMenuItem24.Size = New System.Drawing.Size(193, 6)
    '
    'FinancialSummaryToolStripMenuItem
    '
    Me.FinancialSummaryToolStripMenuItem.Name = "FinancialSummaryToolStripMenuItem"
    Me.FinancialSummaryToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
    Me.FinancialSummaryToolStripMenuItem.Text = "Financial summary"
    '
    'KPIReportToolStripMenuItem
    '
    Me.KPIReportToolStripMenuItem.Name = "KPIReportToolStripMenuItem"
    Me.KPIReportToolStripMenuItem.Size = New System.Drawing.Size(196, 22)
    Me.KPIReportToolStripMenuItem.Text = "KPI report"
    '
    'BankReportsToolStripMenuItem
    '
    Me.BankReportsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.TransactionDetailToolStripMenuItem, Me.DepositDetailToolStripMenuItem})
    Me.BankReportsToolStripMenuItem.Name = "BankReportsToolStripMenuItem"
    Me.BankReportsToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
    Me.BankReportsToolStripMenuItem.Text = "Bank reports"
    '
    'TransactionDetailToolStripMenuItem
    '
    Me.TransactionDetailToolStripMenuItem.Name = "TransactionDetailToolStripMenuItem"
    Me.TransactionDetailToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
    Me.TransactionDetailToolStripMenuItem.Text = "Transaction detail"
    '
    'DepositDetailToolStripMenuItem
    '
    Me.DepositDetailToolStripMenuItem.Name = "DepositDetailToolStripMenuItem"
    Me.DepositDetailToolStripMenuItem.Size = New System.Drawing.Size(170, 22)
    Me.DepositDetailToolStripMenuItem.Text = "Deposit detail"
    '
    'PayrollReportsToolStripMenuItem
    '
    Me.PayrollReportsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.PayrollSummaryToolStripMenuItem, Me.PayrollDetailToolStripMenuItem, Me.PayrollTransactionToolStripMenuItem, Me.HolidaySickRDOAndLSLAllocationsToolStripMenuItem, Me.PAYGPaymentSummariesToolStripMenuItem, Me.PAYGPaymentSummaryStatementToolStripMenuItem, Me.SuperContributionReportToolStripMenuItem, Me.EmployeeDetailsReportToolStripMenuItem, Me.EmployeeTimeOnoffToolStripMenuItem, Me.ToolStripMenuItem25, Me.EMPDUPEDataFileToolStripMenuItem, Me.SAFFDataFileToolStripMenuItem})
    Me.PayrollReportsToolStripMenuItem.Name = "PayrollReportsToolStripMenuItem"
    Me.PayrollReportsToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
    Me.PayrollReportsToolStripMenuItem.Text = "Payroll reports"
    '
    'PayrollSummaryToolStripMenuItem
    '
    Me.PayrollSummaryToolStripMenuItem.Name = "PayrollSummaryToolStripMenuItem"
    Me.PayrollSummaryToolStripMenuItem.Size = New System.Drawing.Size(277, 22)
    Me.PayrollSummaryToolStripMenuItem.Text = "Payroll summary"
    '
    'PayrollDetailToolStripMenuItem
    '
    Me.PayrollDetailToolStripMenuItem.Name = "PayrollDetailToolStripMenuItem"
    Me.PayrollDetailToolStripMenuItem.Size = New System.Drawing.Size(277, 22)
    Me.PayrollDetailToolStripMenuItem.Text = "Payroll detail"
    '
    'PayrollTransactionToolStripMenuItem
    '
    Me.PayrollTransactionToolStripMenuItem.Name = "PayrollTransactionToolStripMenuItem"
    Me.PayrollTransactionToolStripMenuItem.Size = New System.Drawing.Size(277, 22)
    Me.PayrollTransactionToolStripMenuItem.Text = "Payroll transaction"
    '
    'HolidaySickRDOAndLSLAllocationsToolStripMenuItem
    '
    Me.HolidaySickRDOAndLSLAllocationsToolStripMenuItem.Name = "HolidaySickRDOAndLSLAllocationsToolStripMenuItem"
    Me.HolidaySickRDOAndLSLAllocationsToolStripMenuItem.Size = New System.Drawing.Size(277, 22)
    Me.HolidaySickRDOAndLSLAllocationsToolStripMenuItem.Text = "Holiday, sick, RDO and LSL allocations"
    '
    'PAYGPaymentSummariesToolStripMenuItem
    '
    Me.PAYGPaymentSummariesToolStripMenuItem.Name = "PAYGPaymentSummariesToolStripMenuItem"
    Me.PAYGPaymentSummariesToolStripMenuItem.Size = New System.Drawing.Size(277, 22)
    Me.PAYGPaymentSummariesToolStripMenuItem.Text = "PAYG payment summaries"
    '
    'PAYGPaymentSummaryStatementToolStripMenuItem
    '
    Me.PAYGPaymentSummaryStatementToolStripMenuItem.Name = "PAYGPaymentSummaryStatementToolStripMenuItem"
    Me.PAYGPaymentSummaryStatementToolStripMenuItem.Size = New System.Drawing.Size(277, 22)
    Me.PAYGPaymentSummaryStatementToolStripMenuItem.Text = "PAYG payment summary statement"
    '
    'SuperContributionReportToolStripMenuItem
    '
    Me.SuperContributionReportToolStripMenuItem.Name = "SuperContributionReportToolStripMenuItem"
    Me.SuperContributionReportToolStripMenuItem.Size = New System.Drawing.Size(277, 22)
    Me.SuperContributionReportToolStripMenuItem.Text = "Super contribution report"
    '
    'EmployeeDetailsReportToolStripMenuItem
    '
    Me.EmployeeDetailsReportToolStripMenuItem.Name = "EmployeeDetailsReportToolStripMenuItem"
    Me.EmployeeDetailsReportToolStripMenuItem.Size = New System.Drawing.Size(277, 22)
    Me.EmployeeDetailsReportToolStripMenuItem.Text = "Employee details report"
    '
    'EmployeeTimeOnoffToolStripMenuItem
    '
    Me.EmployeeTimeOnoffToolStripMenuItem.Name = "EmployeeTimeOnoffToolStripMenuItem"
    Me.EmployeeTimeOnoffToolStripMenuItem.Size = New System.Drawing.Size(277, 22)
    Me.EmployeeTimeOnoffToolStripMenuItem.Text = "Employee time on/off"
    '
    'ToolStripMenuItem25
    '
    Me.ToolStripMenuItem25.Name = "ToolStripMenuItem25"
    Me.ToolStripMenuItem25.Size = New System.Drawing.Size(274, 6)
    '
    'EMPDUPEDataFileToolStripMenuItem
    '
    Me.EMPDUPEDataFileToolStripMenuItem.Name = "EMPDUPEDataFileToolStripMenuItem"
    Me.EMPDUPEDataFileToolStripMenuItem.Size = New System.Drawing.Size(277, 22)
    Me.EMPDUPEDataFileToolStripMenuItem.Text = "EMPDUPE data file"
    '
    'SAFFDataFileToolStripMenuItem
    '
    Me.SAFFDataFileToolStripMenuItem.Name = "SAFFDataFileToolStripMenuItem"
    Me.SAFFDataFileToolStripMenuItem.Size = New System.Drawing.Size(277, 22)
    Me.SAFFDataFileToolStripMenuItem.Text = "SAFF data file"
    '
    'TechnicianTimeReportsToolStripMenuItem
    '
    Me.TechnicianTimeReportsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.HoursByJobToolStripMenuItem, Me.HoursByTechnicianToolStripMenuItem, Me.IncentiveReportToolStripMenuItem, Me.LabourAllocationToolStripMenuItem, Me.WorksheetToolStripMenuItem, Me.ProductivityReportToolStripMenuItem, Me.NonchargeableTimeReportToolStripMenuItem, Me.ClockedestimatedTimeReportToolStripMenuItem, Me.EfficiencyproductivityReportToolStripMenuItem})
    Me.TechnicianTimeReportsToolStripMenuItem.Name = "TechnicianTimeReportsToolStripMenuItem"
    Me.TechnicianTimeReportsToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
    Me.TechnicianTimeReportsToolStripMenuItem.Text = "Technician time reports"
    '
    'HoursByJobToolStripMenuItem
    '
    Me.HoursByJobToolStripMenuItem.Name = "HoursByJobToolStripMenuItem"
    Me.HoursByJobToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
    Me.HoursByJobToolStripMenuItem.Text = "Hours by job"
    '
    'HoursByTechnicianToolStripMenuItem
    '
    Me.HoursByTechnicianToolStripMenuItem.Name = "HoursByTechnicianToolStripMenuItem"
    Me.HoursByTechnicianToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
    Me.HoursByTechnicianToolStripMenuItem.Text = "Hours by technician"
    '
    'IncentiveReportToolStripMenuItem
    '
    Me.IncentiveReportToolStripMenuItem.Name = "IncentiveReportToolStripMenuItem"
    Me.IncentiveReportToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
    Me.IncentiveReportToolStripMenuItem.Text = "Incentive report"
    '
    'LabourAllocationToolStripMenuItem
    '
    Me.LabourAllocationToolStripMenuItem.Name = "LabourAllocationToolStripMenuItem"
    Me.LabourAllocationToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
    Me.LabourAllocationToolStripMenuItem.Text = "Labour allocation"
    '
    'WorksheetToolStripMenuItem
    '
    Me.WorksheetToolStripMenuItem.Name = "WorksheetToolStripMenuItem"
    Me.WorksheetToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
    Me.WorksheetToolStripMenuItem.Text = "Worksheet"
    '
    'ProductivityReportToolStripMenuItem
    '
    Me.ProductivityReportToolStripMenuItem.Name = "ProductivityReportToolStripMenuItem"
    Me.ProductivityReportToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
    Me.ProductivityReportToolStripMenuItem.Text = "Productivity report"
    '
    'NonchargeableTimeReportToolStripMenuItem
    '
    Me.NonchargeableTimeReportToolStripMenuItem.Name = "NonchargeableTimeReportToolStripMenuItem"
    Me.NonchargeableTimeReportToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
    Me.NonchargeableTimeReportToolStripMenuItem.Text = "Non-chargeable time report"
    '
    'ClockedestimatedTimeReportToolStripMenuItem
    '
    Me.ClockedestimatedTimeReportToolStripMenuItem.Name = "ClockedestimatedTimeReportToolStripMenuItem"
    Me.ClockedestimatedTimeReportToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
    Me.ClockedestimatedTimeReportToolStripMenuItem.Text = "Clocked/estimated time report"
    '
    'EfficiencyproductivityReportToolStripMenuItem
    '
    Me.EfficiencyproductivityReportToolStripMenuItem.Name = "EfficiencyproductivityReportToolStripMenuItem"
    Me.EfficiencyproductivityReportToolStripMenuItem.Size = New System.Drawing.Size(241, 22)
    Me.EfficiencyproductivityReportToolStripMenuItem.Text = "Efficiency/productivity report"
    '
    'ServiceReportsToolStripMenuItem
    '
    Me.ServiceReportsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ClientServiceHistoryToolStripMenuItem, Me.VehicleServiceReportToolStripMenuItem, Me.ServicesDuenoResponseToolStripMenuItem, Me.EstimationReportToolStripMenuItem})
    Me.ServiceReportsToolStripMenuItem.Name = "ServiceReportsToolStripMenuItem"
    Me.ServiceReportsToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
    Me.ServiceReportsToolStripMenuItem.Text = "Service reports"
    '
    'ClientServiceHistoryToolStripMenuItem
    '
    Me.ClientServiceHistoryToolStripMenuItem.Name = "ClientServiceHistoryToolStripMenuItem"
    Me.ClientServiceHistoryToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
    Me.ClientServiceHistoryToolStripMenuItem.Text = "Client service history"
    '
    'VehicleServiceReportToolStripMenuItem
    '
    Me.VehicleServiceReportToolStripMenuItem.Name = "VehicleServiceReportToolStripMenuItem"
    Me.VehicleServiceReportToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
    Me.VehicleServiceReportToolStripMenuItem.Text = "Vehicle service report"
    '
    'ServicesDuenoResponseToolStripMenuItem
    '
    Me.ServicesDuenoResponseToolStripMenuItem.Name = "ServicesDuenoResponseToolStripMenuItem"
    Me.ServicesDuenoResponseToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
    Me.ServicesDuenoResponseToolStripMenuItem.Text = "Services due/no response"
    '
    'EstimationReportToolStripMenuItem
    '
    Me.EstimationReportToolStripMenuItem.Name = "EstimationReportToolStripMenuItem"
    Me.EstimationReportToolStripMenuItem.Size = New System.Drawing.Size(215, 22)
    Me.EstimationReportToolStripMenuItem.Text = "Estimation report"
    '
    'MarketingReportsToolStripMenuItem
    '
    Me.MarketingReportsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DemographicAnalysisToolStripMenuItem, Me.LoyaltyReportToolStripMenuItem, Me.LoyaltyStatementToolStripMenuItem, Me.RSAClientListToolStripMenuItem, Me.ClientIntroReportToolStripMenuItem, Me.MarketingResponseReportToolStripMenuItem, Me.MyAutoConnectCommsReportToolStripMenuItem})
    Me.MarketingReportsToolStripMenuItem.Name = "MarketingReportsToolStripMenuItem"
    Me.MarketingReportsToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
    Me.MarketingReportsToolStripMenuItem.Text = "Marketing reports"
    '
    'DemographicAnalysisToolStripMenuItem
    '
    Me.DemographicAnalysisToolStripMenuItem.Name = "DemographicAnalysisToolStripMenuItem"
    Me.DemographicAnalysisToolStripMenuItem.Size = New System.Drawing.Size(242, 22)
    Me.DemographicAnalysisToolStripMenuItem.Text = "Demographic analysis"
    '
    'LoyaltyReportToolStripMenuItem
    '
    Me.LoyaltyReportToolStripMenuItem.Name = "LoyaltyReportToolStripMenuItem"
    Me.LoyaltyReportToolStripMenuItem.Size = New System.Drawing.Size(242, 22)
    Me.LoyaltyReportToolStripMenuItem.Text = "Loyalty report"
    '
    'LoyaltyStatementToolStripMenuItem
    '
    Me.LoyaltyStatementToolStripMenuItem.Name = "LoyaltyStatementToolStripMenuItem"
    Me.LoyaltyStatementToolStripMenuItem.Size = New System.Drawing.Size(242, 22)
    Me.LoyaltyStatementToolStripMenuItem.Text = "Loyalty statement"
    '
    'RSAClientListToolStripMenuItem
    '
    Me.RSAClientListToolStripMenuItem.Name = "RSAClientListToolStripMenuItem"
    Me.RSAClientListToolStripMenuItem.Size = New System.Drawing.Size(242, 22)
    Me.RSAClientListToolStripMenuItem.Text = "RSA client list"
    '
    'ClientIntroReportToolStripMenuItem
    '
    Me.ClientIntroReportToolStripMenuItem.Name = "ClientIntroReportToolStripMenuItem"
    Me.ClientIntroReportToolStripMenuItem.Size = New System.Drawing.Size(242, 22)
    Me.ClientIntroReportToolStripMenuItem.Text = "Client intro report"
    '
    'MarketingResponseReportToolStripMenuItem
    '
    Me.MarketingResponseReportToolStripMenuItem.Name = "MarketingResponseReportToolStripMenuItem"
    Me.MarketingResponseReportToolStripMenuItem.Size = New System.Drawing.Size(242, 22)
    Me.MarketingResponseReportToolStripMenuItem.Text = "Marketing response report"
    '
    'MyAutoConnectCommsReportToolStripMenuItem
    '
    Me.MyAutoConnectCommsReportToolStripMenuItem.Name = "MyAutoConnectCommsReportToolStripMenuItem"
    Me.MyAutoConnectCommsReportToolStripMenuItem.Size = New System.Drawing.Size(242, 22)
    Me.MyAutoConnectCommsReportToolStripMenuItem.Text = "MyAutoConnect comms report"
    '
    'ListsToolStripMenuItem1
    '
    Me.ListsToolStripMenuItem1.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FaultsListToolStripMenuItem, Me.WorkDoneListToolStripMenuItem, Me.CategoriesListToolStripMenuItem, Me.ClientListToolStripMenuItem, Me.AccountListToolStripMenuItem, Me.SupplierListToolStripMenuItem, Me.ServiceListToolStripMenuItem, Me.OtherItemsToolStripMenuItem1})
    Me.ListsToolStripMenuItem1.Name = "ListsToolStripMenuItem1"
    Me.ListsToolStripMenuItem1.Size = New System.Drawing.Size(203, 22)
    Me.ListsToolStripMenuItem1.Text = "Lists"
    '
    'FaultsListToolStripMenuItem
    '
    Me.FaultsListToolStripMenuItem.Name = "FaultsListToolStripMenuItem"
    Me.FaultsListToolStripMenuItem.Size = New System.Drawing.Size(157, 22)
    Me.FaultsListToolStripMenuItem.Text = "Faults list"
    '
    'WorkDoneListToolStripMenuItem
    '
    Me.WorkDoneListToolStripMenuItem.Name = "WorkDoneListToolStripMenuItem"
    Me.WorkDoneListToolStripMenuItem.Size = New System.Drawing.Size(157, 22)
    Me.WorkDoneListToolStripMenuItem.Text = "Work done list"
    '
    'CategoriesListToolStripMenuItem
    '
    Me.CategoriesListToolStripMenuItem.Name = "CategoriesListToolStripMenuItem"
    Me.CategoriesListToolStripMenuItem.Size = New System.Drawing.Size(157, 22)
    Me.CategoriesListToolStripMenuItem.Text = "Categories list"
    '
    'ClientListToolStripMenuItem
    '
    Me.ClientListToolStripMenuItem.Name = "ClientListToolStripMenuItem"
    Me.ClientListToolStripMenuItem.Size = New System.Drawing.Size(157, 22)
    Me.ClientListToolStripMenuItem.Text = "Client list"
    '
    'AccountListToolStripMenuItem
    '
    Me.AccountListToolStripMenuItem.Name = "AccountListToolStripMenuItem"
    Me.AccountListToolStripMenuItem.Size = New System.Drawing.Size(157, 22)
    Me.AccountListToolStripMenuItem.Text = "Account list"
    '
    'SupplierListToolStripMenuItem
    '
    Me.SupplierListToolStripMenuItem.Name = "SupplierListToolStripMenuItem"
    Me.SupplierListToolStripMenuItem.Size = New System.Drawing.Size(157, 22)
    Me.SupplierListToolStripMenuItem.Text = "Supplier list"
    '
    'ServiceListToolStripMenuItem
    '
    Me.ServiceListToolStripMenuItem.Name = "ServiceListToolStripMenuItem"
    Me.ServiceListToolStripMenuItem.Size = New System.Drawing.Size(157, 22)
    Me.ServiceListToolStripMenuItem.Text = "Service list"
    '
    'OtherItemsToolStripMenuItem1
    '
    Me.OtherItemsToolStripMenuItem1.Name = "OtherItemsToolStripMenuItem1"
    Me.OtherItemsToolStripMenuItem1.Size = New System.Drawing.Size(157, 22)
    Me.OtherItemsToolStripMenuItem1.Text = "Other items list"
    '
    'OtherReportsToolStripMenuItem
    '
    Me.OtherReportsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewClientbookingFormToolStripMenuItem, Me.EmployeeBarcodeToolStripMenuItem, Me.SMSLogToolStripMenuItem, Me.LoanCarReportToolStripMenuItem, Me.BookingsToolStripMenuItem, Me.BouncedEmailsToolStripMenuItem, Me.RoadworthyToolStripMenuItem})
    Me.OtherReportsToolStripMenuItem.Name = "OtherReportsToolStripMenuItem"
    Me.OtherReportsToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
    Me.OtherReportsToolStripMenuItem.Text = "Other reports"
    '
    'NewClientbookingFormToolStripMenuItem
    '
    Me.NewClientbookingFormToolStripMenuItem.Name = "NewClientbookingFormToolStripMenuItem"
    Me.NewClientbookingFormToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
    Me.NewClientbookingFormToolStripMenuItem.Text = "New client/booking form"
    '
    'EmployeeBarcodeToolStripMenuItem
    '
    Me.EmployeeBarcodeToolStripMenuItem.Name = "EmployeeBarcodeToolStripMenuItem"
    Me.EmployeeBarcodeToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
    Me.EmployeeBarcodeToolStripMenuItem.Text = "Employee barcodes"
    '
    'SMSLogToolStripMenuItem
    '
    Me.SMSLogToolStripMenuItem.Name = "SMSLogToolStripMenuItem"
    Me.SMSLogToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
    Me.SMSLogToolStripMenuItem.Text = "SMS log"
    '
    'LoanCarReportToolStripMenuItem
    '
    Me.LoanCarReportToolStripMenuItem.Name = "LoanCarReportToolStripMenuItem"
    Me.LoanCarReportToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
    Me.LoanCarReportToolStripMenuItem.Text = "Loan car report"
    '
    'BookingsToolStripMenuItem
    '
    Me.BookingsToolStripMenuItem.Name = "BookingsToolStripMenuItem"
    Me.BookingsToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
    Me.BookingsToolStripMenuItem.Text = "Bookings"
    '
    'BouncedEmailsToolStripMenuItem
    '
    Me.BouncedEmailsToolStripMenuItem.Name = "BouncedEmailsToolStripMenuItem"
    Me.BouncedEmailsToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
    Me.BouncedEmailsToolStripMenuItem.Text = "Bounced emails"
    '
    'RoadworthyToolStripMenuItem
    '
    Me.RoadworthyToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RegisterOfCertificatesOfRoadworthinessToolStripMenuItem, Me.LicensedVehicleTesterAuditsToolStripMenuItem})
    Me.RoadworthyToolStripMenuItem.Name = "RoadworthyToolStripMenuItem"
    Me.RoadworthyToolStripMenuItem.Size = New System.Drawing.Size(209, 22)
    Me.RoadworthyToolStripMenuItem.Text = "Roadworthy"
    '
    'RegisterOfCertificatesOfRoadworthinessToolStripMenuItem
    '
    Me.RegisterOfCertificatesOfRoadworthinessToolStripMenuItem.Name = "RegisterOfCertificatesOfRoadworthinessToolStripMenuItem"
    Me.RegisterOfCertificatesOfRoadworthinessToolStripMenuItem.Size = New System.Drawing.Size(298, 22)
    Me.RegisterOfCertificatesOfRoadworthinessToolStripMenuItem.Text = "Register of certificates of roadworthiness"
    '
    'LicensedVehicleTesterAuditsToolStripMenuItem
    '
    Me.LicensedVehicleTesterAuditsToolStripMenuItem.Name = "LicensedVehicleTesterAuditsToolStripMenuItem"
    Me.LicensedVehicleTesterAuditsToolStripMenuItem.Size = New System.Drawing.Size(298, 22)
    Me.LicensedVehicleTesterAuditsToolStripMenuItem.Text = "Licensed vehicle tester audits"
    '
    'GraphsToolStripMenuItem
    '
    Me.GraphsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.IncomeExpensesToolStripMenuItem, Me.AYBManagementReportToolStripMenuItem})
    Me.GraphsToolStripMenuItem.Name = "GraphsToolStripMenuItem"
    Me.GraphsToolStripMenuItem.Size = New System.Drawing.Size(203, 22)
    Me.GraphsToolStripMenuItem.Text = "Graphs"
    '
    'IncomeExpensesToolStripMenuItem
    '
    Me.IncomeExpensesToolStripMenuItem.Name = "IncomeExpensesToolStripMenuItem"
    Me.IncomeExpensesToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
    Me.IncomeExpensesToolStripMenuItem.Text = "Income && expenses"
    '
    'AYBManagementReportToolStripMenuItem
    '
    Me.AYBManagementReportToolStripMenuItem.Name = "AYBManagementReportToolStripMenuItem"
    Me.AYBManagementReportToolStripMenuItem.Size = New System.Drawing.Size(211, 22)
    Me.AYBManagementReportToolStripMenuItem.Text = "AYB management report"
    '
    'OnlineToolStripMenuItem
    '
    Me.OnlineToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SollatiaWebsiteToolStripMenuItem, Me.SollatiaSupportyToolStripMenuItem, Me.ReleaseNotesToolStripMenuItem, Me.ContactUsToolStripMenuItem, Me.SuggestionBoxToolStripMenuItem, Me.ToolStripMenuItem14, Me.OnlineJobCardToolStripMenuItem, Me.OnlineBookingFormToolStripMenuItem, Me.OnlineReportsToolStripMenuItem, Me.OutstandingRemoteBookingsToolStripMenuItem, Me.ToolStripMenuItem15, Me.MyAutoConnectInfoToolStripMenuItem, Me.MyAutoConnectRegistrationToolStripMenuItem, Me.ToolStripMenuItem16, Me.AutoupdateToolStripMenuItem, Me.ToolStripMenuItem17, Me.OnlineUtilityToolStripMenuItem, Me.ToolStripMenuItem18, Me.CapricornWebsiteToolStripMenuItem, Me.CapricornReconciliationToolStripMenuItem, Me.ToolStripMenuItem20, Me.VehicleVisualsWebsiteToolStripMenuItem, Me.VehicleVisualsAnimationsToolStripMenuItem, Me.ToolStripMenuItem21, Me.SollatiaQuickSupportToolStripMenuItem, Me.ToolStripMenuItem22, Me.SiteCommunicationsReportToolStripMenuItem, Me.OnlineBackupsToolStripMenuItem})
    Me.OnlineToolStripMenuItem.Name = "OnlineToolStripMenuItem"
    Me.OnlineToolStripMenuItem.Size = New System.Drawing.Size(53, 20)
    Me.OnlineToolStripMenuItem.Text = "Online"
    '
    'SollatiaWebsiteToolStripMenuItem
    '
    Me.SollatiaWebsiteToolStripMenuItem.Name = "SollatiaWebsiteToolStripMenuItem"
    Me.SollatiaWebsiteToolStripMenuItem.Size = New System.Drawing.Size(237, 22)
    Me.SollatiaWebsiteToolStripMenuItem.Text = "Sollatia website"
    '
    'SollatiaSupportyToolStripMenuItem
    '
    Me.SollatiaSupportyToolStripMenuItem.Name = "SollatiaSupportyToolStripMenuItem"
    Me.SollatiaSupportyToolStripMenuItem.Size = New System.Drawing.Size(237, 22)
    Me.SollatiaSupportyToolStripMenuItem.Text = "Sollatia support"
    '
    'ReleaseNotesToolStripMenuItem
    '
    Me.ReleaseNotesToolStripMenuItem.Name = "ReleaseNotesToolStripMenuItem"
    Me.ReleaseNotesToolStripMenuItem.Size = New System.Drawing.Size(237, 22)
    Me.ReleaseNotesToolStripMenuItem.Text = "Release notes"
    '
    'ContactUsToolStripMenuItem
    '
    Me.ContactUsToolStripMenuItem.Name = "ContactUsToolStripMenuItem"
    Me.ContactUsToolStripMenuItem.Size = New System.Drawing.Size(237, 22)
    Me.ContactUsToolStripMenuItem.Text = "Contact us"
    '
    'SuggestionBoxToolStripMenuItem
    '
    Me.SuggestionBoxToolStripMenuItem.Name = "SuggestionBoxToolStripMenuItem"
    Me.SuggestionBoxToolStripMenuItem.Size = New System.Drawing.Size(237, 22)
    Me.SuggestionBoxToolStripMenuItem.Text = "Suggestion box"
    '
    'ToolStripMenuItem14
    '
    Me.ToolStripMenuItem14.Name = "ToolStripMenuItem14"
    Me.ToolStripMenuItem14.Size = New System.Drawing.Size(234, 6)
    '
    'OnlineJobCardToolStripMenuItem
    '
    Me.OnlineJobCardToolStripMenuItem.Name = "OnlineJobCardToolStripMenuItem"
    Me.OnlineJobCardToolStripMenuItem.Size = New System.Drawing.Size(237, 22)
    Me.OnlineJobCardToolStripMenuItem.Text = "Online job card"
    '
    'OnlineBookingFormToolStripMenuItem
    '
    Me.OnlineBookingFormToolStripMenuItem.Name = "OnlineBookingFormToolStripMenuItem"
    Me.OnlineBookingFormToolStripMenuItem.Size = New System.Drawing.Size(237, 22)
    Me.OnlineBookingFormToolStripMenuItem.Text = "Online booking form"
    '
    'OnlineReportsToolStripMenuItem
    '
    Me.OnlineReportsToolStripMenuItem.Name = "OnlineReportsToolStripMenuItem"
    Me.OnlineReportsToolStripMenuItem.Size = New System.Drawing.Size(237, 22)
    Me.OnlineReportsToolStripMenuItem.Text = "Online reports"
    '
    'OutstandingRemoteBookingsToolStripMenuItem
    '
    Me.OutstandingRemoteBookingsToolStripMenuItem.Name = "OutstandingRemoteBookingsToolStripMenuItem"
    Me.OutstandingRemoteBookingsToolStripMenuItem.Size = New System.Drawing.Size(237, 22)
    Me.OutstandingRemoteBookingsToolStripMenuItem.Text = "Outstanding remote bookings"
    '
    'ToolStripMenuItem15
    '
    Me.ToolStripMenuItem15.Name = "ToolStripMenuItem15"
    Me.ToolStripMenuItem15.Size = New System.Drawing.Size(234, 6)
    '
    'MyAutoConnectInfoToolStripMenuItem
    '
    Me.MyAutoConnectInfoToolStripMenuItem.Name = "MyAutoConnectInfoToolStripMenuItem"
    Me.MyAutoConnectInfoToolStripMenuItem.Size = New System.Drawing.Size(237, 22)
    Me.MyAutoConnectInfoToolStripMenuItem.Text = "MyAutoConnect info"
    '
    'MyAutoConnectRegistrationToolStripMenuItem
    '
    Me.MyAutoConnectRegistrationToolStripMenuItem.Name = "MyAutoConnectRegistrationToolStripMenuItem"
    Me.MyAutoConnectRegistrationToolStripMenuItem.Size = New System.Drawing.Size(237, 22)
    Me.MyAutoConnectRegistrationToolStripMenuItem.Text = "MyAutoConnect registration"
    '
    'ToolStripMenuItem16
    '
    Me.ToolStripMenuItem16.Name = "ToolStripMenuItem16"
    Me.ToolStripMenuItem16.Size = New System.Drawing.Size(234, 6)
    '
    'AutoupdateToolStripMenuItem
    '
    Me.AutoupdateToolStripMenuItem.Name = "AutoupdateToolStripMenuItem"
    Me.AutoupdateToolStripMenuItem.Size = New System.Drawing.Size(237, 22)
    Me.AutoupdateToolStripMenuItem.Text = "Auto-update"
    '
    'ToolStripMenuItem17
    '
    Me.ToolStripMenuItem17.Name = "ToolStripMenuItem17"
    Me.ToolStripMenuItem17.Size = New System.Drawing.Size(234, 6)
    '
    'OnlineUtilityToolStripMenuItem
    '
    Me.OnlineUtilityToolStripMenuItem.Name = "OnlineUtilityToolStripMenuItem"
    Me.OnlineUtilityToolStripMenuItem.Size = New System.Drawing.Size(237, 22)
    Me.OnlineUtilityToolStripMenuItem.Text = "Online utility"
    '
    'ToolStripMenuItem18
    '
    Me.ToolStripMenuItem18.Name = "ToolStripMenuItem18"
    Me.ToolStripMenuItem18.Size = New System.Drawing.Size(234, 6)
    '
    'CapricornWebsiteToolStripMenuItem
    '
    Me.CapricornWebsiteToolStripMenuItem.Name = "CapricornWebsiteToolStripMenuItem"
    Me.CapricornWebsiteToolStripMenuItem.Size = New System.Drawing.Size(237, 22)
    Me.CapricornWebsiteToolStripMenuItem.Text = "Capricorn website"
    '
    'CapricornReconciliationToolStripMenuItem
    '
    Me.CapricornReconciliationToolStripMenuItem.Name = "CapricornReconciliationToolStripMenuItem"
    Me.CapricornReconciliationToolStripMenuItem.Size = New System.Drawing.Size(237, 22)
    Me.CapricornReconciliationToolStripMenuItem.Text = "Capricorn reconciliation"
    '
    'ToolStripMenuItem20
    '
    Me.ToolStripMenuItem20.Name = "ToolStripMenuItem20"
    Me.ToolStripMenuItem20.Size = New System.Drawing.Size(234, 6)
    '
    'VehicleVisualsWebsiteToolStripMenuItem
    '
    Me.VehicleVisualsWebsiteToolStripMenuItem.Name = "VehicleVisualsWebsiteToolStripMenuItem"
    Me.VehicleVisualsWebsiteToolStripMenuItem.Size = New System.Drawing.Size(237, 22)
    Me.VehicleVisualsWebsiteToolStripMenuItem.Text = "Vehicle visuals website"
    '
    'VehicleVisualsAnimationsToolStripMenuItem
    '
    Me.VehicleVisualsAnimationsToolStripMenuItem.Name = "VehicleVisualsAnimationsToolStripMenuItem"
    Me.VehicleVisualsAnimationsToolStripMenuItem.Size = New System.Drawing.Size(237, 22)
    Me.VehicleVisualsAnimationsToolStripMenuItem.Text = "Vehicle visuals animations"
    '
    'ToolStripMenuItem21
    '
    Me.ToolStripMenuItem21.Name = "ToolStripMenuItem21"
    Me.ToolStripMenuItem21.Size = New System.Drawing.Size(234, 6)
    '
    'SollatiaQuickSupportToolStripMenuItem
    '
    Me.SollatiaQuickSupportToolStripMenuItem.Name = "SollatiaQuickSupportToolStripMenuItem"
    Me.SollatiaQuickSupportToolStripMenuItem.Size = New System.Drawing.Size(237, 22)
    Me.SollatiaQuickSupportToolStripMenuItem.Text = "Sollatia QuickSupport"
    '
    'ToolStripMenuItem22
    '
    Me.ToolStripMenuItem22.Name = "ToolStripMenuItem22"
    Me.ToolStripMenuItem22.Size = New System.Drawing.Size(234, 6)
    '
    'SiteCommunicationsReportToolStripMenuItem
    '
    Me.SiteCommunicationsReportToolStripMenuItem.Name = "SiteCommunicationsReportToolStripMenuItem"
    Me.SiteCommunicationsReportToolStripMenuItem.Size = New System.Drawing.Size(237, 22)
    Me.SiteCommunicationsReportToolStripMenuItem.Text = "Site communications report"
    '
    'OnlineBackupsToolStripMenuItem
    '
    Me.OnlineBackupsToolStripMenuItem.Name = "OnlineBackupsToolStripMenuItem"
    Me.OnlineBackupsToolStripMenuItem.Size = New System.Drawing.Size(237, 22)
    Me.OnlineBackupsToolStripMenuItem.Text = "Online backups"
    '
    'HelpToolStripMenuItem
    '
    Me.HelpToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AutomationHelpToolStripMenuItem, Me.OnlineJobCardHelpToolStripMenuItem, Me.OnlineBookingFormReportsHelpToolStripMenuItem, Me.MyAutoConnectHelpToolStripMenuItem, Me.SingleTouchPayrollSTPHelpToolStripMenuItem, Me.AboutToolStripMenuItem})
    Me.HelpToolStripMenuItem.Name = "HelpToolStripMenuItem"
    Me.HelpToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F1
    Me.HelpToolStripMenuItem.Size = New System.Drawing.Size(43, 20)
    Me.HelpToolStripMenuItem.Text = "Help"
    '
    'AutomationHelpToolStripMenuItem
    '
    Me.AutomationHelpToolStripMenuItem.Name = "AutomationHelpToolStripMenuItem"
    Me.AutomationHelpToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.F1
    Me.AutomationHelpToolStripMenuItem.Size = New System.Drawing.Size(266, 22)
    Me.AutomationHelpToolStripMenuItem.Text = "Automation help"
    '
    'OnlineJobCardHelpToolStripMenuItem
    '
    Me.OnlineJobCardHelpToolStripMenuItem.Name = "OnlineJobCardHelpToolStripMenuItem"
    Me.OnlineJobCardHelpToolStripMenuItem.Size = New System.Drawing.Size(266, 22)
    Me.OnlineJobCardHelpToolStripMenuItem.Text = "Online job card help"
    '
    'OnlineBookingFormReportsHelpToolStripMenuItem
    '
    Me.OnlineBookingFormReportsHelpToolStripMenuItem.Name = "OnlineBookingFormReportsHelpToolStripMenuItem"
    Me.OnlineBookingFormReportsHelpToolStripMenuItem.Size = New System.Drawing.Size(266, 22)
    Me.OnlineBookingFormReportsHelpToolStripMenuItem.Text = "Online booking form && reports help"
    '
    'MyAutoConnectHelpToolStripMenuItem
    '
    Me.MyAutoConnectHelpToolStripMenuItem.Name = "MyAutoConnectHelpToolStripMenuItem"
    Me.MyAutoConnectHelpToolStripMenuItem.Size = New System.Drawing.Size(266, 22)
    Me.MyAutoConnectHelpToolStripMenuItem.Text = "MyAutoConnect help"
    '
    'SingleTouchPayrollSTPHelpToolStripMenuItem
    '
    Me.SingleTouchPayrollSTPHelpToolStripMenuItem.Name = "SingleTouchPayrollSTPHelpToolStripMenuItem"
    Me.SingleTouchPayrollSTPHelpToolStripMenuItem.Size = New System.Drawing.Size(266, 22)
    Me.SingleTouchPayrollSTPHelpToolStripMenuItem.Text = "Single Touch Payroll (STP) help"
    '
    'AboutToolStripMenuItem
    '
    Me.AboutToolStripMenuItem.Name = "AboutToolStripMenuItem"
    Me.AboutToolStripMenuItem.Size = New System.Drawing.Size(266, 22)
    Me.AboutToolStripMenuItem.Text = "About"
    '
    'OptionBox
    '
    Me.OptionBox.BottomToolStripPanelVisible = False
    '
    'OptionBox.ContentPanel
    '
    Me.OptionBox.ContentPanel.Controls.Add(Me.Button1)
    Me.OptionBox.ContentPanel.Controls.Add(Me.HelpBut)
    Me.OptionBox.ContentPanel.Controls.Add(Me.MarketingBut)
    Me.OptionBox.ContentPanel.Controls.Add(Me.EstimatesBut)
    Me.OptionBox.ContentPanel.Controls.Add(Me.TasksBut)
    Me.OptionBox.ContentPanel.Controls.Add(Me.InvoiceBut)
    Me.OptionBox.ContentPanel.Controls.Add(Me.SalesBut)
    Me.OptionBox.ContentPanel.Controls.Add(Me.PayrollBut)
    Me.OptionBox.ContentPanel.Controls.Add(Me.AccountsBut)
    Me.OptionBox.ContentPanel.Controls.Add(Me.BankingBut)
    Me.OptionBox.ContentPanel.Controls.Add(Me.PurchasingBut)
    Me.OptionBox.ContentPanel.Controls.Add(Me.SuppliersBut)
    Me.OptionBox.ContentPanel.Controls.Add(Me.PartsBut)
    Me.OptionBox.ContentPanel.Controls.Add(Me.ServicesBut)
    Me.OptionBox.ContentPanel.Controls.Add(Me.VehiclesBut)
    Me.OptionBox.ContentPanel.Controls.Add(Me.ClientsBut)
    Me.OptionBox.ContentPanel.Controls.Add(Me.DiaryBut)
    Me.OptionBox.ContentPanel.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
    Me.OptionBox.ContentPanel.Size = New System.Drawing.Size(1423, 74)
    Me.OptionBox.Dock = System.Windows.Forms.DockStyle.Top
    Me.OptionBox.LeftToolStripPanelVisible = False
    Me.OptionBox.Location = New System.Drawing.Point(0, 24)
    Me.OptionBox.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
    Me.OptionBox.Name = "OptionBox"
    Me.OptionBox.RightToolStripPanelVisible = False
    Me.OptionBox.Size = New System.Drawing.Size(1423, 74)
    Me.OptionBox.TabIndex = 3
    Me.OptionBox.Text = "ToolStripContainer1"
    '
    'OptionBox.TopToolStripPanel
    '
    Me.OptionBox.TopToolStripPanelVisible = False
    '
    'Button1
    '
    Me.Button1.Location = New System.Drawing.Point(1273, 22)
    Me.Button1.Name = "Button1"
    Me.Button1.Size = New System.Drawing.Size(119, 29)
    Me.Button1.TabIndex = 16
    Me.Button1.Text = "Button1"
    Me.Button1.UseVisualStyleBackColor = True
    Me.Button1.Visible = False
    '
    'HelpBut
    '
    Me.HelpBut.Image = CType(resources.GetObject("HelpBut.Image"), System.Drawing.Image)
    Me.HelpBut.Location = New System.Drawing.Point(1159, 3)
    Me.HelpBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
    Me.HelpBut.Name = "HelpBut"
    Me.HelpBut.Size = New System.Drawing.Size(78, 67)
    Me.HelpBut.TabIndex = 15
    Me.HelpBut.TabStop = False
    Me.HelpBut.Text = "Help"
    Me.HelpBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
    Me.HelpBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
    Me.HelpBut.UseMnemonic = False
    Me.HelpBut.UseVisualStyleBackColor = True
    '
    'MarketingBut
    '
    Me.MarketingBut.Image = CType(resources.GetObject("MarketingBut.Image"), System.Drawing.Image)
    Me.MarketingBut.Location = New System.Drawing.Point(1082, 3)
    Me.MarketingBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
    Me.MarketingBut.Name = "MarketingBut"
    Me.MarketingBut.Size = New System.Drawing.Size(78, 67)
    Me.MarketingBut.TabIndex = 14
    Me.MarketingBut.TabStop = False
    Me.MarketingBut.Text = "Marketing"
    Me.MarketingBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
    Me.MarketingBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
    Me.MarketingBut.UseMnemonic = False
    Me.MarketingBut.UseVisualStyleBackColor = True
    '
    'EstimatesBut
    '
    Me.EstimatesBut.Image = CType(resources.GetObject("EstimatesBut.Image"), System.Drawing.Image)
    Me.EstimatesBut.Location = New System.Drawing.Point(1005, 3)
    Me.EstimatesBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
    Me.EstimatesBut.Name = "EstimatesBut"
    Me.EstimatesBut.Size = New System.Drawing.Size(78, 67)
    Me.EstimatesBut.TabIndex = 13
    Me.EstimatesBut.TabStop = False
    Me.EstimatesBut.Text = "Estimates"
    Me.EstimatesBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
    Me.EstimatesBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
    Me.EstimatesBut.UseMnemonic = False
    Me.EstimatesBut.UseVisualStyleBackColor = True
    '
    'TasksBut
    '
    Me.TasksBut.Image = CType(resources.GetObject("TasksBut.Image"), System.Drawing.Image)
    Me.TasksBut.Location = New System.Drawing.Point(928, 3)
    Me.TasksBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
    Me.TasksBut.Name = "TasksBut"
    Me.TasksBut.Size = New System.Drawing.Size(78, 67)
    Me.TasksBut.TabIndex = 12
    Me.TasksBut.TabStop = False
    Me.TasksBut.Text = "Tasks"
    Me.TasksBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
    Me.TasksBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
    Me.TasksBut.UseMnemonic = False
    Me.TasksBut.UseVisualStyleBackColor = True
    '
    'InvoiceBut
    '
    Me.InvoiceBut.Image = CType(resources.GetObject("InvoiceBut.Image"), System.Drawing.Image)
    Me.InvoiceBut.Location = New System.Drawing.Point(851, 3)
    Me.InvoiceBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
    Me.InvoiceBut.Name = "InvoiceBut"
    Me.InvoiceBut.Size = New System.Drawing.Size(78, 67)
    Me.InvoiceBut.TabIndex = 11
    Me.InvoiceBut.TabStop = False
    Me.InvoiceBut.Text = "Invoice"
    Me.InvoiceBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
    Me.InvoiceBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
    Me.InvoiceBut.UseMnemonic = False
    Me.InvoiceBut.UseVisualStyleBackColor = True
    '
    'SalesBut
    '
    Me.SalesBut.Image = CType(resources.GetObject("SalesBut.Image"), System.Drawing.Image)
    Me.SalesBut.Location = New System.Drawing.Point(774, 3)
    Me.SalesBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
    Me.SalesBut.Name = "SalesBut"
    Me.SalesBut.Size = New System.Drawing.Size(78, 67)
    Me.SalesBut.TabIndex = 10
    Me.SalesBut.TabStop = False
    Me.SalesBut.Text = "Sales"
    Me.SalesBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
    Me.SalesBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
    Me.SalesBut.UseMnemonic = False
    Me.SalesBut.UseVisualStyleBackColor = True
    '
    'PayrollBut
    '
    Me.PayrollBut.Image = CType(resources.GetObject("PayrollBut.Image"), System.Drawing.Image)
    Me.PayrollBut.Location = New System.Drawing.Point(697, 3)
    Me.PayrollBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
    Me.PayrollBut.Name = "PayrollBut"
    Me.PayrollBut.Size = New System.Drawing.Size(78, 67)
    Me.PayrollBut.TabIndex = 9
    Me.PayrollBut.TabStop = False
    Me.PayrollBut.Text = "Payroll"
    Me.PayrollBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
    Me.PayrollBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
    Me.PayrollBut.UseMnemonic = False
    Me.PayrollBut.UseVisualStyleBackColor = True
    '
    'AccountsBut
    '
    Me.AccountsBut.Image = CType(resources.GetObject("AccountsBut.Image"), System.Drawing.Image)
    Me.AccountsBut.Location = New System.Drawing.Point(620, 3)
    Me.AccountsBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
    Me.AccountsBut.Name = "AccountsBut"
    Me.AccountsBut.Size = New System.Drawing.Size(78, 67)
    Me.AccountsBut.TabIndex = 8
    Me.AccountsBut.TabStop = False
    Me.AccountsBut.Text = "Accounts"
    Me.AccountsBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
    Me.AccountsBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
    Me.AccountsBut.UseMnemonic = False
    Me.AccountsBut.UseVisualStyleBackColor = True
    '
    'BankingBut
    '
    Me.BankingBut.Image = CType(resources.GetObject("BankingBut.Image"), System.Drawing.Image)
    Me.BankingBut.Location = New System.Drawing.Point(543, 3)
    Me.BankingBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
    Me.BankingBut.Name = "BankingBut"
    Me.BankingBut.Size = New System.Drawing.Size(78, 67)
    Me.BankingBut.TabIndex = 7
    Me.BankingBut.TabStop = False
    Me.BankingBut.Text = "Banking"
    Me.BankingBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
    Me.BankingBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
    Me.BankingBut.UseMnemonic = False
    Me.BankingBut.UseVisualStyleBackColor = True
    '
    'PurchasingBut
    '
    Me.PurchasingBut.Image = CType(resources.GetObject("PurchasingBut.Image"), System.Drawing.Image)
    Me.PurchasingBut.Location = New System.Drawing.Point(466, 3)
    Me.PurchasingBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
    Me.PurchasingBut.Name = "PurchasingBut"
    Me.PurchasingBut.Size = New System.Drawing.Size(78, 67)
    Me.PurchasingBut.TabIndex = 6
    Me.PurchasingBut.TabStop = False
    Me.PurchasingBut.Text = "Purchasing"
    Me.PurchasingBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
    Me.PurchasingBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
    Me.PurchasingBut.UseMnemonic = False
    Me.PurchasingBut.UseVisualStyleBackColor = True
    '
    'SuppliersBut
    '
    Me.SuppliersBut.Image = CType(resources.GetObject("SuppliersBut.Image"), System.Drawing.Image)
    Me.SuppliersBut.Location = New System.Drawing.Point(389, 3)
    Me.SuppliersBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
    Me.SuppliersBut.Name = "SuppliersBut"
    Me.SuppliersBut.Size = New System.Drawing.Size(78, 67)
    Me.SuppliersBut.TabIndex = 5
    Me.SuppliersBut.TabStop = False
    Me.SuppliersBut.Text = "Suppliers"
    Me.SuppliersBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
    Me.SuppliersBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
    Me.SuppliersBut.UseMnemonic = False
    Me.SuppliersBut.UseVisualStyleBackColor = True
    '
    'PartsBut
    '
    Me.PartsBut.Image = CType(resources.GetObject("PartsBut.Image"), System.Drawing.Image)
    Me.PartsBut.Location = New System.Drawing.Point(312, 3)
    Me.PartsBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
    Me.PartsBut.Name = "PartsBut"
    Me.PartsBut.Size = New System.Drawing.Size(78, 67)
    Me.PartsBut.TabIndex = 4
    Me.PartsBut.TabStop = False
    Me.PartsBut.Text = "Parts"
    Me.PartsBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
    Me.PartsBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
    Me.PartsBut.UseMnemonic = False
    Me.PartsBut.UseVisualStyleBackColor = True
    '
    'ServicesBut
    '
    Me.ServicesBut.Image = CType(resources.GetObject("ServicesBut.Image"), System.Drawing.Image)
    Me.ServicesBut.Location = New System.Drawing.Point(235, 3)
    Me.ServicesBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
    Me.ServicesBut.Name = "ServicesBut"
    Me.ServicesBut.Size = New System.Drawing.Size(78, 67)
    Me.ServicesBut.TabIndex = 3
    Me.ServicesBut.TabStop = False
    Me.ServicesBut.Text = "Services"
    Me.ServicesBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
    Me.ServicesBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
    Me.ServicesBut.UseMnemonic = False
    Me.ServicesBut.UseVisualStyleBackColor = True
    '
    'VehiclesBut
    '
    Me.VehiclesBut.Image = CType(resources.GetObject("VehiclesBut.Image"), System.Drawing.Image)
    Me.VehiclesBut.Location = New System.Drawing.Point(158, 3)
    Me.VehiclesBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
    Me.VehiclesBut.Name = "VehiclesBut"
    Me.VehiclesBut.Size = New System.Drawing.Size(78, 67)
    Me.VehiclesBut.TabIndex = 2
    Me.VehiclesBut.TabStop = False
    Me.VehiclesBut.Text = "Vehicles"
    Me.VehiclesBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
    Me.VehiclesBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
    Me.VehiclesBut.UseMnemonic = False
    Me.VehiclesBut.UseVisualStyleBackColor = True
    '
    'ClientsBut
    '
    Me.ClientsBut.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
    Me.ClientsBut.Image = CType(resources.GetObject("ClientsBut.Image"), System.Drawing.Image)
    Me.ClientsBut.Location = New System.Drawing.Point(81, 3)
    Me.ClientsBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
    Me.ClientsBut.Name = "ClientsBut"
    Me.ClientsBut.Size = New System.Drawing.Size(78, 67)
    Me.ClientsBut.TabIndex = 1
    Me.ClientsBut.TabStop = False
    Me.ClientsBut.Text = "Clients"
    Me.ClientsBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
    Me.ClientsBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
    Me.ClientsBut.UseMnemonic = False
    Me.ClientsBut.UseVisualStyleBackColor = True
    '
    'DiaryBut
    '
    Me.DiaryBut.Image = CType(resources.GetObject("DiaryBut.Image"), System.Drawing.Image)
    Me.DiaryBut.Location = New System.Drawing.Point(4, 3)
    Me.DiaryBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
    Me.DiaryBut.Name = "DiaryBut"
    Me.DiaryBut.Size = New System.Drawing.Size(78, 67)
    Me.DiaryBut.TabIndex = 0
    Me.DiaryBut.TabStop = False
    Me.DiaryBut.Text = "Diary"
    Me.DiaryBut.TextAlign = System.Drawing.ContentAlignment.BottomCenter
    Me.DiaryBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
    Me.DiaryBut.UseMnemonic = False
    Me.DiaryBut.UseVisualStyleBackColor = True
    '
    'FormListPanel
    '
    Me.FormListPanel.AutoScroll = True
    Me.FormListPanel.Dock = System.Windows.Forms.DockStyle.Bottom
    Me.FormListPanel.Location = New System.Drawing.Point(0, 616)
    Me.FormListPanel.Name = "FormListPanel"
    Me.FormListPanel.Size = New System.Drawing.Size(1423, 54)
    Me.FormListPanel.TabIndex = 5
    '
    'ImportV3SettingsToolStripMenuItem
    '
    Me.ImportV3SettingsToolStripMenuItem.Name = "ImportV3SettingsToolStripMenuItem"
    Me.ImportV3SettingsToolStripMenuItem.Size = New System.Drawing.Size(237, 22)
    Me.ImportV3SettingsToolStripMenuItem.Text = "Import V3 settings"
    '
    'MainForm
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(1423, 670)
    Me.Controls.Add(Me.FormListPanel)
    Me.Controls.Add(Me.OptionBox)
    Me.Controls.Add(Me.MainMenuStrip)
    Me.Font = New System.Drawing.Font("Tahoma", 9.0!)
    Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
    Me.IsMdiContainer = True
    Me.KeyPreview = True
    Me.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
    Me.Name = "MainForm"
    Me.Text = "MainForm"
    Me.MainMenuStrip.ResumeLayout(False)
    Me.MainMenuStrip.PerformLayout()
    Me.OptionBox.ContentPanel.ResumeLayout(False)
    Me.OptionBox.ResumeLayout(False)
    Me.OptionBox.PerformLayout()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub

End Class
