' Builds seven reports (loan cars, purchase allocation, tax remittance, non-chargeable time,
' client spend, super contributions and site communications), each as a two-phase Sub. A call with
' Phase 1 only opens the criteria prompt with the criteria that report needs. Any other phase
' reads the chosen period from ReportSD/ReportED and prepares the named template with InitReport,
' returning early if that fails. It then fills the template's DataTable from MySQL queries, or
' from an HTTP response for site communications. Finally it calls UpdateReportDatabases and
' ShowReport, in that order, after every row is added.
Imports Syncfusion.Windows.Forms.Tools
Imports Stimulsoft.Report
Imports System.Net.Mime.MediaTypeNames
Imports MySql.Data.MySqlClient
Imports System.Web
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports Automation.ServiceModule
Imports Automation.TaskModule
Imports Automation.Glob

Partial Module ReportModule

    '=============================================================================================
    '==========================================Loan Cars==========================================
    '=============================================================================================
    Public Sub DoLoanCarReport(ByVal Phase As Integer)

        ' Phase 1 only gathers criteria; the report is built on a later call with another phase,
        ' once ReportSD and ReportED are set.
        If Phase = 1 Then
            GetReportCriteria(New List(Of String) From {"DateRange"})
            Return
        End If

        Dim L As DataTable = Nothing
        If Not InitReport({"108_LoanCars"}, False, True, "", "") Then Return

        Dim OutDT As DataTable = GetReportDataTable("108_LoanCars")

        ' Only loans lying wholly inside the period are listed: the start must be on or after
        ' ReportSD and the end on or before ReportED, so a loan that straddles either bound is
        ' left out.
        If MySQLQuickQuery("Select * from (Loans INNER JOIN Vehicles ON Loans.VehicleID = Vehicles.VehicleID) INNER JOIN Clients ON Loans.ClientID = Clients.ClientID WHERE StartDate >= " & ReportSD & " AND EndDate <= " & ReportED, L, False) Then
            For LoanCount As Integer = 0 To L.Rows.Count - 1
                Dim LoanRow As DataRow = L.Rows(LoanCount)

                Dim MyRow As DataRow = OutDT.NewRow

                MyRow("Customer") = GetClientDetails(LoanRow, False, False, 0, False, False)

                MyRow("Registration") = LoanRow("Registration")

                MyRow("MakeModel") = LoanRow("Make") & " " & LoanRow("Model")

                ' The raw start date and time go into SD and ST as well as formatted strings, so
                ' the template has unformatted values next to the display text.
                MyRow("SD") = LoanRow("StartDate")
                MyRow("ST") = LoanRow("StartTime")
                MyRow("StartDate") = GetDateStringFromMyDate(LoanRow("StartDate"))
                MyRow("StartTime") = GetTimeStringFromMyTime(LoanRow("StartTime"))
                MyRow("StartOdo") = LoanRow("StartOdo")

                MyRow("EndDate") = GetDateStringFromMyDate(LoanRow("EndDate"))
                MyRow("EndTime") = GetTimeStringFromMyTime(LoanRow("EndTime"))
                MyRow("EndOdo") = LoanRow("EndOdo")

                OutDT.Rows.Add(MyRow)
            Next
        End If

        ' L is released whether or not the query succeeded; with no rows the report still shows,
        ' just empty.
        CleanupDT(L)

        UpdateReportDatabases()

        ShowReport(Nothing, False)

    End Sub

    '=============================================================================================
    '=============================Purchase / Allocation Reconciliation============================
    '=============================================================================================
    Public Sub DoPurchaseAllocationReport(ByVal Phase As Integer)

        If Phase = 1 Then
            GetReportCriteria(New List(Of String) From {"DateRange", "Types"})
            Return
        End If

        Dim L As DataTable = Nothing
        If Not InitReport({"109_PurchaseAllocation"}, False, True, "", "") Then Return

        Dim OutDT As DataTable = GetReportDataTable("109_PurchaseAllocation")

        ' Each purchase item is matched to the job item with the same JobID, ServiceID and POID,
        ' so one row pairs a supplier line with the job line it was allocated to.
        If MySQLQuickQuery("Select Part,PartNumber,PartType,Supplier,PODate,POType,PORef,POItems.Qty AS `PIQty`,POItems.TotalInc AS `PITI`,JobItems.JobID,JobItems.Qty AS `JIQty`,JobItems.TotalInc AS `JITI` FROM (((POs INNER JOIN Suppliers ON POs.SupplierID = Suppliers.SupplierID) INNER JOIN POItems ON POs.POID = POItems.POID) INNER JOIN Parts ON POItems.PartID = Parts.PartID) INNER JOIN JobItems ON POItems.JobID = JobItems.JobID AND POItems.ServiceID = JobItems.ServiceID AND POItems.POID = JobItems.POID WHERE PODate >= " & ReportSD & " AND PODate <= " & ReportED & " AND POType <> 'P'", L, False) Then
            For LoanCount As Integer = 0 To L.Rows.Count - 1
                Dim LoanRow As DataRow = L.Rows(LoanCount)

                ' Rows whose part type fails HaveSelectedPartType are skipped, which applies the
                ' "Types" criterion gathered in phase 1.
                If HaveSelectedPartType(LoanRow("PartType")) Then

                    Dim MyRow As DataRow = OutDT.NewRow

                    MyRow("Class") = LoanRow("PartType")
                    MyRow("Item") = GetFullPart(LoanRow)
                    MyRow("Supplier") = LoanRow("Supplier")
                    MyRow("TheDate") = GetDateStringFromMyDate(LoanRow("PODate"))
                    ' A POType outside the listed codes leaves the POType column unset.
                    Select Case LoanRow("POType")
                        Case "B"
                            MyRow("POType") = "Bill"
                        Case "P"
                            MyRow("POType") = "Purchase Order"
                        Case "C"
                            MyRow("POType") = "Supplier Credit"
                    End Select
                    MyRow("PORef") = LoanRow("PORef")
                    MyRow("Qty") = LoanRow("PIQty")
                    ' Unit prices are TotalInc divided by Qty, for example PITI 110 over PIQty 2
                    ' gives POEach 55; a zero quantity leaves the column unset instead of dividing
                    ' by zero.
                    If (LoanRow("PIQty") <> 0) Then
                        MyRow("POEach") = LoanRow("PITI") / LoanRow("PIQty")
                    End If

                    MyRow("JobNo") = LoanRow("JobID")
                    ' The job side is priced the same way, so POEach and JobEach can be compared
                    ' per unit; JIQty 0 leaves JobEach unset.
                    If (LoanRow("JIQty") <> 0) Then
                        MyRow("JobEach") = LoanRow("JITI") / LoanRow("JIQty")
                    End If

                    OutDT.Rows.Add(MyRow)

                End If
            Next
        End If

        CleanupDT(L)

        UpdateReportDatabases()

        ShowReport(Nothing, False)

    End Sub

    '=============================================================================================
    '=============================================Tax Remittance==================================
    '=============================================================================================
    Public Sub DoTaxRemittanceReport(ByVal Phase As Integer)
        'This report will report on the money transfered out of the tax accounts and only the money transferred
        'in an out.  It will not snapshot the balance

        If Phase = 1 Then
            GetReportCriteria(New List(Of String) From {"DateRange"})
            Return
        End If

        Dim M As DataTable = Nothing
        Dim T As DataTable = Nothing
        If Not InitReport({"110_TaxRemittance"}, False, True, "", "") Then Return

        Dim OutDT As DataTable = GetReportDataTable("110_TaxRemittance")

        ' Rows come back ordered by PaymentDate, and each payment's sub-rows are added straight
        ' after it, so the output order alone ties the sub-rows to their payment.
        If MySQLQuickQuery("Select * from Payments INNER JOIN MediaTypes ON Payments.MediaTypeID = MediaTypes.MediaTypeID WHERE POID = -2 AND PaymentDate >= " & ReportSD & " AND PaymentDate <= " & ReportED & " ORDER BY PaymentDate", M, False) Then

            For LoanCount As Integer = 0 To M.Rows.Count - 1

                Dim Payrow As DataRow = M.Rows(LoanCount)

                'Add the primary row
                Dim newRow As DataRow = OutDT.NewRow
                ' The primary row fills only the payment columns; Account and SubAmount stay empty
                ' on it.
                newRow("TheDate") = GetDateStringFromMyDate(Payrow("PaymentDate"))
                newRow("Amount") = Payrow("PaymentAmount")
                newRow("Media") = Payrow("MediaType")
                newRow("Record") = Payrow("Record")
                OutDT.Rows.Add(newRow)

                'Now we will run down the sub transactions for the remittance
                If MySQLQuickQuery("Select * from Transactions INNER JOIN Accounts ON Transactions.TransAccID = Accounts.AccountID WHERE BaseID = " & Payrow("TransID1") & " AND TransAmount < 0", T, False) Then

                    For TransLoop As Integer = 0 To T.Rows.Count - 1

                        Dim TransRow As DataRow = T.Rows(TransLoop)
                        newRow = OutDT.NewRow
                        newRow("Account") = TransRow("Account")
                        ' Amounts are negated for display, so a TransAmount of -150 shows as a
                        ' SubAmount of 150.
                        newRow("SubAmount") = -TransRow("TransAmount")
                        OutDT.Rows.Add(newRow)

                    Next

                End If

                ' T is released on every pass so the next payment's query starts with a fresh
                ' table.
                CleanupDT(T)

            Next

        End If

        CleanupDT(M)

        UpdateReportDatabases()

        ShowReport(Nothing, False)

    End Sub

    Public Sub DoNonChargeableReport(ByVal Phase As Integer)
        Dim L As DataTable = Nothing
        Dim SQLStartDate As String
        Dim SQLEndDate As String
        Dim EmpID As Integer
        Dim JobID As Integer
        Dim EmpName As String
        Dim OutRow As DataRow
        Dim Compare As String

        If Phase = 1 Then
            GetReportCriteria(New List(Of String) From {"DateRange"})
            Return
        End If

        ' The SQL below needs real calendar dates, so an unlimited bound on either side stops the
        ' report before InitReport runs.
        If ReportSD = UnlimitedStartDate Or ReportED = UnlimitedEndDate Then
            MyMsgBox("You must specify a starting and ending date for this report.", "Automation", False, "")
            Return
        End If

        If Not InitReport({"111_NCTime"}, False, True, "", "") Then Return

        Dim OutDT As DataTable = GetReportDataTable("111_NCTime")

        ' ReportSD is converted to a quoted yyyy-MM-dd literal for comparison with the ClockOn and
        ' ClockOff columns.
        SQLStartDate = GetDateFromMyDate(ReportSD, "").ToString("\'yyyy-MM-dd\'")
        ' One day is added to the end date so clocks finishing at any time on the last chosen day
        ' still satisfy ClockOff <= the bound; a period ending on the 10th compares against
        ' midnight at the start of the 11th.
        SQLEndDate = DateAdd(DateInterval.Day, 1, GetDateFromMyDate(ReportED, "")).ToString("\'yyyy-MM-dd\'")

        ' Only finished clocks (ClockOff not null) by visible technicians against negative JobIDs
        ' are read, ordered by clock-on time.
        If MySQLQuickQuery("Select * from Clocks INNER JOIN Employees ON Clocks.EmployeeID = Employees.EmployeeID " &
                           "WHERE IsTech = True AND Hidden = False AND ClockOn >= " & SQLStartDate & " AND ClockOff <= " & SQLEndDate &
                           " AND NOT ClockOff IS NULL AND JobID < 0 ORDER BY ClockOn", L, False) Then

            For crow As Integer = 0 To L.Rows.Count - 1
                Dim RowData As DataRow = L.Rows(crow)

                EmpID = RowData("EmployeeID")
                JobID = RowData("JobID")
                ' Output rows are keyed by employee and JobID, so repeated clocks for the same
                ' technician and job add to one row instead of adding new ones.
                OutRow = FindDataRow(OutDT, "EmployeeID", EmpID, "JobID", JobID, "", Nothing, "", Nothing)
                If OutRow Is Nothing Then
                    EmpName = GetEmployeeName(EmpID)
                    OutRow = OutDT.NewRow
                    OutRow("EmployeeID") = EmpID
                    OutRow("JobID") = RowData("JobID")
                    OutRow("Technician") = EmpName
                    ' The job ID is negated before GetNC, and a Nothing result is shown as an
                    ' empty string.
                    OutRow("NC") = If(GetNC(-(RowData("JobID"))), "")
                    OutRow("NCTime") = 0
                    OutDT.Rows.Add(OutRow)
                End If
                ' CalcTime is divided by 60 before being added, so 90 becomes 1.5 in NCTime.
                OutRow("NCTime") += RowData("CalcTime") / 60

                ' Every clock is also added to a row with EmployeeID 0 for the same JobID,
                ' labelled "ZZZZZ", which gathers all technicians' time per job.
                EmpID = 0
                OutRow = FindDataRow(OutDT, "EmployeeID", EmpID, "JobID", JobID, "", Nothing, "", Nothing)
                If OutRow Is Nothing Then
                    Compare = "ZZZZZ"
                    OutRow = OutDT.NewRow
                    OutRow("EmployeeID") = EmpID
                    OutRow("JobID") = RowData("JobID")
                    OutRow("Technician") = Compare
                    OutRow("NC") = If(GetNC(-(RowData("JobID"))), "")
                    OutRow("NCTime") = 0
                    OutDT.Rows.Add(OutRow)
                End If
                OutRow("NCTime") += RowData("CalcTime") / 60
            Next
        End If
        CleanupDT(L)

        UpdateReportDatabases()

        ShowReport(Nothing, False)
    End Sub

    Public Sub DoClientSpendReport(ByVal Phase)
        Dim L As DataTable = Nothing
        Dim OutRow As DataRow

        If Phase = 1 Then
            GetReportCriteria(New List(Of String) From {"DateRange", "TopN"})
            Return
        End If

        ' TopN is read before InitReport and is used both for the SQL LIMIT and for the report
        ' description.
        Dim TopN As Integer = GetSpecialReportCriteria("TopN")

        If Not InitReport({"112_ClientSpend"}, False, True, "", "") Then Return

        Dim OutDT As DataTable = GetReportDataTable("112_ClientSpend")

        ' Spend is summed per distinct set of client contact fields, so one client whose address
        ' or phone differs across jobs is split into separate groups; System jobs and hidden rows
        ' are excluded.
        If MySQLQuickQuery("Select Sum(JobTotalInc) AS `Spend`,ClientCompany,FirstName,Gender,Address,Suburb,State,PostCode,HomePhone,WorkPhone,Mobile,Email FROM Jobs INNER JOIN Clients ON Jobs.ClientID = Clients.ClientID " &
                           "WHERE Hidden = False AND ClosedDate >= " & ReportSD & " AND ClosedDate <= " & ReportED & " AND System = False GROUP BY ClientCompany,FirstName,Gender,Address,Suburb,State,PostCode,HomePhone,WorkPhone,Mobile,Email " &
                           "ORDER BY Sum(JobTotalInc) DESC LIMIT " & TopN, L, False) Then

            For crow As Integer = 0 To L.Rows.Count - 1

                Dim RowData As DataRow = L.Rows(crow)
                ' The zero-spend filter runs after LIMIT, so the report can hold fewer than TopN
                ' rows.
                If RowData("Spend") <> 0 Then 'Throw out zero balances
                    OutRow = OutDT.NewRow
                    OutRow("Client") = GetClientDetails(RowData, False, False, 0, True, False)
                    OutRow("Address") = RowData("Address") & " " & RowData("Suburb") & " " & RowData("State") _
                                        & " " & RowData("PostCode")

                    OutRow("HomePhone") = RowData("HomePhone")
                    OutRow("WorkPhone") = RowData("WorkPhone")
                    OutRow("Mobile") = RowData("Mobile")
                    OutRow("Email") = RowData("Email")
                    OutRow("Spend") = RowData("Spend")

                    OutDT.Rows.Add(OutRow)
                End If
            Next
        End If
        CleanupDT(L)

        UpdateReportDatabases()

        Dim MyOpts As New ReportOptionsType
        ' The description replaces the template's default with the TopN count and the report
        ' period.
        MyOpts.NewDescription = "Top " & TopN & " clients. " & GetReportPeriod(False)

        ShowReport(MyOpts, False)

    End Sub

    Public Sub DoSuperReport(ByVal Phase As Integer)

        Dim L As DataTable = Nothing
        Dim LastCont As Integer = 0
        Dim First As Boolean = False
        Dim EmpID As Integer
        Dim TypeID As Integer
        Dim FundID As Integer
        Dim CurType As String
        Dim CurFund As String
        Dim CurMemberNo As String
        Dim CurJoinedDate As String
        Dim OutRow As DataRow
        Dim Hidden As String = ""

        If Phase = 1 Then
            GetReportCriteria(New List(Of String) From {"DateRange", "Employees"})
            Return
        End If

        ' Hidden employees are excluded from both queries unless the "EmployeesHidden" criterion
        ' was chosen.
        If Not HaveReportCriteria("EmployeesHidden") Then Hidden = " AND Employees.Hidden = False"

        If Not InitReport({"113_Super"}, False, True, "", "") Then Return

        Dim OutDT As DataTable = GetReportDataTable("113_Super")

        'First we will extract the employer contributions which are filed in a WEIRD fashion.  An additional employer contribution is an actual payment and the guarantee amount is in the employer fund on the PAYROLL ITEM row (not the payment expense row)
        If MySQLQuickQuery("Select Employees.EmployeeID,EFirstName,ELastName,FundID,Fund,MemberNo,Funds.JoinedDate,Payments.PaymentID,PayrollItems.Total " &
                           "FROM (((Payments INNER JOIN Employees ON Payments.EmployeeID = Employees.EmployeeID) " &
                           "INNER JOIN PayrollItems ON Payments.PaymentID = PayrollItems.PaymentID) LEFT JOIN Funds ON Payments.EmployerFundID = Funds.FundID) " &
                           "WHERE PaymentDate >= " & ReportSD & " AND PaymentDate <= " & ReportED & " AND PayTypeID = 23 AND Total <> 0 " & Hidden & " ORDER BY PaymentID,PayrollItemID", L, False) Then

            ' The loop depends on the ORDER BY PaymentID,PayrollItemID: the first item of each
            ' payment is taken as the guarantee and any later item of the same payment as an
            ' additional contribution.
            For SRow As Integer = 0 To L.Rows.Count - 1

                Dim DataRow As DataRow = L.Rows(SRow)
                ' Unselected employees are skipped before LastCont is updated, so they do not
                ' affect the first-item detection for other payments.
                If Not HaveSelectedEmployee(DataRow("EmployeeID")) Then Continue For
                'There are potentially two lines to this payment.  Determine if this has the one that refers to the guarantee amount
                'This relies on the fact that the payment expense row is always sorted earlier in the database than the guarantee line (always).
                If Not LastCont = DataRow("PaymentID") Then
                    LastCont = DataRow("PaymentID")
                    First = True
                Else
                    First = False
                End If
                EmpID = DataRow("EmployeeID")
                TypeID = 0
                CurType = ""
                If First = True Then
                    TypeID = 1
                    CurType = "Employer guarantee"
                Else
                    TypeID = 2
                    CurType = "Employer additional"
                End If
                FundID = 0
                CurFund = "(unspecified)"
                CurMemberNo = ""
                CurJoinedDate = ""
                ' The fund comes from a LEFT JOIN, so a missing fund keeps FundID 0 and the
                ' "(unspecified)" label and still gets a row.
                If ValidID(DataRow("FundID")) Then
                    FundID = DataRow("FundID")
                    CurFund = DataRow("Fund")
                    CurMemberNo = DataRow("MemberNo")
                    CurJoinedDate = GetDateStringFromMyDate(DataRow("JoinedDate"))
                End If
                ' Output rows are keyed by employee, contribution type and fund, so every payment
                ' in the period adds into one running Cont total per combination.
                OutRow = FindDataRow(OutDT, "EmployeeID", EmpID, "TypeID", TypeID, "FundID", FundID, "", Nothing)
                If OutRow Is Nothing Then
                    OutRow = OutDT.NewRow
                    OutRow("EmployeeID") = EmpID
                    OutRow("TypeID") = TypeID
                    OutRow("FundID") = FundID
                    OutRow("Employee") = DataRow("ELastName") & ", " & DataRow("EFirstName")
                    OutRow("Type") = CurType
                    OutRow("Fund") = CurFund
                    OutRow("MemberNo") = CurMemberNo
                    OutRow("JoinedDate") = CurJoinedDate
                    OutRow("Cont") = 0
                    OutDT.Rows.Add(OutRow)
                End If
                OutRow("Cont") += DataRow("Total")
            Next
        End If

        CleanupDT(L)

        ' Items read here are all labelled "Employee contribution" (TypeID 3); the fund is taken
        ' from EmployeeFundID, not the EmployerFundID used above.
        If MySQLQuickQuery("Select Employees.EmployeeID,EFirstName,ELastName,Total,FundID,Fund,MemberNo,Funds.JoinedDate " &
                           "FROM (((Payments INNER JOIN PayrollItems ON Payments.PaymentID = PayrollItems.PaymentID) " &
                           "INNER JOIN Employees ON Payments.EmployeeID = Employees.EmployeeID) LEFT JOIN Funds ON Payments.EmployeeFundID = Funds.FundID) " &
                           "WHERE PayTypeID = 24 AND PaymentDate >= " & ReportSD & " AND PaymentDate <= " & ReportED & " AND Total <> 0 " & Hidden,
                           L, False
        ) Then

            For SRow As Integer = 0 To L.Rows.Count - 1
                Dim DataRow As DataRow = L.Rows(SRow)

                If Not HaveSelectedEmployee(DataRow("EmployeeID")) Then Continue For
                EmpID = DataRow("EmployeeID")
                FundID = 0
                CurFund = "(unspecified)"
                CurMemberNo = ""
                CurJoinedDate = ""
                TypeID = 3
                CurType = "Employee contribution"
                If ValidID(DataRow("FundID")) Then
                    FundID = DataRow("FundID")
                    CurFund = DataRow("Fund")
                    CurMemberNo = DataRow("MemberNo")
                    CurJoinedDate = GetDateStringFromMyDate(DataRow("JoinedDate"))
                End If

                ' The same three-part key is used, so employee contributions never merge into
                ' employer rows because their TypeID differs.
                OutRow = FindDataRow(OutDT, "EmployeeID", EmpID, "TypeID", TypeID, "FundID", FundID, "", Nothing)
                If OutRow Is Nothing Then
                    OutRow = OutDT.NewRow
                    OutRow("EmployeeID") = EmpID
                    OutRow("Employee") = DataRow("ELastName") & ", " & DataRow("EFirstName")
                    OutRow("TypeID") = TypeID
                    OutRow("Type") = CurType
                    OutRow("FundID") = FundID
                    OutRow("Fund") = CurFund
                    OutRow("MemberNo") = CurMemberNo
                    OutRow("JoinedDate") = CurJoinedDate
                    OutRow("Cont") = 0
                    OutDT.Rows.Add(OutRow)
                End If
                OutRow("Cont") += DataRow("Total")
            Next
        End If

        CleanupDT(L)

        UpdateReportDatabases()

        ShowReport(Nothing, False)
    End Sub

    Public Sub DoSiteCommunicationsReport(ByVal Phase As Integer)
        Dim Resp As String
        Dim Params As Dictionary(Of String, String)
        Dim RespArr() As String
        Dim KV() As String
        Dim CDMType As String
        Dim Client As String
        Dim Salutation As String
        Dim PhHome As String
        Dim PhWork As String
        Dim Make As String
        Dim Model As String
        Dim Rego As String
        Dim LP As String
        Dim NextServiceDate As String
        Dim NextServiceType As String
        Dim RSAToDate As String
        Dim SaleDate As String
        Dim DT As DataTable
        Dim Row As DataRow

        If Phase = 1 Then
            GetReportCriteria(New List(Of String) From {"DateRange"})
            Return
        End If

        If Not InitReport({"Comms"}, False, True, "", "") Then Return

        DT = GetReportDataTable("Comms")

        ' The server is given the organisation ID, SiteID and the raw ReportSD/ReportED values as
        ' posted parameters.
        Params = New Dictionary(Of String, String)
        Params.Add("OrgID", GetOrgID(Organisation))
        Params.Add("SiteID", SiteID)
        Params.Add("SD", ReportSD)
        Params.Add("ED", ReportED)

        Resp = MyPostURL("https://www.vendor.example/client/sitecomms.asp", Params)

        ' Anything not starting with "START" is treated as an error text: it is shown to the user
        ' and FinishReport closes the report without showing it.
        If Not Left(Resp, 5) = "START" Then
            MyMsgBox(Resp, "Automation", False, "")
            FinishReport()
            Return
        End If

        RespArr = Split(Resp, vbNewLine)

        ' Rows are added only when the first line is exactly "START" and the last exactly
        ' "FINISH"; otherwise the report is still shown, with no rows.
        If IsArray(RespArr) AndAlso (RespArr(LBound(RespArr)) = "START" And RespArr(UBound(RespArr)) = "FINISH") Then

            ' The loop skips the START and FINISH marker lines and treats every line between them
            ' as one record.
            For rowi As Long = LBound(RespArr) + 1 To UBound(RespArr) - 1
                KV = Split(RespArr(rowi), ";")
                If Not IsArray(KV) Then Continue For

                ' Fields are read by position from the semicolon-split line; a short line yields
                ' empty strings for missing positions instead of an index error.
                CDMType = GetArrayMember(KV, 0)
                Client = GetArrayMember(KV, 1)
                Salutation = GetArrayMember(KV, 2)
                PhHome = GetArrayMember(KV, 3)
                PhWork = GetArrayMember(KV, 4)
                Make = GetArrayMember(KV, 5)
                Model = GetArrayMember(KV, 6)
                Rego = GetArrayMember(KV, 7)
                LP = GetArrayMember(KV, 8)
                NextServiceDate = GetArrayMember(KV, 9)
                NextServiceType = GetArrayMember(KV, 10)
                RSAToDate = GetArrayMember(KV, 11)
                SaleDate = GetArrayMember(KV, 12)

                Row = DT.NewRow
                Row("CDMType") = CDMType
                Row("Client") = Client
                ' A non-empty salutation is put before the client name, separated by a space.
                If Not Salutation = "" Then Row("Client") = Salutation & " " & Row("Client")
                Row("PhHome") = PhHome
                Row("PhWork") = PhWork
                Row("MakeModel") = Make & " " & Model
                Row("Rego") = Rego
                Row("LP") = GetInteger(LP)

                ' Dates arrive as integers; 0 (or text that GetInteger turns into 0) leaves the
                ' date column unset instead of converting it.
                If Not GetInteger(NextServiceDate) = 0 Then Row("NextServiceDate") = GetDateFromMyDate(GetInteger(NextServiceDate), "")
                Row("NextServiceType") = NextServiceType
                If Not GetInteger(RSAToDate) = 0 Then Row("RSAToDate") = GetDateFromMyDate(GetInteger(RSAToDate), "")
                If Not GetInteger(SaleDate) = 0 Then Row("TransDate") = GetDateFromMyDate(GetInteger(SaleDate), "")
                DT.Rows.Add(Row)
            Next rowi

        End If

        UpdateReportDatabases()
        ShowReport(Nothing, False)

    End Sub

    ''' <summary>
    ''' Returns the element at ind as a string, or an empty string when the array is Nothing or ind
    ''' falls outside LBound..UBound; with ten fields (0 to 9), index 12 gives "".
    ''' </summary>
    Public Function GetArrayMember(ByVal Arr() As String, ByVal ind As Integer) As String
        If Not IsArray(Arr) Then Return ""
        If ind < LBound(Arr) Then Return ""
        If ind > UBound(Arr) Then Return ""

        Return Arr(ind).ToString

    End Function
End Module
