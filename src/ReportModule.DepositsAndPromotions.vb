' Builds deposit, reconciliation, account, sales-by-item, category, booking-form, promotion,
' supplier-by-category and up-sell reports. Every routine uses the same sequence: an optional
' phase 1 that calls GetReportCriteria and returns, then a run that reads choices with
' HaveReportCriteria, calls InitReport with the report table names, fetches those tables with
' GetReportDataTable and fills them. The rows come from MySQLQuickQuery results or from a grid.
' Query tables are then released with CleanupDT, and every routine calls UpdateReportDatabases
' before ShowReport. If InitReport returns False, the routine exits before any table is fetched or
' shown.
Imports TenTec.Windows.iGridLib
Imports Automation.Glob

Partial Module ReportModule

    ''' <summary>
    ''' Deposit report
    ''' </summary>
    ''' <remarks>Completed: Y
    ''' Tested: N
    ''' Operational: Y</remarks>
    Public Sub DoDepositReport(ByVal depid As Integer)

        ' DT holds the deposit header query and DT2 holds its payments. Both start as Nothing so
        ' they are still defined when CleanupDT is reached, even if a query is skipped.
        Dim DT As DataTable = Nothing
        Dim DT2 As DataTable = Nothing

        CurrentReportTitle = "Deposit report"

        'Setup the report
        If InitReport({"57_Deposit", "57_DepositItems"}, False) = False Then Exit Sub

        'Load report datatables
        Dim ACH As DataTable = GetReportDataTable("57_Deposit")
        ' ACH receives one summary row for the deposit, and ACI receives one detail row per
        ' non-cash payment.
        Dim ACI As DataTable = GetReportDataTable("57_DepositItems")

        If MySQLQuickQuery("Select * from Deposits INNER JOIN Accounts ON Deposits.AccountID = Accounts.AccountID WHERE DepositID = " & depid, DT) = True Then
            ' The first joined row supplies the deposit's date, amount and account for the
            ' summary.
            Dim R As DataRow = DT.Rows(0)
            Dim DR As DataRow = ACH.NewRow

            'Summary
            DR("TheDate") = GetDateStringFromMyDate(R("DepositDate"))
            DR("Total") = R("DepositAmount")
            DR("Business") = Sitename

            ' For BlinkAccID, the bank details come from the module's Bank values instead of the
            ' Accounts row. For other accounts, only the name and number are filled, and Branch
            ' and Bank stay unset.
            If R("AccountID") = BlinkAccID Then
                DR("AccountName") = BankAccountName
                DR("AccountNumber") = BankAccountNumber
                DR("Branch") = BankBranch
                DR("Bank") = BankBank
            Else
                DR("AccountName") = R("Account")
                DR("AccountNumber") = R("AccountNo")
            End If

            ' Cash starts at the deposit's Adjustment, and the payment loop adds to it. For
            ' example, an adjustment of 10 plus one cash payment of 50 gives a Cash total of 60.
            DR("Cash") = R("Adjustment")

            ' The summary row is added before the loop, but DR still refers to it. The column
            ' totals updated inside the loop therefore change the row already in ACH.
            ACH.Rows.Add(DR)

            'Query for payments
            Dim Q As String = "Select * FROM ((((Payments LEFT JOIN Clients ON Payments.ClientID = Clients.ClientID) LEFT JOIN Suppliers ON Payments.SupplierID = Suppliers.SupplierID) LEFT JOIN Employees ON Payments.EmployeeID = Employees.EmployeeID) LEFT JOIN MediaTypes ON Payments.MediaTypeID = MediaTypes.MediaTypeID) LEFT JOIN Accounts ON ((Payments.FromAccountID <> " & Acc_UF & " AND Accounts.AccountID = Payments.FromAccountID) OR (Payments.AccountID <> " & Acc_UF & " AND Accounts.AccountID = Payments.AccountID))"

            ' Payments are listed newest first, and PaymentID breaks ties within one date.
            If MySQLQuickQuery(Q & " WHERE DepositID = " & depid & " ORDER BY PaymentDate DESC, PaymentID DESC", DT2) = True Then

                Dim I32 As Integer
                Dim Amt As Decimal
                Dim Who As String
                For I32 = 0 To DT2.Rows.Count - 1
                    R = DT2.Rows(I32)

                    ' Both values are reset for each payment. A payment that matches no branch
                    ' below therefore adds 0 and shows an empty Who.
                    Amt = 0
                    Who = ""

                    ' Client payments count as positive, but only when MediaTypeID is not -1.
                    ' Supplier and employee payments count as negative. For example, a supplier
                    ' payment of 200 gives an Amt of -200. A client row with MediaTypeID -1 falls
                    ' through to the later branches.
                    If ValidID(R("ClientID")) = True And R("MediaTypeID") <> -1 Then
                        Amt = R("PaymentAmount")
                        Who = GetClientDetails(R)
                    ElseIf ValidID(R("SupplierID")) = True Then
                        Amt = -R("PaymentAmount")
                        Who = R("Supplier")
                    ElseIf ValidID(R("EmployeeID")) = True Then
                        Amt = -R("PaymentAmount")
                        Who = R("ELastName")
                    ElseIf R("FromAccountID") > 0 Then
                        ' A transfer from Acc_UF counts as negative, and any other positive
                        ' FromAccountID counts as positive.
                        If R("FromAccountID") = Acc_UF Then
                            Amt = -R("PaymentAmount")
                        Else
                            Amt = R("PaymentAmount")
                        End If
                        Who = R("FullAccount")
                    End If

                    Dim DR2 As DataRow
                    ' Cash payments get no detail line and appear only in the summary Cash column.
                    If R("MediaType") <> "Cash" Then

                        'Detail
                        DR2 = ACI.NewRow

                        DR2("Type") = R("MediaType")
                        DR2("Ref") = R("Record")
                        DR2("Who") = Who
                        DR2("Amount") = Amt

                        ACI.Rows.Add(DR2)

                    End If

                    'Summary
                    Dim Column As String = ""
                    ' Cheque, Credit Card and EFT each total into a summary column of the same
                    ' name. Cash and every other media type total into Cash.
                    Select Case R("MediaType")
                        Case "Cheque", "Credit Card", "EFT"
                            Column = R("MediaType")
                        Case Else
                            Column = "Cash"
                    End Select

                    ' A column that is still DBNull on the summary row is set to 0 before adding.
                    ' For example, the first cheque of 150 takes Cheque from DBNull to 0 and then
                    ' to 150.
                    If IsDBNull(DR(Column)) Then
                        DR(Column) = 0
                    End If

                    DR(Column) += Amt

                Next
            End If
        End If

        ' Both query tables are released whether or not their queries succeeded.
        CleanupDT(DT)
        CleanupDT(DT2)

        'Update report
        UpdateReportDatabases()
        ShowReport()

    End Sub

    ''' <summary>
    ''' Capricorn reconciliation report
    ''' </summary>
    ''' <remarks>Completed: Y
    ''' Tested: Y
    ''' Operational: Y</remarks>
    Public Sub DoCapricornReport(ByVal CapGrid As iGrid)
        CurrentReportTitle = "Capricorn reconciliation" 'The title that appears above the page on the Report Output screen

        If InitReport({"64_Capricorn"}, False) = False Then Exit Sub

        Dim CapT As DataTable = GetReportDataTable("64_Capricorn")

        Dim I321 As Integer
        Dim R As DataRow

        'Copy the Capricorn supplier invoices from the grid
        For I321 = 0 To CapGrid.Rows.Count - 1

            R = CapT.NewRow

            ' A single space in column 3 marks an invoice as matched, and any other value gives
            ' "No".
            If CapGrid.CellValues(I321, 3) = " " Then
                R("Match") = "Yes"
            Else
                R("Match") = "No"
            End If
            ' Columns 4 to 9 and column 11 are copied as they are; column 10 is not used.
            R("TheDate") = CapGrid.CellValues(I321, 4)
            R("Ref") = CapGrid.CellValues(I321, 5)
            R("SupplierNo") = CapGrid.CellValues(I321, 6)
            R("Supplier") = CapGrid.CellValues(I321, 7)
            R("Total") = CapGrid.CellValues(I321, 8)
            R("Paid") = CapGrid.CellValues(I321, 9)
            R("Notes") = CapGrid.CellValues(I321, 11)

            CapT.Rows.Add(R)

        Next

        UpdateReportDatabases()
        ShowReport()

    End Sub

    ''' <summary>
    ''' Account list report
    ''' </summary>
    ''' <remarks>Completed: Y
    ''' Tested: Y
    ''' Operational: Y</remarks>
    Public Sub DoAccountList(ByVal Phase As Integer)

        ' Phase 1 only requests the account options. Any other Phase value runs the report.
        If Phase = 1 Then
            'Get criteria
            GetReportCriteria(New List(Of String)({"AccountOptions"}))
            Exit Sub
        End If

        'Process
        Dim DoCurrent As Boolean = HaveReportCriteria("AccountWithBalance")
        ' AccountWithBalance limits the list to accounts with a nonzero balance.
        ' AccountHideBalance writes 0 for every balance.
        Dim HideBal As Boolean = HaveReportCriteria("AccountHideBalance")

        Dim DT As DataTable = Nothing

        If InitReport({"69_Accounts"}, False) = False Then Exit Sub

        'Load report datatables
        Dim RA As DataTable = GetReportDataTable("69_Accounts")

        ' Accounts flagged Hidden are left out. The join with AccountTypes supplies AccountType
        ' and DBCR.
        If MySQLQuickQuery("Select * from Accounts INNER JOIN AccountTypes ON Accounts.AccountTypeID = AccountTypes.AccountTypeID WHERE Accounts.Hidden = False", DT) = True Then

            Dim I32 As Integer
            Dim R As DataRow
            For I32 = 0 To DT.Rows.Count - 1
                R = DT.Rows(I32)

                Dim DR As DataRow

                ' Without AccountWithBalance, every account is listed; with it, accounts whose
                ' CurrentBalance is 0 are skipped.
                If DoCurrent = False Or R("CurrentBalance") <> 0 Then
                    DR = RA.NewRow

                    DR("Account") = R("FullAccount")
                    DR("AccountNo") = R("AccountNo")
                    DR("AccountType") = R("AccountType")

                    Dim Bal As Decimal = 0
                    If HideBal = False Then
                        Bal = R("CurrentBalance")

                        ' Balances on DB accounts have their sign flipped, so a CurrentBalance of
                        ' 500 is shown as -500.
                        If R("DBCR") = "DB" Then
                            Bal = -Bal
                        End If
                    End If

                    DR("Balance") = Bal

                    RA.Rows.Add(DR)
                End If
            Next

        End If

        CleanupDT(DT)

        'Update report
        UpdateReportDatabases()
        ShowReport()

    End Sub

    ''' <summary>
    ''' Sales by item list report
    ''' </summary>
    ''' <remarks>Completed: Y
    ''' Tested: Y
    ''' Operational: Y</remarks>
    Public Sub DoSalesItemReport(ByVal Phase As Integer)

        ' Phase 1 only requests the date range, types, categories and detail level.
        If Phase = 1 Then
            'Get criteria
            GetReportCriteria(New List(Of String)({"DateRange", "Types", "Categories", "Detail"}))
            Exit Sub
        End If

        'Check the report settings
        Dim HF As Boolean = HaveReportCriteria("DetailFull")

        'Find and open data table
        Dim DT As DataTable = Nothing

        'Setup the report
        If InitReport({"70_SalesItem"}, False) = False Then Exit Sub

        'Get report data table
        Dim RS As DataTable = GetReportDataTable("70_SalesItem")

        '-- Jobs (including Credit Jobs) Not in Rebuild category

        Dim Q As String = "Select Parts.CategoryID,Category,FullCategory,Part,PartType,PartNumber,JobItems.Qty,JobItems.TotalEx,JobItems.TV,JobType " & _
            "FROM (((Jobs LEFT JOIN JobItems ON Jobs.JobID = JobItems.JobID) LEFT JOIN Parts ON JobItems.PartID = Parts.PartID) LEFT JOIN Categories ON Parts.CategoryID = Categories.CategoryID) " & _
            "WHERE JobType <> 'Rebuild' AND JobItems.PartID > 0 AND ClosedDate >= " & ReportSD & " AND ClosedDate <= " & ReportED & " ORDER BY Sequence"

        ' The query leaves out Rebuild jobs and items without a part, and it keeps ClosedDate
        ' between ReportSD and ReportED inclusive. Credit jobs stay in so they can be netted off.
        If MySQLQuickQuery(Q, DT) = True Then

            Dim I32 As Integer
            Dim R As DataRow
            For I32 = 0 To DT.Rows.Count - 1

                'Check if the Category selected
                R = DT.Rows(I32)

                ' Category and part type are filtered here against the user's selection, not in
                ' SQL.
                If HaveSelectedCategory(R("CategoryID")) = True And HaveSelectedPartType(R("PartType")) = True Then

                    'Get full categories
                    Dim FullCat As String = "" & R("FullCategory")

                    ' A DBNull FullCategory becomes an empty string through the concatenation
                    ' above, and it is then shown as "(none)".
                    If FullCat = "" Then FullCat = "(none)"

                    Dim Item As String = R("PartNumber")
                    Dim [Desc] As String = R("Part")

                    'Find the existing record (if any)
                    Dim DR As DataRow = FindDataRow(RS, "Item", Item, "Description", [Desc])

                    ' Rows are merged on the pair of PartNumber and Part, so the same item across
                    ' many jobs adds into one row. Grouping is taken from the first matching row
                    ' found.
                    If DR Is Nothing Then
                        'Create a new record
                        DR = RS.NewRow

                        DR("Grouping") = FullCat
                        DR("Item") = Item
                        DR("Description") = [Desc]

                        ' The totals start at 0 so the additions below always have a number to add
                        ' to.
                        DR("Qty") = 0
                        DR("Amount") = 0
                        DR("COGS") = 0

                        RS.Rows.Add(DR)
                    End If

                    'Add the amounts (negating if Credit Note)
                    Dim qty As Double = R("Qty")
                    Dim amount As Decimal = R("TotalEx")
                    Dim cogs As Decimal = R("TV")

                    ' Credit jobs subtract from the totals. For example, a sale of 3 for 90 and a
                    ' credit of 1 for 30 give a Qty of 2 and an Amount of 60.
                    If R("JobType") = "Credit" Then
                        qty = -qty
                        amount = -amount
                        cogs = -cogs
                    End If

                    DR("Qty") += qty
                    DR("Amount") += amount
                    DR("COGS") += cogs
                    ' Hide is set to the opposite of DetailFull on every merge, so each row
                    ' carries the same value.
                    DR("Hide") = Not HF

                End If

            Next

        End If

        CleanupDT(DT)

        'Update report
        UpdateReportDatabases()
        ShowReport()

    End Sub

    ''' <summary>
    ''' Categories list report
    ''' </summary>
    ''' <remarks>Completed: Y
    ''' Tested: Y
    ''' Operational: Y</remarks>
    Public Sub DoCategoriesList()

        Dim DT As DataTable = Nothing

        'Setup the report
        If InitReport({"71_Categories"}, False) = False Then Exit Sub

        'Load report datatables
        Dim RC As DataTable = GetReportDataTable("71_Categories")

        ' Every category is listed, with no filter, in the order the query returns them.
        If MySQLQuickQuery("Select * from Categories", DT) = True Then

            Dim I32 As Integer
            For I32 = 0 To DT.Rows.Count - 1

                Dim DR As DataRow = RC.NewRow

                DR("Grouping") = DT.Rows(I32)("AppliesTo")
                DR("Description") = DT.Rows(I32)("FullCategory")

                RC.Rows.Add(DR)

            Next
        End If

        CleanupDT(DT)

        'Update report
        UpdateReportDatabases()
        ShowReport()

    End Sub

    ''' <summary>
    ''' Blank booking form report
    ''' </summary>
    ''' <remarks>Completed: Y
    ''' Tested: Y
    ''' Operational: Y</remarks>
    Public Sub DoBookingForm()

        'Setup the report
        If InitReport({"72_Booking"}, False) = False Then Exit Sub

        Dim RB As DataTable = GetReportDataTable("72_Booking")

        ' The blank form needs only one row of site details. No query is run, so there is nothing
        ' to clean up.
        Dim R As DataRow = RB.NewRow

        R("CompanyName") = Sitename
        R("ABN") = SiteABN
        R("CompanyDetails") = GetSiteDetails()

        RB.Rows.Add(R)

        'Update report
        UpdateReportDatabases()
        ShowReport()

    End Sub

    ''' <summary>
    ''' Promotion History report
    ''' </summary>
    ''' <part>1: get criteria; 2: process report</part>
    ''' <remarks>Completed: Y
    ''' Tested: Y
    ''' Operational: Y</remarks>
    Public Sub DoPromotionReport(ByVal Phase As Integer)

        ' Phase 1 only requests the date range, promotion selection and detail level.
        If Phase = 1 Then
            'Get criteria
            GetReportCriteria(New List(Of String)({"DateRange", "Promotions", "Detail"}))
            Exit Sub
        End If

        'Check the report settings
        Dim HF As Boolean = HaveReportCriteria("DetailFull")


        'Setup the report
        Dim RT As String = ""

        ' Full detail uses a per-job table, and the summary uses a per-promotion table. The query
        ' below changes to match.
        If HF = True Then
            RT = "79_Promotion"
        Else
            RT = "79_PromotionSummary"
        End If

        Dim Q As String = ""
        Dim DT As DataTable = Nothing

        If InitReport({RT}, False) = False Then Exit Sub

        'Load report datatables
        Dim RP As DataTable = GetReportDataTable(RT)

        '-- Jobs (including Credit Jobs) Not in Rebuild category

        If HF = True Then
            ' The INNER JOIN keeps only jobs that have a promotion. Client and vehicle are left
            ' joins, so jobs without them still appear. Rebuild jobs are excluded.
            Q = "Select Promotions.PromotionID,ClosedDate,Jobs.JobID,JobTotalInc,Registration,Make,Model,ClientCompany,FirstName,Gender,Promotion,Code " & _
                "FROM ((Jobs INNER JOIN Promotions ON Jobs.PromotionID = Promotions.PromotionID) LEFT JOIN Clients ON Jobs.ClientID = Clients.ClientID) LEFT JOIN Vehicles ON Jobs.VehicleID = Vehicles.VehicleID " & _
                "WHERE JobType <> 'Rebuild'" & _
                " AND ClosedDate >= " & ReportSD & " AND ClosedDate <= " & ReportED
        Else
            ' The summary groups by Promotion and Code. TJ counts the jobs and TV sums JobTotalInc
            ' within the date range.
            Q = "Select Promotions.PromotionID,Promotion,Code,Count(*) AS `TJ`, Sum(JobTotalInc) AS `TV` " & _
                "FROM Jobs INNER JOIN Promotions ON Jobs.PromotionID = Promotions.PromotionID " & _
                "WHERE JobType <> 'Rebuild'" & _
                " AND ClosedDate >= " & ReportSD & " AND ClosedDate <= " & ReportED & " " & _
                "GROUP BY Promotion,Code"
        End If

        If MySQLQuickQuery(Q, DT) = True Then

            Dim I32 As Integer
            Dim R As DataRow
            For I32 = 0 To DT.Rows.Count - 1

                R = DT.Rows(I32)

                'Check if promotion is in user selection
                If HaveSelectedPromotion(R("PromotionID")) = True Then

                    'Create a new record
                    Dim DR As DataRow = RP.NewRow

                    ' Left trims the promotion to 250 characters and the code to 50, and it
                    ' returns shorter strings unchanged.
                    DR("Promotion") = Left(R("Promotion"), 250)
                    DR("Code") = Left(R("Code"), 50)

                    If HF = True Then
                        DR("TheDate") = GetDateFromMyDate(R("ClosedDate"))
                        ' The client text is built from the ClientCompany, FirstName and Gender
                        ' selected in the full query, then cut to 50 characters.
                        DR("Client") = Left(GetClientDetails(R), 50)
                        DR("Rego") = R("Registration")
                        DR("MakeModel") = R("Make") & " " & R("Model")
                        DR("JobNo") = R("JobID")
                        DR("JobValue") = R("JobTotalInc")
                    Else
                        ' TJ and TV exist only in the summary query, so they are read only when
                        ' full detail is off.
                        DR("Jobs") = R("TJ")
                        DR("JobValue") = R("TV")
                    End If

                    RP.Rows.Add(DR)

                End If

            Next

        End If

        CleanupDT(DT)

        'Update report
        UpdateReportDatabases()
        ShowReport()

    End Sub

    ''' <summary>
    ''' Supplier report by item category
    ''' </summary>
    ''' <remarks>Completed: Y
    ''' Tested: N
    ''' Operational: N</remarks>
    Public Sub DoSupRepByItemCat(ByVal Phase As Integer)

        ' Phase 1 only requests the date range and categories.
        If Phase = 1 Then
            'Get criteria
            GetReportCriteria(New List(Of String)({"DateRange", "Categories"}))
            Exit Sub
        End If

        Dim DT As DataTable = Nothing

        'Setup the report
        If InitReport({"80_SupRepByItemCat"}, False) = False Then Exit Sub

        'Load report datatables
        Dim RC As DataTable = GetReportDataTable("80_SupRepByItemCat")

        'Get the details by category
        Dim Q As String = "Select Categories.CategoryID,Categories.FullCategory,Suppliers.Supplier,Suppliers.Phone,Suppliers.Fax,Max(PODate) AS `LastDate`, Sum(TotalInc) AS `STI` from (((POs INNER JOIN Suppliers ON POs.SupplierID = Suppliers.SupplierID) INNER JOIN POItems ON POs.POID = POItems.POID) INNER JOIN Parts ON POItems.PartID = Parts.PartID) INNER JOIN Categories ON Parts.CategoryID = Categories.CategoryID " & _
            "WHERE PODate >= " & ReportSD & " AND PODate <= " & ReportED & _
            " AND POType <> 'P' " & _
            "GROUP BY Categories.CategoryID,Categories.FullCategory,Suppliers.Supplier,Suppliers.Phone,Suppliers.Fax"

        ' Spend is summed per category and supplier over purchase orders in the date range,
        ' excluding POType 'P'. LastDate is the latest PODate in that group.
        If MySQLQuickQuery(Q, DT) = True Then
            Dim I32 As Integer
            Dim R As DataRow
            For I32 = 0 To DT.Rows.Count - 1

                R = DT.Rows(I32)

                'Check if Category selected
                If HaveSelectedCategory(R("CategoryID")) = True Then

                    'Add record to report
                    Dim DR As DataRow = RC.NewRow

                    DR("Supplier") = R("Supplier")
                    DR("Category") = GetCategoryString(R("FullCategory"))
                    DR("Phone") = GetCategoryString(R("Phone"))
                    DR("Fax") = GetCategoryString(R("Fax"))
                    DR("LastDate") = GetDateStringFromMyDate(R("LastDate"))
                    DR("TotalSpend") = R("STI")

                    RC.Rows.Add(DR)

                End If

            Next
        End If

        CleanupDT(DT)

        'Update report
        UpdateReportDatabases()
        ShowReport()

    End Sub

    ''' <summary>
    ''' Up-sell report
    ''' </summary>
    ''' <part>1: get criteria; 2: process report</part>
    ''' <remarks>Completed: Y
    ''' Tested: N
    ''' Operational: N</remarks>
    Public Sub DoUpSellReport(ByVal Phase As Integer)

        ' Phase 1 only requests the date range.
        If Phase = 1 Then
            'Get criteria
            GetReportCriteria(New List(Of String)({"DateRange"}))
            Exit Sub
        End If

        Dim DT As DataTable = Nothing

        'Setup the report
        If InitReport({"81_UpSell"}, False) = False Then Exit Sub

        'Load report datatables
        Dim RS As DataTable = GetReportDataTable("81_UpSell")

        ' Each job item joins up to four transactions through TransID1 to TransID4. Only
        ' transactions whose BaseID equals the job's TransactionID are kept, and Credit and
        ' Rebuild jobs are excluded, so one job can give several rows.
        Dim Q As String = "Select ClientCompany,FirstName,Gender,Jobs.JobID,ClosedDate,Registration,UpSell,Accounts.AccountID,Accounts.SubOfID,Accounts.AccountTypeID,TransAmount " & _
            "from ((((Jobs LEFT JOIN Clients on Jobs.ClientID = Clients.ClientID) LEFT JOIN Vehicles ON Jobs.VehicleID = Vehicles.VehicleID) LEFT JOIN JobItems ON Jobs.JobID = JobItems.JobID) LEFT JOIN Transactions ON (Transactions.TransactionID = JobItems.TransID1 OR Transactions.TransactionID = JobItems.TransID2 OR Transactions.TransactionID = JobItems.TransID3 OR Transactions.TransactionID = JobItems.TransID4)) LEFT JOIN Accounts ON Transactions.TransAccID = Accounts.AccountID " & _
            "WHERE Jobs.TransactionID = Transactions.BaseID AND JobType <> 'Credit' AND JobType <> 'Rebuild' AND ClosedDate >= " & ReportSD & " AND ClosedDate <= " & ReportED
        If MySQLQuickQuery(Q, DT) = True Then

            Dim I32 As Integer
            Dim R As DataRow
            For I32 = 0 To DT.Rows.Count - 1

                R = DT.Rows(I32)

                ' Rows are merged on the job number and the up-sell flag. A job with both up-sell
                ' and ordinary items therefore gives two report rows.
                Dim DR As DataRow = FindDataRow(RS, "InvNo", R("JobID"), "UpSell", GetBoolean(R("UpSell")))

                If DR Is Nothing Then
                    DR = RS.NewRow

                    DR("Client") = GetClientDetails(R)
                    DR("UpSell") = GetBoolean(R("UpSell"))
                    DR("InvNo") = R("JobID")
                    DR("TheDate") = GetDateStringFromMyDate(R("ClosedDate"))
                    ' Jobs without a vehicle show "n/a" as the registration.
                    If IsDBNull(R("Registration")) = True Then
                        DR("Rego") = "n/a"
                    Else
                        DR("Rego") = R("Registration")
                    End If

                    RS.Rows.Add(DR)

                End If

                ' AdjustReportFinancial is called for every query row, new or merged. It receives
                ' the source row with its account fields and TransAmount together with the report
                ' row.
                AdjustReportFinancial(R, DR)

            Next

        End If

        CleanupDT(DT)

        'Update report
        UpdateReportDatabases()
        ShowReport()

    End Sub

End Module
