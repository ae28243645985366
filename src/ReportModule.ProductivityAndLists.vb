' Builds several reports: a profit and loss comparison against the prior year, employee and
' non-chargeable barcode sheets, an SMS log, a technician productivity report, and price lists for
' services and "Other" parts. Each routine with a Phase argument is called twice. Phase 1 only
' asks for criteria through GetReportCriteria, and any other phase reads the shared
' ReportSD/ReportED range and builds the report. Building means filling the tables from InitReport
' and GetReportDataTable with rows copied from MySQLQuickQuery results, then calling
' UpdateReportDatabases before ShowReport. The list reports take no phase and build at once, and
' the productivity report relies on CalcAvailableHours, which reads the same shared date range.
Imports System.Data.Common
Imports MySql.Data.MySqlClient
Imports System.Drawing.Printing
Imports System.Reflection.Emit
Imports Stimulsoft.Base
Imports Automation.Glob

Partial Module ReportModule
#Region "Specific Reports"

    ''' <summary>
    ''' Phase 1 asks for a date range and preselects the accrual basis over cash. The later phase
    ''' runs the same query twice: pass 1 fills the unsuffixed columns for the chosen range, and
    ''' pass 2 fills the "2" columns for the range moved back one year.
    ''' </summary>
    Public Sub DoProfitLossComparisonReport(ByVal Phase As Integer)
        If Phase = 1 Then
            GetReportCriteria(New List(Of String) From {"DateRange"})
            ToggleReportCriteria("BasisAccrual", True)
            ToggleReportCriteria("BasisCash", False)
        Else
            Dim OK As Boolean = True
            ' The comparison needs a bounded range, so an unlimited start or end is rejected.
            If ReportSD = UnlimitedStartDate Or ReportED = UnlimitedEndDate Then OK = False
            ' SD1 is the start plus one year, and an end on or after it fails. So the end must
            ' come before the same day next year. A longer range would make the prior-year window
            ' reach into the current one, because ED minus a year would land on or after SD.
            Dim SD1 As Integer = GetMyDateFromDate(DateAdd(DateInterval.Year, 1, GetDateFromMyDate(ReportSD)))
            If SD1 <= ReportED Then OK = False
            If Not OK Then
                MyMsgBox("This report must be run with a start and end date within a year of each other.")
            Else

                Dim dt1 As DataTable = Nothing
                If InitReport({"94_ProfitLossMain", "94_ProfitLossIncome", "94_ProfitLossExpenses", "94_ProfitLossCOGS"}, False, True) Then
                    Dim dt0 As DataTable = GetReportDataTable("94_ProfitLossMain")
                    Dim dtI As DataTable = GetReportDataTable("94_ProfitLossIncome")
                    Dim dtE As DataTable = GetReportDataTable("94_ProfitLossExpenses")
                    Dim dtC As DataTable = GetReportDataTable("94_ProfitLossCOGS")
                    ' A single main row collects the totals of both passes and is added only after
                    ' the loop ends.
                    Dim DRMain As DataRow = dt0.NewRow
                    For Pass As Integer = 1 To 2
                        Dim PassStr As String = ""
                        If Pass = 2 Then PassStr = "2"
                        Dim TotalIncome As Decimal = 0,
                            COGS As Decimal = 0,
                            TotalExpenses As Decimal = 0
                        ' Sums transactions per account for account types 8 to 12 inside the
                        ' current ReportSD/ReportED window. The same dt1 is requeried on each
                        ' pass.
                        If MySQLQuickQuery("Select Accounts.AccountID,Accounts.SubOfID,Accounts.Account,Accounts.FullAccount,Accounts.AccountTypeID,Sum(TransAmount) AS `Amt` FROM Transactions INNER JOIN Accounts ON Transactions.TransAccID = Accounts.AccountID WHERE " & BasisCondition & " AND TransDate >= " & ReportSD & " AND TransDate <= " & ReportED & " AND AccountTypeID >= 8 AND AccountTypeID <= 12 GROUP BY Accounts.AccountID,Accounts.SubOfID,Accounts.Account,Accounts.FullAccount,Accounts.AccountTypeID", dt1) Then
                            For Lp As Integer = 0 To dt1.Rows.Count - 1
                                Dim DR1 As DataRow = dt1.Rows(Lp)
                                ' Accounts that sum to zero are skipped, so a detail row exists
                                ' only if the account is non-zero in at least one pass.
                                If DR1.Item("Amt") <> 0 Then
                                    Select Case DR1.Item("AccountTypeID")
                                        ' Detail rows are looked up by AccountID, so an account
                                        ' seen in both passes shares one row holding Amount and
                                        ' Amount2. An account seen in only one pass leaves the
                                        ' other amount column unset.
                                        Case 8, 11 '  Income accts
                                            TotalIncome += DR1.Item("Amt")
                                            Dim DR2 As DataRow = FindDataRow(dtI, "AccountID", DR1.Item("AccountID"))
                                            If DR2 Is Nothing Then
                                                DR2 = dtI.NewRow
                                                DR2.Item("AccountID") = DR1.Item("AccountID")
                                                DR2.Item("Account") = DR1.Item("FullAccount")
                                                If DR1.Item("AccountTypeID") = 8 Then
                                                    DR2.Item("Grouping") = "Sales"
                                                Else
                                                    DR2.Item("Grouping") = "Other Income"
                                                End If
                                                dtI.Rows.Add(DR2)
                                            End If
                                            ' Income keeps the sign of the summed transactions,
                                            ' while expenses and COGS below are negated.
                                            DR2.Item("Amount" & PassStr) = DR1.Item("Amt")
                                        Case 10, 12 'Expenses
                                            ' Expense sums are sign-flipped, so a summed amount of
                                            ' -500 adds 500 to TotalExpenses and shows 500 on the
                                            ' detail row.
                                            TotalExpenses -= DR1.Item("Amt")
                                            Dim DR2 As DataRow = FindDataRow(dtE, "AccountID", DR1.Item("AccountID"))
                                            If DR2 Is Nothing Then
                                                DR2 = dtE.NewRow
                                                DR2.Item("AccountID") = DR1.Item("AccountID")
                                                DR2.Item("Account") = DR1.Item("FullAccount")
                                                ' Accounts for which SoloAccount is true are grouped
                                                ' under a label chosen by account type. Others are
                                                ' grouped under the name returned by
                                                ' GetParentAccount, with the account's own name kept
                                                ' in Sub.
                                                If SoloAccount(DR1) Then
                                                    If DR1.Item("AccountTypeID") = 10 Then
                                                        DR2.Item("Grouping") = "Expenses"
                                                    Else
                                                        DR2.Item("Grouping") = "Other Expenses"
                                                    End If
                                                Else
                                                    DR2.Item("Grouping") = GetParentAccount(DR1)
                                                End If
                                                DR2.Item("Sub") = DR1.Item("Account")
                                                dtE.Rows.Add(DR2)
                                            End If
                                            DR2.Item("Amount" & PassStr) = -DR1.Item("Amt")
                                        Case 9  ' COGS
                                            ' COGS uses the same sign flip as expenses but has no
                                            ' grouping column.
                                            COGS -= DR1.Item("Amt")
                                            Dim DR2 As DataRow = FindDataRow(dtC, "AccountID", DR1.Item("AccountID"))
                                            If DR2 Is Nothing Then
                                                DR2 = dtC.NewRow
                                                DR2.Item("AccountID") = DR1.Item("AccountID")
                                                DR2.Item("Account") = DR1.Item("FullAccount")
                                                DR2.Item("Sub") = DR1.Item("Account")
                                                dtC.Rows.Add(DR2)
                                            End If
                                            DR2.Item("Amount" & PassStr) = -DR1.Item("Amt")
                                    End Select
                                End If
                            Next
                        End If
                        ' Releases the query table before the next pass requeries into it.
                        CleanupDT(dt1)

                        DRMain.Item("TotalIncome" & PassStr) = TotalIncome
                        DRMain.Item("COGS" & PassStr) = COGS
                        DRMain.Item("TotalExpenses" & PassStr) = TotalExpenses
                        ' Taken before the shift below, so pass 1 labels the chosen range and pass
                        ' 2 labels the prior-year range.
                        DRMain.Item("Period" & PassStr) = GetDateStringFromMyDate(ReportSD) & " - " & GetDateStringFromMyDate(ReportED)

                        ' Shifts the shared ReportSD/ReportED back one year for pass 2. These
                        ' globals are not restored, so after the report they still hold the
                        ' prior-year dates.
                        If Pass = 1 Then
                            ReportSD = GetMyDateFromDate(DateAdd(DateInterval.Year, -1, GetDateFromMyDate(ReportSD)))
                            ReportED = GetMyDateFromDate(DateAdd(DateInterval.Year, -1, GetDateFromMyDate(ReportED)))
                        End If

                    Next

                    dt0.Rows.Add(DRMain)

                    UpdateReportDatabases()
                    ShowReport()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Phase 1 asks for employee types. The later phase lists filtered employees first, then every
    ''' non-chargeable code, all in one barcode table.
    ''' </summary>
    Public Sub DoEmpBarcodes(ByVal Phase As Integer)
        If Phase = 1 Then
            GetReportCriteria(New List(Of String) From {"EmployeeTypes"})
        Else
            Dim dt As DataTable = Nothing
            If InitReport({"96_TechBarcodes"}) Then
                Dim DT1 As DataTable = GetReportDataTable("96_TechBarcodes")
                Dim desc As String = ""

                Dim where As String = ""

                ' "All" adds no filter of its own.
                If HaveReportCriteria("EmpTypesAll") Then
                    desc &= "All employees. "
                End If
                If HaveReportCriteria("EmpTypesTechs") Then
                    AddWhereClause(where, "IsTech = True")
                    desc &= "Technicians only. "
                End If
                If HaveReportCriteria("EmpTypesNonTechs") Then
                    AddWhereClause(where, "IsTech = False")
                    desc &= "Non-technicians only. "
                End If
                ' The hidden option adds a filter that excludes hidden employees. Without it,
                ' hidden employees are included.
                If HaveReportCriteria("EmpTypesHidden") Then
                    AddWhereClause(where, "Hidden = False")
                Else
                    desc &= "Including hidden records. "
                End If
                If MySQLQuickQuery("Select * from Employees " & where & " ORDER BY ELastName,EFirstName", dt) Then
                    For Each dr As DataRow In dt.Rows
                        Dim DRNew As DataRow = DT1.NewRow
                        DRNew.Item("Technician") = dr.Item("ELastName") & ", " & dr.Item("EFirstName")
                        DRNew.Item("EmployeeNumber") = dr.Item("EmployeeNumber")
                        ' The ID is padded to six digits and wrapped in asterisks, the start/stop
                        ' character of Code 39 barcodes. For example, EmployeeID 42 becomes
                        ' "*000042*".
                        DRNew.Item("Barcode") = "*" & Format(dr.Item("EmployeeID"), "000000") & "*"
                        DT1.Rows.Add(DRNew)
                    Next
                End If
                CleanupDT(dt)

                If MySQLQuickQuery("Select * FROM NCs ORDER BY NC", dt) Then
                    For Each dr As DataRow In dt.Rows
                        Dim DRNew As DataRow = DT1.NewRow
                        DRNew.Item("Technician") = dr.Item("NC")
                        ' NC IDs are negated before formatting, so NCID 7 gives "*-00007*". This
                        ' matches the negative JobID that the productivity report treats as
                        ' non-chargeable.
                        DRNew.Item("Barcode") = "*" & Format(-dr.Item("NCID"), "00000") & "*"
                        DT1.Rows.Add(DRNew)
                    Next
                End If
                CleanupDT(dt)

                UpdateReportDatabases()
                Dim RO As New ReportOptionsType
                RO.BlankDesc = True
                ShowReport(RO)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The left joins keep log entries with no matching client, vehicle or supplier. For each
    ''' entry, "Who" comes from the first valid ID in the order client, vehicle, supplier, and "???"
    ''' is used when none is valid.
    ''' </summary>
    Public Sub DoSMSLog(ByVal Phase As Integer)
        If Phase = 1 Then
            GetReportCriteria(New List(Of String) From {"DateRange"})
        Else
            Dim dt As DataTable = Nothing
            If InitReport({"98_SMSLog"}) Then
                Dim DT1 As DataTable = GetReportDataTable("98_SMSLog")
                ' SentDate is compared in the same integer date form as ReportSD and ReportED.
                If MySQLQuickQuery("Select ClientCompany,FirstName,Gender,Registration,Driver,Supplier,SMSLog.* FROM ((SMSLog LEFT JOIN Clients ON SMSLog.ClientID = Clients.ClientID) LEFT JOIN Vehicles ON SMSLog.VehicleID = Vehicles.VehicleID) LEFT JOIN Suppliers ON SMSLog.SupplierID = Suppliers.SupplierID WHERE SentDate >= " & ReportSD & " AND SentDate <= " & ReportED & " ORDER BY SMSLogID,SentDate", dt) Then
                    For Each DR As DataRow In dt.Rows
                        Dim DRNew As DataRow = DT1.NewRow
                        DRNew.Item("SentDateText") = GetDateStringFromMyDate(DR.Item("SentDate"))
                        If ValidID(DR.Item("ClientID")) Then
                            DRNew.Item("Who") = GetClientDetails(DR)
                        ElseIf ValidID(DR.Item("VehicleID")) Then
                            DRNew.Item("Who") = DR.Item("Driver") & " (" & DR.Item("Registration") & ")"
                        ElseIf ValidID(DR.Item("SupplierID")) Then
                            DRNew.Item("Who") = DR.Item("Supplier")
                        Else
                            DRNew.Item("Who") = "???"
                        End If
                        DRNew.Item("Mobile") = DR.Item("Mobile")
                        DRNew.Item("Message") = DR.Item("Message")
                        DRNew.Item("Messages") = DR.Item("Messages")
                        DRNew.Item("IsReply") = DR.Item("IsReply")
                        DT1.Rows.Add(DRNew)
                    Next
                End If
                CleanupDT(dt)
                UpdateReportDatabases()
                ShowReport()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Needs a bounded range. Pass 1 gets rostered hours per technician, and pass 2 adds one detail
    ''' row per completed clock, splitting time into chargeable and non-chargeable and summing the
    ''' totals.
    ''' </summary>
    Public Sub DoProductivityReport(ByVal Phase As Integer)
        If Phase = 1 Then
            GetReportCriteria(New List(Of String) From {"DateRange"})
        Else
            If ReportSD = UnlimitedStartDate Or ReportED = UnlimitedEndDate Then
                MyMsgBox("You must specify a starting and ending date for this report.")
            Else
                Dim dt As DataTable = Nothing
                If InitReport({"99_Productivity", "99_ProductivityMain"}) Then
                    Dim dt1 As DataTable = GetReportDataTable("99_Productivity")
                    Dim dt0 As DataTable = GetReportDataTable("99_ProductivityMain")

                    ' These are quoted date literals for the datetime ClockOn/ClockOff columns,
                    ' unlike the integer dates used elsewhere.
                    Dim SDStr As String = GetDateFromMyDate(ReportSD).ToString("\'yyyy-MM-dd\'")
                    ' The end literal is the day after ReportED, so "ClockOff <= EDStr" takes
                    ' clock-offs at any time on the last day.
                    Dim EDStr As String = DateAdd(DateInterval.Day, 1, GetDateFromMyDate(ReportED)).ToString("\'yyyy-MM-dd\'")
                    Dim SD As Date = GetDateFromMyDate(ReportSD)
                    Dim ED As Date = GetDateFromMyDate(ReportED)
                    Dim where0 As String = " AND Employees.Hidden = False "

                    'Adding extras to print to the query below creates a failure
                    'Pass1: Get available times for all techs
                    Dim AvailableH As New Dictionary(Of Integer, Double)
                    ' Marks whether a technician's available hours are already in A. This counts
                    ' them once, however many clock rows the technician has. Technicians with no
                    ' clocks in the range add nothing to A.
                    Dim AvailableAdded As New Dictionary(Of Integer, Boolean)
                    ' Uses the same IsTech and hidden filters as the clocks query. This way every
                    ' EmployeeID met in pass 2 already has a dictionary entry.
                    If MySQLQuickQuery("Select * from Employees WHERE IsTech = True" & where0, dt) Then
                        For Lp As Integer = 0 To dt.Rows.Count - 1
                            Dim EID As Integer = dt.Rows(Lp).Item("EmployeeID")
                            ' Each call runs two queries of its own over the shared
                            ' ReportSD/ReportED range.
                            Dim hours As Double = CalcAvailableHours(EID)
                            AvailableH.Add(EID, hours)
                            AvailableAdded.Add(EID, False)
                        Next
                    End If
                    'Pass 2: Get clocks info and link with available times
                    Dim A As Double = 0, C As Double = 0, NC As Double = 0
                    ' Only completed clocks that start and end inside the range are taken, in
                    ' ClockOn order.
                    If MySQLQuickQuery("Select Clocks.JobID,Clocks.CalcTime,Clocks.EmployeeID,ClockOn,ClockOff,EFirstName,ELastName,Registration FROM ((Clocks INNER JOIN Employees ON Clocks.EmployeeID = Employees.EmployeeID) LEFT JOIN Jobs ON Clocks.JobID = Jobs.JobID) LEFT JOIN Vehicles ON Jobs.VehicleID = Vehicles.VehicleID WHERE IsTech = True " & where0 & " AND ClockOn >= " & SDStr & " AND ClockOff <= " & EDStr & " AND NOT ClockOff IS NULL ORDER BY ClockOn", dt) Then
                        For Lp As Integer = 0 To dt.Rows.Count - 1
                            Dim DR As DataRow = dt.Rows(Lp)
                            Dim EID As Integer = DR.Item("EmployeeID")
                            Dim Tech As String = DR.Item("ELastName") & ", " & DR.Item("EFirstName")
                            Dim DR0 As DataRow = dt1.NewRow
                            DR0.Item("Technician") = Tech
                            If AvailableAdded(EID) = False Then
                                AvailableAdded(EID) = True
                                A += AvailableH(EID)
                            End If
                            DR0.Item("Avail") = AvailableH(EID)
                            ' A negative JobID holds a negated NC ID, so it is negated back before
                            ' GetNC looks up its name.
                            If DR.Item("JobID") < 0 Then      '  Non-chargeable
                                Dim NCS As String
                                NCS = GetNC(-DR.Item("JobID"))
                                DR0.Item("JobNo") = NCS
                                ' CalcTime is divided by 60 before it is summed and shown, so 90
                                ' becomes 1.5, which is in the same units as the available hours.
                                NC += DR.Item("CalcTime") / 60
                                DR0.Item("NCTime") = DR.Item("CalcTime") / 60
                            Else
                                DR0.Item("JobNo") = "Job: " & DR.Item("JobID")
                                ' Concatenating with "" turns a DBNull registration from the left
                                ' join into an empty string, so the "Rego" suffix is left off.
                                If "" & DR.Item("Registration") <> "" Then DR0.Item("JobNo") &= "   Rego: " & DR.Item("Registration")
                                C += DR.Item("CalcTime") / 60
                                DR0.Item("ChargeTime") = DR.Item("CalcTime") / 60
                            End If
                            ' Null or non-date clock values become empty strings instead of
                            ' raising an error.
                            DR0.Item("ClockOn") = GetReportDateString((DR.Item("ClockOn")), "dd/MM/yy h:mmtt")
                            DR0.Item("ClockOff") = GetReportDateString((DR.Item("ClockOff")), "dd/MM/yy h:mmtt")
                            DR0.Item("ClockTime") = DR.Item("CalcTime") / 60
                            dt1.Rows.Add(DR0)
                        Next
                    End If
                    ' Non-attributed time is available minus chargeable minus non-chargeable. For
                    ' example, A 40, C 30 and NC 6 give NA 4. It goes negative when clocked time
                    ' exceeds rostered hours.
                    Dim NA As Double = A - C - NC
                    Dim DRTotal As DataRow = dt0.NewRow
                    DRTotal.Item("TotalAvail") = A
                    DRTotal.Item("TotalCharge") = C
                    DRTotal.Item("TotalNC") = NC
                    DRTotal.Item("TotalNA") = NA
                    dt0.Rows.Add(DRTotal)

                    UpdateReportDatabases()
                    ShowReport()
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns "" for DBNull or for a value IsDate rejects, and otherwise the value formatted with
    ''' fmt.
    ''' </summary>
    Private Function GetReportDateString(ByVal rd As Object, ByVal fmt As String) As String
        Dim ret As String
        If IsDBNull(rd) Then ret = "" : Return ret
        If Not IsDate(rd) Then ret = "" : Return ret
        ret = CDate(rd).ToString(fmt)
        Return ret
    End Function

    ''' <summary>
    ''' Adds up a technician's hours day by day from ReportSD to ReportED, inclusive. Each day
    ''' starts from the employee's TechHours, or 0 if that weekday's flag is off. A TechTime3 entry
    ''' for the date replaces it, even on a day that is off. The not-available window and the join
    ''' and leave dates then zero it, and they override any entry.
    ''' </summary>
    Private Function CalcAvailableHours(ByVal eid As Integer) As Double
        Dim dt As DataTable = Nothing
        Dim SD As Date = GetDateFromMyDate(ReportSD)
        Dim SDStr As String = GetDateFromMyDate(ReportSD).ToString("\'yyyy-MM-dd\'")
        Dim EDStr As String = DateAdd("d", 1, GetDateFromMyDate(ReportED)).ToString("\'yyyy-MM-dd\'")
        Dim ED As Date = GetDateFromMyDate(ReportED)


        Dim ActualHours As New List(Of DayHoursType)
        ' TechTime3 dates are stored in the integer form, so both bounds are converted back with
        ' GetMyDateFromDate.
        If MySQLQuickQuery("Select TheDate,Hours FROM TechTime3 WHERE EmployeeID = " & eid & " AND TheDate >= " & GetMyDateFromDate(SD) & " AND TheDate <= " & GetMyDateFromDate(ED), dt) Then
            For Lp As Integer = 0 To dt.Rows.Count - 1
                Dim DH As New DayHoursType
                DH.TheDate = dt.Rows(Lp).Item("TheDate")
                DH.hours = GetDouble(dt.Rows(Lp).Item("Hours"))
                ActualHours.Add(DH)
            Next
        End If
        CleanupDT(dt)

        Dim TotalHours As Double = 0
        Dim TechHours As Double


        Dim NASD, NAED, D1, JD, LD As Date
        Dim NASDi, NAEDi, JDi, LDi As Long
        If MySQLQuickQuery("Select * FROM Employees WHERE EmployeeID = " & eid, dt) Then
            D1 = SD
            ' A zero in any of these date columns means not set, and the checks below skip zero
            ' values.
            NASDi = dt.Rows(0).Item("NAStartDate")
            NAEDi = dt.Rows(0).Item("NAEndDate")
            NASD = GetDateFromMyDate(NASDi)
            NAED = GetDateFromMyDate(NAEDi)
            JDi = dt.Rows(0).Item("JoinedDate")
            LDi = dt.Rows(0).Item("LeftDate")
            JD = GetDateFromMyDate(JDi)
            LD = GetDateFromMyDate(LDi)

            Do While D1 <= ED

                ' Reset from the employee's base hours each day, so a previous day's override
                ' never carries over.
                TechHours = GetDouble(dt.Rows(0).Item("TechHours"))
                ' The column is looked up by the full English weekday name.
                Dim DW As String = D1.ToString("dddd", System.Globalization.CultureInfo.InvariantCulture)
                ' The weekday column is read as a boolean, and false means no base hours that day.
                If Not GetBoolean(dt.Rows(0).Item(DW)) Then TechHours = 0

                ' Linear search, and the first entry matching the day wins.
                For Each day In ActualHours
                    If day.TheDate = GetMyDateFromDate(D1) Then
                        TechHours = day.hours
                        Exit For
                    End If
                Next

                ' The not-available window applies only when both bounds are set, and it includes
                ' both end days.
                If NASDi <> 0 And NAEDi <> 0 Then
                    If D1 >= NASD And D1 <= NAED Then TechHours = 0
                End If

                ' Days before the join date or after the leave date count as zero, and the join
                ' and leave days themselves still count.
                If JDi <> 0 Then
                    If D1 < JD Then TechHours = 0
                End If
                If LDi <> 0 Then
                    If D1 > LD Then TechHours = 0
                End If

                TotalHours += TechHours
                D1 = DateAdd(DateInterval.Day, 1, D1)

            Loop
        End If
        CleanupDT(dt)
        Return TotalHours
    End Function

    ''' <summary>
    ''' Takes no criteria. Lists every non-hidden service with its category, three prices, flags and
    ''' points.
    ''' </summary>
    Public Sub DoServiceListReport()
        Dim dt As DataTable = Nothing
        If InitReport({"100_ServiceList"}) Then
            Dim DT1 As DataTable = GetReportDataTable("100_ServiceList")
            If MySQLQuickQuery("Select * from (Services LEFT JOIN Categories ON Services.CategoryID = Categories.CategoryID) LEFT JOIN TaxCodes ON Services.TaxCodeID = TaxCodes.TaxCodeID WHERE Services.Hidden = False", dt) Then
                For Lop As Integer = 0 To dt.Rows.Count - 1
                    Dim DR1 As DataRow = dt.Rows(Lop)
                    Dim DR3 As DataRow = DT1.NewRow
                    DR3.Item("Category") = GetCategoryString(DR1.Item("FullCategory"))
                    DR3.Item("Code") = DR1.Item("Code")
                    DR3.Item("Service") = DR1.Item("Service")
                    ' Prices already including tax are copied. Others are grossed up by the tax
                    ' code's rate, so price 100 with rate 0.15 becomes 115.
                    If DR1.Item("TaxIncluded") Then
                        DR3.Item("Price1") = GetCurrency(DR1.Item("Price1"))
                        DR3.Item("Price2") = GetCurrency(DR1.Item("Price2"))
                        DR3.Item("Price3") = GetCurrency(DR1.Item("Price3"))
                    Else
                        DR3.Item("Price1") = GetCurrency(DR1.Item("Price1") * (1 + GetDouble(DR1.Item("Rate"))))
                        DR3.Item("Price2") = GetCurrency(DR1.Item("Price2") * (1 + GetDouble(DR1.Item("Rate"))))
                        DR3.Item("Price3") = GetCurrency(DR1.Item("Price3") * (1 + GetDouble(DR1.Item("Rate"))))
                    End If
                    DR3.Item("FixedPrice") = DR1.Item("FixedPrice")
                    DR3.Item("RSATrigger") = DR1.Item("RSATrigger")
                    DR3.Item("LoyaltyTrigger") = DR1.Item("LoyaltyTrigger")
                    ' Shown as one text column, such as "2 / 50", joining points per dollar and
                    ' point cost.
                    DR3.Item("Points") = DR1.Item("PointsPerDollar") & " / " & DR1.Item("PointCost")
                    DT1.Rows.Add(DR3)
                Next
            End If
            CleanupDT(dt)
            UpdateReportDatabases()
            Dim RO As New ReportOptionsType
            RO.BlankDesc = True
            ShowReport(RO)
        End If

    End Sub


    ''' <summary>
    ''' Takes no criteria. Lists non-hidden parts whose PartType is 'Other', with their cost.
    ''' </summary>
    Public Sub DoOtherListReport()
        Dim dt As DataTable = Nothing
        If InitReport({"101_OtherList"}) Then
            Dim DT1 As DataTable = GetReportDataTable("101_OtherList")
            If MySQLQuickQuery("Select * from Parts LEFT JOIN TaxCodes ON Parts.TaxCodeID = TaxCodes.TaxCodeID WHERE Parts.Hidden = False AND PartType = 'Other'", dt) Then
                For Lop As Integer = 0 To dt.Rows.Count - 1
                    Dim DR1 As DataRow = dt.Rows(Lop)
                    Dim DR3 As DataRow = DT1.NewRow
                    DR3.Item("Description") = DR1.Item("Part")
                    If DR1.Item("TaxIncluded") Then
                        DR3.Item("Cost") = DR1.Item("Cost")
                    Else
                        ' Grossed up the same way as service prices, but without GetCurrency, so
                        ' cost 20 at rate 0.15 is stored as 23.
                        DR3.Item("Cost") = DR1.Item("Cost") * (1 + GetDouble(DR1.Item("Rate")))
                    End If
                    DT1.Rows.Add(DR3)
                Next
            End If
            CleanupDT(dt)
            UpdateReportDatabases()
            Dim RO As New ReportOptionsType
            RO.BlankDesc = True
            ShowReport(RO)
        End If

    End Sub

#End Region

End Module
