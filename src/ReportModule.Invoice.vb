' Builds a job's invoice, estimate, credit memo or summary report and shows it, prints it or
' writes it to a PDF. DoInvoice picks the page layout from the InvoiceFormat setting and prepares
' the two report tables through InitReport. It then loads the job with its vehicle and client from
' MySQL and fills a single header row in the main table. Next it reads the job's items in
' JobItemID order and adds one row per kept item to the items table, numbering runs of the same
' service. Once both tables are filled it calls ShowReport and, on a print run, may also print the
' job's checklists; each early exit after InitReport succeeds calls FinishReport.
Imports System.IO
Imports Syncfusion.Windows.Forms.Tools
Imports Stimulsoft.Report
Imports Stimulsoft.Report.Components
Imports Stimulsoft.Report.Export
Imports Stimulsoft.Report.Dictionary
Imports Stimulsoft.Report.Viewer
Imports System.Net.Mail
Imports System.Drawing.Printing

Imports MySql.Data.MySqlClient
Imports Automation.Glob

Partial Module ReportModule
    ''' <summary>
    ''' PrintOnly sends the report to the printer, PDFFile names an output file, and Duplicate is
    ''' passed through to ShowReport. IncludeChecklists only matters together with PrintOnly.
    ''' HideFPParts drops fixed-price part rows, and ShowStatus is handed to InitReport and
    ''' PrintCheckLists.
    ''' </summary>
    Public Sub DoInvoice(JobID As Integer, Optional PDFFile As String = "", Optional PrintOnly As Boolean = False, Optional IncludeChecklists As Boolean = False, _
                                Optional HideFPParts As Boolean = False, Optional ShowStatus As Boolean = True, Optional Duplicate As Boolean = False, Optional MC As Integer = 0, Optional MP As String = "", Optional CheckListPDF As String = "")
        ' PrintOnly defaults to false, which produces the display report to the screen.
        ' If PDFFile is specified, the output PDF file will be created but no print will take place.

        If Not ValidID(JobID) Then
            ' This exit comes before InitReport runs, which is why it, unlike the later exits,
            ' does not call FinishReport.
            MyMsgBox("Invalid JobID (" & JobID & ") for invoice.", "Automation", False, "")
            Exit Sub
        End If

        CurrentReportTitle = "Invoice"

        ' Information from the DataTables will be copied into ReportDataSet.

        Dim DT_Invoice As DataTable = Nothing
        Dim DT As DataTable = Nothing
        Dim Row As DataRow = Nothing
        Dim ItemRow As DataRow = Nothing
        Dim InvoiceType As String
        ' These defaults hold when InvoiceFormat matches none of the cases below: a narrow layout,
        ' type "1A" and no suffix.
        Dim NarrowInvoice As Boolean = True
        InvoiceType = "1A"
        Dim lc As Integer
        Dim exec As Integer
        Dim FP As Boolean
        Dim qty As String

        ' First Work out whatFormat we are to format the page.

        Dim Suffix As String = ""

        ' Type 1 variants use the narrow layout. Type 2 variants are wide and add the "_U" suffix
        ' passed to InitReport. The InvoiceType code is written to the main row and to every item
        ' row.
        Select Case InvoiceFormat
            Case "Type 1"
                NarrowInvoice = True
                InvoiceType = "1A"
            Case "Type 1B"
                NarrowInvoice = True
                InvoiceType = "1B"
            Case "Type 1C"
                NarrowInvoice = True
                InvoiceType = "1C"
            Case "Type 1D"
                NarrowInvoice = True
                InvoiceType = "1D"
            Case "Type 1E"
                NarrowInvoice = True
                InvoiceType = "1E"
            Case "Type 2"
                NarrowInvoice = False
                InvoiceType = "2A"
                Suffix = "_U"
            Case "Type 2B"
                NarrowInvoice = False
                InvoiceType = "2B"
                Suffix = "_U"
        End Select
        ' Prepares the two named report tables. If this fails the method returns before the
        ' database is read.
        If Not InitReport({"62_InvoiceMain", "62_InvoiceItems"}, False, ShowStatus, Suffix, "") Then Exit Sub
        Dim DT_Main As DataTable = GetReportDataTable("62_InvoiceMain")
        Dim DT_Items As DataTable = GetReportDataTable("62_InvoiceItems")

        ' The job is left-joined to its vehicle and client, so those columns may be empty when the
        ' job has none. Row 0 is then taken as the job.
        If Not MySQLQuickQuery("Select * from (Jobs LEFT JOIN Vehicles ON Jobs.VehicleID = Vehicles.VehicleID) LEFT JOIN Clients ON Jobs.ClientID = Clients.ClientID WHERE JobID = " & JobID, DT_Invoice, False) Then
            MyMsgBox("Unable to load job from database.", "Automation", False, "")
            FinishReport()
            Exit Sub
        End If
        Row = DT_Invoice.Rows(0)
        ' Also get the Inspection report URL
        Dim SectionText As String = ""

        ' The inspection's ReportURL, when one exists, later goes into the main row cut to 250
        ' characters.
        If ValidID(Row("InspectionID")) Then
            If MySQLQuickQuery("Select ReportURL FROM Inspections WHERE InspectionID = " & Row("InspectionID"), DT, True) Then
                SectionText = DT.Rows(0).Item("ReportURL")
            End If
        End If
        ' DT is cleaned here because it is reused for the item query further down.
        CleanupDT(DT)

        ' See if this invoice should be printed on the receipt printer
        Dim UseReceiptPrinter As Boolean = False

        ' Only consulted on a print run with a receipt printer configured. Cash jobs follow the
        ' ReceiptCash flag, and other jobs follow the InvoiceReceiptPrinter setting, which may ask
        ' the user.
        If ReceiptPrinter <> "" And PrintOnly Then
            If Row("JobType") = "Cash" Then
                If ReceiptCash Then UseReceiptPrinter = True
            Else
                If InvoiceReceiptPrinter = "Always use receipt printer" Then UseReceiptPrinter = True
                If InvoiceReceiptPrinter = "Prompt for which printer to use" Then
                    If YesNo("You are about to print job #" & JobID & "." & vbCrLf & vbCrLf & "Do you wish to use the receipt printer?", "Use receipt printer?") Then UseReceiptPrinter = True
                End If
            End If
            ' When the receipt printer is chosen, the report is finished here and no invoice rows
            ' are built.
            If UseReceiptPrinter Then
                FinishReport()
                Exit Sub
            End If
        End If

        ' Now copy the data from the database tables to the report tables

        Dim MainRow As DataRow = DT_Main.NewRow

        ' All header fields go into one MainRow, which is added to DT_Main only after every field
        ' is set.
        MainRow.Item("CompanyName") = Sitename
        MainRow.Item("CompanyDetails") = GetSiteDetails(NarrowInvoice, True, True)
        MainRow("InvoiceType") = InvoiceType

        ' Wide layouts show the company ABN in its own field; narrow layouts leave it unset.
        If Not NarrowInvoice Then
            MainRow("CompanyABN") = SiteABN
        End If

        MainRow.Item("InvNo") = JobID
        MainRow.Item("KeyTag") = "" & Row("KeyTag")
        MainRow.Item("VehRef") = "" & Row("IgnitionKey")

        ' A ClosedDate of 0 marks a job that is still open. An open Charge job gives "Summary" and
        ' a closed one "Tax Invoice". An open Credit job gives "Job Summary", and only a closed
        ' Credit job becomes "Credit Memo". Estimates are labelled "Estimate" whatever the date.
        Select Case Row("JobType")
            Case "Charge", "Cash"
                If Row("ClosedDate") = 0 Then
                    MainRow.Item("WhatIsIt") = "Summary"
                Else
                    MainRow.Item("WhatIsIt") = "Tax Invoice"
                End If
            Case "Estimate"
                MainRow.Item("WhatIsIt") = "Estimate"
            Case Else
                If Row("ClosedDate") = 0 Then
                    MainRow.Item("WhatIsIt") = "Job Summary"
                ElseIf Row("JobType") = "Credit" Then
                    MainRow.Item("WhatIsIt") = "Credit Memo"
                Else
                    MainRow.Item("WhatIsIt") = "Tax Invoice"
                End If
        End Select
        ' Cash and Charge jobs head the faults section "Notes" and every other type uses "Vehicle
        ' Report". Only Estimates call the work section "Work Required".
        If Row("JobType") = "Cash" Or Row("JobType") = "Charge" Then
            MainRow("WorkDoneHeading") = "Work Done"
            MainRow("VehicleFaultsHeading") = "Notes"
        Else
            If Row("JobType") = "Estimate" Then
                MainRow("WorkDoneHeading") = "Work Required"
            Else
                MainRow("WorkDoneHeading") = "Work Done"
            End If
            MainRow("VehicleFaultsHeading") = "Vehicle Report"
        End If

        If Row("JobType") = "Cash" Then
            MainRow.Item("IsCashSale") = True
        Else
            MainRow.Item("IsCashSale") = False
        End If
        ' The work and faults texts start empty with their Have flags false. A flag is set only
        ' when the RTF converts to non-empty HTML, so each flag tells the report whether that
        ' section has text.
        MainRow.Item("WorkDone") = ""
        MainRow.Item("HaveWorkDone") = False
        If Not IsRTFStringEmpty(Row("WorkDone")) Then
            Dim t As String = ConvertRtfToHtml(GRTBStandardFont(Row("WorkDone"), GetBoolean(Row("WorkDoneFixed"))), False)
            If t <> "" Then
                MainRow.Item("WorkDone") = t
                MainRow("HaveWorkDone") = True
            End If
        End If
        MainRow.Item("VehicleFaults") = ""
        MainRow.Item("HaveVehicleFaults") = False
        If Not IsRTFStringEmpty(Row("Faults")) Then
            Dim t As String = ConvertRtfToHtml(GRTBStandardFont(Row("Faults"), GetBoolean(Row("FaultsFixed"))), False)
            If t <> "" Then
                MainRow.Item("VehicleFaults") = t
                MainRow("HaveVehicleFaults") = True
            End If
        End If
        MainRow.Item("ReportURL") = Left(SectionText, 250)

        ' Open jobs are dated today in dd/MM/yy format; closed jobs use their closed date.
        If Row("ClosedDate") = 0 Then
            MainRow("TheDate") = Date.Now.ToString("dd/MM/yy")
        Else
            MainRow("TheDate") = GetDateStringFromMyDate(Row("ClosedDate"))
        End If

        ' Each field is cut to 20 characters, and an empty result is then replaced by "-" below,
        ' so none of these fields is left blank.
        MainRow("OrderNumber") = Left(CStr(Row("OrderNumber")), 20) & ""
        MainRow("SalesPerson") = Left(CStr(Row("SalesPerson")), 20) & ""
        MainRow("AccountNumber") = Left(CStr(Row("AccountNumber")), 20) & ""
        MainRow("PhoneHome") = Left(CStr(Row("HomePhone")), 20) & ""
        MainRow("PhoneWork") = Left(CStr(Row("WorkPhone")), 20) & ""
        MainRow("PhoneMobile") = Left(CStr(Row("Mobile")), 20) & ""

        If MainRow("OrderNumber") = "" Then MainRow("OrderNumber") = "-"
        If MainRow("SalesPerson") = "" Then MainRow("SalesPerson") = "-"
        If MainRow("AccountNumber") = "" Then MainRow("AccountNumber") = "-"
        If MainRow("PhoneHome") = "" Then MainRow("PhoneHome") = "-"
        If MainRow("PhoneWork") = "" Then MainRow("PhoneWork") = "-"
        If MainRow("PhoneMobile") = "" Then MainRow("PhoneMobile") = "-"

        ' The narrow layout packs client details and ABN into one text block, with a leading blank
        ' line and the ABN indented by 20 spaces. The wide layout keeps the ABN in its own
        ' 20-character field.
        If NarrowInvoice Then
            MainRow("ClientDetails") = vbNewLine & GetClientDetails(Row, True, False, 0, False, True) & vbNewLine & "   "
            If Row("ABN") <> "" Then
                MainRow("ClientDetails") = MainRow("ClientDetails") & vbNewLine & Space(20) & "ABN: " & Row("ABN") & vbNewLine & "   "
            End If
        Else
            MainRow("ClientDetails") = GetClientDetails(Row, True, False, 0, False, True) & ""
            MainRow("ABN") = Left(CStr(Row("ABN")), 20) & ""
        End If

        ' lc is the number of lines the vehicle block needs on the narrow layout. It drops to 6
        ' when there is neither a next service type nor a fleet number.
        lc = 8

        If ValidID(Row("VehicleID")) Then
            MainRow("HaveVehicle") = True
            MainRow("Registration") = Left(CStr(Row("Registration")), 20)
            MainRow("Odo") = Left(GetNonZero(Row("VehicleOdo")), 20)
            MainRow("EH") = Left(GetNonZero(Row("VehicleEH")), 20)
            MainRow("MakeModel") = Left(GetMakeModel(Row), 50)
            MainRow("Type") = Left(CStr(Row("Type")), 20)
            MainRow("Year") = Left(CStr(Row("Year")), 20)
            MainRow("Driver") = Left(CStr(Row("Driver")), 30)
            MainRow("VINNo") = Left(UCase(Row("VINNumber")), 50)
            MainRow("FleetNo") = Left(Row("FleetNo"), 20)
            MainRow("NextService") = Left(CStr(Row("NextServiceType")), 100)
            MainRow("NextDue") = GetDateStringFromMyDate(Row("NextServiceDate"))
            MainRow("NextKms") = Left(Row("NextServiceOdo"), 20)
            ' Without a next service type, the due date and kilometres are cleared as well, even
            ' when they hold values.
            If MainRow("NextService") = "" Then
                If MainRow("FleetNo") = "" Then
                    lc = lc - 2
                End If
                MainRow("NextDue") = ""
                MainRow("NextKms") = ""
            End If
            ' RSA details appear only when tracking is on and the stored expiry is later than
            ' today's date as converted by GetMyDateFromDate.
            If Row("RSAToDate") <= GetMyDateFromDate(Date.Now) Or Not TrackRSA Then
                MainRow("HaveRSA") = False
            Else
                MainRow("HaveRSA") = True
                MainRow("RSAExpiry") = GetDateStringFromMyDate(Row("RSAToDate"))
                MainRow("RSANumber") = Left(CStr(Row("RSANumber")), 20)
                MainRow("RSAPhone") = Left(RSAContact, 20)
            End If
        Else
            MainRow("HaveVehicle") = False
            MainRow("HaveRSA") = False
        End If

        ' Pads the client block to at least lc lines, then builds VehicleLines with one fewer
        ' spacer than that count. Example: client details counting 5 lines, with lc of 8 and a
        ' vehicle, get three padded lines (ff 5 to 7). NumLines becomes 8 and VehicleLines gets 7
        ' spacer pairs. Without a vehicle neither padding nor spacers are added, though NumLines
        ' is still raised.
        If NarrowInvoice Then
            ' Work out how many lines of text are in MainRow("ClientDetails"), and pad it out if necessary.
            Dim NumLines As Integer = LineCount(MainRow("ClientDetails"))
            If NumLines < lc Then
                If ValidID(Row("VehicleID")) Then
                    For ff As Integer = NumLines To lc - 1
                        MainRow("ClientDetails") = MainRow("ClientDetails") & vbNewLine & "   "
                    Next
                End If
                NumLines = lc
            End If
            ' Same now for the vehicle details
            Dim VehLines As String = ""

            If ValidID(Row("VehicleID")) Then
                For ff As Integer = 1 To NumLines - 1
                    VehLines = VehLines & "   " & vbNewLine & "   "
                Next
            End If
            MainRow("VehicleLines") = VehLines
        End If
        ' Points to date is the balance before this job: a LoyaltyPoints total of 120 with 20
        ' Points on this job shows 100.
        If Row("LoyaltyStarted") > 0 And TrackLoyalty Then
            MainRow("HaveLoyalty") = True
            MainRow("PointsTotal") = Row("LoyaltyPoints")
            MainRow("AddedRedeemed") = Row("Points")
            MainRow("PointsToDate") = Row("LoyaltyPoints") - Row("Points")
        Else
            MainRow("HaveLoyalty") = False
        End If

        ' Totals are copied as stored on the job; nothing is recalculated here.
        MainRow("TotalEx") = Row("JobTotalEx")
        MainRow("TaxAmt") = Row("JobTaxAmt")
        MainRow("TotalInc") = Row("JobTotalInc")
        MainRow("Paid") = Row("Paid")
        MainRow("Rounding") = Row("Rounding")

        MainRow("Terms") = Left(CStr(Row("PaymentTerms")), 20) & ""

        MainRow("Message") = ConvertRtfToHtml(SiteMessage, False)
        MainRow("Signoff") = ConvertRtfToHtml(SignoffText, False)
        ' HaveSignoff is judged on the raw SignoffText, not on the converted HTML.
        MainRow("HaveSignoff") = SignoffText <> ""

        DT_Main.Rows.Add(MainRow)

        ' Once MainRow is added the job table is no longer needed, so it is released before the
        ' item loop.
        CleanupDT(DT_Invoice)
        Row = Nothing

        ' print the items from the job
        ' group the job items by discount or service

        exec = 0
        ' exec numbers the service runs: it rises by one whenever an item's ServiceID differs from
        ' the previous item's. ServiceIDs 5, 5, 7, 5 give SG values 1, 1, 2, 3. Because LastExec
        ' starts at 0, leading items with ServiceID 0 keep SG 0.
        Dim LastExec As Integer = 0

        ' Left joins keep every job item even without a matching service, part, tax code or item
        ' text. Ordering by JobItemID makes the SG runs follow entry order.
        If MySQLQuickQuery("Select JobItems.*,TaxCode,Part,PartNumber,Parts.Price1,Service,JobItemText FROM (((JobItems LEFT JOIN Services ON JobItems.ServiceID = Services.ServiceID) LEFT JOIN Parts ON JobItems.PartID = Parts.PartID) LEFT JOIN TaxCodes ON JobItems.TaxCodeID = TaxCodes.TaxCodeID) LEFT JOIN JobItemText ON (JobItemText.JobItemID = JobItems.JobItemID AND JobItemText.JobID = JobItems.JobID) WHERE JobItems.JobID = " & JobID & " ORDER BY JobItems.JobItemID", DT, False) Then
            For ItemIndex As Integer = 0 To DT.Rows.Count - 1
                ItemRow = DT.Rows(ItemIndex)
                If LastExec <> ItemRow("ServiceID") Then
                    exec = exec + 1
                    LastExec = ItemRow("ServiceID")
                End If

                ' Now copy the data from the database tables to the report tables

                Dim Item As DataRow = DT_Items.NewRow

                Item("InvoiceType") = InvoiceType
                Item("UnitPrice") = ItemRow("UnitPrice")
                Item("TotalEx") = ItemRow("TotalEx")
                Item("TaxAmt") = ItemRow("TaxAmt")
                If Col_TaxCode Then Item("TaxCode") = "" & ItemRow("TaxCode")
                Item("TotalInc") = ItemRow("TotalInc")
                Item("SG") = exec

                ' Items on the configured discount service are grouped as "Discount" rather than
                ' by service name.
                If ItemRow("ServiceID") = DiscountServiceID Then
                    Item("ServiceGroup") = "Discount"
                Else
                    Item("ServiceGroup") = ItemRow("Service")
                End If

                ' A PartID of 0 marks a service line without a part; all other rows are parts.
                If ItemRow("PartID") = 0 Then ' This is a job row with no part
                    FP = GetBoolean(ItemRow("FPInc"))
                    Item("Description") = FixServiceDesc(ItemRow("Service"), "" & ItemRow("JobItemText"))
                    If "" & ItemRow("JobItemText") <> "" Then
                        Item("Memo") = ConvertRtfToHtml("" & ItemRow("JobItemText"), False)
                        Item("HaveMemo") = True
                    End If
                    Item("Description2") = ""
                    Item("Memo2") = ""
                    ' Fixed-price or hidden-hours lines show a quantity of "1" at the full ex-tax
                    ' total. Otherwise hours are shown: a Qty of 2.5 gives "2.5 hrs" and a Qty of
                    ' 1 gives "1 hr".
                    If FP Or ItemRow("HideHours") Then
                        qty = "1"
                        Item("UnitPrice") = ItemRow("TotalEx")
                    Else
                        qty = ItemRow("Qty") & " hr"
                        If ItemRow("Qty") <> 1 Then qty = qty & "s"
                        Item("UnitPrice") = ItemRow("UnitPrice")
                    End If
                    Item("Quantity") = qty
                    Item("TotalEx") = ItemRow("TotalEx")
                    Item("TaxAmt") = ItemRow("TaxAmt")
                    If Col_TaxCode Then Item("TaxCode") = "" & ItemRow("TaxCode")
                    Item("TotalInc") = ItemRow("TotalInc")
                Else ' This is a service with a part
                    Item("Description") = ""
                    Item("Memo") = ""
                    ' With part numbers on, the number is put before the name unless the two are
                    ' equal. The RRP option then appends Price1 as currency.
                    If Col_PartNo Then
                        If ItemRow("Part") = ItemRow("PartNumber") Then
                            Item("Description2") = ItemRow("Part")
                        Else
                            Item("Description2") = ItemRow("PartNumber") & " " & ItemRow("Part")
                        End If
                    Else
                        Item("Description2") = ItemRow("Part")
                    End If
                    If Col_RRP Then Item("Description2") = Item("Description2") & " (RRP " & FormatCurrency(ItemRow("Price1")) & ")"
                    If "" & ItemRow("JobItemText") <> "" Then
                        Item("Memo2") = ConvertRtfToHtml("" & ItemRow("JobItemText"), False)
                        Item("HaveMemo2") = True
                    End If
                    qty = ItemRow("Qty")
                    Item("Quantity") = qty
                    ' Parts included in a fixed price are shown at zero, with the tax code "*".
                    If GetBoolean(ItemRow("FPInc")) Then
                        Item("UnitPrice") = 0
                        Item("TotalEx") = 0
                        Item("TaxAmt") = 0
                        Item("TotalInc") = 0
                        Item("TaxCode") = "*"
                    End If
                End If

                ' Work out the Category
                If MergeServices Then
                    ' A blank class is used when services are merged. Otherwise the class is
                    ' Discount for the discount service, then Fixed Price or Mechanical according
                    ' to FP.
                    Item("Class") = ""
                Else
                    If ItemRow("ServiceID") = DiscountServiceID Then
                        Item("Class") = "Discount"
                    Else
                        If FP Then
                            Item("Class") = "Fixed Price"
                        Else
                            Item("Class") = "Mechanical"
                        End If
                    End If
                End If
                ' A row is discarded instead of added when it is a fixed-price part and
                ' HideFPParts is set. It is also discarded when it is a zero-total line described
                ' as "Cash Sale" or "Charge Invoice".
                If ValidID(ItemRow("PartID")) And GetBoolean(ItemRow("FPInc")) And HideFPParts Then
                    Item.Delete()
                Else
                    If (Item("Description") = "Cash Sale" Or Item("Description") = "Charge Invoice") And Item("TotalInc") = 0 Then
                        Item.Delete()
                    Else
                        DT_Items.Rows.Add(Item)
                    End If
                End If
            Next
        End If

        CleanupDT(DT)
        ItemRow = Nothing

        ' Runs once both report tables are complete and before ShowReport.
        UpdateReportDatabases()

        ' The options object carries the PDF file, print mode and duplicate flag into ShowReport.
        ShowReport(New ReportOptionsType With {.PDFFile = PDFFile, .PrintOnly = PrintOnly, .Duplicate = Duplicate}, False)

        ' If PrintOnly, then see if there are any check lists to print for this job.

        If PrintOnly And IncludeChecklists Then
            ' Checklists follow only a print run and use their own CheckListPDF path.
            PrintCheckLists(JobID, ShowStatus, CheckListPDF, True, "")
        End If
    End Sub
End Module
