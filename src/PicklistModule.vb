' Builds and maintains picklist windows, each listing the records of one PickMode in an iGrid.
' DoPicklist either brings forward a matching open PicklistForm or builds SQL with
' ConstructMPLQuery, runs it, rewrites tax, sign and text values in the DataTable with
' PicklistCalcData, fills the grid, then tags columns with numeric type codes (GetColType through
' Grid_SetColTypes), sizes them from their header text (Grid_ColSizes and GetColSetting) and
' formats cells (Grid_Format). The SQL pieces are stored on the form, so RefreshMyPickList can
' rerun the same query and repeat the same fill sequence when PickListIsOld or CheckForListChanges
' reports a change. Window bounds and column widths persist in the "PickLists" INI section under
' keys built from the mode's name. The type codes shared by GetColType, PicklistCalcDataColumnRow,
' Grid_FormatCell and GetColValue must stay in step with each other.
Imports Automation.Glob
Imports TenTec.Windows.iGridLib

Public Module PicklistModule
    ''' <summary>
    ''' Part-type bits of PrefPIBR (1 Catalog, 2 Inventory, 4 Buy-In, 8 Rebuild).
    ''' </summary>
    Public Enum PartsType
        ''' <summary>
        ''' Only the Buy-In bit has a named member; the other bits are tested as the raw numbers 1,
        ''' 2 and 8 in DoPicklist_ and GetPartClause.
        ''' </summary>
        PT_BuyIn = 4
    End Enum

    ''' <summary>
    ''' Public entry point for opening a picklist. It brackets DoPicklist_ with WaitOn and WaitOff
    ''' and reports any exception through DisplayException instead of letting it propagate, so
    ''' WaitOff runs after both a normal return and a caught failure.
    ''' </summary>
    Public Sub DoPicklist(mode As PickMode, Optional IsMulti As Boolean = False,
                          Optional extra As String = "",
                          Optional OriginatorID As Integer = 0,
                          Optional CID As Integer = 0,
                          Optional InitialSearch As String = "",
                          Optional PrefPIBR As Integer = 0,
                          Optional DrillDown As Boolean = False,
                          Optional LockForm As Boolean = False, Optional ForceNew As Boolean = False,
                          Optional MultiValues As List(Of Integer) = Nothing)
        WaitOn()
        Try
            DoPicklist_(mode, IsMulti, extra, OriginatorID, CID, InitialSearch, PrefPIBR, DrillDown, LockForm, ForceNew, MultiValues)
        Catch ex As Exception
            DisplayException(ex, "while doing Picklist", "", "DoPicklist")
        End Try
        WaitOff()
    End Sub

    ''' <summary>
    ''' OriginatorID becomes the form's DependencyID: 0 gives a plain browsing list titled with the
    ''' plural noun, -1 opens a StepForm around the list, and any other value gives a "Select ..."
    ''' list. CID is the record highlighted once the grid is filled, LockForm disables New, Edit and
    ''' Delete, and MultiValues holds IDs that are preselected in multi-select mode.
    ''' </summary>
    Private Sub DoPicklist_(mode As PickMode, Optional IsMulti As Boolean = False,
                            Optional extra As String = "",
                            Optional OriginatorID As Integer = 0,
                            Optional CID As Integer = 0, Optional InitialSearch As String = "", Optional PrefPIBR As Integer = 0,
                            Optional DrillDown As Boolean = False,
                            Optional LockForm As Boolean = False, Optional ForceNew As Boolean = False,
                            Optional MultiValues As List(Of Integer) = Nothing)
        ' Opens at most one window per mode and originator. For example, a second call for
        ' PM_Clients with OriginatorID 0 activates the window that is already open and returns
        ' without running any query.
        For Each PLF As PicklistForm In Application.OpenForms.OfType(Of PicklistForm)()
            If PLF.Mode = mode And PLF.DependencyID = OriginatorID Then
                PLF.Activate()
                Exit Sub
            End If
        Next
        ' These four strings are filled by reference in ConstructMPLQuery and later copied onto
        ' the form, where RefreshMyPickList reuses them.
        Dim BQ, WC, OC, SQ As String
        BQ = ""
        WC = ""
        OC = ""
        SQ = ""

        ' The part-type bitmask comes from the first source that gives a positive value: the
        ' caller's PrefPIBR, then the PickLists/PIBR INI value, then 3 (Catalog plus Inventory).
        ' For example, PrefPIBR 0 with no usable INI value leaves PIBR at 3.
        Dim PIBR As Integer = PrefPIBR
        If PIBR <= 0 Then PIBR = GetInteger(GetIniVal("PickLists", "PIBR"))
        If PIBR <= 0 Then PIBR = 3
        ' A DDID of -1 tells ConstructMPLQuery not to add the category drill-down filter, which it
        ' applies only for values of zero or more.
        ConstructMPLQuery(mode, extra, BQ, WC, OC, SQ, PIBR, -1)

        Dim TableName, IDFieldName, Singular, Plural As String
        TableName = ""
        IDFieldName = ""
        Singular = ""
        Plural = ""
        ' TableName and IDFieldName are stored on the form because MyPicklistRecordDelete builds
        ' its SELECT, UPDATE and DELETE statements from them. Singular and Plural supply the
        ' window title.
        GetModeInfo(mode, TableName, IDFieldName, Singular, Plural, "DoPicklist")
        If SQ <> "" Then
            Dim RS As DataTable
            ' When the query gives no table, no form is created and the call ends with nothing
            ' shown.
            RS = MySQLGetDataTable(SQ, False)
            If RS IsNot Nothing Then
                Dim NewPL As New PicklistForm
                ' Prepping stays True for the whole setup and is cleared only after the buttons
                ' are configured, just before SearchText is assigned.
                NewPL.Prepping = True
                NewPL.DependencyID = OriginatorID
                ' Example titles: with OriginatorID 0 a client list reads "Clients"; with
                ' OriginatorID 5 it reads "Select a Client" in single mode and "Select Clients" in
                ' multi mode.
                If NewPL.DependencyID = 0 Then
                    NewPL.Text = Plural
                ElseIf IsMulti Then
                    NewPL.Text = "Select " & Plural
                Else
                    NewPL.Text = "Select a " & Singular
                End If

                ' Automatic column resizing stays off and the grid stays inside BeginUpdate until
                ' the fill, column typing, sizing and formatting are all done; the pair is undone
                ' just before and at EndUpdate further down.
                NewPL.TheGrid.AutoResizeCols = False
                NewPL.TheGrid.BeginUpdate()
                ' The mode is stored in both Tag and Mode. CheckForListChanges_ finds its windows
                ' by Tag, while DoPicklist_ and PickListIsOld compare Mode, so both must be set.
                NewPL.Tag = mode
                NewPL.Mode = mode
                NewPL.PIBR = PIBR
                NewPL.BaseQuery = BQ
                NewPL.WhereClause = WC
                NewPL.OrderClause = OC
                ' SQL is the full statement that RefreshMyPickList runs again, so a later refresh
                ' shows the same filters and ordering that this call used.
                NewPL.SQL = SQ
                NewPL.TableName = TableName
                NewPL.IDFieldName = IDFieldName
                NewPL.Singular = Singular
                NewPL.Plural = Plural

                NewPL.MdiParent = GetMainFormRef()
                BigForm(NewPL)

                ' PicklistCalcData edits the DataTable in place (tax splits, sign flips, markup
                ' and discount text), so it has to run before FillWithData copies the values into
                ' the grid.
                PicklistCalcData(mode, RS, False)

                NewPL.TheGrid.FillWithData(RS)

                ' Example: 0 rows show "no records", 1 row shows "1 record" and 42 rows show "42
                ' records".
                NewPL.NumRecs.Text = DisplayRecordCount(RS.Rows.Count)
                ' Grid_SetColTypes pairs grid column c with DataTable column c, so it has to run
                ' while the grid still has exactly the DataTable's columns, before the extra
                ' selection column below is added.
                Grid_SetColTypes(mode, RS, NewPL.TheGrid, False)

                NewPL.IsMulti = IsMulti

                ' A trailing selection column is always added. In multi mode its header "^" makes
                ' Grid_ColSizes strip the caret, turn it into a checkbox column and tag it 5;
                ' NumChecked later counts ticks in this last column. In single mode the blank
                ' header trims to "" in GetColSetting and becomes a tiny column.
                If IsMulti Then
                    Dim selcol As iGCol
                    selcol = NewPL.TheGrid.Cols.Add("^")
                    selcol.AllowSizing = False
                    selcol.SortType = iGSortType.None
                Else
                    Dim selcol As iGCol
                    selcol = NewPL.TheGrid.Cols.Add(" ")
                    selcol.AllowSizing = False
                    selcol.SortType = iGSortType.None
                End If

                ' Grid_ColSizes hides column 0, which holds the record ID because every query in
                ' ConstructMPLQuery selects its ID first, and also hides every column whose alias
                ' starts with an underscore.
                Grid_ColSizes(NewPL.TheGrid)

                ' Grid_Format reads the type codes stored in the column Tags, so it must run after
                ' Grid_SetColTypes and Grid_ColSizes.
                Grid_Format(mode, NewPL.TheGrid)
                NewPL.TheGrid.AutoResizeCols = True


                NewPL.TheGrid.EndUpdate()

                ' Each of the three modes gets its own buttons. For parts, the four check boxes
                ' mirror the PIBR bits; for example, PIBR 5 ticks Catalog and Buy-Ins and leaves
                ' Inventory and Rebuild clear.
                If mode = PickMode.PM_Clients Then

                    NewPL.VehiclesBut.Visible = True
                    NewPL.BookingBut.Visible = True
                    NewPL.PaymentBut.Visible = True
                    NewPL.EmailBut.Visible = True
                    NewPL.SMSBut.Visible = True
                    NewPL.MyACBut.Visible = HaveModule4
                ElseIf mode = PickMode.PM_Vehicles Then
                    NewPL.ClientBut.Visible = True
                    NewPL.BookingBut.Visible = True
                    NewPL.NewBut.Enabled = ValidID(GetCurrentClient())
                ElseIf mode = PickMode.PM_Parts Then
                    NewPL.ShowPartsFrame.Visible = True
                    NewPL.ShowCatalog.Checked = (PIBR And 1) = 1
                    NewPL.ShowInventory.Checked = (PIBR And 2) = 2
                    NewPL.ShowBuyIns.Checked = (PIBR And 4) = 4
                    NewPL.ShowRebuild.Checked = (PIBR And 8) = 8

                    ' The Enquiry button appears only when RemoteGroups holds at least one entry.
                    NewPL.EnquiryBut.Visible = RemoteGroups.Count > 0
                    NewPL.ScanBut.Visible = HaveModule1
                End If

                ' CID defaults to 0 when the caller gives no record to select.
                NewPL.HighlightRecord(CID, False)

                ' Preselections are loaded only for a multi-select list and only when the caller
                ' passed a list.
                If IsMulti And MultiValues IsNot Nothing Then NewPL.LoadSelections(MultiValues)

                ' These lines run after the mode-specific block, so LockForm decides the final
                ' Enabled state of New, Edit and Delete for every mode. PM_SMsg then has New
                ' switched off whatever LockForm says.
                NewPL.NewBut.Enabled = Not LockForm
                NewPL.EditBut.Enabled = Not LockForm
                NewPL.DeleteBut.Enabled = Not LockForm

                If mode = PickMode.PM_SMsg Then
                    NewPL.NewBut.Enabled = False
                End If

                NewPL.Prepping = False

                ' With DependencyID -1, InitialSearch is the StepForm's caption (below); otherwise it
                ' narrows the list through the search box.
                If NewPL.DependencyID <> -1 Then NewPL.SearchText.Text = InitialSearch

                ' The saved bounds and column widths are applied before the form is shown, so the
                ' window opens at its remembered size.
                Picklist_LoadPosition(NewPL)
                MyShowForm(NewPL)

                ' For DependencyID -1 the list is handed to a StepForm, which shows InitialSearch
                ' as its step text instead of using it as a search filter.
                If NewPL.DependencyID = -1 Then
                    Dim MSF As New StepForm(NewPL)
                    MSF.StepText.Text = InitialSearch
                    MyShowForm(MSF)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reads keys named after the mode's enum name, for example "PM_Parts_Left" and
    ''' "PM_Parts_Columns", in the PickLists section.
    ''' </summary>
    Private Sub Picklist_LoadPosition(ByVal PLF As PicklistForm)
        Dim sect, key As String
        sect = "PickLists"
        key = PLF.Mode.ToString

        Dim Left As Integer = GetInteger(GetIniVal(sect, key & "_Left"))
        Dim Top As Integer = GetInteger(GetIniVal(sect, key & "_Top"))
        Dim Width As Integer = GetInteger(GetIniVal(sect, key & "_Width"))
        Dim Height As Integer = GetInteger(GetIniVal(sect, key & "_Height"))

        ' Bounds are applied only when all four values are positive; otherwise the size set during
        ' setup is kept. A window saved at Left 0, for example, is not restored.
        If Left > 0 And Top > 0 And Width > 0 And Height > 0 Then
            PLF.Left = Left
            PLF.Top = Top
            PLF.Width = Width
            PLF.Height = Height
        End If

        Dim ColString As String
        ColString = GetIniVal(sect, key & "_Columns")
        ' The stored widths are a comma-separated list in grid column order, as written by
        ' Picklist_SavePosition.
        If ColString <> "" Then
            Dim VALS() As String
            VALS = Split(ColString, ",")
            If IsArray(VALS) Then
                ' Widths are used only when their count equals the grid's current column count. If
                ' a query gains or loses a column, the saved list no longer matches and the sizes
                ' from Grid_ColSizes are kept.
                If VALS.Length = PLF.TheGrid.Cols.Count Then
                    ' Automatic resizing is paused while widths are assigned, so the stored values
                    ' are not recalculated in the middle of the loop, and is turned back on
                    ' afterwards.
                    PLF.TheGrid.AutoResizeCols = False
                    For c As Integer = 0 To PLF.TheGrid.Cols.Count - 1
                        If c < UBound(VALS) Then
                            PLF.TheGrid.Cols(c).Width = GetInteger(VALS(c))
                        End If
                    Next
                    PLF.TheGrid.AutoResizeCols = True
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Blanks every position key for the mode. On the next open, the empty column string fails
    ''' Picklist_LoadPosition's ColString check, so the computed column widths are used.
    ''' </summary>
    Public Sub PickList_ResetPosition(PM As PicklistModule.PickMode)
        Dim sect, key As String
        sect = "PickLists"
        key = PM.ToString

        SetIniVal(sect, key & "_Left", "")
        SetIniVal(sect, key & "_Top", "")
        SetIniVal(sect, key & "_Width", "")
        SetIniVal(sect, key & "_Height", "")

        SetIniVal(sect, key & "_Columns", "")
    End Sub

    ''' <summary>
    ''' Writes the form's current bounds and one width per grid column under the mode's keys. Hidden
    ''' columns are saved as 0 and the trailing selection column is included, which keeps the count
    ''' equal to what Picklist_LoadPosition expects. Example value: "0,75,500,35".
    ''' </summary>
    Public Sub Picklist_SavePosition(PLF As PicklistForm)
        Dim sect, key As String
        sect = "PickLists"
        key = PLF.Mode.ToString

        SetIniVal(sect, key & "_Left", PLF.Left.ToString)
        SetIniVal(sect, key & "_Top", PLF.Top.ToString)
        SetIniVal(sect, key & "_Width", PLF.Width.ToString)
        SetIniVal(sect, key & "_Height", PLF.Height.ToString)

        Dim vals As String
        vals = ""
        For c As Integer = 0 To PLF.TheGrid.Cols.Count - 1
            If vals <> "" Then vals &= ","
            vals &= PLF.TheGrid.Cols(c).Width
        Next
        SetIniVal(sect, key & "_Columns", vals)
    End Sub

    ''' <summary>
    ''' Any count of zero or less, including a negative one, reads "no records".
    ''' </summary>
    Public Function DisplayRecordCount(rc As Integer) As String
        If rc <= 0 Then
            Return "no records"
        ElseIf rc = 1 Then
            Return "1 record"
        Else
            Return rc.ToString & " records"
        End If
    End Function


    ''' <summary>
    ''' Member names end up in INI key names through ToString, and the numeric values are written
    ''' into SQL as "Mode = " followed by the number when the Changes table is queried. Renaming a
    ''' member therefore orphans saved window positions, and renumbering one breaks matching against
    ''' rows already in Changes.
    ''' </summary>
    Public Enum PickMode
        PM_NotSet = -1
        PM_Nothing = 0
        PM_Clients = 10
        PM_Services = 11
        PM_Vehicles = 12
        PM_Jobs = 13
        PM_Parts = 14
        PM_BuyIns = 15
        PM_Others = 16
        PM_Employees = 17
        PM_Faults = 18
        PM_WorkDone = 19
        PM_MakeModel = 20
        PM_Suppliers = 21
        PM_Categories = 22
        PM_TaxCodes = 23
        PM_Attachments = 24
        PM_POs = 25
        PM_Bills = 26
        PM_SupplierCredits = 27
        PM_Sales = 28
        PM_Accounts = 29
        PM_JobClose = 30
        PM_Payroll = 31
        PM_Adjustments = 32
        PM_Control = 33
        PM_Contacts = 34
        PM_InvAdjustments = 35
        PM_Bookings = 36
        PM_TechTimes = 37
        PM_Receipts = 38
        PM_BillPayments = 39
        PM_ServiceReminders = 40
        PM_ServiceSchedules = 41
        PM_LabourAllocations = 42
        PM_StockTakes = 43
        PM_Deposits = 44
        PM_Reconcile = 45
        PM_ClientCats = 46
        PM_Entries = 47
        PM_Transfers = 48
        PM_Locations = 49
        PM_ClientComments = 50
        PM_VehicleComments = 51
        PM_Users = 52
        PM_TodoLists = 53
        PM_Tasks = 54
        PM_Notes = 55
        PM_Appointments = 56
        PM_Diagnostic = 57
        PM_Promotions = 58
        PM_Equipment = 59
        PM_Incidents = 60
        PM_Incidents2 = 61
        PM_Centres = 62
        PM_PartComments = 63
        PM_OtherComments = 64
        PM_ServiceComments = 65
        PM_BookingComments = 66
        PM_SMSs = 67
        PM_Clock = 68
        PM_LoanCar = 69
        PM_LoanCarDetails = 70
        PM_Accounts_Protected = 71
        PM_LoanComments = 72
        PM_SupplierComments = 73
        PM_NCs = 74
        PM_SMsg = 75
        PM_Funds = 76
        PM_Emails = 77
        PM_DRs = 78
        PM_Rewards = 79
        PM_Sources = 80
        PM_Comment = 81
        PM_Audits = 82
        PM_CardTypes = 83
        PM_Inspections = 84
        PM_MyACMessages = 85
        PM_ControlDR = 86
        PM_MyACTemplates = 87
        PM_Time = 88
        PM_ControlOP = 89
        PM_OPs = 90
        PM_EmployeeComments = 91
        PM_Drivers = 92
        PM_Received = 93
        PM_VehicleFleet = 94
        PM_DisplayCat = 95 ' one past the last mode: the bound of loops over every mode
    End Enum

    ''' <summary>
    ''' Works one column at a time: the type code is computed once for each column and then applied
    ''' to every row of that column, so the DataTable's values are changed in place.
    ''' </summary>
    Public Sub PicklistCalcData(mode As PickMode, DT As DataTable, Optional ShowDebug As Boolean = False)
        For c As Integer = 0 To DT.Columns.Count - 1
            Dim CT As Integer = GetColType(mode, DT, c, ShowDebug)
            PicklistCalcDataColumn(mode, DT, c, CT)
        Next
    End Sub

    Private Sub PicklistCalcDataColumn(mode As PickMode, DT As DataTable, c As Integer, CT As Integer)
        For r As Integer = 0 To DT.Rows.Count - 1
            PicklistCalcDataColumnRow(mode, DT, c, CT, r)
        Next
    End Sub

    ''' <summary>
    ''' Rewrites one cell according to its type code. An exception is reported with the type code in
    ''' its message and does not stop the loops, so a column with many bad rows shows one message
    ''' per failing cell.
    ''' </summary>
    Private Sub PicklistCalcDataColumnRow(mode As PickMode, DT As DataTable, c As Integer, CT As Integer, r As Integer)
        Try
            Dim IsTI As Boolean
            Dim rate As Double

            ' Parts, Others and Services queries select the same stored price three times (as
            ' Price Ex, Tax and Price Inc, or Cost Ex, Tax and Cost Inc). Types 6, 7 and 8 each
            ' derive their own view of that one value, using the row's hidden _Rate and
            ' _TaxIncluded.
            Select Case CT
                ' Ex-tax column: a tax-inclusive price has CalcTaxAmt(price, rate) subtracted from
                ' it. A price that already excludes tax, or that has a zero rate, is left as it
                ' is.
                Case 6
                    IsTI = GetBoolean(DT.Rows(r)!_TaxIncluded)
                    rate = GetDouble(DT.Rows(r)!_Rate)
                    If rate <> 0 And IsTI Then
                        DT.Rows(r).Item(c) -= CalcTaxAmt(GetCurrency(DT.Rows(r).Item(c)), rate)
                    End If
                ' Tax column: tax-inclusive prices get CalcTaxAmt; otherwise the tax is price
                ' times rate, for example 100 at rate 0.1 gives 10. A zero rate always gives 0.
                Case 7
                    IsTI = GetBoolean(DT.Rows(r)!_TaxIncluded)
                    rate = GetDouble(DT.Rows(r)!_Rate)
                    If rate <> 0 Then
                        If IsTI Then
                            DT.Rows(r).Item(c) = CalcTaxAmt(GetCurrency(DT.Rows(r).Item(c)), rate)
                        Else
                            DT.Rows(r).Item(c) *= rate
                        End If
                    Else
                        DT.Rows(r).Item(c) = 0
                    End If
                ' Inclusive column: an ex-tax price has its tax added, for example 100 at rate 0.1
                ' gives 110. A price that is already tax-inclusive is unchanged.
                Case 8
                    IsTI = GetBoolean(DT.Rows(r)!_TaxIncluded)
                    rate = GetDouble(DT.Rows(r)!_Rate)
                    If rate <> 0 And Not IsTI Then
                        DT.Rows(r).Item(c) += DT.Rows(r).Item(c) * rate
                    End If
                ' Price-level columns (retail, wholesale, trade, RRP) are scaled by 1 + rate when
                ' stored ex-tax, for example 100 at rate 0.1 gives 110.
                Case 9, 10, 11, 19
                    IsTI = GetBoolean(DT.Rows(r)!_TaxIncluded)
                    rate = GetDouble(DT.Rows(r)!_Rate)
                    If rate <> 0 And Not IsTI Then
                        DT.Rows(r).Item(c) *= (1 + rate)
                    End If
                ' Account balances on debit-type accounts are negated. The IsNumeric check matters
                ' because, without balance access, ConstructMPLQuery selects an empty string
                ' literal for Balance, and that cell must be left alone.
                Case 13 'Balance
                    If DT.Rows(r)!_DBCR = "DB" Then
                        If IsNumeric(DT.Rows(r).Item(c)) Then
                            DT.Rows(r).Item(c) = -DT.Rows(r).Item(c)
                        End If
                    End If
                ' Client balances are always negated, for example 250 shows as -250.
                Case 20
                    DT.Rows(r).Item(c) = -DT.Rows(r).Item(c)
                Case 14 'Catalogue collection
                    Dim t As String
                    t = DT.Rows(r).Item("Type").ToString
                ' Builds a readable markup description from the hidden _Markup* columns of
                ' Categories. Only rows whose Grouping is "Parts" get text. Example: MarkupAmt 25,
                ' MarkupDP 1, MarkupLM 0 and MarkupTW 1 give "25% more than cost price". A
                ' MarkupDP other than 1 formats the amount as currency instead, and a zero amount
                ' leaves the cell blank.
                Case 18
                    If DT.Rows(r).Item("Grouping") <> "Parts" Then
                        DT.Rows(r).Item(c) = ""
                    Else
                        Dim MarkupAmt As Double = GetDouble(DT.Rows(r).Item("_MarkupAmt"))
                        Dim MarkupDP As Integer = GetInteger(DT.Rows(r).Item("_MarkupDP"))
                        Dim MarkupLM As Double = GetDouble(DT.Rows(r).Item("_MarkupLM"))
                        Dim MarkupTW As Double = GetDouble(DT.Rows(r).Item("_MarkupTW"))

                        If MarkupAmt = 0 Then
                            DT.Rows(r).Item(c) = ""
                        Else
                            If MarkupDP = 1 Then
                                DT.Rows(r).Item(c) = MarkupAmt.ToString & "%"
                            Else
                                DT.Rows(r).Item(c) = FormatCurrency(MarkupAmt)
                            End If
                            If MarkupLM = -1 Then
                                DT.Rows(r).Item(c) += " less than "
                            Else
                                DT.Rows(r).Item(c) += " more than "
                            End If
                            If MarkupTW = 1 Then
                                DT.Rows(r).Item(c) += "cost price"
                            Else
                                DT.Rows(r).Item(c) += "Zalveno RRP"
                            End If
                        End If
                    End If
                ' The Clients query builds Discount as the parts and labour discounts joined by
                ' one space. For example, "10.0 5.0" becomes "10.0%/5.0%", while "0.0 0.0" becomes
                ' blank.
                Case 21
                    If DT.Rows(r).Item(c) = "0.0 0.0" Then
                        DT.Rows(r).Item(c) = ""
                    Else
                        DT.Rows(r).Item(c) = Replace(DT.Rows(r).Item(c).ToString, " ", "%/") & "%"
                    End If
                ' Client and supplier names get " [@]" appended when the row's hidden _Email is
                ' not empty.
                Case 25, 36   'Client/Company
                    If DT.Rows(r)!_Email <> "" Then
                        DT.Rows(r).Item(c) += " [@]"
                    End If
                ' RTF text is reduced to plain text so the grid cell is readable.
                Case 30  'rtf fields
                    DT.Rows(r).Item(c) = ConvertRTFToPlainText(DT.Rows(r).Item(c))
            End Select
        Catch ex As Exception
            DisplayException(ex, "while calculating picklist data for CT" & CT, "", "PicklistCalcDataColumnRow")
        End Try
    End Sub

    ''' <summary>
    ''' Formats visible columns only. Hidden helper columns such as _SubOfID keep their raw values,
    ''' which Grid_FormatCell reads when it builds tree levels.
    ''' </summary>
    Public Sub Grid_Format(mode As PickMode, G As iGrid)
        For c As Integer = 0 To G.Cols.Count - 1
            Grid_FormatCol(mode, G, c)
        Next
    End Sub

    Private Sub Grid_FormatCol(mode As PickMode, G As iGrid, c As Integer)
        If G.Cols(c).Visible Then
            Dim CT As Integer
            CT = G.Cols(c).Tag
            For r As Integer = 0 To G.Rows.Count - 1
                ' In the client list, column 1 (Client/Company, the first column after the hidden
                ' ID) is painted pink and bold for rows whose hidden _Blocked flag is set.
                If mode = PickMode.PM_Clients And c = 1 Then
                    If GetBoolean(G.CellValues(r, "_Blocked")) Then
                        G.Cells(r, 1).BackColor = Color.LightPink
                        G.Cells(r, 1).Font = New Font(G.Font, FontStyle.Bold)
                    End If
                End If

                Grid_FormatCell(mode, G, CT, c, r)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Replaces cell values or sets icons according to the column's type code. Every listed case
    ''' returns early; only type 35 has an empty case, so it is the only code that reaches the icon
    ''' logic after the Select.
    ''' </summary>
    Private Sub Grid_FormatCell(mode As PickMode, G As iGrid, CT As Integer, c As Integer, r As Integer)
        Dim val As Object = G.Cells(r, c).Value
        Select Case CT
            ' A value of 1 shows as "Yes" and anything else shows as "No".
            Case 4
                If val = 1 Then
                    G.Cells(r, c).Value = "Yes"
                Else
                    G.Cells(r, c).Value = "No"
                End If
                Return
            ' The value is already a fraction, for example a tax rate of 0.1 displays as ten
            ' percent.
            Case 12
                G.Cells(r, c).Value = FormatPercent(val)
                Return
            ' Comment flag: a value of 1 shows image 0 with a single space as text; anything else
            ' leaves the cell empty.
            Case 16
                If val = 1 Then
                    G.Cells(r, c).ImageIndex = 0
                    G.Cells(r, c).Value = " "
                Else
                    G.Cells(r, c).Value = ""
                End If
                Return

            ' Tree columns: rows whose hidden _SubOfID holds a valid ID are indented one level
            ' under their parent. The grid must therefore contain a _SubOfID column, which the
            ' Clients, Suppliers, Categories and Accounts queries all select.
            Case 15, 25, 36, 37 'full category
                If ValidID(G.Cells(r, G.Cols("_SubOfID").Index).Value) Then
                    G.Rows(r).Level = 1
                End If
                Return
            Case 22, 26 'Alt
                If val = 1 Then
                    G.Cells(r, c).ImageIndex = 1
                    G.Cells(r, c).Value = " "
                Else
                    G.Cells(r, c).Value = ""
                End If
                Return
            ' The value is stored as a whole percentage, so it is divided by 100 first; for
            ' example, a surcharge of 2.5 displays as 2.5 percent.
            Case 27 '% money
                G.Cells(r, c).Value = FormatPercent(val / 100)
                Return
            Case 35
            Case 1, 2, 3, 5, 6, 7, 8, 9, 10, 11, 13, 14, 17, 18, 19, 20, 21, 23, 24, 28, 29, 30, 31, 32, 33, 34
                Return
            Case Else
                Return

        End Select

        ' Reached only for type 35: a value of 1 shows image 2, and anything else clears the cell.
        If val = 1 Then
            G.Cells(r, c).ImageIndex = 2
            G.Cells(r, c).Value = " "
        Else
            G.Cells(r, c).Value = ""
        End If

    End Sub

    ''' <summary>
    ''' Sets visibility, width limits, alignment and checkbox style for each column from its header
    ''' text alone, so it also works on grids built by SetupGridFromArray.
    ''' </summary>
    Public Sub Grid_ColSizes(G As iGrid)
        Try
            For c As Integer = 0 To G.Cols.Count - 1
                Dim ColumnName As String = G.Cols(c).Text.ToString
                Dim cs As ColSetting = 0

                ' Column 0 is always hidden because it holds the record ID, and so is any heading
                ' starting with "_". Such columns get width 0, cannot be resized or sorted, and
                ' skip GetColSetting entirely.
                If Left(ColumnName, 1) = "_" Or c = 0 Then
                    G.Cols(c).Visible = False
                    G.Cols(c).Width = 0
                    G.Cols(c).AllowSizing = False
                    G.Cols(c).SortType = iGSortType.None
                    cs = ColSetting.Col_Hidden
                ElseIf Left(ColumnName, 1) = "^" Then
                    cs = ColSetting.Col_CheckBox
                    ColumnName = Right(ColumnName, Len(ColumnName) - 1)
                    G.Cols(c).Tag = 5
                    G.Cols(c).Text = ColumnName
                    G.Cols(c).AllowSizing = False
                    G.Cols(c).SortType = iGSortType.None
                Else
                    cs = GetColSetting(ColumnName)
                End If

                ' Text is left-aligned unless the size band chooses centre or right. Header text,
                ' cell text and cell images are all aligned the same way below.
                Dim ALN As iGContentAlignment = iGContentAlignment.MiddleLeft
                Select Case cs
                    Case ColSetting.Col_Tiny, ColSetting.Col_CheckBox
                        G.Cols(c).MinWidth = 35
                        G.Cols(c).Width = 35
                        G.Cols(c).MaxWidth = 40
                        ALN = iGContentAlignment.MiddleCenter
                        If cs = ColSetting.Col_CheckBox Then G.Cols(c).CellStyle.Type = iGCellType.Check
                    ' Small columns start at 75 and can grow to 125; the Right and Center variants
                    ' change only the alignment.
                    Case ColSetting.Col_SmallLeft, ColSetting.Col_SmallCenter, ColSetting.Col_SmallRight
                        G.Cols(c).MinWidth = 75
                        G.Cols(c).Width = 75
                        G.Cols(c).MaxWidth = 125
                        If cs = ColSetting.Col_SmallRight Then ALN = iGContentAlignment.MiddleRight
                        If cs = ColSetting.Col_SmallCenter Then ALN = iGContentAlignment.MiddleCenter
                    Case ColSetting.Col_MediumLeft, ColSetting.Col_MediumCenter, ColSetting.Col_MediumRight
                        G.Cols(c).MinWidth = 100
                        G.Cols(c).Width = 100
                        G.Cols(c).MaxWidth = 250
                        If cs = ColSetting.Col_MediumRight Then ALN = iGContentAlignment.MiddleRight
                        If cs = ColSetting.Col_MediumCenter Then ALN = iGContentAlignment.MiddleCenter
                    Case ColSetting.Col_SemiLarge
                        G.Cols(c).MinWidth = 150
                        G.Cols(c).Width = 150
                        G.Cols(c).MaxWidth = 500
                    ' Large columns start at 500 but may shrink to 150; Huge columns start at 750
                    ' with a maximum of 3000.
                    Case ColSetting.Col_Large
                        G.Cols(c).MinWidth = 150
                        G.Cols(c).Width = 500
                        G.Cols(c).MaxWidth = 2000
                    Case ColSetting.Col_Huge
                        G.Cols(c).MinWidth = 150
                        G.Cols(c).Width = 750
                        G.Cols(c).MaxWidth = 3000
                    Case ColSetting.Col_Hidden
                        'do nothing
                End Select

                G.Cols(c).ColHdrStyle.TextAlign = ALN
                G.Cols(c).CellStyle.TextAlign = ALN
                G.Cols(c).CellStyle.ImageAlign = iGContentAlignment.MiddleCenter
            Next
        Catch ex As Exception
            DisplayException(ex, "while sizing grid columns", "", "Grid_ColSizes")
        End Try
    End Sub

    ''' <summary>
    ''' Stores each column's type code in its Tag, for Grid_FormatCell and PopulateGrid_ to read,
    ''' and attaches formatting. Grid column c is paired with DataTable column c, so the grid must
    ''' not yet have more columns than the table.
    ''' </summary>
    Public Sub Grid_SetColTypes(mode As PickMode, DT As DataTable, G As iGrid, Optional ShowDebug As Boolean = False)
        Try
            For c As Integer = 0 To G.Cols.Count - 1
                Dim CT As Integer = GetColType(mode, DT, c, ShowDebug)
                G.Cols(c).Tag = CT
                ' Every Decimal column gets currency formatting, whatever type code it received
                ' from the mode-specific overrides.
                If DT.Columns(c).DataType.Name = "Decimal" Then GridColumnCurrency(G, c)
                ' Type 2 columns hold dates stored as integers, which MyDateFormatProvider turns
                ' into date text when the grid formats them.
                If CT = 2 Then GridColumnMyDate(G, c)
                If CT = 14 Then GridColumnNumber(G, c)
                ' Types 15, 25, 36 and 37 make the column the grid's tree column and sort by
                ' level. If several columns match, the last one becomes the tree column.
                If CT = 15 Or CT = 25 Or CT = 36 Or CT = 37 Then
                    G.TreeCol = G.Cols(c)
                    G.TreeLines.Visible = True
                    G.TreeLines.ShowRootLines = True
                    G.SortByLevels = True
                End If
            Next
        Catch ex As Exception
            DisplayException(ex, "while setting column types", "", "Grid_SetColTypes")
        End Try
    End Sub

    ''' <summary>
    ''' Size bands used by Grid_ColSizes: Tiny and CheckBox 35 to 40, Small 75 to 125, Medium 100 to
    ''' 250, SemiLarge 150 to 500, Large 150 to 2000 starting at 500, and Huge 150 to 3000 starting
    ''' at 750.
    ''' </summary>
    Public Enum ColSetting
        Col_Hidden = 1
        Col_CheckBox = 2
        Col_Tiny = 3
        Col_SmallLeft = 4
        Col_SmallCenter = 5
        Col_SmallRight = 6
        Col_MediumLeft = 7
        Col_MediumCenter = 8
        Col_MediumRight = 9
        Col_SemiLarge = 10
        Col_Large = 11
        Col_Huge = 12
    End Enum

    ''' <summary>
    ''' The first checks compare the lowercased heading without trimming, so an alias with a
    ''' trailing space gets a different size from its trimmed form: "description " is SemiLarge
    ''' here, while "description" falls through to Huge in the Select below.
    ''' </summary>
    Private Function GetColSetting(heading As String) As ColSetting
        ' Any heading containing "date" is small and left-aligned, for example "Last Service
        ' Date", except exactly "date/time", which is handled as SemiLarge further down.
        If InStr(LCase(heading), "date") <> 0 And LCase(heading) <> "date/time" Then Return ColSetting.Col_SmallLeft
        If LCase(heading) = " super " Or LCase(heading) = " tax " Then Return ColSetting.Col_CheckBox
        If LCase(heading) = "type " Then Return ColSetting.Col_Large
        If LCase(heading) = "order " Then Return ColSetting.Col_SmallLeft
        If LCase(heading) = "sick " Or
            LCase(heading) = "holiday " Or
            LCase(heading) = "rdo " Or
            LCase(heading) = "lsl " Then Return ColSetting.Col_SemiLarge

        If LCase(heading) = "description " Then Return ColSetting.Col_SemiLarge


        ' All remaining matches use the trimmed, lowercased heading. A new query alias must be
        ' added here, otherwise every opening of that list shows the warning in Case Else.
        Select Case Trim(LCase(heading))
            Case "match"
                Return ColSetting.Col_Tiny

            Case "fp", "min", "need", "order", "tasks os", "pass", "fail", "n/a", "stp"
                Return ColSetting.Col_Tiny

            Case "#", "rec."
                Return ColSetting.Col_Tiny
            ' The blank header of the single-select column trims to "" and lands here as a tiny
            ' column.
            Case "", "+", " "
                Return ColSetting.Col_Tiny

            Case "est. hours"
                Return ColSetting.Col_SmallRight
            Case "on hand", "allocated", "suggested", "on order", "min. stock", "max. stock", "value", "cost", "cost ex", "cost (ex.)", "cost inc", "total", "retail", "retail ", "gst"
                Return ColSetting.Col_SmallRight
            Case "quantity", "received", "outstanding", "points", "count", "variation"
                Return ColSetting.Col_SmallRight
            Case "paid", "payment", "balance", "amount", "tax amt", "total (inc.)", "rate"
                Return ColSetting.Col_SmallRight
            Case "trade inc", "whsale inc", "retail inc", "rrp inc", "trade", "wholesale", "unit price", "price", "total (ex.)", "wages", "payg", "super", "price ex", "tax"
                Return ColSetting.Col_SmallRight
            Case "parts", "labour", "other", "price inc", "net", "gross", "debit", "credit", "cost (ex)"
                Return ColSetting.Col_SmallRight
            Case "opening", "closing", "ending", "charge hrs", "worth", "actual hrs", "clock hrs", "old cost", "new cost", "change", "total value", "total (inc)"
                Return ColSetting.Col_SmallRight
            Case "alloc", "avail", "available", "converted", "exported", "emailed", "surcharge"
                Return ColSetting.Col_SmallRight
            Case "month", "month1", "month2", "month3", "month4", "month5", "month6", "month7", "month8", "month9", "month10", "month11", "month12"
                Return ColSetting.Col_SmallRight

            Case "sick", "holiday", "rdo", "lsl"
                Return ColSetting.Col_MediumRight

            Case "expiry", "recurring", "who", "months", "kms", "heading", "plu", "rego", "make", "status", "jobtype", "code", "rsa", "rsa expiry", "rsa number", "registration", "opened", "closed", "po", "po#", "invoice", "done", "credited"
                Return ColSetting.Col_SmallLeft

            Case "inv#", "order#", "job#", "est#", "media", "first name", "account no.", "last entered", "tax code", "key", "ref"
                Return ColSetting.Col_SmallLeft
            Case "printed", "technician", "firstname/initials", "initials", "state", "postcode", "odometer", "odo", "last odo", "next odo"
                Return ColSetting.Col_SmallLeft
            Case "supplier#", "job", "grouping", "statement #"
                Return ColSetting.Col_SmallLeft
            Case "last", "last task"
                Return ColSetting.Col_SmallLeft
            Case "due odo", "task", "target", "siteid", "hours"
                Return ColSetting.Col_SmallLeft

            Case "conversation id", "message id", "result"
                Return ColSetting.Col_SmallLeft
            Case "to", "cc"
                Return ColSetting.Col_SmallLeft

            Case "class", "type", "license#"
                Return ColSetting.Col_MediumLeft
            Case "code/partno", "discount", "account no"
                Return ColSetting.Col_MediumLeft
            Case "centre no", "user type"
                Return ColSetting.Col_MediumLeft
            Case "phone", "phone 2", "fax", "orders"
                Return ColSetting.Col_MediumLeft
            Case "home", "work", "mobile", "mobile 2", "home phone", "work phone"
                Return ColSetting.Col_MediumLeft
            Case "last name"
                Return ColSetting.Col_MediumLeft
            Case "suburb"
                Return ColSetting.Col_MediumLeft

            Case "company / surname"
                Return ColSetting.Col_MediumLeft
            Case "last service", "next service"
                Return ColSetting.Col_MediumLeft
            Case "location"
                Return ColSetting.Col_MediumLeft

            Case "inv/ref#", "ref#", "supplier."
                Return ColSetting.Col_MediumLeft
            Case "model", "series", "engine type", "done by", "opened by", "closed by", "make/model", "frequency", "incident#"
                Return ColSetting.Col_MediumLeft

            Case "clock on", "clock off", "time on", "time off", "last pay", "next pay"
                Return ColSetting.Col_MediumLeft

            Case "client", "driver", "contact"
                Return ColSetting.Col_MediumLeft
            Case "vin"
                Return ColSetting.Col_MediumLeft

            Case "old quantity", "purchase units", "new quantity"
                Return ColSetting.Col_MediumLeft

            Case "company", "auditor"
                Return ColSetting.Col_MediumLeft
            Case "confirmed"
                Return ColSetting.Col_MediumLeft
            Case "thumbnail"
                Return ColSetting.Col_MediumLeft
            Case "file name", "file size", "card type"
                Return ColSetting.Col_MediumLeft
            Case "dob"
                Return ColSetting.Col_MediumLeft

            Case "date/time"
                Return ColSetting.Col_SemiLarge

            Case "markup", "reference", "record"
                Return ColSetting.Col_SemiLarge
            Case "contractor"
                Return ColSetting.Col_SemiLarge

            Case "account type"
                Return ColSetting.Col_SemiLarge
            Case "email", "name"
                Return ColSetting.Col_SemiLarge
            Case "request"
                Return ColSetting.Col_SemiLarge
            Case "from", "sent"
                Return ColSetting.Col_SemiLarge
            Case "timestamp"
                Return ColSetting.Col_SemiLarge

            Case "client/driver"
                Return ColSetting.Col_SemiLarge
            Case "adjustment"
                Return ColSetting.Col_Large
            Case "why"
                Return ColSetting.Col_Large
            Case "centre", "user", "entity"
                Return ColSetting.Col_Large

            Case "account", "account name", "email address", "title"
                Return ColSetting.Col_Large

            Case "item"
                Return ColSetting.Col_Large
            Case "supplier", "supplier/memo", "provider"
                Return ColSetting.Col_Large

            Case "client/supplier", "client/supplier/employee"
                Return ColSetting.Col_Large

            Case "category"
                Return ColSetting.Col_Large

            Case "part number", "partnumber"
                Return ColSetting.Col_Large
            Case "company/surname", "employee"
                Return ColSetting.Col_Large
            Case "street"
                Return ColSetting.Col_Large
            Case "client/company"
                Return ColSetting.Col_Large
            Case "checklist"
                Return ColSetting.Col_Large
            Case "to-do list"
                Return ColSetting.Col_Large
            Case "promotion", "equipment", "site"
                Return ColSetting.Col_Large
            Case "fund", "member no."
                Return ColSetting.Col_Large
            Case "usi", "abn"
                Return ColSetting.Col_Large
            Case "filename"
                Return ColSetting.Col_Large

            Case "vehicle"
                Return ColSetting.Col_Large

            Case "budget account"
                Return ColSetting.Col_Huge

            Case "message"
                Return ColSetting.Col_Huge
            Case "description"
                Return ColSetting.Col_Huge
            Case "comments", "memo"
                Return ColSetting.Col_Huge
            Case "address", "addr"
                Return ColSetting.Col_Huge
            Case "part"
                Return ColSetting.Col_Huge
            Case "service"
                Return ColSetting.Col_Huge

            Case "topic", "notes", "assign category"
                Return ColSetting.Col_Huge
            Case "details"
                Return ColSetting.Col_Huge
            Case "requirement"
                Return ColSetting.Col_Huge
            Case "body"
                Return ColSetting.Col_Huge

            Case "non-chargeable item"
                Return ColSetting.Col_Huge
            Case "source"
                Return ColSetting.Col_Huge

            Case "print"
                Return ColSetting.Col_CheckBox

            Case "..."
                Return ColSetting.Col_Tiny

            Case "cmt", "notes...", "alt"
                Return ColSetting.Col_Tiny

            Case "a/c", "myac"
                Return ColSetting.Col_Tiny

            Case "read"
                Return ColSetting.Col_Tiny

            ' An unrecognised heading shows a warning box for that column and is then treated as
            ' medium width, left-aligned.
            Case Else

                MyMsgBox("Warning: Heading not recognised: " & heading, "Automation", False, "")
                Return ColSetting.Col_MediumLeft
        End Select

    End Function

    ''' <summary>
    ''' Joins conditions with WHERE for the first one and AND for each later one, and ignores an
    ''' empty condition. Example: "" plus "Hidden = False" gives " WHERE Hidden = False"; adding
    ''' "Loan = False" then gives " WHERE Hidden = False AND Loan = False".
    ''' </summary>
    Public Sub AddWhereClause(ByRef clause As String, extra As String)
        If extra <> "" Then
            If clause = "" Then
                clause &= " WHERE " & extra
            Else
                clause &= " AND " & extra
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns the base SELECT, the WHERE clause, the ORDER BY clause and the full statement
    ''' through the ByRef arguments. In every query, the first column is the record ID (later hidden
    ''' and read as Cells(0)), aliases become grid headers for GetColSetting and GetColType, and
    ''' aliases starting with "_" carry hidden helper values such as _Rate and _TaxIncluded.
    ''' </summary>
    Public Sub ConstructMPLQuery(mode As PickMode, extra As String, ByRef BQ As String, ByRef WC As String, ByRef OC As String, ByRef SQ As String, Optional PIBR As Integer = 3, Optional DDID As Integer = -1)
        Dim BaseQuery As String = ""
        Dim WhereClause As String = ""
        Dim OrderClause As String = ""
        Dim SQL As String = ""

        ' The caller's extra condition is added first, so it directly follows WHERE, and each
        ' mode's own filters are ANDed after it.
        AddWhereClause(WhereClause, extra)

        Select Case mode
            Case PickMode.PM_Clients
                ' The EMS join picks up a second mobile number as `Mobile 2`. MyAC is computed as
                ' 1 or 0 from PersonID, and the hidden _Blocked, _SubOfID and _Email columns feed
                ' the pink row highlight, the tree indent and the " [@]" suffix.
                BaseQuery = "SELECT DISTINCT ClientID,ClientCompany AS `Client/Company`,FirstName AS `First Name`,AccountNumber AS `Account No`,HomePhone AS `Home Phone`,WorkPhone AS `Work Phone`,Mobile,EMValue AS `Mobile 2`,CONCAT(Address,' ',Suburb,' ',State,' ',PostCode) AS `Addr`,CONCAT_WS(' ',TRUNCATE(ClientDiscountParts,1),TRUNCATE(ClientDiscountLabour,1)) AS `Discount`,CurrentBalance as `Balance`, ChargeAccount as `A/C`, HaveComments AS `cmt`,(CASE WHEN PersonID > 0 THEN 1 ELSE 0 END) AS `MyAC`, Blocked AS `_Blocked`,SubOfID as `_SubOfID`,Email AS `_Email`,AKF AS `_AKF` FROM Clients LEFT JOIN EMS ON EMS.EMType = 'M' AND EMS.LinkType = 'C' AND EMS.LinkID = Clients.ClientID AND EMS.EMNum = 2"
                OrderClause = "FullClientCompany,FirstName"
                AddWhereClause(WhereClause, "Hidden = False")

            Case PickMode.PM_Vehicles
                BaseQuery = "SELECT VehicleID,Registration AS `Rego`,Make,Model,Series,LastServiceDate AS `Last Service Date`,NextServiceDate AS `Next Service Date`,NextServiceType AS `Next Service`,RSANumber AS `RSA Number`,RSAToDate AS `RSA Expiry Date`,IgnitionKey as `Ref`,Driver,DriverContact AS `Contact`,VINNumber AS `VIN`,HaveComments AS `cmt` FROM Vehicles"
                OrderClause = "Registration"
                AddWhereClause(WhereClause, "Hidden = False")
                AddWhereClause(WhereClause, "Loan = False")

            Case PickMode.PM_LoanCarDetails
                BaseQuery = "SELECT VehicleID,Registration AS `Rego`,Odometer,Make,Model FROM Vehicles"
                OrderClause = "Registration"
                AddWhereClause(WhereClause, "Hidden = False")
                AddWhereClause(WhereClause, "Loan = True")

            Case PickMode.PM_Jobs
                BaseQuery = "SELECT JobID,JobID AS `Job#`,JobType,OpenedDate AS `Opened`,ClosedDate AS `Closed`,ClientCompany,FirstName,JobTotalInc AS `Value` FROM Jobs INNER JOIN Clients ON Jobs.ClientID = Clients.ClientID"
                OrderClause = "JobID"

            Case PickMode.PM_Parts
                ' When APD is set, parts show separate price-level columns, and one specific
                ' Organisation value adds `RRP Inc`. Otherwise Price1 is selected three times, and
                ' PicklistCalcDataColumnRow splits it into ex-tax, tax and inclusive figures.
                If APD Then
                    If Organisation = "Zalveno" Then
                        BaseQuery = "SELECT PartID, FullCategory AS `Category`, PartNumber AS `Part Number`, Part, PartType AS `Type`, Quantity AS `On Hand`, Allocated+0E0 AS `Allocated`, Quantity-Allocated AS `Available`,OnOrder as `On order`,AltPartID AS `_APID`, HaveAlt AS `Alt`, Price1 AS `Retail Inc`, Price2 AS `Whsale Inc`, Price3 AS `Trade Inc`, Price4 AS `RRP Inc`,Location, Rate AS `_Rate`, TaxIncluded AS `_TaxIncluded`,HaveComments AS `cmt` FROM ((Parts LEFT JOIN Categories ON Parts.CategoryID = Categories.CategoryID) LEFT JOIN TaxCodes FORCE INDEX (PRIMARY) ON Parts.TaxCodeID = TaxCodes.TaxCodeID) LEFT JOIN Locations ON Parts.LocationID = Locations.LocationID"
                    Else
                        BaseQuery = "SELECT PartID, FullCategory AS `Category`, PartNumber AS `Part Number`, Part, PartType AS `Type`, Quantity AS `On Hand`, Allocated+0E0 AS `Allocated`, Quantity-Allocated AS `Available`,OnOrder as `On order`,AltPartID AS `_APID`, HaveAlt AS `Alt`, Price1 AS `Retail Inc`, Price2 AS `Whsale Inc`, Price3 AS `Trade Inc`, Location, Rate AS `_Rate`, TaxIncluded AS `_TaxIncluded`,HaveComments AS `cmt` FROM ((Parts LEFT JOIN Categories ON Parts.CategoryID = Categories.CategoryID) LEFT JOIN TaxCodes FORCE INDEX (PRIMARY) ON Parts.TaxCodeID = TaxCodes.TaxCodeID) LEFT JOIN Locations ON Parts.LocationID = Locations.LocationID"
                    End If

                Else
                    BaseQuery = "SELECT PartID, FullCategory AS `Category`, PartNumber AS `Part Number`, Part, PartType AS `Type`, Quantity AS `On Hand`, Allocated+0E0 AS `Allocated`, Quantity-Allocated AS `Available`,OnOrder as `On order`,AltPartID AS `_APID`, HaveAlt AS `Alt`, Price1 AS `Price Ex`, Price1 AS `Tax`, Price1 AS `Price Inc`,Location, Rate AS `_Rate`,TaxIncluded AS `_TaxIncluded`,HaveComments AS `cmt` FROM ((Parts LEFT JOIN Categories ON Parts.CategoryID = Categories.CategoryID) LEFT JOIN TaxCodes FORCE INDEX (PRIMARY) ON Parts.TaxCodeID = TaxCodes.TaxCodeID) LEFT JOIN Locations ON Parts.LocationID = Locations.LocationID"
                End If

                OrderClause = "PartNumber"
                AddWhereClause(WhereClause, "Parts.Hidden = False")
                ' GetPartClause turns the PIBR bits into a parenthesised OR list of part types, so
                ' it combines correctly with the AND chain.
                AddWhereClause(WhereClause, GetPartClause(PIBR))

            Case PickMode.PM_Received
                BaseQuery = "SELECT Parts.PartID,PODate as `Date`,PORef as `Inv#`,FullSupplier as `Supplier`,PartNumber as `Item`,Part as `Description`,PartType as `Type`,POItems.Qty as `Quantity` FROM ((POs INNER JOIN POItems ON POs.POID = POItems.POID) INNER JOIN Parts ON POItems.PartID = Parts.PartID) INNER JOIN Suppliers ON Suppliers.SupplierID = POs.SupplierID"
                ' Lists received purchase-order lines only for parts with a barcode, and leaves
                ' out the Other and Buy-In types.
                AddWhereClause(WhereClause, "POType = 'B' AND PartType <> 'Other' AND PartType <> 'Buy-In' AND BarCode <> ''")
                OrderClause = "PODate,PORef"


            Case PickMode.PM_SMSs
                BaseQuery = "SELECT SMSID, Title, Message FROM SMSs"
                OrderClause = "Title"

            Case PickMode.PM_Emails
                BaseQuery = "SELECT EmailID, Title, Message FROM Emails"
                OrderClause = "Title"


            Case PickMode.PM_Clock
                BaseQuery = "SELECT ClockID,CONCAT(ELastName,', ',EFirstName) AS `Technician`,ClockOn AS `Clock On`,ClockOff AS `Clock Off`,TRUNCATE(CalcTime/60,2) AS `Hours` FROM Clocks INNER JOIN Employees ON Clocks.EmployeeID = Employees.EmployeeID"
                OrderClause = "ClockOn DESC"

            Case PickMode.PM_Time
                BaseQuery = "SELECT TimeID,CONCAT(ELastName,', ',EFirstName) AS `Technician`,TimeOn AS `Time On`,TimeOff AS `Time Off`,TRUNCATE(CalcTime/60,2) AS `Hours` FROM Times INNER JOIN Employees ON Times.EmployeeID = Employees.EmployeeID"
                OrderClause = "TimeOn DESC"

            Case PickMode.PM_Others
                BaseQuery = "SELECT PartID, Part as `Description`, PartType AS `Type`, Cost AS `Cost Ex`, Cost AS `Tax`, Cost AS `Cost Inc`,Rate AS `_Rate`,TaxIncluded AS `_TaxIncluded`,HaveComments AS `cmt` FROM (Parts LEFT JOIN Categories ON Parts.CategoryID = Categories.CategoryID) LEFT JOIN TaxCodes ON Parts.TaxCodeID = TaxCodes.TaxCodeID"
                OrderClause = "Part"
                AddWhereClause(WhereClause, "Parts.Hidden = False")
                AddWhereClause(WhereClause, "PartType = 'Other'")

            Case PickMode.PM_Services
                If APD Then
                    BaseQuery = "SELECT ServiceID,FullCategory AS `Category`,Code,Service,FixedPrice AS FP,Price1 AS `Retail Inc`,Price2 AS `Whsale Inc`,Price3 AS `Trade Inc`, HaveComments as `cmt`, Rate AS `_Rate`, TaxIncluded AS `_TaxIncluded` FROM (Services LEFT JOIN Categories ON Services.CategoryID = Categories.CategoryID) LEFT JOIN TaxCodes ON Services.TaxCodeID = TaxCodes.TaxCodeID"
                Else
                    BaseQuery = "SELECT ServiceID,FullCategory AS `Category`,Code,Service,FixedPrice AS FP,Price1 AS `Price Ex`,Price1 AS `Tax`,Price1 AS `Price Inc`, HaveComments as `cmt`, Rate AS `_Rate`, TaxIncluded AS `_TaxIncluded` FROM (Services LEFT JOIN Categories ON Services.CategoryID = Categories.CategoryID) LEFT JOIN TaxCodes ON Services.TaxCodeID = TaxCodes.TaxCodeID"
                End If
                OrderClause = "Code"
                AddWhereClause(WhereClause, "Services.Hidden = False")

            Case PickMode.PM_Employees
                BaseQuery = "SELECT EmployeeID,ELastName AS `Last Name`,EFirstName AS `First Name`,IsTech AS `Technician`,HaveComments AS `cmt` FROM Employees"
                OrderClause = "ELastName,EFirstName"
                AddWhereClause(WhereClause, "Hidden = False")

            Case PickMode.PM_Faults
                BaseQuery = "SELECT TextItemID,Title, Description,Description AS `_Desc` FROM TextItems"
                OrderClause = "Title"
                AddWhereClause(WhereClause, "Class = 'F'")
                AddWhereClause(WhereClause, "Hidden = False")

            Case PickMode.PM_WorkDone
                BaseQuery = "SELECT TextItemID,Title,Description,Description AS `_Desc` FROM TextItems"
                OrderClause = "Title"
                AddWhereClause(WhereClause, "Class = 'W'")
                AddWhereClause(WhereClause, "Hidden = False")

            Case PickMode.PM_Attachments
                BaseQuery = "SELECT TextItemID,Title,Description,Description AS `_Desc` FROM TextItems"
                OrderClause = "Title"
                AddWhereClause(WhereClause, "Class = 'A'")
                AddWhereClause(WhereClause, "Hidden = False")

            Case PickMode.PM_MakeModel
                BaseQuery = "SELECT MakeModelID,Make,Model,Series,SeriesFromDate AS `Series From Date`,SeriesToDate AS `Series To Date`,EngineType AS `Engine Type` FROM MakeModel"
                OrderClause = "Make,Model,Series,EngineType"
                AddWhereClause(WhereClause, "Hidden = False")

            Case PickMode.PM_Suppliers
                BaseQuery = "SELECT DISTINCT SupplierID,Supplier,FullCategory AS `Category`,Code,CONCAT(Address,' ', Suburb,' ',State,' ',PostCode) AS `Addr`,Phone,EMValue AS `Phone 2`,Fax,OrderPhone AS `Orders`,CType AS `Contractor`,CurrentBalance as `Balance`,Suppliers.SubOfID as `_SubOfID`,Email AS `_Email`,HaveComments AS `cmt` FROM (Suppliers LEFT JOIN Categories ON Suppliers.CategoryID = Categories.CategoryID) LEFT JOIN EMS ON EMS.EMType = 'P' AND EMS.LinkType = 'S' AND EMS.LinkID = Suppliers.SupplierID AND EMS.EMNum = 2"
                OrderClause = "FullSupplier"
                AddWhereClause(WhereClause, "Suppliers.Hidden = False")

            Case PickMode.PM_Categories
                BaseQuery = "SELECT CategoryID,Category,AppliesTo AS `Grouping`,'' AS `Markup`,MarkupAmt AS `_MarkupAmt`,MarkupDP AS `_MarkupDP`,MarkupLM AS `_MarkupLM`,MarkupTW AS `_MarkupTW`,UID AS `_UID`,SubOfID as `_SubOfID` FROM Categories"
                OrderClause = "FullCategory"
                AddWhereClause(WhereClause, "Hidden = False")
                ' When drilling into a category, only top-level categories and direct children of
                ' DDID are listed.
                If DDID >= 0 Then
                    AddWhereClause(WhereClause, "(SubOfID = 0 OR SubOfID = " & DDID & ")")
                End If

            Case PickMode.PM_POs
                BaseQuery = "SELECT POID,OrderDate,POID as `PO#`,Supplier,Comments FROM POs WHERE DeliveryDate = 0"
                OrderClause = "OrderDate"

            Case PickMode.PM_Accounts
                Dim bal As String
                ' Without access right 13 the Balance column is still selected, but as an empty
                ' string literal, so the column layout is the same for every user and the values
                ' are blank.
                If CheckAccess(13, -1, "") Then
                    bal = "CurrentBalance"
                Else
                    bal = "''"
                End If
                BaseQuery = "SELECT Accounts.AccountID,Account,AccountType As `Account Type`,AccountNo AS `Account No`,TaxCode AS `Tax Code`," & bal & " AS `Balance`,DBCR as `_DBCR`,SubOfID as `_SubOfID` FROM (Accounts LEFT JOIN AccountTypes ON Accounts.AccountTypeID = AccountTypes.AccountTypeID) LEFT JOIN TaxCodes ON TaxCodes.TaxCodeID = Accounts.UTaxCodeID"
                OrderClause = "FullAccount"
                AddWhereClause(WhereClause, "Accounts.Hidden = False")

            Case PickMode.PM_Accounts_Protected
                BaseQuery = "SELECT Accounts.AccountID,Account,AccountType As `Account Type`,AccountNo AS `Account No`,TaxCode AS `Tax Code`,DBCR as `_DBCR`,SubOfID as `_SubOfID` FROM (Accounts LEFT JOIN AccountTypes ON Accounts.AccountTypeID = AccountTypes.AccountTypeID) LEFT JOIN TaxCodes ON TaxCodes.TaxCodeID = Accounts.UTaxCodeID"
                OrderClause = "FullAccount"
                AddWhereClause(WhereClause, "Accounts.Hidden = False")

            Case PickMode.PM_Sales
                BaseQuery = "SELECT JobID,JobID AS `Job#`,ClientCompany,FirstName AS `First Name`,JobValue AS `Value`,Paid,JobValue-Paid AS `Balance` from Jobs LEFT JOIN Clients ON Jobs.ClientID = Clients.ClientID"
                OrderClause = "ClosedDate DESC, JobID DESC"

            Case PickMode.PM_TaxCodes
                BaseQuery = "SELECT TaxCodeID,TaxCode as `Code`,Description,Rate + 0E0 as `Rate` FROM TaxCodes"
                OrderClause = "TaxCode"
                AddWhereClause(WhereClause, "Hidden = False")

            Case PickMode.PM_ClientCats
                BaseQuery = "SELECT ClientCatID,Category from ClientCats"
                OrderClause = "Category"

            Case PickMode.PM_Locations
                BaseQuery = "SELECT LocationID,Location from Locations"
                OrderClause = "Location"
                AddWhereClause(WhereClause, "Hidden = False")

            Case PickMode.PM_Users
                BaseQuery = "SELECT UserID,Username AS `User`,Usertype AS `User Type` FROM Users"
                OrderClause = "Username"

            Case PickMode.PM_TodoLists
                BaseQuery = "SELECT ChecklistID,Checklist AS `To-do list` FROM Checklists"
                OrderClause = "Checklist"
                AddWhereClause(WhereClause, "Hidden = False")

            Case PickMode.PM_Promotions
                BaseQuery = "SELECT PromotionID,Promotion,Code,StartDate AS `Start Date`,EndDate AS `End Date` FROM Promotions"
                OrderClause = "StartDate"
                AddWhereClause(WhereClause, "Hidden = False")

            Case PickMode.PM_Centres
                BaseQuery = "SELECT CentreID,Centre,CentreNo AS `Centre No` FROM Centres"
                OrderClause = "Centre"

            Case PickMode.PM_NCs
                BaseQuery = "SELECT NCID,NC AS `Non-chargeable item` FROM NCs"
                OrderClause = "NC"

            Case PickMode.PM_SMsg
                BaseQuery = "SELECT SMID,SMDate AS `Date`,SM as `Message` FROM SMs"
                OrderClause = "SMID DESC"
                AddWhereClause(WhereClause, "Hidden = False")

            Case PickMode.PM_Sources
                BaseQuery = "SELECT SourceID,Source FROM Sources"
                OrderClause = "Source"

            Case PickMode.PM_CardTypes
                BaseQuery = "SELECT CardTypeID,CardType AS `Card type`,Surcharge FROM CardTypes"
                OrderClause = "CardType"

            Case PickMode.PM_MyACTemplates
                BaseQuery = "SELECT TemplateID,Title,Body FROM MyAC_Templates WHERE CommType = 0"

                OrderClause = "Title"
            ' An unlisted mode shows a message and leaves BaseQuery empty.
            Case Else
                MyMsgBox("No Query for mode " & mode & "!", "Automation", False, "")

        End Select

        ' The assembled statement is base, space, WHERE clause (which already starts with a space
        ' when present), space, ORDER BY clause. Example for locations: "SELECT
        ' LocationID,Location from Locations  WHERE Hidden = False  ORDER BY Location".
        If OrderClause <> "" Then OrderClause = " ORDER BY " & OrderClause

        SQL = BaseQuery & " " & WhereClause & " " & OrderClause

        BQ = BaseQuery
        WC = WhereClause
        OC = OrderClause
        SQ = SQL
    End Sub

    ''' <summary>
    ''' Works in two passes. First a code is chosen from the column's .NET data type; then mode- and
    ''' name-specific overrides run in order, and a later match replaces an earlier one. Any data
    ''' type not listed keeps the default of 5.
    ''' </summary>
    Public Function GetColType(mode As PickMode, DT As DataTable, c As Integer, Optional ShowDebug As Boolean = False) As Integer
        Dim colname, coltype As String
        colname = DT.Columns(c).ColumnName
        coltype = DT.Columns(c).DataType.Name

        '1 = cost
        '2 = date
        '3 = text
        '4 = boolean

        '6 = cost ti
        '7 = cost te
        '8 = price ti
        '9 = total inc
        '10 = executed markup inc
        '11 = executed markup ex
        '12 = percentage
        '13 = balance

        '14 = on hand
        '15 = category
        '16 = memo
        '17 = datetime
        '18 = markup info
        '19 = cost ex with markup
        '20 = invert number
        '21 = percentage %/%
        '22 = Alt 
        '23 = clock/time on/off
        '25 = email icon for client company
        'ct26 = is alt
        'ct27 = money as percent
        'ct35 = myac sq

        GetColType = 5
        Select Case coltype
            Case "Decimal"
                GetColType = 1
            Case "Int32", "Int64", "UInt32", "UInt64"
                ' Integer columns count as stored dates (type 2) when their name contains Date,
                ' Open or Close. For example, in PM_Jobs "Opened" and "Closed" become dates, while
                ' "JobID" stays a plain number.
                If colname Like "*Date*" Or colname Like "*Open*" Or colname Like "*Close*" Then
                    GetColType = 2
                Else
                    GetColType = 5
                End If
            Case "Double"
                GetColType = 5
            Case "String"
                GetColType = 3
            Case "Int16", "UInt16"
                GetColType = 4
            Case "DateTime"
                GetColType = 17
        End Select

        If mode = PickMode.PM_Accounts Then
            If colname = "Balance" Then GetColType = 13
        End If

        If mode = PickMode.PM_Clients Then
            If colname = "Balance" Then GetColType = 20
        End If

        If mode = PickMode.PM_TaxCodes Then
            If colname = "Rate" Then GetColType = 12
        End If

        If mode = PickMode.PM_CardTypes Then
            If colname = "Surcharge" Then GetColType = 27
        End If

        ' Price columns in these three modes get the tax-handling codes used by
        ' PicklistCalcDataColumnRow. Each alias is also accepted with a trailing space.
        If mode = PickMode.PM_Parts Or mode = PickMode.PM_Others Or mode = PickMode.PM_Services Then
            Select Case colname
                Case "Price Ex", "Price Ex ", "Cost Ex", "Cost Ex "
                    GetColType = 6
                Case "Tax", "Tax "
                    GetColType = 7
                Case "Price Inc", "Price Inc ", "Cost Inc", "Cost Inc "
                    GetColType = 8
                Case "Retail Inc", "Retail Inc "
                    GetColType = 9
                Case "Whsale Inc", "Whsale Inc "
                    GetColType = 10
                Case "Trade Inc", "Trade Inc "
                    GetColType = 11
                Case "RRP Inc", "RRP Inc "
                    GetColType = 19
            End Select
        End If

        If mode = PickMode.PM_Parts Then
            If colname = "On Hand" Or colname = "On Hand " Or colname = "Allocated" Or colname = "Available" Then GetColType = 14
        End If

        If mode = PickMode.PM_Categories Then
            If colname = "Category" Then GetColType = 15
            If colname = "Markup" Then GetColType = 18
        End If

        If mode = PickMode.PM_Suppliers Then
            If colname = "Supplier" Or colname = "FullSupplier" Then GetColType = 36
        End If

        If (mode = PickMode.PM_Clients) Or (mode = PickMode.PM_Vehicles) Or (mode = PickMode.PM_Parts) Or (mode = PickMode.PM_Others) Or (mode = PickMode.PM_Services) Or (mode = PickMode.PM_Suppliers) Or (mode = PickMode.PM_Employees) Then
            If colname = "cmt" Then GetColType = 16
        End If

        If mode = PickMode.PM_Clients Then
            If colname = "Discount" Then GetColType = 21
        End If

        If mode = PickMode.PM_Parts Then
            If colname = "Alt" Then GetColType = 22
        End If

        If (mode = PickMode.PM_Clock) Or (mode = PickMode.PM_Time) Then
            If colname = "Clock On" Or colname = "Clock Off" Or colname = "Time On" Or colname = "Time off" Then GetColType = 23
        End If

        ' Description columns of text items, and any column in any mode whose name ends in "RTF",
        ' hold RTF that is converted to plain text.
        If colname = "Description" And (mode = PickMode.PM_WorkDone Or mode = PickMode.PM_Faults Or mode = PickMode.PM_Attachments) Then GetColType = 30

        If mode = PickMode.PM_Clients Then
            If colname = "Client/Company" Then GetColType = 25
        End If

        If mode = PickMode.PM_Clients Then
            If colname = "A/C" Then GetColType = 26
        End If

        If Right(colname, 3) = "RTF" Then GetColType = 30

        If mode = PickMode.PM_Clients Then
            If colname = "MyAC" Then GetColType = 35
        End If

        If mode = PickMode.PM_Accounts Then
            If colname = "Account" Then GetColType = 37
        End If

    End Function

    Private Sub HighlightCheck(G As iGrid, r As Integer, c As Integer)
    End Sub

    ''' <summary>
    ''' Toggles a checkbox cell and returns its new state. A click on a column that is not a
    ''' checkbox returns False without changing anything, so a False result can mean either "now
    ''' unchecked" or "not a checkbox column".
    ''' </summary>
    Function Grid_CheckClick(G As iGrid, r As Integer, c As Integer) As Boolean
        If G.Cols(c).CellStyle.Type = iGCellType.Check Then
            Dim chk As Boolean = Not GetBoolean(G.Cells(r, c).Value)
            G.Cells(r, c).Value = chk
            HighlightCheck(G, r, c)
            Return chk
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Looks up the column by key and sets the checkbox through the index overload. A column that
    ''' is not a checkbox is left unchanged.
    ''' </summary>
    Sub SetCheck(G As iGrid, r As Integer, colkey As String, onoff As Boolean)
        SetCheck(G, r, G.Cols(colkey).Index, onoff)
    End Sub

    Sub SetCheck(G As iGrid, r As Integer, c As Integer, onoff As Boolean)
        If G.Cols(c).CellStyle.Type = iGCellType.Check Then
            G.Cells(r, c).Value = onoff
            HighlightCheck(G, r, c)
        End If
    End Sub

    ''' <summary>
    ''' Clears the checkbox in the column with the given key by setting it to False through
    ''' SetCheck.
    ''' </summary>
    Sub NoCheck(G As iGrid, r As Integer, colkey As String)
        NoCheck(G, r, G.Cols(colkey).Index)
    End Sub

    Sub NoCheck(G As iGrid, r As Integer, c As Integer)
        SetCheck(G, r, c, False)
    End Sub

    ''' <summary>
    ''' Counts ticks only in the grid's last column, which is the selection column added by
    ''' DoPicklist_ and RefreshMyPickList. If that column is not a checkbox column, as in
    ''' single-select lists, the count is 0.
    ''' </summary>
    Function NumChecked(G As iGrid) As Integer
        NumChecked = 0
        If G.Cols(G.Cols.Count - 1).CellStyle.Type = iGCellType.Check Then
            For r As Integer = 0 To G.Rows.Count - 1
                If G.Cells(r, G.Cols.Count - 1).Value = True Then NumChecked += 1
            Next
        End If
    End Function

    ''' <summary>
    ''' Returns by reference the table, the ID field and the singular and plural nouns for a mode.
    ''' Comment modes share their parent record's table; for example, PM_ClientComments maps to
    ''' Clients and ClientID.
    ''' </summary>
    Public Sub GetModeInfo(mode As PickMode, ByRef TN As String, ByRef IDFN As String, ByRef ss As String, ByRef ps As String, Optional Source As String = "")
        Select Case mode
            Case PickMode.PM_Clients, PickMode.PM_ClientComments
                TN = "Clients"
                IDFN = "ClientID"
                ss = "Client"
                ps = "Clients"

            Case PickMode.PM_Services, PickMode.PM_ServiceComments
                TN = "Services"
                IDFN = "ServiceID"
                ss = "Service"
                ps = "Services"

            Case PickMode.PM_Vehicles, PickMode.PM_VehicleComments
                TN = "Vehicles"
                IDFN = "VehicleID"
                ss = "Vehicle"
                ps = "Vehicles"

            Case PickMode.PM_LoanCar, PickMode.PM_LoanComments
                TN = "Loans"
                IDFN = "LoanID"
                ss = "Loan"
                ps = "Loans"
            Case PickMode.PM_LoanCarDetails
                TN = "Vehicles"
                IDFN = "VehicleID"
                ss = "Loan Car"
                ps = "Loan Cars"

            Case PickMode.PM_Jobs, PickMode.PM_Sales, PickMode.PM_BookingComments
                TN = "Jobs"
                IDFN = "JobID"
                ss = "Job"
                ps = "Jobs"

            Case PickMode.PM_SMSs
                TN = "SMSs"
                IDFN = "SMSID"
                ss = "SMS"
                ps = "SMSs"

            Case PickMode.PM_Emails
                TN = "Emails"
                IDFN = "EmailID"
                ss = "Email"
                ps = "Emails"

            Case PickMode.PM_Clock
                TN = "Clocks"
                IDFN = "ClockID"
                ss = "Clock time"
                ps = "Clock times"

            Case PickMode.PM_Time
                TN = "Times"
                IDFN = "TimeID"
                ss = "Time time"
                ps = "Time times"

            Case PickMode.PM_JobClose
                TN = "Jobs"
                IDFN = "JobID"
                ss = "Job Close"
                ps = "Job Closes"

            Case PickMode.PM_Parts, PickMode.PM_PartComments
                TN = "Parts"
                IDFN = "PartID"
                ss = "Part"
                ps = "Parts"
            Case PickMode.PM_Received
                TN = "Parts"
                IDFN = "PartID"
                ss = "Received"
                ps = "Receiveds"

            Case PickMode.PM_Others, PickMode.PM_OtherComments
                TN = "Parts"
                IDFN = "PartID"
                ss = "Other"
                ps = "Others"

            Case PickMode.PM_Employees, PickMode.PM_EmployeeComments
                TN = "Employees"
                IDFN = "EmployeeID"
                ss = "Employee"
                ps = "Employees"

            Case PickMode.PM_Faults, PickMode.PM_WorkDone, PickMode.PM_Attachments
                TN = "TextItems"
                IDFN = "TextItemID"
                ' The three text-item modes share one table and differ only in their nouns.
                Select Case mode
                    Case PickMode.PM_Faults
                        ss = "Fault"
                        ps = "Faults"
                    Case PickMode.PM_WorkDone
                        ss = "Work Done Item"
                        ps = "Work Done Items"
                    Case PickMode.PM_Attachments
                        ss = "Checklist"
                        ps = "Checklists"
                End Select

            Case PickMode.PM_MakeModel
                TN = "MakeModel"
                IDFN = "MakeModelID"
                ss = "Make/Model"
                ps = "Make/Models"

            Case PickMode.PM_Suppliers, PickMode.PM_SupplierComments
                TN = "Suppliers"
                IDFN = "SupplierID"
                ss = "Supplier"
                ps = "Suppliers"

            Case PickMode.PM_Categories
                TN = "Categories"
                IDFN = "CategoryID"
                ss = "Category"
                ps = "Categories"

            Case PickMode.PM_POs
                TN = "POs"
                IDFN = "POID"
                ss = "Purchase Order"
                ps = "Purchase Orders"
            Case PickMode.PM_Bills
                TN = "POs"
                IDFN = "POID"
                ss = "Bill"
                ps = "Bills"
            Case PickMode.PM_SupplierCredits
                TN = "POs"
                IDFN = "POID"
                ss = "Supplier Credit"
                ps = "Supplier Credits"

            Case PickMode.PM_Accounts, PickMode.PM_Accounts_Protected
                TN = "Accounts"
                IDFN = "AccountID"
                ss = "Account"
                ps = "Accounts"

            Case PickMode.PM_Adjustments
                TN = "Adjustments"
                IDFN = "AdjustmentID"
                ss = "Adjustment"
                ps = "Adjustments"

            Case PickMode.PM_Contacts
                TN = "Contacts"
                IDFN = "ContactID"
                ss = "Contact"
                ps = "Contacts"

            Case PickMode.PM_InvAdjustments
                TN = "Parts"
                IDFN = "PartID"
                ss = "Part"
                ps = "Parts"
            Case PickMode.PM_Bookings
                TN = "Jobs"
                IDFN = "JobID"
                ss = "Booking"
                ps = "Bookings"
            Case PickMode.PM_Diagnostic
                TN = "Jobs"
                IDFN = "JobID"
                ss = "Diagnostic"
                ps = "Diagnostics"

            Case PickMode.PM_TaxCodes
                TN = "TaxCodes"
                IDFN = "TaxCodeID"
                ss = "Tax Code"
                ps = "Tax Codes"

            Case PickMode.PM_Receipts
                TN = "Payments"
                IDFN = "PaymentID"
                ss = "Receipt"
                ps = "Receipts"
            Case PickMode.PM_BillPayments
                TN = "Payments"
                IDFN = "PaymentID"
                ss = "Bill Payment"
                ps = "Bill Payments"

            Case PickMode.PM_Control
                TN = "Control"
                IDFN = "ControlID"
                ss = "Control"
                ps = "Controls"
            Case PickMode.PM_ControlDR
                TN = "Control"
                IDFN = "ControlID"
                ss = "Control"
                ps = "Controls"
            Case PickMode.PM_ControlOP
                TN = "Control"
                IDFN = "ControlID"
                ss = "Control"
                ps = "Controls"

            Case PickMode.PM_TechTimes
                TN = "TechTime"
                IDFN = "TechTimeID"
                ss = "Tech Time"
                ps = "Tech Times"

            Case PickMode.PM_Deposits
                TN = "Deposits"
                IDFN = "DepositID"
                ss = "Deposit"
                ps = "Deposits"
            Case PickMode.PM_Payroll
                TN = "Payments"
                IDFN = "PaymentID"
                ss = "Payroll"
                ps = "Payrolls"
            Case PickMode.PM_Reconcile
                TN = "Reconciles"
                IDFN = "ReconcileID"
                ss = "Reconciliation"
                ps = "Reconciliations"
            Case PickMode.PM_ClientCats
                TN = "ClientCats"
                IDFN = "ClientCatID"
                ss = "Client Category"
                ps = "Client Categories"
            Case PickMode.PM_Entries
                TN = "Entries"
                IDFN = "EntryID"
                ss = "Entry"
                ps = "Entries"
            Case PickMode.PM_Transfers
                TN = "Payments"
                IDFN = "PaymentID"
                ss = "Transfer"
                ps = "Transfers"
            Case PickMode.PM_StockTakes
                TN = "StockTakes"
                IDFN = "StockTakeID"
                ss = "Stocktake"
                ps = "Stocktakes"

            Case PickMode.PM_Locations
                TN = "Locations"
                IDFN = "LocationID"
                ss = "Location"
                ps = "Locations"

            Case PickMode.PM_Users
                TN = "Users"
                IDFN = "UserID"
                ss = "User"
                ps = "Users"
            Case PickMode.PM_TodoLists
                TN = "Checklists"
                IDFN = "ChecklistID"
                ss = "To-Do list"
                ps = "To-Do lists"
            Case PickMode.PM_Tasks
                TN = "Tasks"
                IDFN = "TaskID"
                ss = "Task"
                ps = "Tasks"

            Case PickMode.PM_Notes
                TN = "Tasks"
                IDFN = "TaskID"
                ss = "Note"
                ps = "Notes"

            Case PickMode.PM_Appointments
                TN = "Tasks"
                IDFN = "TaskID"
                ss = "Appointment"
                ps = "Appointments"
            Case PickMode.PM_Promotions
                TN = "Promotions"
                IDFN = "PromotionID"
                ss = "Promotion"
                ps = "Promotions"

            Case PickMode.PM_Equipment
                TN = "Equipment"
                IDFN = "EquipmentID"
                ss = "Equipment"
                ps = "Equipments"

            Case PickMode.PM_Incidents, PickMode.PM_Incidents2
                TN = "Incidents"
                IDFN = "IncidentID"
                ss = "Incident"
                ps = "Incidents"

            Case PickMode.PM_Centres
                TN = "Centres"
                IDFN = "CentreID"
                ss = "Centre"
                ps = "Centres"

            Case PickMode.PM_NCs
                TN = "NCs"
                IDFN = "NCID"
                ss = "Non-chargeable item"
                ps = "Non-chargeable items"

            Case PickMode.PM_SMsg
                TN = "SMs"
                IDFN = "SMID"
                ss = "Site message"
                ps = "Site messages"

            Case PickMode.PM_Funds
                TN = "Funds"
                IDFN = "FundID"
                ss = "Fund"
                ps = "Funds"
            Case PickMode.PM_DRs
                TN = "DRs"
                IDFN = "DRID"
                ss = "DR"
                ps = "DRs"
            Case PickMode.PM_OPs
                TN = "OPs"
                IDFN = "OPID"
                ss = "OP"
                ps = "OPs"
            Case PickMode.PM_Rewards
                TN = "Rewards"
                IDFN = "RewardID"
                ss = "Reward"
                ps = "Rewards"


            Case PickMode.PM_Sources
                TN = "Sources"
                IDFN = "SourceID"
                ss = "Source"
                ps = "Sources"

            Case PickMode.PM_Comment
                TN = "Comments"
                IDFN = "CommentID"
                ss = "Comment"
                ps = "Comments"

            Case PickMode.PM_Audits
                TN = "Audits"
                IDFN = "AuditID"
                ss = "Audit"
                ps = "Audits"

            Case PickMode.PM_CardTypes
                TN = "CardTypes"
                IDFN = "CardTypeID"
                ss = "Card Type"
                ps = "Card Types"

            Case PickMode.PM_Inspections
                TN = "Inspections"
                IDFN = "InspectionID"
                ss = "Inspection"
                ps = "Inspections"

            Case PickMode.PM_MyACMessages
                TN = "MyAC_Comms"
                IDFN = "CommID"
                ss = "MyAC message"
                ps = "MyAC messages"

            Case PickMode.PM_MyACTemplates
                TN = "MyAC_Templates"
                IDFN = "TemplateID"
                ss = "MyAC template"
                ps = "MyAc templates"

            Case PickMode.PM_Drivers
                TN = "Drivers"
                IDFN = "DriverID"
                ss = "Driver"
                ps = "Drivers"

            ' Unknown modes show a message naming the caller given in Source and set all four
            ' outputs to empty strings.
            Case Else
                MyMsgBox("No Mode info For mode " & mode & " [" & Source & "]", "Automation", False, "")
                TN = ""
                IDFN = ""
                ss = ""
                ps = ""
        End Select
    End Sub


    ''' <summary>
    ''' Deletes or hides one record of the form's table. Statements are collected in SQL through
    ''' AddToBatchSQL, each change is recorded with RecordChange, and the batch is executed once at
    ''' DeleteEnd.
    ''' </summary>
    Public Sub MyPicklistRecordDelete(MPL As PicklistForm, DID As Integer, Optional AllowSystemHide As Boolean = False)

        Dim RS As DataTable = Nothing
        Dim SQL As String = ""
        Dim NeedToCalValues As Boolean = False

        If ValidID(DID) Then
            RS = MySQLGetDataTable("Select * From " & MPL.TableName & " Where " & MPL.IDFieldName & " = " & DID, False)
            If DTHasResults(RS, False) Then

                ' Looks for a column named "System" in any letter case. A record with that flag
                ' set can never be deleted: it is hidden when AllowSystemHide is True and the user
                ' agrees, and otherwise refused.
                For c As Integer = 0 To RS.Columns.Count - 1
                    If LCase(RS.Columns(c).ColumnName) = LCase("System") Then
                        If GetBoolean(RS.Rows(0)(c)) Then
                            If AllowSystemHide Then
                                If YesNo("This record Is a system record And cannot be deleted. Would you Like To hide this record instead?", "Hide system record?") Then
                                    AddToBatchSQL("UPDATE " & MPL.TableName & " Set Hidden = True WHERE " & MPL.IDFieldName & " = " & DID, SQL, False, True)
                                    RecordChange(MPL.Mode, DID, 0, SQL)
                                Else
                                    Exit Sub
                                End If
                                ' Jumps past the delete confirmation, so a system record that has
                                ' just been hidden is not also offered for deletion; the queued
                                ' UPDATE still runs at DeleteEnd.
                                GoTo DeleteEnd
                            Else
                                MyMsgBox("This record Is a system record And cannot be deleted.", "Automation", False, "")
                                Exit Sub
                            End If
                        End If
                    End If
                Next

                If YesNo("Delete this " & MPL.Singular & "?", "Delete?") Then
                    ' Deleting a Rebuild part first queues its rebuild-job removal through
                    ' DoDeleteRebuild. If that fails, nothing is executed, and a successful
                    ' rebuild removal makes the stock figures be recalculated afterwards.
                    If MPL.Singular = "Part" Then
                        If RS.Rows(0).Item("PartType") = "Rebuild" Then
                            If Not DoDeleteRebuild(RS.Rows(0).Item("RebuildJobID"), SQL) Then
                                Exit Sub
                            End If
                            NeedToCalValues = True
                        End If
                    End If
                    AddToBatchSQL("DELETE FROM " & MPL.TableName & " WHERE " & MPL.IDFieldName & " = " & DID, SQL, False, False)
                    RecordChange(MPL.Mode, DID, True, SQL)
                End If
            Else
                MyMsgBox("Unable To find record.", "Automation", False, "")
            End If
        Else
            MyMsgBox("Invalid ID On delete.", "Automation", False, "")
        End If

' Executes everything queued above as one batch. Nothing runs when the user declined or when the
' record was not found, because SQL is still empty then.
DeleteEnd:
        If SQL <> "" Then MySQLExecute(SQL, False, "", False)

        ' CalcAllocAvail runs only after a rebuild part has been removed.
        If NeedToCalValues Then CalcAllocAvail()

        CleanupDT(RS)

    End Sub



    ''' <summary>
    ''' Refreshes every open list of the given mode. The matching forms are first copied into a
    ''' separate list, so the refreshing does not run inside the enumeration of
    ''' Application.OpenForms.
    ''' </summary>
    Public Sub PickListIsOld(mode As PickMode)

        Dim PLFL As New List(Of PicklistForm)
        For Each PLF As PicklistForm In Application.OpenForms.OfType(Of PicklistForm)()
            If PLF.Mode = mode Then PLFL.Add(PLF)
        Next

        For Each PLF As PicklistForm In PLFL
            Try
                ' Hidden windows are not requeried. InitChange runs once for each open form of the
                ' mode, and an exception from one form is swallowed so the others still refresh.
                If PLF.Visible Then RefreshMyPickList(PLF, 0)
                InitChange(mode)
            Catch ex As Exception
            End Try
        Next
        PLFL.Clear()

        ' Cached employee, source and card-type lists are reloaded whether or not any window of
        ' that mode was open.
        If mode = PickMode.PM_Employees Then RememberEmployees()
        If mode = PickMode.PM_Sources Then RememberSources()
        If mode = PickMode.PM_CardTypes Then RememberCardTypes()
    End Sub

    ''' <summary>
    ''' Reruns the form's stored SQL and repeats DoPicklist_'s fill sequence (calculate, fill, set
    ''' types, add the selection column, size, format), keeping the current record and the
    ''' multi-select ticks.
    ''' </summary>
    Public Sub RefreshMyPickList(F As PicklistForm, Optional CID As Integer = 0)
        Dim mode As PickMode
        mode = F.Mode
        Dim RecordID As Integer = 0

        WaitOn()
        Try
        Dim DT As DataTable
        DT = MySQLGetDataTable(F.SQL, False)

        If DT IsNot Nothing Then
            ' Column 0 holds the record ID, since every query selects its ID first, so the current
            ' row's ID can be re-highlighted after the refill.
            If F.TheGrid.CurRow IsNot Nothing Then RecordID = GetInteger(F.TheGrid.CurRow.Cells(0).Value)

            F.RememberSelections()
            F.TheGrid.Enabled = False

            F.TheGrid.AutoResizeCols = False
            F.TheGrid.BeginUpdate()
            ' The Finally block re-enables the grid, restores automatic resizing and ends the
            ' update even if a step throws, so a failed refresh does not leave the grid frozen.
            Try

            PicklistCalcData(mode, DT, False)

            F.TheGrid.FillWithData(DT)
            F.NumRecs.Text = DisplayRecordCount(DT.Rows.Count)
            Grid_SetColTypes(mode, DT, F.TheGrid, False)

            ' The selection column has to be added again because filling the grid replaces its
            ' columns, and NumChecked and RecallSelections rely on it.
            If F.IsMulti Then
                F.TheGrid.Cols.Add("^")
            Else
                F.TheGrid.Cols.Add(" ")
            End If

            Grid_ColSizes(F.TheGrid)
            Grid_Format(mode, F.TheGrid)

            If ValidID(RecordID) Then F.HighlightRecord(RecordID, False)
            F.RecallSelections()

            Finally
            F.TheGrid.AutoResizeCols = True
            F.TheGrid.Enabled = True

            F.TheGrid.EndUpdate()
            End Try

        End If

        Finally
        WaitOff()
        End Try

        If F.Mode = PickMode.PM_Employees Then RememberEmployees()
        If F.Mode = PickMode.PM_Sources Then RememberSources()
        If F.Mode = PickMode.PM_CardTypes Then RememberCardTypes()

    End Sub

    ''' <summary>
    ''' Wraps CheckForListChanges_ with the wait cursor and reports any exception instead of
    ''' propagating it.
    ''' </summary>
    Public Sub CheckForListChanges(mode As PickMode)
        WaitOn()
        Try
            CheckForListChanges_(mode)
        Catch ex As Exception
            DisplayException(ex, "While checking For list changes", "", "CheckForListChanges")
        End Try
        WaitOff()
    End Sub

    ''' <summary>
    ''' Asks the Changes table for the newest ChangeID of this mode above the locally stored one.
    ''' For example, with a local value of 120 and rows 121 and 125 present, 125 is stored and the
    ''' lists refresh once; a later call with no newer rows does nothing.
    ''' </summary>
    Private Sub CheckForListChanges_(mode As PickMode)
        Dim RecID As Integer, RS As DataTable

        RecID = 0
        Dim LocalLastChangeID As Integer = GetLastChangeID(mode)
        RS = MySQLGetDataTable("Select ChangeID FROM Changes WHERE Mode = " & mode & " And ChangeID > " & LocalLastChangeID.ToString & " ORDER BY ChangeID DESC LIMIT 1", False)
        If DTHasResults(RS, False) Then
            RecID = RS.Rows(0)!ChangeID
            SetLastChangeID(mode, RecID)

            CleanupDT(RS)

            Dim PLL As New List(Of PicklistForm)

            ' Matches forms by their Name and by Tag, which DoPicklist_ sets to the mode, and
            ' collects them first so the refresh does not happen while Application.OpenForms is
            ' being enumerated.
            For Each f As Form In Application.OpenForms()
                If f.Name = "PicklistForm" Then
                    If f.Tag = mode Then
                        PLL.Add(CType(f, PicklistForm))
                    End If
                End If
            Next

            For Each PL As PicklistForm In PLL
                Try
                    ' Only visible lists are requeried, and a failure on one form does not stop
                    ' the others.
                    If PL.Visible Then RefreshMyPickList(PL, 0)
                Catch ex As Exception
                End Try
            Next
            PLL.Clear()

        End If
    End Sub

    ''' <summary>
    ''' Builds an OR list of part types from the bits, wrapped in parentheses. For example, PIBR 6
    ''' gives "(PartType = 'Inventory' OR PartType = 'Buy-In')". PIBR 0 gives an empty string, which
    ''' AddWhereClause ignores, so no part-type filter is applied; bits above 8 have no effect.
    ''' </summary>
    Public Function GetPartClause(PIBR As Integer) As String
        GetPartClause = ""
        If (PIBR And 1) = 1 Then
            If GetPartClause <> "" Then GetPartClause &= " Or "
            GetPartClause &= "PartType = 'Catalog'"
        End If
        If (PIBR And 2) = 2 Then
            If GetPartClause <> "" Then GetPartClause &= " OR "
            GetPartClause &= "PartType = 'Inventory'"
        End If
        If (PIBR And 4) = 4 Then
            If GetPartClause <> "" Then GetPartClause &= " OR "
            GetPartClause &= "PartType = 'Buy-In'"
        End If
        If (PIBR And 8) = 8 Then
            If GetPartClause <> "" Then GetPartClause &= " OR "
            GetPartClause &= "PartType = 'Rebuild'"
        End If
        If GetPartClause <> "" Then GetPartClause = "(" & GetPartClause & ")"
    End Function

    ''' <summary>
    ''' Shows an empty grid with one column whose header reads "No records".
    ''' </summary>
    Public Sub NothingInGrid(Grid As iGrid)
        Grid.Rows.Count = 0
        Grid.Cols.Count = 1
        Grid.Header.Rows.Count = 1
        Grid.Header.Cells(0, 0).Value = "No records"
    End Sub

    ''' <summary>
    ''' Creates one grid column per DataTable column, using the column names as both headers and
    ''' keys, ready for PopulateGrid.
    ''' </summary>
    Public Sub SetupGridFromStructure(G As iGrid, DT As DataTable)
        Dim STR(DT.Columns.Count - 1) As String

        For c As Integer = 0 To DT.Columns.Count - 1
            STR(c) = DT.Columns(c).ColumnName
        Next
        SetupGridFromArray(G, STR)

    End Sub

    ''' <summary>
    ''' Clears all rows and columns and adds one column per heading, with the heading as both key
    ''' and text. Grid_ColSizes then applies the same rules as in picklists: the first column and
    ''' "_" columns are hidden, and unknown headings trigger the warning box.
    ''' </summary>
    Public Sub SetupGridFromArray(Grid As iGrid, ParamArray headings As String())

        Grid.Rows.Clear()
        Grid.Cols.Clear()

        For Each h As String In headings
            Dim col As iGCol
            col = Grid.Cols.Add(h, h)
        Next

        Grid_ColSizes(Grid)
        Grid.AutoResizeCols = True

    End Sub


    ''' <summary>
    ''' Wraps PopulateGrid_ in BeginUpdate and EndUpdate plus the wait cursor. Exceptions are
    ''' displayed, and the update still ends afterwards.
    ''' </summary>
    Public Sub PopulateGrid(Grid As iGrid, DT As DataTable, Optional Multi As Boolean = False, Optional pmode As PickMode = PickMode.PM_Nothing, Optional AddToGrid As Boolean = False, Optional UniqueColumn As Integer = -1, Optional UniqueKey As String = "", Optional SortColumn As Integer = -1, Optional SortKey As String = "", Optional SortLT As Boolean = False, Optional SkipBlankRTF As Boolean = False)
        WaitOn()
        Grid.BeginUpdate()
        Try
            PopulateGrid_(Grid, DT, Multi, pmode, AddToGrid, UniqueColumn, UniqueKey, SortColumn, SortKey, SortLT, SkipBlankRTF)
        Catch ex As Exception
            DisplayException(ex, "while populating grid", "", "PopulateGrid")
        End Try
        Grid.EndUpdate()
        WaitOff()
    End Sub

    ''' <summary>
    ''' Copies DataTable rows into a grid whose columns line up with the table's columns by index,
    ''' as SetupGridFromStructure arranges. Without AddToGrid the rows are cleared first, even when
    ''' the table turns out to be empty.
    ''' </summary>
    Private Sub PopulateGrid_(Grid As iGrid, DT As DataTable, Optional Multi As Boolean = False, Optional pmode As PickMode = PickMode.PM_Nothing, Optional AddToGrid As Boolean = False, Optional UniqueColumn As Integer = -1, Optional UniqueKey As String = "", Optional SortColumn As Integer = -1, Optional SortKey As String = "", Optional SortLT As Boolean = False, Optional SkipBlankRTF As Boolean = False)

        If Not AddToGrid Then Grid.Rows.Clear()

        Dim R As DataRow
        Dim Keep As Boolean

        If DTHasResults(DT, False) Then

            Grid_SetColTypes(pmode, DT, Grid, False)

            For j As Integer = 0 To DT.Rows.Count - 1

                Keep = True
                R = DT.Rows(j)

                ' When appending, a row is skipped if its UniqueKey value equals the integer in
                ' UniqueColumn of any row already in the grid, including rows added earlier in
                ' this same call.
                If AddToGrid And UniqueColumn <> -1 And UniqueKey <> "" Then
                    For r1 As Integer = 0 To Grid.Rows.Count - 1
                        If GetInteger(Grid.Cells(r1, UniqueColumn).Value) = R(UniqueKey) Then
                            Keep = False
                            Exit For
                        End If
                    Next
                End If

                ' With SkipBlankRTF, a row is dropped when any type-30 column converts to empty
                ' text.
                If SkipBlankRTF Then
                    For colj As Integer = 0 To DT.Columns.Count - 1
                        Dim colct As Integer = GetInteger(Grid.Cols(colj).Tag)
                        If colct = 30 Then
                            If GetColValue(R, colj, colct) = "" Then
                                Keep = False
                                Exit For
                            End If

                        End If
                    Next
                End If

                ' When appending with sorting, the new row goes before the first existing row
                ' whose sort value is greater than its own (or less, when SortLT is set). Example:
                ' existing rows 10, 20, 30, SortLT False and a new value of 25 land before 30; if
                ' no such row exists, the new row stays at the end.
                Dim insposn As Integer = -1
                If AddToGrid And SortColumn <> -1 And SortKey <> "" Then
                    For r1 As Integer = 0 To Grid.Rows.Count - 1
                        If SortLT Then
                            If GetInteger(Grid.CellValues(r1, SortColumn)) < R(SortKey) Then
                                insposn = r1
                                Exit For
                            End If
                        Else
                            If GetInteger(Grid.CellValues(r1, SortColumn)) > R(SortKey) Then
                                insposn = r1
                                Exit For
                            End If
                        End If
                    Next
                End If

                If Keep Then
                    Grid.Rows.Add()
                    Dim r1 As Integer = Grid.Rows.Count - 1

                    For colj As Integer = 0 To DT.Columns.Count - 1
                        Dim colct As Integer = GetInteger(Grid.Cols(colj).Tag)
                        ' Values go through GetColValue, so database nulls become type-appropriate
                        ' blanks before they reach the grid.
                        Grid.CellValues(r1, colj) = GetColValue(R, colj, colct)
                    Next

                    If insposn <> -1 Then Grid.Rows(r1).Move(insposn)

                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Replaces database nulls with a value that suits the column's type code: 0D for currency, 0
    ''' for integer dates, Nothing for DateTime (DateTime.MinValue too), "" for text and unknown
    ''' codes, False for flags, and 0.0 or 0 for numbers depending on whether the column is Double.
    ''' Type 30 is converted from RTF to plain text.
    ''' </summary>
    Function GetColValue(RS As DataRow, c As Integer, coltype As Integer) As Object
        Dim retval As Object
        Select Case coltype
            Case 1
                If IsDBNull(RS(c)) Then
                    retval = 0D
                Else
                    retval = RS(c)
                End If
            Case 2
                If IsDBNull(RS(c)) Then
                    retval = 0
                Else
                    retval = RS(c)
                End If
            Case 17
                If IsDBNull(RS(c)) Then
                    retval = Nothing
                ElseIf RS(c) = DateTime.MinValue Then
                    retval = Nothing
                Else
                    retval = RS(c)  ' default grid date displayer (shortdatepattern)
                End If
            Case 3
                If IsDBNull(RS(c)) Then
                    retval = ""
                Else
                    retval = RS(c)
                End If
            Case 30
                If IsDBNull(RS(c)) Then
                    retval = ""
                Else
                    retval = ConvertRTFToPlainText(RS(c))
                End If

            Case 4
                If IsDBNull(RS(c)) Then
                    retval = False
                Else
                    If GetBoolean(RS(c)) Then
                        retval = True
                    Else
                        retval = False
                    End If
                End If
            Case 5
                If RS.Table.Columns(c).DataType.Name = "Double" Then
                    If IsDBNull(RS(c)) Then
                        retval = 0.0
                    Else
                        retval = RS(c)
                    End If
                Else
                    If IsDBNull(RS(c)) Then
                        retval = 0
                    Else
                        retval = RS(c)
                    End If
                End If
            Case Else
                If IsDBNull(RS(c)) Then
                    retval = ""
                Else
                    retval = RS(c)
                End If
        End Select

        Return retval

    End Function

    ''' <summary>
    ''' Warns when other users changed this record after LastChangeID. Each distinct Changes row
    ''' with a user or MID contributes one line such as "name [MID]", and the count drives the
    ''' wording; for example, two lines read "changed by 2 other users". It returns True only when
    ''' such changes exist and the user chooses not to save.
    ''' </summary>
    Public Function WantToRefresh(what As String, mode As PickMode, RecordID As Integer, LastChangeID As Integer) As Boolean
        Dim CDT As DataTable = Nothing
        Dim txt As String, s As String, chct As Integer

        txt = "" : chct = 0
        If MySQLQuickQuery("Select DISTINCTROW MID,User FROM Changes WHERE Mode = " & mode & " AND ID = " & RecordID & " AND ChangeID > " & LastChangeID, CDT, False) Then
            For c As Integer = 0 To CDT.Rows.Count - 1
                Dim R As DataRow = CDT.Rows(c)
                s = ""
                If R.Item("User") <> "" Then s &= R.Item("User")
                If R.Item("MID") <> "" Then
                    If R.Item("User") <> "" Then s &= " "
                    s &= "[" & R.Item("MID") & "]"
                End If
                If s <> "" Then
                    If txt <> "" Then txt &= vbCrLf
                    txt &= s
                    chct += 1
                End If
            Next
        End If
        If txt <> "" Then
            s = "Note: This " & what & " has been changed by " & chct
            s &= " other user"
            If chct > 1 Then s &= "s"
            s &= ":" & vbCrLf & vbCrLf
            s &= txt & vbCrLf & vbCrLf
            s &= "Do you want to save your changes? This will overwrite the changes made by the other user."
            ' Answering Yes means save anyway, so the function returns False; answering No returns
            ' True.
            If YesNo(s, "Save your changes?") Then
                Return False
            Else
                Return True
            End If
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Turns a Buy-In part into an Inventory part. The WHERE clause matches only parts that are
    ''' still Buy-In, so the function returns True and refreshes open parts lists only when
    ''' MySQLExecute returns 1; an invalid ID returns False without running a query.
    ''' </summary>
    Public Function ConvertBuyIn(pid As Integer) As Boolean
        If Not ValidID(pid) Then Return False
        If MySQLExecute("UPDATE Parts SET PartType = 'Inventory' WHERE PartID = " & pid & " AND PartType = 'Buy-In'", False, "", False) = 1 Then
            PickListIsOld(PicklistModule.PickMode.PM_Parts)
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Custom formatter attached by GridColumnMyDate. GetFormat hands itself back for
    ''' ICustomFormatter requests, so composite formatting with "{0:MyDate}" is routed to Format.
    ''' </summary>
    Public Class MyDateFormatProvider
        Implements IFormatProvider, ICustomFormatter
        Public Function GetFormat(formatType As Type) As Object Implements IFormatProvider.GetFormat
            If formatType Is GetType(ICustomFormatter) Then
                Return Me
            Else
                Return Nothing
            End If
        End Function

        ''' <summary>
        ''' Without a format string the value's ToString is used. Any format other than "MyDate" is
        ''' passed to the value's own IFormattable implementation. "MyDate" turns an Integer into
        ''' date text through GetDateStringFromMyDate, and any other argument type gives an empty
        ''' string.
        ''' </summary>
        Public Function Format(fmt As String, arg As Object, provider As IFormatProvider) As String Implements ICustomFormatter.Format
            If fmt Is Nothing Then
                Return arg.ToString()
            ElseIf Not fmt.Trim().Equals("MyDate") Then
                Dim formattable As IFormattable = TryCast(arg, IFormattable)
                If formattable IsNot Nothing Then Return formattable.ToString(fmt, provider)
                If arg IsNot Nothing Then Return arg.ToString()
                Return String.Empty
            Else
                If TypeOf arg Is Integer Then
                    Return GetDateStringFromMyDate(arg)
                Else
                    Return ""
                End If

            End If
        End Function
    End Class

    ''' <summary>
    ''' Decimal value type with "{0:C2}": currency in the current culture with two decimal places.
    ''' </summary>
    Public Sub GridColumnCurrency(G As iGrid, c As Integer)
        G.Cols(c).CellStyle.ValueType = GetType(Decimal)
        G.Cols(c).CellStyle.FormatString = "{0:C2}"
    End Sub

    Public Sub GridColumnNumber(G As iGrid, c As Integer)
        G.Cols(c).CellStyle.ValueType = GetType(Double)
    End Sub

    Public Sub GridColumnMyDate(G As iGrid, c As Integer)
        G.Cols(c).CellStyle.FormatString = "{0:MyDate}"
        G.Cols(c).CellStyle.FormatProvider = New MyDateFormatProvider
    End Sub

    Public Sub GridColumnCheck(G As iGrid, c As Integer)
        G.Cols(c).CellStyle.Type = iGCellType.Check
    End Sub

    ''' <summary>
    ''' ToList takes a snapshot first, because closing a form removes it from Application.OpenForms
    ''' while the loop is still running.
    ''' </summary>
    Public Sub UnloadPicklists()
        For Each f As PicklistForm In Application.OpenForms.OfType(Of PicklistForm).ToList
            f.Close()
        Next
    End Sub

End Module
