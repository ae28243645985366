' Fills named report tables with rows taken from MySQL queries and passes them to the shared
' report display path. Each builder follows the same order: InitReport must succeed,
' GetReportDataTable fetches each target table by name, rows are queried and copied across, the
' query table goes to CleanupDT, and UpdateReportDatabases runs before ShowReport. Builders that
' take a Phase argument only call GetReportCriteria and return when Phase is 1. On a later call
' they read module-level criteria such as ReportSD, ReportED or SelectedCIDs. Demographic writes
' one count and percentage row. The Check and Insert pairs let a caller tally job amounts or
' percentages into fixed buckets, then write one Demographic row per bucket.
Partial Module ReportModule

    ''' <summary>
    ''' Adds one row to the table named firstbit &amp; secondbit, with ItemName in the column named
    ''' secondbit. When cnt keeps its default of -1, the count comes from SELECT sel FROM Tablename
    ''' WHERE condition, so sel must yield a column aliased Cnt. Any other cnt is used directly and
    ''' no query runs, which is why the Insert methods pass empty table and condition strings.
    ''' Percentage is stored as a fraction, not times 100: a count of 30 over a Total of 120 stores
    ''' 0.25.
    ''' </summary>
    Public Sub Demographic(Tablename As String, condition As String, firstbit As String, secondbit As String, Total As Long, ItemName As String, Optional cnt As Long = -1, Optional sel As String = "Count(*) AS `Cnt`")
        Dim dt As DataTable = Nothing
        Dim percentage As Double = 0
        Dim count As Integer = 0
        If cnt = -1 Then
            If MySQLModule.MySQLQuickQuery("SELECT " & sel & " FROM " & Tablename & " WHERE " & condition, dt, False) Then
                ' Only the first result row is read. If the query returns false, count and
                ' percentage stay 0 and a row is still added below.
                percentage = CDbl(dt.Rows(0)("Cnt") / Total)
                count = CInt(dt.Rows(0)("Cnt"))
            End If
            MySQLModule.CleanupDT(dt)
        Else
            ' The / operator gives a Double even with Long operands, so 3 / 8 yields 0.375 rather
            ' than truncating to 0.
            percentage = cnt / Total
            count = CInt(cnt)
        End If
        ' The table is fetched by name on each call, so successive calls with the same firstbit
        ' and secondbit append rows to the same table in call order.
        Dim reportTable As DataTable = GetReportDataTable(firstbit & secondbit)
        Dim newRow As DataRow = reportTable.NewRow()
        newRow(secondbit) = ItemName
        newRow("Count") = count
        newRow("Percentage") = percentage
        reportTable.Rows.Add(newRow)
    End Sub

    ''' <summary>
    ''' Tallies one job amount into slots 1 to 8 of counts and leaves slot 0 unused, so the array
    ''' needs at least 9 elements. Lower bounds are exclusive: 250 lands in slot 3, exactly 200
    ''' lands in slot 2, and anything at or below 100, including zero and negatives, lands in slot
    ''' 1. The slot numbers line up with the labels InsertJobMoney writes, so the two must change
    ''' together.
    ''' </summary>
    Public Sub CheckJobMoney(amt As Decimal, counts As Integer())
        Dim index As Integer
        Select Case amt
            Case Is > 1000
                index = 8
            Case Is > 750
                index = 7
            Case Is > 500
                index = 6
            Case Is > 400
                index = 5
            Case Is > 300
                index = 4
            Case Is > 200
                index = 3
            Case Is > 100
                index = 2
            Case Is <= 100
                index = 1
        End Select
        counts(index) += 1
    End Sub

    ''' <summary>
    ''' Tallies one fraction (0 to 1, not 0 to 100) into slots 1 to 10 of counts, so the array needs
    ''' at least 11 elements and slot 0 stays unused. Cases are tested from the top: 0.35 lands in
    ''' slot 4 ("30% - 40%"), exactly 0.3 lands in slot 3, and 0.1 or less, including negatives,
    ''' lands in slot 1. Values above 1 all land in slot 10.
    ''' </summary>
    Public Sub CheckJobPercentage(per As Double, counts As Integer())
        Dim index As Integer
        Select Case per
            Case Is > 0.9
                index = 10
            Case Is > 0.8
                index = 9
            Case Is > 0.7
                index = 8
            Case Is > 0.6
                index = 7
            Case Is > 0.5
                index = 6
            Case Is > 0.4
                index = 5
            Case Is > 0.3
                index = 4
            Case Is > 0.2
                index = 3
            Case Is > 0.1
                index = 2
            Case Is <= 0.1
                index = 1
        End Select
        counts(index) += 1
    End Sub

    ''' <summary>
    ''' Writes the eight money buckets tallied by CheckJobMoney, reading counts(1) to counts(8) in
    ''' ascending order. Each count is passed as cnt, so Demographic runs no query. Total divides
    ''' every count: with 40 jobs tallied, a bucket holding 5 stores 0.125.
    ''' </summary>
    Public Sub InsertJobMoney(firstbit As String, secondbit As String, counts As Integer(), Total As Integer)
        Demographic("", "", firstbit, secondbit, Total, "$100 or less", counts(1), "Count(*) AS `Cnt`")
        Demographic("", "", firstbit, secondbit, Total, "$100 - $200", counts(2), "Count(*) AS `Cnt`")
        Demographic("", "", firstbit, secondbit, Total, "$200 - $300", counts(3), "Count(*) AS `Cnt`")
        Demographic("", "", firstbit, secondbit, Total, "$300 - $400", counts(4), "Count(*) AS `Cnt`")
        Demographic("", "", firstbit, secondbit, Total, "$400 - $500", counts(5), "Count(*) AS `Cnt`")
        Demographic("", "", firstbit, secondbit, Total, "$500 - $750", counts(6), "Count(*) AS `Cnt`")
        Demographic("", "", firstbit, secondbit, Total, "$750 - $1000", counts(7), "Count(*) AS `Cnt`")
        Demographic("", "", firstbit, secondbit, Total, "More than $1000", counts(8), "Count(*) AS `Cnt`")
    End Sub

    ''' <summary>
    ''' Follows the same pattern for the ten buckets from CheckJobPercentage, counts(1) to
    ''' counts(10). These labels must stay matched to that method's thresholds.
    ''' </summary>
    Public Sub InsertJobPercentage(firstbit As String, secondbit As String, counts As Integer(), Total As Integer)
        Demographic("", "", firstbit, secondbit, Total, "10% or less", counts(1), "Count(*) AS `Cnt`")
        Demographic("", "", firstbit, secondbit, Total, "10% - 20%", counts(2), "Count(*) AS `Cnt`")
        Demographic("", "", firstbit, secondbit, Total, "20% - 30%", counts(3), "Count(*) AS `Cnt`")
        Demographic("", "", firstbit, secondbit, Total, "30% - 40%", counts(4), "Count(*) AS `Cnt`")
        Demographic("", "", firstbit, secondbit, Total, "40% - 50%", counts(5), "Count(*) AS `Cnt`")
        Demographic("", "", firstbit, secondbit, Total, "50% - 60%", counts(6), "Count(*) AS `Cnt`")
        Demographic("", "", firstbit, secondbit, Total, "60% - 70%", counts(7), "Count(*) AS `Cnt`")
        Demographic("", "", firstbit, secondbit, Total, "70% - 80%", counts(8), "Count(*) AS `Cnt`")
        Demographic("", "", firstbit, secondbit, Total, "80% - 90%", counts(9), "Count(*) AS `Cnt`")
        Demographic("", "", firstbit, secondbit, Total, "More than 90%", counts(10), "Count(*) AS `Cnt`")
    End Sub

    ''' <summary>
    ''' Lists each client and vehicle pair whose LoyaltyStarted falls inside ReportSD to ReportED,
    ''' with its point totals. Phase 1 only asks for a date range. The report is built on a later
    ''' call with another Phase value.
    ''' </summary>
    Public Sub DoLoyaltyReport(Phase As Integer)
        If Phase = 1 Then
            GetReportCriteria(New List(Of String) From {"DateRange"})
            Return
        End If
        Dim clients As DataTable = Nothing
        Dim items As DataTable = Nothing
        If InitReport({"46_LoyaltyReport"}, False, True, "", "") Then
            Dim reportTable As DataTable = GetReportDataTable("46_LoyaltyReport")
            ' The date bounds are numeric date values appended directly into the SQL, and both
            ' ends are inclusive. The join yields one row per vehicle, so a client with two
            ' vehicles appears twice.
            If MySQLModule.MySQLQuickQuery("Select * from Clients INNER JOIN Vehicles ON Clients.ClientID = Vehicles.ClientID WHERE LoyaltyStarted >= " & ReportSD & " AND LoyaltyStarted <= " & ReportED, clients, False) Then
                For i As Integer = 0 To clients.Rows.Count - 1
                    Dim row As DataRow = clients.Rows(i)
                    Dim newRow As DataRow = reportTable.NewRow()
                    newRow("Client") = GetClientDetails(row, False, False, 0, False, False)
                    newRow("Rego") = row("Registration")
                    newRow("Started") = UtilModule.GetDateStringFromMyDate(CInt(row("LoyaltyStarted")))
                    newRow("Accrued") = 0
                    newRow("Redeemed") = 0
                    ' Points are summed over every closed job (ClosedDate > 0) for this client and
                    ' vehicle, whatever its date. The report range only decides which loyalty
                    ' starts are listed.
                    If MySQLModule.MySQLQuickQuery("Select JobItems.Points FROM Jobs INNER JOIN JobItems ON Jobs.JobID = JobItems.JobID WHERE ClosedDate > 0 AND ClientID = " & row("ClientID") & " AND VehicleID = " & row("VehicleID"), items, False) Then
                        For j As Integer = 0 To items.Rows.Count - 1
                            Dim item As DataRow = items.Rows(j)
                            ' Positive points add to Accrued and negative points are negated into
                            ' Redeemed, so lines of 50, 30 and -40 give Accrued 80 and Redeemed
                            ' 40. A zero falls into the else branch and changes nothing.
                            If item("Points") > 0 Then
                                newRow("Accrued") += item("Points")
                            Else
                                newRow("Redeemed") -= item("Points")
                            End If
                        Next
                    End If
                    ' items is reused by every vehicle's query, so it is cleaned up on each pass,
                    ' including when the query fails.
                    MySQLModule.CleanupDT(items)
                    reportTable.Rows.Add(newRow)
                Next
            End If
            MySQLModule.CleanupDT(clients)
            UpdateReportDatabases()
            ShowReport(Nothing, False)
        End If
    End Sub

    ''' <summary>
    ''' Builds a statement for one client in three tables: a single header row, one row per vehicle,
    ''' and one row per job line that carries points. Phase 1 only asks for a specific client.
    ''' </summary>
    Public Sub DoLoyaltyStatement(Phase As Integer)
        If Phase = 1 Then
            GetReportCriteria(New List(Of String) From {"SpecificClient"})
            Return
        End If
        Dim dt As DataTable = Nothing
        Dim items As DataTable = Nothing
        If InitReport({"47_LoyaltyStatementMain", "47_LoyaltyStatementVehicles", "47_LoyaltyStatementItems"}, False, True, "", "") Then
            Dim mainTable As DataTable = GetReportDataTable("47_LoyaltyStatementMain")
            Dim vehiclesTable As DataTable = GetReportDataTable("47_LoyaltyStatementVehicles")
            Dim itemsTable As DataTable = GetReportDataTable("47_LoyaltyStatementItems")
            ' Only the first selected client ID is used, even if several are selected.
            Dim clientID As Integer = SelectedCIDs.First()
            ' If the client cannot be loaded, the user is told and FinishReport is called in place
            ' of the usual update-and-show steps, so nothing else is built.
            If Not MySQLModule.MySQLQuickQuery("Select * from Clients WHERE ClientID = " & clientID, dt, False) Then
                UtilModule.MyMsgBox("Unable to load client from database.", "Automation", False, "")
                FinishReport()
                Return
            End If
            Dim row As DataRow = dt.Rows(0)
            Dim mainRow As DataRow = mainTable.NewRow()
            mainRow("CompanyName") = Glob.GlobModule.Sitename
            mainRow("CompanyAddress") = GetSiteDetails(True, True, True)
            mainRow("ClientDetails") = GetClientDetails(row, True, False, 0, False, False)
            mainRow("LoyaltyStarted") = UtilModule.GetDateStringFromMyDate(CInt(row("LoyaltyStarted")))
            mainTable.Rows.Add(mainRow)
            ' dt and row are reused here. The client row has already been copied into the header,
            ' so the vehicle query can overwrite them.
            If MySQLModule.MySQLQuickQuery("Select * from Vehicles WHERE ClientID = " & clientID, dt, False) Then
                For i As Integer = 0 To dt.Rows.Count - 1
                    row = dt.Rows(i)
                    Dim vehicleRow As DataRow = vehiclesTable.NewRow()
                    vehicleRow("Rego") = row("Registration")
                    vehicleRow("MakeModel") = GetMakeModel(row)
                    vehiclesTable.Rows.Add(vehicleRow)
                    ' Only closed job lines with PartID 0 and nonzero points are listed. The LEFT
                    ' JOIN keeps lines with no matching service, and their Description then comes
                    ' through as DBNull.
                    If MySQLModule.MySQLQuickQuery("Select ClosedDate,TotalInc,Service,JobItems.Points FROM (Jobs INNER JOIN JobItems ON Jobs.JobID = JobItems.JobID) LEFT JOIN Services ON Services.ServiceID = JobItems.ServiceID WHERE JobItems.PartID = 0 AND ClosedDate > 0 AND ClientID = " & clientID & " AND VehicleID = " & row("VehicleID") & " AND JobItems.Points <> 0", items, False) Then
                        For j As Integer = 0 To items.Rows.Count - 1
                            Dim item As DataRow = items.Rows(j)
                            Dim itemRow As DataRow = itemsTable.NewRow()
                            itemRow("TheDate") = UtilModule.GetDateStringFromMyDate(CInt(item("ClosedDate")))
                            itemRow("Value") = item("TotalInc")
                            itemRow("Description") = item("Service")
                            itemRow("Rego") = row("Registration")
                            itemRow("MakeModel") = GetMakeModel(row)
                            ' Each item row gets only one of Accrued or Redeemed, and the other
                            ' column is left unset. Redeemed is stored as a positive number, so
                            ' -25 points shows as 25 redeemed.
                            If item("Points") > 0 Then
                                itemRow("Accrued") = item("Points")
                            Else
                                itemRow("Redeemed") = -item("Points")
                            End If
                            itemsTable.Rows.Add(itemRow)
                        Next
                    End If
                    MySQLModule.CleanupDT(items)
                Next
            End If
            MySQLModule.CleanupDT(dt)
            UpdateReportDatabases()
            ShowReport(Nothing, False)
        End If
    End Sub

    ''' <summary>
    ''' Lists vehicles with a non-empty RSANumber, together with their client and the RSA from and
    ''' to dates.
    ''' </summary>
    Public Sub DoRSAReport(Phase As Integer)
        If Phase = 1 Then
            GetReportCriteria(New List(Of String) From {"RSA"})
            Return
        End If
        Dim dt As DataTable = Nothing
        If InitReport({"48_RSA"}, False, True, "", "") Then
            Dim reportTable As DataTable = GetReportDataTable("48_RSA")
            Dim filter As String = ""
            ' The date filter compares RSAToDate with today. Without RSACurrent, only rows whose
            ' RSAToDate is before today are kept; without RSAExpired, only rows ending today or
            ' later are kept. The second check runs last, so when both criteria are missing its
            ' filter replaces the first. When both are present, no date filter applies.
            If Not HaveReportCriteria("RSACurrent") Then
                filter = " AND RSAToDate < " & UtilModule.GetMyDateFromDate(DateTime.Now) & " "
            End If
            If Not HaveReportCriteria("RSAExpired") Then
                filter = " AND RSAToDate >= " & UtilModule.GetMyDateFromDate(DateTime.Now) & " "
            End If
            If MySQLModule.MySQLQuickQuery("Select * from Clients INNER JOIN Vehicles ON Clients.ClientID = Vehicles.ClientID WHERE RSANumber <> ''" & filter, dt, False) Then
                For i As Integer = 0 To dt.Rows.Count - 1
                    Dim row As DataRow = dt.Rows(i)
                    Dim newRow As DataRow = reportTable.NewRow()
                    newRow("Client") = GetClientDetails(row, False, False, 0, False, False)
                    newRow("Rego") = row("Registration")
                    newRow("MakeModel") = GetMakeModel(row)
                    newRow("RSANumber") = row("RSANumber")
                    newRow("FromDate") = UtilModule.GetDateStringFromMyDate(CInt(row("RSAFromDate")))
                    newRow("ToDate") = UtilModule.GetDateStringFromMyDate(CInt(row("RSAToDate")))
                    reportTable.Rows.Add(newRow)
                Next
            End If
            MySQLModule.CleanupDT(dt)
            UpdateReportDatabases()
            ShowReport(Nothing, False)
        End If
    End Sub

    ''' <summary>
    ''' Lists every text item of class F, with its RTF description converted to HTML and the report
    ''' shown with BlankDesc set.
    ''' </summary>
    Public Sub DoFaultsList()
        Dim dt As DataTable = Nothing
        If InitReport({"49_Faults"}, False, True, "", "") Then
            Dim reportTable As DataTable = GetReportDataTable("49_Faults")
            ' DateAndTime.Timer gives seconds since midnight. It is used here to send a progress
            ' update at most about every half second rather than once per row.
            Dim lastUpdate As Double = DateAndTime.Timer
            If MySQLModule.MySQLQuickQuery("Select * from TextItems WHERE Class = 'F'", dt, False) Then
                For i As Integer = 0 To dt.Rows.Count - 1
                    Dim row As DataRow = dt.Rows(i)
                    Dim newRow As DataRow = reportTable.NewRow()
                    newRow("Title") = row("Title")
                    newRow("Description") = UtilModule.ConvertRtfToHtml(row("Description"), False)
                    reportTable.Rows.Add(newRow)
                    ' The status reports i, a zero-based index, against the row count, so the last
                    ' value shown is below the total.
                    If DateAndTime.Timer - lastUpdate >= 0.5 Then
                        OpModule.StatusProgressUpdate(CurrentReportStatus, i, dt.Rows.Count, "records", False)
                        lastUpdate = DateAndTime.Timer
                    End If
                Next
            End If
            MySQLModule.CleanupDT(dt)
            UpdateReportDatabases()
            ShowReport(New ReportOptionsType With {.BlankDesc = True}, False)
        End If
    End Sub

    ''' <summary>
    ''' Works exactly like DoFaultsList, but for text items of class W.
    ''' </summary>
    Public Sub DoWorkDoneList()
        Dim dt As DataTable = Nothing
        If InitReport({"50_WorkDone"}, False, True, "", "") Then
            Dim reportTable As DataTable = GetReportDataTable("50_WorkDone")
            Dim lastUpdate As Double = DateAndTime.Timer
            If MySQLModule.MySQLQuickQuery("Select * from TextItems WHERE Class = 'W'", dt, False) Then
                For i As Integer = 0 To dt.Rows.Count - 1
                    Dim row As DataRow = dt.Rows(i)
                    Dim newRow As DataRow = reportTable.NewRow()
                    newRow("Title") = row("Title")
                    newRow("Description") = UtilModule.ConvertRtfToHtml(row("Description"), False)
                    reportTable.Rows.Add(newRow)
                    If DateAndTime.Timer - lastUpdate >= 0.5 Then
                        OpModule.StatusProgressUpdate(CurrentReportStatus, i, dt.Rows.Count, "records", False)
                        lastUpdate = DateAndTime.Timer
                    End If
                Next
            End If
            MySQLModule.CleanupDT(dt)
            UpdateReportDatabases()
            ShowReport(New ReportOptionsType With {.BlankDesc = True}, False)
        End If
    End Sub

    ''' <summary>
    ''' Builds a month-by-month income and expense summary, plus totals per account, for ReportSD to
    ''' ReportED.
    ''' </summary>
    Public Sub DoIncomeExpensesReport(Phase As Integer)
        If Phase = 1 Then
            GetReportCriteria(New List(Of String) From {"DateRange"})
            Return
        End If
        ' Open-ended ranges are refused because the loop below creates one row per month between
        ' the two dates and needs real bounds.
        If ReportSD = Glob.GlobModule.UnlimitedStartDate Or ReportED = Glob.GlobModule.UnlimitedEndDate Then
            UtilModule.MyMsgBox("You must specify a starting and ending date for this report.", "Automation", False, "")
            Return
        End If
        Dim startDate As DateTime = UtilModule.GetDateFromMyDate(ReportSD, "")
        Dim endDate As DateTime = UtilModule.GetDateFromMyDate(ReportED, "")
        ' DateDiff by month counts calendar-month boundaries crossed, not elapsed time. 1 Jan to
        ' 31 Dec of one year gives 11 and passes, while 31 Jan to 1 Jan of the next year gives 12
        ' and is refused even though it is under a year.
        If DateDiff(DateInterval.Month, startDate, endDate) >= 12 Then
            UtilModule.MyMsgBox("A 12 month period is the largest that can be specified for this report.", "Automation", False, "")
            Return
        End If
        Dim dt As DataTable = Nothing
        If InitReport({"51_IncomeExpenses", "51_Income", "51_Expenses"}, False, True, "", "") Then
            Dim summaryTable As DataTable = GetReportDataTable("51_IncomeExpenses")
            Dim incomeTable As DataTable = GetReportDataTable("51_Income")
            Dim expensesTable As DataTable = GetReportDataTable("51_Expenses")
            ' Adds one zeroed summary row per calendar month, first to last inclusive, and the
            ' Do...Loop While form guarantees at least one row. A range of 15 Jan to 3 Mar gives
            ' Jan, Feb and Mar rows. startDate is advanced in place, so it no longer holds the
            ' start after the loop.
            Do
                Dim monthText As String = startDate.ToString("MMM yy")
                Dim newRow As DataRow = summaryTable.NewRow()
                newRow("TheDate") = monthText
                newRow("Income") = 0
                newRow("Expenses") = 0
                summaryTable.Rows.Add(newRow)
                startDate = DateAdd(DateInterval.Month, 1, startDate)
            Loop While UtilModule.GetFirstOfMonthFromDate(startDate) <= UtilModule.GetFirstOfMonthFromDate(endDate)
            ' Only accrual transactions on accounts of type 8 or 10 are read, and both date bounds
            ' are inclusive numeric values.
            If MySQLModule.MySQLQuickQuery("Select * from Transactions INNER JOIN Accounts ON Transactions.TransAccID = Accounts.AccountID WHERE TransDate >= " & ReportSD & " AND TransDate <= " & ReportED & " AND (AccountTypeID = 8 OR AccountTypeID = 10) AND IsAccrual = True", dt, False) Then
                For i As Integer = 0 To dt.Rows.Count - 1
                    Dim trans As DataRow = dt.Rows(i)
                    Dim transDate As DateTime = UtilModule.GetDateFromMyDate(CInt(trans("TransDate")), "")
                    Dim monthText As String = transDate.ToString("MMM yy")
                    ' Months are matched by their "MMM yy" text, the same format used to build the
                    ' summary rows. A transaction whose month has no summary row is skipped.
                    Dim monthRow As DataRow = FindDataRow(summaryTable, "TheDate", monthText, "", Nothing, "", Nothing, "", Nothing)
                    If monthRow IsNot Nothing Then
                        Select Case trans("AccountTypeID")
                            ' Type 8 amounts add to Income in the month row, and also to a row per
                            ' account that accumulates across the whole range rather than per
                            ' month.
                            Case 8
                                monthRow("Income") += trans("TransAmount")
                                Dim incomeAccount As String = CStr(trans("Account"))
                                Dim incomeRow As DataRow = FindDataRow(incomeTable, "Account", incomeAccount, "", Nothing, "", Nothing, "", Nothing)
                                If incomeRow Is Nothing Then
                                    incomeRow = incomeTable.NewRow()
                                    incomeRow("Amount") = trans("TransAmount")
                                    incomeRow("Account") = incomeAccount
                                    incomeTable.Rows.Add(incomeRow)
                                Else
                                    incomeRow("Amount") += trans("TransAmount")
                                End If
                            Case 10
                                ' Type 10 amounts are subtracted, so a TransAmount of -250 adds
                                ' 250 to the month's Expenses and to that account's Amount. The
                                ' first amount for an account is negated the same way when its row
                                ' is created.
                                monthRow("Expenses") -= trans("TransAmount")
                                Dim expenseAccount As String = CStr(trans("Account"))
                                Dim expenseRow As DataRow = FindDataRow(expensesTable, "Account", expenseAccount, "", Nothing, "", Nothing, "", Nothing)
                                If expenseRow Is Nothing Then
                                    expenseRow = expensesTable.NewRow()
                                    expenseRow("Amount") = -trans("TransAmount")
                                    expenseRow("Account") = expenseAccount
                                    expensesTable.Rows.Add(expenseRow)
                                Else
                                    expenseRow("Amount") -= trans("TransAmount")
                                End If
                        End Select
                    End If
                Next
            End If
            MySQLModule.CleanupDT(dt)
            UpdateReportDatabases()
            ShowReport(Nothing, False)
        End If
    End Sub

    ''' <summary>
    ''' Builds a stock-take worksheet for stock take STID, grouped by location or otherwise by
    ''' category.
    ''' </summary>
    Public Sub DoWorksheetReport(STID As Integer, ShowOnHand As Boolean, Grouping As String, Description As String)
        Dim sql As String = ""
        Dim dt As DataTable = Nothing
        CurrentReportTitle = "Physical inventory worksheet"
        If InitReport({"53_Worksheet"}, False, True, "", "") Then
            Dim reportTable As DataTable = GetReportDataTable("53_Worksheet")
            ' The join and ORDER BY follow Grouping. "Location" sorts by location; any other value
            ' joins Categories and sorts by FullCategory. Both then sort by part number and part
            ' name.
            If Grouping = "Location" Then
                sql = "Select * FROM (STInventory INNER JOIN Parts ON STInventory.PartID = Parts.PartID) LEFT JOIN Locations ON Parts.LocationID = Locations.LocationID WHERE StockTakeID = " & STID & " ORDER BY Location,PartNumber,Part"
            Else
                sql = "Select * FROM (STInventory INNER JOIN Parts ON STInventory.PartID = Parts.PartID) LEFT JOIN Categories ON Parts.CategoryID = Categories.CategoryID WHERE StockTakeID = " & STID & " ORDER BY FullCategory,PartNumber,Part"
            End If
            If MySQLModule.MySQLQuickQuery(sql, dt, False) Then
                For i As Integer = 0 To dt.Rows.Count - 1
                    Dim row As DataRow = dt.Rows(i)
                    Dim newRow As DataRow = reportTable.NewRow()
                    ' The Category column holds the grouping text passed through GetCategoryString
                    ' and cut to 250 characters with Left. Part number and part name are cut to 50
                    ' and 100 characters.
                    If Grouping = "Category" Then
                        newRow("Category") = Left(GetCategoryString(row("FullCategory")), 250)
                    Else
                        newRow("Category") = Left(GetCategoryString(row("Location")), 250)
                    End If
                    newRow("Item") = Left(CStr(row("PartNumber")), 50)
                    newRow("Description") = Left(CStr(row("Part")), 100)
                    ' When on-hand quantities are hidden, the fixed value -55555 is written
                    ' instead of STQuantity.
                    If ShowOnHand Then
                        newRow("OnHand") = row("STQuantity")
                    Else
                        newRow("OnHand") = -55555
                    End If
                    reportTable.Rows.Add(newRow)
                Next
            End If
            MySQLModule.CleanupDT(dt)
            UpdateReportDatabases()
            ' The description shown becomes Description, a dash and the grouping, for example
            ' "Spring count - Location".
            ShowReport(New ReportOptionsType With {.NewDescription = Description & " - " & Grouping}, False)
        End If
    End Sub

    ''' <summary>
    ''' Builds the variation report for stock take STID, showing counted and recorded quantities and
    ''' the cost of the difference.
    ''' </summary>
    Public Sub DoVariationReport(STID As Integer, Grouping As String, Description As String)
        Dim dt As DataTable = Nothing
        CurrentReportTitle = "Variation report"
        If InitReport({"54_Variation"}, False, True, "", "") Then
            Dim reportTable As DataTable = GetReportDataTable("54_Variation")
            ' Both Categories and Locations are joined, so either grouping column exists in the
            ' result. The query has no ORDER BY.
            If MySQLModule.MySQLQuickQuery("Select * FROM ((STInventory INNER JOIN Parts ON STInventory.PartID = Parts.PartID) LEFT JOIN Categories ON Parts.CategoryID = Categories.CategoryID) LEFT JOIN Locations ON Parts.LocationID = Locations.LocationID WHERE StockTakeID = " & STID, dt, False) Then
                For i As Integer = 0 To dt.Rows.Count - 1
                    Dim row As DataRow = dt.Rows(i)
                    Dim newRow As DataRow = reportTable.NewRow()
                    If Grouping = "Category" Then
                        newRow("Category") = Left(GetCategoryString(row("FullCategory")), 250)
                    Else
                        newRow("Category") = Left(GetCategoryString(row("Location")), 250)
                    End If
                    newRow("Item") = Left(CStr(row("PartNumber")), 50)
                    newRow("Description") = Left(CStr(row("Part")), 100)
                    newRow("OnHand") = row("STQuantity")
                    newRow("Counted") = row("Counted")
                    ' Value is the quantity difference times the unit cost. Counted 8 against 10
                    ' on hand at an STCost of 4.50 gives -9.00, so shortfalls are negative and
                    ' surpluses positive.
                    newRow("Value") = (row("Counted") - row("STQuantity")) * row("STCost")
                    reportTable.Rows.Add(newRow)
                Next
            End If
            MySQLModule.CleanupDT(dt)
            UpdateReportDatabases()
            ShowReport(New ReportOptionsType With {.NewDescription = Description & " - " & Grouping}, False)
        End If
    End Sub
End Module
