' Builds four stock and purchasing reports (supplier purchase detail, supplier purchase summary,
' inventory valuation and stock status), each driven by a Phase argument. Phase 1 only asks for
' the criteria the report needs through GetReportCriteria; any other phase reads those criteria
' back through the HaveSelected and HaveReportCriteria helpers and the shared ReportSD and
' ReportED dates. The build step always follows the same order: InitReport must succeed, then
' GetReportDataTable supplies the report table, MySQLQuickQuery fills a DataTable, rows are
' filtered in code and copied or merged into the report table, and finally UpdateReportDatabases
' runs before ShowReport. ReportSD and ReportED are pasted straight into the SQL text as date
' values, so they must already be in the stored date format.
Imports Automation.Glob

Partial Module ReportModule

    ''' <summary>
    ''' Lists one report row per purchase line (POs joined to POItems and Parts) dated within
    ''' ReportSD to ReportED. Supplier and PO type are filtered in code rather than in SQL, so the
    ''' query returns every line in the date range and unselected ones are skipped here.
    ''' </summary>
    Public Sub DoSupplierPurchaseDetailReport(ByVal Phase As Integer)

        '******************************************
        'Supplier Purchase Detail Report
        '******************************************
        'Phase 1:   Get Criteria
        '******************************************

        If Phase = 1 Then
            '
            GetReportCriteria(New List(Of String) From {"DateRange", "POTypes", "Suppliers"})
            '
        Else
            '
            Dim SQ As String
            Dim Rs As DataTable = Nothing
            Dim i As Integer
            Dim dr1 As DataRow
            Dim dr2 As DataRow
            Dim x As Integer
            '
            'Initialize
            '
            If InitReport({"10_SupplierPurchases"}) = True Then
                '
                'Get Report Table
                '
                Dim RT As DataTable = GetReportDataTable("10_SupplierPurchases")
                '
                'Query DB
                '
                SQ = "Select POs.SupplierID,Supplier,Part,PartType,PartNumber,Category,FullCategory,PODate,POType,PORef,TotalInc,POItems.Qty FROM (((POs INNER JOIN Suppliers ON POs.SupplierID = Suppliers.SupplierID) INNER JOIN POItems ON POs.POID = POItems.POID) INNER JOIN Parts ON POItems.PartID = Parts.PartID) LEFT JOIN Categories ON Parts.CategoryID = Categories.CategoryID WHERE PODate >= " & ReportSD & " AND PODate <= " & ReportED
                '
                If MySQLQuickQuery(SQ, Rs) = True Then
                    ' Both tests must pass, so a line appears only when its supplier and its PO
                    ' type were each chosen in phase 1.
                    With Rs
                        For i = 0 To .Rows.Count - 1
                            dr2 = .Rows(i)
                            'Check supplier
                            If HaveSelectedSupplier(dr2("SupplierID")) = True And HaveSelectedPOType(dr2("POType")) = True Then
                                'Do entry
                                dr1 = RT.NewRow
                                ' The part type is shown in the report's Class column, and the
                                ' category path is passed through GetCategoryString for display.
                                dr1("Class") = dr2("PartType")
                                dr1("Category") = GetCategoryString(dr2("FullCategory"))
                                ' GetFullPart receives the whole joined row, so it can draw on any
                                ' of the selected part columns such as Part and PartNumber.
                                dr1("Item") = GetFullPart(dr2)
                                dr1("Supplier") = dr2("Supplier")
                                ' PODate is held in the stored date format and is turned into
                                ' display text here.
                                dr1("TheDate") = GetDateStringFromMyDate(dr2("PODate"))
                                ' Only the codes B, P and C are mapped. A row with any other code
                                ' that still passes HaveSelectedPOType is added with POType and
                                ' TotalInc left unset.
                                Select Case dr2("POType")
                                    Case "B"
                                        dr1("POType") = "Bill"
                                        dr1("TotalInc") = dr2("TotalInc")
                                    Case "P"
                                        dr1("POType") = "Purchase Order"
                                        dr1("TotalInc") = dr2("TotalInc")
                                    Case "C"
                                        dr1("POType") = "Supplier Credit"
                                        ' Supplier credits are negated so they subtract in report
                                        ' totals; a credit stored as 50 shows as -50.
                                        dr1("TotalInc") = -dr2("TotalInc")
                                End Select
                                dr1("PORef") = dr2("PORef")
                                ' Qty comes from POItems, so each line shows its own quantity
                                ' beside the TotalInc value.
                                dr1("Qty") = dr2("Qty")
                                RT.Rows.Add(dr1)
                            End If
                        Next
                    End With
                End If
                '
                'Prepare report dataset
                '
                UpdateReportDatabases()
                ' UpdateReportDatabases must run first so the report reads the rows just added.
                ShowReport()
                '
            End If
        End If
    End Sub
    ''' <summary>
    ''' Totals bills and supplier credits by supplier and month so they can be charted. Both dates
    ''' are required and the span is capped, because every month in the range is filled in later.
    ''' </summary>
    Public Sub DoSupplierPurchaseSummaryReport(ByVal Phase As Integer)

        '******************************************
        'Supplier Purchase Summary Report
        '******************************************
        'Phase 1:   Get Criteria
        '******************************************

        If Phase = 1 Then
            '
            GetReportCriteria(New List(Of String) From {"DateRange", "Suppliers"})
            '
        Else
            '
            Dim SQ As String
            Dim Rs As DataTable = Nothing
            Dim i As Integer
            Dim dr1 As DataRow
            Dim dr2 As DataRow
            ' Holds each PO date in converted form so the month label and sort key can be taken
            ' from it.
            Dim d1 As Date
            '
            'Validate
            '
            If ReportSD = UnlimitedStartDate Or ReportED = UnlimitedEndDate Then
                '
                'You must specify a starting and ending date for this report.
                '
                MyMsgBox("You must specify a starting and ending date for this report.")
                ' Without both ends there is no finite month range for the padding loop below.
                Exit Sub
                '
            End If
            '
            Dim StartDate As Date = GetDateFromMyDate(ReportSD)
            ' StartDate is advanced month by month by the padding loop, so it no longer holds the
            ' report start after that loop.
            Dim EndDate As Date = GetDateFromMyDate(ReportED)
            '
            'Validate
            '
            If DateDiff("m", StartDate, EndDate) > 12 Then
                '
                'A 12 month period is the largest that can be specified for this report.
                '
                MyMsgBox("A 12 month period is the largest that can be specified for this report.")
                ' DateDiff with "m" counts month boundaries crossed, not elapsed time. 15 Jan to
                ' 20 Jan of the next year gives 12 and passes, showing 13 month columns; 15 Jan to
                ' 1 Feb of the next year gives 13 and is rejected.
                Exit Sub
                '
            End If
            '
            'Initialize
            '
            If InitReport({"11_SupplierPurchSum"}) = True Then
                '
                'Get Report Table
                '
                Dim RT As DataTable = GetReportDataTable("11_SupplierPurchSum")
                '
                'Query DB
                '
                SQ = "Select Suppliers.SupplierID,Supplier,POTotalInc,PORef,PODate,POType FROM POs INNER JOIN Suppliers ON POs.SupplierID = Suppliers.SupplierID" _
                & " WHERE POType <> 'P' AND PODate >= " & ReportSD & " AND PODate <= " & ReportED
                '
                Dim LastSupplier As String = ""
                '
                If MySQLQuickQuery(SQ, Rs) = True Then
                    ' The query excludes POType 'P', so only bills and credits reach this loop;
                    ' each becomes its own row, and the report groups them by Supplier and Month.
                    With Rs
                        For i = 0 To .Rows.Count - 1
                            dr2 = .Rows(i)
                            'Check supplier
                            If HaveSelectedSupplier(dr2("SupplierID")) = True Then
                                dr1 = RT.NewRow
                                dr1("Supplier") = dr2("Supplier")
                                ' Remembers the supplier of the most recent row added; it is used
                                ' only as the owner of the zero rows added below.
                                LastSupplier = dr2("Supplier")
                                If dr2("POType") = "C" Then
                                    ' Credits count against the supplier's total, e.g. a credit of
                                    ' 80 adds -80 to its month.
                                    dr1("Amount") = -dr2("POTotalInc")
                                Else
                                    dr1("Amount") = dr2("POTotalInc")
                                End If
                                d1 = GetDateFromMyDate(dr2("PODate"))
                                ' The "MMM yy" label (e.g. "Mar 24") does not sort by date as
                                ' text, so Sequence stores the first of the month as a sortable
                                ' key for the same column.
                                dr1("Month") = d1.ToString("MMM yy")
                                dr1("Sequence") = GetFirstOfMonthFromDate(d1)
                                RT.Rows.Add(dr1)
                            End If
                        Next
                    End With
                End If
                '
                'Prepare report dataset
                '
                If LastSupplier <> "" Then
                    '
                    'Need to create dummy row for suppliers with no purchases so as to get a full column chart
                    '
                    Do
                        ' Adds a zero-amount row for every month from the start month through the
                        ' end month, all under one supplier, so the chart has a column for each
                        ' month even where nothing was bought. For 15 Jan to 10 Mar this adds Jan,
                        ' Feb and Mar. Do...Loop While always adds at least the start month, and
                        ' comparing first-of-month values keeps a later start day from dropping
                        ' the final month.
                        dr1 = RT.NewRow
                        dr1("Supplier") = LastSupplier
                        dr1("Amount") = 0
                        dr1("Month") = StartDate.ToString("MMM yy")
                        dr1("Sequence") = GetFirstOfMonthFromDate(StartDate)
                        RT.Rows.Add(dr1)
                        '
                        StartDate = DateAdd("m", 1, StartDate)
                    Loop While GetFirstOfMonthFromDate(StartDate) <= GetFirstOfMonthFromDate(EndDate)
                End If
                ' Runs only after the padding rows are in place, so they reach the report too.
                UpdateReportDatabases()
                ShowReport()
                '
            End If
        End If
    End Sub
    ''' <summary>
    ''' Values inventory per part either from the quantity and value stored on each part ("Current")
    ''' or by replaying every stock movement posted up to ReportED ("Historical"). Rows from several
    ''' sources are merged into one report row per PartID with FindDataRow. Parts whose final
    ''' on-hand figure fails the selection test are dropped at the end.
    ''' </summary>
    Public Sub DoInventoryValuationReport(ByVal Phase As Integer)

        '******************************************
        'Inventory Valuation Report
        '******************************************
        'Phase 1:   Get Criteria
        '******************************************

        If Phase = 1 Then
            '
            GetReportCriteria(New List(Of String) From {"StockTypes", "Categories", "CurrentHistorical"})
            '
        Else
            '
            Dim TaxWarning As Boolean = False
            Dim WarningGiven As Boolean = False

            ' Holds the part's Price1, reduced to a tax-exclusive figure when the stored price
            ' includes tax.
            Dim Price As Decimal = 0
            ' Buy-In parts get "* " in front of their item and description text so they stand out
            ' in the listing.
            Dim LinePrefix As String
            '
            Dim SQ As String
            Dim Rs As DataTable = Nothing
            Dim i As Integer
            Dim dr1 As DataRow
            Dim dr2 As DataRow
            Dim x As Integer
            '
            Dim WhereClause1 As String = ""
            Dim WhereClause3 As String = ""
            ' Used only by the current-holdings query. The historical queries take the same Hidden
            ' test from WhereClause1.
            Dim PartWhereClause As String = ""
            '
            Dim Quantity As Double
            Dim Value As Decimal
            '
            Dim ValuesByType(12) As Decimal
            Dim TotalValue As Decimal = 0
            '
            Dim PartID As Integer
            Dim Ca As String
            Dim It As String
            Dim De As String
            Dim RP As Decimal
            Dim IncludePart As Boolean
            ' Read once here; it decides whether the current-holdings branch or the four-source
            ' historical branch runs.
            Dim SelectCurrent As Boolean = HaveReportCriteria("Current")
            '
            'Part type clause:
            '
            Dim PartsClause As String = ""
            '
            'Initialize
            '
            If InitReport({"12_InventoryValuation"}) = True Then
                '
                'Get Report Table
                '
                Dim RT As DataTable = GetReportDataTable("12_InventoryValuation")
                '
                'Categories
                '
                If HaveSelectedStockType("Buy-In") = False Then
                    ' The two clauses are built in opposite senses. WhereClause1 excludes
                    ' unselected types for the historical queries, while PartsClause ORs selected
                    ' types onto 'Inventory' for the current query.
                    WhereClause1 &= " AND PartType <> 'Buy-In'"
                Else
                    PartsClause &= " OR PartType = 'Buy-In'"
                End If
                If HaveSelectedStockType("Rebuild") = False Then
                    WhereClause1 &= " AND PartType <> 'Rebuild'"
                Else
                    PartsClause &= " OR PartType = 'Rebuild'"
                End If
                If HaveSelectedStockType("Hidden") = False Then
                    ' An unselected Hidden option filters hidden parts out of both the historical
                    ' and the current queries.
                    WhereClause1 &= " AND Parts.Hidden = False"
                    PartWhereClause = " AND Parts.Hidden = False"
                End If
                '
                If SelectCurrent = True Then
                    '
                    'Add current holdings for all currently defined parts 
                    '
                    SQ = "Select Quantity,TotalValue,PartID,Part,PartNumber,PartType,FullCategory,Price1,TaxIncluded,Parts.TaxCodeID,Rate,FullCategory,Parts.CategoryID,Location FROM ((Parts LEFT JOIN Categories ON Parts.CategoryID = Categories.CategoryID)" _
                    & " LEFT JOIN TaxCodes ON Parts.TaxCodeID = TaxCodes.TaxCodeID) LEFT JOIN Locations ON Parts.LocationID = Locations.LocationID WHERE (PartType = 'Inventory'" & PartsClause & ")" & PartWhereClause
                    '
                    If MySQLQuickQuery(SQ, Rs) = True Then
                        ' In current mode each Parts row already carries its running Quantity and
                        ' TotalValue, so one pass over the parts is enough.
                        With Rs
                            For i = 0 To .Rows.Count - 1
                                dr2 = .Rows(i)
                                '
                                PartID = dr2("PartID")
                                '
                                If ValidID(PartID) = False Then
                                    '
                                    Ca = "???"
                                    ' Rows without a valid part ID all share PartID 0, so they
                                    ' merge into a single "Unknown" line.
                                    PartID = 0
                                    It = "???"
                                    De = "Unknown"
                                    RP = 0
                                    '
                                Else
                                    '
                                    Ca = Left(GetCategoryString(dr2("FullCategory")) & GetLocationString(dr2("Location")), 250)
                                    Select Case CStr(dr2("PartType"))
                                        Case "Buy-In"
                                            LinePrefix = "* "
                                        Case Else
                                            LinePrefix = ""
                                    End Select
                                    ' Item is cut to 100 characters and the description to 250,
                                    ' with the Buy-In prefix counted in those limits.
                                    It = Left("" & LinePrefix & dr2("PartNumber"), 100)
                                    De = Left("" & LinePrefix & dr2("Part"), 250)
                                    '
                                    Price = dr2("Price1")
                                    ' A tax-exclusive price is taken only when the part is marked
                                    ' tax-included and has a valid tax code; otherwise Price1 is
                                    ' used unchanged as the retail price.
                                    If dr2("TaxIncluded") And ValidID(dr2("TaxCodeID")) Then
                                        Price = Price - CalcTaxAmt(Price, dr2("Rate"))
                                    End If
                                    RP = Price
                                    '
                                End If
                                '
                                IncludePart = True
                                ' The category selection is applied in code, after the SQL type
                                ' and hidden filters.
                                If HaveSelectedCategory(dr2("CategoryID")) = False Then IncludePart = False

                                '
                                If IncludePart = True Then
                                    '
                                    dr1 = FindDataRow(RT, "PartID", PartID)
                                    ' FindDataRow reuses an existing row with this PartID, so
                                    ' repeated IDs (such as the shared 0) add to one line instead
                                    ' of creating duplicates.
                                    If dr1 Is Nothing Then
                                        dr1 = RT.NewRow
                                        dr1("PartID") = PartID
                                        dr1("Category") = Ca
                                        dr1("Item") = It
                                        dr1("Description") = De
                                        dr1("RetailPrice") = RP
                                        dr1("OnHand") = 0
                                        dr1("TotalValue") = 0
                                        RT.Rows.Add(dr1)
                                    End If
                                    '
                                    Quantity = dr2("Quantity")
                                    Value = dr2("TotalValue")
                                    ' Added rather than assigned, because several source rows can
                                    ' feed the same report row.
                                    dr1("OnHand") += Quantity
                                    dr1("TotalValue") += Value
                                    '
                                End If
                            Next
                        End With
                    End If
                Else
                    '
                    'Add historical entries for all parts, even if not now defined
                    '
                    For x = 1 To 4  'Acc,PO,Adj,ST
                        ' The four passes replay stock movements up to ReportED. Job items,
                        ' purchase items and adjustments are read through their transactions on
                        ' the inventory account Acc_IA (accrual rows only), and finished
                        ' stocktakes are read directly. Each pass sums into the same per-part
                        ' rows.
                        Select Case x
                            Case 1
                                ' Job items link to their transaction through TransID4; the LEFT
                                ' JOINs keep movements whose part is no longer defined.
                                SQ = "SELECT JobItems.Qty,JobItems.TV,TransType,TransAmount,Parts.PartID,Part,PartNumber,PartType,FullCategory,Price1,TaxIncluded,Parts.TaxCodeID,Rate,FullCategory,Parts.CategoryID" _
                                & " FROM (((Transactions INNER JOIN JobItems ON Transactions.TransactionID = JobItems.TransID4) LEFT JOIN Parts ON JobItems.PartID = Parts.PartID) LEFT JOIN Categories ON Parts.CategoryID = Categories.CategoryID) LEFT JOIN TaxCodes ON Parts.TaxCodeID = TaxCodes.TaxCodeID" _
                                & " WHERE TransAccID = " & Acc_IA & " AND IsAccrual = True AND TransDate <= " & ReportED & WhereClause1
                            Case 2
                                ' Purchase items link through TransID1.
                                SQ = "SELECT POItems.Qty,POItems.TV,TransType,TransAmount,Parts.PartID,Part,PartNumber,PartType,FullCategory,Price1,TaxIncluded,Parts.TaxCodeID,Rate,FullCategory,Parts.CategoryID" _
                                & " FROM (((Transactions INNER JOIN POItems ON Transactions.TransactionID = POItems.TransID1) LEFT JOIN Parts ON POItems.PartID = Parts.PartID) LEFT JOIN Categories ON Parts.CategoryID = Categories.CategoryID) LEFT JOIN TaxCodes ON Parts.TaxCodeID = TaxCodes.TaxCodeID" _
                                & " WHERE TransAccID = " & Acc_IA & " AND IsAccrual = True AND TransDate <= " & ReportED & WhereClause1
                            Case 3
                                ' Adjustments link through TransID2 and carry their own Qty and
                                ' Value columns.
                                SQ = "SELECT Qty,Value,TransType,TransAmount,Parts.PartID,Part,PartNumber,PartType,FullCategory,Price1,TaxIncluded,Parts.TaxCodeID,Rate,FullCategory,Parts.CategoryID" _
                                & " FROM (((Transactions INNER JOIN Adjustments ON Transactions.TransactionID = Adjustments.TransID2) LEFT JOIN Parts ON Adjustments.PartID = Parts.PartID) LEFT JOIN Categories ON Parts.CategoryID = Categories.CategoryID) LEFT JOIN TaxCodes ON Parts.TaxCodeID = TaxCodes.TaxCodeID" _
                                & " WHERE TransAccID = " & Acc_IA & " AND IsAccrual = True AND TransDate <= " & ReportED & WhereClause1
                            Case 4
                                ' Stocktakes count only once finished (EndDate not 0) by ReportED.
                                ' They carry quantity and value differences and no TransType
                                ' column.
                                SQ = "SELECT QDiff,VDiff,Parts.PartID,Part,PartNumber,PartType,FullCategory,Price1,TaxIncluded,Parts.TaxCodeID,Rate,FullCategory,Parts.CategoryID" _
                                & " FROM (((StockTakes INNER JOIN STInventory ON StockTakes.StockTakeID = STInventory.StockTakeID) LEFT JOIN Parts ON STInventory.PartID = Parts.PartID) LEFT JOIN Categories ON Parts.CategoryID = Categories.CategoryID) LEFT JOIN TaxCodes ON Parts.TaxCodeID = TaxCodes.TaxCodeID" _
                                & " WHERE EndDate <> 0 AND EndDate <= " & ReportED & WhereClause1
                        End Select
                        '
                        If MySQLQuickQuery(SQ, Rs) = True Then
                            With Rs
                                For i = 0 To .Rows.Count - 1
                                    dr2 = .Rows(i)
                                    '
                                    PartID = If(IsDBNull(dr2("PartID")), 0, dr2("PartID"))
                                    '
                                    If ValidID(PartID) = False Then
                                        '
                                        Ca = "???"
                                        PartID = 0
                                        It = "???"
                                        De = "Unknown"
                                        RP = 0
                                        '
                                    Else
                                        '
                                        Ca = Left(GetCategoryString(dr2("FullCategory")), 250)
                                        Select Case CStr(dr2("PartType"))
                                            Case "Buy-In"
                                                LinePrefix = "* "
                                            Case Else
                                                LinePrefix = ""
                                        End Select
                                        It = Left("" & LinePrefix & dr2("PartNumber"), 100)
                                        De = Left("" & LinePrefix & dr2("Part"), 250)
                                        Price = dr2("Price1")
                                        If dr2("TaxIncluded") And ValidID(dr2("TaxCodeID")) Then
                                            Price = Price - CalcTaxAmt(Price, dr2("Rate"))
                                        End If
                                        RP = Price
                                        '
                                    End If

                                    IncludePart = True
                                    ' GetInteger is used because CategoryID is null when the part
                                    ' no longer exists.
                                    If HaveSelectedCategory(GetInteger(dr2("CategoryID"))) = False Then IncludePart = False

                                    '
                                    If IncludePart = True Then
                                        '
                                        dr1 = FindDataRow(RT, "PartID", PartID)
                                        If dr1 Is Nothing Then
                                            dr1 = RT.NewRow
                                            dr1("PartID") = PartID
                                            dr1("Category") = Ca
                                            dr1("Item") = It
                                            dr1("Description") = De
                                            dr1("RetailPrice") = RP
                                            dr1("OnHand") = 0
                                            dr1("TotalValue") = 0
                                            RT.Rows.Add(dr1)
                                        End If
                                        '
                                        Quantity = 0
                                        Value = 0.0
                                        If Phase = 1 Then
                                            'Current
                                            Quantity = dr2("Quantity")
                                            Value = dr2("TotalValue")
                                        Else
                                            ' Sign rules per source: job items reduce stock (qty 3
                                            ' gives -3), but a client credit flips it back to +3.
                                            ' Purchase items add stock (qty 5 gives +5), but a
                                            ' supplier credit gives -5. Adjustments keep their
                                            ' Qty, and for all three the value is the negated
                                            ' TransAmount. Stocktake differences are used as
                                            ' stored.
                                            Select Case x
                                                Case 1
                                                    Quantity = -dr2("Qty")
                                                    If dr2("TransType") = TransactionModule.TransactionType.TT_ClientCredit Then Quantity = -Quantity
                                                    Value = -dr2("TransAmount")
                                                Case 2
                                                    Quantity = dr2("Qty")
                                                    If dr2("TransType") = TransactionModule.TransactionType.TT_SupplierCredit Then Quantity = -Quantity
                                                    Value = -dr2("TransAmount")
                                                Case 3
                                                    Quantity = dr2("Qty")
                                                    Value = -dr2("TransAmount")
                                                Case 4
                                                    Quantity = dr2("QDiff")
                                                    Value = dr2("VDiff")
                                            End Select

                                            '
                                            'Note separate values by transaction type - includes asset value changes.
                                            '
                                            If x >= 1 And x <= 3 Then ValuesByType(dr2("TransType")) += Value
                                            If x = 4 Then ValuesByType(11) += Value
                                            ' TotalValue is a running sum of every historical
                                            ' movement value that passes the filters.
                                            TotalValue += Value
                                        End If
                                        '
                                        dr1("OnHand") += Quantity
                                        dr1("TotalValue") += Value
                                        '
                                    End If
                                        '
                                Next
                            End With
                        End If
                    Next
                    '
                    'Now add journals & transfers
                    '
                    SQ = "SELECT SUM(TransAmount) AS `lump` FROM Transactions WHERE TransAccID = " & Acc_IA & " AND IsAccrual = True AND TransDate <= " & ReportED _
                    & " AND (TransType = 8 OR TransType = 9)"
                    '
                    If MySQLQuickQuery(SQ, Rs) = True Then
                        ' SUM over no matching rows returns NULL, hence the DBNull test; a zero
                        ' total adds no line either.
                        If IsDBNull(Rs.Rows(0).Item("lump")) = False Then
                            If Rs.Rows(0).Item("lump") <> 0 Then
                                '
                                Ca = "(Journals & Transfers)"
                                ' PartID -1 keeps this line apart from the 0 "Unknown" line. It is
                                ' added directly, without FindDataRow, so it stands alone.
                                PartID = -1
                                It = "Journals & Transfers"
                                De = "Journals & Transfers"
                                RP = 0
                                '
                                dr1 = RT.NewRow
                                dr1("PartID") = PartID
                                dr1("Category") = Ca
                                dr1("Item") = It
                                dr1("Description") = De
                                dr1("RetailPrice") = RP
                                ' Negated like the other transaction amounts, so journals and
                                ' transfers add to the value total in the same direction.
                                Value = -Rs.Rows(0).Item("lump")
                                dr1("OnHand") = 0
                                dr1("TotalValue") = Value
                                RT.Rows.Add(dr1)
                            End If
                        End If
                    End If
                    '
                End If
                '
                'Delete non-selected values parts
                '
                For i = RT.Rows.Count - 1 To 0 Step -1
                    ' The pass runs backwards because deleting a freshly added row removes it from
                    ' the collection, which would shift later indexes. It runs after all merging,
                    ' so the test sees each part's summed OnHand; the journals line is tested with
                    ' its OnHand of 0.
                    If IsSelectedStockType(RT.Rows(i)("OnHand"), 0) = False Then
                        RT.Rows(i).Delete()
                    End If
                Next
                '
                'Prepare report dataset
                '
                UpdateReportDatabases()
                ShowReport()
                '
            End If
        End If
    End Sub
    ''' <summary>
    ''' Lists current stock figures for each inventory part, plus selected Buy-In and Rebuild parts,
    ''' that passes the category and on-hand selections. Each part maps to exactly one row, so no
    ''' merging is needed.
    ''' </summary>
    Public Sub DoStockStatusReport(ByVal Phase As Integer)

        '******************************************
        'Stock Status Report
        '******************************************
        'Phase 1:   Get Criteria
        '******************************************

        If Phase = 1 Then
            '
            GetReportCriteria(New List(Of String) From {"StockTypes", "Categories"})
            '
        Else
            '
            Dim SQ As String
            Dim Rs As DataTable = Nothing
            Dim i As Integer
            Dim dr1 As DataRow
            Dim dr2 As DataRow
            Dim TheCategory As String
            Dim TheItem As String
            Dim TheDescription As String
            '
            Dim PartsClause1 As String
            Dim PartsClause2 As String
            '
            'Initialize
            '
            If InitReport({"13_StockStatus"}) = True Then
                '
                'Get Report Table
                '
                Dim RT As DataTable = GetReportDataTable("13_StockStatus")
                '
                'Categories
                '
                PartsClause1 = ""
                PartsClause2 = ""
                ' Selected extra types are ORed onto 'Inventory' inside the parentheses, and the
                ' Hidden test is ANDed outside them so it applies to every type.
                If HaveSelectedStockType("Buy-In") = True Then PartsClause1 &= " OR PartType = 'Buy-In'"
                If HaveSelectedStockType("Rebuild") = True Then PartsClause1 &= " OR PartType = 'Rebuild'"
                If HaveSelectedStockType("Hidden") = False Then PartsClause2 &= " AND Parts.Hidden = False"
                '
                SQ = "Select Parts.*,Category,FullCategory,Location FROM (Parts LEFT JOIN Categories ON Parts.CategoryID = Categories.CategoryID) LEFT JOIN Locations ON Parts.LocationID = Locations.LocationID" _
                & " WHERE (PartType = 'Inventory'" & PartsClause1 & ")" & PartsClause2
                If MySQLQuickQuery(SQ, Rs) = True Then
                    With Rs
                        For i = 0 To .Rows.Count - 1
                            dr2 = .Rows(i)
                            '
                            If HaveSelectedCategory(dr2("CategoryID")) = True And IsSelectedStockType(dr2("Quantity"), 0) = True Then
                                dr1 = RT.NewRow
                                TheCategory = GetCategoryString(dr2("FullCategory")) & GetLocationString(dr2("Location"))
                                TheItem = dr2("PartNumber")
                                TheDescription = dr2("Part")
                                If dr2("PartType") = "Buy-In" Then
                                    TheItem = "* " & TheItem
                                    TheDescription = "* " & TheDescription
                                End If
                                ' Limits here are 250 for category, 50 for item and 100 for
                                ' description, counted after the "* " prefix is added.
                                TheCategory = Left(TheCategory, 250)
                                TheItem = Left(TheItem, 50)
                                TheDescription = Left(TheDescription, 100)
                                dr1("Category") = TheCategory
                                dr1("Item") = TheItem
                                dr1("Description") = TheDescription
                                dr1("OnHand") = dr2("Quantity")
                                dr1("MinimumStock") = dr2("MinimumStock")
                                dr1("MaximumStock") = dr2("MaximumStock")
                                ' The report's Needed column shows the part's Allocated quantity.
                                dr1("Needed") = dr2("Allocated")
                                dr1("OnOrder") = dr2("OnOrder")
                                dr1("Cost") = dr2("Cost")
                                RT.Rows.Add(dr1)
                            End If
                        Next
                    End With
                End If
                '
                'Prepare report dataset
                '
                UpdateReportDatabases()
                ' UpdateReportDatabases must run first so the report sees the new rows.
                ShowReport()
                '
            End If
        End If
    End Sub
End Module
