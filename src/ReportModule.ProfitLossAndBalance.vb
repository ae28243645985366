' Builds three financial reports from the Transactions and Accounts tables: transactions by
' account, profit and loss, and balance sheet. It also holds small text helpers for make/model
' strings and RTF formatting. Each report Sub runs in two calls. Phase 1 only sets up the criteria
' and returns. A later call runs InitReport, fills the report DataTables from summed MySQL
' queries, then calls UpdateReportDatabases and ShowReport. The balance report calls
' CalcProfitLoss twice, once for earlier years and once for the current financial year. LimitRTF
' calls GetRTF repeatedly, shortening the source text until the formatted result fits.
Imports Automation.Glob

Partial Module ReportModule

#Region "Financial Reports"

    Sub DoTransactionAccountReport(Phase As Integer)

        ' Phase 1 only asks for the date range, accounts and transaction types. Any other phase
        ' builds the report from those choices.
        If Phase = 1 Then
            GetReportCriteria(New List(Of String) From {"DateRange", "Accounts", "TransTypes"})
            Exit Sub
        End If

        Dim RS As DataTable = Nothing
        Dim RS2 As DataTable = Nothing

        If Not InitReport({"24_TransAccount"}, False) Then Exit Sub

        Dim RSReport = GetReportDataTable("24_TransAccount")

        ' Fetches only accrual transactions inside the report range. OtherID is left-joined to
        ' both Clients and Suppliers, and OtherType below decides which of the two joined names
        ' applies.
        If MySQLQuickQuery("SELECT AccountID,Account,AccountNo,BaseID,TransDate,TransType,TransRef,TransAmount,OtherType,ClientCompany,FirstName,Gender,Supplier,ReconcileID FROM ((Transactions INNER JOIN Accounts ON Transactions.TransAccID = Accounts.AccountID) LEFT JOIN Clients ON Clients.ClientID = Transactions.OtherID) LEFT JOIN Suppliers ON Suppliers.SupplierID = Transactions.OtherID WHERE TransDate >= " & ReportSD & " AND TransDate <= " & ReportED & " AND IsAccrual = TRUE", RS) Then

            For rowIdx As Integer = 0 To RS.Rows.Count - 1
                Dim R = RS.Rows(rowIdx)

                ' The account and transaction type filters are applied here, row by row, not in
                ' the SQL.
                If Not (HaveSelectedAccount(R("AccountID")) And HaveSelectedTransType(R("TransType"))) Then Continue For

                ' Report rows are keyed on the BaseID and AccountID pair. A repeat of the pair is
                ' merged into the existing row further down; for example, two lines of BaseID 5 on
                ' account 3 for 100 and 50 give one row of 150.
                Dim RD As DataRow = FindDataRow(RSReport, "BaseID", R("BaseID"), "AccountID", R("AccountID"))

                If RD Is Nothing Then

                    ' BaseID -1 marks the account's opening-balance row. It is created once, just
                    ' before the account's first transaction row, so each listed account gets
                    ' exactly one.
                    RD = FindDataRow(RSReport, "BaseID", -1, "AccountID", R("AccountID"))
                    If RD Is Nothing Then

                        ' The opening amount is the sum of accrual transactions on this account
                        ' dated before the report start. If the query fails, no opening row is
                        ' added.
                        If MySQLQuickQuery("SELECT Sum(TransAmount) AS `Opening` FROM Transactions WHERE TransAccID = " & R("AccountID") & " AND TransDate < " & ReportSD & " AND IsAccrual = True", RS2) Then
                            RD = RSReport.NewRow
                            RD("BaseID") = -1
                            RD("AccountID") = R("AccountID")
                            RD("DateValue") = -1
                            RD("TransDate") = "Opening"
                            RD("TransType") = ""
                            RD("TransRef") = ""
                            RD("TransAmount") = 0 + GetCurrency(RS2.Rows(0)("Opening"))
                            RD("TransAccount") = Left("" & R("Account"), 100)
                            RD("AccountNo") = Left("" & R("AccountNo"), 50)
                            RSReport.Rows.Add(RD)
                        End If
                        CleanupDT(RS2)
                    End If

                    RD = RSReport.NewRow
                    RD("BaseID") = R("BaseID")
                    RD("AccountID") = R("AccountID")
                    RD("DateValue") = R("TransDate")
                    RD("TransDate") = GetDateStringFromMyDate(R("TransDate"))
                    RD("TransType") = GetTransactionTypeString(R("TransType"))
                    RD("TransRef") = Left("" & R("TransRef"), 50)
                    RD("TransAmount") = R("TransAmount")
                    RD("TransAccount") = Left("" & R("Account"), 100)
                    RD("AccountNo") = Left("" & R("AccountNo"), 50)

                    ' Who is filled only for client (C) or supplier (S) transactions in either
                    ' case. Any other OtherType leaves it unset.
                    Select Case R("OtherType")
                        Case "C", "c"
                            RD("Who") = Left(GetClientDetails(R), 100)
                        Case "S", "s"
                            RD("Who") = Left("" & R("Supplier"), 100)
                    End Select

                    If ValidID(R("ReconcileID")) Then RD("Reconciled") = "Y"
                    RD("Memo") = Left(GetTransactionMemo(R("TransType"), R("BaseID")), 250)

                    RSReport.Rows.Add(RD)

                Else

                    ' The merge path only adds the amount; the other columns keep the values from
                    ' the first transaction of the pair.
                    RD("TransAmount") += R("TransAmount")

                End If

            Next

        End If

        CleanupDT(RS)

        UpdateReportDatabases()

        ShowReport()

    End Sub

    ''' <summary>
    ''' Returns the parent account's name when SubOfID is a valid ID, or the account's own name
    ''' otherwise. It returns "???" when the parent lookup query fails.
    ''' </summary>
    Function GetParentAccount(RS As DataRow) As String

        Dim RSAdd As DataTable = Nothing
        GetParentAccount = ""

        If ValidID(RS("SubOfID")) Then

            If MySQLQuickQuery("Select * from Accounts WHERE AccountID = " & RS("SubOfID"), RSAdd) Then
                GetParentAccount = RSAdd.Rows(0)("Account")
            Else
                GetParentAccount = "???"
            End If

        Else
            GetParentAccount = RS("Account")
        End If

        CleanupDT(RSAdd)

    End Function

    ''' <summary>
    ''' True only for an account that neither has a parent nor is the parent of any account. This
    ''' costs one extra query for each top-level account.
    ''' </summary>
    Function SoloAccount(RS As DataRow) As Boolean

        If ValidID(RS("SubOfID")) Then

            SoloAccount = False

        ElseIf MySQLCheckQuery("Select * from Accounts WHERE SubOfID = " & RS("AccountID")) Then

            SoloAccount = False

        Else

            SoloAccount = True

        End If

    End Function

    Sub DoProfitLossReport(Phase As Integer)

        ' Phase 1 asks only for a date range and defaults the basis to accrual rather than cash.
        If Phase = 1 Then
            GetReportCriteria(New List(Of String) From {"DateRange"})
            ToggleReportCriteria("BasisAccrual", True)
            ToggleReportCriteria("BasisCash", False)
            Exit Sub
        End If

        Dim RS As DataTable = Nothing

        If Not InitReport({"25_ProfitLossMain", "25_ProfitLossIncome", "25_ProfitLossExpenses", "25_ProfitLossCOGS"}, False) Then Exit Sub

        Dim RSMainReport As DataTable = GetReportDataTable("25_ProfitLossMain")
        Dim RSIncomeReport As DataTable = GetReportDataTable("25_ProfitLossIncome")
        Dim RSExpenseReport As DataTable = GetReportDataTable("25_ProfitLossExpenses")
        Dim RSCOGSReport As DataTable = GetReportDataTable("25_ProfitLossCOGS")

        Dim Income As Decimal
        Dim COGS As Decimal
        Dim Expenses As Decimal

        ' Sums TransAmount per account for account types 8 to 12, within the range and under the
        ' chosen basis.
        If MySQLQuickQuery("Select Accounts.AccountID,Accounts.SubOfID,Accounts.Account,Accounts.FullAccount,Accounts.AccountNo,Accounts.AccountTypeID,Sum(TransAmount) AS `Amt` " & "FROM Transactions INNER JOIN Accounts ON Transactions.TransAccID = Accounts.AccountID " & "WHERE " & BasisCondition & " AND TransDate >= " & ReportSD & " AND TransDate <= " & ReportED & " AND AccountTypeID >= 8 AND AccountTypeID <= 12 " & "GROUP BY Accounts.AccountID,Accounts.SubOfID,Accounts.Account,Accounts.FullAccount,Accounts.AccountNo,Accounts.AccountTypeID", RS) Then

            For rowIdx As Integer = 0 To RS.Rows.Count - 1

                Dim R = RS.Rows(rowIdx)

                ' Accounts whose period total nets to zero get no detail row.
                If R("Amt") = 0 Then Continue For

                ' Types 8 and 11 keep their stored sign as income. Types 10 and 12 (expenses) and
                ' 9 (COGS) are negated, so an Amt of -300 on a type 10 account adds 300 to
                ' Expenses and shows as 300.
                Select Case R("AccountTypeID")

                    Case 8, 11
                        Income += R("Amt")

                        Dim RD As DataRow = RSIncomeReport.NewRow
                        RD("Account") = R("FullAccount")
                        RD("AccountNo") = R("AccountNo")
                        If R("AccountTypeID") = 8 Then
                            RD("Grouping") = "Sales"
                        Else
                            RD("Grouping") = "Other Income"
                        End If
                        RD("Amount") = R("Amt")
                        RSIncomeReport.Rows.Add(RD)

                    Case 10, 12
                        Expenses -= R("Amt")

                        Dim RD As DataRow = RSExpenseReport.NewRow
                        RD("Account") = R("FullAccount")
                        RD("AccountNo") = R("AccountNo")

                        ' A solo account is grouped by its own type. A parent or child account is
                        ' grouped under the top-level parent's name.
                        If SoloAccount(R) Then

                            If R("AccountTypeID") = 10 Then
                                RD("Grouping") = "Expenses"
                            Else
                                RD("Grouping") = "ZZZOther Expenses"
                            End If

                        Else

                            Dim S = GetParentAccount(R)
                            ' A solo type 12 account and a child of "Other Expenses" both end up
                            ' in the same "ZZZOther Expenses" group.
                            If S = "Other Expenses" Then S = "ZZZ" & S
                            RD("Grouping") = S

                        End If

                        RD("Sub") = R("Account")
                        RD("Amount") = -R("Amt")
                        RSExpenseReport.Rows.Add(RD)

                    Case 9
                        COGS -= R("Amt")

                        Dim RD As DataRow = RSCOGSReport.NewRow
                        RD("Account") = R("FullAccount")
                        RD("AccountNo") = R("AccountNo")
                        RD("Sub") = R("Account")
                        RD("Amount") = -R("Amt")
                        RSCOGSReport.Rows.Add(RD)

                End Select

            Next

        End If

        CleanupDT(RS)

        ' One summary row carries the three totals alongside the detail tables.
        Dim RM = RSMainReport.NewRow
        RM("TotalIncome") = Income
        RM("TotalExpenses") = Expenses
        RM("COGS") = COGS
        RSMainReport.Rows.Add(RM)

        UpdateReportDatabases()

        ShowReport()

    End Sub

    ''' <summary>
    ''' Returns Income - COGS - Expenses, using the same sign handling as DoProfitLossReport. d is a
    ''' date in the format GetDateFromMyDate reads. The result covers either the financial year
    ''' containing d, up to d, or everything before that year.
    ''' </summary>
    Private Function CalcProfitLoss(d As Integer, IsThisYear As Boolean) As Decimal
        Dim RS As DataTable = Nothing
        Dim Income As Decimal
        Dim COGS As Decimal
        Dim Expenses As Decimal

        Dim dte As Date
        Dim dte2 As Date
        Dim stPreDate As String
        Dim stPostDate As String
        Dim myPS As Integer
        Dim myPF As Integer

        ' Get the start of this period
        dte = GetDateFromMyDate(d)

        ' Get start of this financial year (inevitably 1st July)
        dte2 = GetDateFromMyDate(TaxYearDate)
        ' Only the day and month of TaxYearDate are used. They are joined with d's year below.
        stPreDate = dte2.ToString("dd MMM")  ' e.g., "01 Jul"
        stPostDate = " " & Year(dte).ToString() ' e.g.,  " 2010"

        ' Get the starting date of our time period
        dte2 = CDate(stPreDate & stPostDate)
        ' If that anniversary falls after d, the year started a year earlier. With TaxYearDate on
        ' 01 Jul and d on 15 Mar 2011, 01 Jul 2011 is later than d, so the start becomes 01 Jul
        ' 2010.
        If dte2 > dte Then
            dte2 = DateAdd("yyyy", -1, dte2)
        End If
        myPS = GetMyDateFromDate(dte2)

        ' Get the end of our time period
        myPF = d

        ' For previous years - prepare period start and end
        If Not IsThisYear Then
            ' For earlier years the range runs from UnlimitedStartDate to the day before the
            ' current year's start. In the example above that day is 30 Jun 2010.
            myPS = UnlimitedStartDate
            dte2 = DateAdd("d", -1, dte2)
            myPF = GetMyDateFromDate(dte2)
        End If

        If MySQLQuickQuery("Select Accounts.AccountTypeID,Sum(TransAmount) AS `Amt` from Transactions INNER JOIN " & "Accounts ON Transactions.TransAccID = Accounts.AccountID WHERE " & BasisCondition & " AND TransDate >= " & myPS & " AND TransDate <= " & myPF & " AND AccountTypeID >= 8 AND AccountTypeID <= 12 GROUP BY Accounts.AccountTypeID", RS) Then

            ' Sum profit&losses
            For rowIdx As Integer = 0 To RS.Rows.Count - 1
                Dim R = RS.Rows(rowIdx)

                Select Case R("AccountTypeID")
                    Case 8, 11
                        Income += R("Amt")
                    Case 10, 12
                        Expenses -= R("Amt")
                    Case 9
                        COGS -= R("Amt")
                End Select

            Next

        End If

        CalcProfitLoss = Income - COGS - Expenses

    End Function

    Sub DoBalanceReport(Phase As Integer)

        If Phase = 1 Then
            ' Phase 1 asks for a single as-at date and defaults the basis to accrual.
            GetReportCriteria(New List(Of String) From {"SingleDate"})
            ToggleReportCriteria("BasisAccrual", True)
            ToggleReportCriteria("BasisCash", False)
            Exit Sub
        End If

        Dim RS As DataTable = Nothing

        If Not InitReport({"26_Balance"}, False) Then Exit Sub

        Dim RSReport As DataTable = GetReportDataTable("26_Balance")

        Dim stGeneral As String
        Dim stSpecific As String
        Dim Balance As Decimal

        ' Totals every transaction up to the report date per account, grouped by the account
        ' type's name.
        If MySQLQuickQuery("Select Accounts.FullAccount,Accounts.AccountNo,AccountTypes.AccountType,Sum(TransAmount) AS `Amt` from (Transactions INNER JOIN Accounts ON Transactions.TransAccID = Accounts.AccountID) INNER JOIN AccountTypes ON Accounts.AccountTypeID = AccountTypes.AccountTypeID " & "WHERE " & BasisCondition & " <> 0 And TransDate <= " & ReportED & " GROUP BY Accounts.FullAccount,Accounts.AccountNo,AccountTypes.AccountType", RS) Then

            For rowIdx = 0 To RS.Rows.Count - 1

                Dim R = RS.Rows(rowIdx)

                stSpecific = R("AccountType")
                stGeneral = ""

                ' Bank is reported as Current Asset. Asset totals are negated, while liability and
                ' equity totals keep their sign. Any other account type, and any zero total,
                ' produces no row.
                If R("Amt") <> 0 Then
                    If stSpecific = "Bank" Then stSpecific = "Current Asset"
                    Select Case stSpecific
                        Case "Accounts Receivable", "Current Asset", "Other Current Asset", "Fixed Asset"
                            stGeneral = "ASSETS"
                            Balance = -R("Amt")
                        Case "Accounts Payable", "Credit Card", "Other Current Liability", "Equity", "Long Term Liability"
                            stGeneral = "LIABILITIES & EQUITY"
                            Balance = R("Amt")
                        Case Else
                            stGeneral = ""
                            stSpecific = ""
                    End Select
                End If

                If stGeneral <> "" Then
                    Dim RD = RSReport.NewRow
                    RD("GeneralType") = stGeneral
                    RD("SpecificType") = stSpecific
                    RD("Account") = R("FullAccount")
                    RD("AccountNo") = R("AccountNo")
                    RD("Amount") = Balance
                    RSReport.Rows.Add(RD)
                End If

            Next

        End If

        CleanupDT(RS)

        ' Check previous years' Profit or Loss
        Balance = CalcProfitLoss(ReportED, False)
        If Balance <> 0 Then
            Dim RD = FindDataRow(RSReport, "Account", "Retained Earnings")
            If RD Is Nothing Then
                RD = RSReport.NewRow
                RD("GeneralType") = "LIABILITIES & EQUITY"
                RD("SpecificType") = "Equity"
                RD("Account") = "Retained Earnings"
                RD("Amount") = 0
                RSReport.Rows.Add(RD)
            End If
            RD("Amount") += Balance
        End If

        ' Check this year's Profit or Loss
        Balance = CalcProfitLoss(ReportED, True)
        If Balance <> 0 Then
            Dim RD = RSReport.NewRow
            RD("GeneralType") = "LIABILITIES & EQUITY"
            RD("SpecificType") = "Equity"
            RD("Account") = "Net Profit"
            RD("Amount") = Balance
            RSReport.Rows.Add(RD)
        End If

        UpdateReportDatabases()

        ShowReport()

    End Sub

#End Region

#Region "Modules"

    Function GetMakeModel(RS As DataRow) As String

        GetMakeModel = ""

        ' Make is added first and Model is appended after it, both into the function's own result
        ' variable.
        AddToString(RS("Make"), GetMakeModel, "", 0, True, 0, 0, 0)
        AddToString(RS("Model"), GetMakeModel, "", 1, False, 0, 0, 0)

    End Function

#End Region

#Region "Pipes"

    Function GetRTF(R As String, Optional Fixed As Boolean = False, Optional Centre As Boolean = False) As String

        ' Empty input stays empty and non-RTF text is returned unchanged. Only real RTF is
        ' re-rendered through a RichTextBox.
        If R = "" Then
            GetRTF = ""
        ElseIf IsRTF(R) Then
            Using oRTB As New RichTextBox
                oRTB.Rtf = R
                ' Selecting all text applies one 9-point font to the whole document, Courier New
                ' when Fixed and Arial otherwise, replacing any mixed fonts. When Centre is set,
                ' the alignment is also centred.
                oRTB.SelectAll()
                If Fixed Then
                    oRTB.SelectionFont = New Drawing.Font("Courier New", 9)
                Else
                    oRTB.SelectionFont = New Drawing.Font("Arial", 9)
                End If
                If Centre Then oRTB.SelectionAlignment = HorizontalAlignment.Center
                GetRTF = oRTB.Rtf
            End Using
        Else
            GetRTF = R
        End If

    End Function

    Public Function LimitRTF(orig As String, Optional Fixed As Boolean = False, Optional Centre As Boolean = False, Optional LimitLength As Integer = 65000) As String

        Dim c = 0
        Dim s As String
        Dim p As Integer
        LimitRTF = ""

        If orig = "" Then
            LimitRTF = ""
            Exit Function
        End If

        ' The source text is trimmed, not the RTF output, because cutting RTF markup would leave
        ' it unreadable. Each pass re-renders the shortened source.
        Dim S2 = orig
        Do

            ' Get the rtf format for the input string
            s = GetRTF(S2, Fixed, Centre)

            ' If too long - cut it down - then cut rtf and try again
            If Len(s) > LimitLength Then
                ' The source is cut by the excess plus 200 characters. With a 65000 limit, a
                ' 70000-character RTF and a 68000-character source, c is 5200, so the source drops
                ' to 62800 and is rendered again.
                c = Len(s) - LimitLength + 200
                p = Len(S2) - c
                ' Once the source is cut to nothing, GetRTF returns an empty string, which ends
                ' the loop for any limit of zero or more.
                If p < 0 Then p = 0
                S2 = Left(S2, p)
            End If

        Loop Until Len(s) <= LimitLength

        LimitRTF = s

    End Function

#End Region

End Module
