' Builds stock and payables reports: parts to reorder, a price list, barcode labels or a barcode
' list, inventory adjustments and outstanding supplier bills. It also holds small helpers that
' total amounts in lists and look up suppliers. Each Do* procedure runs in two phases. Phase 1
' only asks GetReportCriteria for the criteria groups that report needs. Any other phase reads
' those choices through HaveReportCriteria and the HaveSelected* checks, fills the report's
' DataTable from MySQLQuickQuery results, frees query tables with CleanupDT, and then calls
' UpdateReportDatabases and ShowReport in that order. Most category, supplier and location
' filtering is done per row in code, not in SQL.
Imports Automation.Glob
Imports Automation.TransactionModule
Imports Automation.UtilModule
Imports MySql.Data.MySqlClient
Partial Module ReportModule

    ''' <summary>
    ''' Lists non-hidden inventory parts whose available stock is below their minimum, with one
    ''' supplier name for each part.
    ''' </summary>
    Public Sub DoReorderReport(ByVal Phase As Integer)
        If Phase = 1 Then
            Call GetReportCriteria(New List(Of String) From {"Categories", "Suppliers", "Locations", "Consignment"})
        Else
            ' This report has no date range criterion, so both report dates are set to today.
            ReportSD = GetMyDateFromDate(Now)
            ReportED = GetMyDateFromDate(Now)

            Dim s As String = ""
            Dim rstRE As DataTable = Nothing
            Dim rstSupp As DataTable = Nothing

            If InitReport(New String() {"14_Reorder"}, False, True, "", "") Then
                Dim rstRR As DataTable = GetReportDataTable("14_Reorder")
                Dim extra As String = ""
                ' Only the consignment choice narrows the SQL itself; category, location and
                ' supplier choices are checked row by row below.
                If HaveReportCriteria("ConsignmentOnly") Then extra &= " AND Consignment = True"

                Dim usepref As Boolean = HaveReportCriteria("UsePreferredSupplier")
                ' Available stock is Quantity plus OnOrder minus Allocated. For example, 5 on
                ' hand, 2 on order and 4 allocated gives 3. A part with MinimumStock 5 is listed,
                ' but one with MinimumStock 3 is not, because the comparison is strict.
                s = "Select Parts.*,Category,FullCategory,Location FROM (Parts LEFT JOIN Categories ON Parts.CategoryID = Categories.CategoryID) LEFT JOIN Locations ON Parts.LocationID = Locations.LocationID WHERE PartType = 'Inventory' AND Parts.Hidden = False AND (Quantity + OnOrder - Allocated < MinimumStock)" & extra
                If MySQLQuickQuery(s, rstRE, False) Then

                    For idx As Integer = 0 To rstRE.Rows.Count - 1
                        Dim rowRE As DataRow = rstRE.Rows(idx)

                        If HaveSelectedCategory(rowRE("CategoryID")) And HaveSelectedLocation(rowRE("LocationID")) Then
                            ' If UsePreferredSupplier is set and the part has a valid preferred
                            ' supplier, that supplier is used, and the part is dropped before any
                            ' query when that supplier is not selected. Otherwise the supplier
                            ' comes from the newest PO containing the part, ordered by PODate and
                            ' then by the higher POID.
                            If usepref And ValidID(rowRE("PrefSupplierID")) Then
                                If Not HaveSelectedSupplier(rowRE("PrefSupplierID")) Then Continue For
                                s = "Select Supplier,Suppliers.SupplierID FROM Suppliers WHERE SupplierID = " & rowRE("PrefSupplierID")
                            Else
                                s = "Select Supplier,Suppliers.SupplierID FROM (POs INNER JOIN POItems ON POs.POID = POItems.POID) INNER JOIN Suppliers ON POs.SupplierID = Suppliers.SupplierID WHERE POItems.PartID = " & rowRE("PartID") & " ORDER BY PODate DESC,POs.POID DESC LIMIT 1"
                            End If
                            Dim lastsup As String
                            If MySQLQuickQuery(s, rstSupp, False) Then
                                Dim rowSP As DataRow = rstSupp.Rows(0)

                                lastsup = rowSP("Supplier")
                                ' The supplier is checked again after it is found, which is what
                                ' filters parts on the last-PO path.
                                If Not HaveSelectedSupplier(rowSP("SupplierID")) Then Continue For
                            Else
                                ' When no supplier is found the part shows "None", and it is
                                ' dropped whenever any supplier is selected, since it cannot
                                ' match.
                                lastsup = "None"
                                If SelectedSupIDs.Count > 0 Then Continue For
                            End If

                            CleanupDT(rstSupp)

                            Dim rowRER As DataRow = rstRR.NewRow
                            rowRER("Supplier") = lastsup
                            ' Category and location text are joined and cut to 250 characters to
                            ' fit the report column.
                            rowRER("Category") = Left(GetCategoryString(rowRE("FullCategory")) & GetLocationString(rowRE("Location")), 250)
                            rowRER("Item") = rowRE("PartNumber")
                            rowRER("Description") = rowRE("Part")
                            rowRER("OnHand") = rowRE("Quantity")
                            rowRER("MinimumStock") = rowRE("MinimumStock")
                            rowRER("MaximumStock") = rowRE("MaximumStock")
                            ' The Needed column shows the quantity already allocated.
                            rowRER("Needed") = rowRE("Allocated")
                            rowRER("OnOrder") = rowRE("OnOrder")
                            rowRER("Cost") = rowRE("Cost")
                            rstRR.Rows.Add(rowRER)
                        End If
                    Next
                End If

                CleanupDT(rstRE)

                UpdateReportDatabases()
                ShowReport(Nothing, False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Lists prices for all non-hidden parts, filtered by the selected categories and part types.
    ''' </summary>
    Public Sub DoPriceList(ByVal Phase As Integer)
        If Phase = 1 Then
            Call GetReportCriteria(New List(Of String) From {"Categories", "Types"})
        Else
            Dim rstPL As DataTable = Nothing
            If InitReport(New String() {"15_PriceList"}, False, True, "", "") Then
                Dim rstRR As DataTable = GetReportDataTable("15_PriceList")

                If MySQLQuickQuery("Select Part,PartNumber,PartType,Price1,Price2,Price3,TaxIncluded,Parts.CategoryID,Categories.FullCategory,TaxCodes.Rate FROM (Parts LEFT JOIN Categories ON Parts.CategoryID = Categories.CategoryID) LEFT JOIN TaxCodes ON Parts.TaxCodeID = TaxCodes.TaxCodeID WHERE Parts.Hidden = False", rstPL, False) Then
                    For idx As Integer = 0 To rstPL.Rows.Count - 1
                        Dim rowPL As DataRow = rstPL.Rows(idx)

                        If HaveSelectedCategory(rowPL("CategoryID")) And HaveSelectedPartType(rowPL("PartType")) Then

                            Dim rowRR As DataRow = rstRR.NewRow
                            ' Category, item and description are cut to 250, 50 and 100
                            ' characters.
                            rowRR("Category") = Left(GetCategoryString(rowPL("FullCategory")), 250)
                            rowRR("Item") = Left(rowPL("PartNumber"), 50)
                            rowRR("Description") = Left(rowPL("Part"), 100)
                            ' Tax-inclusive prices are shown as stored. Other prices are raised by
                            ' the tax rate: Price1 100 at Rate 0.1 becomes 110.
                            If rowPL("TaxIncluded") Then
                                rowRR("Price1") = rowPL("Price1")
                                rowRR("Price2") = rowPL("Price2")
                                rowRR("Price3") = rowPL("Price3")
                            Else
                                rowRR("Price1") = rowPL("Price1") * (1 + GetDecimal(rowPL("Rate")))
                                rowRR("Price2") = rowPL("Price2") * (1 + GetDecimal(rowPL("Rate")))
                                rowRR("Price3") = rowPL("Price3") * (1 + GetDecimal(rowPL("Rate")))
                            End If
                            rstRR.Rows.Add(rowRR)
                        End If
                    Next
                End If

                CleanupDT(rstPL)

                UpdateReportDatabases()
                ShowReport(New ReportOptionsType With {.BlankDesc = True}, False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Produces either a barcode list or label sheets three labels across, for non-hidden parts
    ''' that have a barcode.
    ''' </summary>
    Public Sub DoBarcodeReport(ByVal Phase As Integer)
        If Phase = 1 Then
            Call GetReportCriteria(New List(Of String) From {"Barcode", "Categories", "Parts", "Received"})
        Else
            ReportSD = GetMyDateFromDate(Now)
            ReportED = GetMyDateFromDate(Now)

            Dim s As String = ""
            Dim rstBR As DataTable = Nothing

            ' bct is 0 for the list, 1 for label A and 2 for label B. If both label options are
            ' set, B wins because it is checked last.
            Dim bct As Integer = 0
            If HaveReportCriteria("BarcodeLabelA") Then bct = 1
            If HaveReportCriteria("BarcodeLabelB") Then bct = 2

            Dim row As Integer = GetSpecialReportCriteria("BarcodeStartRow")
            Dim qty As Integer = GetSpecialReportCriteria("BarcodeQuantity")

            Dim rstBL As DataTable = Nothing
            Dim rowBL As DataRow = Nothing

            ' List mode ignores the start row and quantity criteria, forcing one entry per part.
            If bct = 0 Then
                If Not InitReport(New String() {"16_A_BarcodeList"}, False, True, "", "") Then Exit Sub
                rstBL = GetReportDataTable("16_A_BarcodeList")
                row = 1
                qty = 1
            End If
            If bct = 1 Or bct = 2 Then
                If Not InitReport(New String() {"16_B_BarcodeLabel"}, False, True, "", "") Then Exit Sub
                rstBL = GetReportDataTable("16_B_BarcodeLabel")

                ' Label B keeps the 16_B data table but switches the report file used for display.
                If bct = 2 Then CurrentReportFile = "16_C_BarcodeLabel2"

                ' Adds start row minus one blank rows so the first label lands on the chosen row.
                ' A start row of 3 adds two blank rows; a start row of 1 or less adds none.
                For blid As Integer = 2 To row
                    rowBL = rstBL.NewRow
                    rstBL.Rows.Add(rowBL)
                Next
            End If

            s = "Select Parts.*,Category,FullCategory,TaxCode,Rate FROM (Parts LEFT JOIN Categories ON Parts.CategoryID = Categories.CategoryID) LEFT JOIN TaxCodes ON Parts.TaxCodeID = TaxCodes.TaxCodeID WHERE Barcode <> '' AND Parts.Hidden = False ORDER BY PartNumber,Part"
            ' whichlabel is the column suffix of the label slot being filled: "" for the first,
            ' "2" for the second and "3" for the third slot of a row.
            Dim whichlabel As String = ""
            If MySQLQuickQuery(s, rstBR, False) Then
                For idx As Integer = 0 To rstBR.Rows.Count - 1
                    Dim rowBR As DataRow = rstBR.Rows(idx)

                    If HaveSelectedCategory(rowBR("CategoryID")) And HaveSelectedPart(rowBR("PartID")) And HaveSelectedReceived(rowBR("PartID")) Then
                        ' Each selected part produces qty list entries or labels.
                        For dup As Integer = 1 To qty
                            ' A new row is started for every list entry. For labels, a new row
                            ' starts only when the first slot is about to be filled, so the second
                            ' and third labels go into the same row.
                            If bct = 0 Or whichlabel = "" Then rowBL = rstBL.NewRow

                            rowBL("Group" & whichlabel) = GetCategoryString(rowBR("FullCategory"))
                            rowBL("ItemText" & whichlabel) = GetFullPart(rowBR)
                            If rowBR("TaxIncluded") Then
                                ' The price text always includes tax, added from the tax rate when
                                ' the stored price excludes it, followed by the tax code.
                                rowBL("PriceText" & whichlabel) = FormatCurrency(rowBR("Price1")) & " Inc " & rowBR("TaxCode")
                            Else
                                rowBL("PriceText" & whichlabel) = FormatCurrency(rowBR("Price1") * (1 + GetDecimal(rowBR("Rate")))) & " Inc " & rowBR("TaxCode")
                            End If
                            rowBL("ShowBarcode" & whichlabel) = rowBR("Barcode")
                            ' ShowBarcode keeps the plain value, while the Barcode column gets the
                            ' value wrapped in asterisks.
                            rowBL("Barcode" & whichlabel) = "*" & rowBR("Barcode") & "*"

                            ' A label row is added only once its third slot is filled; after that
                            ' the suffix cycles "" → "2" → "3" → "". For example, qty 4 of one
                            ' part fills one full row, which is added, plus the first slot of the
                            ' next row.
                            If bct = 0 Or whichlabel = "3" Then rstBL.Rows.Add(rowBL)

                            If bct > 0 Then
                                If whichlabel = "" Then
                                    whichlabel = "2"
                                ElseIf whichlabel = "2" Then
                                    whichlabel = "3"
                                ElseIf whichlabel = "3" Then
                                    whichlabel = ""
                                End If
                            End If
                        Next
                    End If
                Next
            End If

            ' A partly filled last label row has not been added yet, so it is added here to keep
            ' its one or two labels. When the suffix is "", the last row was already added or no
            ' label was made.
            If bct > 0 And whichlabel <> "" Then rstBL.Rows.Add(rowBL)

            CleanupDT(rstBR)

            UpdateReportDatabases()
            ShowReport(Nothing, False)
        End If
    End Sub

    ''' <summary>
    ''' Lists inventory adjustments whose date falls within the chosen range, with both ends
    ''' included.
    ''' </summary>
    Public Sub DoStockAdjustmentReport(ByVal Phase As Integer)
        If Phase = 1 Then
            Call GetReportCriteria(New List(Of String) From {"DateRange"})
        Else
            Dim rstSA As DataTable = Nothing
            If InitReport(New String() {"17_Adjustments"}, False, True, "", "") Then
                Dim rstRR As DataTable = GetReportDataTable("17_Adjustments")

                If MySQLQuickQuery("Select Adjustments.*,PartNumber,Part from Adjustments LEFT JOIN Parts ON Adjustments.PartID = Parts.PartID WHERE TheDate >= " & ReportSD & " AND TheDate <= " & ReportED & " AND AdjType = 'Inventory Adjustment'", rstSA, False) Then
                    For idx As Integer = 0 To rstSA.Rows.Count - 1
                        Dim rowSA As DataRow = rstSA.Rows(idx)

                        Dim rowRR As DataRow = rstRR.NewRow
                        rowRR("TheDate") = GetDateStringFromMyDate(rowSA("TheDate"))
                        rowRR("AccessedBy") = rowSA("Who")
                        rowRR("Comment") = rowSA("Why")
                        ' A null Part from the left join means no matching part row exists, so the
                        ' item is shown as deleted.
                        If IsDBNull(rowSA("Part")) Then
                            rowRR("Item") = "Deleted part"
                            rowRR("Description") = "-"
                        Else
                            rowRR("Item") = rowSA("PartNumber")
                            rowRR("Description") = rowSA("Part")
                        End If
                        rowRR("Qty") = rowSA("Qty")
                        rowRR("Difference") = rowSA("Value")
                        rstRR.Rows.Add(rowRR)
                    Next
                End If

                CleanupDT(rstSA)

                UpdateReportDatabases()
                ShowReport(Nothing, False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Lists accounts-payable transactions for the selected suppliers within the date range,
    ''' filtered by how far they are paid.
    ''' </summary>
    Public Sub DoOutstandingBillsReport(ByVal Phase As Integer)
        If Phase = 1 Then
            Call GetReportCriteria(New List(Of String) From {"DateRange", "SupplierInvoices", "Suppliers"})
        Else
            Dim rstOB As DataTable = Nothing
            If InitReport(New String() {"18_OutstandingBills"}, False, True, "", "") Then
                Dim rstRR As DataTable = GetReportDataTable("18_OutstandingBills")

                Dim sup As String
                Dim sord As String
                Dim per As Integer

                sup = ""

                sord = ""
                ' Sorts by date then reference, or by reference then date when the date sort is
                ' not chosen.
                If HaveReportCriteria("SupplierInvoicesSortByDate") Then
                    sord &= " ORDER BY TransDate,TransRef"
                Else
                    sord &= " ORDER BY TransRef,TransDate"
                End If

                ' per is 0 for outstanding only, 1 for paid only and 2 for all. If both the Paid
                ' and All options are set, All wins.
                per = 0
                If HaveReportCriteria("SupplierInvoicesPaid") Then per = 1
                If HaveReportCriteria("SupplierInvoicesAll") Then per = 2
                Dim unall As Boolean = HaveReportCriteria("SupplierInvoicesUnalloc")

                Dim cod As Integer = GetLastCOD()
                ' Takes only rows posted to Acc_AP, dated after the value from GetLastCOD and
                ' inside the range, marked accrual, and not reference -SUMMARY-. The left joins
                ' bring in PO, payment or journal amounts, depending on which table matches
                ' TransLinkID.
                If MySQLQuickQuery("Select Transactions.TransactionID,Transactions.TransDate,Transactions.TransAmount,Transactions.TransType,Transactions.TransRef,POs.POTotalInc AS `POAmt`,POs.Paid AS `POPaid`,PORef,DueDate,Payments.Record,Payments.Remainder AS `PayRem`,JEs.Amt AS `JEAmt`,JEs.Paid AS `JEPaid`,Suppliers.SupplierID,Supplier,FullSupplier FROM (((Transactions LEFT JOIN Suppliers ON Transactions.OtherID = Suppliers.SupplierID) LEFT JOIN POs ON POs.POID = Transactions.TransLinkID) LEFT JOIN Payments ON Payments.PaymentID = Transactions.TransLinkID) LEFT JOIN JEs ON Transactions.TransactionID = JEs.TransactionID WHERE TransAccID = " & Acc_AP & " AND TransDate > " & cod & " AND TransDate >= " & ReportSD & " AND TransDate <= " & ReportED & " AND IsAccrual = True AND TransRef <> '-SUMMARY-' " & sord, rstOB, False) Then
                    For idx As Integer = 0 To rstOB.Rows.Count - 1
                        Dim rowOB As DataRow = rstOB.Rows(idx)

                        If HaveSelectedSupplier(rowOB("SupplierID")) Then
                            ' sup is set again for every selected row; an invalid supplier ID
                            ' shows as "(no supplier)".
                            If ValidID(rowOB("SupplierID")) Then
                                sup = rowOB("FullSupplier")
                            Else
                                sup = "(no supplier)"
                            End If

                            Select Case rowOB("TransType")
                                Case TransactionType.TT_Bill, TransactionType.TT_SupplierCredit
                                    Dim amt As Decimal = GetCurrency(rowOB("POAmt"))
                                    Dim paid As Decimal = GetCurrency(rowOB("POPaid"))
                                    ' A row is skipped when per is 0 and it is fully paid, when
                                    ' per is 1 and it is not fully paid, or when both amounts are
                                    ' zero. For example, amt 100 and paid 100 is hidden with per 0
                                    ' but shown with per 1 or 2; amt 100 and paid 40 is shown with
                                    ' per 0 or 2.
                                    If (Not (per = 0 And amt = paid)) AndAlso (Not (per = 1 And amt <> paid)) AndAlso (Not (amt = 0 And paid = 0)) Then

                                        Dim rowRR As DataRow = rstRR.NewRow
                                        rowRR("Supplier") = sup
                                        rowRR("PODate") = GetDateStringFromMyDate(rowOB("TransDate"))
                                        rowRR("PORef") = rowOB("PORef")
                                        rowRR("DueDate") = GetDateStringFromMyDate(rowOB("DueDate"))
                                        ' Bills show positive amounts; supplier credits show the
                                        ' same amounts negated.
                                        If rowOB("TransType") = TransactionType.TT_Bill Then
                                            rowRR("Value") = amt
                                            rowRR("Paid") = paid
                                            ' Extra shows the days from the due date to now, only
                                            ' when a due date is set and the bill is not fully
                                            ' paid. A positive count means the bill is overdue.
                                            If rowOB("DueDate") <> 0 And paid <> amt Then
                                                rowRR("Extra") = DateDiff("d", GetDateFromMyDate(rowOB("DueDate"), ""), Now) & " days"
                                            End If
                                        Else
                                            rowRR("Value") = -amt
                                            rowRR("Paid") = -paid
                                        End If
                                        rstRR.Rows.Add(rowRR)
                                    End If
                                Case TransactionType.TT_BillPayment
                                    ' Bill payments are listed only with the unallocated option
                                    ' and a nonzero remainder. The remainder goes in the Paid
                                    ' column and the due date is left blank.
                                    If unall Then
                                        Dim remain As Decimal = GetCurrency(rowOB("PayRem"))
                                        If remain <> 0 Then
                                            Dim rowRR As DataRow = rstRR.NewRow
                                            rowRR("Supplier") = sup
                                            rowRR("PODate") = GetDateStringFromMyDate(rowOB("TransDate"))
                                            rowRR("PORef") = "Payment " & rowOB("Record")
                                            rowRR("DueDate") = ""
                                            rowRR("Paid") = remain
                                            rstRR.Rows.Add(rowRR)
                                        End If
                                    End If
                                Case TransactionType.TT_Entry
                                    Dim amt As Decimal = GetCurrency(rowOB("JEAmt"))
                                    Dim paid As Decimal = GetCurrency(rowOB("JEPaid"))
                                    If (Not (per = 0 And amt = paid)) AndAlso (Not (per = 1 And amt <> paid)) AndAlso (Not (amt = 0 And paid = 0)) Then
                                        Dim rowRR As DataRow = rstRR.NewRow

                                        rowRR("Supplier") = sup
                                        rowRR("PODate") = GetDateStringFromMyDate(rowOB("TransDate"))
                                        rowRR("PORef") = "Journal " & rowOB("TransRef")
                                        rowRR("DueDate") = GetDateStringFromMyDate(rowOB("TransDate"))
                                        ' A negative journal amount is shown like a bill: its sign
                                        ' is flipped and it is aged from the transaction date.
                                        ' Positive entries are shown as stored, with no age.
                                        If rowOB("TransAmount") < 0 Then
                                            rowRR("Value") = -amt
                                            rowRR("Paid") = -paid
                                            If rowOB("TransDate") <> 0 And paid <> amt Then
                                                rowRR("Extra") = DateDiff("d", GetDateFromMyDate(rowOB("TransDate"), ""), Now) & " days"
                                            End If
                                        Else
                                            rowRR("Value") = amt
                                            rowRR("Paid") = paid
                                        End If
                                        rstRR.Rows.Add(rowRR)
                                    End If
                                ' Any other transaction type is listed with its type name and
                                ' reference, its amount taken from TransAmount, and no paid-status
                                ' filter.
                                Case Else
                                    Dim rowRR As DataRow = rstRR.NewRow
                                    rowRR("Supplier") = sup
                                    rowRR("PODate") = GetDateStringFromMyDate(rowOB("TransDate"))
                                    rowRR("PORef") = GetTransactionTypeString(rowOB("TransType")) & " " & rowOB("TransRef")
                                    rowRR("Value") = GetCurrency(rowOB("TransAmount"))
                                    rstRR.Rows.Add(rowRR)
                            End Select
                        End If
                    Next
                End If

                CleanupDT(rstOB)

                UpdateReportDatabases()
                ShowReport(Nothing, False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Keeps one running total per SupplierID and GoesTo pair. An amount is added to the matching
    ''' entry, or a new entry is appended if none matches. Zero amounts return early, so no zero
    ''' entries are created. Lookup is a linear scan.
    ''' </summary>
    Private Sub AddAgeAlloc(ByVal AAList As List(Of AgeAllocType), ByVal SupplierID As Integer, ByVal GoesTo As String, ByVal Amt As Decimal)
        Dim NewAlloc As AgeAllocType

        If Amt = 0 Then Exit Sub
        For idx As Integer = 0 To AAList.Count - 1
            If AAList(idx).SupplierID = SupplierID And AAList(idx).GoesTo = GoesTo Then
                AAList(idx).Amt += Amt
                Exit Sub
            End If
        Next

        NewAlloc = New AgeAllocType
        NewAlloc.SupplierID = SupplierID
        NewAlloc.GoesTo = GoesTo
        NewAlloc.Amt = Amt
        AAList.Add(NewAlloc)
    End Sub

    ''' <summary>
    ''' Keeps one running total per PaymentID in the same way: a match gets the amount added, no
    ''' match appends an entry, and zero is ignored.
    ''' </summary>
    Private Sub AddBP(ByVal BPList As List(Of BPType), ByVal PaymentID As Integer, ByVal Amt As Decimal)
        Dim paymentt As BPType

        If Amt = 0 Then Exit Sub
        For idx As Integer = 0 To BPList.Count - 1
            If BPList(idx).PaymentID = PaymentID Then
                BPList(idx).Amt += Amt
                Exit Sub
            End If
        Next

        paymentt = New BPType
        paymentt.PaymentID = PaymentID
        paymentt.Amt = Amt
        BPList.Add(paymentt)
    End Sub

    ''' <summary>
    ''' True when any entry in the list has the given payment ID; a linear scan.
    ''' </summary>
    Private Function HaveBP(ByVal BPList As List(Of BPType), ByVal PaymentID As Integer) As Boolean
        For idx As Integer = 0 To BPList.Count - 1
            If BPList(idx).PaymentID = PaymentID Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' The return value is preset, so an invalid ID or one not in the list gives "(no supplier)";
    ''' otherwise the first matching entry's full name is returned.
    ''' </summary>
    Private Function FindFullSupplier(ByVal sid As Integer, ByVal SList As List(Of SupplierListType)) As String
        FindFullSupplier = "(no supplier)"
        If Not ValidID(sid) Then Exit Function

        For suplidx As Integer = 0 To SList.Count - 1
            If SList(suplidx).SupplierID = sid Then
                Return SList(suplidx).FullSupplier
            End If
        Next
    End Function

    ''' <summary>
    ''' Returns the matching entry's SubOfID when that is valid, otherwise sid itself, which also
    ''' covers an ID not in the list. Only one level is followed: if the parent is itself a
    ''' sub-supplier, its own parent is not looked up.
    ''' </summary>
    Private Function FindParentSupplier(ByVal sid As Integer, ByVal SList As List(Of SupplierListType)) As Integer
        FindParentSupplier = sid

        For suplidx As Integer = 0 To SList.Count - 1
            If SList(suplidx).SupplierID = sid Then
                If Not ValidID(SList(suplidx).SubOfID) Then
                    Exit For
                End If
                Return SList(suplidx).SubOfID
            End If
        Next
    End Function

End Module
