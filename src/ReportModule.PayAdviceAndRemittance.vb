' Builds two printable documents from payment records, an employee pay advice and a supplier
' remittance, plus a one-query check on a job flag. Each report routine follows the same order:
' set CurrentReportTitle, call InitReport with its two named tables, fill the DataTables it
' returns from a series of MySQLQuickQuery lookups, then call UpdateReportDatabases and ShowReport
' with the caller's PDF path and print-only flag. One scratch DataTable is reused for every lookup
' and passed to CleanupDT between queries. Numeric ids and stored date values are concatenated
' straight into the SQL text, and dates are compared as those stored values.
Imports Automation.Glob

Partial Module ReportModule

    ''' <summary>
    ''' Produces a single pay advice row plus one item row per pay line for payment payid. It stops
    ''' with a message if the id fails ValidID or the payment lookup fails. If InitReport returns
    ''' false, nothing is shown and no message is given.
    ''' </summary>
    Public Sub DoPayAdviceReport(ByVal payid As Integer, Optional ByVal PDFFile As String = "", Optional ByVal PrintOnly As Boolean = False)
        Dim DT As DataTable = Nothing, DT2 As DataTable = Nothing
        Dim SQL As String
        If Not ValidID(payid) Then
            MyMsgBox("Invalid PayrollID to print.", "Automation", False, "")
            Exit Sub
        End If
        CurrentReportTitle = "Pay advice"
        SQL = "Select * from (Payments INNER JOIN Employees ON Payments.EmployeeID = Employees.EmployeeID) LEFT JOIN MediaTypes ON Payments.MediaTypeID = MediaTypes.MediaTypeID WHERE PaymentID = " & payid
        If Not MySQLQuickQuery(SQL, DT, False) Then
            MyMsgBox("Unable to find payroll record.", "Automation", False, "")
            Exit Sub
        End If
        ' Row 0 is read without a count check, so a successful query is relied on to return at
        ' least one row.
        Dim PayrollR As DataRow = DT.Rows.Item(0)
        If InitReport({"56_PayAdvice", "56_PayItems"}, False, True, "", "") Then
            Dim IncomeT As DataTable = GetReportDataTable("56_PayAdvice")
            Dim PayItemsT As DataTable = GetReportDataTable("56_PayItems")
            Dim NewRow As DataRow = IncomeT.NewRow
            NewRow.Item("EmployerDetails") = Sitename & vbNewLine & GetSiteDetails(True, False, True)
            NewRow.Item("EmployeeDetails") = GetEmployeeDetails(PayrollR, True) & vbNewLine
            NewRow.Item("HourlyRate") = PayrollR.Item("EHourlyRate")
            NewRow.Item("DH") = PayrollR.Item("DH")
            NewRow.Item("PaymentDate") = GetDateStringFromMyDate(PayrollR.Item("PaymentDate"))
            NewRow.Item("Period") = GetDateStringFromMyDate(PayrollR.Item("PFromDate")) & " to " & GetDateStringFromMyDate(PayrollR.Item("PToDate"))
            NewRow.Item("EType") = PayrollR.Item("EType")
            ' The class is appended after " / " and the combined text is cut to 50 characters, for
            ' example "Casual / Level 2".
            If PayrollR.Item("EClass") <> "" Then
                NewRow.Item("EType") = Microsoft.VisualBasic.Left(NewRow.Item("EType") & " / " & PayrollR.Item("EClass"), 50)
            End If
            ' The LEFT JOIN can leave MediaType null, and prefixing "" turns that into text before
            ' the record number is appended and the result cut to 100 characters.
            NewRow.Item("MediaType") = "" & PayrollR.Item("MediaType")
            If PayrollR.Item("Record") <> "" Then
                NewRow.Item("MediaType") = Microsoft.VisualBasic.Left(NewRow.Item("MediaType") & " / " & PayrollR.Item("Record"), 100)
            End If
            NewRow.Item("PeriodGross") = PayrollR.Item("Gross")
            NewRow.Item("PeriodTax") = PayrollR.Item("Tax")
            NewRow.Item("PeriodOther") = PayrollR.Item("Other")
            NewRow.Item("PeriodNet") = PayrollR.Item("PaymentAmount")
            NewRow.Item("PeriodSuper") = PayrollR.Item("Super")
            NewRow.Item("PeriodHoliday") = PayrollR.Item("HolAcc")
            NewRow.Item("CurrentHoliday") = PayrollR.Item("HolDays")
            NewRow.Item("Comments") = Microsoft.VisualBasic.Left(PayrollR.Item("Comments"), 250)
            ' Fund fields start empty so they still hold a value when either fund lookup below
            ' finds nothing.
            NewRow.Item("PeriodSuperFund") = ""
            NewRow.Item("PeriodSuperAccount") = ""
            NewRow.Item("PeriodSuperFund2") = ""
            NewRow.Item("PeriodSuperAccount2") = ""
            ' The first lookup follows the employee's EmployerFundID and fills the plain fund
            ' fields. The second follows EmployeeFundID and fills the fields ending in 2.
            SQL = "Select Funds.* from Employees INNER JOIN Funds ON Employees.EmployerFundID = Funds.FundID WHERE Employees.EmployeeID = " & PayrollR.Item("EmployeeID")
            If MySQLQuickQuery(SQL, DT2, False) Then
                NewRow.Item("PeriodSuperFund") = Microsoft.VisualBasic.Left("" & DT2.Rows.Item(0).Item("Fund"), 50)
                NewRow.Item("PeriodSuperAccount") = Microsoft.VisualBasic.Left("" & DT2.Rows.Item(0).Item("MemberNo"), 50)
            End If
            CleanupDT(DT2)
            SQL = "Select Funds.* from Employees INNER JOIN Funds ON Employees.EmployeeFundID = Funds.FundID WHERE Employees.EmployeeID = " & PayrollR.Item("EmployeeID")
            If MySQLQuickQuery(SQL, DT2, False) Then
                NewRow.Item("PeriodSuperFund2") = Microsoft.VisualBasic.Left("" & DT2.Rows.Item(0).Item("Fund"), 50)
                NewRow.Item("PeriodSuperAccount2") = Microsoft.VisualBasic.Left("" & DT2.Rows.Item(0).Item("MemberNo"), 50)
            End If
            CleanupDT(DT2)
            ' Year-to-date sums cover payments from the tax-year start that GetTaxYear derives
            ' from this payment's date, up to and including this payment's date. Later payments
            ' are excluded, and other payments on the same date are counted.
            SQL = "Select Sum(Super) AS `SSuper`,Sum(Gross) AS `SGross`,Sum(Tax) AS `STax`,Sum(Other) AS `SOther`,Sum(PaymentAmount) AS `SNet` FROM Payments WHERE EmployeeID = " & PayrollR.Item("EmployeeID") & " AND PaymentDate >= " & GetTaxYear(GetDateFromMyDate(PayrollR.Item("PaymentDate"), "")) & " AND PaymentDate <= " & PayrollR.Item("PaymentDate")
            If MySQLQuickQuery(SQL, DT2, False) Then
                NewRow.Item("YTDGross") = GetCurrency(DT2.Rows.Item(0).Item("SGross"))
                NewRow.Item("YTDTax") = GetCurrency(DT2.Rows.Item(0).Item("STax"))
                NewRow.Item("YTDOther") = GetCurrency(DT2.Rows.Item(0).Item("SOther"))
                NewRow.Item("YTDNet") = GetCurrency(DT2.Rows.Item(0).Item("SNet"))
                NewRow.Item("YTDSuper") = GetCurrency(DT2.Rows.Item(0).Item("SSuper"))
            End If
            CleanupDT(DT2)
            ' The second super figure is not a column of Payments. It is summed from this
            ' payment's PayrollItems of type PR_Super2, and then over the same tax-year range for
            ' the YTD value.
            SQL = "Select Sum(Total) AS `SSuper` FROM PayrollItems WHERE PaymentID = " & payid & " AND PayTypeID = " & PR_Super2
            If MySQLQuickQuery(SQL, DT2, False) Then
                NewRow.Item("PeriodSuper2") = GetCurrency(DT2.Rows.Item(0).Item("SSuper"))
            End If
            CleanupDT(DT2)
            SQL = "Select Sum(Total) AS `SSuper` FROM Payments INNER JOIN PayrollItems ON Payments.PaymentID = PayrollItems.PaymentID WHERE EmployeeID = " & PayrollR.Item("EmployeeID") & " AND PaymentDate >= " & GetTaxYear(GetDateFromMyDate(PayrollR.Item("PaymentDate"), "")) & " AND PaymentDate <= " & PayrollR.Item("PaymentDate") & " AND PayTypeID = " & PR_Super2
            If MySQLQuickQuery(SQL, DT2, False) Then
                NewRow.Item("YTDSuper2") = GetCurrency(DT2.Rows.Item(0).Item("SSuper"))
            End If
            CleanupDT(DT2)
            ' The holiday balance starts from this payment's HolDays and subtracts the net accrual
            ' of every later payment. For example, HolDays 10 with later payments accruing 3 and
            ' paying 1 gives 10 - (3 - 1) = 8.
            SQL = "Select Sum(HolAcc-HolPaid) AS `SHol` FROM Payments WHERE EmployeeID = " & PayrollR.Item("EmployeeID") & " AND PaymentDate > " & PayrollR.Item("PaymentDate")
            If MySQLQuickQuery(SQL, DT2, False) Then
                NewRow.Item("CurrentHoliday") -= GetCurrency(DT2.Rows.Item(0).Item("SHol"))
            End If
            CleanupDT(DT2)
            ' The super due-date block runs only when both a SuperPayDate and a frequency are
            ' configured. "Quarterly" steps 3 months, and any other value steps 1 month.
            If (SuperPayDate <> 0) And (SuperPayFreq <> "") Then
                Dim SP1 As Integer, SP2 As Integer
                Dim SD1 As Date, CD As Date
                Dim M As Integer
                If SuperPayFreq = "Quarterly" Then M = 3 Else M = 1
                SD1 = GetDateFromMyDate(SuperPayDate, "")
                CD = GetDateFromMyDate(PayrollR.Item("PaymentDate"), "")
                If IsDate(SD1) And IsDate(CD) Then
                    ' The configured anchor keeps its day and month but takes the payment's year.
                    ' Quarterly example: anchor 28 Jan, payment 15 May, so SD1 starts at 28 Jan.
                    SD1 = CDate(SD1.ToString("dd MMM ") & Year(CD))
                    ' Stepping back until SD1 is before the payment date handles anchors falling
                    ' later in the year. An anchor equal to the payment date is also pushed back
                    ' one period.
                    While SD1 >= CD
                        SD1 = DateAdd(DateInterval.Month, -M, SD1)
                    End While
                    ' This moves forward to the last period boundary before the payment. In the
                    ' example, 28 Apr is still before 15 May but 28 Jul is not, so SP1 becomes 28
                    ' Apr.
                    While DateAdd("m", M, SD1) < CD
                        SD1 = DateAdd("m", M, SD1)
                    End While
                    SP1 = GetMyDateFromDate(SD1)
                    ' One more step lands on the first boundary on or after the payment date,
                    ' which is 28 Jul in the example. A payment made exactly on a boundary gets
                    ' that same day as its due date.
                    While SD1 < CD
                        SD1 = DateAdd("m", M, SD1)
                    End While
                    SP2 = GetMyDateFromDate(SD1)
                    NewRow.Item("SuperPayDate") = GetDateStringFromMyDate(SP2)
                    NewRow.Item("SuperPayDate2") = GetDateStringFromMyDate(SP2)
                    ' The amounts due at the next super date sum payments after SP1 through this
                    ' payment's date, which is 28 Apr to 15 May inclusive in the example. The
                    ' PR_Super2 items are summed over the same window.
                    SQL = "Select Sum(Super) AS `SSuper` FROM Payments WHERE EmployeeID = " & PayrollR.Item("EmployeeID") & " AND PaymentDate > " & SP1 & " AND PaymentDate <= " & PayrollR.Item("PaymentDate")
                    If MySQLQuickQuery(SQL, DT2, False) Then
                        NewRow.Item("SuperPayAmount") = GetCurrency(DT2.Rows.Item(0).Item("SSuper"))
                    End If
                    CleanupDT(DT2)
                    SQL = "Select Sum(Total) AS `SSuper` FROM Payments INNER JOIN PayrollItems ON Payments.PaymentID = PayrollItems.PaymentID WHERE EmployeeID = " & PayrollR.Item("EmployeeID") & " AND PaymentDate > " & SP1 & " AND PaymentDate <= " & PayrollR.Item("PaymentDate") & " AND PayTypeID = " & PR_Super2
                    If MySQLQuickQuery(SQL, DT2, False) Then
                        NewRow.Item("SuperPayAmount2") = GetCurrency(DT2.Rows.Item(0).Item("SSuper"))
                    End If
                    CleanupDT(DT2)
                End If
            End If
            ' The header row is added only after every optional lookup has had its chance to fill
            ' fields. Fields whose lookup failed are left unset.
            IncomeT.Rows.Add(NewRow)
            SQL = "Select * from (PayrollItems INNER JOIN PayTypes ON PayrollItems.PayTypeID = PayTypes.PayTypeID) WHERE PaymentID = " & payid
            If MySQLQuickQuery(SQL, DT2, False) Then
                For PayItemR = 0 To DT2.Rows.Count - 1
                    Dim PayItemRecord As DataRow = DT2.Rows.Item(PayItemR)
                    ' Items of type PR_Super are left out of the item list.
                    If Not PayItemRecord.Item("PayTypeID") = PR_Super Then
                        Dim PayItemsR As DataRow = PayItemsT.NewRow
                        ' The Deduction flag is tested first, so a deduction line of type 12, 14
                        ' or 30 still goes under Deductions. Only non-deduction lines of those
                        ' three types are grouped as Allowances.
                        If CBool(PayItemRecord.Item("Deduction")) Then
                            PayItemsR.Item("Group") = "Deductions"
                        ElseIf (PayItemRecord.Item("PayTypeID") = 12) Or (PayItemRecord.Item("PayTypeID") = 14) Or (PayItemRecord.Item("PayTypeID") = 30) Then
                            PayItemsR.Item("Group") = "Allowances"
                        Else
                            PayItemsR.Item("Group") = "Payments"
                        End If
                        PayItemsR.Item("Type") = PayItemRecord.Item("PayType")
                        PayItemsR.Item("Qty") = PayItemRecord.Item("Quantity")
                        PayItemsR.Item("Rate") = PayItemRecord.Item("Rate")
                        PayItemsR.Item("Total") = PayItemRecord.Item("Total")
                        PayItemsT.Rows.Add(PayItemsR)
                    End If
                Next
            End If
            CleanupDT(DT2)
            ' This runs only after both tables are filled, and ShowReport comes after it.
            UpdateReportDatabases()
            Dim Options As New ReportOptionsType
            Options.PDFFile = PDFFile
            Options.PrintOnly = PrintOnly
            Options.BlankDesc = True
            ShowReport(Options, False)
        End If
    End Sub

    ''' <summary>
    ''' Builds a remittance for one supplier payment, listing the orders and journal entries it was
    ''' allocated to. There is no id check here. If the payment lookup fails, the header table stays
    ''' empty but the item queries still run and the report is still shown.
    ''' </summary>
    Public Sub DoSupplierRemittance(ByVal PaymentID As Integer, Optional ByVal PDFFile As String = "", Optional ByVal PrintOnly As Boolean = False)
        Dim DT As DataTable = Nothing
        CurrentReportTitle = "Supplier remittance"
        If InitReport({"89_SupplierRemittance", "89_SupplierRemittanceItems"}, False, True, "", "") Then
            Dim IncomeT As DataTable = GetReportDataTable("89_SupplierRemittance")
            Dim PayItemsT As DataTable = GetReportDataTable("89_SupplierRemittanceItems")
            Dim SQL As String = "Select * from (Payments INNER JOIN Suppliers ON Payments.SupplierID = Suppliers.SupplierID) LEFT JOIN MediaTypes ON Payments.MediaTypeID = MediaTypes.MediaTypeID WHERE PaymentID = " & PaymentID
            If MySQLQuickQuery(SQL, DT, False) Then
                Dim PaymentR As DataRow = DT.Rows.Item(0)
                Dim NewRow As DataRow = IncomeT.NewRow
                NewRow.Item("Supplier") = PaymentR.Item("FullSupplier")
                ' The last argument is the negation of the payment's UseAddress flag.
                NewRow.Item("SupplierDetails") = GetSupplierDetails(PaymentR, True, True, False, Not GetBoolean(PaymentR.Item("UseAddress")))
                Dim S As String = ""
                ' Phone and fax are gathered into one string with "Tel: " and "Fax: " prefixes.
                ' That string is stored separately from the main supplier details.
                AddToString(PaymentR.Item("Phone"), S, "Tel: ", 0, False, 0, 0, 0)
                AddToString(PaymentR.Item("Fax"), S, "Fax: ", 3, False, 0, 0, 0)
                NewRow.Item("SupplierDetails2") = S
                NewRow.Item("AccountNumber") = PaymentR.Item("AccountNumber")
                NewRow.Item("Site") = Sitename
                NewRow.Item("SiteDetails") = GetSiteDetails(True, True, True)
                NewRow.Item("PaymentAmount") = PaymentR.Item("PaymentAmount")
                NewRow.Item("PaymentDate") = GetDateStringFromMyDate(PaymentR.Item("PaymentDate"))
                NewRow.Item("PaymentMedia") = "" & PaymentR.Item("MediaType")
                NewRow.Item("PaymentRecord") = PaymentR.Item("Record")
                NewRow.Item("CurrentBalance") = PaymentR.Item("CurrentBalance")
                IncomeT.Rows.Add(NewRow)
            End If
            CleanupDT(DT)
            ' Returns each order linked through PayAlloc to this payment, with its allocated
            ' Amount. Rows are ordered by order date, then by POID descending.
            SQL = "Select DISTINCT POs.POID,POType,PODate,PORef,POTotalInc,Paid,POTotalInc - Paid AS `Balance`,Amount From POs INNER JOIN PayAlloc ON POs.POID = PayAlloc.POID WHERE PaymentID = " & PaymentID & " ORDER BY PODate,POs.POID DESC"
            If MySQLQuickQuery(SQL, DT, False) Then
                For DTR = 0 To DT.Rows.Count - 1
                    Dim DTRecord As DataRow = DT.Rows.Item(DTR)
                    Dim NewRow As DataRow = PayItemsT.NewRow
                    NewRow.Item("PODate") = GetDateStringFromMyDate(DTRecord.Item("PODate"))
                    NewRow.Item("PORef") = DTRecord.Item("PORef")
                    ' Orders of type "B" keep their signs and every other type is negated. Paid is
                    ' treated as including this allocation. For example, total 500, Paid 300 and
                    ' Amount 200 give PrePaid 100 and Paid 200, while a non-"B" order shows -500,
                    ' -100 and -200.
                    If DTRecord.Item("POType") = "B" Then
                        NewRow.Item("Value") = DTRecord.Item("POTotalInc")
                        NewRow.Item("PrePaid") = DTRecord.Item("Paid") - DTRecord.Item("Amount")
                        NewRow.Item("Paid") = DTRecord.Item("Amount")
                    Else
                        NewRow.Item("Value") = -DTRecord.Item("POTotalInc")
                        NewRow.Item("PrePaid") = -(DTRecord.Item("Paid") - DTRecord.Item("Amount"))
                        NewRow.Item("Paid") = -DTRecord.Item("Amount")
                    End If
                    PayItemsT.Rows.Add(NewRow)
                Next
            End If
            CleanupDT(DT)
            ' Journal entries allocated to this payment go into the same item table. They reuse
            ' the PODate and PORef columns, with the reference prefixed "Journal ", and leave
            ' PrePaid unset.
            SQL = "Select DISTINCT JEs.JEID,TransAmount,TransDate,TransRef,Amt,Paid,Amt - Paid AS `Balance` FROM (JEs INNER JOIN Transactions ON JEs.TransactionID = Transactions.TransactionID) INNER JOIN PayAlloc ON JEs.JEID = PayAlloc.JEID WHERE PayAlloc.PaymentID = " & PaymentID & " ORDER BY TransDate,JEs.JEID DESC"
            If MySQLQuickQuery(SQL, DT, False) Then
                For DTR = 0 To DT.Rows.Count - 1
                    Dim DTRecord As DataRow = DT.Rows.Item(DTR)
                    Dim NewRow As DataRow = PayItemsT.NewRow
                    NewRow.Item("PODate") = GetDateStringFromMyDate(DTRecord.Item("TransDate"))
                    NewRow.Item("PORef") = "Journal " & DTRecord.Item("TransRef")
                    ' The sign follows the transaction: a negative TransAmount negates both the
                    ' entry amount and its paid amount.
                    If DTRecord.Item("TransAmount") < 0 Then
                        NewRow.Item("Value") = -DTRecord.Item("Amt")
                        NewRow.Item("Paid") = -DTRecord.Item("Paid")
                    Else
                        NewRow.Item("Value") = DTRecord.Item("Amt")
                        NewRow.Item("Paid") = DTRecord.Item("Paid")
                    End If
                    PayItemsT.Rows.Add(NewRow)
                Next
            End If
            CleanupDT(DT)
            UpdateReportDatabases()
            Dim Options As New ReportOptionsType
            Options.PDFFile = PDFFile
            Options.PrintOnly = PrintOnly
            Options.BlankDesc = True
            ShowReport(Options, False)
        End If
    End Sub

    ''' <summary>
    ''' Returns true when the Jobs row for JobID exists with HaveDiag set to true, as reported by
    ''' MySQLCheckQuery for this query.
    ''' </summary>
    Public Function CheckHaveDiag(ByVal JobID As Integer) As Boolean
        CheckHaveDiag = MySQLCheckQuery("Select HaveDiag from Jobs WHERE JobID = " & JobID & " AND HaveDiag = True", False)
    End Function
End Module
