' Builds one client's account statement for the period sd to ed and returns -1 on failure, 0 when
' skipped and 1 when shown. It fills four report tables. The first is a single header row in
' dtMain. The others are invoice, payment and remittance detail rows built from the client's
' accrual transactions on the receivables account, covering the client and any sub-accounts.
' Earlier transactions and the brought-forward balance are folded into an opening balance, while
' period transactions feed the detail rows and the totals. A second pass over the brought-forward
' balance and the transactions spreads amounts into the aging buckets on the header row through
' ApplyAging. InitReport must succeed before GetReportDataTable is called, and the tables are only
' pushed and shown once the header row is complete.
Imports Automation.Glob

Partial Module ReportModule

    '58
    Public Function DoStatementReport(ByVal CID As Integer, ByVal sd As Integer, ByVal ed As Integer, Optional ByVal PDFFile As String = "", Optional ByVal PrintOnly As Boolean = False, Optional ByVal PrintRemit As Boolean = False, Optional ByVal OmitZero As Boolean = False, Optional ByVal ByAllocation As Boolean = False) As Integer

        'returns -1 if FAIL
        '0 if skipped
        '1 if success
        Dim ans As Integer
        CurrentReportTitle = "Account statement"
        Dim SQL As String
        Dim DT As DataTable = Nothing
        Dim DT1 As DataTable = Nothing
        Dim DT2 As DataTable = Nothing 'temp

        ' Registers the four report tables by name; the GetReportDataTable calls below depend on
        ' this having succeeded, so a failure leaves straight away with -1.
        If InitReport(New String() {"58_StatementMain", "58_StatementInvoices", "58_StatementPayments", "58_StatementRemittance"}, False, True, "", "") = False Then
            ans = -1
            GoTo getout
        End If

        Dim dtMain As DataTable = GetReportDataTable("58_StatementMain")
        Dim dtInvoices As DataTable = GetReportDataTable("58_StatementInvoices")
        Dim dtPayments As DataTable = GetReportDataTable("58_StatementPayments")
        Dim dtRemit As DataTable = GetReportDataTable("58_StatementRemittance")

        'First thing, check to see if Client we are reporting on is a Master Account
        Dim IsMasterAccount As Boolean = False
        ' A client counts as a master account when this check over clients whose SubOfID is CID
        ' returns True; that flag later decides whether detail rows carry a per-client Grouping
        ' value or just "-".
        SQL = "Select * from Clients WHERE SubOfID = " & CID
        If MySQLCheckQuery(SQL, False) Then
            IsMasterAccount = True
        End If

        SQL = "Select * from Clients WHERE ClientID = " & CID
        ' After this point InitReport has succeeded, so the failure path calls FinishReport before
        ' returning -1.
        If MySQLQuickQuery(SQL, DT, False) = False Then
            MyMsgBox("Unable to load client from database.", "Automation", False, "")
            FinishReport()
            ans = -1
            GoTo getout
        End If
        ' Only the first matching row is used; it supplies PaymentTerms and the client address
        ' blocks for the header.
        Dim DR As DataRow = DT.Rows(0)

        ' Used below as an exclusive lower date bound on the transactions that the aging pass
        ' considers.
        Dim CODLimit As Integer = GetLastCOD()

        Dim Orow As DataRow = dtMain.NewRow
        Orow("CompanyName") = GlobModule.Sitename
        Orow("CompanyDetails") = GetSiteDetails(True, True, True)
        Orow("Message") = ConvertRtfToHtml(SiteMessage2, False)
        Orow("PeriodFrom") = GetDateStringFromMyDate(sd)
        Orow("PeriodTo") = GetDateStringFromMyDate(ed)
        Orow("Terms") = "" & DR("PaymentTerms")
        ' The two client blocks differ only in the last argument to GetClientDetails; one fills
        ' the statement body and the other the remittance slip.
        Orow("ClientDetails") = GetClientDetails(DR, True, False, 0, False, True)
        Orow("ClientRem") = GetClientDetails(DR, True, False, 0, False, False)
        Orow("CompanyRem") = GlobModule.Sitename & vbCrLf & GetSiteDetails(True, True, True)
        Orow("PrintRemit") = PrintRemit
        ' The four aging buckets start at zero and are passed inside Orow to ApplyAging, which
        ' receives every non-zero amount from the aging loop.
        Orow("Current") = 0 '(to be a number)
        Orow(">30") = 0 '(to be a number)
        Orow(">60") = 0 '(to be a number)
        Orow(">90") = 0 '(to be a number)

        ' Running figures for the statement: LastBalance is the opening balance before sd,
        ' JobTotal sums charges in the period and PaymentTotal sums receipts in the period; the
        ' closing balance checked near the end is LastBalance + JobTotal - PaymentTotal.
        Dim LastBalance As Decimal = 0
        Dim JobTotal As Decimal = 0
        Dim PaymentTotal As Decimal = 0
        Dim CurrentAllocation As Decimal = 0
        ' Held as Object so the transaction type from the row can be compared directly with the
        ' enum values by late binding.
        Dim CurrentTransType As Object

        Dim Inv As String = ""
        Dim i As Integer

        ' Both branches build the same detail rows and totals; ByAllocation only changes how the
        ' aging loop values each transaction and whether a negative Current bucket is moved.
        If ByAllocation Then
            'get BBF
            SQL = "Select Sum(BBF) as `Bal` FROM BBF WHERE ClientID = " & CID
            ' A missing or NULL sum leaves LastBalance at zero; otherwise the stored BBF is
            ' negated, so a stored -100 opens the balance at 100.
            If MySQLQuickQuery(SQL, DT1, False) AndAlso IsDBNull(DT1.Rows(0).Item("Bal")) = False Then
                LastBalance -= DT1.Rows(0).Item("Bal")
            End If
            CleanupDT(DT1)

            ' Selects receivable accrual transactions for the client or its sub-accounts up to ed
            ' with no lower bound, so rows before sd arrive here too and feed only the opening
            ' balance. Ordering is by amount, not date; each detail row keeps the raw date in
            ' SortDate.
            SQL = "Select Transactions.TransactionID,TransType,TransDate,TransAmount,TransRef,ClientCompany,FirstName,Gender,Jobs.JobID,TransLinkID,Registration,OrderNumber,MediaType,Paid FROM ((((Transactions INNER JOIN Clients ON Transactions.OtherID = Clients.ClientID) LEFT JOIN Jobs ON Transactions.TransLinkID = Jobs.JobID) LEFT JOIN Vehicles ON Jobs.VehicleID = Vehicles.VehicleID) LEFT JOIN Payments ON Transactions.TransLinkID = Payments.PaymentID) LEFT JOIN MediaTypes ON Payments.MediaTypeID = MediaTypes.MediaTypeID " _
& "WHERE TransAccID = " & GlobModule.Acc_AR & " AND IsAccrual = True AND OtherType = 'C' AND (Clients.ClientID = " & CID & " OR Clients.SubOfID = " & CID & ") AND TransDate <= " & ed & " ORDER BY TransAmount ASC"

            If MySQLQuickQuery(SQL, DT1, False) Then
                For i = 0 To DT1.Rows.Count - 1
                    Dim DR1 As DataRow = DT1.Rows(i)

                    ' Reference shown on invoice rows: the joined JobID if there is one, else the
                    ' raw TransLinkID, else "?".
                    If IsDBNull(DR1("JobID")) Then
                        If IsDBNull(DR1("TransLinkID")) Then
                            Inv = "?"
                        Else
                            Inv = CStr(DR1("TransLinkID"))
                        End If
                    Else
                        Inv = CStr(DR1("JobID"))
                    End If

                    ' Transactions before the period produce no detail rows; they only move the
                    ' opening balance, with the same sign flip as BBF.
                    If DR1("TransDate") < sd Then
                        LastBalance -= DR1("TransAmount")
                    Else
                        CurrentTransType = DR1("TransType")
                        ' Invoices and client credits are both listed as charges. Their stored
                        ' amount is negated for display, so an invoice stored as -250 adds 250 to
                        ' JobTotal and shows Amount 250.
                        If CurrentTransType = TransactionModule.TransactionType.TT_Invoice OrElse CurrentTransType = TransactionModule.TransactionType.TT_ClientCredit Then
                            JobTotal -= DR1("TransAmount")

                            Dim Prow As DataRow = dtInvoices.NewRow
                            Prow("InvDate") = GetDateStringFromMyDate(DR1("TransDate"))
                            Prow("SortDate") = DR1("TransDate")
                            Prow("InvNo") = Inv
                            Prow("Rego") = "" & DR1("Registration")
                            Prow("OrderNo") = "" & DR1("OrderNumber")
                            Prow("Amount") = -DR1("TransAmount")
                            ' Paid comes from the joined Jobs row. For a client credit it is
                            ' negated so that Balance keeps the credit's sign: Amount -80 with
                            ' Paid 30 becomes Paid -30 and Balance -50.
                            Prow("Paid") = GetCurrency(DR1("Paid"))
                            If DR1("TransType") = TransactionModule.TransactionType.TT_ClientCredit Then
                                Prow("Paid") = -GetCurrency(DR1("Paid"))
                            End If

                            Prow("Balance") = Prow("Amount") - Prow("Paid")

                            If IsMasterAccount Then
                                ' For master accounts each row is labelled with the owning
                                ' client's details taken from the joined Clients columns, so
                                ' sub-account lines can be told apart.
                                Prow("Grouping") = GetClientDetails(DR1, False, False, 0, False, False)
                            Else
                                Prow("Grouping") = "-"
                            End If

                            dtInvoices.Rows.Add(Prow)


                            ' Every charge also goes onto the remittance slip, using the InvNo and
                            ' Amount columns; payments use Payment and Method instead, so each
                            ' remittance row fills one pair or the other.
                            Dim Prow2 As DataRow = dtRemit.NewRow
                            Prow2("TheDate") = GetDateStringFromMyDate(DR1("TransDate"))
                            Prow2("SortDate") = DR1("TransDate")
                            Prow2("InvNo") = Inv
                            Prow2("Amount") = -DR1("TransAmount")
                            dtRemit.Rows.Add(Prow2)

                        ElseIf CurrentTransType = TransactionModule.TransactionType.TT_Receipt Then
                            ' Receipts are added without a sign change, so a receipt stored as 100
                            ' raises PaymentTotal by 100 and lowers the closing balance by the
                            ' same amount.
                            PaymentTotal += DR1("TransAmount")

                            Dim Prow As DataRow = dtPayments.NewRow
                            Prow("PayDate") = GetDateStringFromMyDate(DR1("TransDate"))
                            Prow("SortDate") = DR1("TransDate")
                            Prow("Amount") = DR1("TransAmount")
                            ' The payment method name comes from the MediaTypes join through
                            ' Payments; it is blank when there is no match.
                            Prow("PayType") = "" & DR1("MediaType")
                            If IsMasterAccount Then
                                Prow("Grouping") = GetClientDetails(DR1, False, False, 0, False, False)
                            Else
                                Prow("Grouping") = "-"
                            End If
                            dtPayments.Rows.Add(Prow)

                            Dim Prow2 As DataRow = dtRemit.NewRow
                            Prow2("TheDate") = GetDateStringFromMyDate(DR1("TransDate"))
                            Prow2("SortDate") = DR1("TransDate")
                            Prow2("Payment") = DR1("TransAmount")
                            Prow2("Method") = "" & DR1("MediaType")
                            dtRemit.Rows.Add(Prow2)

                        Else
                            'Jobs and Payments don't apply, so that just leaves Journals and Transfers
                            Dim InfoStr As String = ""
                            ' Any type other than transfer or journal entry still reaches this
                            ' branch and is labelled "Other".
                            Select Case DR1("TransType")
                                Case TransactionModule.TransactionType.TT_Transfer
                                    InfoStr = "Transfer " & DR1("TransRef")
                                Case TransactionModule.TransactionType.TT_Entry
                                    InfoStr = "Journal " & DR1("TransRef")
                                Case Else
                                    InfoStr = "Other"
                            End Select

                            ' These rows are split by sign. A negative amount is treated as a
                            ' charge and listed with the invoices, while zero or positive amounts
                            ' are listed with the payments. Because these rows have no job
                            ' reference, InfoStr stands in for the invoice number.
                            If DR1("TransAmount") < 0 Then
                                'A new invoice
                                JobTotal -= DR1("TransAmount")

                                Dim Prow As DataRow = dtInvoices.NewRow
                                Prow("InvDate") = GetDateStringFromMyDate(DR1("TransDate"))
                                Prow("SortDate") = DR1("TransDate")
                                Prow("InvNo") = InfoStr
                                Prow("Amount") = -DR1("TransAmount")
                                If IsMasterAccount Then
                                    Prow("Grouping") = GetClientDetails(DR1, False, False, 0, False, False)
                                Else
                                    Prow("Grouping") = "-"
                                End If
                                dtInvoices.Rows.Add(Prow)

                                Dim Prow2 As DataRow = dtRemit.NewRow
                                Prow2("TheDate") = GetDateStringFromMyDate(DR1("TransDate"))
                                Prow2("SortDate") = DR1("TransDate")
                                Prow2("InvNo") = InfoStr
                                Prow2("Amount") = -DR1("TransAmount")
                                dtRemit.Rows.Add(Prow2)
                            Else
                                'A new payment
                                PaymentTotal += DR1("TransAmount")

                                ' A positive transfer or journal is listed as a payment using its
                                ' descriptive label as the payment type.
                                Dim Prow As DataRow = dtPayments.NewRow
                                Prow("PayDate") = GetDateStringFromMyDate(DR1("TransDate"))
                                Prow("SortDate") = DR1("TransDate")
                                Prow("Amount") = DR1("TransAmount")
                                Prow("PayType") = InfoStr
                                If IsMasterAccount Then
                                    Prow("Grouping") = GetClientDetails(DR1, False, False, 0, False, False)
                                Else
                                    Prow("Grouping") = "-"
                                End If
                                dtPayments.Rows.Add(Prow)

                                Dim Prow2 As DataRow = dtRemit.NewRow
                                Prow2("TheDate") = GetDateStringFromMyDate(DR1("TransDate"))
                                Prow2("SortDate") = DR1("TransDate")
                                Prow2("Payment") = DR1("TransAmount")
                                Prow2("Method") = InfoStr
                                dtRemit.Rows.Add(Prow2)

                            End If

                        End If
                    End If

                Next
            End If

        Else 'NOT ByAllocation
            'get BBF
            SQL = "Select Sum(BBF) as `Bal` FROM BBF WHERE ClientID = " & CID
            ' The same opening-balance query as the allocation branch, with the same sign flip on
            ' BBF.
            If MySQLQuickQuery(SQL, DT1, False) AndAlso IsDBNull(DT1.Rows(0).Item("Bal")) = False Then
                LastBalance -= DT1.Rows(0).Item("Bal")
            End If
            CleanupDT(DT1)

            ' Same query as above: client and sub-accounts, receivable accrual rows up to ed,
            ' ordered by amount.
            SQL = "Select Transactions.TransactionID,TransType,TransDate,TransAmount,TransRef,ClientCompany,FirstName,Gender,Jobs.JobID,TransLinkID,Registration,OrderNumber,MediaType,Paid FROM ((((Transactions INNER JOIN Clients ON Transactions.OtherID = Clients.ClientID) LEFT JOIN Jobs ON Transactions.TransLinkID = Jobs.JobID) LEFT JOIN Vehicles ON Jobs.VehicleID = Vehicles.VehicleID) LEFT JOIN Payments ON Transactions.TransLinkID = Payments.PaymentID) LEFT JOIN MediaTypes ON Payments.MediaTypeID = MediaTypes.MediaTypeID " _
& "WHERE TransAccID = " & GlobModule.Acc_AR & " AND IsAccrual = True AND OtherType = 'C' AND (Clients.ClientID = " & CID & " OR Clients.SubOfID = " & CID & ") AND TransDate <= " & ed & " ORDER BY TransAmount ASC"

            If MySQLQuickQuery(SQL, DT1, False) Then
                For i = 0 To DT1.Rows.Count - 1
                    Dim DR1 As DataRow = DT1.Rows(i)

                    If IsDBNull(DR1("JobID")) Then
                        If IsDBNull(DR1("TransLinkID")) Then
                            Inv = "?"
                        Else
                            Inv = CStr(DR1("TransLinkID"))
                        End If
                    Else
                        Inv = CStr(DR1("JobID"))
                    End If

                    ' Rows before sd only adjust the opening balance here as well.
                    If DR1("TransDate") < sd Then
                        LastBalance -= DR1("TransAmount")
                    Else
                        CurrentTransType = DR1("TransType")
                        ' Charges are negated for display and added to JobTotal, exactly as in the
                        ' allocation branch.
                        If CurrentTransType = TransactionModule.TransactionType.TT_Invoice OrElse CurrentTransType = TransactionModule.TransactionType.TT_ClientCredit Then
                            JobTotal -= DR1("TransAmount")

                            Dim Prow As DataRow = dtInvoices.NewRow
                            Prow("InvDate") = GetDateStringFromMyDate(DR1("TransDate"))
                            Prow("SortDate") = DR1("TransDate")
                            Prow("InvNo") = Inv
                            Prow("Rego") = "" & DR1("Registration")
                            Prow("OrderNo") = "" & DR1("OrderNumber")
                            Prow("Amount") = -DR1("TransAmount")
                            ' Paid is negated for client credits so that Balance = Amount - Paid
                            ' keeps the credit's sign.
                            Prow("Paid") = GetCurrency(DR1("Paid"))
                            If DR1("TransType") = TransactionModule.TransactionType.TT_ClientCredit Then
                                Prow("Paid") = -GetCurrency(DR1("Paid"))
                            End If

                            Prow("Balance") = Prow("Amount") - Prow("Paid")

                            If IsMasterAccount Then
                                Prow("Grouping") = GetClientDetails(DR1, False, False, 0, False, False)
                            Else
                                Prow("Grouping") = "-"
                            End If

                            dtInvoices.Rows.Add(Prow)


                            Dim Prow2 As DataRow = dtRemit.NewRow
                            Prow2("TheDate") = GetDateStringFromMyDate(DR1("TransDate"))
                            Prow2("SortDate") = DR1("TransDate")
                            Prow2("InvNo") = Inv
                            Prow2("Amount") = -DR1("TransAmount")
                            dtRemit.Rows.Add(Prow2)

                        ElseIf CurrentTransType = TransactionModule.TransactionType.TT_Receipt Then
                            ' Receipts add their stored amount to PaymentTotal unchanged.
                            PaymentTotal += DR1("TransAmount")

                            Dim Prow As DataRow = dtPayments.NewRow
                            Prow("PayDate") = GetDateStringFromMyDate(DR1("TransDate"))
                            Prow("SortDate") = DR1("TransDate")
                            Prow("Amount") = DR1("TransAmount")
                            Prow("PayType") = "" & DR1("MediaType")
                            If IsMasterAccount Then
                                Prow("Grouping") = GetClientDetails(DR1, False, False, 0, False, False)
                            Else
                                Prow("Grouping") = "-"
                            End If
                            dtPayments.Rows.Add(Prow)

                            Dim Prow2 As DataRow = dtRemit.NewRow
                            Prow2("TheDate") = GetDateStringFromMyDate(DR1("TransDate"))
                            Prow2("SortDate") = DR1("TransDate")
                            Prow2("Payment") = DR1("TransAmount")
                            Prow2("Method") = "" & DR1("MediaType")
                            dtRemit.Rows.Add(Prow2)

                        Else
                            'Jobs and Payments don't apply, so that just leaves Journals and Transfers
                            Dim InfoStr As String = ""
                            Select Case DR1("TransType")
                                Case TransactionModule.TransactionType.TT_Transfer
                                    InfoStr = "Transfer " & DR1("TransRef")
                                Case TransactionModule.TransactionType.TT_Entry
                                    InfoStr = "Journal " & DR1("TransRef")
                                Case Else
                                    InfoStr = "Other"
                            End Select

                            ' Transfers and journals are again split by sign: negative ones become
                            ' charges and the rest become payments.
                            If DR1("TransAmount") < 0 Then
                                'A new invoice
                                JobTotal -= DR1("TransAmount")

                                Dim Prow As DataRow = dtInvoices.NewRow
                                Prow("InvDate") = GetDateStringFromMyDate(DR1("TransDate"))
                                Prow("SortDate") = DR1("TransDate")
                                Prow("InvNo") = InfoStr
                                Prow("Amount") = -DR1("TransAmount")
                                If IsMasterAccount Then
                                    Prow("Grouping") = GetClientDetails(DR1, False, False, 0, False, False)
                                Else
                                    Prow("Grouping") = "-"
                                End If
                                dtInvoices.Rows.Add(Prow)

                                Dim Prow2 As DataRow = dtRemit.NewRow
                                Prow2("TheDate") = GetDateStringFromMyDate(DR1("TransDate"))
                                Prow2("SortDate") = DR1("TransDate")
                                Prow2("InvNo") = InfoStr
                                Prow2("Amount") = -DR1("TransAmount")
                                dtRemit.Rows.Add(Prow2)
                            Else
                                'A new payment
                                PaymentTotal += DR1("TransAmount")

                                Dim Prow As DataRow = dtPayments.NewRow
                                Prow("PayDate") = GetDateStringFromMyDate(DR1("TransDate"))
                                Prow("SortDate") = DR1("TransDate")
                                Prow("Amount") = DR1("TransAmount")
                                Prow("PayType") = InfoStr
                                If IsMasterAccount Then
                                    Prow("Grouping") = GetClientDetails(DR1, False, False, 0, False, False)
                                Else
                                    Prow("Grouping") = "-"
                                End If
                                dtPayments.Rows.Add(Prow)

                                Dim Prow2 As DataRow = dtRemit.NewRow
                                Prow2("TheDate") = GetDateStringFromMyDate(DR1("TransDate"))
                                Prow2("SortDate") = DR1("TransDate")
                                Prow2("Payment") = DR1("TransAmount")
                                Prow2("Method") = InfoStr
                                dtRemit.Rows.Add(Prow2)

                            End If

                        End If
                    End If

                Next
            End If

        End If


        ' Runs the aging passes in a fixed order, with the brought-forward balance (s = 2) first
        ' and the transactions (s = 1) second, all accumulating into the same Orow buckets.
        For s As Integer = 2 To 1 Step -1
            Select Case s
                ' The aging pass matches the chosen client and its sub-accounts, and leaves
                ' out rows referenced '-SUMMARY-'. It has no lower bound at sd, so charges from
                ' before the period still age.
                Case 1
                    'Transactions
                    SQL = "Select Transactions.TransactionID,Transactions.TransDate,Transactions.TransAmount,Transactions.TransType,Jobs.JobTotalInc AS `JobAmt`,Jobs.Paid AS `JobPaid`,Payments.Remainder AS `PayRem`,JEs.Amt AS `JEAmt`,JEs.Paid AS `JEPaid`,Clients.ClientID,FirstName,ClientCompany,Gender " _
& "FROM (((Transactions LEFT JOIN Clients ON Transactions.OtherID = Clients.ClientID) LEFT JOIN Jobs ON Jobs.JobID = Transactions.TransLinkID) LEFT JOIN Payments ON Payments.PaymentID = Transactions.TransLinkID) LEFT JOIN JEs ON Transactions.TransactionID = JEs.TransactionID " _
& "WHERE TransAccID = " & GlobModule.Acc_AR & " AND TransDate > " & CODLimit & " AND TransDate <= " & ed & " AND IsAccrual = True AND TransRef <> '-SUMMARY-' AND (Clients.ClientID = " & CID & " OR Clients.SubOfID = " & CID & ") ORDER BY TransAmount ASC"
                Case 2
                    'BBF
                    SQL = "Select BBF,Clients.ClientID,FirstName,ClientCompany,Gender FROM BBF LEFT JOIN Clients ON Clients.ClientID = BBF.ClientID WHERE BBF.ClientID = " & CID & " ORDER BY BBF ASC"
            End Select

            ' DT2 is refilled on each pass and released at the end of it, whether or not the query
            ' succeeded.
            If MySQLQuickQuery(SQL, DT2, False) Then
                Dim Allocate As Decimal = 0
                Dim SortStr As String = ""

                For i = 0 To DT2.Rows.Count - 1
                    Dim DR2 As DataRow = DT2.Rows(i)

                    Select Case s
                        Case 1
                            ' By default a transaction ages at its full negated amount, so an
                            ' invoice stored as -300 contributes 300.
                            Allocate = -DR2("TransAmount")
                            ' The bucket label comes from the number of days between the
                            ' transaction date and the period end ed; GetGoesTo maps that day
                            ' count to a label for ApplyAging.
                            SortStr = GetGoesTo(DateDiff("d", GetDateFromMyDate(DR2("TransDate"), ""), GetDateFromMyDate(ed, "")))
                            If ByAllocation Then
                                ' With ByAllocation only the unallocated part ages. An invoice
                                ' with JobAmt 300 and JobPaid 120 contributes 180 instead of 300,
                                ' and a client credit's remainder is negated. When either job
                                ' column is NULL the full amount is kept.
                                If DR2("TransType") = TransactionModule.TransactionType.TT_Invoice OrElse DR2("TransType") = TransactionModule.TransactionType.TT_ClientCredit Then
                                    If IsDBNull(DR2("JobAmt")) = False And IsDBNull(DR2("JobPaid")) = False Then
                                        Allocate = DR2("JobAmt") - DR2("JobPaid")
                                        If DR2("TransType") = TransactionModule.TransactionType.TT_ClientCredit Then
                                            Allocate = -Allocate
                                        End If
                                    End If
                                ElseIf DR2("TransType") = TransactionModule.TransactionType.TT_Receipt Then
                                    ' A receipt ages at its negated unallocated remainder, so a
                                    ' remainder of 40 contributes -40; with no joined payment the
                                    ' full negated amount stays.
                                    If IsDBNull(DR2("PayRem")) = False Then
                                        Allocate = DR2("PayRem")
                                        Allocate = -Allocate
                                    End If
                                ElseIf DR2("TransType") = TransactionModule.TransactionType.TT_Entry Then
                                    ' Journal entries use their own amount minus paid, made
                                    ' negative when the transaction amount is positive, which
                                    ' gives it the same direction as a receipt.
                                    If IsDBNull(DR2("JEAmt")) = False And IsDBNull(DR2("JEPaid")) = False Then
                                        Allocate = DR2("JEAmt") - DR2("JEPaid")
                                        If DR2("TransAmount") > 0 Then
                                            Allocate = -Allocate
                                        End If
                                    End If
                                End If
                            End If
                        Case 2
                            ' The brought-forward balance ages under the "Balance" label; under
                            ' ByAllocation it is zeroed and so never reaches ApplyAging.
                            Allocate = -DR2("BBF")
                            SortStr = "Balance"
                            If ByAllocation Then
                                Allocate = 0
                            End If
                    End Select

                    ' Zero amounts are skipped, which includes fully allocated items and the
                    ' brought-forward balance under ByAllocation; the last argument passes the
                    ' ByAllocation mode on to ApplyAging.
                    If Allocate <> 0 Then
                        If ByAllocation Then
                            ApplyAging(Orow, Allocate, SortStr, False, True)
                        Else
                            ApplyAging(Orow, Allocate, SortStr, False, False)
                        End If
                    End If

                Next

            End If
            CleanupDT(DT2)

        Next

        ' Outside allocation mode a negative Current bucket, meaning unapplied credit, is moved
        ' into the oldest bucket. With Current -50 and >90 200, this gives Current 0 and >90 150.
        If ByAllocation = False Then
            If Orow("Current") < 0 Then
                Orow(">90") += Orow("Current")
                Orow("Current") = 0
            End If
        End If

        ' The totals are written only after both loops have finished; the header row is then added
        ' once, as the single row of dtMain.
        Orow("BalanceBefore") = LastBalance
        Orow("TotalJob") = JobTotal '(to become a number)
        Orow("TotalPay") = PaymentTotal '(to become a num)

        dtMain.Rows.Add(Orow)

        ' Closing balance is LastBalance + JobTotal - PaymentTotal: for example 100 + 250 - 100 =
        ' 250. Only an exact zero with OmitZero set skips the report and returns 0.
        If OmitZero = True And (LastBalance + JobTotal - PaymentTotal) = 0 Then
            FinishReport()
            ans = 0
            GoTo getout
        End If

        ' Pushes the filled tables to the report, then displays it, prints it directly or writes
        ' it to PDFFile, depending on the options.
        UpdateReportDatabases()
        ShowReport(New ReportOptionsType With {.PDFFile = PDFFile, .PrintOnly = PrintOnly}, False)
        ans = 1
' Every exit path jumps here so that the single Return hands back -1, 0 or 1.
getout:
        Return ans
    End Function
End Module
