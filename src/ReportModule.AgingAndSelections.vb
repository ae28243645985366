' Builds three receivables reports (open invoices, aging summary and invoice summary) and holds
' the selection helpers that filter them. Each Do…Report routine is called with Phase 1 only to
' request its criteria, and is called again with another phase to run. The second call reads
' CurrentReportCriteria and runs SQL through MySQLQuickQuery. It then fills the DataTables
' returned by GetReportDataTable after InitReport succeeds, and finishes with
' UpdateReportDatabases and ShowReport. The aging summary places each amount in an age bucket with
' GetGoesTo, finds or creates the client's row with FindDataRow, and adds or offsets amounts with
' ApplyAging.
Imports Automation.Glob

Partial Module ReportModule


    ''' <summary>
    ''' Any phase other than 1 builds one report row for each unpaid closed job and each unpaid
    ''' client journal entry, keeping only clients for which HaveSelectedClient is true.
    ''' </summary>
    Public Sub DoOpenInvoicesReport(Phase As Integer)
        Dim InvSQL As String
        Dim RS As DataTable = Nothing

        If Phase = 1 Then
            GetReportCriteria(New List(Of String) From {"Clients"})
            Return

        End If

        If InitReport(New String() {"01_OpenInvoices"}, False, True, "", "") Then
            Dim RepDT As DataTable = GetReportDataTable("01_OpenInvoices")
            ' The shared report range is widened to the unlimited bounds; neither query below
            ' filters on it.
            ReportSD = GlobModule.UnlimitedStartDate
            ReportED = GlobModule.UnlimitedEndDate

            'get jobs first, then payments
            For n As Integer = 1 To 2
                If n = 1 Then
                    ' Excludes Rebuild jobs, jobs with no close date (0), jobs whose Paid equals
                    ' JobTotalInc, and jobs whose TransactionID is -1.
                    InvSQL = "Select " & "Jobs.JobID,Jobs.ClientID,Jobs.VehicleID,JobType,OrderNumber,ClosedDate,Registration,ClientCompany,FirstName,Gender,PaymentTerms,JobTotalInc,Paid" & " FROM (Jobs LEFT JOIN Clients on Jobs.ClientID = Clients.ClientID) LEFT JOIN Vehicles ON Jobs.VehicleID = Vehicles.VehicleID" & " WHERE JobType <> 'Rebuild' AND ClosedDate <> 0 AND Paid <> JobTotalInc AND Jobs.TransactionID <> -1"
                Else ''Credit sales

                    ' Second pass: journal entries posted against a client (OtherType 'C') whose
                    ' Paid differs from Amt.
                    InvSQL = "Select *" & " from (JEs INNER JOIN Transactions ON JEs.TransactionID = Transactions.TransactionID)" & " INNER JOIN Clients on Transactions.OtherID = Clients.ClientID" & " WHERE OtherType = 'C' AND Paid <> Amt"
                End If

                ' RS is reused by both passes; if a query fails, that pass adds no rows and the
                ' report still shows.
                If MySQLModule.MySQLQuickQuery(InvSQL, RS, False) Then
                    For Each row As DataRow In RS.Rows
                        Dim cid As Integer = CInt(row("ClientID"))

                        ' The selection list filters on client ID, so rows from either pass for
                        ' unselected clients are dropped.
                        If HaveSelectedClient(cid) = True Then

                            Dim reprow As DataRow = RepDT.NewRow
                            reprow("Client") = GetClientDetails(row, False, False, 0, True, False)
                            If n = 1 Then
                                reprow("TheDate") = GetDateStringFromMyDate(CInt(row("ClosedDate")))
                                reprow("InvNo") = row("JobID")
                                reprow("OrderNo") = row("OrderNumber")
                                ' Registration comes through a LEFT JOIN to Vehicles, so a job
                                ' with no vehicle gives a null here.
                                If IsDBNull(row("Registration")) Then
                                    reprow("Rego") = "n/a"
                                Else
                                    reprow("Rego") = row("Registration")
                                End If
                            Else
                                reprow("TheDate") = GetDateStringFromMyDate(CInt(row("TransDate")))
                                reprow("InvNo") = "Journal " & row("TransRef")
                                reprow("Rego") = "n/a"
                            End If
                            reprow("Terms") = "" & row("PaymentTerms")

                            Dim bal As Decimal

                            If n = 1 Then
                                ' Age counts days from the close date to today, not to any report
                                ' date; a job closed 45 days ago shows 45.
                                reprow("Age") = DateDiff("d", GetDateFromMyDate(CInt(row("ClosedDate")), ""), Date.Now)
                                ' Outstanding amount is total minus paid, e.g. 500 - 200 = 300; a
                                ' Credit job shows -300.
                                bal = row("JobTotalInc") - row("Paid")

                                If row("JobType") = "Credit" Then bal = -bal
                            Else
                                reprow("Age") = DateDiff("d", GetDateFromMyDate(CInt(row("TransDate")), ""), Date.Now)
                                ' Same rule for journals: Amt 100 and Paid 40 give 60, which
                                ' becomes -60 when the transaction amount is positive.
                                bal = row("Amt") - row("Paid")

                                If row("TransAmount") > 0 Then bal = -bal

                            End If
                            reprow("Balance") = bal

                            RepDT.Rows.Add(reprow)



                        End If

                    Next

                End If

            Next
            UpdateReportDatabases()
            ShowReport(Nothing, False)

        End If

    End Sub

    ''' <summary>
    ''' Maps an age in days to one of the bucket labels, which are also column names in the aging
    ''' table: 0–30 gives "Current", 31–60 gives "&gt;30", 61–90 gives "&gt;60", 91 and over gives
    ''' "&gt;90". A negative age (date after the end date) falls in "Current".
    ''' </summary>
    Private Function GetGoesTo(age As Integer) As String
        Dim GT As String

        If age <= 30 Then
            GT = "Current"

        ElseIf age <= 60 Then
            GT = ">30"

        ElseIf age <= 90 Then
            GT = ">60"

        Else
            GT = ">90"
        End If

        Return GT

    End Function

    ''' <summary>
    ''' Adds amt to a bucket column of an aging row. A positive amount, or any amount when force is
    ''' set, goes straight into Dgoesto. A negative amount is used to reduce existing positive
    ''' columns, starting with the oldest (Balance, &gt;90, &gt;60, &gt;30, Current), and anything
    ''' left over ends up in Current. With UseBalance False, the Balance column is neither a target
    ''' nor reduced.
    ''' </summary>
    Private Sub ApplyAging(RS As DataRow, amt As Decimal, Dgoesto As String, Optional UseBalance As Boolean = True, Optional force As Boolean = False)
        Dim SplitAmt As Decimal = 0
        Dim fieldname As String = ""

        Dim goesto As String
        goesto = Dgoesto
        ' When Balance is not in use, amounts meant for it are treated as the oldest aged bucket.
        If (goesto = "Balance") And (Not UseBalance) Then goesto = ">90"

        If amt > 0 Or force Then
            ' A null column counts as zero, so the first amount simply becomes its value.
            RS(goesto) = If(IsDBNull(RS(goesto)), amt, Convert.ToDecimal(RS(goesto)) + amt)

        Else

            Dim tries As Integer = 0

            SplitAmt = amt

            ' At most five passes, one per column; the forced step at pass 5 always empties
            ' SplitAmt, so the loop cannot run past Current.
            While (tries <= 5) And (SplitAmt <> 0)
                tries += 1

                ' Skipping pass 1 leaves the Balance column untouched when UseBalance is False.
                If tries = 1 And Not UseBalance Then
                    tries = 2
                End If

                Select Case tries
                    Case 1 : fieldname = "Balance"
                    Case 2 : fieldname = ">90"
                    Case 3 : fieldname = ">60"
                    Case 4 : fieldname = ">30"
                    Case 5 : fieldname = "Current"
                End Select

                ' Only columns holding a positive total can absorb a credit. Example: >90 = 50,
                ' >60 = 100, amt = -120. >90 absorbs 50 and drops to 0, leaving -70. >60 then
                ' drops to 30.
                If RS(fieldname) > 0 Then   'there's room here!
                    If RS(fieldname) >= Math.Abs(SplitAmt) Then 'plenty of room
                        RS(fieldname) += SplitAmt
                        SplitAmt = 0
                    Else    'there's some room, but not enough
                        SplitAmt += RS(fieldname)
                        RS(fieldname) = 0
                    End If

                End If

                'if we're trying to put stuff in current, but it still won't go, just force it!
                If tries = 5 And SplitAmt <> 0 Then
                    RS(fieldname) += SplitAmt
                    SplitAmt = 0
                End If

            End While

        End If

    End Sub

    ''' <summary>
    ''' Scans the rows in order and returns the first one whose FieldName equals FieldValue and that
    ''' also matches each optional field/value pair whose name is not empty. It returns Nothing if
    ''' DT is Nothing, has no rows, or has no match. Values are compared as Object, so the field
    ''' type and the value type must compare as equal.
    ''' </summary>
    Public Function FindDataRow(DT As DataTable, FieldName As String, FieldValue As Object, Optional FieldName2 As String = "", Optional FieldValue2 As Object = Nothing, Optional FieldName3 As String = "", Optional FieldValue3 As Object = Nothing, Optional FieldName4 As String = "", Optional FieldValue4 As Object = Nothing) As DataRow
        Dim RV As DataRow

        'get a pointer to the data row in the report table that has the appropriate client ID
        If Not DT Is Nothing Then
            If DT.Rows.Count > 0 Then
                For Each R As DataRow In DT.Rows
                    If R.Field(Of Object)(FieldName) = FieldValue Then
                        If FieldName2 = "" OrElse Not (R.Field(Of Object)(FieldName2) <> FieldValue2) Then
                            If FieldName3 = "" OrElse Not (R.Field(Of Object)(FieldName3) <> FieldValue3) Then
                                If FieldName4 = "" OrElse Not (R.Field(Of Object)(FieldName4) <> FieldValue4) Then
                                    RV = R
                                    Exit For
                                End If
                            End If
                        End If
                    End If
                Next
            End If
        End If

        Return RV

    End Function

    ''' <summary>
    ''' Returns the highest COD in Arc, or 0 when the table is empty, the value is null or the query
    ''' fails. The aging summary uses it as an exclusive lower bound on transaction dates.
    ''' </summary>
    Public Function GetLastCOD() As Integer
        Dim RS As DataTable = Nothing
        Dim D As Integer = 0

        ' CleanupDT below runs even when the query failed and RS may still be Nothing.
        If MySQLModule.MySQLQuickQuery($"Select Max(COD) As `LastCOD` from Arc", RS, False) Then
            If Not IsDBNull(RS.Rows(0)("LastCOD")) Then D = RS.Rows(0)("LastCOD")

        End If

        CleanupDT(RS)


        Return D

    End Function


    ''' <summary>
    ''' Phase 1 requests a date range and aging formula. Otherwise it builds one row per client with
    ''' Current, &gt;30, &gt;60, &gt;90 and Balance columns. It then drops clients whose columns
    ''' total zero.
    ''' </summary>
    Public Sub DoAgingSummaryReport(Phase As Integer)
        If Phase = 1 Then
            GetReportCriteria(New List(Of String) From {"DateRange", "AgingFormula"})
            Return
        End If

        Dim SelRS As DataTable = Nothing
        ' With AgingByAllocation, each transaction contributes its still-unallocated remainder
        ' rather than its full amount, and amounts are forced into their bucket without offsetting
        ' other columns.
        Dim AddCred As Boolean = CurrentReportCriteria.Contains("AgingByAllocation")
        Dim ASQL As String = ""

        If InitReport(New String() {"02_AgingSummary"}, False, True, "", "") Then
            Dim RepDT As DataTable = GetReportDataTable("02_AgingSummary")
            Dim COD As Integer = Nothing
            Dim Amt As Decimal = 0
            Dim Dgoesto As String = ""
            COD = GetLastCOD()

            ' BBF rows are processed before transactions so that opening balances already sit in
            ' Balance when later credits are used to reduce older columns. Both queries sort
            ' ascending, so after the sign change the largest charges come first and credits have
            ' positive columns to reduce.
            For n = 2 To 1 Step -1
                Dim BCID As Integer
                Dim BCDEscript As String
                Select Case n
                    Case 1
                        ' Only accrual transactions on the receivables account count, dated after
                        ' the last COD and up to the report end, excluding '-SUMMARY-' rows.
                        ASQL = "Select Transactions.TransactionID,Transactions.TransDate,Transactions.TransAmount,Transactions.TransType,Jobs.JobTotalInc As `JobAmt`,Jobs.Paid As `JobPaid`,Payments.Remainder As `PayRem`,JEs.Amt As `JEAmt`,JEs.Paid As `JEPaid`," &
                            "Clients.ClientID,FirstName,ClientCompany,Gender" &
                            " FROM (((Transactions LEFT JOIN Clients On Transactions.OtherID = Clients.ClientID)" &
                            " LEFT JOIN Jobs On Jobs.JobID = Transactions.TransLinkID)" &
                            " LEFT JOIN Payments On Payments.PaymentID = Transactions.TransLinkID)" &
                            " LEFT JOIN JEs On Transactions.TransactionID = JEs.TransactionID" &
                            " WHERE TransAccID = " & Acc_AR & " And TransDate > " & COD & " And TransDate <= " & ReportED & " And IsAccrual = True And TransRef <> '-SUMMARY-' ORDER BY TransAmount ASC"

                    Case 2
                        ASQL = "Select BBF,Clients.ClientID,FirstName,ClientCompany,Gender FROM BBF LEFT JOIN Clients ON Clients.ClientID = BBF.ClientID WHERE BBF.ClientID <> 0 ORDER BY BBF ASC"
                End Select
                If MySQLModule.MySQLQuickQuery(ASQL, SelRS, False) Then
                    For Each row As DataRow In SelRS.Rows

                        ' Transactions and BBFs without a valid client are all totalled under
                        ' client ID 0.
                        If Not ValidID(row("ClientID")) Then
                            BCID = 0
                            BCDEscript = "(no client)"
                        Else
                            BCID = row("ClientID")
                            BCDEscript = GetClientDetails(row, False, False, 0, True, False)
                        End If
                        Select Case n
                            Case 1
                                ' The stored sign is inverted, so a TransAmount of -200 adds 200
                                ' to the client.
                                Amt = -row("TransAmount")

                                ' Age runs to the report end date, not to today, so the same
                                ' transaction ages differently for different end dates.
                                Dgoesto = GetGoesTo(DateDiff("d", GetDateFromMyDate(CInt(row("TransDate")), ""), GetDateFromMyDate(ReportED, "")))

                                If AddCred Then
                                    Select Case row("TransType")
                                        Case TransactionType.TT_Invoice, TransactionType.TT_ClientCredit
                                            ' Invoice and credit rows use the job's unpaid part,
                                            ' e.g. JobAmt 500 less JobPaid 350 gives 150, or -150
                                            ' for a client credit. If either value is null, the
                                            ' raw amount stays.
                                            If Not IsDBNull(row("JobAmt")) And Not IsDBNull(row("JobPaid")) Then
                                                Amt = row("JobAmt") - row("JobPaid")
                                                If row("TransType") = TransactionType.TT_ClientCredit Then Amt = -Amt
                                            End If

                                        Case TransactionType.TT_Receipt
                                            ' A receipt contributes its unallocated remainder,
                                            ' negated so that it reduces the client's balance.
                                            If Not IsDBNull(row("PayRem")) Then
                                                Amt = row("PayRem")
                                                Amt = -Amt
                                            End If

                                        Case TransactionType.TT_Entry
                                            If Not IsDBNull(row("JEAmt")) And Not IsDBNull(row("JEPaid")) Then
                                                Amt = row("JEAmt") - row("JEPaid")
                                                If row("TransAmount") > 0 Then Amt = -Amt
                                            End If
                                    End Select


                                End If

                            Case 2
                                ' Opening balances go into the Balance column, with the sign
                                ' inverted like transaction amounts.
                                Amt = -row("BBF")
                                Dgoesto = "Balance"
                                If AddCred Then Amt = 0  'if aging by allocation, BBFs are already included in the DTadj table and shouldn't be extracted here

                        End Select

                        ' Zero amounts are skipped so that no client row is created for them.
                        If Amt <> 0 Then
                            'Find relevant row in data table for this client/invoice
                            Dim repRow As DataRow
                            ' One row per client is found by a linear search; a new row starts all
                            ' buckets at 0 so that ApplyAging can add to them.
                            repRow = FindDataRow(RepDT, "ClientID", BCID)

                            If repRow Is Nothing Then
                                repRow = RepDT.NewRow
                                repRow("ClientID") = BCID
                                repRow("Client") = BCDEscript
                                repRow("Current") = 0
                                repRow(">30") = 0
                                repRow(">60") = 0
                                repRow(">90") = 0
                                repRow("Balance") = 0

                                RepDT.Rows.Add(repRow)

                            End If
                            ' Forcing keeps a negative allocated remainder in its own age bucket
                            ' instead of using it to reduce older columns.
                            If AddCred Then
                                ApplyAging(repRow, Amt, Dgoesto, True, True)
                            Else
                                ApplyAging(repRow, Amt, Dgoesto, True)
                            End If

                        End If

                    Next

                End If

            Next
            'Strip out any "no activity" clients
            For x As Integer = RepDT.Rows.Count - 1 To 0 Step -1
                Dim row As DataRow = RepDT.Rows(x)
                ' Looping backwards keeps the remaining indexes valid when a row is deleted.
                If row("Current") + row(">30") + row(">60") + row(">90") + row("Balance") = 0 Then
                    row.Delete()
                Else
                    If Not AddCred Then
                        ' Without allocation, a negative Current (credit left after offsetting)
                        ' moves into Balance, e.g. Current -50 and Balance 200 become 0 and 150.
                        If row("Current") < 0 Then
                            row("Balance") += row("Current")
                            row("Current") = 0

                        End If

                    End If

                End If

            Next
            UpdateReportDatabases()
            ShowReport(Nothing, False)
        End If

    End Sub


    ''' <summary>
    ''' Phase 1 requests a date range and grouping options. Otherwise it writes one summary row to
    ''' 03_InvoiceSummaryMain and one row per non-Rebuild job closed in the range to
    ''' 03_InvoiceSummary. Amounts for each row are totalled from that job's transaction lines.
    ''' </summary>
    Public Sub DoInvoiceSummaryReport(Phase As Integer)
        If Phase = 1 Then
            GetReportCriteria(New List(Of String) From {"DateRange", "InvoiceGrouping"})
            Return

        End If

        Dim salesBased As Boolean = CurrentReportCriteria.Contains("InvoiceGroupBySales")
        Dim Detailed As Boolean = CurrentReportCriteria.Contains("InvoiceShowDetail")
        Dim REPORTSQL As String
        Dim RepSQL As String

        Dim RS As DataTable = Nothing
        Dim RS2 As DataTable = Nothing


        If InitReport(New String() {"03_InvoiceSummary", "03_InvoiceSummaryMain"}, False, True, "", "") Then


            Dim DT As DataTable = GetReportDataTable("03_InvoiceSummary")
            Dim MDT As DataTable = GetReportDataTable("03_InvoiceSummaryMain")

            Dim MDR = MDT.NewRow
            ' Inclusive day count, so a range from the 1st to the 31st gives 31.
            Dim ReportDays As Integer = 1 + DateDiff("d", GetDateFromMyDate(ReportSD, ""), GetDateFromMyDate(ReportED, ""))

            MDR("ReportDays") = ReportDays

            ' With an unlimited end date, both day counts are 0. Otherwise ProjectedDays is the
            ' days left in the end date's month, e.g. an end date of the 20th in a 30-day month
            ' gives 10.
            If (ReportED = GlobModule.UnlimitedEndDate) Then
                MDR("ReportDays") = 0
                ReportDays = 0
            Else
                ReportDays = DateDiff("d", GetDateFromMyDate(ReportED, ""), GetLastDayOfMonthFromMyDate(ReportED))

            End If
            MDR("ProjectedDays") = ReportDays
            MDR("Detail") = Detailed
            MDT.Rows.Add(MDR)

            REPORTSQL = "Select Jobs.JobID,Jobs.ClientID,ClientCompany,FirstName,Gender,Jobs.VehicleID,Registration,ClosedDate,Salesperson,Jobs.TransactionID" &
                " FROM (Jobs LEFT JOIN Clients ON Jobs.ClientID = Clients.ClientID) LEFT JOIN Vehicles ON Jobs.VehicleID = Vehicles.VehicleID" &
                " WHERE JobType <> 'Rebuild' AND ClosedDate >= " & ReportSD & " AND ClosedDate <= " & ReportED & " ORDER BY JobID"

            If MySQLModule.MySQLQuickQuery(REPORTSQL, RS, False) Then
                For Each RRow As DataRow In RS.Rows
                    Dim RepDR = DT.NewRow


                    If salesBased Then
                        RepDR("Grouping") = RRow("Salesperson")
                        ' Jobs with an empty salesperson are grouped under one fixed label.
                        If RepDR("Grouping") = "" Then RepDR("Grouping") = "(no salesperson)"
                    End If

                    RepDR("InvNo") = RRow("JobID")
                    RepDR("TheDate") = GetDateStringFromMyDate(CInt(RRow("ClosedDate")))

                    If ValidID(RRow("ClientID")) Then
                        RepDR("Client") = GetClientDetails(RRow, False, False, 0, False, False)
                    End If

                    RepDR("Rego") = "n/a"
                    If ValidID(RRow("VehicleID")) Then
                        RepDR("Rego") = RRow("Registration")
                    End If
                    ' Fetches every transaction line whose BaseID is the job's transaction,
                    ' together with the account fields that AdjustReportFinancial uses to sort
                    ' each line.
                    RepSQL = "Select Accounts.AccountID,Accounts.SubOfID,Accounts.AccountTypeID,TransAmount" &
                        " FROM Transactions INNER JOIN Accounts ON Transactions.TransAccID = Accounts.AccountID" &
                        " WHERE Transactions.BaseID = " & RRow("TransactionID")
                    ' RS2 is reused for every job; if the query fails, the row is still added
                    ' without amounts.
                    If MySQLModule.MySQLQuickQuery(RepSQL, RS2, False) Then
                        For N As Integer = 0 To RS2.Rows.Count - 1
                            AdjustReportFinancial(RS2.Rows(N), RepDR)

                        Next

                    End If
                    DT.Rows.Add(RepDR)

                Next

            End If
            UpdateReportDatabases()
            ShowReport(Nothing, False)

        End If


    End Sub

    ''' <summary>
    ''' Adds one transaction line to a column of the report row based on its account. The tests run
    ''' in order: tax account or sub-account (except Acc_PAYGInst), then parts, then labour, then
    ''' account type 9 as COGS, then types 8 or 11 as Other. Lines matching none of these are
    ''' ignored.
    ''' </summary>
    Private Sub AdjustReportFinancial(RS As DataRow, RepDR As DataRow)
        Dim Fieldname As String = ""

        If (RS("AccountID") = Acc_TP Or RS("SubOfID") = Acc_TP) And RS("AccountID") <> Acc_PAYGInst Then
            Fieldname = "Tax"
        ElseIf RS("AccountID") = Acc_Parts Or RS("SubOfID") = Acc_Parts Then
            Fieldname = "Parts"
        ElseIf RS("AccountID") = Acc_Labour Or RS("SubOfID") = Acc_Labour Then
            Fieldname = "Labour"
        ElseIf RS("AccountTypeID") = 9 Then
            Fieldname = "COGS"
        ElseIf RS("AccountTypeID") = 8 Or RS("AccountTypeID") = 11 Then
            Fieldname = "Other"
        End If

        If Fieldname <> "" Then

            Dim amt As Decimal = RS("TransAmount")

            ' COGS has its sign reversed; a null column is set to 0 first so that the addition
            ' works.
            If Fieldname = "COGS" Then amt = -amt
            If IsDBNull(RepDR(Fieldname)) Then RepDR(Fieldname) = 0
            RepDR(Fieldname) += amt

        End If
    End Sub

    ''' <summary>
    ''' Each selection category below has three wrappers over one shared list: Init clears it, Set
    ''' records an ID through SetSelectedThing, and Have tests membership through HaveSelectedThing.
    ''' Here the open-invoices report filters rows with the client list.
    ''' </summary>
    Public Function HaveSelectedClient(CID As Integer) As Boolean
        Return HaveSelectedThing(SelectedCIDs, CID)
    End Function

    Public Sub SetSelectedClient(CID As Integer)
        SetSelectedThing(SelectedCIDs, CID)
    End Sub
    Public Sub InitSelectedClients()
        SelectedCIDs.Clear()
    End Sub


    Public Function HaveSelectedPromotion(PromID As Integer) As Boolean
        Return HaveSelectedThing(SelectedPromIDs, PromID)
    End Function

    Public Sub SetSelectedPromotion(PromID As Integer)
        SetSelectedThing(SelectedPromIDs, PromID)
    End Sub
    Public Sub InitSelectedPromotions()
        SelectedPromIDs.Clear()
    End Sub

    Public Function HaveSelectedService(SID As Integer) As Boolean
        Return HaveSelectedThing(SelectedSerIDs, SID)
    End Function

    Public Sub SetSelectedService(SID As Integer)
        SetSelectedThing(SelectedSerIDs, SID)
    End Sub
    Public Sub InitSelectedServices()
        SelectedSerIDs.Clear()
    End Sub

    Public Function HaveSelectedClientCat(CCID As Integer) As Boolean
        Return HaveSelectedThing(SelectedCCats, CCID)
    End Function

    Public Sub SetSelectedClientCat(CCatID As Integer)
        SetSelectedThing(SelectedCCats, CCatID)
    End Sub
    Public Sub InitSelectedClientCats()
        SelectedCCats.Clear()
    End Sub

    Public Function HaveSelectedJob(JobID As Integer) As Boolean
        Return HaveSelectedThing(SelectedJIDs, JobID)
    End Function

    Public Sub SetSelectedJob(JobID As Integer)
        SetSelectedThing(SelectedJIDs, JobID)
    End Sub
    Public Sub InitSelectedJobs()
        SelectedJIDs.Clear()
    End Sub

    Public Sub InitSelectedSuppliers()
        SelectedSupIDs.Clear()
    End Sub

    Public Function HaveSelectedSupplier(supid As Integer) As Boolean
        Return HaveSelectedThing(SelectedSupIDs, supid)
    End Function

    Public Sub SetSelectedSupplier(supid As Integer)
        SetSelectedThing(SelectedSupIDs, supid)
    End Sub
    Public Sub InitSelectedAccounts()
        SelectedAccIDs.Clear()
    End Sub

    Public Function HaveSelectedAccount(accid As Integer) As Boolean
        Return HaveSelectedThing(SelectedAccIDs, accid)
    End Function

    Public Sub SetSelectedAccount(accid As Integer)
        SetSelectedThing(SelectedAccIDs, accid)
    End Sub

    Public Sub InitSelectedEmployees()
        SelectedEmpIDs.Clear()
    End Sub

    Public Function HaveSelectedEmployee(empid As Integer) As Boolean
        Return HaveSelectedThing(SelectedEmpIDs, empid)
    End Function

    Public Sub SetSelectedEmployee(empid As Integer)
        SetSelectedThing(SelectedEmpIDs, empid)
    End Sub

    Public Sub InitSelectedTransTypes()
        SelectedTransTypes.Clear()
    End Sub

    Public Function HaveSelectedTransType(TransType As Integer) As Boolean
        Return HaveSelectedThing(SelectedTransTypes, TransType)
    End Function

    Public Sub SetSelectedTransType(TransType As Integer)
        SetSelectedThing(SelectedTransTypes, TransType)
    End Sub

    Public Sub InitSelectedVehicles()
        SelectedVIDs.Clear()
    End Sub

    Public Function HaveSelectedVehicle(vid As Integer) As Boolean
        Return HaveSelectedThing(SelectedVIDs, vid)
    End Function

    Public Sub SetSelectedVehicle(vid As Integer)
        SetSelectedThing(SelectedVIDs, vid)
    End Sub
    ''' <summary>
    ''' Stock types, purchase-order types and SSs are kept as string lists and use the string
    ''' versions of the helpers.
    ''' </summary>
    Public Sub InitSelectedStockTypes()
        SelectedStockTypes.Clear()
    End Sub

    Public Function HaveSelectedStockType(Stocktype As String) As Boolean
        Return HaveSelectedStringThing(SelectedStockTypes, Stocktype)
    End Function

    ''' <summary>
    ''' Maps a quantity to the stock-type selection "Zero", "Positive" or "Negative" and reports
    ''' whether it is selected. A zero quantity with a non-zero tv is always included, whatever the
    ''' selection.
    ''' </summary>
    Public Function IsSelectedStockType(Q As Double, Optional tv As Decimal = 0) As Boolean
        Dim sections As String

        'note that tv is only really used for kit items
        'also note that it is possible that an item could have BOTH a zero quantity and a non-zero trade value.
        'in this case, BOTH selections will apply, and it will repeat throughout the report
        If Q = 0 Then
            If tv <> 0 Then
                Return True
            Else
                Return HaveSelectedStockType("Zero")
            End If
        Else
            If Q > 0 Then
                sections = "Positive"
            Else
                sections = "Negative"
            End If

            Return HaveSelectedStockType(sections)

        End If

    End Function

    Public Sub SetSelectedStockType(Stocktype As String)
        SetSelectedStringThing(SelectedStockTypes, Stocktype)
    End Sub

    ''' <summary>
    ''' Purchase-order type selection, with the same clear, test and set pattern on string values.
    ''' </summary>
    Public Sub InitSelectedPOTypes()
        SelectedPOTypes.Clear()
    End Sub

    Public Function HaveSelectedPOType(potype As String) As Boolean
        Return HaveSelectedStringThing(SelectedPOTypes, potype)
    End Function

    Public Sub SetSelectedPOType(potype As String)
        SetSelectedStringThing(SelectedPOTypes, potype)
    End Sub

    ''' <summary>
    ''' The SSs list has only clear and test wrappers here.
    ''' </summary>
    Public Sub InitSelectedSSs()
        SelectedSSs.Clear()
    End Sub

    Public Function HaveSelectedSSs(SSs As String) As Boolean
        Return HaveSelectedStringThing(SelectedSSs, SSs)
    End Function


End Module
