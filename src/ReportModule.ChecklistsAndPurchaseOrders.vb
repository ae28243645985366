' Builds the data tables behind several printed reports: job checklists, an RSA issue sheet, a
' bill payment list, purchase orders and credit notes, a fleet service status report and a client
' referral report. Each builder follows the same order: InitReport for the named report files,
' GetReportDataTable to get each table, rows filled from database queries or a grid, then
' UpdateReportDatabases, and then ShowReport or FinishReport. Queries run through MySQLQuickQuery
' into DataTable variables that are often reused and released with CleanupDT before the next
' query. IsInvoiceReport and IsJobCardReport classify whatever report file is currently loaded.
Imports System.Net.Mail
Imports System.Reflection
Imports Stimulsoft.Base.Plugins
Imports Stimulsoft.Report
Imports Stimulsoft.Report.Export
Imports TenTec.Windows.iGridLib


Partial Module ReportModule

    ''' <summary>
    ''' Fills the 67_CheckLists table for one job and returns True only if at least one checklist
    ''' was written. It only finishes the report and never shows it. PrintCheckLists is the method
    ''' here that shows that report.
    ''' </summary>
    Public Function DoCheckLists(JobID As Integer) As Boolean

        Dim myT2 As System.Data.DataTable = Nothing
        Dim myT3 As System.Data.DataTable = Nothing
        Dim query As String = ""

        Dim TI As ChecklistItemType
        Dim List As List(Of ChecklistItemType)
        Dim r1, r3 As DataRow
        Dim CountList, LineCount As Integer
        Dim j As Integer
        ' HY is True while the last entry added was the title or a heading. It controls which
        ' entry in a run of headings keeps ShowPFN.
        Dim HY As Boolean

        ' Returns before InitReport when the ID is invalid, so no report is started.
        If Not ValidID(JobID) Then Return False


        If Not InitReport({"67_CheckLists"}, False, False, "", "") Then Return False


        Dim dt As DataTable = GetReportDataTable("67_CheckLists")


        ' j numbers items across every checklist and both passes and is never reset. If the first
        ' list has items 1 to 3, the next list starts at 4.
        CountList = 0
        LineCount = 0
        j = 0

        ' Pass 1 reads class 'A' text items reached through the job's service lines (JobItems rows
        ' with PartID = 0). Pass 2 reads class 'AA' text items stored against the job itself.
        For First As Integer = 1 To 2
            If First = 1 Then
                query = "Select DISTINCTROW TextItems.* from TextItems,ServiceItems,Services,JobItems WHERE Class = 'A' AND JobItems.JobID = " & JobID & " AND JobItems.PartID = 0 AND JobItems.ServiceID = Services.ServiceID AND Services.ServiceID = ServiceItems.ServiceID AND ServiceItems.ItemID = TextItems.TextItemID"
            End If
            If First = 2 Then
                query = "Select DISTINCTROW TextItems.* FROM TextItems WHERE Class = 'AA' AND JobID = " & JobID
            End If


            If MySQLQuickQuery(query, myT2, False) Then

                    For i As Integer = 0 To myT2.Rows.Count - 1
                        r1 = myT2.Rows(i)

                        ' Active items become tick-box checklists built from AAItems. Inactive
                        ' items fall to the Else branch and print their title and description as
                        ' plain lines.
                        If r1.Item("Active") Then

                            ' The list starts with the item title as its first entry, with
                            ' AAItemID 0 and ShowPFN set.
                            List = New List(Of ChecklistItemType)
                            TI = New ChecklistItemType
                            TI.AAItemID = 0
                            TI.TheItem = r1.Item("Title")
                            TI.Pass = ""
                            TI.Fail = ""
                            TI.NA = ""
                            TI.ShowPFN = True
                            HY = True

                            List.Add(TI)

                            query = "Select * FROM AAItems WHERE TextItemID = " & r1.Item("TextItemID")
                            If MySQLQuickQuery(query, myT3, False) Then

                                For j2 As Integer = 0 To myT3.Rows.Count - 1
                                    r3 = myT3.Rows(j2)
                                    TI = New ChecklistItemType
                                    TI.AAItemID = r3("AAItemID")
                                    ' A heading that directly follows the title or another heading
                                    ' clears ShowPFN on that earlier entry. So only the last
                                    ' heading in a run keeps it. Example: title, heading A, item 1
                                    ' leaves the title False and heading A True.
                                    If GetBoolean(r3("Heading")) Then
                                        TI.TheItem = r3("Item")
                                        TI.Pass = ""
                                        TI.Fail = ""
                                        TI.NA = ""
                                        TI.ShowPFN = True
                                        If HY Then
                                            List(List.Count - 1).ShowPFN = False
                                        End If
                                        HY = True
                                    Else
                                        ' Non-heading rows are numbered and get the same
                                        ' placeholder character in all three columns. AAValues
                                        ' below may replace these placeholders.
                                        j += 1
                                        TI.TheItem = " " & j.ToString & ". " & r3("Item")
                                        TI.Pass = Chr(168)
                                        TI.Fail = Chr(168)
                                        TI.NA = Chr(168)
                                        TI.ShowPFN = False
                                        HY = False
                                    End If

                                    List.Add(TI)
                                Next
                            End If
                          	MySQLModule.CleanupDT(myT3)


                            ' Stored answers for this job set the marks. Value 1 sets Pass, 2 sets
                            ' Fail and 3 sets NA. Any other value leaves the placeholders
                            ' unchanged.
                            query = "Select * FROM AAValues WHERE TextItemID = " & r1.Item("TextItemID") & " AND JobID = " & JobID

                            If MySQLQuickQuery(query, myT3, False) Then

                            For j2 As Integer = 0 To myT3.Rows.Count - 1
                                Dim r3x As DataRow = myT3.Rows(j2)

                                ' Matches on AAItemID and stops at the first entry found. The
                                ' title's AAItemID of 0 can also match a value row with AAItemID
                                ' 0.
                                For Each TI In List
                                    If TI.AAItemID = r3x.Item("AAItemID") Then

                                        Select Case r3x.Item("ItemValue")
                                            Case 1
                                                TI.Pass = Chr(&HFE)
                                            Case 2
                                                TI.Fail = Chr(&HFD)
                                            Case 3
                                                TI.NA = Chr(&HFE)
                                            Case Else
                                        End Select

                                        Exit For

                                    End If
                                Next

                            Next
                            End If

                            ' LineCount and CountList both count checklists written. CountList
                            ' decides the return value and LineCount decides the separators.
                            LineCount += 1
                                CountList += 1


                                ' Every checklist after the first is preceded by a blank row. With
                                ' three lists, two blank rows are added.
                                If LineCount > 1 Then
                                    Dim r As DataRow = dt.NewRow()
                                    r.Item("Item") = ""
                                    dt.Rows.Add(r)
                                End If

                                For Each TI In List


                                    ' Entry text is cut to 250 characters before it reaches the
                                    ' Item column. This also shortens the entry held in List.
                                    If Len(TI.TheItem) > 250 Then
                                        TI.TheItem = Left(TI.TheItem, 250)
                                    End If

                                    Dim r As DataRow = dt.NewRow()
                                    r.Item("Item") = TI.TheItem
                                    r.Item("Pass") = TI.Pass
                                    r.Item("Fail") = TI.Fail
                                    r.Item("NA") = TI.NA

                                    r.Item("ShowPFN") = TI.ShowPFN
                                    dt.Rows.Add(r)

                                Next

                            Else
                                ' Inactive item: the title and the plain-text form of the RTF
                                ' description are joined into S, then split into lines.
                                Dim S As String = ""

                                AddToString(r1.Item("Title"), S, "", 0, True, 0, 0, 0)
                                AddToString(ConvertRTFToPlainText(r1.Item("Description")), S, "", 0, True, 0, 0, 0)

                                ' CRLF and lone LF are both turned into CR first, so one Split on
                                ' CR handles every line-ending style.
                                S = S.Replace(vbCrLf, vbCr)
                                S = S.Replace(vbLf, vbCr)
                                Dim lines() As String = Split(S, vbCr)


                                If IsArray(lines) Then

                                Dim SL As List(Of String) = New List(Of String)

                                ' Lines that are empty or only whitespace are dropped. If nothing
                                ' is left, no rows and no separator are added, and the item does
                                ' not count toward CountList.
                                For Each s1 As String In lines
                                    If Trim(s1) <> "" Then
                                        SL.Add(s1)
                                    End If
                                Next

                                If SL.Count > 0 Then


                                For i2 As Integer = 0 To SL.Count - 1

                                    ' Every line after the first is indented by one space, and
                                    ' each line is capped at 250 characters.
                                    If i2 > 0 Then
                                        SL(i2) = " " & SL(i2)
                                    End If

                                    If Len(SL(i2)) > 250 Then
                                        SL(i2) = Left(SL(i2), 250)
                                    End If

                                Next

                                LineCount += 1
                                CountList += 1


                                If LineCount > 1 Then
                                    Dim r As DataRow = dt.NewRow()
                                    r.Item("Item") = ""
                                    dt.Rows.Add(r)
                                End If

                                ' These rows set only Item. Pass, Fail, NA and ShowPFN stay at
                                ' their column defaults.
                                For Each s1 As String In SL
                                    Dim r As DataRow = dt.NewRow()
                                    r.Item("Item") = s1
                                    dt.Rows.Add(r)
                                Next
                            End If
                        End If
                    End If
                    Next
                End If
            MySQLModule.CleanupDT(myT2)

        Next

        UpdateReportDatabases()
        FinishReport()

        ' The report is finished even when nothing was added. The caller learns about an empty
        ' result only from the False return.
        If CountList = 0 Then Return False

        Return True

    End Function

    ''' <summary>
    ''' Prints one RSA issue sheet for a job. Vehicle and client are LEFT JOINed, so missing vehicle
    ''' or client data yields nulls instead of dropping the job.
    ''' </summary>
    Public Sub DoRSAIssueReport(JobID As Integer, Optional PDFFile As String = "", Optional PrintOnly As Boolean = False, Optional ShowStatus As Boolean = True)

        Dim myTable As System.Data.DataTable = Nothing

        CurrentReportTitle = "RSA issue"
        If Not InitReport({"133_RSAIssue"}, False, ShowStatus, "", "") Then Return
        Dim dt As DataTable = GetReportDataTable("133_RSAIssue")

        ' On query failure the report already started by InitReport is closed with FinishReport
        ' before returning.
        If Not MySQLQuickQuery("Select ClientCompany,FirstName,Gender,Registration,Make,Model,RSANumber,RSAFromDate,RSAToDate FROM (Jobs LEFT JOIN Vehicles ON Jobs.VehicleID = Vehicles.VehicleID) LEFT JOIN Clients ON Jobs.ClientID = Clients.ClientID WHERE JobID = " & JobID, myTable, False) Then
            MyMsgBox("Unable to load job from database.", "Automation", False, "")
            FinishReport()
            Return
        End If

        Dim r1 As DataRow = myTable.Rows(0)
        Dim r2 As DataRow = dt.NewRow()

        ' The customer text comes from GetClientDetails using ClientCompany, FirstName and Gender.
        ' The RSA dates are converted with GetDateStringFromMyDate.
        r2.Item("Customer") = GetClientDetails(r1, False, False, 0, False, False)
        r2.Item("Registration") = r1.Item("Registration")
        r2.Item("MakeModel") = r1.Item("Make") & " " & r1.Item("Model")

        r2.Item("RSANumber") = r1.Item("RSANumber")
        r2.Item("RSAFrom") = GetDateStringFromMyDate(r1.Item("RSAFromDate"))
        r2.Item("RSATo") = GetDateStringFromMyDate(r1.Item("RSAToDate"))

        ' Site name, address and phone come from the Glob settings. Suburb, state and postcode are
        ' joined with spaces onto a second address line.
        r2.Item("SiteName") = Glob.Sitename
        r2.Item("SiteAddress") = Flatten(Glob.SiteAddress)
        r2.Item("SiteAddress2") = Glob.SiteSuburb & " " & Glob.SiteState & " " & Glob.SitePostCode
        r2.Item("SitePhone") = Glob.SitePhone

        dt.Rows.Add(r2)

        UpdateReportDatabases()
        ShowReport(New ReportOptionsType With {.PDFFile = PDFFile, .PrintOnly = PrintOnly}, False)

    End Sub

    ''' <summary>
    ''' True when the loaded report file is an invoice-style layout. The list includes work orders,
    ''' statements, receipts and 67_CheckLists.
    ''' </summary>
    Public Function IsInvoiceReport() As Boolean

        Select Case CurrentReportFile
            Case "61_WorkOrder", "62_InvoiceMain", "62_InvoiceMain_U", "58_StatementMain", "47_LoyaltyStatementMain", "55_Receipt", "67_CheckLists"
                Return True
        End Select
        Return False
    End Function

	''' <summary>
	''' True only for the two job card report files.
	''' </summary>
	Public Function IsJobCardReport() As Boolean
		Select Case CurrentReportFile
			Case "65_JobCard","65_JobCardMain"
				Return True
			Case Else 
		End Select
		Return False
	End Function

    ''' <summary>
    ''' Shows the checklist report. InitReport is called here with True as its second argument,
    ''' where DoCheckLists passes False. PrintOnly defaults to True here, unlike the other report
    ''' methods.
    ''' </summary>
    Public Sub PrintCheckLists(JobID As Integer, Optional ShowStatus As Boolean = True, Optional PDFFile As String = "", Optional PrintOnly As Boolean = True, Optional CLDetails As String = "")

        CurrentReportTitle = "Checklists"

        If Not InitReport({"67_CheckLists"}, True, ShowStatus, "", "") Then Return

        Dim Opts As New ReportOptionsType
        Opts.PrintOnly = PrintOnly
        Opts.PDFFile = PDFFile

        ' An empty CLDetails asks for a blank description. Otherwise the text is passed as the
        ' report's new description.
        If CLDetails = "" Then
            Opts.BlankDesc = True
        Else
            Opts.NewDescription = CLDetails
        End If

        ShowReport(Opts, True)

    End Sub

    ''' <summary>
    ''' Opens the job's checklist attachments in AttachmentShowForm. Properties are assigned before
    ''' PrepMe, and the grid row count is read after it, so the empty check depends on that order.
    ''' </summary>
    Public Sub ShowJobChecklists(FormID As Integer, JobID As Integer, CID As Integer, Optional CLDetails As String = "", Optional ClientName As String = "")

        If Not ValidID(JobID) Then Return

        Dim F As New AttachmentShowForm
        F.DependencyID = FormID
        F.JobID = JobID
        F.ClientID = CID
        F.CLDetails = CLDetails
        F.ClientName = ClientName
        F.PrepMe()

        ' When the grid is empty the form is disposed and never shown, and the user is told the
        ' job has no checklists.
        If F.AttachmentGrid.Rows.Count = 0 Then
            MyMsgBox("This job has no checklists.", "Automation", False, "")
            F.Dispose()
            Return
        End If

        MyShowForm(F)

    End Sub

    ''' <summary>
    ''' Copies the rows currently in the bill payment form's grid into the 136_BPL report. sd and ed
    ''' are stored as the report's start and end values.
    ''' </summary>
    Public Sub DoBillPaymentsList(BPL As BillPayListForm, sd As Integer, ed As Integer, conditions As String)

        CurrentReportTitle = "Bill payment list"

        If Not InitReport({"136_BPL"}, False, True, "", "") Then Return

        Dim dt As DataTable = GetReportDataTable("136_BPL")

        ReportSD = sd
        ReportED = ed

        For i As Integer = 0 To BPL.BillGrid.Rows.Count - 1
            Dim r As DataRow = dt.NewRow()

            ' Grid columns 1 to 7 map to report columns Col1 to Col7, so grid column 0 is not
            ' copied.
            For Col As Integer = 1 To 7
                Dim ColName As String = "Col" & Col
                Select Case Col
                    Case 1
                        r.Item(ColName) = BPL.BillGrid.Cells(i, Col).Text
                    Case 3
                        ' Column 1 takes the displayed cell text. Column 3 becomes "Yes" when its
                        ' cell value is a single space and "No" otherwise. The other columns take
                        ' raw cell values.
                        If BPL.BillGrid.CellValues(i, Col) = " " Then
                            r.Item(ColName) = "Yes"
                        Else
                            r.Item(ColName) = "No"
                        End If
                    Case Else
                        r.Item(ColName) = BPL.BillGrid.CellValues(i, Col)
                End Select
            Next

            dt.Rows.Add(r)
        Next

        UpdateReportDatabases()
        ShowReport(Nothing, False)

    End Sub

    ''' <summary>
    ''' Prints a purchase order or credit note. The PO type decides the title, the "GoTo" label and
    ''' the layout, and bills (type "B") are refused.
    ''' </summary>
    Public Sub DoPurchaseOrderReport(POID As Integer, Optional PDFFile As String = "", Optional PrintOnly As Boolean = False)

        Dim Layout As String = ""

        If Not ValidID(POID) Then
            MyMsgBox("Invalid POID.", "Automation", False, "")
            Return
        End If

        Dim myTable As System.Data.DataTable = Nothing

        If Not MySQLQuickQuery("Select POs.*,Supplier,Address,Suburb,State,Postcode,Phone,Fax FROM POs INNER JOIN Suppliers ON POs.SupplierID = Suppliers.SupplierID WHERE POID = " & POID, myTable, False) Then
            MyMsgBox("Unable to load PO from database.", "Automation", False, "")
            Return
        End If

        Dim r1 As DataRow = myTable.Rows(0)

        ' For type "P" the user chooses whether to show prices. Answering No selects layout "B",
        ' which is passed to InitReport.
        If r1.Item("POType") = "P" Then
            If Not YesNo("Do you wish to include prices on this purchase order?", "Show prices?") Then
                Layout = "B"
            End If
            CurrentReportTitle = "Purchase order"
        End If

        If r1.Item("POType") = "C" Then
            CurrentReportTitle = "Credit note"
        End If

        ' The bill check runs before InitReport, so a refused bill never opens a report. Types
        ' other than P, C and B set no title and no GoTo label.
        If r1.Item("POType") = "B" Then
            MyMsgBox("Cannot print bill as a PO.", "Automation", False, "")
            Return
        End If

        If Not InitReport({"52_Order", "52_Items"}, False, True, Layout, "") Then Return

        Dim dtOrder As DataTable = GetReportDataTable("52_Order")
        Dim dtItems As DataTable = GetReportDataTable("52_Items")

        Dim r2 As DataRow = dtOrder.NewRow()

        If r1.Item("POType") = "P" Then
            r2.Item("GoTo") = "Ship To:"
        End If
        If r1.Item("POType") = "C" Then
            r2.Item("GoTo") = "Credit To:"
        End If

        r2.Item("PONum") = r1.Item("PORef")
        r2.Item("ShipTo") = "" & GetSiteDetails(True, True, True)
        r2.Item("SupplierDetails") = GetSupplierDetails(r1, False, False, False, False)
        r2.Item("OrderDate") = GetDateStringFromMyDate(r1.Item("PODate"))
        ' Comments are cut to 250 characters. Ship-to text comes from the site details and
        ' supplier text from the joined Suppliers columns.
        r2.Item("Comments") = Left(r1.Item("Comments"), 250)

        dtOrder.Rows.Add(r2)

        ' myTable is released here so the same variable can receive the item query.
        MySQLModule.CleanupDT(myTable)

        ' Items are INNER JOINed to Parts, so only PO lines whose PartID matches a part appear.
        ' Tax code, item memo and location are optional LEFT JOINs.
        If MySQLQuickQuery("Select Part,PartType,PartNumber,POItemText,POItems.Qty,TotalEx,TaxCode,TaxAmt,Location FROM (((POItems INNER JOIN Parts ON POItems.PartID = Parts.PartID) LEFT JOIN TaxCodes ON Parts.TaxCodeID = TaxCodes.TaxCodeID) LEFT JOIN POItemText ON POItemText.POItemID = POItems.POItemID) LEFT JOIN Locations ON Parts.LocationID = Locations.LocationID WHERE POItems.POID =  " & POID, myTable, False) Then

            For i As Integer = 0 To myTable.Rows.Count - 1
                Dim r3 As DataRow = myTable.Rows(i)
                Dim r4 As DataRow = dtItems.NewRow()

                r4.Item("ItemType") = r3.Item("PartType")
                r4.Item("Item") = r3.Item("PartNumber")
                r4.Item("Description") = r3.Item("Part")
                ' The "" & prefix turns a null joined value into an empty string before the
                ' location is cut to 50 characters.
                r4.Item("Location") = Left("" & r3.Item("Location"), 50)

                ' An item with memo text gets it converted from RTF to HTML and HaveMemo set.
                ' Otherwise the memo is empty and HaveMemo is False.
                If "" & r3.Item("POItemText") <> "" Then
                    r4.Item("Memo") = ConvertRtfToHtml(r3.Item("POItemText"), False)
                    r4.Item("HaveMemo") = True
                Else
                    r4.Item("Memo") = ""
                    r4.Item("HaveMemo") = False
                End If

                r4.Item("Quantity") = r3.Item("Qty")
                r4.Item("TotalEx") = r3.Item("TotalEx")
                r4.Item("TaxCode") = "" & r3.Item("TaxCode")
                r4.Item("Tax") = r3.Item("TaxAmt")

                dtItems.Rows.Add(r4)
            Next
        End If

        MySQLModule.CleanupDT(myTable)

        UpdateReportDatabases()
        ShowReport(New ReportOptionsType With {.PDFFile = PDFFile, .PrintOnly = PrintOnly}, False)

    End Sub

    ''' <summary>
    ''' Runs in two phases. Phase 1 only asks for odometer, service status and fleet criteria. Any
    ''' other phase builds the report from those criteria.
    ''' </summary>
    Public Sub DoFleetReport(Phase As Integer)

        If Phase = 1 Then
            GetReportCriteria(New List(Of String) From {"Odometer", "ServiceStatus", "Fleet"})
            Return
        End If

        Dim myTable As System.Data.DataTable = Nothing

        If Not InitReport({"60_FleetReport"}, False, True, "", "") Then Return

        Dim dt As DataTable = GetReportDataTable("60_FleetReport")

        Dim OdoFrom As Integer = 0
        ' Without an odometer range criterion, every schedule with ServiceOdo from 0 to 55000000
        ' is included.
        Dim OdoTo As Integer = 55000000

        If HaveReportCriteria("OdometerRange") Then
            OdoFrom = GetSpecialReportCriteria("OdometerFrom")
            OdoTo = GetSpecialReportCriteria("OdometerTo")
        End If

        If MySQLQuickQuery("Select * from (((Vehicles INNER JOIN Clients ON Vehicles.ClientID = Clients.ClientID) INNER JOIN ServiceSchedules ON ServiceSchedules.VehicleID = Vehicles.VehicleID) INNER JOIN Services ON ServiceSchedules.ServiceID = Services.ServiceID) LEFT JOIN Jobs ON ServiceSchedules.JobID = Jobs.JobID WHERE ServiceOdo >= " & OdoFrom & " AND ServiceOdo <= " & OdoTo, myTable, False) Then

            For i As Integer = 0 To myTable.Rows.Count - 1
                Dim r1 As DataRow = myTable.Rows(i)

                ' Rows are kept only when both the vehicle and the client pass the selection
                ' criteria.
                If HaveSelectedVehicle(r1.Item("VehicleID")) And HaveSelectedClient(r1.Item("ClientID")) Then

                    Dim Status As String = "No status"
                    Dim Kms As Integer = 0
                    Dim DoneDate As Integer = 0

                    ' A schedule with no valid job is "Due" once the odometer reaches ServiceOdo.
                    ' It is "Skipped" if that service falls below FleetStartOdo. Example: Odometer
                    ' 48000 and ServiceOdo 45000 give Due with Kms 48000, unless FleetStartOdo is
                    ' 50000, which gives Skipped.
                    If Not ValidID(r1.Item("JobID")) Then
                        If r1.Item("Odometer") >= r1.Item("ServiceOdo") Then
                            ' A schedule with a job is Booked, Estimate, Completed (closed, with
                            ' Kms from VehicleOdo and the closing date) or WIP, checked in that
                            ' order.
                            If r1.Item("ServiceOdo") < r1.Item("FleetStartOdo") Then
                                Status = "Skipped"
                            Else
                                Status = "Due"
                                Kms = r1.Item("Odometer")
                            End If
                        End If
                    ElseIf r1.Item("JobType") = "Booking" Then
                        Status = "Booked"
                        Kms = r1.Item("Odometer")
                    ElseIf r1.Item("JobType") = "Estimate" Then
                        Status = "Estimate"
                    ElseIf r1.Item("ClosedDate") > 0 Then
                        Status = "Completed"
                        Kms = r1.Item("VehicleOdo")
                        DoneDate = r1.Item("ClosedDate")
                    Else
                        Status = "WIP"
                    End If

                    ' The status filter sees "No status" before it is blanked. Only rows that pass
                    ' are shown, and those show an empty status.
                    If HaveSelectedSSs(Status) Then

                        If Status = "No status" Then
                            Status = ""
                        End If

                        Dim r2 As DataRow = dt.NewRow()
                        r2.Item("Client") = GetClientDetails(r1, False, False, 0, False, False)
                        r2.Item("Rego") = r1.Item("Registration")
                        r2.Item("MakeModel") = GetMakeModel(r1)
                        r2.Item("Service") = r1.Item("Service")
                        r2.Item("Due") = r1.Item("ServiceOdo")
                        r2.Item("Status") = Status
                        r2.Item("DoneDate") = GetDateStringFromMyDate(DoneDate)
                        r2.Item("Kilometers") = Kms
                        dt.Rows.Add(r2)

                    End If
                End If
            Next
        End If

        MySQLModule.CleanupDT(myTable)

        UpdateReportDatabases()
        ShowReport(Nothing, False)

    End Sub

    ''' <summary>
    ''' Lists a client's referrals in ReferDate order. Each row's amount and details depend on
    ''' whether it links to a reward or to a job.
    ''' </summary>
    Public Sub DoReferralReport(ClientID As Integer, ClientName As String)

        Dim myTable As System.Data.DataTable = Nothing
        Dim myT2 As System.Data.DataTable = Nothing

        CurrentReportTitle = "Referral Report for " & ClientName

        If Not InitReport({"119_Referrals"}, False, True, "", "") Then Return

        Dim dt As DataTable = GetReportDataTable("119_Referrals")

        If MySQLQuickQuery("Select * FROM Refers WHERE ClientID = " & ClientID & " ORDER BY ReferDate", myTable, False) Then

            For i As Integer = 0 To myTable.Rows.Count - 1
                Dim r1 As DataRow = myTable.Rows(i)
                Dim r2 As DataRow = dt.NewRow()

                r2.Item("ReferDate") = GetDateStringFromMyDate(r1.Item("ReferDate"))
                r2.Item("ReferType") = r1.Item("ReferType")

                ' A reward referral shows its amount negated and the reward's title as details.
                If ValidID(r1.Item("RewardID")) Then
                    r2.Item("ReferAmount") = -r1.Item("ReferAmount")
                    If MySQLQuickQuery("Select * from Rewards WHERE RewardID = " & r1.Item("RewardID"), myT2, False) Then
                        r2.Item("Details") = myT2.Rows(0).Item("RewardTitle")
                    End If
                    MySQLModule.CleanupDT(myT2)
                End If

                ' A job referral shows its amount unchanged and the referred job's client as
                ' details. When both IDs are valid this branch runs second and overwrites the
                ' reward values.
                If ValidID(r1.Item("JobID")) Then
                    r2.Item("ReferAmount") = r1.Item("ReferAmount")
                    If MySQLQuickQuery("Select ClientCompany,FirstName,Gender FROM Clients,Jobs WHERE Clients.ClientID = Jobs.ClientID AND Jobs.JobID = " & r1.Item("JobID"), myT2, False) Then
                        r2.Item("Details") = GetClientDetails(myT2.Rows(0), False, False, 0, False, False)
                    End If
                    MySQLModule.CleanupDT(myT2)
                End If

                dt.Rows.Add(r2)
            Next
        End If

        MySQLModule.CleanupDT(myTable)

        UpdateReportDatabases()
        ' The report is shown with a blank description.
        ShowReport(New ReportOptionsType With {.BlankDesc = True}, False)

    End Sub
End Module
