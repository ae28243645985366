' Builds four printable reports: an overstock list of inventory parts, a KPI profit summary with
' per-employee hours, a sales performance breakdown by date and type, and a single loan car
' contract. Each follows the same sequence: InitReport on a named definition, GetReportDataTable
' to get the output table RT, one or more MySQLQuickQuery calls into a scratch DataTable, new rows
' derived and added to RT, CleanupDT on the scratch table, then UpdateReportDatabases and
' ShowReport. The KPI and performance reports run in two phases: phase 1 only opens the date range
' prompt, and a later call reads ReportSD and ReportED, which are set elsewhere. The performance
' report merges rows through FindDataRow, keyed on group, date and type, so repeated keys add to
' one row instead of creating new ones.
Imports Automation.Glob

Partial Module ReportModule

    ''' <summary>
    ''' Lists each visible inventory part whose quantity is above its maximum stock, one report row
    ''' per part, together with the supplier of its most recent purchase order. It takes no date
    ''' criteria.
    ''' </summary>
    Public Sub DoOverStockReport()

        Const Def As String = "104_Overstock"

        Dim dt As DataTable = Nothing
        Dim dt2 As DataTable = Nothing

        ' Everything depends on InitReport succeeding; when it returns False nothing is queried or
        ' shown.
        If InitReport(New String() {Def}, False, True, "", "") Then

            ' The LEFT JOINs keep a part even when it has no matching category or location row.
            Const Parts As String = "Select * FROM (Parts LEFT JOIN Categories ON Parts.CategoryID = Categories.CategoryID) LEFT JOIN Locations ON Parts.LocationID = Locations.LocationID WHERE PartType = 'Inventory' AND Parts.Hidden = False AND Quantity > MaximumStock"

            Dim RT As DataTable = GetReportDataTable(Def)

            ' If this query fails, no rows are added, but the report is still updated and shown,
            ' so it comes out empty.
            If MySQLQuickQuery(Parts, dt, False) Then

                For i As Integer = 0 To dt.Rows.Count - 1

                    Dim dr2 As DataRow = dt.Rows(i)
                    Dim nr2 As DataRow = RT.NewRow

                    ' The newest supplier comes from sorting by PO date descending, then by POID
                    ' descending, so two orders on the same date resolve to the higher POID; LIMIT
                    ' 1 keeps only that row. The code reads Rows(0) after a True result, so it
                    ' relies on True meaning at least one row came back; otherwise the supplier is
                    ' "None".
                    If MySQLQuickQuery("Select Supplier,Suppliers.SupplierID FROM (POs INNER JOIN POItems ON POs.POID = POItems.POID) INNER JOIN Suppliers ON POs.SupplierID = Suppliers.SupplierID WHERE POItems.PartID = " & dr2("PartID") & " ORDER BY PODate DESC,POs.POID DESC LIMIT 1", dt2, False) Then
                        nr2("Supplier") = Left(dt2.Rows(0)("Supplier"), 250)
                    Else
                        nr2("Supplier") = "None"
                    End If
                    ' dt2 is refilled for every part, so it is cleaned up on each pass before the
                    ' next query.
                    CleanupDT(dt2)

                    ' The category and location texts are joined and then cut to 250 characters;
                    ' Item and Description below are cut to 50 and 100 in the same way.
                    nr2("Category") = Left(GetCategoryString(dr2("FullCategory")) & GetLocationString(dr2("Location")), 250)
                    nr2("Item") = Left(dr2("PartNumber"), 50)
                    nr2("Description") = Left(dr2("Part"), 100)
                    nr2("OnHand") = dr2("Quantity")
                    nr2("MinimumStock") = dr2("MinimumStock")
                    nr2("MaximumStock") = dr2("MaximumStock")
                    ' The Needed column is filled from the part's Allocated value.
                    nr2("Needed") = dr2("Allocated")
                    nr2("OnOrder") = dr2("OnOrder")
                    nr2("Cost") = dr2("Cost")

                    RT.Rows.Add(nr2)

                Next

            End If

            CleanupDT(dt)

            UpdateReportDatabases()

            ' This report passes options with BlankDesc set; the other reports in this module pass
            ' Nothing.
            ShowReport(New ReportOptionsType With {.BlankDesc = True}, False)

        End If

    End Sub

    ''' <summary>
    ''' Builds a profit and loss style summary for a date range from ledger totals per account, then
    ''' adds labour hours per employee from jobs closed in the same range.
    ''' </summary>
    Public Sub DoKPIReport(ByVal Phase As Integer)

        If Phase = 1 Then
            ' Phase 1 only asks for a date range and returns; the report is built on a later call
            ' with any other phase value.
            GetReportCriteria(New List(Of String) From {"DateRange"})
            Exit Sub
        End If

        ' Both bounds are required because the ledger and job queries filter between them.
        If ReportSD = UnlimitedStartDate Or ReportED = UnlimitedEndDate Then
            MyMsgBox("You must specify a starting and ending date for this report.", "Automation", False, "")
            Exit Sub
        End If

        Dim dt As DataTable = Nothing

        Const Def As String = "105_KPI"

        If InitReport(New String() {Def}, False, True, "", "") Then

            Dim RT As DataTable = GetReportDataTable(Def)

            ' DirectLabourCosts collects wage accounts of types 10 and 12 and every type 9
            ' account; IndirectExpenses collects the remaining type 10 and 12 accounts.
            Dim TotalIncome As Decimal = 0
            Dim DirectLabourCosts As Decimal = 0
            Dim IndirectExpenses As Decimal = 0

            ' These pairs feed the three section 6 rows. Sales are split by income account, and
            ' costs are split by each account's CostClass: 1 goes to labour, 2 to parts, 3 to
            ' other.
            Dim LabourSales As Decimal = 0
            Dim LabourCosts As Decimal = 0

            Dim PartsSales As Decimal = 0
            Dim PartsCosts As Decimal = 0

            Dim OtherSales As Decimal = 0
            Dim OtherCosts As Decimal = 0

            Dim CC As Integer = 0

            ' Incremented once for each employee row the hours query returns.
            Dim FullTimeEmployees As Integer = 0

            ' Sums TransAmount per account over accrual transactions in the range, restricted to
            ' account types 8 to 12. Types 8 and 11 are treated as income, 9 as direct costs, and
            ' 10 and 12 as wages or indirect expenses.
            Dim Acc As String = "Select Accounts.AccountID,Accounts.SubOfID,Accounts.Account,Accounts.FullAccount,Accounts.AccountNo,Accounts.AccountTypeID,Accounts.CostClass,Sum(TransAmount) AS `Amt` FROM Transactions INNER JOIN Accounts ON Transactions.TransAccID = Accounts.AccountID WHERE IsAccrual = True AND TransDate >= " & ReportSD & " AND TransDate <= " & ReportED & " AND AccountTypeID >= 8 AND AccountTypeID <= 12 GROUP BY Accounts.AccountID,Accounts.SubOfID,Accounts.Account,Accounts.FullAccount,Accounts.AccountNo,Accounts.AccountTypeID,Accounts.CostClass"

            ' Timer gives seconds since midnight and is used only to throttle progress messages.
            Dim StartTime As Double = DateAndTime.Timer

            StatusUpdate(CurrentReportStatus, "Querying accounts...", False)

            Dim dr2 As DataRow = Nothing

            If MySQLQuickQuery(Acc, dt, False) Then

                For I As Integer = 0 To dt.Rows.Count - 1

                    Dim dr3 As DataRow = dt.Rows(I)

                    ' Accounts whose total is zero add no row and change no total.
                    If dr3("Amt") <> 0 Then

                        Select Case dr3("AccountTypeID")

                            Case 8, 11

                                ' Income is added as stored, but cost amounts below are subtracted
                                ' and negated. If a cost account sums to -500, its total rises by
                                ' 500 and its row shows 500.
                                TotalIncome += dr3("Amt")

                                ' Only the account itself or a direct child (SubOfID) counts as
                                ' labour or parts; an account nested deeper falls into other
                                ' sales.
                                If dr3("AccountID") = Acc_Labour Or dr3("SubOfID") = Acc_Labour Then
                                    LabourSales += dr3("Amt")
                                ElseIf dr3("AccountID") = Acc_Parts Or dr3("SubOfID") = Acc_Parts Then
                                    PartsSales += dr3("Amt")
                                Else
                                    OtherSales += dr3("Amt")
                                End If

                                dr2 = RT.NewRow
                                dr2("Item") = dr3("FullAccount")
                                ' Section numbers set the report's layout: 1 income, 2 direct
                                ' costs, 3 gross profit, 4 indirect expenses, 5 net profit, 6 the
                                ' labour/parts/other split, 7 employee hours.
                                dr2("Section") = 1
                                dr2("GroupName") = "Income"
                                dr2("GroupName2") = "Total income"
                                dr2("Amount") = dr3("Amt")
                                dr2("Amount2") = 0
                                dr2("Amount3") = 0
                                dr2("Hours1") = 0
                                dr2("Hours2") = 0
                                dr2("Hours3") = 0
                                RT.Rows.Add(dr2)

                            Case 10, 12

                                dr2 = RT.NewRow

                                ' Within types 10 and 12, only the wages account and its direct
                                ' children are direct costs; every other account here is an
                                ' indirect expense.
                                If dr3("AccountID") = Acc_Wages Or dr3("SubOfID") = Acc_Wages Then

                                    DirectLabourCosts -= dr3("Amt")

                                    CC = dr3("CostClass")
                                    ' A wages account with a cost class outside 1 to 3 is counted
                                    ' as class 1.
                                    If CC < 1 Or CC > 3 Then CC = 1 'Default to FullTime

                                    Select Case CC
                                        Case 1
                                            LabourCosts -= dr3("Amt")
                                        Case 2
                                            PartsCosts -= dr3("Amt")
                                        Case 3
                                            OtherCosts -= dr3("Amt")
                                    End Select

                                    dr2("Section") = 2
                                    dr2("GroupName") = "Less direct costs"
                                    dr2("GroupName2") = "Total direct costs"

                                Else

                                    IndirectExpenses -= dr3("Amt")

                                    dr2("Section") = 4
                                    dr2("GroupName") = "Indirect expenses"
                                    dr2("GroupName2") = "Total indirect expenses"

                                End If

                                dr2("Item") = dr3("FullAccount")
                                ' The amount is negated so that costs print with the same sign
                                ' that was added to the totals.
                                dr2("Amount") = -dr3("Amt")
                                dr2("Amount2") = 0
                                dr2("Amount3") = 0
                                dr2("Hours1") = 0
                                dr2("Hours2") = 0
                                dr2("Hours3") = 0
                                RT.Rows.Add(dr2)

                            Case 9

                                DirectLabourCosts -= dr3("Amt")

                                CC = dr3("CostClass")
                                ' Type 9 accounts without a valid cost class default by account:
                                ' COGS or its direct children go to class 2, all others to class
                                ' 3.
                                If CC < 1 Or CC > 3 Then
                                    If dr3("AccountID") = Acc_COGS Or dr3("SubOfID") = Acc_COGS Then
                                        CC = 2 'Default to Chargeable
                                    Else
                                        CC = 3 'Default to Nonchargeable
                                    End If
                                End If

                                Select Case CC
                                    Case 1
                                        LabourCosts -= dr3("Amt")
                                    Case 2
                                        PartsCosts -= dr3("Amt")
                                    Case 3
                                        OtherCosts -= dr3("Amt")
                                End Select

                                dr2 = RT.NewRow
                                dr2("Item") = dr3("FullAccount")
                                dr2("Section") = 2
                                dr2("GroupName") = "Less direct costs"
                                dr2("GroupName2") = "Total direct costs"
                                dr2("Amount") = -dr3("Amt")
                                dr2("Amount2") = 0
                                dr2("Amount3") = 0
                                dr2("Hours1") = 0
                                dr2("Hours2") = 0
                                dr2("Hours3") = 0
                                RT.Rows.Add(dr2)

                        End Select

                    End If

                    ' Progress is reported only once half a second has passed since StartTime, so
                    ' a quick run shows no counts.
                    If DateAndTime.Timer - StartTime >= 0.5 Then
                        StatusProgressUpdate(CurrentReportStatus, I, dt.Rows.Count, "records", False)
                    End If

                Next

            End If

            CleanupDT(dt)

            dr2 = RT.NewRow
            dr2("Item") = "Gross profit"
            dr2("Section") = 3
            dr2("GroupName") = ""
            dr2("GroupName2") = "Direct contribution"
            ' Gross profit is income less direct costs. For example, income 10,000 and direct
            ' costs 6,000 give 4,000.
            dr2("Amount") = TotalIncome - DirectLabourCosts
            dr2("Amount2") = 0
            dr2("Amount3") = 0
            dr2("Hours1") = 0
            dr2("Hours2") = 0
            dr2("Hours3") = 0
            RT.Rows.Add(dr2)

            dr2 = RT.NewRow
            dr2("Item") = "Net Profit"
            dr2("Section") = 5
            dr2("GroupName") = ""
            dr2("GroupName2") = "Net profit"
            ' Net profit also subtracts indirect expenses. Continuing the example with 2,500 of
            ' indirect expenses gives 10,000 - 6,000 - 2,500 = 1,500.
            dr2("Amount") = TotalIncome - DirectLabourCosts - IndirectExpenses
            dr2("Amount2") = 0
            dr2("Amount3") = 0
            dr2("Hours1") = 0
            dr2("Hours2") = 0
            dr2("Hours3") = 0
            RT.Rows.Add(dr2)

            dr2 = RT.NewRow
            ' In section 6 rows, Amount holds sales, Amount3 holds costs and Amount2 holds their
            ' difference. Labour sales of 3,000 with class 1 costs of 1,200 give 1,800.
            dr2("Item") = "Labour"
            dr2("Section") = 6
            dr2("GroupName") = ""
            dr2("GroupName2") = ""
            dr2("Amount") = LabourSales
            dr2("Amount2") = LabourSales - LabourCosts
            dr2("Amount3") = LabourCosts
            dr2("Hours1") = 0
            dr2("Hours2") = 0
            dr2("Hours3") = 0

            RT.Rows.Add(dr2)

            dr2 = RT.NewRow
            dr2("Item") = "Parts"
            dr2("Section") = 6
            dr2("GroupName") = ""
            dr2("GroupName2") = ""
            dr2("Amount") = PartsSales
            dr2("Amount2") = PartsSales - PartsCosts
            dr2("Amount3") = PartsCosts
            dr2("Hours1") = 0
            dr2("Hours2") = 0
            dr2("Hours3") = 0
            RT.Rows.Add(dr2)

            dr2 = RT.NewRow
            dr2("Item") = "Other"
            dr2("Section") = 6
            dr2("GroupName") = ""
            dr2("GroupName2") = ""
            dr2("Amount") = OtherSales
            dr2("Amount2") = OtherSales - OtherCosts
            dr2("Amount3") = OtherCosts
            dr2("Hours1") = 0
            dr2("Hours2") = 0
            dr2("Hours3") = 0
            RT.Rows.Add(dr2)

            StatusUpdate(CurrentReportStatus, "Querying employee data...", False)

            ' Sums actual and charged hours per employee over labour allocations on jobs closed in
            ' the range. Because of the inner joins, an employee with no allocation on such a job
            ' gets no row and is not counted.
            If MySQLQuickQuery("Select Employees.EmployeeID,EFirstName,ELastName,Sum(Actual) as `Act`,Sum(Charged) as `Char` FROM (Employees INNER JOIN LabourAllocations ON Employees.EmployeeID = LabourAllocations.EmployeeID) INNER JOIN Jobs ON LabourAllocations.JobID = Jobs.JobID WHERE ClosedDate >= " & ReportSD & " AND ClosedDate <= " & ReportED & " GROUP BY Employees.EmployeeID,EFirstName,ELastName", dt, False) Then

                For I As Integer = 0 To dt.Rows.Count - 1

                    Dim dr3 As DataRow = dt.Rows(I)

                    ' Its result becomes Hours3, next to charged hours in Hours1 and actual hours
                    ' in Hours2.
                    Dim AvailableHours As Double = CalcAvailableHours(dr3("EmployeeID"))

                    dr2 = RT.NewRow
                    dr2("Item") = dr3("ELastName") & ", " & dr3("EFirstName")
                    dr2("Section") = 7
                    dr2("GroupName") = ""
                    dr2("GroupName2") = ""
                    dr2("Hours1") = 0 + dr3("Char")
                    dr2("Hours2") = 0 + dr3("Act")
                    dr2("Hours3") = AvailableHours
                    dr2("Amount") = 0
                    dr2("Amount2") = 0
                    dr2("Amount3") = 0
                    RT.Rows.Add(dr2)

                    FullTimeEmployees += 1

                    If DateAndTime.Timer - StartTime >= 0.5 Then
                        StatusProgressUpdate(CurrentReportStatus, I, dt.Rows.Count, "records", False)
                        ' Resetting StartTime here limits this loop to about one progress message
                        ' per half second.
                        StartTime = DateAndTime.Timer
                    End If

                Next

            End If

            CleanupDT(dt)

            ' This pass runs after every row exists, so each row in every section carries the same
            ' total income and employee count.
            For I As Integer = 0 To RT.Rows.Count - 1
                dr2 = RT.Rows(I)
                dr2("TI") = TotalIncome
                dr2("FTEs") = FullTimeEmployees
            Next

            UpdateReportDatabases()

            ShowReport(Nothing, False)

        End If

    End Sub

    ''' <summary>
    ''' Builds sales totals over a date range in four groups: 1 estimates by service per day, 2
    ''' other jobs by service per day, 3 job types per day, 4 job types over the whole range.
    ''' </summary>
    Public Sub DoPerformanceSalesReport(ByVal Phase As Integer)

        If Phase = 1 Then
            GetReportCriteria(New List(Of String) From {"DateRange"})
            Exit Sub
        End If

        If ReportSD = UnlimitedStartDate Or ReportED = UnlimitedEndDate Then
            MyMsgBox("You must specify a starting and ending date for this report.", "Automation", False, "")
            Exit Sub
        End If

        Dim dt As DataTable = Nothing

        Const Def As String = "106_Performance"

        If InitReport(New String() {Def}, False, True, "", "") Then

            Dim RT As DataTable = GetReportDataTable(Def)

            Dim GroupID As Integer = 0
            Dim GroupDesc As String
            Dim DateValue As Integer
            Dim TypeID As Integer
            Dim TypeDesc As String
            Dim SPAmt As Decimal
            Dim NewDayCount As Integer

            Dim dr2 As DataRow

            ' Sums TotalInc per job and service. Estimates are filtered on OpenedDate and all
            ' other job types on ClosedDate. Items are kept when PartID is 0 or FPInc is False.
            If MySQLQuickQuery("Select OpenedDate,ClosedDate,Jobs.JobID,JobType,Services.ServiceID,Service,Sum(TotalInc) as `STI` FROM (Jobs INNER JOIN JobItems ON Jobs.JobID = JobItems.JobID) INNER JOIN Services ON JobItems.ServiceID = Services.ServiceID WHERE ((JobType <> 'Estimate' AND ClosedDate >= " & ReportSD & " AND ClosedDate <= " & ReportED & ") OR (JobType = 'Estimate' AND OpenedDate >= " & ReportSD & " AND OpenedDate <= " & ReportED & ")) AND (JobItems.PartID = 0 OR JobItems.FPInc = False) GROUP BY OpenedDate,ClosedDate,Jobs.JobID,JobType,Services.ServiceID,Service", dt, False) Then

                For i As Integer = 0 To dt.Rows.Count - 1

                    Dim dr As DataRow = dt.Rows(i)

                    SPAmt = dr("STI")

                    ' Credit jobs are negated so they lower the totals; a credit with STI 200 adds
                    ' -200.
                    If dr("JobType") = "Credit" Then SPAmt = -SPAmt

                    'GroupID
                    If dr("JobType") = "Estimate" Then
                        GroupID = 1
                        GroupDesc = "Estimates"
                        DateValue = dr("OpenedDate")
                    Else
                        GroupID = 2
                        GroupDesc = "Services Performed"
                        DateValue = dr("ClosedDate")
                    End If

                    'Service
                    TypeID = dr("ServiceID")
                    TypeDesc = dr("Service")

                    ' FindDataRow returns the existing row with the same group, date and service,
                    ' or Nothing, in which case a zeroed row is created first. Two jobs closed on
                    ' the same day with the same service therefore share one row, with Number 2.
                    dr2 = FindDataRow(RT, "GroupID", GroupID, "DateValue", DateValue, "TypeID", TypeID, "", Nothing)

                    If dr2 Is Nothing Then
                        dr2 = RT.NewRow
                        dr2("GroupID") = GroupID
                        dr2("DateValue") = DateValue
                        dr2("TypeID") = TypeID
                        dr2("GroupDesc") = GroupDesc
                        dr2("TypeDesc") = TypeDesc
                        dr2("DateString") = GetDateStringFromMyDate(DateValue)
                        dr2("Days") = NewDayCount
                        dr2("TotalValue") = 0
                        dr2("Number") = 0
                        RT.Rows.Add(dr2)
                    End If

                    dr2("TotalValue") += SPAmt
                    ' The query groups by job, so Number counts jobs per service per day.
                    dr2("Number") += 1

                Next

            End If

            CleanupDT(dt)

            ' Counts jobs and sums JobTotalInc per closing day and job type, excluding estimates.
            If MySQLQuickQuery("Select ClosedDate,JobType,Count(*) AS `Num`,Sum(JobTotalInc) as `STI` FROM Jobs WHERE JobType <> 'Estimate' AND ClosedDate >= " & ReportSD & " AND ClosedDate <= " & ReportED & " GROUP BY ClosedDate,JobType", dt, False) Then

                For i As Integer = 0 To dt.Rows.Count - 1

                    Dim dr As DataRow = dt.Rows(i)

                    SPAmt = dr("STI")

                    If dr("JobType") = "Credit" Then SPAmt = -SPAmt

                    GroupID = 3
                    GroupDesc = "Invoice Type"
                    TypeDesc = dr("JobType")

                    ' Known job types get fixed TypeIDs. Every other type, Credit included, gets
                    ' 5, so on a given day those types share one row that keeps the TypeDesc of
                    ' whichever came first.
                    Select Case TypeDesc
                        Case "Cash"
                            TypeID = 1
                        Case "Charge"
                            TypeID = 2
                        Case "Invoice"
                            TypeID = 3
                        Case "Vehicle"
                            TypeID = 4
                        Case Else
                            TypeID = 5
                    End Select

                    DateValue = dr("ClosedDate")

                    dr2 = FindDataRow(RT, "GroupID", GroupID, "DateValue", DateValue, "TypeID", TypeID, "", Nothing)

                    If dr2 Is Nothing Then
                        dr2 = RT.NewRow
                        dr2("GroupID") = GroupID
                        dr2("DateValue") = DateValue
                        dr2("TypeID") = TypeID
                        dr2("GroupDesc") = GroupDesc
                        dr2("TypeDesc") = TypeDesc
                        dr2("DateString") = GetDateStringFromMyDate(DateValue)
                        dr2("Days") = NewDayCount
                        dr2("TotalValue") = 0
                        dr2("Number") = 0
                        RT.Rows.Add(dr2)
                    End If

                    dr2("TotalValue") += SPAmt
                    ' Num is already a job count from the query, so it is added as a whole rather
                    ' than incremented by 1.
                    dr2("Number") += dr("Num")

                    'Sub Total
                    GroupID = 4
                    ' Each day's figures are also added to one row per TypeID with DateValue 0,
                    ' which gives totals for the range. Cash with 3 jobs on one day and 2 on
                    ' another ends with Number 5.
                    GroupDesc = "Invoice Type Summary"
                    DateValue = 0 'no DateValue as this is for group 4 totals, not a specific day

                    dr2 = FindDataRow(RT, "GroupID", GroupID, "DateValue", DateValue, "TypeID", TypeID, "", Nothing)

                    If dr2 Is Nothing Then
                        dr2 = RT.NewRow
                        dr2("GroupID") = GroupID
                        dr2("DateValue") = DateValue
                        dr2("TypeID") = TypeID
                        dr2("GroupDesc") = GroupDesc
                        dr2("TypeDesc") = TypeDesc
                        ' The summary row belongs to no single day, so it has no date text.
                        dr2("DateString") = ""
                        dr2("Days") = NewDayCount
                        dr2("TotalValue") = 0
                        dr2("Number") = 0
                        RT.Rows.Add(dr2)
                    End If

                    dr2("TotalValue") += SPAmt
                    dr2("Number") += dr("Num")

                Next

            End If

            CleanupDT(dt)

            UpdateReportDatabases()

            ShowReport(Nothing, False)

        End If

    End Sub

    ''' <summary>
    ''' Produces a one-row contract report for the loan identified by LID, combining site, client,
    ''' driver, vehicle and time details with the loan car terms.
    ''' </summary>
    Public Sub DoLoanContract(ByVal LID As Integer)

        ' An invalid ID returns before the report is initialised.
        If Not ValidID(LID) Then Exit Sub

        Dim dt As DataTable = Nothing

        Const Def As String = "107_Loan"

        ' The title is assigned before InitReport is called.
        CurrentReportTitle = "Loan car contract"

        If InitReport(New String() {Def}, False, True, "", "") Then

            ' Vehicle and client must exist for the loan to be found; the LEFT JOIN still returns
            ' a loan that has no driver.
            Const LoanSQL As String = "SELECT * FROM ((Loans INNER JOIN Vehicles ON Loans.VehicleID = Vehicles.VehicleID) INNER JOIN Clients ON Loans.ClientID = Clients.ClientID) LEFT JOIN Drivers ON Loans.DriverID = Drivers.DriverID WHERE LoanID = "

            Dim RT As DataTable = GetReportDataTable(Def)

            If MySQLQuickQuery(LoanSQL & LID, dt, False) Then

                ' The query filters on one LoanID, and only its first row is used.
                Dim dr As DataRow = dt.Rows(0)
                Dim nr As DataRow = RT.NewRow

                nr("CompanyName") = Sitename
                nr("CompanyDetails") = GetSiteDetails(True, True, True)

                'Customer details
                nr("Customer") = GetClientDetails(dr, False, False, 0, False, False)
                nr("Address") = GetClientAddress(dr, False)

                'Driver detail
                If ValidID(dr("DriverID")) Then
                    ' Driver fields are filled only when DriverID is valid and are otherwise left
                    ' unset. Prefixing "" turns a null column into text.
                    nr("DriverName") = "" & dr("DriverName")
                    nr("LicenseNumber") = "" & dr("LicenseNumber")
                    nr("LicenseState") = "" & dr("LicenseState")
                    nr("ExpiryDate") = GetDateStringFromMyDate(dr("ExpiryDate"))
                    nr("BirthDate") = GetDateStringFromMyDate(dr("BirthDate"))
                End If

                nr("Registration") = dr("Registration")
                nr("MakeModel") = dr("Make") & " " & dr("Model")

                ' The date and time are joined with two spaces; Dueback is built the same way from
                ' the end fields.
                nr("Timeout") = GetDateStringFromMyDate(dr("StartDate")) & "  " & GetTimeStringFromMyTime(dr("StartTime"))
                nr("Dueback") = GetDateStringFromMyDate(dr("EndDate")) & "  " & GetTimeStringFromMyTime(dr("EndTime"))

                ' The terms text comes from LoanCarText rather than from the loan record.
                nr("TaC") = LoanCarText

                RT.Rows.Add(nr)

            End If

            CleanupDT(dt)

            UpdateReportDatabases()

            ShowReport(Nothing, False)

        End If

    End Sub

End Module
