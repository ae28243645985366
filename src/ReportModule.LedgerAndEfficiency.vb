' Builds a family of reports that fill a named report table from MySQL queries and then display
' it. Most entry points run in two phases. A call with Phase 1 only collects criteria and returns.
' A later call runs InitReport, queries into a scratch table (dt1), copies or aggregates rows into
' the report table (dt2), then calls UpdateReportDatabases and ShowReport. Criteria reach the
' second phase through shared state: the ReportSD/ReportED bounds and the HaveSelected... filters.
' DoLedgerReport and DoLogReport skip the criteria phase and take their inputs as arguments.
Imports Automation.Glob.GlobModule

Partial Module ReportModule

    ''' <summary>
    ''' Lists quantity and sales value per part and per job source for non-rebuild jobs closed in
    ''' the date range, kept only for the selected sources and part types.
    ''' </summary>
    Public Sub DoStockMovementBySourceReport(Phase As Integer)

        Dim SQL As String
        Dim sourceID As Integer
        Dim newrow As DataRow
        Dim dt1 As DataTable = Nothing
        Dim dt2 As DataTable

        ' Phase 1 only asks for criteria and leaves; any other Phase value builds the report from
        ' the criteria already stored.
        If Phase = 1 Then
            ' get report criteria
            GetReportCriteria(New List(Of String) From {"DateRange", "Parts", "-TypeOther", "-TypeRebuild", "Sources"})
            Exit Sub
        End If

        ' Everything below depends on InitReport succeeding; if it returns False, nothing is
        ' queried or shown.
        If InitReport(New String() {"121_StockMovementSource"}, False, True, "", "") Then
            '####################################################################
            'EDIT FROM HERE...
            '####################################################################

            dt2 = GetReportDataTable("121_StockMovementSource")

            ' Quantity and value are summed in SQL per part and source. The dates are compared as
            ' the stored integer values of ReportSD and ReportED, and both ends are inclusive.
            SQL = "Select Sum(JobItems.Qty) AS `Q`,Sum(JobItems.TotalInc) AS `TSV`,Parts.PartID,Part,PartNumber,PartType,FullCategory,Jobs.SourceID,Source,Location" _
                & " FROM ((((Parts INNER JOIN JobItems ON Parts.PartID = JobItems.PartID) INNER JOIN Jobs ON Jobs.JobID = JobItems.JobID)" _
                & " INNER JOIN Sources ON Jobs.SourceID = Sources.SourceID) LEFT JOIN Categories ON Parts.CategoryID = Categories.CategoryID)" _
                & " LEFT JOIN Locations ON Parts.LocationID = Locations.LocationID" _
                & " WHERE JobType <> 'Rebuild' AND ClosedDate >= " & ReportSD & " AND ClosedDate <= " & ReportED _
                & " GROUP BY Parts.PartID,Part,PartNumber,PartType,FullCategory,Jobs.SourceID,Source"
            ' If the query fails, no rows are added, but the empty report is still saved and
            ' shown.
            If MySQLQuickQuery(SQL, dt1, False) Then
                For i = 0 To dt1.Rows.Count - 1
                    Dim r = dt1.Rows(i)
                    sourceID = CInt(r("SourceID"))
                    ' Source and part-type selection is applied here in code rather than in SQL,
                    ' so unselected rows are fetched and then skipped; And (not AndAlso) evaluates
                    ' both checks on every row.
                    If HaveSelectedSource(sourceID) And HaveSelectedPartType(r("PartType")) Then
                        newrow = dt2.NewRow
                        newrow("Q") = r("Q")
                        newrow("TSV") = r("TSV")
                        newrow("PartID") = r("PartID")
                        newrow("Part") = r("Part")
                        newrow("PartNumber") = r("PartNumber")
                        newrow("PartType") = r("PartType")
                        ' Category and location text are joined and cut to their first 250
                        ' characters.
                        newrow("Category") = Left(GetCategoryString(r("FullCategory")) & GetLocationString(r("Location")), 250)
                        newrow("Source") = r("Source")
                        dt2.Rows.Add(newrow)
                    End If
                Next
            End If
            ' The scratch table is released whether or not the query succeeded.
            CleanupDT(dt1)
            '####################################################################
            UpdateReportDatabases()
            ShowReport(Nothing, False)
        End If

    End Sub

    ''' <summary>
    ''' Lists jobs closed in the date range that carry a discount-service item whose text contains
    ''' "Member#", showing the discount amounts beside the job totals.
    ''' </summary>
    Public Sub DoDCSummaryReport(Phase As Integer)

        Dim SQL As String
        Dim newrow As DataRow
        Dim dt1 As DataTable = Nothing
        Dim dt2 As DataTable
        Dim serviceid As Integer = 0

        If Phase = 1 Then
            ' get report criteria
            GetReportCriteria(New List(Of String) From {"DateRange"})
            Exit Sub
        End If

        ' get discount code id
        If MySQLQuickQuery("Select ServiceID FROM Services WHERE Code = 'DISCOUNT'", dt1, False) Then
            ' The ServiceID of the first returned row is the one used in the main query.
            serviceid = CInt(dt1.Rows(0)("ServiceID"))
        Else
            MyMsgBox("Unable to find discount service.", "Automation", False, "")
            Exit Sub
        End If
        CleanupDT(dt1)

        If InitReport(New String() {"122_DCSummary"}, False, True, "", "") Then
            '####################################################################
            'EDIT FROM HERE...
            '####################################################################

            dt2 = GetReportDataTable("122_DCSummary")

            ' DISTINCT collapses duplicates that arise when one discount item has several matching
            ' text rows. A job with two discount items of different amounts still yields two rows.
            ' ClosedDate > 0 excludes zero dates even when ReportSD is zero or lower.
            SQL = "Select DISTINCT Jobs.JobID,JobTotalEx,JobTotalInc,ClosedDate,Registration,ClientCompany,FirstName,TotalEx,TotalInc,Dumped" _
                & " FROM (((Jobs INNER JOIN JobItems ON Jobs.JobID = JobItems.JobID)" _
                & " INNER JOIN JobItemText ON JobItems.JobItemID = JobItemText.JobItemID)" _
                & " LEFT JOIN Clients ON Jobs.ClientID = Clients.ClientID)" _
                & " LEFT JOIN Vehicles ON Jobs.VehicleID = Vehicles.VehicleID" _
                & " WHERE JobType <> 'Booking' AND JobType <> 'Estimate'" _
                & " AND ClosedDate > 0 AND ClosedDate >= " & ReportSD & " AND ClosedDate <= " & ReportED _
                & " AND JobItems.ServiceID = " & serviceid _
                & " AND JobItemText LIKE '%Member#%'" _
                & " ORDER BY ClosedDate ASC,Jobs.JobID ASC"
            If MySQLQuickQuery(SQL, dt1, False) Then
                For i = 0 To dt1.Rows.Count - 1
                    Dim r = dt1.Rows(i)
                    newrow = dt2.NewRow
                    newrow("TheDate") = GetDateStringFromMyDate(CInt(r("ClosedDate")))
                    newrow("InvNo") = r("JobID")
                    newrow("Client") = GetClientDetails(r, False, False, 0, False, False)
                    ' The Vehicles join is a LEFT JOIN, so a job without a vehicle gets a null
                    ' Registration and shows "n/a".
                    If IsDBNull(r("Registration")) Then
                        newrow("Rego") = "n/a"
                    Else
                        newrow("Rego") = r("Registration")
                    End If
                    newrow("DiscountEx") = r("TotalEx")
                    newrow("DiscountInc") = r("TotalInc")
                    newrow("TotalEx") = r("JobTotalEx")
                    newrow("TotalInc") = r("JobTotalInc")
                    ' Only Dumped values above 2 are read as a date and shown as ExportDate;
                    ' values up to 2 leave ExportDate empty.
                    If r("Dumped") > 2 Then
                        newrow("ExportDate") = GetDateStringFromMyDate(CInt(r("Dumped")))
                    End If
                    dt2.Rows.Add(newrow)
                Next
            End If
            '####################################################################
            CleanupDT(dt1)
            UpdateReportDatabases()
            ShowReport(Nothing, False)
        End If

    End Sub

    ''' <summary>
    ''' Lists JRV records whose ViewDT falls within the report's date range, with the time, job ID
    ''' and user name.
    ''' </summary>
    Public Sub DoJRVReport(Phase As Integer)

        Dim SQL As String
        Dim newrow As DataRow
        Dim dt1 As DataTable = Nothing
        Dim dt2 As DataTable
        Dim sd As String
        Dim ed As String

        If Phase = 1 Then
            ' get report criteria
            GetReportCriteria(New List(Of String) From {"DateRange"})
            Exit Sub
        End If

        If InitReport(New String() {"123_JRV"}, False, True, "", "") Then
            '####################################################################
            'EDIT FROM HERE...
            '####################################################################


            dt2 = GetReportDataTable("123_JRV")

            ' get start date
            sd = GetDateFromMyDate(ReportSD, "").ToString("\'yyyy-MM-dd HH:mm:ss\'")

            ' get end date
            ed = DateAdd(DateInterval.Day, 1, GetDateFromMyDate(ReportED, "")).ToString("\'yyyy-MM-dd HH:mm:ss\'")

            ' ViewDT is compared with quoted 'yyyy-MM-dd HH:mm:ss' literals, since the integer
            ' ReportSD/ReportED are converted to dates; the escaped quotes in the format string
            ' emit the single quotes. The end bound is one day after ReportED and uses <. For
            ' example, a ReportED of 5 March gives 6 March as the bound, so a ViewDT late on 5
            ' March is kept when the converted date is midnight.
            SQL = "Select * FROM JRV LEFT JOIN Users ON JRV.WhoID = Users.UserID" _
                & " WHERE ViewDT >= " & sd _
                & " AND ViewDT < " & ed _
                & " ORDER BY ViewDT"
            If MySQLQuickQuery(SQL, dt1, False) Then
                For i = 0 To dt1.Rows.Count - 1
                    Dim r = dt1.Rows(i)
                    newrow = dt2.NewRow
                    ' The time is formatted with a 12-hour clock and AM/PM marker, not the 24-hour
                    ' form used in the query.
                    newrow("TheDT") = GetReportDateString(r("ViewDT"), "dd/MM/yy hh:mmtt")
                    newrow("JobID") = r("JobID")
                    ' Prefixing "" turns a null Username from the Users LEFT JOIN into an empty
                    ' string; that case, and a truly blank name, both show as "User".
                    Dim s As String = "" & r("Username")
                    If s = "" Then s = "User"
                    newrow("Who") = s
                    dt2.Rows.Add(newrow)
                Next
            End If
            '####################################################################
            CleanupDT(dt1)
            UpdateReportDatabases()
            ShowReport(Nothing, False)
        End If

    End Sub

    ''' <summary>
    ''' Prints a general ledger from SQL supplied by the caller. Each row must provide BaseID,
    ''' TransAccID, TransDate, TransType, TransRef, FullAccount and TransAmount, plus whatever
    ''' SecondAccountString reads. Rows sharing a BaseID and account are merged into one line
    ''' holding credit and debit totals.
    ''' </summary>
    Public Sub DoLedgerReport(sql As String, tsd As Integer, ted As Integer)

        Dim dt1 As DataTable = Nothing
        Dim dt2 As DataTable
        Dim SAcc As String
        Dim baseid As Integer
        Dim accountid As Integer
        Dim currentrow As DataRow
        Dim Amt As Decimal

        ' The title is set before InitReport, and no criteria phase runs for this report.
        CurrentReportTitle = "General ledger printout"

        If InitReport(New String() {"124_LedgerReport"}, False, True, "", "") Then
            '####################################################################
            'EDIT FROM HERE...
            '####################################################################

            dt2 = GetReportDataTable("124_LedgerReport")

            ' save start and end dates
            ReportSD = tsd
            ' The caller's tsd/ted overwrite the shared ReportSD/ReportED, replacing any bounds
            ' left by an earlier report's criteria.
            ReportED = ted

            If MySQLQuickQuery(sql, dt1, False) Then
                For i = 0 To dt1.Rows.Count - 1
                    Dim r = dt1.Rows(i)
                    baseid = GetInteger(r("BaseID"))
                    accountid = GetInteger(r("TransAccID"))
                    ' The output row is looked up by the BaseID plus AccountID pair. The first
                    ' source row for a pair fixes its date, type, reference and account text;
                    ' later rows for that pair only add to its amounts.
                    currentrow = FindDataRow(dt2, "BaseID", baseid, "AccountID", accountid, "", Nothing, "", Nothing)
                    If currentrow Is Nothing Then
                        currentrow = dt2.NewRow
                        currentrow("BaseID") = baseid
                        currentrow("AccountID") = accountid
                        ' If(x, "") substitutes an empty string when the date or type helper
                        ' returns Nothing.
                        currentrow("TheDate") = If(GetDateStringFromMyDate(CInt(r("TransDate"))), "")
                        currentrow("TheType") = If(GetTransactionTypeString(CInt(r("TransType"))), "")
                        currentrow("TheRef") = "" & r("TransRef")
                        SAcc = "" & r("FullAccount") & SecondAccountString(r, False, False)
                        currentrow("Account") = SAcc
                        currentrow("Credit") = 0
                        currentrow("Debit") = 0
                        dt2.Rows.Add(currentrow)
                    End If
                    ' Positive amounts add to Credit. Zero and negative amounts go to Debit with
                    ' the sign flipped. For example, amounts 50, -20 and -30 on one pair give
                    ' Credit 50 and Debit 50.
                    Amt = GetCurrency(r("TransAmount"))
                    If Amt > 0 Then
                        currentrow("Credit") += Amt
                    Else
                        currentrow("Debit") -= Amt
                    End If
                Next
            End If
            '####################################################################
            CleanupDT(dt1)
            UpdateReportDatabases()
            ShowReport(Nothing, False)
        End If

    End Sub

    ''' <summary>
    ''' Gives one row per job and service for the selected clients and services, splitting each into
    ''' labour value, labour hours and parts value. Only non-rebuild, non-estimate jobs with a
    ''' non-zero total in the date range are included.
    ''' </summary>
    Public Sub DoServiceSalesClientReport(Phase As Integer)

        Dim SQL As String
        Dim newrow As DataRow
        Dim dt1 As DataTable = Nothing
        Dim dt2 As DataTable

        If Phase = 1 Then
            ' get report criteria
            GetReportCriteria(New List(Of String) From {"DateRange", "Clients", "Services"})
            Exit Sub
        End If

        If InitReport(New String() {"125_ServiceSalesClient"}, False, True, "", "") Then
            '####################################################################
            'EDIT FROM HERE...
            '####################################################################

            dt2 = GetReportDataTable("125_ServiceSalesClient")

            SQL = "Select Jobs.JobID,ClosedDate,Services.ServiceID,Service,Code,Clients.ClientID,ClientCompany,Gender,FirstName" _
                & ",JobItems.PartID,JobItems.TotalEx,ServiceAmt,JobItems.UnitPrice" _
                & " FROM ((Jobs INNER JOIN JobItems ON Jobs.JobID = JobItems.JobID)" _
                & " INNER JOIN Services ON JobItems.ServiceID = Services.ServiceID)" _
                & " INNER JOIN Clients ON Jobs.ClientID = Clients.ClientID" _
                & " WHERE JobType <> 'Rebuild' AND JobType <> 'Estimate' AND JobTotalInc <> 0 AND ClosedDate >= " & ReportSD & " AND ClosedDate <= " & ReportED
            If MySQLQuickQuery(SQL, dt1, False) Then
                For i = 0 To dt1.Rows.Count - 1
                    Dim r = dt1.Rows(i)
                    ' Client and service selection is applied in code after the query, and both
                    ' tests always run.
                    If HaveSelectedClient(CInt(r("ClientID"))) And HaveSelectedService(CInt(r("ServiceID"))) Then
                        ' The key is the pair of JobID and ServiceID, so items of the same service
                        ' on one job merge into one row.
                        newrow = FindDataRow(dt2, "JobID", r("JobID"), "ServiceID", r("ServiceID"), "", Nothing, "", Nothing)
                        If newrow Is Nothing Then
                            newrow = dt2.NewRow
                            newrow("JobID") = r("JobID")
                            newrow("ServiceID") = r("ServiceID")
                            ' Closed date and job ID are joined as text, for example ClosedDate
                            ' 12345 and JobID 678 give "12345-678".
                            newrow("JobClosedID") = r("ClosedDate") & "-" & r("JobID")
                            newrow("JobDate") = GetDateStringFromMyDate(CInt(r("ClosedDate")))
                            newrow("Service") = r("Service")
                            newrow("Code") = r("Code")
                            newrow("Client") = GetClientDetails(r, False, False, 0, False, False)
                            newrow("Hours") = 0
                            newrow("Parts") = 0
                            newrow("Labour") = 0
                            dt2.Rows.Add(newrow)
                        End If
                        ' Items without a valid PartID count as labour. Labour is assigned rather
                        ' than added, so the last labour item for the pair wins. Hours are
                        ' ServiceAmt divided by UnitPrice, for example 150 / 75 = 2, and a zero
                        ' price leaves Hours at 0. Part items accumulate their TotalEx.
                        If Not ValidID(r("PartID")) Then
                            newrow("Labour") = r("ServiceAmt")
                            If r("UnitPrice") <> 0 Then newrow("Hours") = r("ServiceAmt") / r("UnitPrice")
                        Else
                            newrow("Parts") += r("TotalEx")
                        End If
                    End If
                Next
            End If
            '####################################################################
            CleanupDT(dt1)
            UpdateReportDatabases()
            ShowReport(Nothing, False)
        End If

    End Sub

    ''' <summary>
    ''' Builds per-technician efficiency rows: sales, charged, actual and available hours, then
    ''' wages, super, and the selected cost accounts' totals shared equally between technicians. It
    ''' requires both date bounds to be set.
    ''' </summary>
    Public Sub DoEfficiencyReport(Phase As Integer)

        Dim SQL As String
        Dim newrow As DataRow
        Dim dt1 As DataTable = Nothing
        Dim dt2 As DataTable
        Dim empstr As String
        Dim EmpID As Integer
        Dim Techs As List(Of EDetailsType)
        Dim count As Integer

        If Phase = 1 Then
            ' get report criteria
            GetReportCriteria(New List(Of String) From {"DateRange", "TechCost"})
            Exit Sub
        End If

        If InitReport(New String() {"126_Efficiency"}, False, True, "", "") Then
            '####################################################################
            'EDIT FROM HERE...
            '####################################################################

            dt2 = GetReportDataTable("126_Efficiency")

            ' we must have dates
            If ReportSD = UnlimitedStartDate Or ReportED = UnlimitedEndDate Then
                ' Reached when either bound is still its unlimited default; the report stops here
                ' before any query runs.
                MyMsgBox("You must specify a starting and ending date for this report.", "Automation", False, "")
                Exit Sub
            End If

            ' This visibility condition is shared by the labour query and the wages query.
            empstr = "Employees.Hidden = False "

            ' The selected-account set is reset and then filled from TechCost, so that
            ' HaveSelectedAccount later admits only those accounts' costs.
            InitSelectedAccounts()

            ' make sure to store current accounts for per technician work hours
            If MySQLQuickQuery("Select AccountID FROM TechCost", dt1, False) Then

                For i = 0 To dt1.Rows.Count - 1
                    SetSelectedAccount(CInt(dt1.Rows(i)("AccountID")))
                Next

            End If
            CleanupDT(dt1)

            ' Techs is indexed directly by EmployeeID. Unused slots stay blank, and a blank EName
            ' marks a slot that neither query has filled.
            Techs = New List(Of EDetailsType)

            ' count is the number of distinct technicians named by either query, and it is the
            ' divisor for the shared cost accounts.
            count = 0

            ' sale and labour time for active techs
            SQL = "Select Employees.EmployeeID,EFirstName,ELastName,Sum(Worth) AS `Wor`,Sum(Actual) as `Act`,Sum(Charged) as `Char`" _
                & " FROM (Employees INNER JOIN LabourAllocations ON Employees.EmployeeID = LabourAllocations.EmployeeID)" _
                & " INNER JOIN Jobs ON LabourAllocations.JobID = Jobs.JobID" _
                & " WHERE ClosedDate >= " & ReportSD & " AND ClosedDate <= " & ReportED _
                & " AND IsTech = True" _
                & " AND " & empstr _
                & " GROUP BY Employees.EmployeeID,EFirstName,ELastName"

            If MySQLQuickQuery(SQL, dt1, False) Then

                For i = 0 To dt1.Rows.Count - 1

                    With dt1.Rows(i)

                        EmpID = CInt(.Item("EmployeeID"))
                        ' The list is padded until the ID is a valid index. For example, with 2
                        ' entries and EmployeeID 5, four blank items are added so Count becomes 6.
                        While EmpID >= Techs.Count

                            Dim newItem As New EDetailsType
                            Techs.Add(newItem)

                        End While

                        ' A name is set only the first time a slot is seen, and count rises only
                        ' then, so no technician is counted twice.
                        If Techs(EmpID).EName = "" Then
                            Techs(EmpID).EName = .Item("ELastName") & ", " & .Item("EFirstName")
                            ' Adding 0 coerces the summed value to a number before conversion.
                            Techs(EmpID).Worth = CDec(0 + .Item("Wor"))
                            Techs(EmpID).Charged = CDbl(0 + .Item("Char"))
                            Techs(EmpID).Actual = CDbl(0 + .Item("Act"))
                            Techs(EmpID).Avail = CalcAvailableHours(EmpID)
                            count += 1
                        End If
                    End With

                Next

            End If
            CleanupDT(dt1)

            ' wages and super
            SQL = "Select Employees.EmployeeID,EFirstName,ELastName,Sum(Gross) AS `Wages`,Sum(Super) AS `Sup`" _
                & " FROM Payments INNER JOIN Employees ON Payments.EmployeeID = Employees.EmployeeID" _
                & " WHERE PaymentDate >= " & ReportSD & " AND PaymentDate <= " & ReportED _
                & " AND IsTech = True AND " & empstr _
                & " GROUP BY EmployeeID"
            If MySQLQuickQuery(SQL, dt1, False) Then

                For i = 0 To dt1.Rows.Count - 1

                    With dt1.Rows(i)

                        EmpID = CInt(.Item("EmployeeID"))
                        While EmpID >= Techs.Count

                            Dim newItem As New EDetailsType
                            Techs.Add(newItem)

                        End While

                        ' A technician with payments but no labour allocations is named and
                        ' counted here. Their sales, charged and actual figures keep the type
                        ' defaults.
                        If Techs(EmpID).EName = "" Then
                            Techs(EmpID).EName = .Item("ELastName") & ", " & .Item("EFirstName")
                            Techs(EmpID).Avail = CalcAvailableHours(EmpID)
                            count += 1
                        End If
                        ' Sales, Charged, Actual and Avail go onto this technician's first output
                        ' row only. They are then reset with Nothing, which is 0 for these numeric
                        ' fields, so the super and cost rows carry zero for them.
                        newrow = dt2.NewRow
                        newrow.Item("Employee") = Techs(EmpID).EName
                        newrow.Item("Sales") = Techs(EmpID).Worth
                        newrow.Item("Charged") = Techs(EmpID).Charged
                        newrow.Item("Actual") = Techs(EmpID).Actual
                        newrow.Item("Avail") = Techs(EmpID).Avail
                        Techs(EmpID).Worth = Nothing
                        Techs(EmpID).Charged = Nothing
                        Techs(EmpID).Actual = Nothing
                        Techs(EmpID).Avail = Nothing
                        newrow.Item("AccountName") = "Wages"
                        newrow.Item("AccountValue") = 0 + .Item("Wages")
                        dt2.Rows.Add(newrow)

                        ' This second row repeats the name and holds super, with the
                        ' per-technician figures already cleared.
                        newrow = dt2.NewRow
                        newrow.Item("Employee") = Techs(EmpID).EName
                        newrow.Item("Sales") = Techs(EmpID).Worth
                        newrow.Item("Charged") = Techs(EmpID).Charged
                        newrow.Item("Actual") = Techs(EmpID).Actual
                        newrow.Item("Avail") = Techs(EmpID).Avail
                        newrow.Item("AccountName") = "Super"
                        newrow.Item("AccountValue") = 0 + .Item("Sup")
                        dt2.Rows.Add(newrow)

                    End With

                Next

            End If
            CleanupDT(dt1)

            ' Accrual transactions in the date range are summed per account for account types 9 to
            ' 12. Only accounts with a non-zero total that were selected from TechCost are spread
            ' across technicians.
            If MySQLQuickQuery("Select Accounts.AccountID,Accounts.SubOfID,Accounts.Account,Accounts.AccountTypeID,Accounts.FullAccount" _
                            & ",Sum(TransAmount) AS `Amt`" _
                            & " FROM Transactions INNER JOIN Accounts ON Transactions.TransAccID = Accounts.AccountID" _
                            & " WHERE IsAccrual = True AND TransDate >= " & ReportSD & " AND TransDate <= " & ReportED _
                            & " AND AccountTypeID >= 9 AND AccountTypeID <= 12" _
                            & " GROUP BY Accounts.AccountID,Accounts.SubOfID,Accounts.Account,Accounts.AccountTypeID,Accounts.FullAccount,Accounts.CostClass", dt1, False) Then

                For i = 0 To dt1.Rows.Count - 1

                    With dt1.Rows(i)
                        If .Item("Amt") <> 0 And HaveSelectedAccount(CInt(.Item("AccountID"))) Then

                            ' Each named technician gets one row per qualifying account. A
                            ' technician whose figures were not yet written by a wages row has
                            ' them placed on the first such row, and then they are cleared.
                            For j = 0 To Techs.Count - 1
                                If Techs(j).EName <> "" Then
                                    newrow = dt2.NewRow
                                    newrow.Item("Employee") = Techs(j).EName
                                    newrow.Item("Sales") = Techs(j).Worth
                                    newrow.Item("Charged") = Techs(j).Charged
                                    newrow.Item("Actual") = Techs(j).Actual
                                    newrow.Item("Avail") = Techs(j).Avail
                                    Techs(j).Worth = Nothing
                                    Techs(j).Charged = Nothing
                                    Techs(j).Actual = Nothing
                                    Techs(j).Avail = Nothing
                                    newrow.Item("AccountName") = .Item("FullAccount")
                                    ' Type 11 totals keep their sign and the other types are
                                    ' negated, then divided equally by count. For example, a type
                                    ' 10 total of -900 with 3 technicians gives 300 on each row.
                                    If .Item("AccountTypeID") = 11 Then ' Other cost
                                        newrow.Item("AccountValue") = .Item("Amt") / count
                                    Else
                                        newrow.Item("AccountValue") = -.Item("Amt") / count
                                    End If
                                    dt2.Rows.Add(newrow)
                                End If
                            Next

                        End If
                    End With

                Next

            End If
            CleanupDT(dt1)
            '####################################################################
            UpdateReportDatabases()
            ShowReport(Nothing, False)
        End If

    End Sub

    ''' <summary>
    ''' Totals labour value, parts value and the number of labour items per service, for services in
    ''' the selected categories, over non-rebuild, non-estimate jobs with a non-zero total closed in
    ''' the date range.
    ''' </summary>
    Public Sub DoServiceSalesCategoryReport(Phase As Integer)

        Dim SQL As String
        Dim s As String
        Dim newrow As DataRow
        Dim dt1 As DataTable = Nothing
        Dim dt2 As DataTable

        If Phase = 1 Then
            ' get report criteria
            GetReportCriteria(New List(Of String) From {"DateRange", "Categories"})
            Exit Sub
        End If

        If InitReport(New String() {"128_ServiceSalesCategory"}, False, True, "", "") Then
            '####################################################################
            'EDIT FROM HERE...
            '####################################################################

            dt2 = GetReportDataTable("128_ServiceSalesCategory")

            SQL = "Select Services.ServiceID,Services.CategoryID,Category,Service,JobItems.PartID,JobItems.TotalEx,ServiceAmt" _
                & " FROM ((Jobs INNER JOIN JobItems ON Jobs.JobID = JobItems.JobID)" _
                & " INNER JOIN Services ON JobItems.ServiceID = Services.ServiceID)" _
                & " LEFT JOIN Categories ON Services.CategoryID = Categories.CategoryID" _
                & " WHERE JobType <> 'Rebuild' AND JobType <> 'Estimate' AND JobTotalInc <> 0" _
                & " AND ClosedDate >= " & ReportSD & " AND ClosedDate <= " & ReportED
            If MySQLQuickQuery(SQL, dt1, False) Then
                For i = 0 To dt1.Rows.Count - 1
                    Dim r = dt1.Rows(i)
                    ' Category selection is applied in code using the service's own CategoryID.
                    If HaveSelectedCategory(CInt(r("CategoryID"))) Then
                        s = Trim("" & r("Category"))
                        ' A null or blank category name from the LEFT JOIN shows as
                        ' "(uncategorised)".
                        If s = "" Then s = "(uncategorised)"
                        ' Rows are keyed by ServiceID alone, so the category fields come from the
                        ' first matching item.
                        newrow = FindDataRow(dt2, "ServiceID", r("ServiceID"), "", Nothing, "", Nothing, "", Nothing)
                        If newrow Is Nothing Then
                            newrow = dt2.NewRow
                            newrow("ServiceID") = r("ServiceID")
                            newrow("Service") = r("Service")
                            newrow("CategoryID") = r("CategoryID")
                            newrow("Category") = s
                            newrow("Labour") = 0
                            newrow("Parts") = 0
                            newrow("Count") = 0
                            dt2.Rows.Add(newrow)
                        End If
                        ' Unlike the client report, labour is added here, so every labour item
                        ' both adds its ServiceAmt and raises Count; part items add TotalEx only.
                        If Not ValidID(r("PartID")) Then
                            ' Count tallies every labour line.
                            newrow("Labour") += r("ServiceAmt")
                            newrow("Count") += 1
                        Else
                            newrow("Parts") += r("TotalEx")
                        End If
                    End If
                Next
            End If
            '####################################################################
            CleanupDT(dt1)
            UpdateReportDatabases()
            ShowReport(Nothing, False)
        End If

    End Sub

    ''' <summary>
    ''' Shows a single Log entry selected by LogID. The report title is built from that entry's
    ''' LogType.
    ''' </summary>
    Public Sub DoLogReport(LogID As Integer)

        Dim r As DataRow
        Dim newrow As DataRow
        Dim dt As DataTable = Nothing
        Dim dt2 As DataTable
        Dim s As String = ""

        If InitReport(New String() {"129_Log"}, False, True, "", "") Then
            '####################################################################
            'EDIT FROM HERE...
            '####################################################################

            dt2 = GetReportDataTable("129_Log")

            ' Only the first returned row is used.
            If MySQLQuickQuery("Select * FROM Log WHERE LogID = " & LogID, dt, False) Then
                r = dt.Rows(0)
                newrow = dt2.NewRow
                newrow("LogDate") = GetDateStringFromMyDate(CInt(r("LogDate")))
                s = CStr(r("LogType"))
                newrow("LogDetails") = r("LogDetails")
                dt2.Rows.Add(newrow)
            End If
            '####################################################################
            CleanupDT(dt)
            ' If the query failed, s is still empty and the title becomes " report".
            CurrentReportTitle = s & " report"
            UpdateReportDatabases()
            ' This report passes options with BlankDesc set, where the other reports here pass
            ' Nothing.
            ShowReport(New ReportOptionsType With {.BlankDesc = True}, False)
        End If

    End Sub

End Module
