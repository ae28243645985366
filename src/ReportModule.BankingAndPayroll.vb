' Builds the bank account and payroll reports. Each public Do...Report routine except
' DoReconcileReport runs in two phases: phase 1 only requests its criteria and returns, and a
' later call prepares the named report table with InitReport, queries MySQL, fills or totals rows,
' then calls CleanupDT, UpdateReportDatabases and ShowReport in that order. DoReconcileReport has
' no criteria phase and is driven by a reconciliation ID. Date, reconciled and hidden-employee
' filters are appended to the SQL text, while account and employee selection is checked row by row
' in code.
Imports Syncfusion.Licensing
Imports Syncfusion.Windows.Forms.Tools
Imports MySql.Data.MySqlClient
Imports System.Data.SQLite
Imports Stimulsoft
Imports Stimulsoft.Report
Imports Stimulsoft.Report.Export
Imports Stimulsoft.Report.Dialogs
Imports Automation.Glob.GlobModule
Imports Automation.Utils.UtilModule
Imports Automation.MySQLModule
Imports Automation.SelectionModule
Imports Automation.Archive.ArchiveModule
Imports Automation.BackupRestore.BackupModule
Imports Automation.SupplierInfo.SupplierInfoModule
Imports Automation.ClientInfo.ClientInfoModule
Imports Automation.EmployeeInfo.EmployeeInfoModule
Imports Automation.TransactionModule

Partial Module ReportModule


#Region "Bank Accounts"

    ''' <summary>
    ''' Lists transactions on accounts of type 1 or 2 in the report date range, optionally limited
    ''' to reconciled or unreconciled ones, sharing one row between transactions with the same
    ''' BaseID and account.
    ''' </summary>
    Public Sub DoBankTransactionReport(Phase As Integer)

        ' Phase 1 only gathers the date range, account selection and reconciled criteria; the
        ' report itself is built on a later call.
        If Phase = 1 Then
            GetReportCriteria(New List(Of String) From {"DateRange", "Accounts", "Reconciled"})
            Exit Sub
        End If


        Dim ReportDT As DataTable = Nothing

        ' If InitReport returns False nothing below runs, so no query is made and no report is
        ' shown.
        If InitReport({"30_TransAccount"}, False, True, "", "") Then

            Dim MyDT As DataTable = GetReportDataTable("30_TransAccount")

            ' With neither ReconciledYes nor ReconciledNo set, the string stays empty and both
            ' reconciled and unreconciled transactions are listed.
            Dim ReconciledCriteria As String = ""
            If HaveReportCriteria("ReconciledYes") Then
                ReconciledCriteria = " AND ReconcileID > 0"
            ElseIf HaveReportCriteria("ReconciledNo") Then
                ReconciledCriteria = " AND ReconcileID = 0"
            End If


            ' ReportSD and ReportED are concatenated unquoted into the SQL, so they must already
            ' be valid SQL values for TransDate. Transactions.OtherID is joined to both Clients
            ' and Suppliers, and OtherType later decides which joined columns are used.
            If MySQLQuickQuery("Select * from ((Transactions INNER JOIN Accounts ON Transactions.TransAccID = Accounts.AccountID) LEFT JOIN Clients ON Clients.ClientID = Transactions.OtherID) LEFT JOIN Suppliers ON Suppliers.SupplierID = Transactions.OtherID " &
                               "WHERE (AccountTypeID = 1 OR AccountTypeID = 2) AND " &
                               "TransDate >= " & ReportSD & " AND TransDate <= " & ReportED & ReconciledCriteria, ReportDT, False) Then

                For Each R As DataRow In ReportDT.Rows
                    Dim AccountID As Integer = R("AccountID")

                    ' Account selection is applied here rather than in SQL, so transactions on
                    ' unselected accounts are still fetched and then skipped.
                    If HaveSelectedAccount(AccountID) Then
                        Dim BaseID As Integer = R("BaseID")
                        Dim TAcc As String = R("FullAccount")

                        Dim NewRow As DataRow = Nothing
                        Dim Added As Boolean = False

                        ' FindDataRow is searched with BaseID and the account text; when it
                        ' returns a row, that row's fields are overwritten rather than summed and
                        ' it is not added again. For example, two transactions with BaseID 7 on
                        ' the same account end as one row holding the values of whichever was read
                        ' last.
                        NewRow = FindDataRow(MyDT, "BaseID", BaseID, "Account", TAcc, "", Nothing, "", Nothing)
                        If NewRow Is Nothing Then
                            NewRow = MyDT.NewRow
                            Added = True
                        End If

                        NewRow("BaseID") = BaseID
                        NewRow("Account") = TAcc

                        NewRow("TransDate") = GetDateStringFromMyDate(R("TransDate"))
                        NewRow("TransType") = GetTransactionTypeString(R("TransType"))
                        NewRow("TransRef") = R("TransRef")

                        ' Amounts on type 1 accounts have their sign flipped, so a stored
                        ' TransAmount of 50 shows as -50; type 2 amounts are shown as stored.
                        If R("AccountTypeID") = 1 Then
                            NewRow("TransAmount") = -R("TransAmount")
                        Else
                            NewRow("TransAmount") = R("TransAmount")
                        End If

                        ' Concatenating with an empty string gives text even when the joined
                        ' Supplier column is DBNull. Any other OtherType value leaves Who unset.
                        Select Case R("OtherType")
                            Case "S", "s"
                                NewRow("Who") = "" & R("Supplier")
                            Case "C", "c"
                                NewRow("Who") = GetClientDetails(R, False, False, 0, False, False)
                        End Select

                        ' The flag is only ever set, so a reused row already marked Y keeps it
                        ' even if a later transaction with the same BaseID is unreconciled.
                        If ValidID(R("ReconcileID")) Then
                            NewRow("Reconciled") = "Y"
                        End If

                        ' Only newly created rows are added; a reused row is already in MyDT and
                        ' was updated in place.
                        If Added Then MyDT.Rows.Add(NewRow)
                    End If

                Next

            End If


            CleanupDT(ReportDT)

            UpdateReportDatabases()

            ShowReport(Nothing, False)

        End If

    End Sub

    ''' <summary>
    ''' Lists each deposit in the date range with one row per linked payment, plus one row for any
    ''' non-zero adjustment; the deposit's date, account and total are repeated on every row.
    ''' </summary>
    Public Sub DoDepositDetailReport(Phase As Integer)

        If Phase = 1 Then
            GetReportCriteria(New List(Of String) From {"DateRange"})
            Exit Sub
        End If

        Dim ReportDT As DataTable = Nothing
        Dim ReportDT2 As DataTable = Nothing

        If InitReport({"32_Deposit"}, False, True, "", "") Then

            Dim MyDepositDT As DataTable = GetReportDataTable("32_Deposit")

            ' Deposits are joined to Accounts so each row carries the deposit account's
            ' FullAccount, copied into every detail row below.
            If MySQLQuickQuery("Select * from Deposits INNER JOIN Accounts ON Deposits.AccountID = Accounts.AccountID " &
                               "WHERE DepositDate >= " & ReportSD & " AND DepositDate <= " & ReportED, ReportDT, False) Then

                ' Each deposit's payments are fetched by a second query into ReportDT2. Its last
                ' join picks whichever of FromAccountID or AccountID is not Acc_UF, supplying the
                ' FullAccount shown for transfer rows.
                For Each R As DataRow In ReportDT.Rows

                    'Get From Payments
                    'Add Adjustment
                    If MySQLQuickQuery("Select Payments.ClientID,Payments.MediaTypeID,Payments.EmployeeID,Payments.SupplierID,ClientCompany,Clients.FirstName,Employees.ELastName,Employees.EFirstName,Clients.Gender,Supplier,FullAccount,MediaType,FromAccountID,Record,TransType,PaymentAmount,PaymentDate,Payments.PaymentID from (((((Payments INNER JOIN Transactions ON Payments.TransID1 = Transactions.TransactionID) LEFT JOIN Clients ON Payments.ClientID = Clients.ClientID) LEFT JOIN Suppliers ON Payments.SupplierID = Suppliers.SupplierID) LEFT JOIN Employees ON Payments.EmployeeID = Employees.EmployeeID) LEFT JOIN MediaTypes ON Payments.MediaTypeID = MediaTypes.MediaTypeID) LEFT JOIN Accounts ON ((Payments.FromAccountID <> " & Acc_UF & " AND Accounts.AccountID = Payments.FromAccountID) OR (Payments.AccountID <> " & Acc_UF & " AND Accounts.AccountID = Payments.AccountID))" &
                                   " WHERE DepositID = " & R("DepositID"), ReportDT2, False) Then


                        For Each RR As DataRow In ReportDT2.Rows

                            Dim TransType As String = ""

                            ' Decimal Nothing is zero; every branch that reaches the new row
                            ' assigns a value first.
                            Dim Amount As Decimal = Nothing

                            ' The first matching check wins: a client payment with MediaTypeID
                            ' other than -1 stays positive, a supplier or employee payment is
                            ' negated, and otherwise a positive FromAccountID marks a transfer. A
                            ' client payment with MediaTypeID -1 falls through to the later
                            ' checks, and a payment matching none of them is skipped by Continue
                            ' For.
                            If ValidID(RR("ClientID")) And RR("MediaTypeID") <> -1 Then
                                TransType = "1"
                                Amount = RR("PaymentAmount")
                            ElseIf ValidID(RR("SupplierID")) Then
                                TransType = "2"
                                Amount = - RR("PaymentAmount")
                            ElseIf ValidID(RR("EmployeeID")) Then
                                TransType = "3"
                                Amount = - RR("PaymentAmount")
                            ElseIf RR("FromAccountID") > 0 Then
                                TransType = "4"
                                ' A transfer from Acc_UF is negated and one from any other account
                                ' stays positive, so a 100 payment from Acc_UF shows as -100.
                                If RR("FromAccountID") = Acc_UF Then
                                    Amount = - RR("PaymentAmount")
                                Else
                                    Amount = RR("PaymentAmount")
                                End If
                            Else
                                Continue For
                            End If

                            Dim NewRow As DataRow = Nothing

                            NewRow = MyDepositDT.NewRow

                            ' DateID and OrderID join a date and an ID padded to eight digits, so
                            ' DepositID 42 gives the suffix .00000042 and rows with equal dates
                            ' compare by ID as text.
                            NewRow("DateID") = CStr(R("DepositDate") & "." & Format(R("DepositID"), "00000000"))
                            NewRow("DepositDate") = GetDateStringFromMyDate(R("DepositDate"))
                            NewRow("DepositAccount") = R("FullAccount")
                            NewRow("DepositAmount") = R("DepositAmount")


                            NewRow("OrderID") = CStr(RR("PaymentDate") & "." & Format(RR("PaymentID"), "00000000"))
                            NewRow("TheDate") = GetDateStringFromMyDate(RR("PaymentDate"))

                            ' TransType holds "1" to "4" from the branch chosen above and picks
                            ' which joined column is shown as Account.
                            Select Case TransType
                                Case 1
                                    NewRow("Account") = RR("ClientCompany")
                                Case 2
                                    NewRow("Account") = RR("Supplier")
                                Case 3
                                    NewRow("Account") = RR("ELastName") & ", " & RR("EFirstName")
                                Case 4
                                    NewRow("Account") = RR("FullAccount")
                            End Select

                            NewRow("Amount") = Amount

                            NewRow("Media") = RR("MediaType")
                            NewRow("TransRef") = RR("Record")
                            NewRow("TransType") = GetTransactionTypeString(RR("TransType"))

                            MyDepositDT.Rows.Add(NewRow)

                        Next

                    End If

                    ' The adjustment row follows the deposit's payment rows, with OrderID suffix
                    ' .00000000 and the deposit date as TheDate; Account, Media and TransRef are
                    ' left unset.
                    If R("Adjustment") <> 0 Then


                        Dim NewRow As DataRow = Nothing

                        NewRow = MyDepositDT.NewRow

                        NewRow("DateID") = CStr(R("DepositDate") & "." & Format(R("DepositID"), "00000000"))
                        NewRow("DepositDate") = GetDateStringFromMyDate(R("DepositDate"))
                        NewRow("DepositAccount") = R("FullAccount")
                        NewRow("DepositAmount") = R("DepositAmount")


                        NewRow("OrderID") = CStr(R("DepositDate") & "." & Format(0, "00000000"))
                        NewRow("TheDate") = GetDateStringFromMyDate(R("DepositDate"))
                        NewRow("TransType") = "Adjustment"

                        NewRow("Amount") = R("Adjustment")

                        MyDepositDT.Rows.Add(NewRow)

                    End If

                Next

            End If

            CleanupDT(ReportDT)

            UpdateReportDatabases()

            ShowReport(Nothing, False)

        End If

    End Sub

    ''' <summary>
    ''' Builds the report for reconciliation RID, listing the cleared transactions on its account
    ''' and, when IsLastReconcile(RID) is true, the still-unreconciled ones as well.
    ''' </summary>
    Public Sub DoReconcileReport(ByVal RID As Integer)

        Dim R1 As DataRow = Nothing

        Dim ReportDT As DataTable = Nothing

        Dim LastReconcile As Boolean = IsLastReconcile(RID)

        CurrentReportTitle = "Reconciliation Report"

        If InitReport({"33_Reconciliations"}, False, True, "", "") Then
            Dim MyReconciliationDT As DataTable = GetReportDataTable("33_Reconciliations")

            Dim ExtraCriteria = ""
            Dim ReportDescription As String = ""

            If MySQLQuickQuery("Select * from Reconciles INNER JOIN Accounts ON Reconciles.AccountID = Accounts.AccountID WHERE ReconcileID = " & RID, ReportDT, False) Then
                ' The first row is taken without a count check, so RID must match a Reconciles
                ' row; a successful query with no rows would make Rows(0) raise an exception.
                R1 = ReportDT.Rows(0)

                ' The description gathers the account, reconcile date and opening and closing
                ' balances, and reaches ShowReport as NewDescription.
                AddToString(R1("FullAccount"), ReportDescription, "Reconciliation for: ", 0, False, 0, 0, 0)
                AddToString(GetDateStringFromMyDate(R1("ReconcileDate")), ReportDescription, "On the date: ", 3, False, 0, 0, 0)

                AddToString(FormatCurrency(R1("OBal")), ReportDescription, "Opening balance: ", 0, True, 0, 0, 0)
                AddToString(FormatCurrency(R1("CBal")), ReportDescription, "Closing balance: ", 3, False, 0, 0, 0)

                ' Transactions with ReconcileID 0 are added only for the latest reconciliation, so
                ' an earlier one lists just its own cleared items.
                If LastReconcile Then
                    ExtraCriteria = " OR ReconcileID = 0"
                End If

                ' ReportDT is reused for this query. Only accrual transactions on the reconciled
                ' account are read, and rows whose TransRef is -SUMMARY- are excluded.
                If MySQLQuickQuery("Select Transactions.*,Supplier,ClientCompany,FirstName,Gender from ((Transactions INNER JOIN Accounts ON Transactions.TransAccID = Accounts.AccountID) " &
                                    "LEFT JOIN Clients ON Clients.ClientID = Transactions.OtherID) LEFT JOIN Suppliers ON Suppliers.SupplierID = Transactions.OtherID " &
                                    "WHERE (ReconcileID = " & RID & ExtraCriteria & ") AND Transactions.TransAccID = " & R1("AccountID") & " AND IsAccrual = True AND TransRef <> '-SUMMARY-'",
                                    ReportDT, False) Then

                    For Each RTrans As DataRow In ReportDT.Rows
                        Dim NewRow As DataRow = MyReconciliationDT.NewRow

                        ' MyDate keeps the raw stored date alongside the formatted TransDate
                        ' string.
                        NewRow("MyDate") = RTrans("TransDate")
                        NewRow("TransDate") = GetDateStringFromMyDate(RTrans("TransDate"))
                        NewRow("TransType") = GetTransactionTypeString(RTrans("TransType"))
                        NewRow("TransRef") = RTrans("TransRef")

                        Select Case RTrans("OtherType")
                            Case "S", "s"
                                NewRow("Who") = RTrans("Supplier")
                            Case "C", "c"
                                NewRow("Who") = GetClientDetails(RTrans, False, False, 0, False, False)
                        End Select

                        ' Both columns receive the negated TransAmount; ReconcileID 0 sends a row
                        ' to Uncleared and any other value to Cleared.
                        If RTrans("ReconcileID") = 0 Then
                            NewRow("Uncleared") = -RTrans("TransAmount")
                        Else
                            NewRow("Cleared") = -RTrans("TransAmount")
                        End If

                        NewRow("Memo") = GetTransactionMemo(RTrans("TransType"), RTrans("BaseID"))

                        MyReconciliationDT.Rows.Add(NewRow)

                    Next

                End If
            End If

            CleanupDT(ReportDT)

            UpdateReportDatabases()

            ShowReport(New ReportOptionsType With {
                       .NewDescription = ReportDescription}, False
                       )

        End If

    End Sub

#End Region

#Region "Payroll"

    ''' <summary>
    ''' Totals each selected employee's payments in the date range into one row per employee.
    ''' </summary>
    Public Sub DoPayrollSummaryReport(Phase As Integer)

        If Phase = 1 Then
            GetReportCriteria(New List(Of String) From {"DateRange", "Employees"})
            Exit Sub
        End If

        Dim ReportDT As DataTable = Nothing

        If InitReport({"34_PayrollSummary"}, False, True, "", "") Then

            Dim MyEmployeeDT As DataTable = GetReportDataTable("34_PayrollSummary")

            Dim EmployeeExtraCriteria As String = ""
            ' Hidden employees are excluded in SQL unless the EmployeesHidden criterion is set.
            If Not HaveReportCriteria("EmployeesHidden") Then EmployeeExtraCriteria = " AND Employees.Hidden = False"

            If MySQLQuickQuery("Select * from Payments INNER JOIN Employees ON Payments.EmployeeID = Employees.EmployeeID " &
                               "WHERE PaymentDate >= " & ReportSD & " AND PaymentDate <= " & ReportED & EmployeeExtraCriteria, ReportDT, False) Then

                For Each R As DataRow In ReportDT.Rows

                    Dim EmployeeID As Integer = R("EmployeeID")

                    If HaveSelectedEmployee(EmployeeID) Then

                        Dim EDetails As String = GetEmployeeDetails(R, False)

                        ' Rows are keyed on the text from GetEmployeeDetails, not on EmployeeID,
                        ' so two employees producing the same text would share one row.
                        Dim NewRow As DataRow = FindDataRow(MyEmployeeDT, "Employee", EDetails, "", Nothing, "", Nothing, "", Nothing)

                        ' A new row starts with every total at zero so the additions below begin
                        ' from a number instead of DBNull.
                        If NewRow Is Nothing Then
                            NewRow = MyEmployeeDT.NewRow
                            NewRow("Employee") = EDetails
                            NewRow("Gross") = 0
                            NewRow("Tax") = 0
                            NewRow("Other") = 0
                            NewRow("Net") = 0
                            NewRow("Super") = 0

                            MyEmployeeDT.Rows.Add(NewRow)
                        End If

                        ' Each payment adds to its employee's totals; payments with Gross 1000 and
                        ' 1200 give Gross 2200. Net is summed from PaymentAmount.
                        NewRow("Gross") += R("Gross")
                        NewRow("Tax") += R("Tax")
                        NewRow("Other") += R("Other")
                        NewRow("Net") += R("PaymentAmount")
                        NewRow("Super") += R("Super")
                    End If
                Next

            End If

            CleanupDT(ReportDT)

            UpdateReportDatabases()

            ShowReport(Nothing, False)

        End If

    End Sub

    ''' <summary>
    ''' Lists every payment to a selected employee in the date range, one row each, with its media
    ''' type and record reference.
    ''' </summary>
    Public Sub DoPayrollDetailReport(Phase As Integer)

        If Phase = 1 Then
            GetReportCriteria(New List(Of String) From {"DateRange", "Employees"})
            Exit Sub
        End If

        Dim ReportDT As DataTable = Nothing

        If InitReport({"35_PayrollDetail"}, False, True, "", "") Then

            Dim MyPayrollDT As DataTable = GetReportDataTable("35_PayrollDetail")

            Dim EmployeeExtraCriteria As String = ""
            If Not HaveReportCriteria("EmployeesHidden") Then EmployeeExtraCriteria = " AND Employees.Hidden = False"

            ' Unlike the summary query, this joins MediaTypes with an INNER JOIN, so a payment
            ' whose MediaTypeID has no MediaTypes row is missing here while still counted in the
            ' summary report.
            If MySQLQuickQuery("Select * from (Payments INNER JOIN Employees ON Payments.EmployeeID = Employees.EmployeeID) INNER JOIN MediaTypes ON Payments.MediaTypeID = MediaTypes.MediaTypeID " &
                               "WHERE PaymentDate >= " & ReportSD & " AND PaymentDate <= " & ReportED & EmployeeExtraCriteria, ReportDT, False) Then

                For Each R As DataRow In ReportDT.Rows

                    Dim EmployeeID As Integer = R("EmployeeID")

                    If HaveSelectedEmployee(EmployeeID) Then

                        ' Rows are never merged here, so each payment appears once even when
                        ' several share an employee and date.
                        Dim NewRow As DataRow = MyPayrollDT.NewRow

                        NewRow("Employee") = GetEmployeeDetails(R, False)

                        NewRow("PayDate") = GetDateStringFromMyDate(R("PaymentDate"))

                        NewRow("Gross") = R("Gross")

                        NewRow("Tax") = R("Tax")
                        NewRow("Other") = R("Other")
                        NewRow("Net") = R("PaymentAmount")

                        NewRow("Super") = R("Super")

                        NewRow("Media") = R("MediaType")

                    NewRow("Ref") = R("Record")

                    MyPayrollDT.Rows.Add(NewRow)

                    End If
                Next

            End If

            CleanupDT(ReportDT)

            UpdateReportDatabases()

            ShowReport(Nothing, False)

        End If

    End Sub


#End Region

End Module
