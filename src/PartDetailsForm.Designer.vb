Partial Class PartDetailsForm
    Inherits MyBaseFormClass

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PartDetailsForm))
        Me.PartTab = New System.Windows.Forms.TabControl()
        Me.DetailsTab = New System.Windows.Forms.TabPage()
        Me.AltFrame = New System.Windows.Forms.Panel()
        Me.ChoosePrefSupplierBut = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.PrefSupplier = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.ChooseAltPartBut = New System.Windows.Forms.Button()
        Me.AltPart = New System.Windows.Forms.TextBox()
        Me.LocationPanel = New System.Windows.Forms.Panel()
        Me.Consignment = New System.Windows.Forms.CheckBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Units = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Barcode = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.SelectLocationBut = New System.Windows.Forms.Button()
        Me.TheLocation = New System.Windows.Forms.TextBox()
        Me.SKUClassFrame = New System.Windows.Forms.Panel()
        Me.TheClass = New System.Windows.Forms.TextBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.SKU = New System.Windows.Forms.TextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.COGSPanel = New System.Windows.Forms.Panel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.SelectCOGSAccountBut = New System.Windows.Forms.Button()
        Me.FullCOGSAccount = New System.Windows.Forms.TextBox()
        Me.TaxPanel = New System.Windows.Forms.Panel()
        Me.ChangeTaxBut = New System.Windows.Forms.Button()
        Me.TaxIncluded = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.TaxCode = New System.Windows.Forms.TextBox()
        Me.ConvertBut = New System.Windows.Forms.Button()
        Me.RebBarcodeLabel = New System.Windows.Forms.Label()
        Me.RebBarcode = New System.Windows.Forms.TextBox()
        Me.CostLabel = New System.Windows.Forms.Label()
        Me.Cost = New System.Windows.Forms.TextBox()
        Me.PriceFrame = New System.Windows.Forms.GroupBox()
        Me.CalcPricesBut = New System.Windows.Forms.Button()
        Me.CalcMarkupBut = New System.Windows.Forms.Button()
        Me.RRRPLabel = New System.Windows.Forms.Label()
        Me.Price4 = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Price3 = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Price1 = New System.Windows.Forms.TextBox()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Price2 = New System.Windows.Forms.TextBox()
        Me.AccountLabel = New System.Windows.Forms.Label()
        Me.SelectAccountBut = New System.Windows.Forms.Button()
        Me.FullAccount = New System.Windows.Forms.TextBox()
        Me.CategoryLabel = New System.Windows.Forms.Label()
        Me.StockFrame = New System.Windows.Forms.GroupBox()
        Me.RecalcBut = New System.Windows.Forms.Button()
        Me.AdjustBut = New System.Windows.Forms.Button()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.ShowOnOrder = New System.Windows.Forms.TextBox()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.PurchaseUnits = New System.Windows.Forms.TextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.ShowAllocated = New System.Windows.Forms.TextBox()
        Me.MaxStockLabel = New System.Windows.Forms.Label()
        Me.MaximumStock = New System.Windows.Forms.TextBox()
        Me.MinStockLabel = New System.Windows.Forms.Label()
        Me.MinimumStock = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.ShowCost = New System.Windows.Forms.TextBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.ShowQuantity = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.ShowTotalValue = New System.Windows.Forms.TextBox()
        Me.ChangeCatBut = New System.Windows.Forms.Button()
        Me.FullCategory = New System.Windows.Forms.TextBox()
        Me.IsHidden = New System.Windows.Forms.CheckBox()
        Me.SubContract = New System.Windows.Forms.CheckBox()
        Me.QBP = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.PartType = New System.Windows.Forms.ComboBox()
        Me.PurchasingTab = New System.Windows.Forms.TabPage()
        Me.DatePanel = New System.Windows.Forms.Panel()
        Me.ChangeEndDateBut = New System.Windows.Forms.Button()
        Me.ChangeStartDateBut = New System.Windows.Forms.Button()
        Me.EndDate = New System.Windows.Forms.TextBox()
        Me.StartDate = New System.Windows.Forms.TextBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.DateCombo = New System.Windows.Forms.ComboBox()
        Me.PurchaseGrid = New TenTec.Windows.iGridLib.iGrid()
        Me.SalesTab = New System.Windows.Forms.TabPage()
        Me.IncludeCatCheck = New System.Windows.Forms.CheckBox()
        Me.LastSalesGrid = New TenTec.Windows.iGridLib.iGrid()
        Me.AdjustmentsTab = New System.Windows.Forms.TabPage()
        Me.AdjGrid = New TenTec.Windows.iGridLib.iGrid()
        Me.AllocationsTab = New System.Windows.Forms.TabPage()
        Me.ThisBut = New System.Windows.Forms.Button()
        Me.AllocGrid = New TenTec.Windows.iGridLib.iGrid()
        Me.OrdersTab = New System.Windows.Forms.TabPage()
        Me.OrderGrid = New TenTec.Windows.iGridLib.iGrid()
        Me.CommentsTab = New System.Windows.Forms.TabPage()
        Me.Comments = New System.Windows.Forms.TextBox()
        Me.HaveComments = New System.Windows.Forms.TextBox()
        Me.RebuildFrame2 = New System.Windows.Forms.GroupBox()
        Me.RebuildGrid = New TenTec.Windows.iGridLib.iGrid()
        Me.LabourBut = New System.Windows.Forms.Button()
        Me.RemoveBut = New System.Windows.Forms.Button()
        Me.BuyInBut = New System.Windows.Forms.Button()
        Me.AddPartBut = New System.Windows.Forms.Button()
        Me.RebuildFrame1 = New System.Windows.Forms.GroupBox()
        Me.RebRecBut = New System.Windows.Forms.Button()
        Me.CloseBut = New System.Windows.Forms.Button()
        Me.ReopenBut = New System.Windows.Forms.Button()
        Me.ClosedLabel = New System.Windows.Forms.Label()
        Me.RebuildClosed = New System.Windows.Forms.TextBox()
        Me.OpenedLabel = New System.Windows.Forms.Label()
        Me.RebuildOpened = New System.Windows.Forms.TextBox()
        Me.LocationID = New System.Windows.Forms.TextBox()
        Me.TaxCodeID = New System.Windows.Forms.TextBox()
        Me.COGSAccountID = New System.Windows.Forms.TextBox()
        Me.AccountID = New System.Windows.Forms.TextBox()
        Me.CategoryID = New System.Windows.Forms.TextBox()
        Me.PartID = New System.Windows.Forms.TextBox()
        Me.PartNumber = New System.Windows.Forms.TextBox()
        Me.PartNumberLabel = New System.Windows.Forms.Label()
        Me.Part = New System.Windows.Forms.TextBox()
        Me.PartLabel = New System.Windows.Forms.Label()
        Me.IsSystem = New System.Windows.Forms.CheckBox()
        Me.PrefSupplierID = New System.Windows.Forms.TextBox()
        Me.HaveAlt = New System.Windows.Forms.TextBox()
        Me.RebuildJobID = New System.Windows.Forms.TextBox()
        Me.AltPartID = New System.Windows.Forms.TextBox()
        Me.AltPartID2 = New System.Windows.Forms.TextBox()
        Me.AltPartID3 = New System.Windows.Forms.TextBox()
        Me.AltPartID4 = New System.Windows.Forms.TextBox()
        Me.AltPartID5 = New System.Windows.Forms.TextBox()
        Me.AltPartID6 = New System.Windows.Forms.TextBox()
        Me.OKBut = New System.Windows.Forms.Button()
        Me.CancelBut = New System.Windows.Forms.Button()
        Me.CopyBut = New System.Windows.Forms.Button()
        Me.ItemSalesBut = New System.Windows.Forms.Button()
        Me.Quantity = New System.Windows.Forms.Label()
        Me.TotalValue = New System.Windows.Forms.Label()
        Me.Allocated = New System.Windows.Forms.Label()
        Me.OnOrder = New System.Windows.Forms.Label()
        Me.PartTab.SuspendLayout()
        Me.DetailsTab.SuspendLayout()
        Me.AltFrame.SuspendLayout()
        Me.LocationPanel.SuspendLayout()
        Me.SKUClassFrame.SuspendLayout()
        Me.COGSPanel.SuspendLayout()
        Me.TaxPanel.SuspendLayout()
        Me.PriceFrame.SuspendLayout()
        Me.StockFrame.SuspendLayout()
        Me.PurchasingTab.SuspendLayout()
        Me.DatePanel.SuspendLayout()
        CType(Me.PurchaseGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SalesTab.SuspendLayout()
        CType(Me.LastSalesGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.AdjustmentsTab.SuspendLayout()
        CType(Me.AdjGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.AllocationsTab.SuspendLayout()
        CType(Me.AllocGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.OrdersTab.SuspendLayout()
        CType(Me.OrderGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.CommentsTab.SuspendLayout()
        Me.RebuildFrame2.SuspendLayout()
        CType(Me.RebuildGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.RebuildFrame1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PartTab
        '
        Me.PartTab.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PartTab.Controls.Add(Me.DetailsTab)
        Me.PartTab.Controls.Add(Me.PurchasingTab)
        Me.PartTab.Controls.Add(Me.SalesTab)
        Me.PartTab.Controls.Add(Me.AdjustmentsTab)
        Me.PartTab.Controls.Add(Me.AllocationsTab)
        Me.PartTab.Controls.Add(Me.OrdersTab)
        Me.PartTab.Controls.Add(Me.CommentsTab)
        Me.PartTab.ItemSize = New System.Drawing.Size(85, 19)
        Me.PartTab.Location = New System.Drawing.Point(14, 50)
        Me.PartTab.Name = "PartTab"
        Me.PartTab.SelectedIndex = 0
        Me.PartTab.Size = New System.Drawing.Size(603, 564)
        Me.PartTab.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.PartTab.TabIndex = 0
        '
        'DetailsTab
        '
        Me.DetailsTab.Controls.Add(Me.AltFrame)
        Me.DetailsTab.Controls.Add(Me.LocationPanel)
        Me.DetailsTab.Controls.Add(Me.SKUClassFrame)
        Me.DetailsTab.Controls.Add(Me.COGSPanel)
        Me.DetailsTab.Controls.Add(Me.TaxPanel)
        Me.DetailsTab.Controls.Add(Me.ConvertBut)
        Me.DetailsTab.Controls.Add(Me.RebBarcodeLabel)
        Me.DetailsTab.Controls.Add(Me.RebBarcode)
        Me.DetailsTab.Controls.Add(Me.CostLabel)
        Me.DetailsTab.Controls.Add(Me.Cost)
        Me.DetailsTab.Controls.Add(Me.PriceFrame)
        Me.DetailsTab.Controls.Add(Me.AccountLabel)
        Me.DetailsTab.Controls.Add(Me.SelectAccountBut)
        Me.DetailsTab.Controls.Add(Me.FullAccount)
        Me.DetailsTab.Controls.Add(Me.CategoryLabel)
        Me.DetailsTab.Controls.Add(Me.StockFrame)
        Me.DetailsTab.Controls.Add(Me.ChangeCatBut)
        Me.DetailsTab.Controls.Add(Me.FullCategory)
        Me.DetailsTab.Controls.Add(Me.IsHidden)
        Me.DetailsTab.Controls.Add(Me.SubContract)
        Me.DetailsTab.Controls.Add(Me.QBP)
        Me.DetailsTab.Controls.Add(Me.Label3)
        Me.DetailsTab.Controls.Add(Me.PartType)
        Me.DetailsTab.Location = New System.Drawing.Point(4, 23)
        Me.DetailsTab.Name = "DetailsTab"
        Me.DetailsTab.Padding = New System.Windows.Forms.Padding(3)
        Me.DetailsTab.Size = New System.Drawing.Size(595, 537)
        Me.DetailsTab.TabIndex = 0
        Me.DetailsTab.Text = "Details"
        Me.DetailsTab.UseVisualStyleBackColor = True
        '
        'AltFrame
        '
        Me.AltFrame.Controls.Add(Me.ChoosePrefSupplierBut)
        Me.AltFrame.Controls.Add(Me.Label13)
        Me.AltFrame.Controls.Add(Me.PrefSupplier)
        Me.AltFrame.Controls.Add(Me.Label14)
        Me.AltFrame.Controls.Add(Me.ChooseAltPartBut)
        Me.AltFrame.Controls.Add(Me.AltPart)
        Me.AltFrame.Location = New System.Drawing.Point(4, 466)
        Me.AltFrame.Name = "AltFrame"
        Me.AltFrame.Size = New System.Drawing.Size(586, 65)
        Me.AltFrame.TabIndex = 21
        '
        'ChoosePrefSupplierBut
        '
        Me.ChoosePrefSupplierBut.Location = New System.Drawing.Point(354, 34)
        Me.ChoosePrefSupplierBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ChoosePrefSupplierBut.Name = "ChoosePrefSupplierBut"
        Me.ChoosePrefSupplierBut.Size = New System.Drawing.Size(34, 24)
        Me.ChoosePrefSupplierBut.TabIndex = 5
        Me.ChoosePrefSupplierBut.Text = "..."
        Me.ChoosePrefSupplierBut.UseVisualStyleBackColor = True
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(4, 40)
        Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(103, 14)
        Me.Label13.TabIndex = 3
        Me.Label13.Text = "Preferred supplier"
        '
        'PrefSupplier
        '
        Me.PrefSupplier.Location = New System.Drawing.Point(113, 35)
        Me.PrefSupplier.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PrefSupplier.MaxLength = 50
        Me.PrefSupplier.Name = "PrefSupplier"
        Me.PrefSupplier.ReadOnly = True
        Me.PrefSupplier.Size = New System.Drawing.Size(241, 22)
        Me.PrefSupplier.TabIndex = 4
        Me.PrefSupplier.Tag = ""
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(4, 12)
        Me.Label14.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(97, 14)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "Alternative parts"
        '
        'ChooseAltPartBut
        '
        Me.ChooseAltPartBut.Location = New System.Drawing.Point(539, 6)
        Me.ChooseAltPartBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ChooseAltPartBut.Name = "ChooseAltPartBut"
        Me.ChooseAltPartBut.Size = New System.Drawing.Size(34, 24)
        Me.ChooseAltPartBut.TabIndex = 2
        Me.ChooseAltPartBut.Text = "..."
        Me.ChooseAltPartBut.UseVisualStyleBackColor = True
        '
        'AltPart
        '
        Me.AltPart.Location = New System.Drawing.Point(113, 7)
        Me.AltPart.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.AltPart.MaxLength = 50
        Me.AltPart.Name = "AltPart"
        Me.AltPart.ReadOnly = True
        Me.AltPart.Size = New System.Drawing.Size(426, 22)
        Me.AltPart.TabIndex = 1
        Me.AltPart.Tag = ""
        '
        'LocationPanel
        '
        Me.LocationPanel.Controls.Add(Me.Consignment)
        Me.LocationPanel.Controls.Add(Me.Label11)
        Me.LocationPanel.Controls.Add(Me.Units)
        Me.LocationPanel.Controls.Add(Me.Label10)
        Me.LocationPanel.Controls.Add(Me.Barcode)
        Me.LocationPanel.Controls.Add(Me.Label9)
        Me.LocationPanel.Controls.Add(Me.SelectLocationBut)
        Me.LocationPanel.Controls.Add(Me.TheLocation)
        Me.LocationPanel.Location = New System.Drawing.Point(4, 158)
        Me.LocationPanel.Name = "LocationPanel"
        Me.LocationPanel.Size = New System.Drawing.Size(360, 88)
        Me.LocationPanel.TabIndex = 17
        '
        'Consignment
        '
        Me.Consignment.AutoSize = True
        Me.Consignment.Location = New System.Drawing.Point(206, 67)
        Me.Consignment.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Consignment.Name = "Consignment"
        Me.Consignment.Size = New System.Drawing.Size(97, 18)
        Me.Consignment.TabIndex = 7
        Me.Consignment.Tag = "CheckField"
        Me.Consignment.Text = "Consignment"
        Me.Consignment.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Consignment.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(4, 68)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(34, 14)
        Me.Label11.TabIndex = 5
        Me.Label11.Text = "Units"
        '
        'Units
        '
        Me.Units.Location = New System.Drawing.Point(71, 63)
        Me.Units.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Units.MaxLength = 50
        Me.Units.Name = "Units"
        Me.Units.Size = New System.Drawing.Size(92, 22)
        Me.Units.TabIndex = 6
        Me.Units.Tag = "TextField"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(4, 40)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(51, 14)
        Me.Label10.TabIndex = 3
        Me.Label10.Text = "Barcode"
        '
        'Barcode
        '
        Me.Barcode.Location = New System.Drawing.Point(71, 35)
        Me.Barcode.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.Barcode.MaxLength = 50
        Me.Barcode.Name = "Barcode"
        Me.Barcode.Size = New System.Drawing.Size(241, 22)
        Me.Barcode.TabIndex = 4
        Me.Barcode.Tag = "TextField"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(4, 12)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(53, 14)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "Location"
        '
        'SelectLocationBut
        '
        Me.SelectLocationBut.Location = New System.Drawing.Point(312, 6)
        Me.SelectLocationBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SelectLocationBut.Name = "SelectLocationBut"
        Me.SelectLocationBut.Size = New System.Drawing.Size(34, 24)
        Me.SelectLocationBut.TabIndex = 2
        Me.SelectLocationBut.Text = "..."
        Me.SelectLocationBut.UseVisualStyleBackColor = True
        '
        'TheLocation
        '
        Me.TheLocation.Location = New System.Drawing.Point(71, 7)
        Me.TheLocation.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TheLocation.MaxLength = 50
        Me.TheLocation.Name = "TheLocation"
        Me.TheLocation.ReadOnly = True
        Me.TheLocation.Size = New System.Drawing.Size(241, 22)
        Me.TheLocation.TabIndex = 1
        Me.TheLocation.Tag = "Location_TextField"
        '
        'SKUClassFrame
        '
        Me.SKUClassFrame.Controls.Add(Me.TheClass)
        Me.SKUClassFrame.Controls.Add(Me.Label24)
        Me.SKUClassFrame.Controls.Add(Me.SKU)
        Me.SKUClassFrame.Controls.Add(Me.Label25)
        Me.SKUClassFrame.Location = New System.Drawing.Point(4, 247)
        Me.SKUClassFrame.Name = "SKUClassFrame"
        Me.SKUClassFrame.Size = New System.Drawing.Size(360, 41)
        Me.SKUClassFrame.TabIndex = 18
        '
        'TheClass
        '
        Me.TheClass.Location = New System.Drawing.Point(240, 9)
        Me.TheClass.Margin = New System.Windows.Forms.Padding(5)
        Me.TheClass.MaxLength = 100
        Me.TheClass.Name = "TheClass"
        Me.TheClass.Size = New System.Drawing.Size(100, 22)
        Me.TheClass.TabIndex = 3
        Me.TheClass.Tag = "TextField"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(200, 12)
        Me.Label24.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(32, 14)
        Me.Label24.TabIndex = 2
        Me.Label24.Text = "Class"
        '
        'SKU
        '
        Me.SKU.Location = New System.Drawing.Point(71, 9)
        Me.SKU.Margin = New System.Windows.Forms.Padding(5)
        Me.SKU.MaxLength = 100
        Me.SKU.Name = "SKU"
        Me.SKU.Size = New System.Drawing.Size(100, 22)
        Me.SKU.TabIndex = 1
        Me.SKU.Tag = "TextField"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(4, 12)
        Me.Label25.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(29, 14)
        Me.Label25.TabIndex = 0
        Me.Label25.Text = "SKU"
        '
        'COGSPanel
        '
        Me.COGSPanel.Controls.Add(Me.Label8)
        Me.COGSPanel.Controls.Add(Me.SelectCOGSAccountBut)
        Me.COGSPanel.Controls.Add(Me.FullCOGSAccount)
        Me.COGSPanel.Location = New System.Drawing.Point(4, 102)
        Me.COGSPanel.Name = "COGSPanel"
        Me.COGSPanel.Size = New System.Drawing.Size(360, 34)
        Me.COGSPanel.TabIndex = 136
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.Label8.Location = New System.Drawing.Point(4, 4)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(53, 29)
        Me.Label8.TabIndex = 0
        Me.Label8.Text = "COGS account"
        '
        'SelectCOGSAccountBut
        '
        Me.SelectCOGSAccountBut.Location = New System.Drawing.Point(312, 5)
        Me.SelectCOGSAccountBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SelectCOGSAccountBut.Name = "SelectCOGSAccountBut"
        Me.SelectCOGSAccountBut.Size = New System.Drawing.Size(34, 24)
        Me.SelectCOGSAccountBut.TabIndex = 2
        Me.SelectCOGSAccountBut.Text = "..."
        Me.SelectCOGSAccountBut.UseVisualStyleBackColor = True
        '
        'FullCOGSAccount
        '
        Me.FullCOGSAccount.Location = New System.Drawing.Point(71, 6)
        Me.FullCOGSAccount.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.FullCOGSAccount.MaxLength = 50
        Me.FullCOGSAccount.Name = "FullCOGSAccount"
        Me.FullCOGSAccount.ReadOnly = True
        Me.FullCOGSAccount.Size = New System.Drawing.Size(241, 22)
        Me.FullCOGSAccount.TabIndex = 1
        Me.FullCOGSAccount.Tag = ""
        '
        'TaxPanel
        '
        Me.TaxPanel.Controls.Add(Me.ChangeTaxBut)
        Me.TaxPanel.Controls.Add(Me.TaxIncluded)
        Me.TaxPanel.Controls.Add(Me.Label7)
        Me.TaxPanel.Controls.Add(Me.TaxCode)
        Me.TaxPanel.Location = New System.Drawing.Point(411, 211)
        Me.TaxPanel.Name = "TaxPanel"
        Me.TaxPanel.Size = New System.Drawing.Size(171, 59)
        Me.TaxPanel.TabIndex = 19
        '
        'ChangeTaxBut
        '
        Me.ChangeTaxBut.Location = New System.Drawing.Point(130, 8)
        Me.ChangeTaxBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ChangeTaxBut.Name = "ChangeTaxBut"
        Me.ChangeTaxBut.Size = New System.Drawing.Size(34, 24)
        Me.ChangeTaxBut.TabIndex = 2
        Me.ChangeTaxBut.Text = "..."
        Me.ChangeTaxBut.UseVisualStyleBackColor = True
        '
        'TaxIncluded
        '
        Me.TaxIncluded.AutoSize = True
        Me.TaxIncluded.Location = New System.Drawing.Point(48, 37)
        Me.TaxIncluded.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TaxIncluded.Name = "TaxIncluded"
        Me.TaxIncluded.Size = New System.Drawing.Size(73, 18)
        Me.TaxIncluded.TabIndex = 3
        Me.TaxIncluded.Tag = "CheckField"
        Me.TaxIncluded.Text = "Included"
        Me.TaxIncluded.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.TaxIncluded.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(10, 12)
        Me.Label7.Margin = New System.Windows.Forms.Padding(5)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(28, 14)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "Tax"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'TaxCode
        '
        Me.TaxCode.Location = New System.Drawing.Point(48, 9)
        Me.TaxCode.Margin = New System.Windows.Forms.Padding(5)
        Me.TaxCode.MaxLength = 100
        Me.TaxCode.Name = "TaxCode"
        Me.TaxCode.ReadOnly = True
        Me.TaxCode.Size = New System.Drawing.Size(82, 22)
        Me.TaxCode.TabIndex = 1
        Me.TaxCode.Tag = "TaxCode_TextField"
        '
        'ConvertBut
        '
        Me.ConvertBut.Image = CType(resources.GetObject("ConvertBut.Image"), System.Drawing.Image)
        Me.ConvertBut.Location = New System.Drawing.Point(204, 14)
        Me.ConvertBut.Name = "ConvertBut"
        Me.ConvertBut.Size = New System.Drawing.Size(28, 24)
        Me.ConvertBut.TabIndex = 2
        Me.ConvertBut.UseVisualStyleBackColor = True
        '
        'RebBarcodeLabel
        '
        Me.RebBarcodeLabel.AutoSize = True
        Me.RebBarcodeLabel.Location = New System.Drawing.Point(8, 140)
        Me.RebBarcodeLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.RebBarcodeLabel.Name = "RebBarcodeLabel"
        Me.RebBarcodeLabel.Size = New System.Drawing.Size(51, 14)
        Me.RebBarcodeLabel.TabIndex = 15
        Me.RebBarcodeLabel.Text = "Barcode"
        '
        'RebBarcode
        '
        Me.RebBarcode.Location = New System.Drawing.Point(75, 136)
        Me.RebBarcode.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.RebBarcode.MaxLength = 50
        Me.RebBarcode.Name = "RebBarcode"
        Me.RebBarcode.Size = New System.Drawing.Size(241, 22)
        Me.RebBarcode.TabIndex = 16
        Me.RebBarcode.Tag = ""
        '
        'CostLabel
        '
        Me.CostLabel.Location = New System.Drawing.Point(359, 51)
        Me.CostLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.CostLabel.Name = "CostLabel"
        Me.CostLabel.Size = New System.Drawing.Size(91, 14)
        Me.CostLabel.TabIndex = 9
        Me.CostLabel.Text = "Cost"
        Me.CostLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Cost
        '
        Me.Cost.Location = New System.Drawing.Point(460, 48)
        Me.Cost.Margin = New System.Windows.Forms.Padding(5)
        Me.Cost.MaxLength = 100
        Me.Cost.Name = "Cost"
        Me.Cost.Size = New System.Drawing.Size(82, 22)
        Me.Cost.TabIndex = 10
        Me.Cost.Tag = "MoneyField"
        '
        'PriceFrame
        '
        Me.PriceFrame.Controls.Add(Me.CalcPricesBut)
        Me.PriceFrame.Controls.Add(Me.CalcMarkupBut)
        Me.PriceFrame.Controls.Add(Me.RRRPLabel)
        Me.PriceFrame.Controls.Add(Me.Price4)
        Me.PriceFrame.Controls.Add(Me.Label6)
        Me.PriceFrame.Controls.Add(Me.Price3)
        Me.PriceFrame.Controls.Add(Me.Label5)
        Me.PriceFrame.Controls.Add(Me.Price1)
        Me.PriceFrame.Controls.Add(Me.Label43)
        Me.PriceFrame.Controls.Add(Me.Price2)
        Me.PriceFrame.Location = New System.Drawing.Point(370, 75)
        Me.PriceFrame.Name = "PriceFrame"
        Me.PriceFrame.Size = New System.Drawing.Size(206, 131)
        Me.PriceFrame.TabIndex = 14
        Me.PriceFrame.TabStop = False
        Me.PriceFrame.Text = "Price"
        '
        'CalcPricesBut
        '
        Me.CalcPricesBut.Image = CType(resources.GetObject("CalcPricesBut.Image"), System.Drawing.Image)
        Me.CalcPricesBut.Location = New System.Drawing.Point(6, 101)
        Me.CalcPricesBut.Name = "CalcPricesBut"
        Me.CalcPricesBut.Size = New System.Drawing.Size(28, 24)
        Me.CalcPricesBut.TabIndex = 7
        Me.CalcPricesBut.UseVisualStyleBackColor = True
        '
        'CalcMarkupBut
        '
        Me.CalcMarkupBut.Image = CType(resources.GetObject("CalcMarkupBut.Image"), System.Drawing.Image)
        Me.CalcMarkupBut.Location = New System.Drawing.Point(172, 15)
        Me.CalcMarkupBut.Name = "CalcMarkupBut"
        Me.CalcMarkupBut.Size = New System.Drawing.Size(28, 24)
        Me.CalcMarkupBut.TabIndex = 2
        Me.CalcMarkupBut.UseVisualStyleBackColor = True
        '
        'RRRPLabel
        '
        Me.RRRPLabel.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.RRRPLabel.Location = New System.Drawing.Point(30, 94)
        Me.RRRPLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.RRRPLabel.Name = "RRRPLabel"
        Me.RRRPLabel.Size = New System.Drawing.Size(50, 28)
        Me.RRRPLabel.TabIndex = 8
        Me.RRRPLabel.Text = "Repco RRP"
        Me.RRRPLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Price4
        '
        Me.Price4.Location = New System.Drawing.Point(90, 98)
        Me.Price4.Margin = New System.Windows.Forms.Padding(5)
        Me.Price4.MaxLength = 100
        Me.Price4.Name = "Price4"
        Me.Price4.Size = New System.Drawing.Size(82, 22)
        Me.Price4.TabIndex = 9
        Me.Price4.Tag = "MoneyField"
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(14, 73)
        Me.Label6.Margin = New System.Windows.Forms.Padding(5)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(66, 14)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Trade"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Price3
        '
        Me.Price3.Location = New System.Drawing.Point(90, 70)
        Me.Price3.Margin = New System.Windows.Forms.Padding(5)
        Me.Price3.MaxLength = 100
        Me.Price3.Name = "Price3"
        Me.Price3.Size = New System.Drawing.Size(82, 22)
        Me.Price3.TabIndex = 6
        Me.Price3.Tag = "MoneyField"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(14, 19)
        Me.Label5.Margin = New System.Windows.Forms.Padding(5)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(66, 14)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Standard"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Price1
        '
        Me.Price1.Location = New System.Drawing.Point(90, 16)
        Me.Price1.Margin = New System.Windows.Forms.Padding(5)
        Me.Price1.MaxLength = 100
        Me.Price1.Name = "Price1"
        Me.Price1.Size = New System.Drawing.Size(82, 22)
        Me.Price1.TabIndex = 1
        Me.Price1.Tag = "MoneyField"
        '
        'Label43
        '
        Me.Label43.Location = New System.Drawing.Point(14, 46)
        Me.Label43.Margin = New System.Windows.Forms.Padding(5)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(66, 14)
        Me.Label43.TabIndex = 3
        Me.Label43.Text = "Wholesale"
        Me.Label43.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Price2
        '
        Me.Price2.Location = New System.Drawing.Point(90, 43)
        Me.Price2.Margin = New System.Windows.Forms.Padding(5)
        Me.Price2.MaxLength = 100
        Me.Price2.Name = "Price2"
        Me.Price2.Size = New System.Drawing.Size(82, 22)
        Me.Price2.TabIndex = 4
        Me.Price2.Tag = "MoneyField"
        '
        'AccountLabel
        '
        Me.AccountLabel.Font = New System.Drawing.Font("Tahoma", 8.25!)
        Me.AccountLabel.Location = New System.Drawing.Point(8, 76)
        Me.AccountLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.AccountLabel.Name = "AccountLabel"
        Me.AccountLabel.Size = New System.Drawing.Size(59, 28)
        Me.AccountLabel.TabIndex = 11
        Me.AccountLabel.Text = "Income account"
        '
        'SelectAccountBut
        '
        Me.SelectAccountBut.Location = New System.Drawing.Point(316, 79)
        Me.SelectAccountBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SelectAccountBut.Name = "SelectAccountBut"
        Me.SelectAccountBut.Size = New System.Drawing.Size(34, 24)
        Me.SelectAccountBut.TabIndex = 13
        Me.SelectAccountBut.Text = "..."
        Me.SelectAccountBut.UseVisualStyleBackColor = True
        '
        'FullAccount
        '
        Me.FullAccount.Location = New System.Drawing.Point(75, 80)
        Me.FullAccount.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.FullAccount.MaxLength = 50
        Me.FullAccount.Name = "FullAccount"
        Me.FullAccount.ReadOnly = True
        Me.FullAccount.Size = New System.Drawing.Size(241, 22)
        Me.FullAccount.TabIndex = 12
        Me.FullAccount.Tag = "Account_TextField"
        '
        'CategoryLabel
        '
        Me.CategoryLabel.AutoSize = True
        Me.CategoryLabel.Location = New System.Drawing.Point(8, 56)
        Me.CategoryLabel.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.CategoryLabel.Name = "CategoryLabel"
        Me.CategoryLabel.Size = New System.Drawing.Size(56, 14)
        Me.CategoryLabel.TabIndex = 6
        Me.CategoryLabel.Text = "Category"
        '
        'StockFrame
        '
        Me.StockFrame.Controls.Add(Me.RecalcBut)
        Me.StockFrame.Controls.Add(Me.AdjustBut)
        Me.StockFrame.Controls.Add(Me.Label22)
        Me.StockFrame.Controls.Add(Me.ShowOnOrder)
        Me.StockFrame.Controls.Add(Me.Label21)
        Me.StockFrame.Controls.Add(Me.PurchaseUnits)
        Me.StockFrame.Controls.Add(Me.Label19)
        Me.StockFrame.Controls.Add(Me.ShowAllocated)
        Me.StockFrame.Controls.Add(Me.MaxStockLabel)
        Me.StockFrame.Controls.Add(Me.MaximumStock)
        Me.StockFrame.Controls.Add(Me.MinStockLabel)
        Me.StockFrame.Controls.Add(Me.MinimumStock)
        Me.StockFrame.Controls.Add(Me.Label12)
        Me.StockFrame.Controls.Add(Me.ShowCost)
        Me.StockFrame.Controls.Add(Me.Label15)
        Me.StockFrame.Controls.Add(Me.ShowQuantity)
        Me.StockFrame.Controls.Add(Me.Label16)
        Me.StockFrame.Controls.Add(Me.ShowTotalValue)
        Me.StockFrame.Location = New System.Drawing.Point(75, 291)
        Me.StockFrame.Name = "StockFrame"
        Me.StockFrame.Size = New System.Drawing.Size(391, 169)
        Me.StockFrame.TabIndex = 20
        Me.StockFrame.TabStop = False
        Me.StockFrame.Text = "Stock"
        '
        'RecalcBut
        '
        Me.RecalcBut.Image = CType(resources.GetObject("RecalcBut.Image"), System.Drawing.Image)
        Me.RecalcBut.Location = New System.Drawing.Point(106, 130)
        Me.RecalcBut.Name = "RecalcBut"
        Me.RecalcBut.Size = New System.Drawing.Size(100, 30)
        Me.RecalcBut.TabIndex = 16
        Me.RecalcBut.Text = "Recalc"
        Me.RecalcBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RecalcBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.RecalcBut.UseVisualStyleBackColor = True
        '
        'AdjustBut
        '
        Me.AdjustBut.Image = CType(resources.GetObject("AdjustBut.Image"), System.Drawing.Image)
        Me.AdjustBut.Location = New System.Drawing.Point(220, 130)
        Me.AdjustBut.Name = "AdjustBut"
        Me.AdjustBut.Size = New System.Drawing.Size(100, 30)
        Me.AdjustBut.TabIndex = 17
        Me.AdjustBut.Text = "Adjust"
        Me.AdjustBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.AdjustBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.AdjustBut.UseVisualStyleBackColor = True
        '
        'Label22
        '
        Me.Label22.Location = New System.Drawing.Point(217, 103)
        Me.Label22.Margin = New System.Windows.Forms.Padding(5)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(66, 14)
        Me.Label22.TabIndex = 14
        Me.Label22.Text = "On order"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ShowOnOrder
        '
        Me.ShowOnOrder.Enabled = False
        Me.ShowOnOrder.Location = New System.Drawing.Point(293, 100)
        Me.ShowOnOrder.Margin = New System.Windows.Forms.Padding(5)
        Me.ShowOnOrder.MaxLength = 100
        Me.ShowOnOrder.Name = "ShowOnOrder"
        Me.ShowOnOrder.Size = New System.Drawing.Size(88, 22)
        Me.ShowOnOrder.TabIndex = 15
        Me.ShowOnOrder.Tag = ""
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(5, 103)
        Me.Label21.Margin = New System.Windows.Forms.Padding(5)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(98, 14)
        Me.Label21.TabIndex = 12
        Me.Label21.Text = "Purchase units"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PurchaseUnits
        '
        Me.PurchaseUnits.Location = New System.Drawing.Point(112, 100)
        Me.PurchaseUnits.Margin = New System.Windows.Forms.Padding(5)
        Me.PurchaseUnits.MaxLength = 100
        Me.PurchaseUnits.Name = "PurchaseUnits"
        Me.PurchaseUnits.Size = New System.Drawing.Size(88, 22)
        Me.PurchaseUnits.TabIndex = 13
        Me.PurchaseUnits.Tag = "ZSingleField"
        '
        'Label19
        '
        Me.Label19.Location = New System.Drawing.Point(217, 76)
        Me.Label19.Margin = New System.Windows.Forms.Padding(5)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(66, 14)
        Me.Label19.TabIndex = 10
        Me.Label19.Text = "Allocated"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ShowAllocated
        '
        Me.ShowAllocated.Enabled = False
        Me.ShowAllocated.Location = New System.Drawing.Point(293, 73)
        Me.ShowAllocated.Margin = New System.Windows.Forms.Padding(5)
        Me.ShowAllocated.MaxLength = 100
        Me.ShowAllocated.Name = "ShowAllocated"
        Me.ShowAllocated.Size = New System.Drawing.Size(88, 22)
        Me.ShowAllocated.TabIndex = 11
        Me.ShowAllocated.Tag = ""
        '
        'MaxStockLabel
        '
        Me.MaxStockLabel.Location = New System.Drawing.Point(217, 49)
        Me.MaxStockLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.MaxStockLabel.Name = "MaxStockLabel"
        Me.MaxStockLabel.Size = New System.Drawing.Size(66, 14)
        Me.MaxStockLabel.TabIndex = 6
        Me.MaxStockLabel.Text = "Max. stock"
        Me.MaxStockLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'MaximumStock
        '
        Me.MaximumStock.Location = New System.Drawing.Point(293, 46)
        Me.MaximumStock.Margin = New System.Windows.Forms.Padding(5)
        Me.MaximumStock.MaxLength = 100
        Me.MaximumStock.Name = "MaximumStock"
        Me.MaximumStock.Size = New System.Drawing.Size(88, 22)
        Me.MaximumStock.TabIndex = 7
        Me.MaximumStock.Tag = "SingleField"
        '
        'MinStockLabel
        '
        Me.MinStockLabel.Location = New System.Drawing.Point(217, 22)
        Me.MinStockLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.MinStockLabel.Name = "MinStockLabel"
        Me.MinStockLabel.Size = New System.Drawing.Size(66, 14)
        Me.MinStockLabel.TabIndex = 2
        Me.MinStockLabel.Text = "Min. stock"
        Me.MinStockLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'MinimumStock
        '
        Me.MinimumStock.Location = New System.Drawing.Point(293, 19)
        Me.MinimumStock.Margin = New System.Windows.Forms.Padding(5)
        Me.MinimumStock.MaxLength = 100
        Me.MinimumStock.Name = "MinimumStock"
        Me.MinimumStock.Size = New System.Drawing.Size(88, 22)
        Me.MinimumStock.TabIndex = 3
        Me.MinimumStock.Tag = "SingleField"
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(5, 76)
        Me.Label12.Margin = New System.Windows.Forms.Padding(5)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(98, 14)
        Me.Label12.TabIndex = 8
        Me.Label12.Text = "Average value"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ShowCost
        '
        Me.ShowCost.Enabled = False
        Me.ShowCost.Location = New System.Drawing.Point(112, 73)
        Me.ShowCost.Margin = New System.Windows.Forms.Padding(5)
        Me.ShowCost.MaxLength = 100
        Me.ShowCost.Name = "ShowCost"
        Me.ShowCost.Size = New System.Drawing.Size(88, 22)
        Me.ShowCost.TabIndex = 9
        Me.ShowCost.Tag = ""
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(37, 22)
        Me.Label15.Margin = New System.Windows.Forms.Padding(5)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(66, 14)
        Me.Label15.TabIndex = 0
        Me.Label15.Text = "On hand"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ShowQuantity
        '
        Me.ShowQuantity.Enabled = False
        Me.ShowQuantity.Location = New System.Drawing.Point(112, 19)
        Me.ShowQuantity.Margin = New System.Windows.Forms.Padding(5)
        Me.ShowQuantity.MaxLength = 100
        Me.ShowQuantity.Name = "ShowQuantity"
        Me.ShowQuantity.Size = New System.Drawing.Size(88, 22)
        Me.ShowQuantity.TabIndex = 1
        Me.ShowQuantity.Tag = ""
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(23, 49)
        Me.Label16.Margin = New System.Windows.Forms.Padding(5)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(80, 14)
        Me.Label16.TabIndex = 4
        Me.Label16.Text = "Total value"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'ShowTotalValue
        '
        Me.ShowTotalValue.Enabled = False
        Me.ShowTotalValue.Location = New System.Drawing.Point(112, 46)
        Me.ShowTotalValue.Margin = New System.Windows.Forms.Padding(5)
        Me.ShowTotalValue.MaxLength = 100
        Me.ShowTotalValue.Name = "ShowTotalValue"
        Me.ShowTotalValue.Size = New System.Drawing.Size(88, 22)
        Me.ShowTotalValue.TabIndex = 5
        Me.ShowTotalValue.Tag = ""
        '
        'ChangeCatBut
        '
        Me.ChangeCatBut.Location = New System.Drawing.Point(316, 51)
        Me.ChangeCatBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ChangeCatBut.Name = "ChangeCatBut"
        Me.ChangeCatBut.Size = New System.Drawing.Size(34, 24)
        Me.ChangeCatBut.TabIndex = 8
        Me.ChangeCatBut.Text = "..."
        Me.ChangeCatBut.UseVisualStyleBackColor = True
        '
        'FullCategory
        '
        Me.FullCategory.Location = New System.Drawing.Point(75, 52)
        Me.FullCategory.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.FullCategory.MaxLength = 50
        Me.FullCategory.Name = "FullCategory"
        Me.FullCategory.ReadOnly = True
        Me.FullCategory.Size = New System.Drawing.Size(241, 22)
        Me.FullCategory.TabIndex = 7
        Me.FullCategory.Tag = "Category_TextField"
        '
        'IsHidden
        '
        Me.IsHidden.AutoSize = True
        Me.IsHidden.Location = New System.Drawing.Point(511, 17)
        Me.IsHidden.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.IsHidden.Name = "IsHidden"
        Me.IsHidden.Size = New System.Drawing.Size(69, 18)
        Me.IsHidden.TabIndex = 5
        Me.IsHidden.Tag = "CheckField"
        Me.IsHidden.Text = "Inactive"
        Me.IsHidden.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsHidden.UseVisualStyleBackColor = True
        '
        'SubContract
        '
        Me.SubContract.AutoSize = True
        Me.SubContract.Location = New System.Drawing.Point(400, 17)
        Me.SubContract.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.SubContract.Name = "SubContract"
        Me.SubContract.Size = New System.Drawing.Size(97, 18)
        Me.SubContract.TabIndex = 4
        Me.SubContract.Tag = "CheckField"
        Me.SubContract.Text = "Sub-contract"
        Me.SubContract.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.SubContract.UseVisualStyleBackColor = True
        Me.SubContract.Visible = False
        '
        'QBP
        '
        Me.QBP.AutoSize = True
        Me.QBP.Location = New System.Drawing.Point(253, 17)
        Me.QBP.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.QBP.Name = "QBP"
        Me.QBP.Size = New System.Drawing.Size(133, 18)
        Me.QBP.TabIndex = 3
        Me.QBP.Tag = "CheckField"
        Me.QBP.Text = "Recalc quantity first"
        Me.QBP.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.QBP.UseVisualStyleBackColor = True
        Me.QBP.Visible = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(9, 18)
        Me.Label3.Margin = New System.Windows.Forms.Padding(5)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(58, 14)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Part type"
        '
        'PartType
        '
        Me.PartType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.PartType.FormattingEnabled = True
        Me.PartType.Items.AddRange(New Object() {"Catalog", "Inventory", "Buy-In", "Other", "Rebuild"})
        Me.PartType.Location = New System.Drawing.Point(75, 15)
        Me.PartType.Name = "PartType"
        Me.PartType.Size = New System.Drawing.Size(123, 22)
        Me.PartType.TabIndex = 1
        Me.PartType.Tag = "TextField"
        '
        'PurchasingTab
        '
        Me.PurchasingTab.Controls.Add(Me.DatePanel)
        Me.PurchasingTab.Controls.Add(Me.PurchaseGrid)
        Me.PurchasingTab.Location = New System.Drawing.Point(4, 23)
        Me.PurchasingTab.Name = "PurchasingTab"
        Me.PurchasingTab.Padding = New System.Windows.Forms.Padding(3)
        Me.PurchasingTab.Size = New System.Drawing.Size(595, 537)
        Me.PurchasingTab.TabIndex = 1
        Me.PurchasingTab.Text = "Purchasing"
        Me.PurchasingTab.UseVisualStyleBackColor = True
        '
        'DatePanel
        '
        Me.DatePanel.Controls.Add(Me.ChangeEndDateBut)
        Me.DatePanel.Controls.Add(Me.ChangeStartDateBut)
        Me.DatePanel.Controls.Add(Me.EndDate)
        Me.DatePanel.Controls.Add(Me.StartDate)
        Me.DatePanel.Controls.Add(Me.Label38)
        Me.DatePanel.Controls.Add(Me.Label37)
        Me.DatePanel.Controls.Add(Me.DateCombo)
        Me.DatePanel.Location = New System.Drawing.Point(85, 9)
        Me.DatePanel.Name = "DatePanel"
        Me.DatePanel.Size = New System.Drawing.Size(423, 29)
        Me.DatePanel.TabIndex = 47
        '
        'ChangeEndDateBut
        '
        Me.ChangeEndDateBut.Location = New System.Drawing.Point(395, 3)
        Me.ChangeEndDateBut.Name = "ChangeEndDateBut"
        Me.ChangeEndDateBut.Size = New System.Drawing.Size(16, 24)
        Me.ChangeEndDateBut.TabIndex = 40
        Me.ChangeEndDateBut.UseVisualStyleBackColor = True
        '
        'ChangeStartDateBut
        '
        Me.ChangeStartDateBut.Location = New System.Drawing.Point(278, 3)
        Me.ChangeStartDateBut.Name = "ChangeStartDateBut"
        Me.ChangeStartDateBut.Size = New System.Drawing.Size(16, 24)
        Me.ChangeStartDateBut.TabIndex = 39
        Me.ChangeStartDateBut.UseVisualStyleBackColor = True
        '
        'EndDate
        '
        Me.EndDate.Location = New System.Drawing.Point(327, 4)
        Me.EndDate.Margin = New System.Windows.Forms.Padding(5)
        Me.EndDate.MaxLength = 100
        Me.EndDate.Name = "EndDate"
        Me.EndDate.Size = New System.Drawing.Size(68, 22)
        Me.EndDate.TabIndex = 38
        Me.EndDate.Tag = ""
        '
        'StartDate
        '
        Me.StartDate.Location = New System.Drawing.Point(210, 4)
        Me.StartDate.Margin = New System.Windows.Forms.Padding(5)
        Me.StartDate.MaxLength = 100
        Me.StartDate.Name = "StartDate"
        Me.StartDate.Size = New System.Drawing.Size(68, 22)
        Me.StartDate.TabIndex = 37
        Me.StartDate.Tag = ""
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(302, 7)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(22, 14)
        Me.Label38.TabIndex = 11
        Me.Label38.Text = "To"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(171, 7)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(34, 14)
        Me.Label37.TabIndex = 10
        Me.Label37.Text = "From"
        '
        'DateCombo
        '
        Me.DateCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.DateCombo.FormattingEnabled = True
        Me.DateCombo.Location = New System.Drawing.Point(3, 4)
        Me.DateCombo.Name = "DateCombo"
        Me.DateCombo.Size = New System.Drawing.Size(150, 22)
        Me.DateCombo.TabIndex = 9
        '
        'PurchaseGrid
        '
        Me.PurchaseGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PurchaseGrid.DefaultAutoGroupRow.Height = 19
        Me.PurchaseGrid.DefaultCol.AllowMoving = False
        Me.PurchaseGrid.DefaultRow.Height = 19
        Me.PurchaseGrid.DefaultRow.NormalCellHeight = 19
        Me.PurchaseGrid.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.PurchaseGrid.Footer.Visible = True
        Me.PurchaseGrid.Header.Height = 18
        Me.PurchaseGrid.Location = New System.Drawing.Point(17, 44)
        Me.PurchaseGrid.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PurchaseGrid.Name = "PurchaseGrid"
        Me.PurchaseGrid.ReadOnly = True
        Me.PurchaseGrid.RowMode = True
        Me.PurchaseGrid.Size = New System.Drawing.Size(554, 442)
        Me.PurchaseGrid.TabIndex = 85
        '
        'SalesTab
        '
        Me.SalesTab.Controls.Add(Me.IncludeCatCheck)
        Me.SalesTab.Controls.Add(Me.LastSalesGrid)
        Me.SalesTab.Location = New System.Drawing.Point(4, 23)
        Me.SalesTab.Name = "SalesTab"
        Me.SalesTab.Size = New System.Drawing.Size(595, 537)
        Me.SalesTab.TabIndex = 2
        Me.SalesTab.Text = "Sales"
        Me.SalesTab.UseVisualStyleBackColor = True
        '
        'IncludeCatCheck
        '
        Me.IncludeCatCheck.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.IncludeCatCheck.AutoSize = True
        Me.IncludeCatCheck.Location = New System.Drawing.Point(17, 501)
        Me.IncludeCatCheck.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.IncludeCatCheck.Name = "IncludeCatCheck"
        Me.IncludeCatCheck.Size = New System.Drawing.Size(138, 18)
        Me.IncludeCatCheck.TabIndex = 87
        Me.IncludeCatCheck.Tag = ""
        Me.IncludeCatCheck.Text = "Include catalog sales"
        Me.IncludeCatCheck.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IncludeCatCheck.UseVisualStyleBackColor = True
        '
        'LastSalesGrid
        '
        Me.LastSalesGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LastSalesGrid.DefaultAutoGroupRow.Height = 19
        Me.LastSalesGrid.DefaultCol.AllowMoving = False
        Me.LastSalesGrid.DefaultRow.Height = 19
        Me.LastSalesGrid.DefaultRow.NormalCellHeight = 19
        Me.LastSalesGrid.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.LastSalesGrid.Footer.Visible = True
        Me.LastSalesGrid.Header.Height = 18
        Me.LastSalesGrid.Location = New System.Drawing.Point(17, 44)
        Me.LastSalesGrid.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.LastSalesGrid.Name = "LastSalesGrid"
        Me.LastSalesGrid.ReadOnly = True
        Me.LastSalesGrid.RowMode = True
        Me.LastSalesGrid.Size = New System.Drawing.Size(554, 442)
        Me.LastSalesGrid.TabIndex = 86
        '
        'AdjustmentsTab
        '
        Me.AdjustmentsTab.Controls.Add(Me.AdjGrid)
        Me.AdjustmentsTab.Location = New System.Drawing.Point(4, 23)
        Me.AdjustmentsTab.Name = "AdjustmentsTab"
        Me.AdjustmentsTab.Size = New System.Drawing.Size(595, 537)
        Me.AdjustmentsTab.TabIndex = 3
        Me.AdjustmentsTab.Text = "Adjustments"
        Me.AdjustmentsTab.UseVisualStyleBackColor = True
        '
        'AdjGrid
        '
        Me.AdjGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AdjGrid.DefaultAutoGroupRow.Height = 19
        Me.AdjGrid.DefaultCol.AllowMoving = False
        Me.AdjGrid.DefaultRow.Height = 19
        Me.AdjGrid.DefaultRow.NormalCellHeight = 19
        Me.AdjGrid.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.AdjGrid.Footer.Visible = True
        Me.AdjGrid.Header.Height = 18
        Me.AdjGrid.Location = New System.Drawing.Point(17, 44)
        Me.AdjGrid.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.AdjGrid.Name = "AdjGrid"
        Me.AdjGrid.ReadOnly = True
        Me.AdjGrid.RowMode = True
        Me.AdjGrid.Size = New System.Drawing.Size(554, 442)
        Me.AdjGrid.TabIndex = 86
        '
        'AllocationsTab
        '
        Me.AllocationsTab.Controls.Add(Me.ThisBut)
        Me.AllocationsTab.Controls.Add(Me.AllocGrid)
        Me.AllocationsTab.Location = New System.Drawing.Point(4, 23)
        Me.AllocationsTab.Name = "AllocationsTab"
        Me.AllocationsTab.Size = New System.Drawing.Size(595, 537)
        Me.AllocationsTab.TabIndex = 4
        Me.AllocationsTab.Text = "Allocations"
        Me.AllocationsTab.UseVisualStyleBackColor = True
        '
        'ThisBut
        '
        Me.ThisBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ThisBut.Image = CType(resources.GetObject("ThisBut.Image"), System.Drawing.Image)
        Me.ThisBut.Location = New System.Drawing.Point(17, 493)
        Me.ThisBut.Name = "ThisBut"
        Me.ThisBut.Size = New System.Drawing.Size(100, 30)
        Me.ThisBut.TabIndex = 88
        Me.ThisBut.Text = "Recalc"
        Me.ThisBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ThisBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ThisBut.UseVisualStyleBackColor = True
        '
        'AllocGrid
        '
        Me.AllocGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.AllocGrid.DefaultAutoGroupRow.Height = 19
        Me.AllocGrid.DefaultCol.AllowMoving = False
        Me.AllocGrid.DefaultRow.Height = 19
        Me.AllocGrid.DefaultRow.NormalCellHeight = 19
        Me.AllocGrid.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.AllocGrid.Footer.Visible = True
        Me.AllocGrid.Header.Height = 18
        Me.AllocGrid.Location = New System.Drawing.Point(17, 44)
        Me.AllocGrid.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.AllocGrid.Name = "AllocGrid"
        Me.AllocGrid.ReadOnly = True
        Me.AllocGrid.RowMode = True
        Me.AllocGrid.Size = New System.Drawing.Size(554, 442)
        Me.AllocGrid.TabIndex = 86
        '
        'OrdersTab
        '
        Me.OrdersTab.Controls.Add(Me.OrderGrid)
        Me.OrdersTab.Location = New System.Drawing.Point(4, 23)
        Me.OrdersTab.Name = "OrdersTab"
        Me.OrdersTab.Size = New System.Drawing.Size(595, 537)
        Me.OrdersTab.TabIndex = 5
        Me.OrdersTab.Text = "Orders"
        Me.OrdersTab.UseVisualStyleBackColor = True
        '
        'OrderGrid
        '
        Me.OrderGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OrderGrid.DefaultAutoGroupRow.Height = 19
        Me.OrderGrid.DefaultCol.AllowMoving = False
        Me.OrderGrid.DefaultRow.Height = 19
        Me.OrderGrid.DefaultRow.NormalCellHeight = 19
        Me.OrderGrid.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.OrderGrid.Footer.Visible = True
        Me.OrderGrid.Header.Height = 18
        Me.OrderGrid.Location = New System.Drawing.Point(17, 44)
        Me.OrderGrid.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OrderGrid.Name = "OrderGrid"
        Me.OrderGrid.ReadOnly = True
        Me.OrderGrid.RowMode = True
        Me.OrderGrid.Size = New System.Drawing.Size(554, 442)
        Me.OrderGrid.TabIndex = 86
        '
        'CommentsTab
        '
        Me.CommentsTab.Controls.Add(Me.Comments)
        Me.CommentsTab.Controls.Add(Me.HaveComments)
        Me.CommentsTab.Location = New System.Drawing.Point(4, 23)
        Me.CommentsTab.Name = "CommentsTab"
        Me.CommentsTab.Size = New System.Drawing.Size(595, 537)
        Me.CommentsTab.TabIndex = 6
        Me.CommentsTab.Text = "Comments"
        Me.CommentsTab.UseVisualStyleBackColor = True
        '
        'Comments
        '
        Me.Comments.Location = New System.Drawing.Point(18, 17)
        Me.Comments.MaxLength = 32768
        Me.Comments.Multiline = True
        Me.Comments.Name = "Comments"
        Me.Comments.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.Comments.Size = New System.Drawing.Size(559, 245)
        Me.Comments.TabIndex = 96
        Me.Comments.Tag = "TextField"
        '
        'HaveComments
        '
        Me.HaveComments.Location = New System.Drawing.Point(406, 220)
        Me.HaveComments.Margin = New System.Windows.Forms.Padding(5)
        Me.HaveComments.MaxLength = 100
        Me.HaveComments.Name = "HaveComments"
        Me.HaveComments.Size = New System.Drawing.Size(82, 22)
        Me.HaveComments.TabIndex = 95
        Me.HaveComments.Tag = "TextField"
        Me.HaveComments.Visible = False
        '
        'RebuildFrame2
        '
        Me.RebuildFrame2.Controls.Add(Me.RebuildGrid)
        Me.RebuildFrame2.Controls.Add(Me.LabourBut)
        Me.RebuildFrame2.Controls.Add(Me.RemoveBut)
        Me.RebuildFrame2.Controls.Add(Me.BuyInBut)
        Me.RebuildFrame2.Controls.Add(Me.AddPartBut)
        Me.RebuildFrame2.Location = New System.Drawing.Point(640, 339)
        Me.RebuildFrame2.Name = "RebuildFrame2"
        Me.RebuildFrame2.Size = New System.Drawing.Size(568, 265)
        Me.RebuildFrame2.TabIndex = 128
        Me.RebuildFrame2.TabStop = False
        Me.RebuildFrame2.Text = "Rebuild parts && labour"
        '
        'RebuildGrid
        '
        Me.RebuildGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RebuildGrid.DefaultAutoGroupRow.Height = 19
        Me.RebuildGrid.DefaultCol.AllowMoving = False
        Me.RebuildGrid.DefaultRow.Height = 19
        Me.RebuildGrid.DefaultRow.NormalCellHeight = 19
        Me.RebuildGrid.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.RebuildGrid.Footer.Visible = True
        Me.RebuildGrid.Header.Height = 18
        Me.RebuildGrid.Location = New System.Drawing.Point(7, 21)
        Me.RebuildGrid.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.RebuildGrid.Name = "RebuildGrid"
        Me.RebuildGrid.RowMode = True
        Me.RebuildGrid.SingleClickEdit = True
        Me.RebuildGrid.Size = New System.Drawing.Size(554, 200)
        Me.RebuildGrid.TabIndex = 84
        '
        'LabourBut
        '
        Me.LabourBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LabourBut.Image = CType(resources.GetObject("LabourBut.Image"), System.Drawing.Image)
        Me.LabourBut.Location = New System.Drawing.Point(461, 227)
        Me.LabourBut.Name = "LabourBut"
        Me.LabourBut.Size = New System.Drawing.Size(100, 30)
        Me.LabourBut.TabIndex = 83
        Me.LabourBut.Text = "Labour"
        Me.LabourBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.LabourBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.LabourBut.UseVisualStyleBackColor = True
        '
        'RemoveBut
        '
        Me.RemoveBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.RemoveBut.Image = CType(resources.GetObject("RemoveBut.Image"), System.Drawing.Image)
        Me.RemoveBut.Location = New System.Drawing.Point(277, 227)
        Me.RemoveBut.Name = "RemoveBut"
        Me.RemoveBut.Size = New System.Drawing.Size(100, 30)
        Me.RemoveBut.TabIndex = 82
        Me.RemoveBut.Text = "Remove"
        Me.RemoveBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.RemoveBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.RemoveBut.UseVisualStyleBackColor = True
        '
        'BuyInBut
        '
        Me.BuyInBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.BuyInBut.Image = CType(resources.GetObject("BuyInBut.Image"), System.Drawing.Image)
        Me.BuyInBut.Location = New System.Drawing.Point(113, 227)
        Me.BuyInBut.Name = "BuyInBut"
        Me.BuyInBut.Size = New System.Drawing.Size(100, 30)
        Me.BuyInBut.TabIndex = 81
        Me.BuyInBut.Text = "Buy-In"
        Me.BuyInBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.BuyInBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.BuyInBut.UseVisualStyleBackColor = True
        '
        'AddPartBut
        '
        Me.AddPartBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.AddPartBut.Image = CType(resources.GetObject("AddPartBut.Image"), System.Drawing.Image)
        Me.AddPartBut.Location = New System.Drawing.Point(7, 227)
        Me.AddPartBut.Name = "AddPartBut"
        Me.AddPartBut.Size = New System.Drawing.Size(100, 30)
        Me.AddPartBut.TabIndex = 80
        Me.AddPartBut.Text = "Add part"
        Me.AddPartBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.AddPartBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.AddPartBut.UseVisualStyleBackColor = True
        '
        'RebuildFrame1
        '
        Me.RebuildFrame1.Controls.Add(Me.RebRecBut)
        Me.RebuildFrame1.Controls.Add(Me.CloseBut)
        Me.RebuildFrame1.Controls.Add(Me.ReopenBut)
        Me.RebuildFrame1.Controls.Add(Me.ClosedLabel)
        Me.RebuildFrame1.Controls.Add(Me.RebuildClosed)
        Me.RebuildFrame1.Controls.Add(Me.OpenedLabel)
        Me.RebuildFrame1.Controls.Add(Me.RebuildOpened)
        Me.RebuildFrame1.Location = New System.Drawing.Point(743, 279)
        Me.RebuildFrame1.Name = "RebuildFrame1"
        Me.RebuildFrame1.Size = New System.Drawing.Size(391, 54)
        Me.RebuildFrame1.TabIndex = 127
        Me.RebuildFrame1.TabStop = False
        Me.RebuildFrame1.Text = "Rebuild Job"
        '
        'RebRecBut
        '
        Me.RebRecBut.Image = CType(resources.GetObject("RebRecBut.Image"), System.Drawing.Image)
        Me.RebRecBut.Location = New System.Drawing.Point(205, 18)
        Me.RebRecBut.Name = "RebRecBut"
        Me.RebRecBut.Size = New System.Drawing.Size(27, 24)
        Me.RebRecBut.TabIndex = 81
        Me.RebRecBut.UseVisualStyleBackColor = True
        Me.RebRecBut.Visible = False
        '
        'CloseBut
        '
        Me.CloseBut.Image = CType(resources.GetObject("CloseBut.Image"), System.Drawing.Image)
        Me.CloseBut.Location = New System.Drawing.Point(247, 15)
        Me.CloseBut.Name = "CloseBut"
        Me.CloseBut.Size = New System.Drawing.Size(100, 30)
        Me.CloseBut.TabIndex = 80
        Me.CloseBut.Text = "Close"
        Me.CloseBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CloseBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.CloseBut.UseVisualStyleBackColor = True
        '
        'ReopenBut
        '
        Me.ReopenBut.Image = CType(resources.GetObject("ReopenBut.Image"), System.Drawing.Image)
        Me.ReopenBut.Location = New System.Drawing.Point(58, 15)
        Me.ReopenBut.Name = "ReopenBut"
        Me.ReopenBut.Size = New System.Drawing.Size(100, 30)
        Me.ReopenBut.TabIndex = 79
        Me.ReopenBut.Text = "Reopen"
        Me.ReopenBut.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ReopenBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ReopenBut.UseVisualStyleBackColor = True
        '
        'ClosedLabel
        '
        Me.ClosedLabel.Location = New System.Drawing.Point(220, 22)
        Me.ClosedLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.ClosedLabel.Name = "ClosedLabel"
        Me.ClosedLabel.Size = New System.Drawing.Size(66, 14)
        Me.ClosedLabel.TabIndex = 78
        Me.ClosedLabel.Text = "Closed"
        Me.ClosedLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'RebuildClosed
        '
        Me.RebuildClosed.Location = New System.Drawing.Point(296, 19)
        Me.RebuildClosed.Margin = New System.Windows.Forms.Padding(5)
        Me.RebuildClosed.MaxLength = 100
        Me.RebuildClosed.Name = "RebuildClosed"
        Me.RebuildClosed.Size = New System.Drawing.Size(82, 22)
        Me.RebuildClosed.TabIndex = 77
        Me.RebuildClosed.Tag = ""
        '
        'OpenedLabel
        '
        Me.OpenedLabel.Location = New System.Drawing.Point(40, 22)
        Me.OpenedLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.OpenedLabel.Name = "OpenedLabel"
        Me.OpenedLabel.Size = New System.Drawing.Size(66, 14)
        Me.OpenedLabel.TabIndex = 74
        Me.OpenedLabel.Text = "Opened"
        Me.OpenedLabel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'RebuildOpened
        '
        Me.RebuildOpened.Location = New System.Drawing.Point(115, 19)
        Me.RebuildOpened.Margin = New System.Windows.Forms.Padding(5)
        Me.RebuildOpened.MaxLength = 100
        Me.RebuildOpened.Name = "RebuildOpened"
        Me.RebuildOpened.Size = New System.Drawing.Size(82, 22)
        Me.RebuildOpened.TabIndex = 73
        Me.RebuildOpened.Tag = ""
        '
        'LocationID
        '
        Me.LocationID.Location = New System.Drawing.Point(444, -10)
        Me.LocationID.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.LocationID.MaxLength = 100
        Me.LocationID.Name = "LocationID"
        Me.LocationID.Size = New System.Drawing.Size(62, 22)
        Me.LocationID.TabIndex = 45
        Me.LocationID.Tag = "NumberField"
        Me.LocationID.Visible = False
        '
        'TaxCodeID
        '
        Me.TaxCodeID.Location = New System.Drawing.Point(236, -10)
        Me.TaxCodeID.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.TaxCodeID.MaxLength = 100
        Me.TaxCodeID.Name = "TaxCodeID"
        Me.TaxCodeID.Size = New System.Drawing.Size(62, 22)
        Me.TaxCodeID.TabIndex = 44
        Me.TaxCodeID.Tag = "NumberField"
        Me.TaxCodeID.Visible = False
        '
        'COGSAccountID
        '
        Me.COGSAccountID.Location = New System.Drawing.Point(376, -10)
        Me.COGSAccountID.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.COGSAccountID.MaxLength = 100
        Me.COGSAccountID.Name = "COGSAccountID"
        Me.COGSAccountID.Size = New System.Drawing.Size(62, 22)
        Me.COGSAccountID.TabIndex = 43
        Me.COGSAccountID.Tag = "NumberField"
        Me.COGSAccountID.Visible = False
        '
        'AccountID
        '
        Me.AccountID.Location = New System.Drawing.Point(306, -10)
        Me.AccountID.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.AccountID.MaxLength = 100
        Me.AccountID.Name = "AccountID"
        Me.AccountID.Size = New System.Drawing.Size(62, 22)
        Me.AccountID.TabIndex = 42
        Me.AccountID.Tag = "NumberField"
        Me.AccountID.Visible = False
        '
        'CategoryID
        '
        Me.CategoryID.Location = New System.Drawing.Point(166, -10)
        Me.CategoryID.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CategoryID.MaxLength = 100
        Me.CategoryID.Name = "CategoryID"
        Me.CategoryID.Size = New System.Drawing.Size(62, 22)
        Me.CategoryID.TabIndex = 41
        Me.CategoryID.Tag = "NumberField"
        Me.CategoryID.Visible = False
        '
        'PartID
        '
        Me.PartID.Location = New System.Drawing.Point(92, -10)
        Me.PartID.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PartID.MaxLength = 100
        Me.PartID.Name = "PartID"
        Me.PartID.Size = New System.Drawing.Size(62, 22)
        Me.PartID.TabIndex = 40
        Me.PartID.Tag = "AutoField"
        Me.PartID.Visible = False
        '
        'PartNumber
        '
        Me.PartNumber.Location = New System.Drawing.Point(467, 14)
        Me.PartNumber.Margin = New System.Windows.Forms.Padding(5)
        Me.PartNumber.MaxLength = 100
        Me.PartNumber.Name = "PartNumber"
        Me.PartNumber.Size = New System.Drawing.Size(148, 22)
        Me.PartNumber.TabIndex = 3
        Me.PartNumber.Tag = "TextField"
        '
        'PartNumberLabel
        '
        Me.PartNumberLabel.AutoSize = True
        Me.PartNumberLabel.Location = New System.Drawing.Point(388, 17)
        Me.PartNumberLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.PartNumberLabel.Name = "PartNumberLabel"
        Me.PartNumberLabel.Size = New System.Drawing.Size(75, 14)
        Me.PartNumberLabel.TabIndex = 2
        Me.PartNumberLabel.Text = "Part number"
        '
        'Part
        '
        Me.Part.Location = New System.Drawing.Point(46, 14)
        Me.Part.Margin = New System.Windows.Forms.Padding(5)
        Me.Part.MaxLength = 100
        Me.Part.Name = "Part"
        Me.Part.Size = New System.Drawing.Size(331, 22)
        Me.Part.TabIndex = 1
        Me.Part.Tag = "TextField"
        '
        'PartLabel
        '
        Me.PartLabel.AutoSize = True
        Me.PartLabel.Location = New System.Drawing.Point(14, 17)
        Me.PartLabel.Margin = New System.Windows.Forms.Padding(5)
        Me.PartLabel.Name = "PartLabel"
        Me.PartLabel.Size = New System.Drawing.Size(29, 14)
        Me.PartLabel.TabIndex = 0
        Me.PartLabel.Text = "Part"
        '
        'IsSystem
        '
        Me.IsSystem.AutoSize = True
        Me.IsSystem.Location = New System.Drawing.Point(640, 16)
        Me.IsSystem.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.IsSystem.Name = "IsSystem"
        Me.IsSystem.Size = New System.Drawing.Size(66, 18)
        Me.IsSystem.TabIndex = 46
        Me.IsSystem.Tag = "CheckField"
        Me.IsSystem.Text = "System"
        Me.IsSystem.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.IsSystem.UseVisualStyleBackColor = True
        Me.IsSystem.Visible = False
        '
        'PrefSupplierID
        '
        Me.PrefSupplierID.Location = New System.Drawing.Point(514, -10)
        Me.PrefSupplierID.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.PrefSupplierID.MaxLength = 100
        Me.PrefSupplierID.Name = "PrefSupplierID"
        Me.PrefSupplierID.Size = New System.Drawing.Size(62, 22)
        Me.PrefSupplierID.TabIndex = 48
        Me.PrefSupplierID.Tag = "NumberField"
        Me.PrefSupplierID.Visible = False
        '
        'HaveAlt
        '
        Me.HaveAlt.Location = New System.Drawing.Point(640, 87)
        Me.HaveAlt.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.HaveAlt.MaxLength = 100
        Me.HaveAlt.Name = "HaveAlt"
        Me.HaveAlt.Size = New System.Drawing.Size(62, 22)
        Me.HaveAlt.TabIndex = 49
        Me.HaveAlt.Tag = "NumberField"
        Me.HaveAlt.Visible = False
        '
        'RebuildJobID
        '
        Me.RebuildJobID.Location = New System.Drawing.Point(640, 116)
        Me.RebuildJobID.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.RebuildJobID.MaxLength = 100
        Me.RebuildJobID.Name = "RebuildJobID"
        Me.RebuildJobID.Size = New System.Drawing.Size(62, 22)
        Me.RebuildJobID.TabIndex = 50
        Me.RebuildJobID.Tag = "NumberField"
        Me.RebuildJobID.Visible = False
        '
        'AltPartID
        '
        Me.AltPartID.Location = New System.Drawing.Point(640, 144)
        Me.AltPartID.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.AltPartID.MaxLength = 100
        Me.AltPartID.Name = "AltPartID"
        Me.AltPartID.Size = New System.Drawing.Size(62, 22)
        Me.AltPartID.TabIndex = 51
        Me.AltPartID.Tag = "NumberField"
        Me.AltPartID.Visible = False
        '
        'AltPartID2
        '
        Me.AltPartID2.Location = New System.Drawing.Point(640, 172)
        Me.AltPartID2.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.AltPartID2.MaxLength = 100
        Me.AltPartID2.Name = "AltPartID2"
        Me.AltPartID2.Size = New System.Drawing.Size(62, 22)
        Me.AltPartID2.TabIndex = 52
        Me.AltPartID2.Tag = "NumberField"
        Me.AltPartID2.Visible = False
        '
        'AltPartID3
        '
        Me.AltPartID3.Location = New System.Drawing.Point(640, 200)
        Me.AltPartID3.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.AltPartID3.MaxLength = 100
        Me.AltPartID3.Name = "AltPartID3"
        Me.AltPartID3.Size = New System.Drawing.Size(62, 22)
        Me.AltPartID3.TabIndex = 53
        Me.AltPartID3.Tag = "NumberField"
        Me.AltPartID3.Visible = False
        '
        'AltPartID4
        '
        Me.AltPartID4.Location = New System.Drawing.Point(640, 228)
        Me.AltPartID4.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.AltPartID4.MaxLength = 100
        Me.AltPartID4.Name = "AltPartID4"
        Me.AltPartID4.Size = New System.Drawing.Size(62, 22)
        Me.AltPartID4.TabIndex = 54
        Me.AltPartID4.Tag = "NumberField"
        Me.AltPartID4.Visible = False
        '
        'AltPartID5
        '
        Me.AltPartID5.Location = New System.Drawing.Point(640, 256)
        Me.AltPartID5.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.AltPartID5.MaxLength = 100
        Me.AltPartID5.Name = "AltPartID5"
        Me.AltPartID5.Size = New System.Drawing.Size(62, 22)
        Me.AltPartID5.TabIndex = 55
        Me.AltPartID5.Tag = "NumberField"
        Me.AltPartID5.Visible = False
        '
        'AltPartID6
        '
        Me.AltPartID6.Location = New System.Drawing.Point(640, 284)
        Me.AltPartID6.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.AltPartID6.MaxLength = 100
        Me.AltPartID6.Name = "AltPartID6"
        Me.AltPartID6.Size = New System.Drawing.Size(62, 22)
        Me.AltPartID6.TabIndex = 56
        Me.AltPartID6.Tag = "NumberField"
        Me.AltPartID6.Visible = False
        '
        'OKBut
        '
        Me.OKBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.OKBut.Image = CType(resources.GetObject("OKBut.Image"), System.Drawing.Image)
        Me.OKBut.Location = New System.Drawing.Point(1236, 622)
        Me.OKBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.OKBut.Name = "OKBut"
        Me.OKBut.Size = New System.Drawing.Size(78, 67)
        Me.OKBut.TabIndex = 7
        Me.OKBut.TabStop = False
        Me.OKBut.Text = "OK"
        Me.OKBut.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.OKBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.OKBut.UseMnemonic = False
        Me.OKBut.UseVisualStyleBackColor = True
        '
        'CancelBut
        '
        Me.CancelBut.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CancelBut.Image = CType(resources.GetObject("CancelBut.Image"), System.Drawing.Image)
        Me.CancelBut.Location = New System.Drawing.Point(13, 622)
        Me.CancelBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CancelBut.Name = "CancelBut"
        Me.CancelBut.Size = New System.Drawing.Size(78, 67)
        Me.CancelBut.TabIndex = 4
        Me.CancelBut.TabStop = False
        Me.CancelBut.Text = "Cancel"
        Me.CancelBut.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CancelBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CancelBut.UseMnemonic = False
        Me.CancelBut.UseVisualStyleBackColor = True
        '
        'CopyBut
        '
        Me.CopyBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.CopyBut.Image = CType(resources.GetObject("CopyBut.Image"), System.Drawing.Image)
        Me.CopyBut.Location = New System.Drawing.Point(699, 622)
        Me.CopyBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.CopyBut.Name = "CopyBut"
        Me.CopyBut.Size = New System.Drawing.Size(78, 67)
        Me.CopyBut.TabIndex = 6
        Me.CopyBut.Text = "Copy"
        Me.CopyBut.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.CopyBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.CopyBut.UseVisualStyleBackColor = True
        '
        'ItemSalesBut
        '
        Me.ItemSalesBut.Anchor = System.Windows.Forms.AnchorStyles.Bottom
        Me.ItemSalesBut.Image = CType(resources.GetObject("ItemSalesBut.Image"), System.Drawing.Image)
        Me.ItemSalesBut.Location = New System.Drawing.Point(548, 622)
        Me.ItemSalesBut.Margin = New System.Windows.Forms.Padding(4, 3, 4, 3)
        Me.ItemSalesBut.Name = "ItemSalesBut"
        Me.ItemSalesBut.Size = New System.Drawing.Size(78, 67)
        Me.ItemSalesBut.TabIndex = 5
        Me.ItemSalesBut.Text = "Item sales"
        Me.ItemSalesBut.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ItemSalesBut.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageAboveText
        Me.ItemSalesBut.UseVisualStyleBackColor = True
        '
        'Quantity
        '
        Me.Quantity.AutoSize = True
        Me.Quantity.Location = New System.Drawing.Point(1164, 121)
        Me.Quantity.Name = "Quantity"
        Me.Quantity.Size = New System.Drawing.Size(54, 14)
        Me.Quantity.TabIndex = 131
        Me.Quantity.Tag = "SingleField"
        Me.Quantity.Text = "Quantity"
        Me.Quantity.Visible = False
        '
        'TotalValue
        '
        Me.TotalValue.AutoSize = True
        Me.TotalValue.Location = New System.Drawing.Point(1164, 152)
        Me.TotalValue.Name = "TotalValue"
        Me.TotalValue.Size = New System.Drawing.Size(65, 14)
        Me.TotalValue.TabIndex = 132
        Me.TotalValue.Tag = "MoneyField"
        Me.TotalValue.Text = "TotalValue"
        Me.TotalValue.Visible = False
        '
        'Allocated
        '
        Me.Allocated.AutoSize = True
        Me.Allocated.Location = New System.Drawing.Point(1164, 185)
        Me.Allocated.Name = "Allocated"
        Me.Allocated.Size = New System.Drawing.Size(57, 14)
        Me.Allocated.TabIndex = 133
        Me.Allocated.Tag = "SingleField"
        Me.Allocated.Text = "Allocated"
        Me.Allocated.Visible = False
        '
        'OnOrder
        '
        Me.OnOrder.AutoSize = True
        Me.OnOrder.Location = New System.Drawing.Point(1164, 218)
        Me.OnOrder.Name = "OnOrder"
        Me.OnOrder.Size = New System.Drawing.Size(54, 14)
        Me.OnOrder.TabIndex = 134
        Me.OnOrder.Tag = "SingleField"
        Me.OnOrder.Text = "OnOrder"
        Me.OnOrder.Visible = False
        '
        'PartDetailsForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1327, 701)
        Me.Controls.Add(Me.OnOrder)
        Me.Controls.Add(Me.Allocated)
        Me.Controls.Add(Me.TotalValue)
        Me.Controls.Add(Me.Quantity)
        Me.Controls.Add(Me.ItemSalesBut)
        Me.Controls.Add(Me.CopyBut)
        Me.Controls.Add(Me.OKBut)
        Me.Controls.Add(Me.CancelBut)
        Me.Controls.Add(Me.AltPartID6)
        Me.Controls.Add(Me.AltPartID5)
        Me.Controls.Add(Me.AltPartID4)
        Me.Controls.Add(Me.RebuildFrame2)
        Me.Controls.Add(Me.AltPartID3)
        Me.Controls.Add(Me.RebuildFrame1)
        Me.Controls.Add(Me.AltPartID2)
        Me.Controls.Add(Me.AltPartID)
        Me.Controls.Add(Me.RebuildJobID)
        Me.Controls.Add(Me.HaveAlt)
        Me.Controls.Add(Me.PrefSupplierID)
        Me.Controls.Add(Me.IsSystem)
        Me.Controls.Add(Me.LocationID)
        Me.Controls.Add(Me.TaxCodeID)
        Me.Controls.Add(Me.COGSAccountID)
        Me.Controls.Add(Me.AccountID)
        Me.Controls.Add(Me.CategoryID)
        Me.Controls.Add(Me.PartID)
        Me.Controls.Add(Me.PartNumber)
        Me.Controls.Add(Me.PartNumberLabel)
        Me.Controls.Add(Me.Part)
        Me.Controls.Add(Me.PartLabel)
        Me.Controls.Add(Me.PartTab)
        Me.Font = New System.Drawing.Font("Tahoma", 9.0!)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "PartDetailsForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Part details"
        Me.PartTab.ResumeLayout(False)
        Me.DetailsTab.ResumeLayout(False)
        Me.DetailsTab.PerformLayout()
        Me.AltFrame.ResumeLayout(False)
        Me.AltFrame.PerformLayout()
        Me.LocationPanel.ResumeLayout(False)
        Me.LocationPanel.PerformLayout()
        Me.SKUClassFrame.ResumeLayout(False)
        Me.SKUClassFrame.PerformLayout()
        Me.COGSPanel.ResumeLayout(False)
        Me.COGSPanel.PerformLayout()
        Me.TaxPanel.ResumeLayout(False)
        Me.TaxPanel.PerformLayout()
        Me.PriceFrame.ResumeLayout(False)
        Me.PriceFrame.PerformLayout()
        Me.StockFrame.ResumeLayout(False)
        Me.StockFrame.PerformLayout()
        Me.PurchasingTab.ResumeLayout(False)
        Me.DatePanel.ResumeLayout(False)
        Me.DatePanel.PerformLayout()
        CType(Me.PurchaseGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SalesTab.ResumeLayout(False)
        Me.SalesTab.PerformLayout()
        CType(Me.LastSalesGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.AdjustmentsTab.ResumeLayout(False)
        CType(Me.AdjGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.AllocationsTab.ResumeLayout(False)
        CType(Me.AllocGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.OrdersTab.ResumeLayout(False)
        CType(Me.OrderGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.CommentsTab.ResumeLayout(False)
        Me.CommentsTab.PerformLayout()
        Me.RebuildFrame2.ResumeLayout(False)
        CType(Me.RebuildGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.RebuildFrame1.ResumeLayout(False)
        Me.RebuildFrame1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
