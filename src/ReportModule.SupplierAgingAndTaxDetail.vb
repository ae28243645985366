' Builds a supplier aging summary, a plain supplier list and a tax detail report, and sets the
' accounting basis fields that the tax detail report uses. The aging report collects signed
' amounts per supplier and age bucket in an AgeAlloc list. These come from brought-forward
' balances, accounts-payable accruals and payment allocations, and are then folded into one report
' row per supplier or parent supplier, with zero rows dropped. The tax detail report runs a job
' query and then a PO query, both built from the BasisMatchup and BasisCondition fields that
' CalcReportBasis fills, and totals amounts and tax per BaseID and tax code. The two phased
' reports only gather criteria in phase 1 and build the report on a later call.
Imports Automation.Glob
Imports Automation.MySQLModule
Imports Automation.TransactionModule
Imports Automation.UtilModule

Partial Module ReportModule

    ''' <summary>
    ''' Produces one row per supplier with Current, &gt;30, &gt;60, &gt;90 and Balance columns, aged
    ''' as at ReportED, starting from the last close-off date returned by GetLastCOD.
    ''' </summary>
    Public Sub DoSupplierAgingSummaryReport(Phase As Integer)

        If Phase = 1 Then
            ' Get the report criteria
            GetReportCriteria(New List(Of String) From {"SingleDate", "SubAccounts"})
        Else
            ' One DataTable variable is reused for every query, and CleanupDT runs after each read
            ' before the next query refills it.
            Dim MyDT As DataTable = Nothing
            Dim CurrDT As DataTable

            ' Init the Report
            If InitReport({"19_SupplierAging"}, False, True, "", "") Then
                CurrDT = GetReportDataTable("19_SupplierAging")

                ' Get the grouping parameter
                Dim SubAccounts As Boolean = HaveReportCriteria("SubAccountsSummarise")

                ' Get the list of Suppliers
                Dim SupplierList As New List(Of SupplierListType)
                ' The supplier list supplies display names and parent links for the final fold; if
                ' the query fails, the list stays empty and the later lookups get nothing to
                ' match.
                If MySQLQuickQuery("Select SupplierID,FullSupplier,SubOfID FROM Suppliers ORDER BY SupplierID", MyDT, False) Then
                    For i = 0 To MyDT.Rows.Count - 1
                        Dim CurrRow As DataRow = MyDT.Rows(i)
                        Dim NewSupplierList As New SupplierListType With {
                            .SupplierID = CurrRow("SupplierID"),
                            .FullSupplier = CurrRow("FullSupplier"),
                            .SubOfID = CurrRow("SubOfID")
                        }
                        SupplierList.Add(NewSupplierList)
                    Next
                End If
                CleanupDT(MyDT)

                ' Read the BBF data
                Dim COD As Integer = GetLastCOD()
                ' Each entry pairs a supplier, an age bucket name and an amount; AddAgeAlloc
                ' receives every contribution, and each entry is turned into report row values
                ' only at the end.
                Dim AgeAlloc As New List(Of AgeAllocType)
                ' Brought-forward balances are summed per supplier, and the filter keeps only rows
                ' with a positive SupplierID.
                If MySQLQuickQuery("Select SupplierID,Sum(BBF) AS `Bal` FROM BBF WHERE SupplierID > 0 GROUP BY SupplierID", MyDT, False) Then
                    For i = 0 To MyDT.Rows.Count - 1
                        Dim CurrRow As DataRow = MyDT.Rows(i)
                        Dim SupplierID As Integer = CurrRow("SupplierID")
                        Dim Amt As Decimal = CurrRow("Bal")
                        ' Brought-forward balances carry no date here, so the whole balance goes
                        ' into the oldest bucket.
                        Dim GoesTo As String = ">90"

                        ' Zero balances would add nothing, so they are skipped.
                        If Amt <> 0 Then
                            AddAgeAlloc(AgeAlloc, SupplierID, GoesTo, Amt)
                        End If

                    Next
                End If
                CleanupDT(MyDT)

                ' Read all the Bills accruals
                Dim BPList As New List(Of BPType)
                ' Reads accrual postings to the accounts-payable account dated after the close-off
                ' date up to and including ReportED, leaving out rows whose TransRef is the
                ' summary marker.
                If MySQLQuickQuery("Select TransactionID,TransDate,TransAmount,TransType,TransLinkID,OtherID FROM Transactions WHERE TransAccID = " & Acc_AP & " AND TransDate > " & COD & " AND TransDate <= " & ReportED & " AND IsAccrual = True AND TransRef <> '-SUMMARY-'", MyDT, False) Then
                    For i = 0 To MyDT.Rows.Count - 1
                        Dim CurrRow As DataRow = MyDT.Rows(i)
                        Dim SupplierID As Integer = CurrRow("OtherID")
                        ' Bill payments are not aged here; their amounts are stored under
                        ' TransLinkID so that the payment loop below handles only payments that
                        ' appear in this list.
                        If CurrRow("TransType") = TransactionType.TT_BillPayment Then
                            AddBP(BPList, CurrRow("TransLinkID"), CurrRow("TransAmount"))
                        Else
                            Dim Amt As Decimal = CurrRow("TransAmount")
                            ' The age is the number of days from the transaction date to the
                            ' report end date, so a bill dated 45 days before ReportED passes 45
                            ' to GetGoesTo.
                            Dim GoesTo As String = GetGoesTo(DateDiff("d", GetDateFromMyDate(CurrRow("TransDate"), ""), GetDateFromMyDate(ReportED, "")))
                            If Amt <> 0 Then
                                AddAgeAlloc(AgeAlloc, SupplierID, GoesTo, Amt)
                            End If
                        End If
                    Next
                End If
                CleanupDT(MyDT)

                ' Left joins keep payments that have no allocation rows, and those rows come back
                ' with null Amount and POID; ordering by PaymentID groups each payment's
                ' allocation rows together.
                Dim SQLQuery As String ' The Final SQL Query to run
                SQLQuery = "Select Payments.PaymentID,PaymentDate,PaymentAmount,Payments.SupplierID AS `PaySupplierID`," & _
                            "PayAlloc.Amount,POs.POID,PODate,POType,POs.SupplierID AS `POSupplierID` FROM (Payments " & _
                            "LEFT JOIN PayAlloc ON Payments.PaymentID = PayAlloc.PaymentID) LEFT JOIN POs ON PayAlloc.POID = " & _
                            "POs.POID WHERE Payments.POID >= 0 AND Payments.SupplierID > 0 AND Payments.PaymentAmount <> 0 AND PaymentDate " & _
                            "> " & COD & " AND PaymentDate <= " & ReportED & " ORDER BY Payments.PaymentID"
                ' These four variables carry the payment currently being processed across its
                ' rows, because one payment can span several result rows.
                Dim LastPaymentID As Integer = 0
                Dim LastSupplierID As Integer = 0
                Dim LastPayDate As Integer = 0
                Dim PayUnallocY As Decimal = 0
                If MySQLQuickQuery(SQLQuery, MyDT, False) Then
                    For i = 0 To MyDT.Rows.Count - 1
                        Dim CurrRow As DataRow = MyDT.Rows(i)
                        ' Only payments recorded as bill payments in the accrual pass are aged;
                        ' other payment rows are ignored.
                        If HaveBP(BPList, CurrRow("PaymentID")) Then
                            ' A new PaymentID marks the end of the previous payment, which is why
                            ' the query must stay ordered by PaymentID.
                            If LastPaymentID <> CurrRow("PaymentID") Then
                                ' We are on a new payment, so finish off the old one
                                If LastPaymentID <> 0 Then
                                    ' The part of the previous payment not allocated to any PO is
                                    ' aged from that payment's own date.
                                    If PayUnallocY <> 0 Then
                                        Dim Amt As Decimal = PayUnallocY
                                        Dim SupplierID As Integer = LastSupplierID
                                        Dim GoesTo As String = GetGoesTo(DateDiff("d", GetDateFromMyDate(LastPayDate, ""), GetDateFromMyDate(ReportED, "")))
                                        AddAgeAlloc(AgeAlloc, SupplierID, GoesTo, Amt)
                                    End If
                                End If
                                ' Set up the data for this payment
                                LastPaymentID = CurrRow("PaymentID")
                                LastSupplierID = CurrRow("PaySupplierID")
                                LastPayDate = CurrRow("PaymentDate")
                                ' The remaining unallocated amount starts as the negated payment
                                ' total and is reduced by each allocation that follows.
                                PayUnallocY = -CurrRow("PaymentAmount")
                            End If
                            ' Rows with no allocation are skipped, so a payment with no
                            ' allocations is aged entirely as unallocated from its payment date.
                            If Not IsDBNull(CurrRow("Amount")) And Not IsDBNull(CurrRow("POID")) Then
                                Dim Amt As Decimal = -CurrRow("Amount")
                                ' Credit POs flip the sign, so an allocation to a credit moves the
                                ' balance the opposite way to an allocation to a bill.
                                If CurrRow("POType") = "C" Then
                                    Amt = -Amt
                                End If
                                Dim SupplierID As Integer = CurrRow("POSupplierID")
                                ' Allocated amounts are aged by the PO date, not by the payment
                                ' date.
                                Dim GoesTo As String = GetGoesTo(DateDiff("d", GetDateFromMyDate(CurrRow("PODate"), ""), GetDateFromMyDate(ReportED, "")))
                                AddAgeAlloc(AgeAlloc, SupplierID, GoesTo, Amt)
                                ' Example: a payment of 500 with one 300 allocation to a bill
                                ' gives PayUnallocY = -500, then Amt = -300 is aged by PO date,
                                ' leaving -200 to be aged by payment date.
                                PayUnallocY -= Amt

                            End If
                        End If
                    Next
                End If
                CleanupDT(MyDT)
                ' At the end, if we have a pending payment to account for, do so
                If LastPaymentID <> 0 Then
                    If PayUnallocY <> 0 Then
                        Dim Amt As Decimal = PayUnallocY
                        Dim SupplierID As Integer = LastSupplierID
                        Dim GoesTo As String = GetGoesTo(DateDiff("d", GetDateFromMyDate(LastPayDate, ""), GetDateFromMyDate(ReportED, "")))
                        AddAgeAlloc(AgeAlloc, SupplierID, GoesTo, Amt)
                    End If
                End If

                ' Folds every bucket entry into the report table, creating a supplier row the
                ' first time that supplier is met.
                For Each AADT As AgeAllocType In AgeAlloc
                    If AADT.Amt <> 0 Then

                        ' Find our supplier id which may, or may not, be a parent...
                        Dim SupplierID As Integer = AADT.SupplierID
                        If SubAccounts Then
                            ' With sub-account summarising chosen, a child supplier's amounts are
                            ' credited to its parent, so several suppliers can share one row.
                            SupplierID = FindParentSupplier(SupplierID, SupplierList)
                        End If
                        Dim Supplier As String = FindFullSupplier(SupplierID, SupplierList)

                        Dim Amt As Decimal = AADT.Amt
                        Dim GoesTo As String = AADT.GoesTo

                        ' Add the rows to the CurrDT
                        Dim CurrDRS As DataRow = FindDataRow(CurrDT, "SupplierID", SupplierID, "", Nothing, "", Nothing, "", Nothing)
                        If CurrDRS Is Nothing Then
                            ' New rows start every aging column at zero so that ApplyAging can add
                            ' to them.
                            CurrDRS = CurrDT.NewRow
                            CurrDRS("SupplierID") = SupplierID
                            CurrDRS("Supplier") = Supplier
                            CurrDRS("Current") = 0
                            CurrDRS(">30") = 0
                            CurrDRS(">60") = 0
                            CurrDRS(">90") = 0
                            CurrDRS("Balance") = 0
                            CurrDT.Rows.Add(CurrDRS)
                        End If

                        ' ApplyAging adds the amount to the row according to the bucket name in
                        ' GoesTo.
                        ApplyAging(CurrDRS, Amt, GoesTo, True, True)

                    End If
                Next

                ' Get rid of all 0 balances rows (admittedly wasteful but who cares)
                For i = CurrDT.Rows.Count - 1 To 0 Step -1
                    ' The loop walks backwards so that deleting a row does not shift the rows
                    ' still to be checked.
                    Dim TheDRC As DataRow = CurrDT.Rows(i)
                    ' A row is removed when its five columns sum to zero.
                    If TheDRC("Current") + TheDRC(">30") + TheDRC(">60") + TheDRC(">90") + TheDRC("Balance") = 0 Then
                        TheDRC.Delete()
                    End If
                Next

                ' Ensure the table sees the changes
                UpdateReportDatabases()

                ' Show the report
                ShowReport(Nothing, False)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Copies every supplier record into the supplier list report table, with no criteria phase.
    ''' </summary>
    Public Sub DoSupplierListReport()

        Dim MyDT As DataTable = Nothing

        ' Init the Report
        If InitReport({"20_SupplierList"}, False, True, "", "") Then
            Dim CurrDT As DataTable = GetReportDataTable("20_SupplierList")

            ' Always set these two (used for most reports with report criteria)
            ' For non-date based reports, these two are set to today's date
            ReportSD = GetMyDateFromDate(Date.Now)
            ' The list is not date based, but the report start and end dates are still set to
            ' today for the report display.
            ReportED = GetMyDateFromDate(Date.Now)

            ' Get the list of Suppliers
            If MySQLQuickQuery("Select * from Suppliers", MyDT, False) Then
                ' For each supplier, each column of the report table except ID is filled from the
                ' Suppliers column with the same name.
                For vc = 0 To MyDT.Rows.Count - 1
                    Dim CurrRow As DataRow = MyDT.Rows(vc)
                    Dim DestRow As DataRow = CurrDT.NewRow()
                    For vi = 0 To DestRow.Table.Columns.Count - 1
                        Dim field_name As String = DestRow.Table.Columns(vi).ColumnName
                        ' The report table's ID column is left unset.
                        If field_name = "ID" Then
                            Continue For
                        End If
                        ' Every other report column must also exist in Suppliers under the same
                        ' name, otherwise the DataRow indexer throws.
                        DestRow(field_name) = CurrRow(field_name)
                    Next
                    CurrDT.Rows.Add(DestRow)
                Next
            End If
            CleanupDT(MyDT)

            ' Ensure the table sees the changes
            UpdateReportDatabases()

            ' BlankDesc asks ShowReport to blank the description column, as this is a
            ' summary-style listing.
            Dim RO As New ReportOptionsType
            ' Tell the report we are to blank the desc column (don't do this with detailed reports only summaries)
            RO.BlankDesc = True

            ' Show the report
            ShowReport(RO, False)
        End If

    End Sub

    ''' <summary>
    ''' Fills the module-level basis fields from the chosen criteria; if the accrual criterion is
    ''' present it wins over cash, and with neither present every field is cleared to an empty
    ''' string.
    ''' </summary>
    Private Sub CalcReportBasis()

        Dim CashBasis As Boolean = HaveReportCriteria("BasisCash")
        If HaveReportCriteria("BasisAccrual") Then
            BasisBalance = "CurrentBalance"
            ' BasisCondition is pasted directly into the tax query's WHERE clause, so it carries
            ' its own surrounding spaces.
            BasisCondition = " IsAccrual = TRUE "
            BasisString = "Accrual Basis."
            BasisRawString = "Accrual"
            ' On an accrual basis, job and PO items are matched to transactions through
            ' TransactionID.
            BasisMatchup = "TransactionID"
            Return
        Else
            If CashBasis Then
                BasisBalance = "CurrentCashBalance"
                BasisCondition = " IsCash = TRUE "
                BasisString = "Cash basis."
                BasisRawString = "Cash"
                ' On a cash basis, items are matched through MimicID, and the tax query then
                ' scales each amount by the row's Proportion.
                BasisMatchup = "MimicID"
                Return

            End If
        End If

        ' With no basis chosen, the fields are blanked; the tax queries need them to be non-empty
        ' to form a valid join and WHERE clause.
        BasisBalance = ""
        BasisCondition = ""
        BasisString = ""
        BasisRawString = ""
        BasisMatchup = ""

    End Sub


    ''' <summary>
    ''' Lists tax postings within ReportSD to ReportED for the selected tax codes, with one row per
    ''' BaseID and tax code holding the gross item total and the tax.
    ''' </summary>
    Public Sub DoTaxDetailReport(Phase As Integer)

        If Phase = 1 Then
            ' Get the report criteria
            GetReportCriteria(New List(Of String) From {"DateRange", "Basis", "TaxCodes"})
        Else
            ' Holds whichever query text the current pass built.
            Dim CurrentString As String = ""
            Dim MyDT As DataTable = Nothing

            ' Init the Report
            If InitReport({"21_TaxDetail"}, False, True, "", "") Then
                Dim CurrDT As DataTable = GetReportDataTable("21_TaxDetail")

                ' Pass 1 reads sales postings joined to job items and clients, and pass 2 reads
                ' purchase postings joined to PO items and suppliers, both writing into the same
                ' report table.
                For Pass = 1 To 2

                    ' Both queries join items to transactions on the basis matchup column and
                    ' restrict rows with BasisCondition, so CalcReportBasis must have set these
                    ' fields first.
                    If Pass = 1 Then
                        ' Find all the taxes from jobs

                        CurrentString = "Select BaseID,TaxCodes.TaxCodeID,TaxCode,TransType,TransDate,TransRef,TransAmount,OtherType," & _
                            "ClientCompany,FirstName,Gender,MimicID,Proportion,ServiceAmt,ServiceTax,JobItems.PartID,JobItems.TotalInc AS JTInc FROM " & _
                            "((Transactions INNER JOIN JobItems ON JobItems.TransID2 = Transactions." & BasisMatchup & ") " & _
                            "INNER JOIN TaxCodes ON Transactions.TransAccID = TaxCodes.AccountID AND JobItems.TaxCodeID = " & _
                            "TaxCodes.TaxCodeID) INNER JOIN Clients ON Clients.ClientID = Transactions.OtherID " & _
                            "WHERE TransDate >= " & ReportSD & " AND TransDate <= " & ReportED & " AND (TransType = 1 OR TransType = 10) AND " & BasisCondition & " AND Transactions." & BasisMatchup & " <> 0 " & _
                            "ORDER BY TransDate"
                        ' The status text shows which pass is running while the query executes.
                        StatusUpdate(CurrentReportStatus, "Processing Jobs...", False)

                    Else
                        ' Find all the taxes from POs

                        CurrentString = "Select BaseID,TaxCodes.TaxCodeID,TaxCode,TransType,TransDate,TransRef,TransAmount,OtherType," & _
                            "Supplier,MimicID,Proportion,POItems.TotalInc AS PTInc FROM " & _
                            "((Transactions INNER JOIN POItems ON POItems.TransID2 = Transactions." & BasisMatchup & ") " & _
                            "INNER JOIN TaxCodes ON Transactions.TransAccID = TaxCodes.AccountID AND POItems.TaxCodeID = " & _
                            "TaxCodes.TaxCodeID) INNER JOIN Suppliers ON Suppliers.SupplierID = Transactions.OtherID " & _
                            "WHERE TransDate >= " & ReportSD & " AND TransDate <= " & ReportED & " AND (TransType = 3 OR TransType = 5) AND " & BasisCondition & " AND Transactions." & BasisMatchup & " <> 0 " & _
                            "ORDER BY TransDate"
                        ' The PO query selects no PartID, JTInc or service columns; only the
                        ' invoice and client credit branches below read those columns.
                        StatusUpdate(CurrentReportStatus, "Processing POs...", False)
                    End If

                    ' Process all the taxes in the report
                    If MySQLQuickQuery(CurrentString, MyDT, False) Then

                        ' Each result row is one item line, so several rows can add to the same
                        ' BaseID and tax code row.
                        For i = 0 To MyDT.Rows.Count - 1
                            Dim CurrRow As DataRow = MyDT.Rows(i)

                            ' Process entries that match selected TaxCodeIDs
                            If HaveSelectedTaxCode(CurrRow("TaxCodeID")) Then

                                ' Rows whose transaction type is not one of the four sales or
                                ' purchase types get no grouping and are skipped.
                                Dim Grouping As String = ""
                                Select Case CurrRow("TransType")
                                    Case TransactionType.TT_Invoice, TransactionType.TT_ClientCredit
                                        Grouping = "Sales"
                                    Case TransactionType.TT_Bill, TransactionType.TT_SupplierCredit
                                        Grouping = "Purchases"

                                End Select
                                If Grouping <> "" Then

                                    Dim BaseID As Integer = CurrRow("BaseID")
                                    Dim TaxCode As String = CurrRow("TaxCode")

                                    ' Descriptive columns are set only when a row is first
                                    ' created, and later matches only add to its totals.
                                    Dim CurrRowT As DataRow = FindDataRow(CurrDT, "BaseID", BaseID, "TaxCode", TaxCode, "", Nothing, "", Nothing)
                                    If CurrRowT Is Nothing Then
                                        CurrRowT = CurrDT.NewRow
                                        CurrRowT("BaseID") = BaseID
                                        CurrRowT("TaxCode") = TaxCode
                                        CurrRowT("TransType") = GetTransactionTypeString(CurrRow("TransType"))
                                        CurrRowT("Grouping") = Grouping
                                        CurrRowT("TheDate") = GetDateStringFromMyDate(CurrRow("TransDate"))
                                        CurrRowT("Ref") = CurrRow("TransRef")
                                        ' Who comes from the supplier name or from
                                        ' GetClientDetails depending on OtherType, and stays unset
                                        ' for any other value.
                                        Select Case CurrRow("OtherType")
                                            Case "S", "s"
                                                CurrRowT("Who") = CurrRow("Supplier")
                                            Case "C", "c"
                                                CurrRowT("Who") = GetClientDetails(CurrRow, False, False, 0, False, False)
                                        End Select
                                        CurrRowT("TotalAmount") = 0
                                        CurrRowT("Tax") = 0
                                        CurrDT.Rows.Add(CurrRowT)
                                    End If

                                    ' Calc out the amount paid
                                    Dim Proportion As Double
                                    ' Rows with a valid MimicID take their Proportion, and all
                                    ' others count in full; for example, a job with ServiceAmt
                                    ' 100, ServiceTax 10 and Proportion 0.5 adds 55.
                                    If ValidID(CurrRow("MimicID")) Then
                                        Proportion = CurrRow("Proportion")
                                    Else
                                        Proportion = 1
                                    End If

                                    ' Add amounts to the row
                                    Select Case CurrRow("TransType")
                                        ' Sales add to TotalAmount while client credits subtract,
                                        ' and parts jobs use the item total while service jobs use
                                        ' service amount plus service tax.
                                        Case TransactionType.TT_Invoice
                                            If ValidID(CurrRow("PartID")) Then
                                                ' It's a parts job
                                                CurrRowT("TotalAmount") += CurrRow("JTInc") * Proportion
                                            Else
                                                ' It's a normal job
                                                CurrRowT("TotalAmount") += (CurrRow("ServiceAmt") + CurrRow("ServiceTax")) * Proportion
                                            End If
                                        Case TransactionType.TT_ClientCredit
                                            If ValidID(CurrRow("PartID")) Then
                                                ' It's a parts job
                                                CurrRowT("TotalAmount") -= CurrRow("JTInc") * Proportion
                                            Else
                                                ' It's a normal job
                                                CurrRowT("TotalAmount") -= (CurrRow("ServiceAmt") + CurrRow("ServiceTax")) * Proportion
                                            End If
                                        ' Purchases have the opposite sign to sales, so bills
                                        ' subtract from TotalAmount and supplier credits add to
                                        ' it.
                                        Case TransactionType.TT_Bill
                                            CurrRowT("TotalAmount") -= CurrRow("PTInc") * Proportion
                                        Case TransactionType.TT_SupplierCredit
                                            CurrRowT("TotalAmount") += CurrRow("PTInc") * Proportion
                                    End Select
                                    ' The tax is the posted transaction amount on the tax account,
                                    ' added without applying Proportion.
                                    CurrRowT("Tax") += CurrRow("TransAmount")

                                End If
                            End If
                        Next

                    End If

                    ' The table is released after each pass so that the second query starts from a
                    ' clean variable.
                    CleanupDT(MyDT)

                Next

                ' Ensure the table sees the changes
                UpdateReportDatabases()

                ' Show the report
                ShowReport(Nothing, False)

            End If
        End If

    End Sub

End Module
