' Builds four reports through the shared report module: a diagnostic sheet for a job, a profit
' report for a job, a printed checklist, and a twelve-month sales history for one part or service.
' Each one sets CurrentReportTitle, calls InitReport with its report table name, and only then
' fetches that empty table with GetReportDataTable. It then adds rows built from database queries
' and finishes with UpdateReportDatabases and ShowReport. Query tables are passed to CleanupDT
' once their values have been copied. The profit report first works out a labour cost per unit of
' allocated time, then prices every job item row with it.
Imports Automation.Glob

Partial Module ReportModule


    ''' <summary>
    ''' Loads one job joined to its vehicle and client and turns it into a single report row.
    ''' ShowStatus goes to InitReport, while PDFFile and PrintOnly go to ShowReport, so callers can
    ''' write a PDF or print without a preview.
    ''' </summary>
    Public Sub DoDiagnosticSheet(ByVal JobID As Integer, Optional ShowStatus As Boolean = True, Optional ByVal PDFFile As String = "", Optional ByVal PrintOnly As Boolean = False)
        ' The LEFT JOINs keep the job row even when no vehicle or client is linked; the vehicle
        ' and client columns then come back as DBNull.
        Dim SQL As String = "Select * from (Jobs LEFT JOIN Vehicles ON Jobs.VehicleID = Vehicles.VehicleID) LEFT JOIN Clients ON Jobs.ClientID = Clients.ClientID WHERE JobID = " & JobID

        Dim DBJob As DataTable = Nothing
        Dim DR As DataRow
        Dim NewRow As DataRow
        Dim DT As DataTable

        If Not MySQLQuickQuery(SQL, DBJob, False) Then
            MyMsgBox("Unable to load job from database.", "Automation", False, "")
            Exit Sub
        End If

        DR = DBJob.Rows(0)

        ' Returns before InitReport, so when no diagnostic is linked the report title is left
        ' unchanged and nothing is shown.
        If DR("HaveDiag") = False Then
            Exit Sub                                                                        'don't do if there is no diag linked
        End If

        CurrentReportTitle = "Diagnostic sheet"

        If Not InitReport({"78_Diagnostic"}, False, ShowStatus, "", "") Then
            Exit Sub
        End If



        DT = GetReportDataTable("78_Diagnostic")
        NewRow = DT.NewRow

        NewRow("Choices") = DR("Choices")
        NewRow("Other1") = DR("Other1")
        NewRow("Other2") = DR("Other2")
        NewRow("Other3") = DR("Other3")
        NewRow("Customer") = GetClientDetails(DR, False, False, 0, False, False)
        NewRow("Registration") = DR("Registration")
        NewRow("ModelYear") = DR("Year") & " " & DR("Make") & " " & DR("Model")
        ' VIN and engine number are forced to upper case whatever case they were stored in.
        NewRow("VIN") = UCase(DR("VINNumber"))
        NewRow("Engine") = UCase(DR("EngineNumber"))

        ' Only a True Auto flag gives "Automatic"; every other value prints "Manual".
        If DR("Auto") = True Then
            NewRow("Trans") = "Automatic"
        Else
            NewRow("Trans") = "Manual"
        End If

        NewRow("Speedo") = DR("Odometer")
        ' These three fields are written as empty strings rather than left unset in the new row.
        NewRow("Incident") = ""
        NewRow("Build") = ""
        NewRow("Service") = ""

        DT.Rows.Add(NewRow)

        MySQLModule.CleanupDT(DBJob)

        UpdateReportDatabases()

        ShowReport(New ReportOptionsType() With {.PDFFile = PDFFile, .PrintOnly = PrintOnly}, False)
    End Sub

    ''' <summary>
    ''' DefaultOpt 1 forces wage costs in, 2 leaves them out, and any other value asks the user.
    ''' Each job item can give a row in section 1 (grouped by service) and in section 2 (ungrouped),
    ''' and a final section 2 row totals the job's labour.
    ''' </summary>
    Public Sub DoProfitReport(ByVal JobID As Integer, Optional ByVal DefaultOpt As Integer = 0)
        Dim DR As DataRow
        Dim DT As DataTable
        Dim NewRow As DataRow
        Dim Salary As Decimal

        Dim WagesCost As Decimal
        Dim LabourCost As Decimal
        Dim TotalLabour As Decimal
        Dim Qty As Double
        Dim Desc As String = Nothing
        Dim TotalCost As Decimal
        Dim Item As Integer
        Dim LabourAllocDetails As DataTable = Nothing
        Dim DBJob As DataTable = Nothing
        Dim EmpDays As Double
        Dim CalcHours As Double
        Dim CalcDaysMultiplier As Decimal
        ' Decides whether labour rows carry a cost at all; when False, Salary stays 0 and every
        ' labour cost is written as 0.
        Dim UseRate As Boolean

        If Not ValidID(JobID) Then
            MyMsgBox("Invalid JobID.", "Automation", False, "")
            Exit Sub
        End If

        If DefaultOpt = 1 Then
            UseRate = True
        ElseIf DefaultOpt = 2 Then
            UseRate = False
        Else
            UseRate = YesNo("Profit report: Do you wish to take into account labour costs due to wages?", "Include labour costs?")
        End If

        If UseRate Then
            ' The global UseCostPerHour chooses between each employee's own rate on this job's
            ' allocations and a 90-day estimate taken from the books.
            If UseCostPerHour Then
                'use actual cost based on hourly rates
                If MySQLQuickQuery("Select Actual,CostPerHour,DH,TechHours FROM LabourAllocations INNER JOIN Employees ON LabourAllocations.EmployeeID = Employees.EmployeeID WHERE LabourAllocations.JobID = " & JobID, LabourAllocDetails, False) Then
                    ' EmpDays totals the Actual time allocated and WagesCost totals what it cost.
                    ' For "days" employees the rate is divided by TechHours, with 0 falling back
                    ' to 8. For example, CostPerHour 240 over 8 hours gives 30, and Actual 5 adds
                    ' 150.
                    For Each DR In LabourAllocDetails.Rows
                        EmpDays += DR("Actual")

                        If LCase(DR("DH")) = "days" Then
                            'paying the whole day (probably casual) - default tech hours to 8
                            CalcHours = DR("TechHours")
                            If CalcHours = 0 Then
                                CalcHours = 8
                            End If
                            CalcDaysMultiplier = MyRound(DR("CostPerHour") / CalcHours)
                            WagesCost += DR("Actual") * CalcDaysMultiplier
                        Else
                            ' Any other DH value multiplies Actual straight by CostPerHour.
                            WagesCost += DR("Actual") * DR("CostPerHour")
                        End If
                    Next
                End If

                ' Runs whether or not the query succeeded.
                CleanupDT(LabourAllocDetails)

            Else
                'use estimate based on projected wages - we don't have a link to a payment on the job but we can use a 90 day period prior to the current date
                Item = GetMyDateFromDate(DateAdd("d", -90, Date.Now))

                'get total wages paid over the period
                If MySQLQuickQuery("Select Sum(TransAmount) AS `TotalWages` from (Transactions INNER JOIN Payments ON Transactions.TransLinkID = Payments.PaymentID) INNER JOIN Employees ON Payments.EmployeeID = Employees.EmployeeID" &
                                   " WHERE IsTech = True AND TransAccID = Employees.WagesAccountID AND TransType = " & 7 & " AND TransDate >= " & Item & " AND IsAccrual = True", DT, False) Then
                    If Not IsDBNull(DT.Rows(0)("TotalWages")) Then
                        WagesCost = -DT.Rows(0)("TotalWages")
                    End If
                End If

                CleanupDT(DT)

                'get total labour allocated over same period
                If MySQLQuickQuery("Select Sum(TransAmount) AS `TotalLabour` from Transactions WHERE TransAccID = " & GlobModule.Acc_Labour & " AND TransDate >= " & Item & " AND IsAccrual = True", DT, False) Then
                    If Not IsDBNull(DT.Rows(0)("TotalLabour")) Then
                        TotalLabour = DT.Rows(0)("TotalLabour")

                        'this total is the amount of the labour charge -  so convert into hours
                        If GetStandardLabourRate() <> 0 Then
                            EmpDays = TotalLabour / GetStandardLabourRate()
                        End If
                    End If

                End If

                CleanupDT(DT)

            End If

            'price per day
            If EmpDays <> 0 Then
                Salary = WagesCost / EmpDays
            End If

        End If

        CurrentReportTitle = "Profit report"

        If Not InitReport({"68_Financial"}, False, True, "", "") Then
            Exit Sub
        End If

        ' DT is reused from here on as the report table.
        DT = GetReportDataTable("68_Financial")

        ' One row per job item, with the job's ClosedDate, the service name, part details and any
        ' item text. The LEFT JOINs keep items that have no service, part or text.
        If MySQLQuickQuery("Select ClosedDate,Service,JobItems.*,Parts.*,JobItemText FROM (((Jobs INNER JOIN JobItems ON Jobs.JobID = JobItems.JobID" &
                           ") LEFT JOIN Services ON JobItems.ServiceID = Services.ServiceID) LEFT JOIN Parts ON JobItems.PartID = Parts.PartID)" &
                           " LEFT JOIN JobItemText ON (JobItemText.JobItemID = JobItems.JobItemID AND JobItemText.JobID = JobItems.JobID)" &
                           " WHERE Jobs.JobID = " & JobID, DBJob, False) Then
            'discount service items are labour discounts - have to put to labour section

            For Each DR1 As DataRow In DBJob.Rows
                ' Every job item goes through both passes. A part gives a row in each section, a
                ' discount service gives a row in each section, and other services give a row only
                ' in section 1.
                For I = 1 To 2
                    'pass 1 = section 1 (grouped by service), pass 2 = section 2 (ungrouped)

                    NewRow = DT.NewRow

                    NewRow("Item") = ""
                    NewRow("Section") = I

                    If I = 1 Then
                        ' Discount items are grouped under "Discount" in section 1 whatever their
                        ' service is called.
                        If DR1("ServiceID") = GlobModule.DiscountServiceID Then
                            NewRow("Grouping") = "Discount"
                        Else
                            NewRow("Grouping") = DR1("Service")
                        End If
                    Else
                        NewRow("Grouping") = ""
                    End If

                    ' An item without a valid PartID is treated as a service or labour entry.
                    If Not ValidID(DR1("PartID")) Then
                        'not a part
                        If I = 1 Then
                            'labour bit
                            If UseRate Then
                                'using labour costrate
                                Qty = 0
                                ' Hours are derived as ServiceAmt over UnitPrice, for example 250
                                ' at 100 gives 2.5 before DoubleTruncate. A zero UnitPrice leaves
                                ' 0. Without UseRate the quantity is simply 1.
                                If DR1("UnitPrice") <> 0 Then
                                    Qty = DoubleTruncate(DR1("ServiceAmt") / DR1("UnitPrice"))
                                End If
                            Else
                                Qty = 1
                            End If

                            NewRow("Qty") = Qty

                            ' Discount rows show Qty 1 and a description from FixServiceDesc;
                            ' prefixing "" turns a DBNull item text into an empty string.
                            If DR1("ServiceID") = GlobModule.DiscountServiceID Then
                                Desc = "Labour discount"
                                Desc = FixServiceDesc(Desc, "" & DR1("JobItemText"))
                                NewRow("Item") = Desc
                                NewRow("Description") = Desc
                                NewRow("Qty") = 1
                            Else
                                NewRow("Item") = "Labour"
                                NewRow("Description") = "Labour"
                            End If

                            If UseRate Then
                                ' Uses the Qty variable, so a discount row is costed on its
                                ' computed hours even though its Qty column shows 1.
                                NewRow("Cost") = Salary * Qty
                            Else
                                NewRow("Cost") = 0
                            End If

                            NewRow("PriceEx") = DR1("ServiceAmt")

                            ' LabourCost collects charged labour for the grand total row at the
                            ' end.
                            If DR1("ServiceID") <> GlobModule.DiscountServiceID Then
                                'exclude discounts from total as these are already included in the labour alloc
                                LabourCost += DR1("ServiceAmt")
                            End If

                        Else
                            ' In section 2, only discount services get filled here; other non-part
                            ' items are dropped below.
                            If DR1("ServiceID") = GlobModule.DiscountServiceID Then
                                Desc = "Labour discount"
                                Desc = FixServiceDesc(Desc, "" & DR1("JobItemText"))
                                NewRow("Item") = Desc
                                NewRow("Description") = Desc
                                NewRow("Qty") = 1
                                NewRow("Cost") = 0
                                NewRow("PriceEx") = DR1("ServiceAmt")
                            End If

                        End If

                    Else
                        NewRow("Qty") = DR1("Qty")
                        NewRow("Item") = DR1("PartNumber")
                        NewRow("Description") = DR1("Part")

                        ' A ClosedDate of 0 is treated as an open job, and it is priced from the
                        ' part's current stock. If stock Quantity or TotalValue is not positive,
                        ' the list Cost is used, less tax when tax is included. Otherwise the
                        ' average cost is used, for example TotalValue 500 over Quantity 20 at Qty
                        ' 3 gives 75. Closed jobs use the TV stored on the job item.
                        If DR1("ClosedDate") = 0 Then
                            'not in a closed job, use latest cost (but watch out for 0 qty)
                            If DR1("Quantity") <= 0 Or DR1("TotalValue") <= 0 Then
                                TotalCost = DR1("Cost")
                                If DR1("TaxRate") > 0 And DR1("TaxIncluded") Then
                                    'tax is included in the part value - remove GST

                                    TotalCost -= CalcTaxAmt(TotalCost, DR1("TaxRate"))
                                End If
                                NewRow("Cost") = MyRound(TotalCost * DR1("Qty"))
                            ElseIf DR1("Quantity") = 0 Then
                                'arithmetic error after actual job closing
                                NewRow("Cost") = 0
                            Else
                                NewRow("Cost") = MyRound(DR1("TotalValue") * DR1("Qty") / DR1("Quantity"))
                            End If
                        Else
                            'use cost from jobitem
                            NewRow("Cost") = DR1("TV")
                        End If

                        NewRow("PriceEx") = DR1("TotalEx")
                    End If

                    ' GetBoolean turns the FPInc value into a Y or N flag.
                    If GetBoolean(DR1("FPInc")) Then
                        NewRow("FP") = "Y"
                    Else
                        NewRow("FP") = "N"
                    End If

                    ' Rows whose Item starts with "Labour" or is exactly "Discount" fill the
                    ' labour columns; all others fill the parts columns. This keeps the report's
                    ' labour and parts totals apart.
                    If Left(NewRow("Item"), 6) = "Labour" Or NewRow("Item") = "Discount" Then
                        NewRow("CostLabour") = NewRow("Cost")
                        NewRow("PriceLabour") = NewRow("PriceEx")
                        NewRow("CostParts") = 0
                        NewRow("PriceParts") = 0
                    Else
                        NewRow("CostLabour") = 0
                        NewRow("PriceLabour") = 0
                        NewRow("CostParts") = NewRow("Cost")
                        NewRow("PriceParts") = NewRow("PriceEx")
                    End If

                    'skip dummy jobitem record (if service with no parts, it will have been created to be able to store the priceless service)
                    If (Not ValidID(DR1("PartID"))) And I = 2 And DR1("ServiceID") <> GlobModule.DiscountServiceID Then
                        NewRow = Nothing
                    Else
                        DT.Rows.Add(NewRow)
                    End If

                Next
            Next
        End If

        'grand total labour section - section 2
        NewRow = DT.NewRow
        ' Section 2 ends with one labour total row. Its hours are the job's total Actual
        ' allocation, its cost is Salary times those hours, and its price is LabourCost.
        NewRow("Section") = 2
        NewRow("Grouping") = ""

        Qty = 0
        ' SUM gives DBNull when the job has no allocations, and Qty then stays 0.
        If MySQLQuickQuery("Select Sum(Actual) AS `SActual` FROM LabourAllocations WHERE JobID = " & JobID, DBJob, False) Then
            If Not IsDBNull(DBJob.Rows(0)("SActual")) Then
                Qty = DBJob.Rows(0)("SActual")
            End If
        End If

        CleanupDT(DBJob)

        NewRow("Qty") = Qty  'Hours
        NewRow("Item") = "Labour"
        NewRow("Description") = "Labour"

        If UseRate Then
            NewRow("Cost") = Salary * Qty
        Else
            NewRow("Cost") = 0
        End If

        NewRow("PriceEx") = LabourCost
        NewRow("FP") = ""

        NewRow("CostLabour") = NewRow("Cost")
        NewRow("PriceLabour") = NewRow("PriceEx")
        NewRow("CostParts") = 0
        NewRow("PriceParts") = 0
        DT.Rows.Add(NewRow)

        UpdateReportDatabases()

        ' The report description names the job number.
        ShowReport(New ReportOptionsType() With {.NewDescription = "For Job " & JobID}, False)
    End Sub

    ''' <summary>
    ''' Copies one checklist's items into the report and sends it straight to print with a blank
    ''' description.
    ''' </summary>
    Public Sub DoCheckListReport(ReportTitle As String, ByVal CLID As Integer)
        Dim NewRow As DataRow

        CurrentReportTitle = ReportTitle

        If Not InitReport({"75_Checklist"}, False, True, "", "") Then
            Exit Sub
        End If

        Dim DT As DataTable = GetReportDataTable("75_Checklist")
        Dim CLItems As DataTable = Nothing

        ' No ORDER BY is given, so rows are added in the order returned, with each item's Sequence
        ' copied alongside.
        If MySQLQuickQuery("Select * from CheckListItems WHERE ChecklistID = " & CLID, CLItems, False) Then
            For i = 0 To CLItems.Rows.Count - 1
                NewRow = DT.NewRow
                NewRow("Sequence") = CLItems.Rows(i)("Sequence")
                NewRow("Item") = CLItems.Rows(i)("Item")
                DT.Rows.Add(NewRow)
            Next
        End If

        ' Runs whether or not the query succeeded.
        CleanupDT(CLItems)

        UpdateReportDatabases()

        ShowReport(New ReportOptionsType() With {.PrintOnly = True, .BlankDesc = True}, False)

    End Sub

    ''' <summary>
    ''' Totals closed-job sales of one part or service by month. A row for every month is filled
    ''' first, and then each matching job item is added into the row for the month its job closed.
    ''' </summary>
    Public Sub DoItemSalesReport(ByVal what As String, ByVal id As Integer)
        Dim SQL As String
        Dim Desc As String
        Dim DT As DataTable = Nothing
        Dim DBJ As DataTable
        Dim CurDate As Date
        Dim StartDate As Date
        Dim NewRow As DataRow
        Dim SearchDT As String
        Dim Extra As String

        If Not ValidID(id) Then
            MyMsgBox("Invalid ID.", "Automation", False, "")
            Exit Sub
        End If

        'only parts and services have sales history - the type name goes into the SQL
        If what <> "Part" AndAlso what <> "Service" Then
            MyMsgBox("Unable to find record.", "Automation", False, "")
            Exit Sub
        End If

        'load item details
        SQL = "Select * from " & what & "s WHERE " & what & "ID = " & id

        If Not MySQLQuickQuery(SQL, DT, False) Then
            MyMsgBox("Unable to find record.", "Automation", False, "")
            Exit Sub
        End If

        CurrentReportTitle = "Item sales history"

        Desc = ""
        If what = "Part" Then
            Desc = "For " & GetFullPart(DT.Rows(0)) & " over the past 12 months."
        Else
            Desc = "For " & GetFullService(DT.Rows(0)) & " over the past 12 months."
        End If

        CleanupDT(DT)

        'report is for first of current month and prior 12 months
        CurDate = DateAdd(DateInterval.Month, 1, CDate("1/" & Date.Now.ToString("MMM") & "/" & Year(Date.Now)))
        StartDate = DateAdd(DateInterval.Month, -12, CurDate)

        ' The shared ReportSD and ReportED hold the range in stored date form, and the query below
        ' filters ClosedDate between them.
        ReportSD = GetMyDateFromDate(StartDate)
        ReportED = GetMyDateFromDate(CurDate)

        If InitReport({"59_ItemSales"}, False, True, "", "") Then
            DT = GetReportDataTable("59_ItemSales")

            ' The Do loop runs at least once and adds a zeroed row per month, so months without
            ' sales still print and FindDataRow has a row to match.
            Do
                SearchDT = StartDate.ToString("MMM yy")
                NewRow = DT.NewRow
                NewRow("TheDate") = SearchDT
                NewRow("Qty") = 0
                NewRow("Amount") = 0
                NewRow("COGS") = 0
                DT.Rows.Add(NewRow)

                StartDate = DateAdd(DateInterval.Month, 1, StartDate)   'NB try not to use Add in .NET because dates won't get formatted properly - not from .NET, not from MySQL
            Loop While GetFirstOfMonthFromDate(StartDate) < GetFirstOfMonthFromDate(CurDate)

            Extra = ""
            If what = "Service" Then
                'ignore those items that have a related part (rare)
                Extra = " AND PartID = 0 "
            End If

            ' Only closed jobs in the range are counted, and Rebuild jobs are skipped. For
            ' services, Extra also skips items that carry a part.
            If MySQLQuickQuery("Select * from Jobs INNER JOIN JobItems ON Jobs.JobID = JobItems.JobID WHERE JobType <> 'Rebuild' AND ClosedDate >= " & ReportSD & " AND ClosedDate <= " & ReportED & " AND " &
                               what & "ID = " & id & Extra, DBJ, False) Then
                For Each DR As DataRow In DBJ.Rows
                    'work out the requisite date
                    SearchDT = GetDateFromMyDate(DR("ClosedDate"), "").ToString("MMM yy")

                    Dim DR2 As DataRow = FindDataRow(DT, "TheDate", SearchDT, "", Nothing, "", Nothing, "", Nothing)

                    ' A service counts one per job item, while a part adds the item's Qty. Amount
                    ' adds TotalEx and COGS adds the stored TV cost.
                    If what = "Service" Then
                        DR2("Qty") += 1
                    Else
                        DR2("Qty") += DR("Qty")
                    End If

                    DR2("Amount") += DR("TotalEx")
                    DR2("COGS") += DR("TV")

                Next
            End If

            CleanupDT(DBJ)

            UpdateReportDatabases()

            ShowReport(New ReportOptionsType() With {.NewDescription = Desc}, False)

        End If

    End Sub
End Module
