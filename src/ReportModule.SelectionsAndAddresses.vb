' Keeps the report filter selections and builds the display text for clients, suppliers,
' employees, addresses and report periods used by the receipts and sales summary reports. Each
' filter is a module-level list: the Init routine clears it, the Set routine adds a value, and the
' Have routine tests a row's value against it, where an empty list lets every value through. The
' detail builders pass each field to AddToString, so lines are only as present as AddToString
' allows. The two report routines run in phases: phase 1 gathers criteria, and a later phase
' queries the database, fills the report table and shows it.
Imports Automation.Glob

Partial Module ReportModule

    Public Sub SetSelectedSSs(SSs As String)
        ' Service selections are stored as strings and share the duplicate-free add with part
        ' types.
        SetSelectedStringThing(SelectedSSs, SSs)
    End Sub


    Public Function HaveSelectedCategory(ByVal CatID As Integer) As Boolean
        ' With no categories selected, every category counts as selected, so an empty filter means
        ' "all".
        Return HaveSelectedThing(SelectedCatIDs, CatID)
    End Function

    Public Sub SetSelectedCategory(ByVal catid As Integer)
        SetSelectedThing(SelectedCatIDs, catid)
    End Sub

    Public Sub InitSelectedCategories()
        ' Clearing the list returns the filter to its "all" state rather than to "none".
        SelectedCatIDs.Clear()
    End Sub
    Public Function HaveSelectedLocation(ByVal LocID As Integer) As Boolean
        Return HaveSelectedThing(SelectedLocIDs, LocID)
    End Function

    Public Sub SetSelectedLocation(ByVal LocID As Integer)
        SetSelectedThing(SelectedLocIDs, LocID)
    End Sub

    Public Sub InitSelectedLocations()
        SelectedLocIDs.Clear()
    End Sub
    Public Function HaveSelectedPart(ByVal PID As Integer) As Boolean
        Return HaveSelectedThing(SelectedPIDs, PID)
    End Function

    Public Sub SetSelectedPart(ByVal PID As Integer)
        SetSelectedThing(SelectedPIDs, PID)
    End Sub

    Public Sub InitSelectedParts()
        SelectedPIDs.Clear()
    End Sub
    Public Function HaveSelectedSource(ByVal SID As Integer) As Boolean
        Return HaveSelectedThing(SelectedSourceIDs, SID)
    End Function

    Public Sub SetSelectedSource(ByVal SID As Integer)
        SetSelectedThing(SelectedSourceIDs, SID)
    End Sub

    Public Sub InitSelectedSources()
        SelectedSourceIDs.Clear()
    End Sub
    Public Function HaveSelectedReceived(ByVal RID As Integer) As Boolean
        Return HaveSelectedThing(SelectedRIDs, RID)
    End Function

    Public Sub SetSelectedReceived(ByVal RID As Integer)
        SetSelectedThing(SelectedRIDs, RID)
    End Sub

    Public Sub InitSelectedReceiveds()
        SelectedRIDs.Clear()
    End Sub
    Public Function HaveSelectedTaxCode(ByVal TCID As Integer) As Boolean
        Return HaveSelectedThing(SelectedTaxIDs, TCID)
    End Function

    Public Sub SetSelectedTaxCode(ByVal TCID As Integer)
        SetSelectedThing(SelectedTaxIDs, TCID)
    End Sub

    Public Sub InitSelectedTaxCodes()
        SelectedTaxIDs.Clear()
    End Sub
    Public Function HaveSelectedPartType(ByVal Typ As Object) As Boolean
        ' The parameter is Object so a DBNull column value can be passed straight from a row. A
        ' null type fails only when some part type is selected.
        Return HaveSelectedStringThing(SelectedPartTypes, Typ)
    End Function

    Public Sub SetSelectedPartType(ByVal PartType As String)
        SetSelectedStringThing(SelectedPartTypes, PartType)
    End Sub

    Public Sub InitSelectedPartTypes()
        SelectedPartTypes.Clear()
    End Sub

    ''' <summary>
    ''' Adds an id only if it is not already present, so selecting the same value twice leaves one
    ''' entry.
    ''' </summary>
    Private Sub SetSelectedThing(ByVal TheList As List(Of Integer), ByVal id As Integer)
        If TheList.Contains(id) = False Then TheList.Add(id)
    End Sub

    ''' <summary>
    ''' The list is tested for emptiness before DBNull, so a null id passes an empty filter but
    ''' fails a non-empty one. For example, with SelectedLocIDs = {3, 7}, an id of 7 gives True, 5
    ''' gives False and DBNull gives False; with the list empty, all three give True.
    ''' </summary>
    Private Function HaveSelectedThing(ByVal TheList As List(Of Integer), ByVal id As Object) As Boolean
        If TheList.Count = 0 Then Return True
        If IsDBNull(id) = True Then Return False
        If TheList.Contains(id) = True Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' This is the string counterpart of SetSelectedThing, with the same rule against duplicates.
    ''' </summary>
    Private Sub SetSelectedStringThing(ByVal TheList As List(Of String), ByVal id As String)
        If TheList.Contains(id) = False Then TheList.Add(id)
    End Sub

    ''' <summary>
    ''' Follows the same order of checks as HaveSelectedThing: an empty list passes everything, and
    ''' otherwise a DBNull value fails.
    ''' </summary>
    Private Function HaveSelectedStringThing(ByVal TheList As List(Of String), ByVal id As Object) As Boolean
        If TheList.Count = 0 Then Return True
        If IsDBNull(id) = True Then Return False
        If TheList.Contains(id) = True Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Prefixing "" converts a DBNull phone column to a string before it is handed to AddToString.
    ''' NewLine is passed through as the fifth AddToString argument for every phone number.
    ''' </summary>
    Public Function GetClientContact(ByVal RS As DataRow, Optional ByVal NewLine As Boolean = False) As String
        GetClientContact = ""
        AddToString("" & RS.Item("HomePhone"), GetClientContact, "H: ", 0, NewLine, 0, 0, 0)
        AddToString("" & RS.Item("WorkPhone"), GetClientContact, "W: ", 0, NewLine, 0, 0, 0)
        AddToString("" & RS.Item("Mobile"), GetClientContact, "M: ", 0, NewLine, 0, 0, 0)
    End Function

    ''' <summary>
    ''' The output order is company contact (business clients only), home, work, mobile, second
    ''' mobile, email, second email. The dots value is handed to every AddToString call unchanged.
    ''' </summary>
    Public Function GetClientContactDetails(ByVal RS As DataRow, Optional ByVal dots As Integer = 0, Optional ByVal SecondDetails As Boolean = False) As String
        GetClientContactDetails = ""
        Dim MainContact As String = ""
        Dim Mob2 As String = ""
        Dim Mob2Title As String = ""
        Dim Email2 As String = ""
        Dim MainContactTest As String = ""
        If GetBoolean(RS.Item("Business")) = True Then AddToString(RS.Item("CompanyContact"), GetClientContactDetails, "", 0, True, 0, dots, 0)
        AddToString(RS.Item("HomePhone"), GetClientContactDetails, "Ph. Home: ", 0, True, 0, dots, 0)
        AddToString(RS.Item("WorkPhone"), GetClientContactDetails, "Ph. Work: ", 0, True, 0, dots, 0)
        If SecondDetails = True Then
            Dim dt As DataTable = Nothing
            ' Reads at most the first two EMS entries linked to this client. Entry 1 of type "M"
            ' supplies only a title for the main mobile; entry 2 supplies a second mobile with its
            ' title (type "M") or a second email (type "E").
            If MySQLQuickQuery("select * FROM EMS WHERE linktype = 'C' and linkid = " & RS.Item("ClientID") & " AND emnum <= 2", dt, True) = True Then
                For i As Integer = 0 To dt.Rows.Count - 1
                    Dim tDR As DataRow = dt.Rows(i)

                    If tDR.Item("emnum") = 1 Then
                        If tDR.Item("emtype") = "M" Then
                            MainContact = tDR.Item("emtitle")
                        End If
                    ElseIf tDR.Item("emnum") = 2 Then
                        If tDR.Item("emtype") = "M" Then
                            Mob2 = tDR.Item("emvalue")
                            Mob2Title = tDR.Item("emtitle")
                        End If
                        If tDR.Item("emtype") = "E" Then
                            Email2 = tDR.Item("emvalue")
                        End If
                    End If
                Next
            End If
            ' Runs whether or not the query succeeded, so dt is released on both paths.
            CleanupDT(dt)
        End If
        ' MainContact is appended even when it is empty, so the mobile line always has a trailing
        ' space after the number in that case.
        AddToString(RS.Item("Mobile") & " " & MainContact, GetClientContactDetails, "Mobile: ", 0, True, 0, dots, 0)
        ' The second mobile and second email appear only when SecondDetails was True and a
        ' matching EMS row was found.
        If Mob2 <> "" Then AddToString(Mob2 & " " & Mob2Title, GetClientContactDetails, "Mobile 2: ", 0, True, 0, dots, 0)
        AddToString(RS.Item("Email"), GetClientContactDetails, "Email: ", 0, True, 0, dots, 0)
        If Email2 <> "" Then AddToString(Email2, GetClientContactDetails, "Email 2: ", 0, True, 0, dots, 0)
    End Function

    ''' <summary>
    ''' The name is built from FirstName and ClientCompany, and Gender goes in front, or after a
    ''' comma when Reverse is set. For example, "Ann", "Lee" and "Mrs" give "Mrs Ann Lee" normally
    ''' and "Lee, Ann, Mrs" reversed. With full set, the address follows on a new line.
    ''' </summary>
    Public Function GetClientDetails(ByVal RS As DataRow, Optional ByVal full As Boolean = False, Optional ByVal UseTableName As Boolean = False, Optional ByVal dots As Integer = 0, Optional ByVal Reverse As Boolean = False, Optional ByVal UseBilling As Boolean = False) As String
        GetClientDetails = ""
        Dim temp As String = ""
        If "" & RS.Item("FirstName") <> "" Then
            If Reverse Then
                GetClientDetails = RS.Item("ClientCompany") & ", " & RS.Item("FirstName")
            Else
                GetClientDetails = RS.Item("FirstName") & " " & RS.Item("ClientCompany")
            End If
        Else
            GetClientDetails = "" & RS.Item("ClientCompany")
        End If
        If "" & RS.Item("Gender") <> "" Then
            If Reverse Then
                GetClientDetails &= ", " & RS.Item("Gender")
            Else
                GetClientDetails = RS.Item("Gender") & " " & GetClientDetails
            End If
        End If
        If full = True Then
            ' The billing address is used only when it is requested and the client's UseAddress
            ' flag is not set.
            temp = GetClientAddress(RS, UseBilling And Not GetBoolean(RS.Item("UseAddress")))
            ' When there is no address, dots > 0 produces two placeholder lines. For example, dots
            ' = 3 gives "..." on one line and "..." on the next.
            If temp = "" And dots <> 0 Then temp = StrDup(dots, ".") & vbNewLine & StrDup(dots, ".")
            AddToString(temp, GetClientDetails, "", 0, True, 0, 0, 0)
        End If
    End Function

    Public Function GetClientAddress(ByVal RS As DataRow, Optional ByVal UseBilling As Boolean = False) As String
        Dim Pre As String = ""
        If UseBilling = True Then Pre = "Billing"
        ' The prefix selects the column set: "" reads Address, Suburb, State and PostCode, and
        ' "Billing" reads BillingAddress, BillingSuburb and so on.
        Return GetAddress2(RS.Item(Pre & "Address"), RS.Item(Pre & "Suburb"), RS.Item(Pre & "State"), RS.Item(Pre & "PostCode"))

    End Function

    Public Function GetSupplierDetails(ByVal RS As DataRow, Optional ByVal SkipName As Boolean = False, Optional ByVal SkipPhone As Boolean = False, Optional ByVal IncAccount As Boolean = False, Optional ByVal UseBilling As Boolean = False) As String
        GetSupplierDetails = ""
        Dim temp As String = ""
        ' With SkipName set, the result starts empty, so the address becomes the first line.
        If SkipName = False Then GetSupplierDetails = RS.Item("Supplier")
        AddToString(GetSupplierAddress(RS, UseBilling), GetSupplierDetails, "", 0, True, 0, 0, 0)
        If SkipPhone = False Then
            ' Phone and fax are collected into temp with no line break, so they share one line.
            ' That line is then added below the address.
            AddToString(RS.Item("Phone"), temp, "Tel: ", 0, False, 0, 0, 0)
            AddToString(RS.Item("Fax"), temp, "Fax: ", 3, False, 0, 0, 0)
            AddToString(temp, GetSupplierDetails, "", 0, True, 0, 0, 0)
        End If
        If IncAccount = True Then AddToString(RS.Item("AccountNumber"), GetSupplierDetails, "", 0, True, 0, 0, 0)
    End Function

    Public Function GetSupplierAddress(ByVal RS As DataRow, Optional ByVal UseBilling As Boolean = False) As String
        Dim Pre As String = ""
        If UseBilling = True Then Pre = "Billing"
        ' Uses the same prefix rule as GetClientAddress, applied to the supplier's columns.
        GetSupplierAddress = GetAddress2(RS.Item(Pre & "Address"), RS.Item(Pre & "Suburb"), RS.Item(Pre & "State"), RS.Item(Pre & "PostCode"))

    End Function

    Public Function GetEmployeeAddress(ByVal RS As DataRow) As String
        Return GetAddress2(RS.Item("Address"), RS.Item("Suburb"), RS.Item("State"), RS.Item("PostCode"))
    End Function

    ''' <summary>
    ''' Builds a two-line address. The street goes into t1, while suburb, state and postcode are
    ''' gathered into t2 on one line; state and postcode pass 1 as the fourth AddToString argument
    ''' where suburb passes 0. Then t2 is added to t1 as a new line.
    ''' </summary>
    Public Function GetAddress2(ByVal Addr As String, ByVal subu As String, ByVal stat As String, ByVal post As String) As String
        Dim t1 As String = ""
        Dim t2 As String = ""
        AddToString(Addr, t1, "", 0, True, 0, 0, 0)
        AddToString(subu, t2, "", 0, False, 0, 0, 0)
        AddToString(stat, t2, "", 1, False, 0, 0, 0)
        AddToString(post, t2, "", 1, False, 0, 0, 0)
        AddToString(t2, t1, "", 0, True, 0, 0, 0)
        Return t1
    End Function

    Private Function GetReportPeriod(Optional ByVal JustPeriod As Boolean = False) As String
        Return GetPeriodString(ReportSD, ReportED, JustPeriod)
    End Function

    ''' <summary>
    ''' Picks one wording from five cases, tested in order: both bounds unlimited, open start, open
    ''' end, a single day, and a range. With JustPeriod, only the date text is returned, which is
    ''' empty in the "No date restriction." case. For example, tsd = ted returns "For the date "
    ''' plus that date and a full stop.
    ''' </summary>
    Public Function GetPeriodString(ByVal tsd As Integer, ByVal ted As Integer, Optional ByVal JustPeriod As Boolean = False)
        Dim temp As String = ""
        Dim date1 As String = ""
        Dim tail As String = ""
        If tsd = UnlimitedStartDate And ted = UnlimitedEndDate Then
            temp = "No date restriction."

        ElseIf tsd = UnlimitedStartDate Then
            ' Only the end date is formatted here, because the start bound is the
            ' UnlimitedStartDate value.
            temp = "For any date up to and including "
            date1 = GetDateStringFromMyDate(ted)
            tail = "."
        ElseIf ted = UnlimitedEndDate Then
            temp = "For any date on or after "
            date1 = GetDateStringFromMyDate(tsd)
            tail = "."
        ElseIf tsd = ted Then
            temp = "For the date "
            date1 = GetDateStringFromMyDate(tsd)
            tail = "."
        Else
            temp = "For the period "
            date1 = GetDateStringFromMyDate(tsd) & " to " & GetDateStringFromMyDate(ted)
            tail = "."
        End If
        If JustPeriod = True Then
            GetPeriodString = date1
        Else
            GetPeriodString = temp & date1 & tail
        End If
    End Function

    ''' <summary>
    ''' Uses the same name order as GetClientDetails without Reverse or Gender, so "Ann" and "Lee"
    ''' give "Ann Lee", and an empty FirstName gives the company alone.
    ''' </summary>
    Public Function GetClientName(ByVal RS As DataRow)
        Dim temp As String = ""
        If RS.Item("FirstName") <> "" Then
            temp = RS.Item("FirstName") & " " & RS.Item("ClientCompany")

        Else
            temp = RS.Item("ClientCompany")
        End If
        Return temp
    End Function

    ''' <summary>
    ''' Phase 1 only asks for a date range. Any other phase builds the report from ReportSD and
    ''' ReportED. Phase 2 may first replace those dates with dsd and ded, but only when both differ
    ''' from -1.
    ''' </summary>
    Public Sub DoReceiptsReport(ByVal Phase As Integer, Optional ByVal dsd As Integer = -1, Optional ByVal ded As Integer = -1, Optional ByVal ClientID As Integer = 0)
        If Phase = 1 Then
            GetReportCriteria(New List(Of String) From {"DateRange"})
        Else
            Dim clause As String = ""
            Dim tempr As String = ""
            If Phase = 2 Then
                If dsd <> -1 And ded <> -1 Then
                    ReportSD = dsd
                    ReportED = ded
                    CurrentReportTitle = "Receipts report"

                End If
                ' A valid ClientID adds a Payments.ClientID condition to all four queries below,
                ' not only the client query, and renames the report to name the client.
                If ValidID(ClientID) = True Then
                    clause = " AND Payments.ClientID = " & ClientID
                    tempr = " For client " & GetClient(ClientID)
                    CurrentReportTitle = "Receipts report" & tempr
                End If
            End If

            Dim sql As String = ""
            Dim dt2 As DataTable = Nothing
            If InitReport(New String() {"04_Receipts"}, False, True, "", "") = True Then
                Dim Data As DataTable = GetReportDataTable("04_Receipts")
                ' Collects four kinds of payment into the one table: client payments, supplier
                ' payments, employee payments and account transfers. Each kind is limited to the
                ' report dates.
                For i As Integer = 1 To 4
                    Select Case i

                        Case 1
                            sql = "Select * from Clients,Payments,MediaTypes WHERE Clients.ClientID = Payments.ClientID AND MediaTypes.MediaTypeID = Payments.MediaTypeID AND PaymentDate >= " & ReportSD & " AND PaymentDate <= " & ReportED & clause
                        Case 2
                            ' Supplier and employee payments are limited to those on account
                            ' Acc_UF.
                            sql = "Select * from Suppliers,Payments,MediaTypes WHERE Suppliers.SupplierID = Payments.SupplierID AND MediaTypes.MediaTypeID = Payments.MediaTypeID AND PaymentDate >= " & ReportSD & " AND PaymentDate <= " & ReportED & " AND Payments.AccountID = " & Acc_UF & clause
                        Case 3
                            sql = "Select * from Employees,Payments,MediaTypes WHERE Employees.EmployeeID = Payments.EmployeeID AND MediaTypes.MediaTypeID = Payments.MediaTypeID AND PaymentDate >= " & ReportSD & " AND PaymentDate <= " & ReportED & " AND Payments.AccountID = " & Acc_UF & clause
                        Case 4
                            ' Transfers count only when Acc_UF is one side and DepositID is 0. The
                            ' joined Accounts row is the other side, so the Client column shows
                            ' the counterparty account.
                            sql = "Select * from Accounts,Payments,MediaTypes WHERE DepositID = 0 AND ((Payments.FromAccountID = " & Acc_UF & " AND Accounts.AccountID = Payments.AccountID) OR (Payments.AccountID = " & Acc_UF & " AND Accounts.AccountID = Payments.FromAccountID)) AND MediaTypes.MediaTypeID = Payments.MediaTypeID AND PaymentDate >= " & ReportSD & " AND PaymentDate <= " & ReportED & " AND Payments.FromAccountID > 0" & clause
                    End Select
                    If MySQLQuickQuery(sql, dt2, False) = True Then

                        For k As Integer = 0 To dt2.Rows.Count - 1
                            Dim amt As Decimal = 0
                            Dim tDR As DataRow = dt2.Rows(k)
                            Dim newr As DataRow = Data.NewRow
                            Select Case i

                                Case 1
                                    newr.Item("Client") = GetClientDetails(tDR)
                                    newr.Item("InvNo") = tDR.Item("JobID")
                                    ' Client payments are the only source that fills InvNo with a
                                    ' job number and keeps the amount positive.
                                    amt = tDR.Item("PaymentAmount")
                                Case 2
                                    newr.Item("Client") = tDR.Item("FullSupplier")
                                    newr.Item("InvNo") = 0
                                    ' Payments to suppliers and employees are stored negated, so
                                    ' they reduce the report's totals.
                                    amt = -tDR.Item("PaymentAmount")
                                Case 3
                                    newr.Item("Client") = GetEmployeeDetails(tDR, True)
                                    newr.Item("InvNo") = 0
                                    amt = -tDR.Item("PaymentAmount")
                                Case 4
                                    newr.Item("Client") = tDR.Item("FullAccount")
                                    newr.Item("InvNo") = 0
                                    ' The sign follows the direction. For example, 50 moved out of
                                    ' Acc_UF is stored as -50, and 50 moved into it is stored as
                                    ' 50.
                                    If tDR.Item("FromAccountID") = Acc_UF Then
                                        amt = -tDR.Item("PaymentAmount")
                                    Else
                                        amt = tDR.Item("PaymentAmount")
                                    End If
                            End Select
                            ' DateValue keeps the raw stored date for sorting, and TheDate holds
                            ' the formatted text.
                            newr.Item("DateValue") = tDR.Item("PaymentDate")
                            newr.Item("TheDate") = GetDateStringFromMyDate(tDR.Item("PaymentDate"))
                            newr.Item("Media") = tDR.Item("MediaType")
                            newr.Item("Amount") = amt
                            newr.Item("Record") = tDR.Item("Record")
                            Data.Rows.Add(newr)
                        Next
                    End If
                Next
                ' All rows are added before the report data is pushed and shown, and this happens
                ' once after every query.
                UpdateReportDatabases()
                ShowReport(Nothing, False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The result is "Last, First". With full, the address and employee number are added on their
    ''' own lines.
    ''' </summary>
    Public Function GetEmployeeDetails(ByVal RS As DataRow, Optional ByVal full As Boolean = True) As String
        'full is incl address
        GetEmployeeDetails = RS.Item("ELastName") & ", " & RS.Item("EFirstName")
        If full = True Then
            AddToString(GetEmployeeAddress(RS), GetEmployeeDetails, "", 0, True, 0, 0, 0)
            AddToString(RS.Item("EmployeeNumber"), GetEmployeeDetails, "Employee No.: ", 0, True, 0, 0, 0)
        End If
    End Function

    Public Sub DoSalesSummaryReport(ByVal Phase As Integer)
        Dim dt As DataTable = Nothing
        Dim dt2 As DataTable = Nothing
        If Phase = 1 Then
            GetReportCriteria(New List(Of String) From {"DateRange"})
        Else
            If InitReport(New String() {"05_SalesSummary"}, False, True, "", "") = True Then
                Dim Data As DataTable = GetReportDataTable("05_SalesSummary")
                ' Reads every job item on jobs closed within the report dates, leaving out Rebuild
                ' jobs. Each item carries up to four transaction IDs that supply its money
                ' figures.
                If MySQLQuickQuery("Select JobItems.ServiceID,Service,FixedPrice,JobItems.PartID,JobItems.TransID1,JobItems.TransID2,JobItems.TransID3,JobItems.TransID4 FROM (Jobs INNER JOIN JobItems ON Jobs.JobID = JobItems.JobID) INNER JOIN Services ON JobItems.ServiceID = Services.ServiceID WHERE JobType <> 'Rebuild' AND ClosedDate >= " & ReportSD & " AND ClosedDate <= " & ReportED, dt, False) = True Then
                    For i As Integer = 0 To dt.Rows.Count - 1
                        Dim tDR As DataRow = dt.Rows(i)
                        ' Looks for an existing summary row for this service, so there is one row
                        ' per ServiceID no matter how many items share it.
                        Dim R = FindDataRow(Data, "ServiceID", tDR.Item("ServiceID"), "", Nothing, "", Nothing, "", Nothing)

                        If R Is Nothing Then
                            R = Data.NewRow
                            R.Item("Service") = tDR.Item("Service")
                            R.Item("ServiceID") = tDR.Item("ServiceID")
                            ' Invoice and credit/discount services are grouped by their fixed IDs.
                            ' All other services are grouped by their FixedPrice flag.
                            If tDR.Item("ServiceID") = CashServiceID Or tDR.Item("ServiceID") = ChargeServiceID Then
                                R.Item("Type") = "Invoices"
                            ElseIf tDR.Item("ServiceID") = CreditServiceID Or tDR.Item("ServiceID") = DiscountServiceID Then
                                R.Item("Type") = "Credits/Discounts"
                            Else
                                If tDR.Item("FixedPrice") Then
                                    R.Item("Type") = "Fixed Price"
                                Else
                                    R.Item("Type") = "Non Fixed Price"
                                End If
                            End If
                            ' The totals start at zero so the additions below can work on them
                            ' directly.
                            R.Item("Count") = 0
                            R.Item("Parts") = 0
                            R.Item("Labour") = 0
                            R.Item("COGS") = 0
                            R.Item("Other") = 0
                            R.Item("Tax") = 0
                            Data.Rows.Add(R)
                        End If
                        ' Only items without a part add to Count, while the financial figures take
                        ' in every item.
                        If tDR.Item("PartID") = 0 Then R.Item("Count") += 1

                        ' Fetches the item's linked transactions with their accounts. Each one is
                        ' passed to AdjustReportFinancial together with the summary row R, which
                        ' accumulates it.
                        If MySQLQuickQuery("Select Accounts.AccountID,Accounts.SubOfID,Accounts.AccountTypeID,TransAmount from Transactions INNER JOIN Accounts ON Transactions.TransAccID = Accounts.AccountID WHERE TransactionID = " & tDR.Item("TransID1") & " OR TransactionID = " & tDR.Item("TransID2") & " OR TransactionID = " & tDR.Item("TransID3") & " OR TransactionID = " & tDR.Item("TransID4") & "", dt2, False) = True Then
                            For k As Integer = 0 To dt2.Rows.Count - 1
                                AdjustReportFinancial(dt2.Rows(k), R)
                            Next
                        End If
                        ' dt2 is released after each item because the query runs again for the
                        ' next item.
                        CleanupDT(dt2)
                    Next
                End If
                CleanupDT(dt)
                UpdateReportDatabases()
                ShowReport(Nothing, False)
            End If
        End If
    End Sub

End Module
