' Produces a monthly budget report, printed group certificates (one per employee), and an EMPDUPE
' text file, with a helper that spells numbers in words. DoBudgetReport fills two report tables.
' One header row holds the month labels and the monthly totals. Item rows hold one line per
' account, with actual accrual amounts and budget amounts per month. DoGroupCertificates and
' DoEMPDUPE both run in two calls: phase 1 only asks for a date range and employees, and a later
' call reads ReportSD, ReportED and the selected employees. Both apply the same gross and
' allowance adjustments from the GrossInc and ShowEmployeeSuper settings. NumberToWords turns
' digits of the tax withheld into the certificate's word fields.
Imports System.Data.SQLite
Imports MySql.Data.MySqlClient
Imports Stimulsoft.Report
Imports Stimulsoft.Report.Dictionary
Imports Stimulsoft.Report.Components
Imports System.Text.RegularExpressions
Imports Stimulsoft.Base
Imports System.Net.Mail
Imports Syncfusion.ExcelExport
Imports Syncfusion.XlsIO
Imports Syncfusion.Windows.Forms
Imports System.Net.Http.Headers
Imports System.ComponentModel.Design.ObjectSelectorEditor
Imports System.ComponentModel
Imports RtfPipe

Imports Stimulsoft.Blockly.Model
Imports TenTec.Windows.iGridLib
Imports System.Drawing.Printing

Partial Module ReportModule

    ''' <summary>
    ''' Startdate is in the integer date form that GetDateFromMyDate and GetMyDateFromDate convert.
    ''' Months sets how many month columns are filled. Actual decides whether accrual transactions
    ''' are read as well as budget figures.
    ''' </summary>
    Public Sub DoBudgetReport(ByVal Startdate As Integer, ByVal months As Integer, ByVal actual As Boolean)
        ' We treat Budget and Accrual base accounting reports differently because the Budget is always accrual based
        ' (because by its nature anything budgetted is related to an obligation/liability you make to a third party)

        Dim sq As String = ""
        Dim dt As DataTable = Nothing

        CurrentReportTitle = "Budget"

        ' Both report tables must be prepared by InitReport before GetReportDataTable can return
        ' them. If InitReport fails, nothing is queried or shown.
        If (InitReport({"102_BudgetMain", "102_BudgetItems"}, False, True)) Then
            Dim rb As DataTable = GetReportDataTable("102_BudgetMain")
            Dim rs As DataTable = GetReportDataTable("102_BudgetItems")
            Dim start As Integer = 0
            ' R is the single header row. It is added to rb before its totals are known, and the
            ' loop below writes the totals into the same row object afterwards.
            Dim r As DataRow = rb.NewRow

            For i = 1 To months
                ' Month i is labelled with the start month moved forward i - 1 months. So i = 1
                ' names the start month itself and i = 3 names two months later.
                r("Month" & i) = DateAdd(DateInterval.Month, i - 1, GetDateFromMyDate(Startdate, "")).ToString("MMM yy")
            Next

            ' Start is the first pass of the inner loop. Pass 1 reads actual accrual transactions
            ' and pass 2 reads the budget. With actual false only pass 2 runs, so every Amount
            ' column stays zero.
            If actual Then
                start = 1
                r("Actual") = True
            Else
                start = 2
                r("Actual") = False
            End If

            rb.Rows.Add(r)

            For i = 1 To months
                Dim range As String
                Dim sd As Integer
                Dim ed As Integer
                Dim tot1 As Decimal
                Dim tot2 As Decimal
                Dim tot3 As Decimal
                Dim tot4 As Decimal
                Dim tot5 As Decimal
                Dim tot6 As Decimal

                range = DateAdd(DateInterval.Month, i - 1, GetDateFromMyDate(Startdate, "")).ToString("MMM yy")
                ' Sd and ed bound month i as a half-open range for the transaction query. The
                ' budget query instead needs Month to equal sd exactly, so budget rows only match
                ' when stored on that shifted start date.
                sd = GetMyDateFromDate(DateAdd(DateInterval.Month, i - 1, GetDateFromMyDate(Startdate, "")))
                ed = GetMyDateFromDate(DateAdd(DateInterval.Month, i, GetDateFromMyDate(Startdate, "")))

                ' Tot1 to tot3 gather actual income, cost of goods sold and expenses for this
                ' month. Tot4 to tot6 gather the budget figures for the same three groups.
                tot1 = 0
                tot2 = 0
                tot3 = 0
                tot4 = 0
                tot5 = 0
                tot6 = 0

                For a = start To 2
                    If a = 1 Then
                        ' Sums only accrual transactions for account types 8 to 12, one row per
                        ' account for the month.
                        sq = "Select Accounts.AccountID,Accounts.SubOfID,Accounts.Account,Accounts.FullAccount,Accounts.AccountNo,Accounts.AccountTypeID,Sum(TransAmount) AS `Amt` FROM Transactions INNER JOIN Accounts ON Transactions.TransAccID = Accounts.AccountID " &
                            "WHERE IsAccrual = True AND TransDate >= " & sd & " AND TransDate < " & ed & " AND AccountTypeID >= 8 AND AccountTypeID <= 12 GROUP BY Accounts.AccountID,Accounts.SubOfID,Accounts.Account,Accounts.FullAccount,Accounts.AccountNo,Accounts.AccountTypeID"
                    Else
                        ' The budget pass reads the stored Budget value of each account for this
                        ' month, and does not sum anything.
                        sq = "Select Accounts.AccountID,Accounts.SubOfID,Accounts.Account,Accounts.FullAccount,Accounts.AccountNo,Accounts.AccountTypeID,Budget AS `Amt` FROM Budget INNER JOIN Accounts ON Budget.AccountID = Accounts.AccountID " &
                            "WHERE Month = " & sd
                    End If

                    If MySQLQuickQuery(sq, dt) Then
                        For j = 0 To dt.Rows.Count - 1
                            Dim rt As DataRow = dt.Rows(j)

                            ' Zero amounts are dropped, so an account with no activity in any
                            ' month never gets an item row.
                            If rt("Amt") <> 0 Then
                                Dim pl As Decimal = 0
                                Dim Grouping As String = ""
                                Dim mcat As Integer = 0
                                Dim Category As String = ""
                                Dim ra As DataRow

                                ' Actual cost and expense sums are negated while actual income
                                ' keeps its stored sign. Budget amounts are always used as stored.
                                ' For example, an actual expense sum of -250 gives pl = 250 and
                                ' adds 250 to tot3.
                                Select Case rt("AccountTypeID")
                                    Case 8, 11   ' Income
                                        If a = 1 Then
                                            ' Accrual
                                            tot1 = tot1 + rt("Amt")
                                            pl = rt("Amt")
                                        Else
                                            ' BudgetM
                                            tot4 = tot4 + rt("Amt")
                                            pl = rt("Amt")
                                        End If

                                        mcat = 1
                                        Category = "Income"

                                        If rt("AccountTypeID") = 8 Then
                                            Grouping = "Sales"
                                        Else
                                            Grouping = "Other Income"
                                        End If

                                    Case 10, 12 ' These are negated
                                        If a = 1 Then
                                            tot3 = tot3 - rt("Amt")
                                            pl = -rt("Amt")
                                        Else
                                            tot6 = tot6 + rt("Amt")
                                            pl = rt("Amt")
                                        End If

                                        mcat = 3
                                        Category = "Expenses"

                                        ' When SoloAccount is false, the expense row is grouped
                                        ' under the name GetParentAccount returns rather than a
                                        ' fixed label.
                                        If SoloAccount(rt) Then
                                            If rt("AccountTypeID") = 10 Then
                                                Grouping = "Expenses"
                                            Else
                                                Grouping = "Other Expenses"
                                            End If
                                        Else
                                            Grouping = GetParentAccount(rt)
                                        End If

                                    Case 9  ' Cost of goods sold
                                        If a = 1 Then
                                            tot2 = tot2 - rt("Amt")
                                            pl = -rt("Amt")
                                        Else
                                            tot5 = tot5 + rt("Amt")
                                            pl = rt("Amt")
                                        End If

                                        mcat = 2
                                        Category = "Cost Of Goods Sold"
                                        Grouping = ""
                                End Select

                                ' Lookup is by AccountID, so each account has one item row shared
                                ' by all months and both passes. Later hits only add into that
                                ' row's month columns.
                                ra = FindDataRow(rs, "AccountID", rt("AccountID"))
                                If IsNothing(ra) Then
                                    ' Category, Sub, Grouping, Account  (i.e. Marketing, Admin, Total Expenses, 7010 Mobiles
                                    ' Category = Income, COGS or Expense   MonthlyAmount, MonthlyActual, MonthlyBudget

                                    ra = rs.NewRow
                                    ra("Cat") = mcat
                                    ra("Category") = Category
                                    ra("Grouping") = Grouping
                                    ra("Account") = rt("FullAccount")
                                    ra("AccountID") = rt("AccountID")
                                    ra("AccountNo") = rt("AccountNo")
                                    ra("Sub") = rt("Account")

                                    ' All twelve month columns start at zero so the += below never
                                    ' works on a DBNull value.
                                    For m = 1 To 12
                                        ra("Amount" & m) = 0
                                        ra("Budget" & m) = 0
                                    Next

                                    rs.Rows.Add(ra)
                                End If

                                ' Pl lands in column i of Amount for actuals or Budget for the
                                ' budget pass. So an account active in months 1 and 3 fills
                                ' Amount1 and Amount3 of one row.
                                If (a = 1) Then
                                    ra("Amount" & i) += pl
                                Else
                                    ra("Budget" & i) += pl
                                End If

                            End If
                        Next j
                    End If

                    ' The table is released after each pass, including when the query failed, so
                    ' the next pass starts with a fresh dt.
                    CleanupDT(dt)
                Next a

                ' These writes change the header row already held in rb.
                r("TotalIncome" & i) = tot1
                r("TotalCOGS" & i) = tot2
                r("TotalExpenses" & i) = tot3

                r("BudgetIncome" & i) = tot4
                r("BudgetCOGS" & i) = tot5
                r("BudgetExpenses" & i) = tot6
            Next i

            ' Runs only after every month has been filled, so the report sees complete tables.
            UpdateReportDatabases()
            Dim Des As String = ""

            If actual Then
                Des = months & " month period from " & GetDateStringFromMyDate(Startdate) & "  - Forecast and Actual values"

            Else
                Des = months & " month period from " & GetDateStringFromMyDate(Startdate) & "  - Forecast only"
            End If

            Dim o As New ReportOptionsType With {
                .NewDescription = Des
            }

            ShowReport(o)
        End If

    End Sub

    ''' <summary>
    ''' Phase 1 only collects the criteria. Any other phase value prints using the stored date range
    ''' and employee selection.
    ''' </summary>
    Public Sub DoGroupCertificates(ByVal Phase As Integer)
        If Phase = 1 Then
            GetReportCriteria(New List(Of String) From {"DateRange", "Employees"})
        Else
            Dim DT As DataTable = Nothing
            Dim DT2 As DataTable = Nothing
            Dim Skipped As Integer

            WaitOn()
            Dim S As StatusForm = CreateStatus("Printing group certificates...")

            Dim sq As String = ""
            ' Hidden employees are left out unless the EmployeesHidden criterion was chosen.
            If Not HaveReportCriteria("EmployeesHidden") Then
                sq = " WHERE Employees.Hidden = False"
            End If

            If MySQLQuickQuery("Select * from Employees" & sq, DT2) Then
                For ee = 0 To DT2.Rows.Count - 1
                    Dim re = DT2.Rows(ee)

                    If HaveSelectedEmployee(re("EmployeeID")) Then
                        ' Each employee gets a freshly initialised report, so each certificate is
                        ' its own print job. If initialisation fails, the whole run stops after
                        ' releasing tables and the status window.
                        If InitReport({"103_GroupCertificate"}) Then
                            Dim rm As DataTable = GetReportDataTable("103_GroupCertificate")
                            Dim rr As DataRow = rm.NewRow

                            ' The year ending is the calendar year of ReportED.
                            rr("YearEnding") = GetDateFromMyDate(ReportED).ToString("yyyy")
                            rr("ABN") = Automation.Glob.GlobModule.SiteABN
                            rr("Payer") = Automation.Glob.GlobModule.Sitename
                            rr("TFN") = re("TFN")
                            rr("DOB") = GetDateStringFromMyDate(re("DOB"))
                            rr("Surname") = re("ELastName")
                            rr("GivenName") = re("EFirstName")
                            rr("Address") = re("Address")
                            rr("Suburb") = re("Suburb")
                            rr("State") = re("State")
                            rr("PostCode") = re("PostCode")

                            rr("From") = GetDateStringFromMyDate(ReportSD)
                            rr("To") = GetDateStringFromMyDate(ReportED)

                            Dim YTDTax As Decimal = 0
                            Dim YTDGross As Decimal = 0
                            Dim ytdsuper As Decimal = 0
                            Dim ytdbonus As Decimal = 0
                            Dim ytdadjust As Decimal = 0
                            Dim CurrentPID As Integer = 0
                            Dim EESuper As Decimal = 0
                            Dim Sup As Decimal = 0
                            Dim TotAlloc As Decimal = 0
                            Dim ToolVehicleAlloc As Decimal = 0

                            ' Get employee td summaries for the the given financial year
                            If MySQLQuickQuery("Select Sum(Gross) AS `SGross`, Sum(Tax) AS `STax`, Sum(Super) AS `SSuper` from Payments WHERE EmployeeID = " & re("EmployeeID") & " AND PaymentDate >= " & ReportSD & " AND PaymentDate <= " & ReportED, DT) Then
                                ' A SUM over no payments still returns one row but with null
                                ' values. The IsDBNull checks leave such totals at zero.
                                Dim rw As DataRow = DT.Rows(0)

                                If Not IsDBNull(rw("STax")) Then
                                    YTDTax = rw("STax")
                                End If

                                If Not IsDBNull(rw("SGross")) Then
                                    YTDGross = rw("SGross")
                                End If

                                If Not IsDBNull(rw("SSuper")) Then
                                    ytdsuper = rw("SSuper")
                                End If
                            End If
                            CleanupDT(DT)

                            ' Each allowance type found is added to TotAlloc and taken out of
                            ' gross unless its GrossInc setting is true. For example, gross 50,000
                            ' with a 1,200 tool allowance and GrossInc12 false shows 48,800.
                            If MySQLQuickQuery("Select PayTypeID,Sum(Total) AS `Allow` FROM Payments INNER JOIN PayrollItems ON Payments.PaymentID = PayrollItems.PaymentID WHERE (PayTypeID = 12 OR PayTypeID = 13 OR PayTypeID = 14 OR PayTypeID = 24 OR PayTypeID = 30 OR PayTypeID = 42) AND EmployeeID = " & re("EmployeeID") & " AND PaymentDate >= " & ReportSD & " AND PaymentDate <= " & ReportED & " GROUP BY PayTypeID", DT) Then
                                For ii = 0 To DT.Rows.Count - 1
                                    Dim row As DataRow = DT.Rows(ii)

                                    If Not IsDBNull(row("Allow")) Then
                                        Select Case row("PayTypeID")
                                            Case 12  ' Tool allowance
                                                ' Tool and vehicle allowances share the first
                                                ' line; with both, it names both and shows their sum.
                                                rr("Allow1") = If(ToolVehicleAlloc = 0, "Tool allowance", "Tool and vehicle allowance")
                                                ToolVehicleAlloc += row("Allow")
                                                rr("Allow1Amt") = Format(ToolVehicleAlloc, "$###,##0")
                                                TotAlloc += row("Allow")
                                                If Automation.Glob.GlobModule.GrossInc12 = False Then
                                                    YTDGross = YTDGross - row("Allow")
                                                End If
                                            Case 14  ' Zone allowance
                                                rr("Allow2") = "Zone allowance"
                                                rr("Allow2Amt") = Format(row("Allow"), "$###,##0")
                                                TotAlloc += row("Allow")
                                                If Automation.Glob.GlobModule.GrossInc14 = False Then
                                                    YTDGross = YTDGross - row("Allow")
                                                End If
                                            Case 30  ' Other allowance
                                                rr("Allow3") = "Other allowance"
                                                rr("Allow3Amt") = Format(row("Allow"), "$###,##0")
                                                TotAlloc += row("Allow")
                                                If Automation.Glob.GlobModule.GrossInc30 = False Then
                                                    YTDGross = YTDGross - row("Allow")
                                                End If
                                            Case 13  ' Other payments
                                                rr("Allow4") = "Other payments"
                                                rr("Allow4Amt") = Format(row("Allow"), "$###,##0")
                                                TotAlloc += row("Allow")
                                                If Automation.Glob.GlobModule.GrossInc13 = False Then
                                                    YTDGross = YTDGross - row("Allow")
                                                End If
                                            ' Type 24 counts only when ShowEmployeeSuper is on. It
                                            ' always adds to EESuper, but it leaves gross only for
                                            ' salary-sacrifice employees.
                                            Case 24 ' Employee personal super contributions with receipts
                                                If Automation.Glob.GlobModule.ShowEmployeeSuper Then
                                                    If GetBoolean(re("SalarySacrifice")) Then
                                                        YTDGross = YTDGross - row("Allow")
                                                    End If
                                                    EESuper += row("Allow")
                                                End If
                                            Case 42  ' Vehicle allowance
                                                rr("Allow1") = If(ToolVehicleAlloc = 0, "Vehicle allowance", "Tool and vehicle allowance")
                                                ToolVehicleAlloc += row("Allow")
                                                rr("Allow1Amt") = Format(ToolVehicleAlloc, "$###,##0")
                                                TotAlloc += row("Allow")
                                                If Automation.Glob.GlobModule.GrossInc42 = False Then
                                                    YTDGross = YTDGross - row("Allow")
                                                End If
                                        End Select
                                    End If
                                Next
                            End If

                            CleanupDT(DT)

                            ' Ordering by PaymentID then PayrollItemID makes the first item of
                            ' each payment the one added to ytdbonus. For example, a payment with
                            ' items 100 and -20 adds 100 to ytdbonus and -20 to ytdadjust.
                            If MySQLQuickQuery("SELECT Payments.PaymentID,Total FROM Payments INNER JOIN PayrollItems ON Payments.PaymentID = PayrollItems.PaymentID WHERE PayTypeID = 23 AND EmployeeID = " & re("EmployeeID") & " AND PaymentDate >= " & ReportSD & " AND PaymentDate <= " & ReportED & " AND Total <> 0 ORDER BY PaymentID,PayrollItemID", DT) Then
                                For nn = 0 To DT.Rows.Count - 1
                                    Dim row As DataRow = DT.Rows(nn)

                                    If CurrentPID <> row("PaymentID") Then
                                        CurrentPID = row("PaymentID")
                                        ' This is the new entitlement value
                                        ytdbonus += row("Total")
                                    Else
                                        ' This is the old entitlement after adjustments
                                        ytdadjust += row("Total")
                                    End If
                                Next
                            End If
                            CleanupDT(DT)

                            ' A zero total is left blank instead of printing $0.
                            If TotAlloc = 0 Then
                                rr("AllowTotal") = ""
                            Else
                                rr("AllowTotal") = Format(TotAlloc, "$###,##0")
                            End If

                            ' The format shows whole dollars only, so 12345.6 prints as $12,346.
                            rr("TTW") = Format(YTDTax, "$###,##0")
                            rr("Gross") = Format(YTDGross, "$###,##0")

                            ' Int drops cents before each digit of tax withheld is taken and
                            ' spelled separately.
                            rr("Units") = NumberToWords(Int(YTDTax) Mod 10)     ' 1234 mod 10 = 4
                            rr("Tens") = NumberToWords(Int(YTDTax / 10) Mod 10)     '  1234 / 10 = 123.4  mod 10 = 3
                            rr("Hundreds") = NumberToWords(Int(YTDTax / 100) Mod 10)   ' 1234 / 100 = 12.34  mod 10 = 2
                            ' Thousands keeps the whole count above 999, so a tax of 23456 gives
                            ' "twenty three" here.
                            rr("Thousands") = NumberToWords(Int(YTDTax / 1000)) ' 1234 / 1000 = 1.234

                            ' ErSuper is filled only when employer super is non-zero. It shows
                            ' ytdbonus, ytdadjust and ytdsuper in that order, separated by
                            ' slashes.
                            If Automation.Glob.GlobModule.ShowEmployerSuper Then
                                Sup += ytdsuper
                                If ytdsuper <> 0 Then
                                    rr("ErSuper") = Format(ytdbonus, "$###,##0") & " / " & Format(ytdadjust, "$###,##0") & " / " & Format(ytdsuper, "$###,##0")
                                End If
                            End If

                            If Automation.Glob.GlobModule.ShowEmployeeSuper Then
                                Sup += EESuper
                                If EESuper <> 0 Then
                                    rr("EeSuper") = Format(EESuper, "$###,##0")
                                End If
                            End If

                            ' Super combines whichever of employer and employee super are shown,
                            ' and stays unset when the sum is zero.
                            If Sup <> 0 Then
                                rr("Super") = Format(Sup, "$###,##0")
                            End If

                            rm.Rows.Add(rr)

                            ' The row is still built, but an employee with no gross, tax,
                            ' allowances or super is counted as skipped. That report is closed
                            ' with FinishReport instead of being printed.
                            If YTDGross = 0 And YTDTax = 0 And TotAlloc = 0 And Sup = 0 Then
                                Skipped += 1
                                FinishReport()
                            Else
                                UpdateReportDatabases()
                                Dim o As New ReportOptionsType With {
                                    .PrintOnly = True
                                }

                                ' PrintOnly sends each certificate straight to print rather than
                                ' to a preview.
                                ShowReport(o, False)
                            End If
                        Else
                            CleanupDT(DT)
                            CleanupDT(DT2)
                            NoStatus(S)
                            WaitOff()
                            Exit Sub
                        End If
                    End If

                    ' Progress is reported per employee row read, whether or not a certificate was
                    ' produced.
                    StatusProgressUpdate(S, ee, DT2.Rows.Count, "records")
                Next
            End If

            CleanupDT(DT2)
            NoStatus(S)
            WaitOff()

            If Skipped > 0 Then
                MyMsgBox(Skipped & " certificates were skipped as they had no activity for the period.", "Automation")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes the EMPDUPE file, the tax office's payment summary annual report: records of 628
    ''' characters (supplier 1 to 3, payer identity, software, one individual non-business record
    ''' per selected employee with activity in the date range, file total). Figures are those of the
    ''' PAYG payment summaries, in whole dollars. Phase 1 asks for the date range and employees.
    ''' </summary>
    Public Sub DoEMPDUPE(ByVal Phase As Integer)
        If Phase = 1 Then
            GetReportCriteria(New List(Of String) From {"DateRange", "Employees"})
            Exit Sub
        End If

        Dim FName As String = FileDLG("Save EMPDUPE file...", "EMPDUPE", AppDotPath(), 2, 3, 2, GetMainFormRef())
        If FName = "" Then Exit Sub

        ' Alphanumeric fields are upper case, left aligned and blank filled; numeric ones right
        ' aligned and zero filled; dates DDMMCCYY.
        Dim A = Function(V As Object, L As Integer) Pad(UCase(Flatten(If(IsDBNull(V), "", CStr(V)))), L)
        ' N keeps whole dollars by truncating and turns negatives into zero. For example, 1234.99
        ' at width 11 becomes 00000001234.
        Dim N = Function(V As Object, L As Integer) Pad(CStr(Math.Max(0D, Fix(GetCurrency(V)))), L, "0"c, True)
        ' A date of zero or less is written as eight zeros.
        Dim D = Function(V As Object) If(GetInteger(V) > 0, GetDateFromMyDate(GetInteger(V)).ToString("ddMMyyyy"), "00000000")
        Dim Addr = Function(Street As Object, Suburb As Object, State As Object, PostCode As Object) A(Street, 38) & A("", 38) & A(Suburb, 27) & A(State, 3) & N(PostCode, 4) & A("", 20)

        ' Only the digits of the ABN are kept, zero filled to 11.
        Dim ABN As String = N(NumbersOnly(SiteABN), 11)
        Dim SiteAddr As String = Addr(SiteAddress, SiteSuburb, SiteState, SitePostCode)
        ' The widths and fillers of each record add up to 628. For example, REGISTER1 is 17 + 11 +
        ' 1 + 8 + 3 + 10 + 578, and IDENTITY ends with one space to reach 628. The branch number
        ' is raised to at least 1.
        Dim Recs As New List(Of String) From {
            "628IDENTREGISTER1" & ABN & "P" & D(ReportED) & "EEM" & "FEMPA013.0" & Space(578),
            "628IDENTREGISTER2" & A(Sitename, 200) & A(SiteContact, 38) & A(SitePhone, 15) & A(SiteFax, 15) & A("", 16) & Space(327),
            "628IDENTREGISTER3" & SiteAddr & SiteAddr & A(SiteEmail, 76) & Space(275),
            "628IDENTITY" & ABN & N(Math.Max(1, GetInteger(SiteABNBranch)), 3) & N(GetEOFinancialYear(ReportED) \ 10000, 4) & A(Sitename, 200) & A(Sitename, 200) &
                SiteAddr & A(SiteContact, 38) & A(SitePhone, 15) & A(SiteFax, 15) & Space(1),
            "628SOFTWARE" & A(PROGRAM_TITLE_VERSION, 80) & Space(537)}

        Dim DT As DataTable = Nothing, DT2 As DataTable = Nothing
        Dim sq As String = ""
        If Not HaveReportCriteria("EmployeesHidden") Then sq = " WHERE Employees.Hidden = False"
        If MySQLQuickQuery("Select * from Employees" & sq, DT2) Then
            For Each re As DataRow In DT2.Rows
                If Not HaveSelectedEmployee(re("EmployeeID")) Then Continue For
                ' The employee and date range go in as named parameters, shared by both queries
                ' for this employee.
                Dim P As New Dictionary(Of String, Object) From {{"@EmployeeID", re("EmployeeID")}, {"@SD", ReportSD}, {"@ED", ReportED}}
                Dim Gross, Tax, Allow, RESC As Decimal
                If MySQLQuickQuery("Select Sum(Gross) AS `SGross`, Sum(Tax) AS `STax` from Payments WHERE EmployeeID = @EmployeeID AND PaymentDate >= @SD AND PaymentDate <= @ED", DT, False, P) Then
                    Gross = GetCurrency(DT.Rows(0)("SGross"))
                    Tax = GetCurrency(DT.Rows(0)("STax"))
                End If
                CleanupDT(DT)
                ' Allowances and salary-sacrificed super, taken out of gross as the payment
                ' summaries take them out.
                If MySQLQuickQuery("Select PayTypeID,Sum(Total) AS `Allow` FROM Payments INNER JOIN PayrollItems ON Payments.PaymentID = PayrollItems.PaymentID WHERE PayTypeID IN (12,13,14,24,30,42) AND EmployeeID = @EmployeeID AND PaymentDate >= @SD AND PaymentDate <= @ED GROUP BY PayTypeID", DT, False, P) Then
                    For Each row As DataRow In DT.Rows
                        Dim Amt As Decimal = GetCurrency(row("Allow"))
                        Dim T As Integer = GetInteger(row("PayTypeID"))
                        ' Type 24 is reported only as salary-sacrificed super, and only with
                        ' ShowEmployeeSuper and SalarySacrifice both set. Then it also leaves
                        ' gross. Every other type is an allowance, taken out of gross unless that
                        ' type's GrossInc setting is true.
                        If T = 24 Then
                            If ShowEmployeeSuper AndAlso GetBoolean(re("SalarySacrifice")) Then RESC += Amt : Gross -= Amt
                        Else
                            Allow += Amt
                            If Not ((T = 12 And GrossInc12) Or (T = 13 And GrossInc13) Or (T = 14 And GrossInc14) Or (T = 30 And GrossInc30) Or (T = 42 And GrossInc42)) Then Gross -= Amt
                        End If
                    Next
                End If
                CleanupDT(DT)
                ' Employees with nothing to report get no record, as with the printed
                ' certificates.
                If Gross = 0 And Tax = 0 And Allow = 0 And RESC = 0 Then Continue For

                ' The period is the date range, narrowed to the days employed.
                Dim PS As Integer = Math.Max(ReportSD, GetInteger(re("JoinedDate")))
                ' A LeftDate of zero or less counts as still employed, so the period runs to
                ' ReportED.
                Dim PE As Integer = If(GetInteger(re("LeftDate")) > 0, Math.Min(ReportED, GetInteger(re("LeftDate"))), ReportED)
                ' The TFN keeps only its digits, in 9 places. Tax, gross and allowances fill the
                ' first three amount fields and RESC has its own field. All other amount fields
                ' are written as zero.
                Recs.Add("628DINB" & N(NumbersOnly(re("TFN").ToString), 9) & D(re("DOB")) & A(re("ELastName"), 30) & A(re("EFirstName"), 15) & A(re("MiddleInitial"), 15) &
                         Addr(re("Address"), re("Suburb"), re("State"), re("PostCode")) & D(PS) & D(PE) & N(Tax, 11) & N(Gross, 11) & N(Allow, 11) &
                         N(0, 11) & N(0, 11) & N(0, 11) & N(0, 11) & N(0, 11) & Space(11) & N(0, 11) & N(0, 11) & "O" & N(RESC, 11) & " " & N(0, 11) & N(0, 11) & "N" & N(0, 11) & Space(230))
            Next
        End If
        CleanupDT(DT2)

        ' The count includes this total record itself, hence the + 1. For example, five header
        ' records and 3 employees give 9.
        Recs.Add("628FILE-TOTAL" & N(Recs.Count + 1, 10) & Space(605))
        ' Records are joined with CRLF, and a CRLF also follows the last one.
        If MyWriteFile(FName, String.Join(vbCrLf, Recs) & vbCrLf) Then
            ' After the total is added, Recs holds five header records, the employees and the
            ' total. Subtracting 6 leaves the employee count.
            MyMsgBox("EMPDUPE file for " & Recs.Count - 6 & " employees written to: " & FName, "Automation", False, "")
        End If
    End Sub

    ''' <summary>
    ''' Works by recursion: thousands, then hundreds, are split off and spelled by calling itself,
    ''' and the rest comes from the two maps. For example, 1234 gives "one thousand two hundred and
    ''' thirty four". Zero and minus are only produced for the top-level value, since inner calls
    ''' always get positive numbers.
    ''' </summary>
    Function NumberToWords(number As Integer) As String
        If number = 0 Then Return "zero"
        If number < 0 Then Return "minus " & NumberToWords(Math.Abs(number))
        Dim words As String = ""

        Dim unitsMap = New String() {"", "one", "two", "three", "four", "five", "six", "seven", "eight", "nine", "ten", "eleven", "twelve", "thirteen", "fourteen", "fifteen", "sixteen", "seventeen", "eighteen", "nineteen"}
        Dim tensMap = New String() {"", "", "twenty", "thirty", "forty", "fifty", "sixty", "seventy", "eighty", "ninety"}

        ' Only the part above 999 recurses here. So 1000000 becomes NumberToWords(1000) followed
        ' by "thousand".
        If ((number \ 1000) > 0) Then
            words += NumberToWords(number \ 1000) + " thousand "
            number = number Mod 1000
        End If

        If ((number \ 100) > 0) Then
            words += NumberToWords(number \ 100) + " hundred "
            number = number Mod 100
        End If

        If (number > 0) Then
            ' "and" is placed only after a thousands or hundreds part. So 105 gives "one hundred
            ' and five", 1005 gives "one thousand and five", and 35 has no "and".
            If (words <> "") Then
                words += "and "
            End If

            ' Values under 20 come straight from unitsMap. Larger ones take the tens word and then
            ' a units word if the last digit is not zero, so 40 gives "forty" and 47 gives "forty
            ' seven".
            If (number < 20) Then
                words += unitsMap(number)
            Else
                words += tensMap(number \ 10)
                If ((number Mod 10) > 0) Then
                    words += " " + unitsMap(number Mod 10)
                End If
            End If
        End If

        ' Trim removes the space left after "thousand" or "hundred" when nothing follows. For
        ' example, 200 would otherwise end as "two hundred ".
        Return words.Trim
    End Function
End Module
