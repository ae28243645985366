' Turns a delimited quote response into job-card changes. ProcessNavQuote splits the text into
' field/value pairs and collects vehicle, service and inspection header values plus per-line item
' details into one list. It then runs numbered stages in a fixed order: items are matched to Parts
' rows by SKU, then by part number, and updated or created; they are added to the job card under
' one chosen service, with labour lines setting that service row's quantity and rate. The
' vehicle's navigator ID and make/model data are then updated and job totals recalculated.
' Depending on SIMode, the service notes are offered to the user or an inspection record is
' inserted or updated. Each stage reads what earlier stages stored in the shared item list and
' local variables, so the order cannot be changed freely.
Imports Automation.Glob

Partial Public Class JobCardForm
    Inherits MyBaseFormClass
    ''' <summary>
    ''' The data string is a run of segments separated by the END marker, each holding a field key
    ''' and a value separated by the MID marker. Keys ending in "[n]" with n above 1 are per-item
    ''' fields. SIMode decides which header fields are kept, which key set is read as item fields
    ''' (modes 0 and 2 use different CUST_FIELD numbers for the same item properties), and which
    ''' closing step runs. Mode 1 reads no item fields at all, so its item list stays empty.
    ''' </summary>
    Private Sub ProcessNavQuote(data As String, Optional SIMode As Integer = 0)  ' MODE: 0 = new info record, 1 = adding info to a job, 2 = update SI inspection
        '
        ' Process quote
        '
        Dim Stage As String
        ' Holds the segments from splitting data on the END marker; an empty or trailing segment
        ' still counts toward ItemCount.
        Dim ff() As String
        Dim ThisItem As String
        Dim ThisBit() As String
        Dim ThisField As String
        Dim ThisValue As String
        Dim sField As String
        ' Item number taken from between the last "[" and the final character of a key; it indexes
        ' NIDs directly, so NIDs(0) is never filled by parsing.
        Dim sIndex As Integer
        Dim i As Integer
        Dim ItemCount As Integer
        Dim iItem As Integer
        ' One entry per quote line, indexed by the "[n]" number from the keys; it is grown on
        ' demand, so it may contain gaps of empty entries.
        Dim NIDs As New List(Of NavigatorItemDetailsType)
        Dim dtNIs As DataTable
        Dim sSQL As String
        Dim ItemVehicleMakeID As Integer = 0
        Dim NavMake As String = ""
        Dim NavModel As String = ""
        Dim NavSeries As String = ""
        Dim NavEngineType As String = ""
        Dim NavDateFrom As String = ""
        Dim NavDateTo As String = ""
        Dim MyDateFrom As Integer
        Dim MyDateTo As Integer
        Dim NavMakeModelID As Integer
        Dim ServiceNotes As String = ""     ' Service notes field from Navigator - we import this to WorkDone only on a new job creation
        Dim ServiceID As Integer = 0
        Dim iField As Integer
        Dim iServiceRow As Integer
        Dim i1 As Integer
        Dim InspectionName As String = ""
        ' Declared without a type, so it is an Object until the inserted inspection ID is stored
        ' in it.
        Dim IF_InspectionID = 0
        Dim iFurtherNotes As String = ""
        Dim iInspectionID As Integer = 0
        Dim NavInspectionID As String = ""
        Dim ReportURL As String = ""
        Dim NotesSummary As String = ""
        Dim iCIDProfit As Boolean
        Dim iNavQuote As Boolean
        Dim iServiceText As Boolean
        Dim iVehiclePrompt As Boolean
        ' Starts True and is set False only when a "Ex" value arrives in the mode-specific key;
        ' stage 2 then scales every item's cost.
        Dim PartsHaveBeenUpdated As Boolean = True
        Dim PartsUpdated As Integer = 0
        Dim PartsAdded As Integer = 0

        ' The four behaviour flags are copied from the settings of whichever source GetNavType
        ' reports; for any other value they keep their Boolean default of False.
        If GetNavType() = "Navigator" Then
            iCIDProfit = RIDProfit
            iServiceText = NavServiceText
            iNavQuote = NavUseQuote
            iVehiclePrompt = NavVehiclePrompt
        End If
        If GetNavType() = "PROLink" Then
            iCIDProfit = CIDProfit
            iServiceText = PROServiceText
            iNavQuote = PROUseQuote
            iVehiclePrompt = PROVehiclePrompt
        End If

        Stage = "1"
        OpStatusUpdate("Processing " & GetNavType() & " response [Stage " & Stage & "]...", False)

        ' Splitting on the END marker gives one field/value pair per segment.
        ff = Split(data, "<<==::END::==>>")

        If IsArray(ff) Then
            i = 0
            ' ItemCount counts every segment, blank ones included, and is used both as the
            ' progress total and as the upper bound for item indexes.
            ItemCount = UBound(ff) - LBound(ff) + 1
            For iItem = LBound(ff) To UBound(ff)
                ThisItem = ff(iItem)
                ' Whitespace-only segments are skipped but still advance the progress counter
                ' below.
                If Trim(ThisItem) <> "" Then
                    ThisBit = Split(ThisItem, "<<==::MID::==>>")
                    ' Only segments that split into exactly two parts are used; a value that
                    ' itself contained the MID marker would give three parts and be ignored.
                    If IsArray(ThisBit) AndAlso UBound(ThisBit) - LBound(ThisBit) + 1 = 2 Then
                        ThisField = ThisBit(0)
                        ThisValue = ThisBit(1)

                        ' Header fields: each key carries the exact "[1]" suffix, and most are
                        ' kept only for the SIMode values they apply to, so the other modes leave
                        ' their defaults in place.
                        Select Case ThisField
                            Case "NEW_ITEM-CUST_FIELD3[1]"
                                ' Nav vehicle ID
                                ItemVehicleMakeID = GetInteger(ThisValue)
                            Case "NEW_ITEM-CUST_FIELD4[1]"
                                ' Nav item field 2 = make
                                NavMake = ThisValue
                            Case "NEW_ITEM-CUST_FIELD5[1]"
                                ' Nav item field 3 = model
                                NavModel = ThisValue
                            Case "NEW_ITEM-CUST_FIELD6[1]"
                                ' Nav item field 4 = series
                                NavSeries = ThisValue
                            Case "NEW_ITEM-CUST_FIELD8[1]"
                                ' Nav item field 5 = engine type
                                NavEngineType = ThisValue
                            ' This key and the next have the bracket in a different place from the
                            ' other keys, so they must match the incoming key text exactly.
                            Case "NEW_ITEM-CUST_FIELD[14]"
                                ' Series date from
                                NavDateFrom = ThisValue
                            Case "NEW_ITEM-CUST_FIELD[15]"
                                ' Series date to
                                NavDateTo = ThisValue
                            Case "NEW_ITEM-CUST_FIELD17[1]"
                                ' Service description
                                If SIMode = 0 Then NotesSummary = ThisValue
                            Case "NEW_ITEM-CUST_FIELD20[1]"
                                ' Service notes
                                If SIMode = 0 Then ServiceNotes = ThisValue
                            Case "NEW_ITEM-CUST_FIELD27[1]"
                                ' Tems
                                If SIMode = 0 Then
                                    If ThisValue = "Ex" Then
                                        PartsHaveBeenUpdated = False
                                    End If
                                End If
                            Case "NEW_ITEM-CUST_FIELD30[1]"
                                ' Inspection further notes
                                If SIMode > 0 Then iFurtherNotes = ThisValue
                            Case "NEW_ITEM-CUST_FIELD31[1]"
                                ' Inspection Name
                                If SIMode > 0 Then InspectionName = ThisValue
                            Case "NEW_ITEM-CUST_FIELD32[1]"
                                ' Inspection ID
                                If SIMode > 0 Then iInspectionID = GetInteger(ThisValue)
                            Case "NEW_ITEM-CUST_FIELD33[1]"
                                ' Nav inspection ID
                                ' Part of SI interface
                                If SIMode = 2 Then
                                    NavInspectionID = ThisValue
                                    '
                                    ' Need to retrieve inspection data from the Nav job.
                                    '
                                    Dim PData As New Dictionary(Of String, String)
                                    Dim SResult As String
                                    Dim URL = "https://www.partsportal.example/client/nav7.php"
                                    PData.Add("ID", NavInspectionID)
                                    SResult = MyPostURL(URL, PData)
                                    ' An empty reply is ignored silently; any non-empty reply that
                                    ' does not begin with "OK" followed by a line feed is shown to
                                    ' the user as an error.
                                    If Trim(SResult) <> "" Then
                                        If Strings.Left(SResult, 3) = "OK" & vbLf Then
                                            ' Drops the three leading characters ("OK" and the
                                            ' line feed) so only the inspection text is inserted.
                                            ' For example, a 3-character prefix on a 50-character
                                            ' reply leaves 47 characters.
                                            SResult = Strings.Right(SResult, Len(SResult) - 3)
                                            InsertRTFItem(Faults, SResult, False)
                                            ' Trims any line break left after the inserted text at
                                            ' the end of Faults.
                                            RemoveTrailingCRLF(Faults, Len(Faults.Text), -1)
                                        Else
                                            MyMsgBox("An error occurred while trying to retrieve the inspection details." & vbCrLf & vbCrLf & SResult, "Unable to retrieve inspection details", False, "")
                                        End If
                                    End If
                                End If
                            Case "NEW_ITEM-CUST_FIELD46[1]"
                                ' Report URL
                                If SIMode = 2 Then
                                    ReportURL = ThisValue
                                End If
                            Case "NEW_ITEM-CUST_FIELD54[1]"
                                ' In mode 2 this key plays the role CUST_FIELD27 plays in mode 0
                                ' for triggering the cost scaling.
                                If SIMode = 2 Then
                                    If ThisValue = "Ex" Then
                                        PartsHaveBeenUpdated = False
                                    End If
                                End If
                        End Select

                        '
                        ' Parts and labour handling.
                        '

                        If SIMode = 0 Then
                            ' Finds the last "[", so a key like "NEW_ITEM-CUST_FIELD33[4]" gives
                            ' i1 at the bracket, sField "NEW_ITEM-CUST_FIELD33", and sIndex 4 from
                            ' the text between the bracket and the final character.
                            i1 = InStrRev(ThisField, "[", , vbBinaryCompare)
                            If i1 <> 0 Then
                                sField = Strings.Left(ThisField, i1 - 1)
                                sIndex = GetInteger(Mid(Strings.Left(ThisField, Len(ThisField) - 1), i1 + 1))
                                ' Indexes of zero (including non-numeric ones that GetInteger
                                ' turns into zero) and indexes above the segment count are
                                ' discarded before the list is grown.
                                If sIndex > 0 AndAlso sIndex <= ItemCount Then
                                    Select Case sField
                                        Case "NEW_ITEM-EXT_PRODUCT_ID", "NEW_ITEM-CUST_FIELD28", "NEW_ITEM-CUST_FIELD29", "NEW_ITEM-CUST_FIELD30", "NEW_ITEM-CUST_FIELD31", "NEW_ITEM-DESCRIPTION", "NEW_ITEM-CUST_FIELD32", "NEW_ITEM-CUST_FIELD33", "NEW_ITEM_UNIT", "NEW_ITEM-CUST_FIELD35", "NEW_ITEM-CUST_FIELD36", "NEW_ITEM-CUST_FIELD38"
                                            ' Grows NIDs until index sIndex exists. For example, a
                                            ' first key with index 3 adds four entries (0 to 3),
                                            ' leaving 0 to 2 empty until their own keys arrive.
                                            Do While sIndex >= NIDs.Count
                                                Dim newItemDetail As New NavigatorItemDetailsType
                                                NIDs.Add(newItemDetail)
                                            Loop
                                    End Select

                                    ' Each recognised key fills one property of the indexed item;
                                    ' keys repeated for the same index simply overwrite the
                                    ' earlier value.
                                    Select Case sField
                                        Case "NEW_ITEM-EXT_PRODUCT_ID"
                                            ' SKU
                                            NIDs(sIndex).SKU = ThisValue
                                        Case "NEW_ITEM-CUST_FIELD28"
                                            ' Group
                                            NIDs(sIndex).Category = ThisValue
                                        Case "NEW_ITEM-CUST_FIELD29"
                                            ' Subgroup
                                            NIDs(sIndex).Brand = ThisValue
                                        Case "NEW_ITEM-CUST_FIELD30"
                                            ' Short SKU?
                                            NIDs(sIndex).PartNumber = ThisValue
                                        Case "NEW_ITEM-CUST_FIELD31"
                                            ' EAN
                                            NIDs(sIndex).Barcode = ThisValue
                                        Case "NEW_ITEM-DESCRIPTION"
                                            ' Part
                                            If DoCapitalise Then ThisValue = Capitalise(ThisValue, False, False)
                                            NIDs(sIndex).Part = ThisValue
                                        Case "NEW_ITEM-CUST_FIELD32"
                                            ' Comments
                                            NIDs(sIndex).Comments = ThisValue
                                        Case "NEW_ITEM-CUST_FIELD33"
                                            ' Quantity
                                            NIDs(sIndex).Quantity = GetDouble(ThisValue)
                                        Case "NEW_ITEM_UNIT"
                                            ' Units
                                            NIDs(sIndex).Units = ThisValue
                                        Case "NEW_ITEM-CUST_FIELD35"
                                            ' Quote prices
                                            NIDs(sIndex).QuotePrice = GetCurrency(ThisValue)
                                        Case "NEW_ITEM-CUST_FIELD36"
                                            ' RRP for new parts
                                            NIDs(sIndex).RRP = GetCurrency(ThisValue)
                                        Case "NEW_ITEM-CUST_FIELD38"
                                            ' Cost
                                            NIDs(sIndex).CostPrice = GetCurrency(ThisValue)
                                    End Select
                                End If
                            End If
                        End If

                        ' Mode 2 reads the same item properties from a different set of CUST_FIELD
                        ' numbers; the parsing and bounds checks are identical to mode 0.
                        If SIMode = 2 Then
                            i1 = InStrRev(ThisField, "[", , vbBinaryCompare)
                            If i1 <> 0 Then
                                sField = Strings.Left(ThisField, i1 - 1)
                                sIndex = GetInteger(Mid(Strings.Left(ThisField, Len(ThisField) - 1), i1 + 1))
                                If sIndex > 0 AndAlso sIndex <= ItemCount Then
                                    Select Case sField
                                        Case "NEW_ITEM-EXT_PRODUCT_ID", "NEW_ITEM-CUST_FIELD35", "NEW_ITEM-CUST_FIELD36", "NEW_ITEM-CUST_FIELD37", "NEW_ITEM-CUST_FIELD38", "NEW_ITEM-DESCRIPTION", "NEW_ITEM-CUST_FIELD39", "NEW_ITEM-CUST_FIELD40", "NEW_ITEM_UNIT", "NEW_ITEM-CUST_FIELD43", "NEW_ITEM-CUST_FIELD44", "NEW_ITEM-CUST_FIELD42"
                                            Do While sIndex >= NIDs.Count
                                                Dim newItemDetail As New NavigatorItemDetailsType
                                                NIDs.Add(newItemDetail)
                                            Loop
                                    End Select

                                    Select Case sField
                                        Case "NEW_ITEM-EXT_PRODUCT_ID"
                                            ' SKU
                                            NIDs(sIndex).SKU = ThisValue
                                        Case "NEW_ITEM-CUST_FIELD35"
                                            ' Group
                                            NIDs(sIndex).Category = ThisValue
                                        Case "NEW_ITEM-CUST_FIELD36"
                                            ' Subgroup
                                            NIDs(sIndex).Brand = ThisValue
                                        Case "NEW_ITEM-CUST_FIELD37"
                                            ' Short SKU?
                                            NIDs(sIndex).PartNumber = ThisValue
                                        Case "NEW_ITEM-CUST_FIELD38"
                                            ' EAN
                                            NIDs(sIndex).Barcode = ThisValue
                                        Case "NEW_ITEM-DESCRIPTION"
                                            ' Part
                                            If DoCapitalise Then ThisValue = Capitalise(ThisValue, False, False)
                                            NIDs(sIndex).Part = ThisValue
                                        Case "NEW_ITEM-CUST_FIELD39"
                                            ' Comments
                                            NIDs(sIndex).Comments = ThisValue
                                        Case "NEW_ITEM-CUST_FIELD40"
                                            ' Quantity
                                            NIDs(sIndex).Quantity = GetDouble(ThisValue)
                                        Case "NEW_ITEM_UNIT"
                                            ' Units
                                            NIDs(sIndex).Units = ThisValue
                                        Case "NEW_ITEM-CUST_FIELD43"
                                            ' Quote prices
                                            NIDs(sIndex).QuotePrice = GetCurrency(ThisValue)
                                        Case "NEW_ITEM-CUST_FIELD44"
                                            ' RRP for new parts
                                            NIDs(sIndex).RRP = GetCurrency(ThisValue)
                                        Case "NEW_ITEM-CUST_FIELD42"
                                            ' Cost
                                            NIDs(sIndex).CostPrice = GetCurrency(ThisValue)
                                    End Select
                                End If
                            End If
                        End If

                    End If
                End If

                ' Counts every segment, used or not, so progress reaches ItemCount at the end of
                ' the loop.
                i += 1

                OpStatusProgressUpdate(i, ItemCount, "records")

            Next

        End If

        Stage = "2"
        OpStatusUpdate("Processing " & GetNavType() & " response [Stage " & Stage & "]...", False)

        ' dtNIs is reused for every lookup below and passed to CleanupDT after each one.
        dtNIs = Nothing

        If Not PartsHaveBeenUpdated Then
            ' 
            ' Adjust cost to be GST inclusive.
            '
            For i = 0 To NIDs.Count - 1
                ' Multiplies each cost by 1.1 and rounds with MyRound; for example, a cost of
                ' 50.00 becomes 55.00. This runs once because the flag is reset straight after.
                NIDs(i).CostPrice = MyRound(NIDs(i).CostPrice * GetCurrency(1.1))
            Next
            PartsHaveBeenUpdated = True
        End If

        ' Fetch the relevant category ID:

        For i = 0 To NIDs.Count - 1
            If NIDs(i).Category <> "" Then

                ' Matches the category name with LIKE, so the text can act as a pattern, and takes
                ' the first row returned; if nothing matches, CategoryID keeps its existing value.
                sSQL = "Select CategoryID  FROM Categories WHERE AppliesTo = 'Parts' AND Category LIKE " & CreateMySQLQueryString(NIDs(i).Category)
                If MySQLQuickQuery(sSQL, dtNIs, False) Then
                    NIDs(i).CategoryID = dtNIs.Rows(0).Item("CategoryID")
                End If
                CleanupDT(dtNIs)

            End If
        Next

        Stage = "3"
        OpStatusUpdate("Processing " & GetNavType() & " response [Stage " & Stage & "]...", False)

        OpSpecialStatusUpdate("Beginning Stage 3")

        ' Stage 3 handles only items with both an SKU and a part number; items with a part number
        ' alone are left for stage 5, and empty placeholder entries are skipped.
        For i = 0 To NIDs.Count - 1

            OpSpecialStatusUpdate("Processing item " & (i + 1) & " of " & NIDs.Count)

            ' Find a part for this thing:

            Dim NavItemPartID As Integer = 0

            If NIDs(i).SKU <> "" And NIDs(i).PartNumber <> "" Then

                OpSpecialStatusUpdate("SKU = " & NIDs(i).SKU & ", PartNumber = " & NIDs(i).PartNumber)

                Dim tRS As New MyRSClass

                sSQL = "SELECT PartID FROM Parts WHERE SKU = " & CreateMySQLQueryString(NIDs(i).SKU)

                OpSpecialStatusUpdate("About to look for SKU match: " & sSQL)

                ' An SKU match is tried first and takes the first row; the part number is tried
                ' only when no SKU match was found.
                If MySQLQuickQuery(sSQL, dtNIs, False) Then
                    OpSpecialStatusUpdate("SKU match found")
                    NavItemPartID = dtNIs.Rows(0).Item("PartID")
                Else
                    OpSpecialStatusUpdate("SKU match NOT found")
                End If

                CleanupDT(dtNIs)

                If NavItemPartID = 0 Then
                    sSQL = "SELECT PartID FROM Parts WHERE PartNumber = " & CreateMySQLQueryString(NIDs(i).PartNumber)
                    OpSpecialStatusUpdate("About to look for partnumber match: " & sSQL)
                    If MySQLQuickQuery(sSQL, dtNIs, False) Then
                        OpSpecialStatusUpdate("Partnumber match found")
                        NavItemPartID = dtNIs.Rows(0).Item("PartID")
                    Else
                        OpSpecialStatusUpdate("Partnumber match NOT found")
                    End If
                    CleanupDT(dtNIs)
                End If

                If ValidID(NavItemPartID) Then

                    ' Part already exists.

                    OpSpecialStatusUpdate("Part has been found: PartID = " & NavItemPartID)

                    ' The full row is loaded so the existing cost, prices and TaxIncluded flag can
                    ' be read before being overwritten.
                    If tRS.DoQuery("Select * FROM Parts WHERE PartID = " & NavItemPartID, "Parts", "PartID", False, True, False) Then

                        NIDs(i).PartID = NavItemPartID

                        OpSpecialStatusUpdate("About to edit")

                        tRS.Edit()

                        OpSpecialStatusUpdate("editing")

                        tRS.Item("Part") = NIDs(i).Part
                        tRS.Item("PartNumber") = NIDs(i).PartNumber
                        tRS.Item("SKU") = NIDs(i).SKU
                        tRS.Item("PartType") = "Inventory"
                        ' Units, comments, barcode and category overwrite the stored values only
                        ' when the quote supplied them, while name, number, SKU and PartType are
                        ' always replaced.
                        If NIDs(i).Units <> "" Then tRS.Item("Units") = NIDs(i).Units
                        If NIDs(i).Comments <> "" Then tRS.Item("Comments") = NIDs(i).Comments
                        If NIDs(i).Barcode <> "" Then tRS.Item("Barcode") = NIDs(i).Barcode
                        If NIDs(i).CategoryID <> 0 Then tRS("CategoryID") = NIDs(i).CategoryID

                        Dim navCOST As Decimal = NIDs(i).CostPrice
                        ' The old cost is read before the new cost is assigned two lines below, so
                        ' it can serve as the base for the price ratios.
                        Dim oldCOST As Decimal = tRS.DT.Rows(0).Item("Cost")

                        OpSpecialStatusUpdate("calculating cost")

                        ' For parts stored without tax included, the quote cost has the amount
                        ' from CalcTaxAmt at rate 0.1 taken off, so the stored cost matches the
                        ' part's own tax basis.
                        If Not GetBoolean(tRS.DT.Rows(0).Item("TaxIncluded")) Then
                            navCOST = navCOST - (CalcTaxAmt(navCOST, 0.1))
                        End If
                        tRS.Item("Cost") = navCOST

                        ' Prices are rescaled only when there was a positive old cost, the cost
                        ' has risen and the profit setting is on. Each positive PriceN keeps its
                        ' ratio to cost: for example, old cost 10 and Price1 15 give a multiplier
                        ' of 1.5, so a new cost of 12 sets Price1 to 18.
                        If oldCOST > 0 And navCOST > oldCOST And iCIDProfit Then
                            OpSpecialStatusUpdate("Profit margins")
                            For iField = 1 To 4
                                Dim pn = "Price" & iField
                                If tRS.DT.Rows(0).Item(pn) > 0 Then
                                    Dim profitMultiplier As Single = GetDouble(GetCurrency(tRS.DT.Rows(0).Item(pn)) / GetCurrency(oldCOST))
                                    ' Ratios above 100 are left untouched, so that price is not
                                    ' rescaled.
                                    If profitMultiplier <= 100 Then
                                        tRS.Item(pn) = GetCurrency(GetDouble(navCOST) * GetDouble(profitMultiplier))
                                    End If
                                End If
                            Next
                        End If

                        OpSpecialStatusUpdate("Update prices")

                        ' The quote price is used only when the quote setting is on; otherwise, or
                        ' if it is zero, the RRP is used. It is written to Price1 only when the
                        ' part had no Price1 yet.
                        Dim navPrice As Decimal = 0
                        If iNavQuote Then navPrice = NIDs(i).QuotePrice
                        If navPrice = 0 Then navPrice = NIDs(i).RRP
                        If navPrice <> 0 Then
                            If Not GetBoolean(tRS.DT.Rows(0).Item("TaxIncluded")) Then
                                navPrice = navPrice - (CalcTaxAmt(navPrice, 0.1))
                            End If
                            If tRS.DT.Rows(0).Item("Price1") = 0 Then tRS.Item("Price1") = navPrice
                        End If

                        ' Always set Price4 to RRP
                        navPrice = NIDs(i).RRP
                        If navPrice <> 0 Then
                            If Not GetBoolean(tRS.DT.Rows(0).Item("TaxIncluded")) Then
                                navPrice = navPrice - (CalcTaxAmt(navPrice, 0.1))
                            End If
                            tRS.Item("Price4") = navPrice
                        End If

                        OpSpecialStatusUpdate("About to update")

                        ' Only after a successful save are other parts sharing this part number
                        ' renamed with an "(old)" suffix and hidden. For example, "ABC123" on
                        ' another PartID becomes "ABC123(old)".
                        If tRS.Update Then

                            OpSpecialStatusUpdate("Updated")

                            sSQL = "UPDATE Parts SET PartNumber = " & CreateMySQLQueryString(NIDs(i).PartNumber & "(old)") & ",Hidden = True WHERE PartNumber = " & CreateMySQLQueryString(NIDs(i).PartNumber) & " AND PartID <> " & NIDs(i).PartID
                            OpSpecialStatusUpdate("About to remove duplicates: " & sSQL)
                            MySQLExecute(sSQL, False, "", False)
                            OpSpecialStatusUpdate("duplicates removed")
                            PartsUpdated += 1

                        Else
                            OpSpecialStatusUpdate("FAILED to update")
                        End If
                    Else
                        OpSpecialStatusUpdate("FAILED to get part record")
                    End If
                Else

                    OpSpecialStatusUpdate("No match found, creating part")

                    ' Part does not exist.

                    If tRS.DoQuery("Parts", "Parts", "PartID", False, True, False) Then

                        tRS.AddNew()

                        OpSpecialStatusUpdate("Added new")

                        Dim navPrice As Decimal = 0

                        If iNavQuote Then navPrice = NIDs(i).QuotePrice
                        If navPrice = 0 Then navPrice = NIDs(i).RRP

                        tRS.Item("AccountID") = Acc_Parts
                        tRS.Item("TaxCodeID") = 1
                        tRS.Item("COGSAccountID") = Acc_COGS
                        tRS.Item("PartNumber") = NIDs(i).PartNumber
                        tRS.Item("Part") = NIDs(i).Part
                        tRS.Item("PartType") = "Inventory"
                        tRS.Item("SKU") = NIDs(i).SKU
                        tRS.Item("Barcode") = NIDs(i).Barcode
                        tRS.Item("Cost") = NIDs(i).CostPrice
                        tRS.Item("Price1") = navPrice
                        tRS.Item("Price4") = NIDs(i).RRP
                        tRS.Item("TaxIncluded") = True
                        tRS.Item("CategoryID") = NIDs(i).CategoryID
                        tRS.Item("Units") = NIDs(i).Units
                        tRS.Item("Comments") = NIDs(i).Comments

                        OpSpecialStatusUpdate("About to update")

                        If tRS.Update Then
                            OpSpecialStatusUpdate("Updated. PartID = " & tRS.ID)
                            ' The new part's ID is kept on the item so stages 5 and 7 can use it;
                            ' if the save fails, PartID stays unset and stage 5 retries by part
                            ' number.
                            NIDs(i).PartID = tRS.ID
                            PartsAdded += 1
                        Else
                            OpSpecialStatusUpdate("FAILED to update")
                        End If

                    Else
                        OpSpecialStatusUpdate("FAILED to create recordset")
                    End If

                End If

                ' The recordset is cleaned up for every item that entered this branch, whether the
                ' part was found, updated or created.
                CleanupMyRS(tRS)

            End If

            ' Progress uses the zero-based index here, so the last call reports one less than the
            ' total.
            OpStatusProgressUpdate(i, NIDs.Count, "records")

            OpSpecialStatusUpdate("Finished processing item " & (i + 1) & " of " & NIDs.Count)

        Next

        OpSpecialStatusUpdate("Stage 3 complete")

        ' Stage only labels the stage in the status text.
        Stage = "4"
        OpStatusUpdate("Processing " & GetNavType() & " response [Stage " & Stage & "]...", False)

        ' The target service is the one whose name matches the service description, if one was
        ' sent; otherwise it is the job card's current service.
        ServiceID = 0
        If NotesSummary <> "" Then
            sSQL = "Select ServiceID FROM Services WHERE Service LIKE " & CreateMySQLQueryString(NotesSummary)
            If MySQLQuickQuery(sSQL, dtNIs, False) Then
                ServiceID = dtNIs.Rows(0).Item("ServiceID")
            End If
            CleanupDT(dtNIs)
        Else
            SetCurrentService()
            ServiceID = CurrentSID
        End If

        ' An unmatched service, the discount service or the dynamic service is replaced by the
        ' labour service, so parts never go under those two.
        If Not ValidID(ServiceID) Or ServiceID = DiscountServiceID Or ServiceID = DynamicServiceID Then
            ServiceID = LabourServiceID
        End If

        ' Mode 1 never adds the service row, and iServiceRow then stays 0; since mode 1 parses no
        ' items, the labour step below does not run for it.
        If SIMode <> 1 Then
            If NIDs.Count > 0 Or NotesSummary <> "" Then
                ' FindSidPid with part 0 looks for the service row itself; -1 means it is absent,
                ' so it is added once and then looked up again for its row number.
                If FindSidPid(ServiceID, 0) = -1 Then
                    AddServiceToJobCard(ServiceID, -1, False, 0, True)
                End If
                iServiceRow = FindSidPid(ServiceID, 0)
            End If
        End If

        Stage = "5"
        OpStatusUpdate("Processing " & GetNavType() & " response [Stage " & Stage & "]...", False)

        For i = 0 To NIDs.Count - 1

            Dim PartRS As MyRSClass

            ' A line is labour only when both Brand and PartNumber are exactly "LABOUR"; it
            ' changes the service row rather than adding a part.
            If NIDs(i).Brand = "LABOUR" And NIDs(i).PartNumber = "LABOUR" Then
                Stage = "5a"
                ' Labour. Use the quantity detail
                JobChange(iServiceRow, "Quantity", NIDs(i).Quantity)
                ' Labour prefers the RRP and falls back to the quote price, which is the reverse
                ' of the part pricing order. The rate stored is that price less CalcTaxAmt at rate
                ' 0.1.
                Dim Price As Decimal = NIDs(i).RRP
                If Price = 0 Then Price = NIDs(i).QuotePrice

                JobChange(iServiceRow, "Rate", Price - (CalcTaxAmt(Price, 0.1)))

            Else

                ' Catches items stage 3 did not give a PartID, such as lines without an SKU or
                ' whose save failed; lines without a part number are skipped entirely.
                If Not ValidID(NIDs(i).PartID) And NIDs(i).PartNumber <> "" Then
                    Stage = "5b"

                    sSQL = "Select * FROM Parts WHERE PartNumber = " & CreateMySQLQueryString(NIDs(i).PartNumber)
                    PartRS = New MyRSClass
                    ' An existing part with this number is reused (first row); otherwise a new
                    ' part is created as PartType "Catalog" rather than "Inventory".
                    If PartRS.DoQuery(sSQL, "Parts", "PartID", False, True, False) Then
                        NIDs(i).PartID = PartRS.DT.Rows(0).Item("PartID")
                    Else

                        Stage = "5c"

                        Dim Price As Decimal = 0
                        If iNavQuote Then Price = NIDs(i).QuotePrice
                        If Price = 0 Then Price = NIDs(i).RRP

                        PartRS.DoQuery("Parts", "Parts", "PartID", False, True, False)
                        PartRS.AddNew()
                        PartRS.Item("AccountID") = Acc_Parts
                        PartRS.Item("TaxCodeID") = 1
                        PartRS.Item("COGSAccountID") = Acc_COGS
                        PartRS.Item("PartNumber") = NIDs(i).PartNumber
                        PartRS.Item("Part") = NIDs(i).Part
                        PartRS.Item("PartType") = "Catalog"
                        PartRS.Item("Barcode") = NIDs(i).Barcode
                        PartRS.Item("Cost") = NIDs(i).CostPrice
                        PartRS.Item("Price1") = Price
                        PartRS.Item("Price4") = NIDs(i).RRP
                        PartRS.Item("TaxIncluded") = True
                        PartRS.Item("CategoryID") = NIDs(i).CategoryID
                        PartRS.Item("Units") = NIDs(i).Units
                        PartRS.Item("Comments") = NIDs(i).Comments
                        ' If the save fails, the item keeps no PartID and is left out of stage 7.
                        If PartRS.Update Then
                            NIDs(i).PartID = PartRS.ID
                            PartsAdded += 1
                        End If

                    End If
                    CleanupMyRS(PartRS)
                End If
            End If

            OpStatusProgressUpdate(i, NIDs.Count, "records")

        Next

        Stage = "7"
        OpStatusUpdate("Processing " & GetNavType() & " response [Stage " & Stage & "]...", False)

        ' Adds each resolved part under the chosen service with the quote quantity, skipping parts
        ' already on the job card under that service, so a part repeated in the quote is added
        ' once.
        For i = 0 To NIDs.Count - 1
            If ValidID(NIDs(i).PartID) AndAlso FindSidPid(ServiceID, NIDs(i).PartID) = -1 Then
                AddPartToJobCard(ServiceID, NIDs(i).PartID, NIDs(i).Quantity, False, 0, False, True)
            End If

            OpStatusProgressUpdate(i, NIDs.Count, "records")

        Next

        Stage = "8"
        OpStatusUpdate("Processing " & GetNavType() & " response [Stage " & Stage & "]...", False)

        '
        ' Update the NavVehicleID if it has changed
        '

        sSQL = "UPDATE Vehicles SET NavVehicleID = " & ItemVehicleMakeID & " WHERE VehicleID = " & GetInteger(VehicleID.Text)
        MySQLExecute(sSQL, False, "", False)

        '
        ' Update vehicle data if Nav has sent new make / model / series / engine type to match the registration. But only fix the vehicle if the user wants it.
        '
        If NavMake <> "" And NavModel <> "" And NavSeries <> "" And NavEngineType <> "" Then

            '
            ' Create / update the make model entry if needed.
            '
            NavMakeModelID = 0

            ' The series dates are converted before the lookup because they are needed both to
            ' fill blank dates and to insert a new row.
            MyDateFrom = GetMyDateFromString(NavDateFrom)
            MyDateTo = GetMyDateFromString(NavDateTo)

            sSQL = "Select MakeModelID,SeriesFromDate,SeriesToDate FROM MakeModel WHERE Make LIKE " & CreateMySQLQueryString(NavMake) & " AND Model LIKE " & CreateMySQLQueryString(NavModel) & " AND Series LIKE " & CreateMySQLQueryString(NavSeries) & " AND EngineType LIKE " & CreateMySQLQueryString(NavEngineType)
            If MySQLQuickQuery(sSQL, dtNIs, False) Then
                NavMakeModelID = dtNIs.Rows(0).Item("MakeModelID")
                ' Existing dates are filled only when both stored dates are zero and both new
                ' dates are positive; a row with only one date set is left as it is.
                If MyDateFrom > 0 And dtNIs.Rows(0).Item("SeriesFromDate") = 0 And MyDateTo > 0 And dtNIs.Rows(0).Item("SeriesToDate") = 0 Then
                    sSQL = "UPDATE MakeModel SET SeriesFromDate = " & MyDateFrom & ", SeriesToDate = " & MyDateTo & " WHERE MakeModelID = " & NavMakeModelID
                    MySQLExecute(sSQL, False, "", False)
                End If
            Else
                sSQL = "INSERT INTO MakeModel (Make,Model,Series,EngineType,SeriesFromDate,SeriesToDate) VALUES (" & CreateMySQLQueryString(NavMake) & "," & CreateMySQLQueryString(NavModel) & "," & CreateMySQLQueryString(NavSeries) & "," & CreateMySQLQueryString(NavEngineType) & "," & MyDateFrom & "," & MyDateTo & ")"
                ' The new row's ID is taken only when exactly one row was inserted; otherwise
                ' NavMakeModelID stays 0 and is written that way to the vehicle below.
                If MySQLExecute(sSQL, False, "", False) = 1 Then
                    NavMakeModelID = MySQLGetLastID()
                End If
            End If

            sSQL = "Select Registration,Make,Model,Series,EngineType FROM Vehicles WHERE VehicleID = " & GetInteger(VehicleID.Text)
            If MySQLQuickQuery(sSQL, dtNIs, False) Then
                With dtNIs.Rows(0)
                    ' The vehicle is changed only when at least one of the four values differs,
                    ' and then only with the user's agreement if the prompt setting is on.
                    If .Item("Make") <> NavMake Or .Item("Model") <> NavModel Or .Item("Series") <> NavSeries Or .Item("EngineType") <> NavEngineType Then
                        Dim DoFix As Boolean = True
                        If iVehiclePrompt Then
                            DoFix = YesNo("The vehicle " & .Item("Registration") & " has the following data:" & vbCrLf &
                           "   Make: " & .Item("Make") & vbCrLf &
                           "   Model: " & .Item("Model") & vbCrLf &
                           "   Series: " & .Item("Series") & vbCrLf &
                           "   Engine type: " & .Item("EngineType") & vbCrLf & vbCrLf &
                           GetNavType() & " has returned the following data:" & vbCrLf &
                           "   Make: " & NavMake & vbCrLf &
                           "   Model: " & NavModel & vbCrLf &
                           "   Series: " & NavSeries & vbCrLf &
                           "   Engine type: " & NavEngineType & vbCrLf & vbCrLf &
                           "Do you wish to update this vehicle with the new data?", "Update vehicle?")
                        End If
                        If DoFix Then
                            sSQL = "UPDATE Vehicles SET Make = " & CreateMySQLQueryString(NavMake) & ", Model = " & CreateMySQLQueryString(NavModel) & ", Series = " & CreateMySQLQueryString(NavSeries) & ", EngineType = " & CreateMySQLQueryString(NavEngineType) & ", MakeModelID = " & NavMakeModelID & " WHERE VehicleID = " & GetInteger(VehicleID.Text)
                            MySQLExecute(sSQL, False, "", False)
                        End If
                    End If
                End With
            End If
            CleanupDT(dtNIs)

        End If

        '
        ' Recalculate all the numbers
        '
        JobFigures()

        Stage = "9"
        OpStatusUpdate("Processing " & GetNavType() & " response [Stage " & Stage & "]...", False)

        If SIMode = 0 Then
            ' Service notes are offered only for a new record in mode 0, and only when the
            ' service-text setting is on and notes arrived.
            If iServiceText AndAlso ServiceNotes <> "" Then
                Dim hold As String

                hold = "What do you want to do with the service notes?"

                Select Case Ask123C("" &
                    "Dicard:     Do nothing." & vbCrLf &
                    vbCrLf &
                    "Checklist:  Create an active checklist." & vbCrLf &
                    vbCrLf &
                    "Work done:  Add them to work done.",
                    hold)

                    ' Ask123C answers 1 for a checklist and 2 for work done; any other answer
                    ' leaves the notes unused.
                    Case 1
                        CreateActiveChecklist(ServiceNotes)
                    Case 2
                        WorkDone.Text = ServiceNotes
                        ' WorkDoneFixed is ticked along with the notes so the copied work-done
                        ' text is marked as set.
                        WorkDoneFixed.Checked = True
                    Case Else
                        ' Do nothing
                End Select

            End If
        End If

        Stage = "9b"

        ' Mode 1 inserts a new inspection and links it to both the job and the job it was
        ' converted from, then shows the new ID on the form.
        If SIMode = 1 Then
            If ValidID(iInspectionID) Then

                ' The NavInspectionID column receives the inspection ID from CUST_FIELD32, not the
                ' CUST_FIELD33 value that mode 2 uses for the detail request.
                sSQL = "INSERT INTO Inspections (InspectionName,FurtherNotes,NavInspectionID) VALUES (" & CreateMySQLQueryString(InspectionName) & "," & CreateMySQLQueryString(iFurtherNotes) & "," & iInspectionID & ")"
                If MySQLExecute(sSQL, False, "", False) > 0 Then
                    IF_InspectionID = MySQLGetLastID()
                    sSQL = "UPDATE Jobs SET InspectionID = " & IF_InspectionID & " WHERE JobID = " & GetInteger(JobID.Text) & " OR JobID = " & GetInteger(Converted.Text)
                    InspectionID.Text = IF_InspectionID.ToString
                    MySQLExecute(sSQL, False, "", False)
                    InspectionUpdated = True
                End If

            Else
                MyMsgBox("No inspection id - inspection record was not created.", "Automation", False, "")
            End If
        End If

        Stage = "9c"

        ' Mode 2 updates the inspection already linked through SI_InspectionID, adding the report
        ' URL; it needs both the incoming inspection ID and that existing ID, and shows a message
        ' when either is missing.
        If SIMode = 2 Then
            If ValidID(iInspectionID) Then
                If ValidID(SI_InspectionID) Then
                    ' Update an existing inspection
                    sSQL = "UPDATE Inspections SET InspectionName = " & CreateMySQLQueryString(InspectionName) & ", Furthernotes = " & CreateMySQLQueryString(iFurtherNotes) & ", ReportURL = " & CreateMySQLQueryString(ReportURL) & ", NavInspectionID = " & iInspectionID & " WHERE InspectionID = " & SI_InspectionID
                    If MySQLExecute(sSQL, False, "", False) > 0 Then
                        InspectionUpdated = True
                        ' Each branch leaves the method here; InspectionUpdated is set only when
                        ' the update affected at least one row.
                        Exit Sub
                    End If
                Else
                    MyMsgBox("No ID for inspection update.", "Automation", False, "")
                    Exit Sub
                End If
            Else
                MyMsgBox("The inspection has not been completed.", "Automation", False, "")
                Exit Sub
            End If
        End If


    End Sub

End Class
