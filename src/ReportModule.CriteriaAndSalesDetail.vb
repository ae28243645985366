' Builds several reports from database queries into named report tables and holds the helpers that
' manage report criteria. Each report sub runs in two steps: with Phase 1 it lays out the criteria
' form through GetReportCriteria and returns, and with any other phase it reads the chosen
' criteria (ReportSD/ReportED and the selected ID lists) and fills the tables. ContinueReport
' starts that second step by calling DoReport with the current title and phase 2. A data step
' calls InitReport, gets tables with GetReportDataTable, adds rows from MySQLQuickQuery results,
' then calls UpdateReportDatabases before ShowReport. Criteria live in shared state:
' CurrentReportCriteria flags, CurrentReportSpecialCriteria values and the ReportSD/ReportED
' range.
Partial Module ReportModule

#Region "Report Criteria"

#End Region

#Region "Report Criteria Helpers"

    ''' <summary>
    ''' Returns the value as text only when it is a String. DBNull, or any other type such as a
    ''' number, gives "(Unspecified)".
    ''' </summary>
    Public Function GetCategoryString(ByVal cat As Object) As String
        If IsDBNull(cat) OrElse Not TypeOf cat Is String Then Return "(Unspecified)"
        Return cat.ToString
    End Function

    ''' <summary>
    ''' Returns the location wrapped for appending, e.g. "Bay 2" becomes " [Bay 2]". DBNull,
    ''' non-string and empty values give "", so callers can concatenate the result unconditionally.
    ''' </summary>
    Public Function GetLocationString(ByVal loc As Object) As String
        If IsDBNull(loc) OrElse Not TypeOf loc Is String OrElse CStr(loc) = "" Then Return ""
        Return " [" & CStr(loc) & "]"

    End Function

#End Region

#Region "Sales Detail Report"

    ''' <summary>
    ''' Builds one summary row per distinct (Grouping, Item, Description) and accumulates quantity,
    ''' ex-tax amount and cost from each matching job line. The title picks whether grouping is by
    ''' job, by closed date or by client or client category.
    ''' </summary>
    Public Sub DoSalesDetailReport(ByVal Phase As Integer)

        Dim ByInvoice, ByDate, ByClient As Boolean
        Dim CR As String
        Dim DT, SDT As DataTable
        Dim DR As DataRow
        Dim ByGroup, ByItem, ByItemDesc As String

        ByInvoice = False
        ByDate = False
        ByClient = False
        ' The title match is case-insensitive. A title matching none of the three leaves every
        ' flag False, so no date clause is added and rows fall through to date grouping below.
        Select Case LCase(CurrentReportTitle)
            Case "sales detail by invoice" : ByInvoice = True
            Case "sales detail by date" : ByDate = True
            Case "sales detail by client" : ByClient = True
        End Select

        If Phase = 1 Then
            Select Case LCase(CurrentReportTitle)
                Case "sales detail by invoice"
                    GetReportCriteria(New List(Of String) From {"DateRange", "SalesDetailInvoice"})
                Case "sales detail by date"
                    GetReportCriteria(New List(Of String) From {"DateRange", "Types", "TypeServices", "Categories"})
                Case "sales detail by client"
                    GetReportCriteria(New List(Of String) From {"DateRange", "ClientCategories"})
            End Select

            Exit Sub
        End If

        CR = ""
        DT = Nothing

        If ByInvoice Then
            ' The date range applies to the invoice view only when its criteria flag is set. In
            ' that case the job selection is cleared, so date filtering replaces picking jobs;
            ' otherwise CR stays empty and the job selection is kept.
            If CurrentReportCriteria.Contains("SalesDetailInvoiceDateRange") Then
                CR = "AND ClosedDate >= " & ReportSD & " AND ClosedDate <= " & ReportED
                SelectedJIDs.Clear()
            Else
                CR = ""
            End If
            ' Client and client-category selections are cleared here because the invoice view's
            ' Phase 1 form offers no criteria for them.
            SelectedCIDs.Clear()
            SelectedCCats.Clear()
        ElseIf ByDate Then
            CR = "AND ClosedDate >= " & ReportSD & " AND ClosedDate <= " & ReportED
            SelectedJIDs.Clear()
            SelectedCIDs.Clear()
            SelectedCCats.Clear()
        ElseIf ByClient Then
            CR = "AND ClosedDate >= " & ReportSD & " AND ClosedDate <= " & ReportED
            SelectedJIDs.Clear()
        End If

        If InitReport({"06_SalesInvoice"}, False, True, "", "") Then
            SDT = GetReportDataTable("06_SalesInvoice")
            ' CR is appended directly after the Rebuild exclusion, so it must begin with "AND" or
            ' be empty. The LEFT JOINs keep jobs whose items lack a service or part; such rows
            ' carry DBNull in those columns.
            If MySQLQuickQuery("Select Jobs.JobID,Clients.ClientID,Clients.ClientCatID,ClientCompany,FirstName,Gender,JobItems.PartID,Services.CategoryID as SCatID,Parts.CategoryID AS PCatID,Code,Service,PartType,Category,Part,PartNumber,JobType,ClosedDate,Registration,JobItems.Qty,JobItems.TV,ServiceAmt,TotalEx" _
                   & " FROM (((((Jobs LEFT JOIN JobItems ON Jobs.JobID = JobItems.JobID)" _
                   & " LEFT JOIN Services ON JobItems.ServiceID = Services.ServiceID)" _
                   & " LEFT JOIN Parts ON JobItems.PartID = Parts.PartID)" _
                   & " LEFT JOIN Clients ON Jobs.ClientID = Clients.ClientID)" _
                   & " LEFT JOIN Vehicles ON Jobs.VehicleID = Vehicles.VehicleID)" _
                   & " LEFT JOIN ClientCats ON Clients.ClientCatID = ClientCats.ClientCatID" _
                   & " WHERE JobType <> 'Rebuild' " & CR _
                   & " ORDER BY Sequence", DT, False) Then
                For Each DR In DT.Rows
                    ' Each row must pass the job, client and client-category selection checks,
                    ' whatever the grouping.
                    If Not HaveSelectedJob(CType(DR("JobID"), Integer)) OrElse _
                            Not HaveSelectedClient(CType(DR("ClientID"), Integer)) OrElse _
                            Not HaveSelectedClientCat(CType(DR("ClientCatID"), Integer)) Then Continue For
                    ByGroup = ""
                    ByItem = ""
                    ByItemDesc = ""
                    ' In the date view, a line with no valid PartID counts as a service: it is
                    ' checked against the service's category and the fixed type "Service". Part
                    ' lines use the part's category and PartType.
                    If ByDate Then
                        If Not ValidID(DR("PartID")) Then
                            If Not HaveSelectedCategory(CType(DR("SCatID"), Integer)) Or
                               Not HaveSelectedPartType("Service") Then Continue For
                        Else
                            If Not HaveSelectedCategory(CType(DR("PCatID"), Integer)) Or
                              Not HaveSelectedPartType(DR("PartType")) Then Continue For
                        End If
                    End If
                    If ByClient Then
                        ' When the client group selection is "Client", lines are grouped by
                        ' formatted client details; otherwise they are grouped by client category
                        ' name.
                        If SelectedCGroup = "Client" Then
                            ByGroup = GetClientDetails(DR, False, False, 0, True, False)
                        Else
                            ' Concatenating with "" turns a DBNull category into an empty string,
                            ' which then gets the "(no category)" label.
                            ByGroup = "" & DR("Category")
                            If ByGroup = "" Then ByGroup = "(no category)"
                        End If
                    ElseIf ByInvoice Then
                        ' Invoice grouping uses the job number, e.g. JobID 1042 gives "Job 1042".
                        ByGroup = "Job " & DR("JobID")
                    Else
                        ByGroup = GetDateStringFromMyDate(CInt(DR("ClosedDate")))
                    End If
                    ' Service lines are keyed by service code and name, part lines by part number
                    ' and name. The "" & prefix makes DBNull columns empty strings so the key
                    ' lookup compares text.
                    If Not ValidID(DR("PartID")) Then
                        ByItem = "" & DR("Code")
                        ByItemDesc = "" & DR("Service")
                    Else
                        ByItem = "" & DR("PartNumber")
                        ByItemDesc = "" & DR("Part")
                    End If

                    ' FindDataRow looks up an existing summary row with the same three key values.
                    ' When none is found, a new row is created with zero totals so the += steps
                    ' below start from 0.
                    Dim SDR As DataRow = FindDataRow(SDT, "Grouping", ByGroup, "Item", ByItem, "Description", ByItemDesc, "", Nothing)
                    If SDR Is Nothing Then
                        SDR = SDT.NewRow
                        SDR("Grouping") = ByGroup
                        SDR("Item") = ByItem
                        SDR("Description") = ByItemDesc
                        SDR("Qty") = 0
                        SDR("Amount") = 0
                        SDR("COGS") = 0
                        ' Client and registration are filled only when a row is created, so they
                        ' come from the first detail row of that job.
                        If ByInvoice Then
                            SDR("Client") = GetClientDetails(DR, False, False, 0, True, False)
                            SDR("Rego") = "" & DR("Registration")
                        End If
                        SDT.Rows.Add(SDR)
                    End If
                    Dim Qty As Double
                    Dim TotEx, Cost As Decimal
                    Qty = 0
                    TotEx = 0
                    Cost = 0
                    ' A service line always counts as quantity 1 with zero cost. Its amount is
                    ' ServiceAmt, left at 0 when that is DBNull.
                    If Not ValidID(DR("PartID")) Then
                        Qty = 1
                        If Not IsDBNull(DR("ServiceAmt")) Then TotEx = CType(DR("ServiceAmt"), Decimal)
                        Cost = 0
                    Else
                        Qty = CDbl(DR("Qty"))
                        TotEx = CDec(DR("TotalEx"))
                        Cost = CDec(DR("TV"))
                    End If
                    ' Credit jobs subtract from the totals. For example, a part sold for 50 (qty
                    ' 2) and credited for 25 (qty 1) on the same date nets Qty 1 and Amount 25.
                    If DR("JobType") = "Credit" Then
                        Qty = -Qty
                        TotEx = -TotEx
                        Cost = -Cost
                    End If
                    SDR("Qty") += Qty
                    SDR("Amount") += TotEx
                    SDR("COGS") += Cost

                Next
            End If

            ' Tables are pushed with UpdateReportDatabases before ShowReport. These two calls run
            ' even when the query fails, once InitReport has succeeded.
            UpdateReportDatabases()

            ShowReport(Nothing, False)
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Fills three tables for a single client over the date range: a header row with client
    ''' details, one row per job and service with parts and labour split, and the client's payments.
    ''' </summary>
    Public Sub DoClientActivityReport(ByVal Phase As Integer)

        Dim otherThingsTV, partsTV, labourInc As Decimal
        Dim DT As DataTable = Nothing
        Dim DR As DataRow

        If Phase = 1 Then
            GetReportCriteria(New List(Of String) From {"DateRange", "SpecificClient"})
            Exit Sub
        End If

        ' Exactly one client must be selected; with zero or several, a message is shown and
        ' nothing is built.
        If SelectedCIDs.Count <> 1 Then
            MyMsgBox("No specific client selected.", "Automation", False, "")
            Exit Sub
        End If

        Dim NDR As DataRow

        Dim ClientID As Integer = SelectedCIDs(0)

        If InitReport({"95_ClientActivityMain", "95_ClientActivityInvoices", "95_ClientActivityPayments"}, False, True, "", "") Then
            Dim MainDT As DataTable = GetReportDataTable("95_ClientActivityMain")
            Dim InvoicesDT As DataTable = GetReportDataTable("95_ClientActivityInvoices")
            Dim PaymentsDT As DataTable = GetReportDataTable("95_ClientActivityPayments")
            ' Only the first returned client row is used for the header. DT is passed to CleanupDT
            ' before each reuse for the next query.
            If MySQLQuickQuery("Select * from Clients WHERE ClientID = " & ClientID, DT, False) Then
                NDR = MainDT.NewRow()
                NDR("ClientDetails") = GetClientDetails(DT.Rows(0), False, False, 0, False, False)
                MainDT.Rows.Add(NDR)
            End If
            CleanupDT(DT)
            ' The query groups by job and service, so a job gives one row per service used. The
            ' INNER JOIN on Services drops job items with no matching service, and estimates are
            ' excluded.
            If MySQLQuickQuery("Select Sum(ServiceAmt+ServiceTax) AS `LabAmt`, Sum(TotalInc) AS `TotInc`,ClosedDate,JobType,Jobs.JobID,Registration,Service from (((Jobs INNER JOIN Clients ON Jobs.ClientID = Clients.ClientID) INNER JOIN JobItems ON Jobs.JobID = JobItems.JobID) INNER JOIN Services ON JobItems.ServiceID = Services.ServiceID) LEFT JOIN Vehicles ON Jobs.VehicleID = Vehicles.VehicleID WHERE Clients.ClientID = " & ClientID & " AND ClosedDate >= " & ReportSD & " AND ClosedDate <= " & ReportED & " AND JobType <> 'Estimate' GROUP BY ClosedDate,JobType,Jobs.JobID,Registration,Service ORDER BY ClosedDate,Service", DT, False) Then
                For Each DR In DT.Rows
                    ' Labour is service amount plus tax; everything else on the row is treated as
                    ' parts. E.g. TotInc 330 and LabAmt 110 give Parts 220 and Labour 110, and on
                    ' a credit job both become negative (-220 and -110).
                    labourInc = GetCurrency(DR("LabAmt"))
                    otherThingsTV = GetCurrency(DR("TotInc")) - labourInc
                    If DR("JobType") = "Credit" Then
                        otherThingsTV = -otherThingsTV
                        labourInc = -labourInc
                    End If
                    NDR = InvoicesDT.NewRow()
                    NDR("InvDate") = GetDateStringFromMyDate(CInt(DR("ClosedDate")))
                    NDR("InvNo") = DR("JobID")
                    NDR("Rego") = "" & DR("Registration")
                    NDR("Service") = "" & DR("Service")
                    NDR("Parts") = otherThingsTV
                    NDR("Labour") = labourInc
                    InvoicesDT.Rows.Add(NDR)
                Next
            End If
            CleanupDT(DT)
            ' Payments are filtered with an inclusive start date, like the invoice query above,
            ' which uses ClosedDate >= ReportSD.
            If MySQLQuickQuery("Select * from (Payments INNER JOIN Clients ON Payments.ClientID = Clients.ClientID) INNER JOIN MediaTypes ON Payments.MediaTypeID = MediaTypes.MediaTypeID WHERE Clients.ClientID = " & ClientID & " AND PaymentDate >= " & ReportSD & " AND PaymentDate <= " & ReportED & " ORDER BY PaymentDate", DT, False) Then
                For Each DR In DT.Rows
                    NDR = PaymentsDT.NewRow()
                    NDR("PaymentDate") = GetDateStringFromMyDate(CInt(DR("PaymentDate")))
                    NDR("Media") = DR("MediaType")
                    NDR("Record") = DR("Record")
                    NDR("PaymentAmount") = DR("PaymentAmount")
                    PaymentsDT.Rows.Add(NDR)
                Next
            End If
            UpdateReportDatabases()
            ShowReport(Nothing, False)

        End If
    End Sub

#Region "Report Criteria"

    ''' <summary>
    ''' Dates are stored as integers and are concatenated straight into the report SQL as inclusive
    ''' bounds.
    ''' </summary>
    Public Sub SetReportDateRange(ByVal sd As Integer, ByVal ed As Integer)
        ReportSD = sd
        ReportED = ed
    End Sub

    ''' <summary>
    ''' Inserts or overwrites: TryAdd handles a new name, and an existing name is replaced with the
    ''' new value.
    ''' </summary>
    Public Sub SetSpecialReportCriteria(ByVal CritName As String, CritValue As Integer)
        If CurrentReportSpecialCriteria.TryAdd(CritName, CritValue) Then Exit Sub
        CurrentReportSpecialCriteria(CritName) = CritValue
    End Sub

    ''' <summary>
    ''' A missing name gives 0, the same result as a stored 0, so callers cannot tell the two apart.
    ''' </summary>
    Public Function GetSpecialReportCriteria(ByVal CritName As String) As Integer
        Dim TempValue As Integer = 0
        If CurrentReportSpecialCriteria.TryGetValue(CritName, TempValue) Then Return TempValue
        Return 0
    End Function

    ''' <summary>
    ''' Adds the flag only once, so repeated calls leave a single entry.
    ''' </summary>
    Public Sub SetReportCriteria(ByVal what As String)
        If Not CurrentReportCriteria.Contains(what) Then CurrentReportCriteria.Add(what)
    End Sub

    ''' <summary>
    ''' Sets or clears a named flag from a Boolean, e.g. a checkbox state.
    ''' </summary>
    Public Sub ToggleReportCriteria(ByVal what As String, ByVal TrueFalse As Boolean)
        If TrueFalse Then
            SetReportCriteria(what)
        Else
            RemoveReportCriteria(what)
        End If
    End Sub
    Public Sub RemoveReportCriteria(ByVal what As String)
        CurrentReportCriteria.Remove(what)
    End Sub

    Public Function HaveReportCriteria(ByVal what As String) As Boolean
        Return CurrentReportCriteria.Contains(what)
    End Function

#End Region

    Private Sub SetupROForm(ByVal RO As ReportOptionsForm)

    End Sub

    ''' <summary>
    ''' Builds the criteria form for a report. It removes recognised entries from ReportOptions as
    ''' it goes, so it changes the caller's list; the callers here pass a new list each time.
    ''' </summary>
    Public Sub GetReportCriteria(ByVal ReportOptions As List(Of String))
        ' Any open criteria forms are disposed first, so only one is ever shown.
        ' InitReportCriteria then runs before the new form is set up.
        Dim AForms As List(Of Form) = GetAllFormsOfType(GetType(ReportOptionsForm))
        For Each X As Form In AForms
            X.Dispose()
        Next
        AForms.Clear()

        InitReportCriteria()

        Dim RO As New ReportOptionsForm
        With RO
            .ReportTitle = CurrentReportTitle
            .TheReportTitle.Text = CurrentReportTitle
            ' Visible group boxes are stacked from y=40 in control order, 10 pixels apart. E.g.
            ' boxes 100 and 60 high are placed at 40 and 150, leaving lastY at 220.
            Dim lastY As Integer = 40
            Dim padding As Integer = 10
            For Each ctrl As Control In .Controls
                If TypeOf ctrl Is GroupBox Then
                    Dim gb As GroupBox = ctrl
                    ' A group box is shown only when its Name is in the options; all others are
                    ' hidden.
                    If ReportOptions.Contains(gb.Name) Then
                        gb.Visible = True
                        gb.Location = New Point(padding, lastY)
                        lastY += gb.Height + padding
                        ReportOptions.Remove(gb.Name)
                    Else
                        gb.Visible = False
                    End If
                End If
            Next
            ' Options that named no group box are then checked as flags. Recognised ones are
            ' collected in TheList and removed after the loop, because removing from ReportOptions
            ' while enumerating it would throw.
            Dim TheList As New List(Of String)
            For Each ReportOpt As String In ReportOptions
                If ReportOpt = "TypeServices" Then
                    .TypeServices.Enabled = True
                    TheList.Add(ReportOpt)
                End If
                If ReportOpt = "-TypeOther" Then
                    .TypeOther.Enabled = False
                    TheList.Add(ReportOpt)
                End If
                If ReportOpt = "-TypeRebuild" Then
                    .TypeRebuild.Enabled = False
                    TheList.Add(ReportOpt)
                End If

                ' "SingleDateString:" is 17 characters. Its suffix becomes the date text, and an
                ' empty suffix leaves the date box unchanged but still counts as recognised.
                If ReportOpt.Length >= 17 Then
                    If ReportOpt.Substring(0, 17) = "SingleDateString:" Then
                        Dim X As String = ReportOpt.Substring(17)
                        If X <> "" Then .TheDate.Text = X
                        TheList.Add(ReportOpt)

                    End If
                End If

            Next

            For Each ReportOpt As String In TheList
                ReportOptions.Remove(ReportOpt)
            Next

            ' Whatever is left was matched neither as a group box nor as a flag, and is listed to
            ' the user.
            If ReportOptions.Count > 0 Then
                MyMsgBox("NOTE - The following report options were not found:" & vbCrLf & vbCrLf & String.Join(", ", ReportOptions), "Automation", False, "")
            End If
            ' The form height follows the stacked boxes: with lastY 220 it is 220 plus the cancel
            ' button height plus 20 plus 40.
            .Height = lastY + .CancelBut.Height + padding * 2 + 40
            .Width = .TheReportTitle.Width + 40

            .Update()
            MyShowForm(RO)

        End With

    End Sub

    ''' <summary>
    ''' Runs the data step only if the title still matches the current report, so a stale form
    ''' cannot start a different report. Exceptions are passed to HandleException.
    ''' </summary>
    Public Sub ContinueReport(ByVal ReportTitle As String)
        If ReportTitle <> CurrentReportTitle Then Exit Sub
        Try
            DoReport(CurrentReportTitle, 2)
        Catch ex As Exception
            HandleException(ex, "while continuing report", "", "ContinueReport")
        End Try
    End Sub

    ''' <summary>
    ''' Lists adjustment records in the date range except inventory adjustments, with original and
    ''' current amounts for job deletions and re-openings.
    ''' </summary>
    Public Sub DoAdjustmentsReport(ByVal Phase As Integer)
        Dim DT As DataTable = Nothing

        If Phase = 1 Then
            GetReportCriteria(New List(Of String) From {"DateRange"})
            Exit Sub
        End If

        If InitReport({"08_Adjustments"}, False, True, "", "") Then
            With GetReportDataTable("08_Adjustments")
                If MySQLQuickQuery("Select Adjustments.*,JobTotalInc FROM Adjustments LEFT JOIN Jobs ON Adjustments.JobID = Jobs.JobID WHERE TheDate >= " & ReportSD & " AND TheDate <= " & ReportED & " AND AdjType <> 'Inventory Adjustment'", DT, False) Then
                    For Each SDR As DataRow In DT.Rows
                        Dim NDR As DataRow = .NewRow
                        ' The type is pluralised for display, e.g. "Re-opening" becomes
                        ' "Re-openings". Both deletion spellings are then normalised to "Job
                        ' deletions".
                        NDR("AdjType") = SDR("AdjType") & "s"
                        NDR("TheDate") = GetDateStringFromMyDate(CInt(SDR("TheDate")))
                        NDR("AccessedBy") = SDR("Who")
                        NDR("Comment") = SDR("Why")
                        Select Case SDR("AdjType")
                            Case "Booking deletion"
                                NDR("What") = "Booking #" & SDR("JobID")
                            Case "Job deletion", "Deletion"
                                NDR("AdjType") = "Job deletions"
                                NDR("What") = "Job #" & SDR("JobID")
                                NDR("OrigAmount") = GetCurrency(SDR("Value"))
                                NDR("CurrentAmount") = 0
                                ' A deleted job's current amount is 0, so the difference is minus
                                ' the original: a Value of 150 gives -150.
                                NDR("Difference") = NDR("CurrentAmount") - NDR("OrigAmount")
                            ' Re-openings compare the recorded value with the job's current total
                            ' from the LEFT JOIN. E.g. original 200 and current 230 give a
                            ' difference of 30. Booking deletions and other types get no amounts.
                            Case "Re-opening", "Rebuild re-opening"
                                NDR("What") = "Job #" & SDR("JobID")
                                NDR("OrigAmount") = GetCurrency(SDR("Value"))
                                NDR("CurrentAmount") = GetCurrency(SDR("JobTotalInc"))
                                NDR("Difference") = NDR("CurrentAmount") - NDR("OrigAmount")

                        End Select
                        .Rows.Add(NDR)
                    Next
                End If
                UpdateReportDatabases()

                ShowReport(Nothing, False)
            End With
        End If
    End Sub

    ''' <summary>
    ''' Joins two columns as "first - last". The " - " separator is passed to AddToString only when
    ''' both columns are non-empty after DBNull becomes "".
    ''' </summary>
    Public Function GetFullItem(ByVal DR As DataRow, ByVal FirstBit As String, ByVal LastBit As String) As String
        Dim X As String = ""
        AddToString(DR(FirstBit), X, "", 0, True, 0, 0, 0)
        If ("" & DR(FirstBit)) <> "" And ("" & DR(LastBit)) <> "" Then AddToString(" - ", X, "", 0, False, 0, 0, 0)
        AddToString(DR(LastBit), X, "", 0, False, 255, 0, 0)
        Return X
    End Function

    Public Function GetFullPart(ByVal DR As DataRow) As String
        Return GetFullItem(DR, "PartNumber", "Part")
    End Function

    Public Function GetFullService(ByVal DR As DataRow) As String
        Return GetFullItem(DR, "Code", "Service")
    End Function

    ''' <summary>
    ''' Lists purchase items in the date range whose part category is selected, with supplier
    ''' credits shown as negative totals.
    ''' </summary>
    Public Sub DoItemPurchaseDetailReport(ByVal Phase As Integer)
        Dim DT As DataTable = Nothing

        If Phase = 1 Then
            GetReportCriteria(New List(Of String) From {"DateRange", "Categories"})
            Exit Sub
        End If

        If InitReport({"09_ItemPurchases"}, False, True, "", "") Then
            With GetReportDataTable("09_ItemPurchases")
                ' The Categories join is a LEFT JOIN, so parts without a category still appear,
                ' and GetCategoryString shows "(Unspecified)" for them.
                If MySQLQuickQuery("Select PODate,POType,PORef,POItems.Qty,TotalInc,Supplier,Part,PartType,PartNumber,Category,FullCategory,Parts.CategoryID from (((POs INNER JOIN Suppliers ON POs.SupplierID = Suppliers.SupplierID) INNER JOIN POItems ON POs.POID = POItems.POID) INNER JOIN Parts ON POItems.PartID = Parts.PartID) LEFT JOIN Categories ON Parts.CategoryID = Categories.CategoryID WHERE PODate >= " & ReportSD & " AND PODate <= " & ReportED & " AND POType <> 'P'", DT, False) Then
                    For Each SDR As DataRow In DT.Rows
                        If HaveSelectedCategory(CType(SDR("CategoryID"), Integer)) Then
                            Dim NDR As DataRow = .NewRow

                            NDR("Class") = SDR("PartType")
                            NDR("Category") = GetCategoryString(SDR("FullCategory"))
                            NDR("Item") = GetFullPart(SDR)
                            NDR("Supplier") = SDR("Supplier")
                            NDR("TheDate") = GetDateStringFromMyDate(CInt(SDR("PODate")))
                            NDR("PORef") = SDR("PORef")
                            NDR("Qty") = SDR("Qty")
                            Select Case SDR("POType")
                                Case "B"
                                    NDR("POType") = "Bill"
                                    NDR("TotalInc") = SDR("TotalInc")
                                Case "P"
                                    NDR("POType") = "Purchase Order"
                                    NDR("TotalInc") = SDR("TotalInc")
                                ' Supplier credits are negated so they offset bills, e.g. a credit
                                ' with TotalInc 40 shows as -40.
                                Case "C"
                                    NDR("POType") = "Supplier Credit"
                                    NDR("TotalInc") = -SDR("TotalInc")
                            End Select

                            .Rows.Add(NDR)
                        End If
                    Next
                End If
                UpdateReportDatabases()

                ShowReport(Nothing, False)
            End With
        End If
    End Sub

End Module
