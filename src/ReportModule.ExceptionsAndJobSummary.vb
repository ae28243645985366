' Builds four reports in two phases: a call with Phase 1 only asks for the criteria the report
' needs and returns, and a later call with another phase builds the report. Each build calls
' InitReport and gets the report's output table, then runs one or more MySQL queries into a reused
' DataTable. It folds the result rows into the output table, often merging rows that share a key
' found with FindDataRow, and frees each result with CleanupDT. It then calls
' UpdateReportDatabases and ShowReport, in that order. All date filters insert ReportSD and
' ReportED straight into the SQL text as inclusive lower and upper bounds.
Imports Automation.Glob

Partial Module ReportModule

    ' ###################################################################################################################
    Public Sub DoIntroReport(Phase As Integer)

        ' criteria selection
        If Phase = 1 Then

            ' Only the date range is asked for here; nothing is queried until the method is called
            ' again with a different phase.
            GetReportCriteria(New List(Of String) From {"DateRange"})
            Exit Sub

        End If

        ' produce report
        Dim SQL As String = ""
        ' This one variable receives every query result below and is released with CleanupDT after
        ' each query before it is reused.
        Dim Existing As DataTable = Nothing


        ' If InitReport fails, no query runs and no report is shown.
        If Not InitReport({"82_Intro"}) Then Exit Sub
        Dim RT As DataTable = GetReportDataTable("82_Intro")

        ' Clients
        Dim NewCount As Integer = 0
        SQL = "Select Count(*) AS `Cnt` from Clients WHERE Created >= " & ReportSD & " AND Created <= " & ReportED
        If MySQLQuickQuery(SQL, Existing) Then
            ' If the query fails, NewCount stays 0, which later makes ExistingCount equal to every
            ' client.
            NewCount = Existing.Rows(0)("Cnt")
        End If
        CleanupDT(Existing)

        Dim ExistingCount As Integer = 0
        SQL = "Select Count(*) AS `Cnt` from Clients"
        If MySQLQuickQuery(SQL, Existing) Then
            ' Existing is all clients minus those created in the range, so clients created after
            ' the range end also count as existing; for example 500 clients with 40 new gives 460.
            ExistingCount = Existing.Rows(0)("Cnt") - NewCount
        End If
        CleanupDT(Existing)

        Dim Grp As String = "How did they hear about us?"
        ' FLDS and FLDDescs are parallel arrays: index i pairs a Clients column with its printed
        ' label, so both must keep the same length and order.
        Dim FLDS() As String = {"MediaRec", "MediaRadio", "MediaTV", "MediaDirect", "MediaPassing", "MediaYellow",
                "MediaNewspaper", "MediaInternet", "MediaGoogle", "MediaFacebook", "MediaTwitter", "MediaOther"}
        Dim FLDDescs() As String = {"Recommended", "Radio", "TV", "Direct Mail", "Just Passing", "Yellow Pages",
                                        "Newspaper", "Internet", "Google", "Facebook", "Twitter", "Other"}
        Dim DR As DataRow
        For i As Integer = LBound(FLDS) To UBound(FLDS)

            SQL = "Select Count(" & FLDS(i) & ") AS `Cnt` from Clients WHERE "
            ' MediaOther is counted when its text is non-empty; every other media column is
            ' counted when it is True.
            If FLDS(i) = "MediaOther" Then
                SQL &= FLDS(i) & " <> ''"
            Else
                SQL &= FLDS(i) & " = True"
            End If
            SQL &= " AND Created >= " & ReportSD & " AND Created <= " & ReportED
            ' A source gets a row only when its query succeeds, so a failed query leaves that
            ' source out rather than showing zero.
            If MySQLQuickQuery(SQL, Existing) Then
                DR = RT.NewRow
                DR("Grp") = Grp
                DR("Code") = FLDDescs(i)
                DR("Cnt") = Existing.Rows(0)("Cnt")
                RT.Rows.Add(DR)
            End If
            CleanupDT(Existing)

        Next

        Grp = "Promotion Responses"
        ' Promotions are counted per job closed in the range, not per client, with Rebuild jobs
        ' left out; each Code/Promotion pair gives one row and, unlike the media rows, fills Desc.
        SQL = "Select Code,Promotion,Count(*) as `Cnt` FROM Promotions INNER JOIN Jobs ON Promotions.PromotionID = Jobs.PromotionID " &
                "WHERE JobType <> 'Rebuild' AND ClosedDate >= " & ReportSD & " AND ClosedDate <= " & ReportED &
                " GROUP BY Code,Promotion"
        If MySQLQuickQuery(SQL, Existing) Then
            For j As Integer = 0 To Existing.Rows.Count - 1
                DR = Existing.Rows(j)
                Dim DR2 As DataRow = RT.NewRow
                DR2("Grp") = Grp
                DR2("Code") = DR("Code")
                DR2("Desc") = DR("Promotion")
                DR2("Cnt") = DR("Cnt")
                RT.Rows.Add(DR2)
            Next
        End If
        CleanupDT(Existing)

        ' The New and Existing rows use the counts computed at the start, so they cover the same
        ' range as the media counts.
        Grp = "Existing / New"
        DR = RT.NewRow
        DR("Grp") = Grp
        DR("Code") = "New"
        DR("Cnt") = NewCount
        RT.Rows.Add(DR)

        DR = RT.NewRow
        DR("Grp") = Grp
        DR("Code") = "Existing"
        DR("Cnt") = ExistingCount
        RT.Rows.Add(DR)


        UpdateReportDatabases()
        ShowReport()

    End Sub

    ' ###################################################################################################################
    Public Sub DoExceptionReport(Phase As Integer)

        ' criteria selection

        If Phase = 1 Then

            ' The criteria collected here are the date range, the exception percentage bounds and
            ' the choice of jobs, parts or both.
            GetReportCriteria(New List(Of String) From {"DateRange", "Exception", "JobPart"})
            Exit Sub

        End If

        ' produce report
        Dim Existing As DataTable = Nothing


        If Not InitReport({"83_Exception"}) Then Exit Sub
        Dim RT As DataTable = GetReportDataTable("83_Exception")

        ' Both bounds are whole percentages; the criteria text further down leaves out a Below
        ' value of -55555 and an Above value of 55555.
        Dim BelowPC As Integer = GetInteger(GetSpecialReportCriteria("ExceptionBelow"))
        Dim AbovePC As Integer = GetInteger(GetSpecialReportCriteria("ExceptionAbove"))


        Dim PartsType As String = ""
        ' Later checks overwrite earlier ones, so Parts beats Jobs, which beats Both; if none is
        ' set PartsType stays empty and no rows are produced.
        If HaveReportCriteria("JobPartBoth") Then PartsType = "Both"
        If HaveReportCriteria("JobPartJobs") Then PartsType = "Jobs"
        If HaveReportCriteria("JobPartParts") Then PartsType = "Parts"

        Dim Grp As String
        Dim Cur As DataRow
        Dim MyCriteria As String = "Exception range: "
        If BelowPC <> -55555 Then MyCriteria &= "Below " & BelowPC & "%  "
        If AbovePC <> 55555 Then MyCriteria &= "Above " & AbovePC & "%"

        ' The join gives one row per job item per transaction linked through any of TransID1 to
        ' TransID4. The WHERE keeps only transactions whose BaseID equals the job's TransactionID,
        ' which also drops items that have no matching transaction. Credit and Rebuild jobs are
        ' left out.
        Dim SQL As String = "Select ClientCompany,FirstName,Gender,Jobs.JobID,JobTotalEx,ClosedDate,Registration,Make,Model," &
            "PartNumber,Part,Accounts.AccountID,Accounts.SubOfID,Accounts.AccountTypeID,TransAmount,JobItemID,JobItems.PartID,JobItems.TV,JobItems.TotalEx " &
            "from (((((Jobs LEFT JOIN Clients on Jobs.ClientID = Clients.ClientID) " &
            "LEFT JOIN Vehicles ON Jobs.VehicleID = Vehicles.VehicleID) " &
            "LEFT JOIN JobItems ON Jobs.JobID = JobItems.JobID) " &
            "LEFT JOIN Transactions ON (Transactions.TransactionID = JobItems.TransID1 " &
            "OR Transactions.TransactionID = JobItems.TransID2 OR Transactions.TransactionID = JobItems.TransID3 " &
            "OR Transactions.TransactionID = JobItems.TransID4)) " &
            "LEFT JOIN Accounts ON Transactions.TransAccID = Accounts.AccountID) " &
            "LEFT JOIN Parts ON JobItems.PartID = Parts.PartID WHERE Jobs.TransactionID = Transactions.BaseID AND JobType <> 'Credit' AND JobType <> 'Rebuild' " &
            "AND ClosedDate >= " & ReportSD & " AND ClosedDate <= " & ReportED
        If MySQLQuickQuery(SQL, Existing) Then

            For i As Integer = 0 To Existing.Rows.Count - 1

                Dim DR As DataRow = Existing.Rows(i)

                ' Part rows are keyed by JobItemID within group "Parts", so the repeat rows one
                ' item gets from several transactions reuse the first row, whose values come only
                ' from that first row.
                If (PartsType = "Parts" Or PartsType = "Both") AndAlso ValidID(DR("PartID")) Then

                    Grp = "Parts"
                    Cur = FindDataRow(RT, "ID", DR("JobItemID"), "Group", Grp)
                    If Cur Is Nothing Then
                        Dim DR2 As DataRow = RT.NewRow
                        DR2("Parts") = 0
                        DR2("Labour") = 0
                        DR2("Other") = 0
                        DR2("Tax") = 0
                        DR2("COGS") = 0
                        DR2("ValueEx") = 0
                        DR2("Group") = Grp
                        DR2("ID") = DR("JobItemID")
                        DR2("TheDate") = GetDateStringFromMyDate(DR("ClosedDate"))
                        DR2("JobNo") = DR("JobID")
                        DR2("Client") = GetClientDetails(DR)
                        DR2("RegoPart") = DR("PartNumber")
                        DR2("MakeModelDesc") = DR("Part")
                        ' For a part, sale value and Parts are both the item's TotalEx and COGS is
                        ' its TV, so the margin is (TotalEx - TV) / TotalEx.
                        DR2("ValueEx") = DR("TotalEx")
                        DR2("Parts") = DR("TotalEx")
                        DR2("COGS") = DR("TV")
                        RT.Rows.Add(DR2)
                        Cur = DR2
                    End If
                    ' Total is the margin amount; for example Parts 100 and COGS 60 give Total 40
                    ' and GM 0.4, that is 40%.
                    Dim Total As Decimal = Cur("Parts") - Cur("COGS") + Cur("Labour") + Cur("Other")

                    Dim GM As Double = 0.0
                    If Cur("ValueEx") <> 0 Then GM = (Total / Cur("ValueEx"))
                    Dim Exception As Double = 0.0
                    If Cur("ValueEx") <> 0 Then
                        ' Exception is the signed fraction beyond the bound crossed: Below 20 with
                        ' GM 0.15 gives -0.05, and Above 50 with GM 0.6 gives +0.1. Inside the
                        ' range, or with zero ValueEx, it is 0. The Above test runs second, so it
                        ' wins if both apply.
                        If GM * 100 < BelowPC Then Exception = GM - (BelowPC / 100)
                        If GM * 100 > AbovePC Then Exception = GM - (AbovePC / 100)
                    End If
                    Cur("Exception") = Exception
                End If

                ' Job rows are keyed by JobID within group "Jobs"; every source row of the job
                ' reaches this block, so one job collects all its item and transaction rows.
                If PartsType = "Jobs" Or PartsType = "Both" Then

                    Grp = "Jobs"
                    Cur = FindDataRow(RT, "ID", DR("JobID"), "Group", Grp)
                    If Cur Is Nothing Then
                        Dim DR2 As DataRow = RT.NewRow
                        DR2("Parts") = 0
                        DR2("Labour") = 0
                        DR2("Other") = 0
                        DR2("Tax") = 0
                        DR2("COGS") = 0
                        DR2("ValueEx") = 0
                        DR2("Group") = Grp
                        DR2("ID") = DR("JobID")
                        DR2("TheDate") = GetDateStringFromMyDate(DR("ClosedDate"))
                        DR2("JobNo") = DR("JobID")
                        DR2("Client") = GetClientDetails(DR)
                        ' A null Registration means the left join found no vehicle, so the job
                        ' shows "n/a" for both the registration and the make/model.
                        If IsDBNull(DR("Registration")) Then
                            DR2("RegoPart") = "n/a"
                            DR2("MakeModelDesc") = "n/a"
                        Else
                            DR2("RegoPart") = DR("Registration")
                            DR2("MakeModelDesc") = DR("Make") & " " & DR("Model")
                        End If
                        ' ValueEx is set once from JobTotalEx, while Parts, Labour, Other and COGS
                        ' start at zero.
                        DR2("ValueEx") = DR("JobTotalEx")
                        RT.Rows.Add(DR2)
                        Cur = DR2
                    End If
                    ' Each source row is passed with Cur to AdjustReportFinancial before the
                    ' margin is recomputed, so Exception is overwritten each time and ends with
                    ' the value after the job's last row.
                    AdjustReportFinancial(DR, Cur)
                    Dim Total As Decimal = Cur("Parts") - Cur("COGS") + Cur("Labour") + Cur("Other")

                    Dim GM As Double = 0.0
                    If Cur("ValueEx") <> 0 Then GM = (Total / Cur("ValueEx"))
                    Dim Exception As Double = 0.0
                    If Cur("ValueEx") <> 0 Then
                        If GM * 100 < BelowPC Then Exception = GM - (BelowPC / 100)
                        If GM * 100 > AbovePC Then Exception = GM - (AbovePC / 100)
                    End If
                    Cur("Exception") = Exception

                End If

            Next

        End If
        CleanupDT(Existing)


        ' Runs even when the main query failed, so an empty report is still stored and shown.
        UpdateReportDatabases()
        ShowReport()

    End Sub

    ' ###################################################################################################################
    Public Sub DoPurchaseTransactionSummaryReport(Phase As Integer)

        ' criteria selection
        If Phase = 1 Then

            ' The criteria collected here are the date range and the selected suppliers.
            GetReportCriteria(New List(Of String) From {"DateRange", "Suppliers"})
            Exit Sub

        End If

        ' produce report
        Dim POData As DataTable = Nothing
        Dim Accounts As DataTable = Nothing


        If Not InitReport({"85_PurchTransSummary"}) Then Exit Sub
        Dim RT As DataTable = GetReportDataTable("85_PurchTransSummary")

        ' Loads the account named by Acc_IA for labelling non-"Other" parts. On failure this
        ' report calls FinishReport before leaving, and Rows(0) expects the query to return a row.
        If Not MySQLQuickQuery("Select * from Accounts WHERE AccountID = " & Acc_IA, Accounts) Then
            MyMsgBox("Unable to load account from database.")
            FinishReport()
            Exit Sub
        End If
        Dim IA As DataRow = Accounts.Rows(0)

        ' Returns one row per PO item, leaving out POType 'P'. Centres and Users are left joins,
        ' so CentreNo and Username can be null, which is why they are prefixed with "" further
        ' down.
        Dim SQL As String = "Select Suppliers.SupplierID,Code,Supplier,Accounts.AccountID,Account,AccountNo,PartType,PODate,POType," &
                            "PORef,TaxCodes.TaxCodeID,TaxCode,CentreNo,Username,TotalInc" &
                            " FROM ((((((POs INNER JOIN Suppliers ON POs.SupplierID = Suppliers.SupplierID)" &
                            " INNER JOIN POItems ON POs.POID = POItems.POID)" &
                            " INNER JOIN Parts ON POItems.PartID = Parts.PartID)" &
                            " INNER JOIN Accounts ON Parts.AccountID = Accounts.AccountID)" &
                            " INNER JOIN TaxCodes ON POItems.TaxCodeID = TaxCodes.TaxCodeID)" &
                            " LEFT JOIN Centres ON POs.CentreID = Centres.CentreID)" &
                            " LEFT JOIN Users ON POs.AuthoriseID = Users.UserID" &
                            " WHERE POType <> 'P' AND PODate >= " & ReportSD & " AND PODate <= " & ReportED
        If MySQLQuickQuery(SQL, POData) Then

            For i As Integer = 0 To POData.Rows.Count - 1

                Dim DR As DataRow = POData.Rows(i)

                ' Suppliers are filtered in code rather than in the SQL, so every matching PO item
                ' is fetched first.
                If Not HaveSelectedSupplier(DR("SupplierID")) Then Continue For

                Dim Account As String = ""
                Dim AccountNo As String = ""
                ' Only parts of type "Other" show their own account; all other parts show the IA
                ' account's name and number.
                If DR("PartType") = "Other" Then
                    Account = DR("Account")
                    AccountNo = DR("AccountNo")
                Else
                    Account = IA("Account")
                    AccountNo = IA("AccountNo")
                End If

                ' Rows merge on supplier, PORef, the item's AccountID and tax code. Non-"Other"
                ' parts from different accounts therefore stay separate rows even though they show
                ' the same IA account.
                Dim DR2 As DataRow = FindDataRow(RT, "SupplierID", DR("SupplierID"), "InvNo", DR("PORef"), "AccountID", DR("AccountID"), "TaxCodeID", DR("TaxCodeID"))
                If DR2 Is Nothing Then
                    DR2 = RT.NewRow
                    DR2("Code") = DR("Code")
                    DR2("Supplier") = DR("Supplier")
                    DR2("SupplierID") = DR("SupplierID")
                    DR2("DateNo") = DR("PODate")
                    DR2("InvDate") = GetDateStringFromMyDate(DR("PODate"))
                    DR2("InvNo") = DR("PORef")
                    DR2("AccountID") = DR("AccountID")
                    DR2("Account") = Account
                    DR2("AccountNo") = AccountNo
                    DR2("Centre") = "" & DR("CentreNo")
                    DR2("TaxCodeID") = DR("TaxCodeID")
                    DR2("TaxCode") = DR("TaxCode")
                    DR2("SiteID") = SiteID
                    DR2("Auth") = "" & DR("Username")
                    DR2("Value") = 0
                    RT.Rows.Add(DR2)
                End If

                Dim Total As Decimal = DR("TotalInc")
                ' Credit POs (type "C") subtract; an invoice of 110 and a credit of 20 under the
                ' same key leave Value at 90.
                If DR("POType") = "C" Then Total = -Total

                With DR2
                    .Item("Value") += Total
                End With

            Next

        End If
        CleanupDT(POData)


        UpdateReportDatabases()
        ShowReport()

    End Sub
    ' ###################################################################################################################
    Public Sub DoJobSummaryReport(Phase As Integer)

        ' criteria selection
        If Phase = 1 Then

            ' The criteria collected here are the date range and the vehicle, client and category
            ' filters, which include the grouping and tax options.
            GetReportCriteria(New List(Of String) From {"DateRange", "VehicleClientCategories"})
            Exit Sub

        End If

        ' produce report
        Dim CatData As DataTable = Nothing


        ' Both options are read before InitReport and apply to every job row below.
        Dim GroupByClient As Boolean = HaveReportCriteria("VCCGroupByClient")
        Dim TaxInc As Boolean = HaveReportCriteria("VCCIncludeTax")

        If Not InitReport({"86_JobSummary"}) Then Exit Sub
        Dim RT As DataTable = GetReportDataTable("86_JobSummary")

        ' Returns one row per job item. C1 is the job's client (an inner join, so jobs without a
        ' client are dropped), and C2 is the client that C1 is a sub-account of, through SubOfID.
        Dim SQL As String = "Select Jobs.JobID,Jobs.ClientID,Jobs.VehicleID,ClientCats.ClientCatID,JobType,ClosedDate," &
                            "Registration,VehicleOdo,TotalEx,TotalInc,ServiceAmt,ServiceTax,SubContract,FPInc,Code," &
                            "JobItems.PartID,Category,C1.ClientCompany AS `C1CC`,C1.FirstName AS `C1FN`,C1.Gender AS `C1G`," &
                            "C2.ClientCompany AS `C2CC`,C2.FirstName AS `C2FN`,C2.Gender AS `C2G`,C1.SubOfID" &
                            " FROM ((((((Jobs INNER JOIN JobItems ON Jobs.JobID = JobItems.JobID)" &
                            " INNER JOIN Clients AS C1 ON C1.ClientID = Jobs.ClientID)" &
                            " LEFT JOIN Vehicles ON Vehicles.VehicleID = Jobs.VehicleID)" &
                            " LEFT JOIN ClientCats ON C1.ClientCatID = ClientCats.ClientCatID)" &
                            " LEFT JOIN Services ON Services.ServiceID = JobItems.ServiceID)" &
                            " LEFT JOIN Parts ON Parts.PartID = JobItems.PartID)" &
                            " LEFT JOIN Clients AS C2 ON C1.SubOfID = C2.ClientID" &
                            " WHERE JobType <> 'Rebuild' AND ClosedDate >= " & ReportSD & " AND ClosedDate <= " & ReportED
        If MySQLQuickQuery(SQL, CatData) Then

            For i As Integer = 0 To CatData.Rows.Count - 1

                Dim DR As DataRow = CatData.Rows(i)

                ' All three filters use And, not AndAlso, so each is evaluated; IDs go through
                ' GetInteger so that null IDs from the left joins can be passed.
                If Not (HaveSelectedClient(GetInteger(DR("ClientID"))) And HaveSelectedVehicle(GetInteger(DR("VehicleID"))) And HaveSelectedClientCat(GetInteger(DR("ClientCatID")))) Then Continue For

                ' One output row per job; the first item row of a job sets its date, registration,
                ' odometer, group and zeroed totals.
                Dim DR2 As DataRow = FindDataRow(RT, "JobNo", DR("JobID"))
                If DR2 Is Nothing Then
                    DR2 = RT.NewRow
                    DR2("JobNo") = DR("JobID")
                    DR2("JobDate") = GetDateStringFromMyDate(DR("ClosedDate"))
                    DR2("Rego") = "" & DR("Registration")
                    DR2("Odo") = DR("VehicleOdo")
                    DR2("TaxInc") = TaxInc
                    Dim Prefix As String = ""
                    ' With client grouping, a valid SubOfID groups the job under the parent client
                    ' (C2), otherwise under C1. The label joins company, first name and gender
                    ' with ", ", skipping empty parts.
                    If GroupByClient Then
                        If ValidID(DR("SubOfID")) Then
                            Prefix = "C2"
                        Else
                            Prefix = "C1"
                        End If
                        DR2("Group") = DR(Prefix & "CC")
                        If DR(Prefix & "FN") <> "" Then DR2("Group") = DR2("Group") & ", " & DR(Prefix & "FN")
                        If DR(Prefix & "G") <> "" Then DR2("Group") = DR2("Group") & ", " & DR(Prefix & "G")
                    Else
                        DR2("Group") = "" & DR("Category")
                        If DR2("Group") = "" Then DR2("Group") = "(no category)"
                    End If
                    DR2("LabourVal") = 0
                    DR2("Sub") = 0
                    DR2("Parts") = 0
                    DR2("Reason") = ""
                    RT.Rows.Add(DR2)
                End If

                Dim Total As Decimal
                ' An item without a valid PartID counts as labour. Its Code is appended to Reason
                ' only while the result stays under 250 characters; a Reason of 240 plus a code of
                ' 8 gives 240+8+2=250, so that code is skipped.
                If Not ValidID(DR("PartID")) Then  ' labour
                    If DR("Code") <> "" AndAlso Len(DR2("Reason")) + Len(DR("Code")) + 2 < 250 Then
                        If DR2("Reason") <> "" Then DR2("Reason") &= ", "
                        DR2("Reason") &= DR("Code")
                    End If
                    If TaxInc Then
                        Total = DR("ServiceAmt") + DR("ServiceTax")
                    Else
                        Total = DR("ServiceAmt")
                    End If
                    ' Credit jobs negate their amounts so that they reduce the job's totals.
                    If DR("JobType") = "Credit" Then Total = -Total
                    DR2("LabourVal") += Total
                Else
                    If TaxInc Then
                        Total = DR("TotalInc")
                    Else
                        Total = DR("TotalEx")
                    End If
                    If DR("JobType") = "Credit" Then Total = -Total
                    ' Part items marked SubContract add to Sub, and all other part items add to
                    ' Parts.
                    If DR("SubContract") Then
                        DR2("Sub") += Total
                    Else
                        DR2("Parts") += Total
                    End If
                End If

            Next

        End If
        CleanupDT(CatData)

        ' labour hours
        SQL = "Select Jobs.JobID,Sum(Charged) AS `Chrg` FROM Jobs INNER JOIN LabourAllocations ON Jobs.JobID = LabourAllocations.JobID" &
                            " WHERE JobType <> 'Rebuild' AND ClosedDate >= " & ReportSD & " AND ClosedDate <= " & ReportED &
                            " GROUP BY Jobs.JobID"
        ' Charged hours from LabourAllocations are summed per job for the same range and set only
        ' on jobs already in the report. Jobs that have no allocations keep LabourHours unset, and
        ' adding to 0 makes the value numeric.
        If MySQLQuickQuery(SQL, CatData) Then

            For i As Integer = 0 To CatData.Rows.Count - 1
                Dim DR As DataRow = CatData.Rows(i)
                Dim DR2 As DataRow = FindDataRow(RT, "JobNo", DR("JobID"))
                If DR2 IsNot Nothing Then DR2("LabourHours") = 0 + DR("Chrg")
            Next

        End If

        CleanupDT(CatData)

        ' Stores and shows the report after both the item pass and the labour-hours pass have
        ' filled the rows.
        UpdateReportDatabases()
        ShowReport()

    End Sub

End Module
