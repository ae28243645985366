''' <summary>
''' Reports, part 1 (receivables, sales, purchases, inventory, payables, tax, transactions): each
''' runs from the Reports menu with its criteria on rows of the local database and shows them in the
''' viewer and in a PDF.
''' </summary>
<Collection("Program")>
Public Class ReportTests
    ' The rows the reports read: a closed invoice of a service line and a part line, a receipt and a
    ' supplier bill on 10 March 2025, posted by the program's own routines.
    Private Const Day As Integer = 20250310
    ''' <summary>
    ''' The IDs are Shared because xUnit makes a new class instance for each test. Data fills them
    ''' once and every later test reuses the same rows.
    ''' </summary>
    Private Shared ClientID, VehicleID, CatID, TaxID, ServiceID, PartID, SupplierID, SourceID, PromotionID, JobID, PaymentID, BillID As Integer

    ''' <summary>
    ''' The range 1–31 March 2025 contains Day, 10 March.
    ''' </summary>
    Private Shared ReadOnly March As Action(Of ReportOptionsForm) = Sub(RO)
                                                                       RO.StartDate.Text = "01/03/25"
                                                                       RO.EndDate.Text = "31/03/25"
                                                                   End Sub

    ''' <summary>
    ''' The order of steps matters. The tax code, category and supplier must exist before the
    ''' service and part that refer to them. Both job lines must exist before TransactionJob posts
    ''' the job. The receipt and the bill follow the invoice.
    ''' </summary>
    Private Shared Sub Data()
        ' A nonzero JobID means the rows already exist, so only the first test that calls Data
        ' adds them.
        If JobID <> 0 Then Exit Sub
        CatID = Add("Categories", "Category", "Cat33", "FullCategory", "Cat33")
        ' This rate of 0.1 is the 10% behind every tax figure below.
        TaxID = Add("TaxCodes", "TaxCode", "T33", "Description", "Tax 33", "Rate", 0.1, "AccountID", Acc_TPG)
        ClientID = Add("Clients", "FirstName", "Zoe", "ClientCompany", "Rpt33Co", "FullClientCompany", "Rpt33Co Zoe", "PaymentTerms", "30 days")
        VehicleID = NewVehicle(ClientID, "RPT33", "Make", "Holden", "Model", "Astra")
        SourceID = Add("Sources", "Source", "Src33")
        SupplierID = NewSupplier("Sup33")
        PromotionID = Add("Promotions", "Promotion", "Promo33", "Code", "PR33")
        ServiceID = Add("Services", "Service", "Svc33 tune", "Code", "S33", "AccountID", Acc_Labour, "TaxCodeID", TaxID, "CategoryID", CatID, "Price1", 100)
        ' 5 on hand at a cost of 10 gives the TotalValue of 50. MinimumStock 10 and MaximumStock
        ' 20 bound the stock reports, and PrefSupplierID is the supplier the reorder report names.
        PartID = Add("Parts", "Part", "Filter33", "PartNumber", "P33", "PartType", "Inventory", "AccountID", Acc_Parts, "COGSAccountID", Acc_COGS, "TaxCodeID", TaxID, "CategoryID", CatID,
                     "Quantity", 5, "TotalValue", 50, "Cost", 10, "Price1", 25, "MinimumStock", 10, "MaximumStock", 20, "PrefSupplierID", SupplierID)
        ' The totals are the sum of the two lines added next: ex 100 + 50 = 150, tax 10 + 5 = 15,
        ' inc 110 + 55 = 165.
        JobID = Add("Jobs", "ClientID", ClientID, "VehicleID", VehicleID, "JobType", "Charge", "OpenedDate", Day, "ClosedDate", Day, "JobTotalEx", 150, "JobTaxAmt", 15, "JobTotalInc", 165,
                    "SourceID", SourceID, "Salesperson", "Sal33", "OrderNumber", "Ord33", "PromotionID", PromotionID, "VehicleOdo", 123456)
        ' This is the service line: 100 ex plus 10 tax gives 110. It is flagged Main and UpSell.
        Add("JobItems", "JobID", JobID, "ServiceID", ServiceID, "ServiceAmt", 100, "ServiceTax", 10, "TotalEx", 100, "TaxAmt", 10, "TotalInc", 110, "TaxCodeID", TaxID, "TaxRate", 0.1, "Qty", 1, "UnitPrice", 50, "Sequence", 1, "Main", 1, "UpSell", 1)
        ' This is the part line: 2 at 25 gives 50 ex, with 5 tax, 55 inc.
        Add("JobItems", "JobID", JobID, "ServiceID", ServiceID, "PartID", PartID, "Qty", 2, "UnitPrice", 25, "TotalEx", 50, "TaxAmt", 5, "TotalInc", 55, "TV", 20, "TaxCodeID", TaxID, "TaxRate", 0.1, "Sequence", 2)
        Assert.True(Ui(Function() TransactionJob(JobID)), "TransactionJob: " & SeenText())
        ' The nested Add creates the user, and its returned ID becomes WhoID for the viewing.
        Add("JRV", "JobID", JobID, "JobValue", 165, "ViewDT", New Date(2025, 3, 10, 9, 30, 0), "WhoID", Add("Users", "Username", "Viewer33"))
        ' A receipt of 50 against the job, recorded as "Rcpt33".
        PaymentID = Add("Payments", "ClientID", ClientID, "JobID", JobID, "PaymentDate", Day, "PaymentAmount", 50, "MediaTypeID", 1, "AccountID", Acc_UF, "Record", "Rcpt33")
        Assert.True(Ui(Function() TransactionReceipt(PaymentID)), "TransactionReceipt: " & SeenText())
        ' Day + 20 is 20250330. Plain integer addition stays a valid date only because it stays
        ' inside March.
        BillID = Add("POs", "SupplierID", SupplierID, "POType", "B", "PODate", Day, "DueDate", Day + 20, "PORef", "Bill33", "POTotalEx", 100, "POTaxAmt", 10, "POTotalInc", 110)
        ' 4 received at 25 gives 100 ex, 10 tax, 110 inc, matching the bill's totals.
        Add("POItems", "POID", BillID, "PartID", PartID, "Qty", 4, "UnitPrice", 25, "TotalEx", 100, "TaxAmt", 10, "TotalInc", 110, "TaxCodeID", TaxID, "TaxRate", 0.1, "Received", 4)
        Assert.True(Ui(Function() TransactionPO(BillID)), "TransactionPO: " & SeenText())
    End Sub

    ' ----- Accounts receivable -----

    <Fact>
    Public Sub OpenInvoicesByClientListsTheUnpaidInvoice()
        Data()
        Dim DT = ReportShows("Open invoices by client", "01_OpenInvoices", "Rpt33Co")
        ' Client cells hold more than the company name, so Contains is used. First throws when no
        ' row matches, which fails the test.
        Dim R = DT.Rows.Cast(Of DataRow).First(Function(x) CStr(x("Client")).Contains("Rpt33Co"))
        ' The invoice number shown is the job ID.
        Assert.Equal(CStr(JobID), CStr(R("InvNo")))
        Assert.Equal("Ord33", CStr(R("OrderNo")))
        Assert.Equal(165D, CDec(R("Balance")))
    End Sub

    <Fact>
    Public Sub ReceivablesAgingSummaryAgesWhatTheClientOwes()
        Data()
        Dim DT = ReportShows("Receivables aging summary", "02_AgingSummary", "Rpt33Co", March)
        Dim R = DT.Rows.Cast(Of DataRow).First(Function(x) CStr(x("Client")).Contains("Rpt33Co"))
        ' The client owes 165 − 50 receipt = 115, all of it in Current.
        Assert.Equal(115D, CDec(R("Current")))
    End Sub

    <Fact>
    Public Sub InvoiceSummaryShowsTheInvoiceOfThePeriod()
        Data()
        Dim DT = ReportShows("Invoice summary", "03_InvoiceSummary", "RPT33", March)
        Dim R = DT.Rows.Cast(Of DataRow).First(Function(x) CStr(x("Rego")) = "RPT33")
        ' Labour is the 100 service line and Parts the 50 part line.
        Assert.Equal(100D, CDec(R("Labour")))
        Assert.Equal(50D, CDec(R("Parts")))
    End Sub

    <Fact>
    Public Sub ReceiptsReportShowsTheReceipt()
        Data()
        Dim DT = ReportShows("Receipts report", "04_Receipts", "Rcpt33", March)
        Assert.Equal(50D, CDec(DT.Rows.Cast(Of DataRow).First(Function(x) CStr(x("Record")) = "Rcpt33")("Amount")))
    End Sub

    <Fact>
    Public Sub ClientActivityReportShowsTheClientsInvoicesAndPayments()
        Data()
        ' The invoice table is checked through ReportShows. The same run also stages
        ' "95_ClientActivityPayments", which is read next for the receipt.
        ReportShows("Client activity report", "95_ClientActivityInvoices", "Svc33 tune", Sub(RO)
                                                                                          March(RO)
                                                                                          ' The client is chosen by typing its ID into
                                                                                          ' SpecificClientID.
                                                                                          RO.SpecificClientID.Text = CStr(ClientID)
                                                                                      End Sub)
        Assert.Contains("Rcpt33", String.Join(",", Staged("95_ClientActivityPayments").Rows.Cast(Of DataRow).Select(Function(x) x("Record"))))
    End Sub

    <Fact>
    Public Sub ReportDateRangesThatCannotBeReadAreRefused()
        Data()
        ' Seen is counted first so that only the messages raised by this run, Seen.Skip(N), are
        ' searched.
        Dim N = Seen.Count
        Assert.Null(RunReport("Receipts report", Sub(RO)
                                                     RO.StartDate.Text = "01/03/25"
                                                     ' Month 13 cannot be read as a date, so the run is
                                                     ' refused and returns Nothing.
                                                     RO.EndDate.Text = "31/13/25"
                                                 End Sub))
        Assert.Contains("Invalid start and/or end date.", String.Join(vbLf, Seen.Skip(N)))
        ' The refused run leaves its options window open, and it is closed here so that no options
        ' window is left open for later tests.
        Ui(Sub() Opened(Of ReportOptionsForm)().Close())
        ' A range that ends before it starts is taken as it is (the code has no message for it):
        ' the report covers no day, so the receipt of 10 March is not in it.
        N = Seen.Count
        Dim V = RunReport("Receipts report", Sub(RO)
                                                 RO.StartDate.Text = "31/03/25"
                                                 RO.EndDate.Text = "01/03/25"
                                             End Sub)
        Assert.Contains("For the period 31/03/25 to 01/03/25.", V)
        Assert.DoesNotContain("Rcpt33", V)
        ' An empty Seen.Skip(N) shows the reversed range raised no message at all.
        Assert.Empty(Seen.Skip(N))
    End Sub

    <Fact>
    Public Sub LastWeekRunsFromMondayToSunday()
        ' DayOfWeek runs from Sunday = 0 to Saturday = 6, so (d + 6) Mod 7 is the number of days
        ' since Monday, and 7 more steps back a week. On a Wednesday, (3 + 6) Mod 7 = 2, giving
        ' today − 9; on a Sunday, 6, giving today − 13.
        Dim Monday = Date.Today.AddDays(-((Date.Today.DayOfWeek + 6) Mod 7) - 7)
        Dim V = RunReport("Receipts report", Sub(RO) RO.DateCombo.Text = "Last week")
        ' The expected dates use dd/MM/yy, the same format as the period heading.
        Assert.Contains("For the period " & Monday.ToString("dd/MM/yy") & " to " & Monday.AddDays(6).ToString("dd/MM/yy") & ".", V)
    End Sub

    <Fact>
    Public Sub ClientActivityReportWithoutAClientSaysSo()
        Dim N = Seen.Count
        ' No client is set, so the run is refused with a message.
        Assert.Null(RunReport("Client activity report"))
        Assert.Contains("You have not chosen a client.", String.Join(vbLf, Seen.Skip(N)))
        Ui(Sub() Opened(Of ReportOptionsForm)().Close())
    End Sub

    ' ----- Sales -----

    <Fact>
    Public Sub ServiceSalesSummaryTotalsEachService()
        Data()
        Dim DT = ReportShows("Service sales summary", "05_SalesSummary", "Svc33 tune", March)
        Dim R = DT.Rows.Cast(Of DataRow).First(Function(x) CStr(x("Service")) = "Svc33 tune")
        ' Count is 1 job. Tax is 15 = 10 service + 5 part.
        Assert.Equal(1, CInt(R("Count")))
        Assert.Equal(100D, CDec(R("Labour")))
        Assert.Equal(50D, CDec(R("Parts")))
        Assert.Equal(15D, CDec(R("Tax")))
    End Sub

    <Fact>
    Public Sub ItemSalesSummaryTotalsEachPart()
        Data()
        Dim DT = ReportShows("Item sales summary", "70_SalesItem", "Filter33", March)
        Dim R = DT.Rows.Cast(Of DataRow).First(Function(x) CStr(x("Description")) = "Filter33")
        ' The part sold 2 at 25, giving Amount 50, grouped under its category Cat33.
        Assert.Equal(2.0, CDbl(R("Qty")))
        Assert.Equal(50D, CDec(R("Amount")))
        Assert.Equal("Cat33", CStr(R("Grouping")))
    End Sub

    <Fact>
    Public Sub SalesDetailByInvoiceGroupsTheLinesByJob()
        Data()
        Dim DT = ReportShows("Sales detail by invoice", "06_SalesInvoice", "Filter33", Sub(RO)
                                                                                          March(RO)
                                                                                          ' This box must be checked for the March range to
                                                                                          ' apply to this report.
                                                                                          RO.SalesDetailInvoiceDateRange.Checked = True
                                                                                      End Sub)
        Dim R = DT.Rows.Cast(Of DataRow).First(Function(x) CStr(x("Description")) = "Filter33")
        ' Grouping is "Job " followed by the job ID.
        Assert.Equal("Job " & JobID, CStr(R("Grouping")))
        Assert.Equal("RPT33", CStr(R("Rego")))
    End Sub

    <Fact>
    Public Sub SalesDetailByDateGroupsTheLinesByDay()
        Data()
        Dim DT = ReportShows("Sales detail by date", "06_SalesInvoice", "Svc33 tune", March)
        ' Lines grouped by day carry the day as dd/MM/yy.
        Assert.Equal("10/03/25", CStr(DT.Rows.Cast(Of DataRow).First(Function(x) CStr(x("Description")) = "Svc33 tune")("Grouping")))
    End Sub

    <Fact>
    Public Sub SalesDetailByClientGroupsTheLinesByClient()
        Data()
        Dim DT = ReportShows("Sales detail by client", "06_SalesInvoice", "Filter33", March)
        ' The client grouping reads company, comma, first name.
        Assert.Equal("Rpt33Co, Zoe", CStr(DT.Rows.Cast(Of DataRow).First(Function(x) CStr(x("Description")) = "Filter33")("Grouping")))
    End Sub

    <Fact>
    Public Sub JobSummaryShowsTheJob()
        Data()
        Dim DT = ReportShows("Job summary", "86_JobSummary", "RPT33", March)
        Assert.Equal(CStr(JobID), CStr(DT.Rows.Cast(Of DataRow).First(Function(x) CStr(x("Rego")) = "RPT33")("JobNo")))
    End Sub

    <Fact>
    Public Sub AdjustmentsListTheDeletedJob()
        ' The adjustment names job 33033, which is not a job added here. It needs no Data rows,
        ' and its Value of 80 is expected back as −80.
        Add("Adjustments", "AdjType", "Job deletion", "TheDate", Day, "JobID", 33033, "Value", 80, "Who", "Adj33", "Why", "mistake")
        Dim DT = ReportShows("Adjustments", "08_Adjustments", "Job #33033", March)
        Dim R = DT.Rows.Cast(Of DataRow).First(Function(x) CStr(x("What")) = "Job #33033")
        ' The AdjType "Job deletion" is shown under the group label "Job deletions".
        Assert.Equal("Job deletions", CStr(R("AdjType")))
        Assert.Equal(-80D, CDec(R("Difference")))
    End Sub

    <Fact>
    Public Sub PromotionResponseShowsTheJobsOfEachPromotion()
        Data()
        Dim DT = ReportShows("Promotion response", "79_Promotion", "Promo33", Sub(RO)
                                                                                March(RO)
                                                                                RO.DetailFull.Checked = True
                                                                            End Sub)
        ' The full detail lists jobs in "79_Promotion"; the summary below is read from
        ' "79_PromotionSummary".
        Assert.Equal(CStr(JobID), CStr(DT.Rows.Cast(Of DataRow).First(Function(x) CStr(x("Promotion")) = "Promo33")("JobNo")))
        DT = ReportShows("Promotion response", "79_PromotionSummary", "Promo33", Sub(RO)
                                                                                       March(RO)
                                                                                       RO.DetailSummary.Checked = True
                                                                                   End Sub)
        Assert.Equal(1, CInt(DT.Rows.Cast(Of DataRow).First(Function(x) CStr(x("Promotion")) = "Promo33")("Jobs")))
    End Sub

    <Fact>
    Public Sub UpSellReportSplitsUpSellFromOtherWork()
        Data()
        Dim DT = ReportShows("Up-sell report", "81_UpSell", "RPT33", March)
        Dim Mine = DT.Rows.Cast(Of DataRow).Where(Function(x) CStr(x("InvNo")) = CStr(JobID)).ToList()
        Assert.Equal(2, Mine.Count)
        ' Each line of the job gives a row. A DBNull Labour counts as 0, so the sum of 100 comes
        ' from the service line alone.
        Assert.Equal(100D, Mine.Sum(Function(x) If(IsDBNull(x("Labour")), 0D, CDec(x("Labour")))))
    End Sub

    <Fact>
    Public Sub ExceptionReportShowsTheJobMargin()
        Data()
        Dim DT = ReportShows("Exception report", "83_Exception", "RPT33", Sub(RO)
                                                                              March(RO)
                                                                              ' JobPartBoth is checked so that part rows appear;
                                                                              ' the part shows under its part number P33.
                                                                              RO.JobPartBoth.Checked = True
                                                                          End Sub)
        Assert.Contains(DT.Rows.Cast(Of DataRow), Function(x) CStr(x("RegoPart")) = "P33")
    End Sub

    <Fact>
    Public Sub SalesPerformanceCountsTheServicesOfEachDay()
        Data()
        Dim DT = ReportShows("Sales performance", "106_Performance", "Svc33 tune", March)
        Assert.Equal(1, CInt(DT.Rows.Cast(Of DataRow).First(Function(x) CStr(x("TypeDesc")) = "Svc33 tune")("Number")))
    End Sub

    <Fact>
    Public Sub SalesPerformanceWithoutAnEndDateSaysSo()
        Dim N = Seen.Count
        Assert.Null(RunReport("Sales performance", Sub(RO)
                                                        RO.StartDate.Text = "01/03/25"
                                                        ' A blank end date refuses the run.
                                                        RO.EndDate.Text = ""
                                                    End Sub))
        Assert.Contains("You must specify a starting and ending date for this report.", String.Join(vbLf, Seen.Skip(N)))
    End Sub

    <Fact>
    Public Sub ClientSpendReportRanksTheClients()
        Data()
        ' Spend is the invoice's 165 including tax.
        Assert.Equal(165D, CDec(ReportShows("Client spend report", "112_ClientSpend", "Rpt33Co", March).Rows.Cast(Of DataRow).First(Function(x) CStr(x("Client")).Contains("Rpt33Co"))("Spend")))
    End Sub

    <Fact>
    Public Sub VehicleServiceDetailReportShowsTheServiceOnTheVehicle()
        Data()
        Dim DT = ReportShows("Vehicle service detail report", "116_ServiceDetail", "RPT33", March)
        Dim R = DT.Rows.Cast(Of DataRow).First(Function(x) CStr(x("Rego")) = "RPT33")
        Assert.Equal(2.0, CDbl(R("Hours")))
        Assert.Equal(50D, CDec(R("Parts")))
    End Sub

    <Fact>
    Public Sub ProfitReportViewingsShowWhoViewed()
        Data()
        Assert.Equal(CStr(JobID), CStr(ReportShows("Profit report viewings", "123_JRV", "Viewer33", March).Rows.Cast(Of DataRow).First(Function(x) CStr(x("Who")) = "Viewer33")("JobID")))
    End Sub

    <Fact>
    Public Sub ServiceSalesByClientShowsTheClientsServices()
        Data()
        Dim DT = ReportShows("Service sales by client", "125_ServiceSalesClient", "Rpt33Co", March)
        Assert.Equal(100D, CDec(DT.Rows.Cast(Of DataRow).First(Function(x) CStr(x("Client")).Contains("Rpt33Co"))("Labour")))
    End Sub

    <Fact>
    Public Sub SalesByServiceShowsEachJobOfTheService()
        Data()
        Dim DT = ReportShows("Sales by service", "127_ServiceSales", "Svc33 tune", March)
        ' MakeModel joins the vehicle's Make and Model.
        Assert.Equal("Holden Astra", CStr(DT.Rows.Cast(Of DataRow).First(Function(x) CStr(x("Service")) = "Svc33 tune")("MakeModel")))
    End Sub

    <Fact>
    Public Sub SalesByServiceCategoryTotalsEachService()
        Data()
        Dim DT = ReportShows("Sales by service category", "128_ServiceSalesCategory", "Cat33", March)
        ' The category total for Parts is the 50 part line.
        Assert.Equal(50D, CDec(DT.Rows.Cast(Of DataRow).First(Function(x) CStr(x("Category")) = "Cat33")("Parts")))
    End Sub

    ' ----- Purchases -----

    <Fact>
    Public Sub ItemPurchaseDetailListsTheBilledPart()
        Data()
        Dim DT = ReportShows("Item purchase detail", "09_ItemPurchases", "Bill33", March)
        Dim R = DT.Rows.Cast(Of DataRow).First(Function(x) CStr(x("PORef")) = "Bill33")
        ' POType "B" is shown as "Bill".
        Assert.Equal("Bill", CStr(R("POType")))
        ' Item reads part number, dash, part name.
        Assert.Equal("P33 - Filter33", CStr(R("Item")))
    End Sub

    <Fact>
    Public Sub SupplierPurchaseDetailListsTheSuppliersBill()
        Data()
        Dim DT = ReportShows("Supplier purchase detail", "10_SupplierPurchases", "Bill33", March)
        Assert.Equal("Sup33", CStr(DT.Rows.Cast(Of DataRow).First(Function(x) CStr(x("PORef")) = "Bill33")("Supplier")))
    End Sub

    <Fact>
    Public Sub SupplierPurchaseSummarySpreadsTheSupplierOverTheMonths()
        Data()
        Dim DT = ReportShows("Supplier purchase summary", "11_SupplierPurchSum", "Sup33", March)
        ' The supplier's rows are summed across months and must add up to the 110 bill.
        Assert.Equal(110D, DT.Rows.Cast(Of DataRow).Where(Function(x) CStr(x("Supplier")) = "Sup33").Sum(Function(x) CDec(x("Amount"))))
        Dim N = Seen.Count
        Assert.Null(RunReport("Supplier purchase summary", Sub(RO)
                                                                ' 1 January 2024 to 31 March 2025 spans 15 months,
                                                                ' over the 12-month limit, so the run is refused.
                                                                RO.StartDate.Text = "01/01/24"
                                                                RO.EndDate.Text = "31/03/25"
                                                            End Sub))
        Assert.Contains("A 12 month period is the largest that can be specified for this report.", String.Join(vbLf, Seen.Skip(N)))
    End Sub

    <Fact>
    Public Sub SupplierReportByItemCategoryTotalsTheSpend()
        Data()
        Dim DT = ReportShows("Supplier report by item category", "80_SupRepByItemCat", "Sup33", March)
        Dim R = DT.Rows.Cast(Of DataRow).First(Function(x) CStr(x("Supplier")) = "Sup33")
        Assert.Equal("Cat33", CStr(R("Category")))
        Assert.Equal(110D, CDec(R("TotalSpend")))
    End Sub

    <Fact>
    Public Sub PurchaseTransactionSummaryTotalsEachBill()
        Data()
        Assert.Equal(110D, CDec(ReportShows("Purchase transaction summary", "85_PurchTransSummary", "Bill33", March).Rows.Cast(Of DataRow).First(Function(x) CStr(x("InvNo")) = "Bill33")("Value")))
    End Sub

    <Fact>
    Public Sub PurchasesByAllocationShowTheJobAPartWasBoughtFor()
        ' A part bought on a bill for a job of its own (its own client, supplier, service and part).
        Data()
        Dim S = NewSupplier("SupAlloc33")
        Dim P = Add("Parts", "Part", "PartAlloc33", "PartNumber", "PA33", "PartType", "Catalog", "TaxCodeID", TaxID)
        Dim Sv = Add("Services", "Service", "SvcAlloc33", "Code", "SA33")
        ' Day + 10 is 20250320, inside March.
        Dim J = Add("Jobs", "ClientID", Add("Clients", "ClientCompany", "CliAlloc33"), "JobType", "Charge", "OpenedDate", Day + 10, "ClosedDate", Day + 10, "JobTotalInc", 33)
        Dim B = Add("POs", "SupplierID", S, "POType", "B", "PODate", Day + 10, "PORef", "Alloc33", "POTotalInc", 22)
        Add("POItems", "POID", B, "PartID", P, "Qty", 1, "TotalInc", 22, "JobID", J, "ServiceID", Sv)
        ' The job line points back to the bill through POID, which ties the purchase of 22 to the
        ' sale of 33.
        Add("JobItems", "JobID", J, "ServiceID", Sv, "PartID", P, "Qty", 1, "TotalInc", 33, "POID", B)
        Dim R = ReportShows("Purchases by allocation", "109_PurchaseAllocation", "Alloc33", March).Rows.Cast(Of DataRow).First(Function(x) CStr(x("PORef")) = "Alloc33")
        Assert.Equal(CStr(J), CStr(R("JobNo")))
        Assert.Equal(22D, CDec(R("POEach")))
        Assert.Equal(33D, CDec(R("JobEach")))
    End Sub

    <Fact>
    Public Sub PurchaseOrderDetailShowsWhatIsStillToCome()
        Data()
        Dim P = Add("POs", "SupplierID", SupplierID, "POType", "P", "PODate", Day, "PORef", "Ord33PO")
        ' 5 ordered and 2 received leaves 3 outstanding.
        Add("POItems", "POID", P, "PartID", PartID, "Qty", 5, "Received", 2)
        Assert.Equal(3.0, CDbl(ReportShows("Purchase order detail", "131_POD", "Ord33PO", March).Rows.Cast(Of DataRow).First(Function(x) CStr(x("Ref")) = "Ord33PO")("Outstanding")))
    End Sub

    ' ----- Inventory -----

    <Fact>
    Public Sub InventoryValuationValuesTheStockNowAndOnAPastDate()
        Data()
        Dim Now_ = ReportShows("Inventory valuation", "12_InventoryValuation", "Filter33", Sub(RO) RO.CHCurrent.Checked = True)
        Dim R = Now_.Rows.Cast(Of DataRow).First(Function(x) CStr(x("Description")) = "Filter33")
        ' The expected on-hand is read from Parts at run time, since the part's Quantity depends
        ' on what was posted before this test.
        Assert.Equal(CDbl(Scalar("SELECT Quantity FROM Parts WHERE PartID = @p0", PartID)), CDbl(R("OnHand")))
        Dim Then_ = ReportShows("Inventory valuation", "12_InventoryValuation", "Filter33", Sub(RO)
                                                                                                 ' The historical option values stock as at
                                                                                                 ' HistoricalDate, not from the current Quantity.
                                                                                                 RO.CHHistorical.Checked = True
                                                                                                 RO.HistoricalDate.Text = "31/03/25"
                                                                                             End Sub)
        ' Bought 4, sold 2 by the end of March 2025.
        Assert.Equal(2.0, CDbl(Then_.Rows.Cast(Of DataRow).First(Function(x) CStr(x("Description")) = "Filter33")("OnHand")))
    End Sub

    <Fact>
    Public Sub InventoryValuationOnAPastDateShowsTheStockOfADeletedPartAsUnknown()
        Dim P = NewPart("Gone33", "Inventory", 0, 10D)
        Assert.True(Ui(Function() TransactionInvAdjust(P, 2, 20D, "Stk33", "found")), SeenText())
        Ui(Sub() MainOption("Parts"))
        Dim PL = Opened(Of PicklistForm)()
        ' The answer is set up before DeleteBut is clicked, because the question it answers comes
        ' up during that click.
        Answer(Click("Yes"))
        Ui(Sub()
               PL.HighlightRecord(P, False)
               PL.DeleteBut.PerformClick()
               PL.Close()
           End Sub)
        ReportShows("Inventory valuation", "12_InventoryValuation", "Unknown", Sub(RO)
                                                                                 RO.CHHistorical.Checked = True
                                                                                 ' Today's date puts the valuation after both the
                                                                                 ' adjustment and the deletion; the deleted part must
                                                                                 ' show as "Unknown".
                                                                                 RO.HistoricalDate.Text = Now.ToString("dd/MM/yy")
                                                                             End Sub)
    End Sub

    <Fact>
    Public Sub InventoryStockStatusShowsEachPartsStock()
        Data()
        Dim R = ReportShows("Inventory stock status", "13_StockStatus", "Filter33").Rows.Cast(Of DataRow).First(Function(x) CStr(x("Description")) = "Filter33")
        ' MinimumStock 10 comes from the part's row in Data.
        Assert.Equal(10.0, CDbl(R("MinimumStock")))
    End Sub

    <Fact>
    Public Sub ReorderReportAndStockRequiredListThePartsBelowTheirMinimum()
        Data()
        Dim R = ReportShows("Reorder report", "14_Reorder", "Filter33").Rows.Cast(Of DataRow).First(Function(x) CStr(x("Description")) = "Filter33")
        ' The supplier named is the part's PrefSupplierID.
        Assert.Equal("Sup33", CStr(R("Supplier")))
        ' "Stock required" from the purchasing list's button is the same report.
        Ui(Sub() MainOption("Purchasing"))
        Dim PL = Opened(Of POListForm)()
        ' The purchasing list's stock button opens the report's options window, which is then
        ' confirmed with OK.
        Ui(Sub() PL.StockBut.PerformClick())
        Ui(Sub() Opened(Of ReportOptionsForm)().OKBut.PerformClick())
        Assert.Contains("Filter33", ViewerText())
        Ui(Sub() PL.Close())
    End Sub

    <Fact>
    Public Sub PriceListShowsThePricesWithTax()
        Data()
        Dim R = ReportShows("Price list", "15_PriceList", "Filter33", Sub(RO) RO.TypeInventory.Checked = True).Rows.Cast(Of DataRow).First(Function(x) CStr(x("Description")) = "Filter33")
        ' Price1 is 25 plus 10% tax: 25 × 1.1 = 27.5.
        Assert.Equal(27.5, CDbl(R("Price1")))
    End Sub

    <Fact>
    Public Sub BarcodePrintoutStaysLockedWithoutItsModule()
        ' The test holds only while HaveModule1 is False.
        Assert.False(HaveModule1)
        Dim N = Seen.Count
        Assert.Null(RunReport("Barcode printout"))
        Assert.Contains("This feature has Not been unlocked.", String.Join(vbLf, Seen.Skip(N)))
    End Sub

    <Fact>
    Public Sub BarcodePrintoutListsThePartsWithABarcode()
        Data()
        ' The barcode is set directly in the table, through the @p0 parameter.
        Execute("UPDATE Parts SET Barcode = 'BC33' WHERE PartID = @p0", PartID)
        ' Behind the HaveModule1 gate (its OK goes back through DoReport, which keeps the gate): the
        ' printout itself, with the criteria as its window opens with them.
        Ui(Sub()
               DoBarcodeReport(1)
               Opened(Of ReportOptionsForm)().Close()
               DoBarcodeReport(2)
           End Sub)
        Assert.Contains("BC33", ViewerText())
        ' The staged Barcode column holds the code wrapped in asterisks.
        Assert.Contains("*BC33*", String.Join(",", Staged("16_A_BarcodeList").Rows.Cast(Of DataRow).Select(Function(x) x("Barcode"))))
    End Sub

    <Fact>
    Public Sub StockAdjustmentsListTheInventoryAdjustments()
        Data()
        ' One unit out at a cost of 10 gives Qty −1 and Value −10. Who is the name the report
        ' shows as AccessedBy.
        Add("Adjustments", "AdjType", "Inventory Adjustment", "TheDate", Day, "PartID", PartID, "Qty", -1, "Value", -10, "Who", "Stk33", "Why", "broken")
        Dim R = ReportShows("Stock adjustments", "17_Adjustments", "Stk33", March).Rows.Cast(Of DataRow).First(Function(x) CStr(x("AccessedBy")) = "Stk33")
        Assert.Equal("Filter33", CStr(R("Description")))
    End Sub

    <Fact>
    Public Sub ItemDetailShowsTheLastCost()
        Data()
        ' LastCost is 25, the bill's unit price, not the part's Cost of 10.
        Assert.Equal(25D, CDec(ReportShows("Item detail", "92_ItemDetail", "Filter33").Rows.Cast(Of DataRow).First(Function(x) CStr(x("Part")) = "Filter33")("LastCost")))
    End Sub

    <Fact>
    Public Sub StockMovementShowsSalesAndPurchases()
        Data()
        Dim R = ReportShows("Stock movement", "93_StockMovement", "Filter33", March).Rows.Cast(Of DataRow).First(Function(x) CStr(x("Description")) = "Filter33")
        ' 2 were sold on the job and 4 bought on the bill.
        Assert.Equal(2.0, CDbl(R("SalesQty")))
        Assert.Equal(4.0, CDbl(R("PurchQty")))
    End Sub

    <Fact>
    Public Sub StockMovementBySourceShowsWhereTheSalesCameFrom()
        Data()
        ' Source is taken from the job's SourceID.
        Assert.Equal("Src33", CStr(ReportShows("Stock movement by source", "121_StockMovementSource", "Filter33", March).Rows.Cast(Of DataRow).First(Function(x) CStr(x("Part")) = "Filter33")("Source")))
    End Sub

    <Fact>
    Public Sub InventoryOverStockListsThePartsAboveTheirMaximum()
        Data()
        ' 30 on hand is above the maximum of 20.
        Add("Parts", "Part", "Over33", "PartNumber", "O33", "PartType", "Inventory", "TaxCodeID", TaxID, "Quantity", 30, "MaximumStock", 20)
        Assert.Equal(30.0, CDbl(ReportShows("Inventory over stock", "104_Overstock", "Over33").Rows.Cast(Of DataRow).First(Function(x) CStr(x("Description")) = "Over33")("OnHand")))
    End Sub

    ' ----- Accounts payable -----

    <Fact>
    Public Sub InvoicesBySupplierListTheUnpaidBill()
        Data()
        Dim R = ReportShows("Invoices by supplier", "18_OutstandingBills", "Bill33", March).Rows.Cast(Of DataRow).First(Function(x) CStr(x("PORef")) = "Bill33")
        Assert.Equal(110D, CDec(R("Value")))
        Assert.Equal("Sup33", CStr(R("Supplier")))
    End Sub

    <Fact>
    Public Sub SupplierAgingSummaryAgesWhatIsOwed()
        Data()
        ' The bill is aged as at 31 March 2025.
        Dim R = ReportShows("Supplier aging summary", "19_SupplierAging", "Sup33", Sub(RO) RO.TheDate.Text = "31/03/25").Rows.Cast(Of DataRow).First(Function(x) CStr(x("Supplier")) = "Sup33")
        Assert.Equal(110D, CDec(R("Current")))
    End Sub

    ' ----- Tax -----

    <Fact>
    Public Sub TaxDetailListsTheTaxOfEachTransaction()
        Data()
        Dim DT = ReportShows("Tax detail", "21_TaxDetail", "T33", March)
        ' Rows are limited to the client, which leaves out the bill's 10; the sum is 10 + 5 = 15
        ' from the two job lines.
        Assert.Equal(15D, DT.Rows.Cast(Of DataRow).Where(Function(x) CStr(x("TaxCode")) = "T33" AndAlso CStr(x("Who")).Contains("Rpt33Co")).Sum(Function(x) CDec(x("Tax"))))
    End Sub

    Private Shared ReadOnly TheDay As Action(Of ReportOptionsForm) = Sub(RO)
                                                                        RO.StartDate.Text = "10/03/25"
                                                                        RO.EndDate.Text = "10/03/25"
                                                                    End Sub

    <Fact>
    Public Sub TaxLiabilityAndBASTotalTheSalesAndPurchasesOfThePeriod()
        Data()
        For Each Title In {"Tax liability", "BAS"}
            ' These reports give one row, so Rows(0) is the whole result.
            Dim R = ReportShows(Title, "22_TaxLiability", "10/03/25", TheDay).Rows(0)
            ' Sales are the 165 invoice with its 15 tax, and purchases the 110 bill with its 10.
            Assert.Equal(165D, CDec(R("SalesInc")))
            Assert.Equal(15D, CDec(R("TaxSales")))
            Assert.Equal(110D, CDec(R("PurInc")))
            Assert.Equal(10D, CDec(R("TaxPurchases")))
        Next
    End Sub

    <Fact>
    Public Sub TaxRemittanceShowsThePaymentAndItsTaxAccount()
        Dim P = Add("Payments", "POID", -2, "SupplierID", NewSupplier("ATO33"), "AccountID", Acc_COH, "PaymentDate", Day, "PaymentAmount", 20, "MediaTypeID", 1, "Record", "Rem33")
        ' The whole payment of 20 is allocated to Acc_TPG, the account of the tax code.
        Add("PayAlloc", "PaymentID", P, "AccountID", Acc_TPG, "Amount", 20)
        Assert.True(Ui(Function() TransactionBillPayment(P)))
        Dim DT = ReportShows("Tax remittance", "110_TaxRemittance", "Rem33", March)
        ' The payment row is found by its Record, and its allocation is read from the row that
        ' follows it.
        Dim I = DT.Rows.Cast(Of DataRow).ToList().FindIndex(Function(x) CStr(x("Record")) = "Rem33")
        Assert.Equal("GST", CStr(DT.Rows(I + 1)("Account")))
        Assert.Equal(20D, CDec(DT.Rows(I + 1)("SubAmount")))
    End Sub

    ' ----- Transactions -----

    <Fact>
    Public Sub TransactionsByDateListTheInvoiceReceiptAndBill()
        Data()
        Dim DT = ReportShows("Transactions by date", "23_TransDate", "Rpt33Co", March)
        ' A row for Sup33 shows the bill is listed with the client's invoice.
        Assert.Contains(DT.Rows.Cast(Of DataRow), Function(x) CStr(x("Who")) = "Sup33")
    End Sub

    <Fact>
    Public Sub TransactionsByDateLeaveOutTheUncheckedTypes()
        Data()
        Dim DT = ReportShows("Transactions by date", "23_TransDate", "Sup33", Sub(RO)
                                                                                 March(RO)
                                                                                 RO.TTInvoices.Checked = False
                                                                                 RO.TTReceipts.Checked = False
                                                                             End Sub)
        ' With invoices and receipts unchecked, no row for the client's invoice or receipt may
        ' remain.
        Assert.DoesNotContain(DT.Rows.Cast(Of DataRow), Function(x) CStr(x("Who")).Contains("Rpt33Co"))
    End Sub

    <Fact>
    Public Sub TransactionsByAccountOpenEachAccountWithItsBalance()
        Data()
        Dim DT = ReportShows("Transactions by account", "24_TransAccount", "Rpt33Co", March)
        ' Each account opens with an "Opening" row in TransDate, and the receivables account
        ' Acc_AR must have one.
        Assert.Contains(DT.Rows.Cast(Of DataRow), Function(x) CStr(x("TransDate")) = "Opening" AndAlso CInt(x("AccountID")) = Acc_AR)
    End Sub
End Class
