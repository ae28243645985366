''' <summary>
''' Builds a marketing extract of clients and their vehicles from the filter options on this form,
''' then shows the matches in a `ResultsForm` grid. `MyEvent` receives the chosen client category
''' and client list. The date-range buttons and the make/model lists fill the inputs that
''' `DoExtract` later reads back. `DoExtract` does most of the work. It turns the ticked options
''' into one shared WHERE string and preloads booking, open-task and last-task lookups. It then
''' picks one of three queries and filters each row in code before adding it to the grid. `OKBut`
''' closes the form only when the extract produced at least one row.
''' </summary>
Public Class MarketingForm

    ''' <summary>
    ''' One client/vehicle pair taken from a booking job, collected only when `ExBookingCheck` is
    ''' ticked and used to drop matching result rows.
    ''' </summary>
    Private Class ExType
        Public ClientID As Integer
        Public VehicleID As Integer
    End Class

    ''' <summary>
    ''' Number of open tasks per client, read from the grouped Tasks query and copied into grid
    ''' column 16.
    ''' </summary>
    Private Class OTType
        Public ClientID As Integer
        Public Tasks As Integer
    End Class

    ''' <summary>
    ''' Latest completed task date per client, already converted with `GetMyDateFromDate`, copied
    ''' into grid column 17.
    ''' </summary>
    Private Class LTType
        Public ClientID As Integer
        Public LastTask As Integer
    End Class

    ''' <summary>
    ''' Client IDs picked by the user. The list is replaced whenever a "Clients" event arrives and
    ''' is passed to the client pick list. `DoExtract` reads it only when `ClientOpt1` is checked.
    ''' </summary>
    Private ClientList As New List(Of Integer)
    ''' <summary>
    ''' Guards `RefreshMakeList` and `RefreshModelList` against re-entry. Clearing or filling the
    ''' `Make` list can raise `SelectedIndexChanged`, which would otherwise start a model refresh
    ''' halfway through a make refresh.
    ''' </summary>
    Private Refreshing As Boolean

    ''' <summary>
    ''' Dispatches on the event name. For "Client Category", `id` is converted to an integer. For
    ''' "Clients", `id` is indexed and counted late-bound, so it must support `count` and an integer
    ''' index.
    ''' </summary>
    Public Overrides Sub MyEvent(what As String, id As Object)
        Select Case what
            Case "Client Category"
                ' The local variable shadows the text box of the same name, which is why the next
                ' line needs `Me.` to reach the control.
                Dim ClientCatID As Integer = GetInteger(id)
                ' The text box keeps the raw ID. `ChangeCatBut` and the `ClientOpt2` filter in
                ' `DoExtract` both read it back with `GetInteger`.
                Me.ClientCatID.Text = ClientCatID.ToString
                Category.Text = GetClientCat(ClientCatID)
            Case "Clients"
                ' The incoming selection replaces the previous one entirely rather than adding to
                ' it.
                ClientList.Clear()
                For I As Integer = 0 To id.count - 1
                    Dim ClientID As Integer = id(I)
                    ClientList.Add(ClientID)
                Next
        End Select
    End Sub

    ''' <summary>
    ''' Closing without running `DoExtract` leaves the database untouched.
    ''' </summary>
    Private Sub CancelBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelBut.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each of the Choose buttons fills its own From/To text pair with date strings. `DoExtract`
    ''' converts them back with `GetMyDateFromString`. If `GetDateRange` returns False, the existing
    ''' text is kept.
    ''' </summary>
    Private Sub SRChoose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SRChoose.Click
        Dim PD1 As Integer
        Dim PD2 As Integer
        If GetDateRange(PD1, PD2, False) Then
            SRFrom.Text = GetDateStringFromMyDate(PD1)
            SRTo.Text = GetDateStringFromMyDate(PD2)
        End If
    End Sub

    Private Sub WRChoose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WRChoose.Click
        Dim PD1 As Integer
        Dim PD2 As Integer
        If GetDateRange(PD1, PD2, False) Then
            WRFrom.Text = GetDateStringFromMyDate(PD1)
            WRTo.Text = GetDateStringFromMyDate(PD2)
        End If
    End Sub

    Private Sub BChoose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BChoose.Click
        Dim PD1 As Integer
        Dim PD2 As Integer
        If GetDateRange(PD1, PD2, False) Then
            BFrom.Text = GetDateStringFromMyDate(PD1)
            BTo.Text = GetDateStringFromMyDate(PD2)
        End If
    End Sub

    Private Sub EstChoose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EstChoose.Click
        Dim PD1 As Integer
        Dim PD2 As Integer
        If GetDateRange(PD1, PD2, False) Then
            EstFrom.Text = GetDateStringFromMyDate(PD1)
            EstTo.Text = GetDateStringFromMyDate(PD2)
        End If
    End Sub
    Private Sub CCChoose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CCChoose.Click
        Dim PD1 As Integer
        Dim PD2 As Integer
        If GetDateRange(PD1, PD2, False) Then
            CCFrom.Text = GetDateStringFromMyDate(PD1)
            CCTo.Text = GetDateStringFromMyDate(PD2)
        End If
    End Sub

    Private Sub RSAChoose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RSAChoose.Click
        Dim PD1 As Integer
        Dim PD2 As Integer
        If GetDateRange(PD1, PD2, False) Then
            RSAFrom.Text = GetDateStringFromMyDate(PD1)
            RSATo.Text = GetDateStringFromMyDate(PD2)
        End If
    End Sub

    Private Sub ServiceChoose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ServiceChoose.Click
        Dim PD1 As Integer
        Dim PD2 As Integer
        If GetDateRange(PD1, PD2, False) Then
            ServiceFrom.Text = GetDateStringFromMyDate(PD1)
            ServiceTo.Text = GetDateStringFromMyDate(PD2)
        End If
    End Sub

    ''' <summary>
    ''' Lets the user pick the cutoff date used by the `ServiceOpt2` filter.
    ''' </summary>
    Private Sub NSDateBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NSDateBut.Click
        CalendarSelector(Me, NotServiceSince)
    End Sub

    Private Sub ChangeCatBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChangeCatBut.Click
        ' Passes the current category ID so the pick list can start from it. The chosen category
        ' comes back through `MyEvent`, the form's event handler.
        DoPicklist(PickMode.PM_ClientCats, False, "", FormID, GetInteger(ClientCatID.Text), "", 0, False, False, False, Nothing)
    End Sub

    ''' <summary>
    ''' Reloads the model list for the newly chosen make. It does nothing while `Refreshing` is set.
    ''' </summary>
    Private Sub Make_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Make.SelectedIndexChanged
        RefreshModelList()
    End Sub

    Private Sub MarketingForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        RefreshMakeList()
    End Sub

    ''' <summary>
    ''' Loads the distinct visible makes in alphabetical order. If the query fails, the list is left
    ''' empty, because it is cleared first.
    ''' </summary>
    Public Sub RefreshMakeList()
        Dim DTR As DataTable = Nothing
        Dim DRR As DataRow
        Dim SQL As String

        If Refreshing Then Exit Sub
        Refreshing = True
        SQL = "Select DISTINCT Make from MakeModel WHERE Hidden = False ORDER BY Make"
        Make.Items.Clear()
        If MySQLQuickQuery(SQL, DTR, False) Then
            For I As Integer = 0 To DTR.Rows.Count - 1
                DRR = DTR.Rows(I)
                Make.Items.Add(DRR.Item("Make"))
            Next I
        End If
        CleanupDT(DTR)
        Refreshing = False
    End Sub

    Public Sub RefreshModelList()
        Dim DTR As DataTable = Nothing
        Dim DRR As DataRow
        Dim SQL As String

        If Refreshing Then Exit Sub
        Refreshing = True
        ' Only visible models of the make currently typed or selected are listed. The make text
        ' goes through `CreateMySQLQueryString` before it is placed in the SQL.
        SQL = "Select DISTINCT Model from MakeModel WHERE Hidden = False AND Make = " & CreateMySQLQueryString(Make.Text) & " ORDER BY Model"
        Model.Items.Clear()
        If MySQLQuickQuery(SQL, DTR, False) Then
            For I As Integer = 0 To DTR.Rows.Count - 1
                DRR = DTR.Rows(I)
                Model.Items.Add(DRR.Item("Model"))
            Next I
        End If
        CleanupDT(DTR)
        Refreshing = False
    End Sub
    ''' <summary>
    ''' The form stays open when the extract finds nothing or cannot start, so the user can adjust
    ''' the filters and try again.
    ''' </summary>
    Private Sub OKBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKBut.Click
        If DoExtract() Then Close()
    End Sub

    ''' <summary>
    ''' Returns True only when a results form was shown. The steps run in order: open the status
    ''' operation, build the WHERE string, preload the lookups, run the main query, then filter rows
    ''' into the grid. Every exit path after `InitOp` succeeds calls `WaitOff`, and `EndOp` when the
    ''' main query runs.
    ''' </summary>
    Public Function DoExtract() As Boolean
        Dim SQL As String
        Dim Where As String = ""
        Dim DTR As DataTable = Nothing
        Dim RPD1 As Integer
        Dim RPD2 As Integer
        Dim PC As String
        ' Makes sure `EndOp` runs only once for the operation opened by `InitOp`.
        Dim ListOpen = True

        If Not InitOp("Marketing extract", False, False, False) Then Return False
        OpStatusUpdate("Querying...", False)
        WaitOn()
        ' The results form is created before the filters are read, because several options set
        ' mode flags on it as well as adding SQL conditions.
        Dim MF As New ResultsForm
        MF.SetupResultsGrid()

        ' `ClientOpt1` adds no SQL condition. That choice is applied row by row in the result loop
        ' against `ClientList`.
        If ClientOpt2.Checked Then
            AddWhereClause(Where, "Clients.ClientCatID = " & GetInteger(ClientCatID.Text))
        End If
        If ClientOpt3.Checked Then
            ' Dates are compared as the integer values returned by `GetMyDateFromString`, so From
            ' and To are both inclusive.
            AddWhereClause(Where, "Created >= " & GetMyDateFromString(CCFrom.Text) & " AND Created <= " & GetMyDateFromString(CCTo.Text))
        End If
        If ACCheck.Checked Then
            AddWhereClause(Where, "ChargeAccount > 0")
        End If

        If ClientMobileCheck.Checked Then
            AddWhereClause(Where, "Mobile <> ''")

        End If
        If ClientNoMobileCheck.Checked Then
            AddWhereClause(Where, "Mobile = ''")
        End If


        If ClientEmailCheck.Checked Then
            AddWhereClause(Where, "Email <> ''")
        End If

        If ServiceOpt1.Checked Then
            AddWhereClause(Where, "LastServiceDate >= " & GetMyDateFromString(ServiceFrom.Text) & " AND LastServiceDate <= " & GetMyDateFromString(ServiceTo.Text))
        End If

        If ServiceOpt2.Checked Then
            ' Keeps clients whose last service was on or before the chosen date.
            AddWhereClause(Where, "LastServiceDate <= " & GetMyDateFromString(NotServiceSince.Text))
        End If

        If LPOpt1.Checked Then
            AddWhereClause(Where, "LoyaltyPoints > 0")
        End If
        If LPOpt2.Checked Then
            AddWhereClause(Where, "LoyaltyPoints = 0")
        End If
        If LPOpt3.Checked Then
            AddWhereClause(Where, "LoyaltyPoints >= " & GetInteger(LPFrom.Text) & " AND LoyaltyPoints <= " & GetInteger(LPTo.Text))
        End If

        If RSAOpt1.Checked Then
            ' `RSAToDate` is compared with today's date in the same integer form. Today counts as
            ' still current, while `RSAOpt2` keeps only dates strictly before today.
            AddWhereClause(Where, "RSAToDate >= " & GetMyDateFromDate(Date.Now))
        End If
        If RSAOpt2.Checked Then
            AddWhereClause(Where, "RSAToDate < " & GetMyDateFromDate(Date.Now))
        End If
        If RSAOpt3.Checked Then
            AddWhereClause(Where, "RSAToDate >= " & GetMyDateFromString(RSAFrom.Text) & " AND RSAToDate <= " & GetMyDateFromString(RSATo.Text))
        End If

        If WRCheck.Checked Then
            Dim RD1 As Integer = GetMyDateFromString(WRFrom.Text)
            Dim RD2 As Integer = GetMyDateFromString(WRTo.Text)
            ' The OR is wrapped in brackets so it stays one condition alongside the other ANDed
            ' filters. A vehicle qualifies if either its rego check date or its next warrant date
            ' falls inside the range.
            AddWhereClause(Where, "( (RegoCheckDate >= " & RD1 & " AND RegoCheckDate <= " & RD2 & ") OR (NextWarrantDate >= " & RD1 & " AND NextWarrantDate <= " & RD2 & ") )")
        End If

        ' The service-reminder mode also selects the reminder-joined query below and fills columns
        ' 2, 3 and 11 to 13. It takes priority over the booking and estimate modes wherever the
        ' code chooses between them.
        If SRCheck.Checked Then
            MF.SRCheck = True
            RPD1 = GetMyDateFromString(SRFrom.Text)
            RPD2 = GetMyDateFromString(SRTo.Text)
            AddWhereClause(Where, "DateOn >= " & RPD1 & " AND DateOn <= " & RPD2)
            AddWhereClause(Where, "Converted = False")
        End If

        ' `JobType` and `StartDate` come from the Jobs table, which is joined only in the
        ' booking/estimate query shape.
        If BCheck.Checked Then
            MF.BCheck = True
            RPD1 = GetMyDateFromString(BFrom.Text)
            RPD2 = GetMyDateFromString(BTo.Text)
            AddWhereClause(Where, "StartDate >= " & RPD1 & " AND StartDate <= " & RPD2)
            AddWhereClause(Where, "JobType = 'Booking'")
        End If

        If EstCheck.Checked Then
            MF.EstCheck = True
            RPD1 = GetMyDateFromString(EstFrom.Text)
            RPD2 = GetMyDateFromString(EstTo.Text)
            AddWhereClause(Where, "JobType = 'Estimate' AND Converted = 0")
            AddWhereClause(Where, "OpenedDate >= " & RPD1 & " AND OpenedDate <= " & RPD2)
        End If

        If ClientOnlyCheck.Checked Then
            MF.ClientOnlyCheck = True
        End If

        ' Hidden clients are excluded unless they are explicitly asked for.
        If Not (HiddenClientCheck.Checked) Then
            AddWhereClause(Where, "Clients.Hidden = False")
        End If

        If Not (HiddenVehicleCheck.Checked) Then
            ' `IS NULL` keeps clients that have no vehicle at all. With the LEFT JOIN used in the
            ' default query, those rows carry NULL vehicle columns.
            AddWhereClause(Where, "(Vehicles.Hidden = False OR Vehicles.Hidden IS NULL)")
        End If

        ' Vehicle conditions apply only when `VehicleOpt` is selected, even if the boxes below are
        ' ticked.
        If VehicleOpt.Checked Then
            If EFI.Checked Then
                AddWhereClause(Where, "EFI = True")
            End If
            If IsAuto.Checked Then
                AddWhereClause(Where, "Auto = True")
            End If
            If Aircon.Checked Then
                AddWhereClause(Where, "Aircon = True")
            End If
            If Power.Checked Then
                AddWhereClause(Where, "Power = True")
            End If
            If VABS.Checked Then
                AddWhereClause(Where, "VABS = True")
            End If
            If EV.Checked Then
                AddWhereClause(Where, "EV = True")
            End If
            If DSG.Checked Then
                AddWhereClause(Where, "DSG = True")
            End If
            If Make.Text <> "" Then
                ' `Make` and `Model` use LIKE with the trimmed text, so any wildcard characters
                ' the user types are honoured. Fuel type must match exactly.
                AddWhereClause(Where, "Make like " & CreateMySQLQueryString(Trim(Make.Text)))
            End If
            If Model.Text <> "" Then
                AddWhereClause(Where, "Model like " & CreateMySQLQueryString(Trim(Model.Text)))
            End If
            If FuelType.Text <> "" Then
                AddWhereClause(Where, "FuelType = " & CreateMySQLQueryString(Trim(FuelType.Text)))
            End If
        End If

        ' The postcode text is split on spaces after commas and quote characters are removed. For
        ' example, "3000, 3001" becomes "3000 3001" and then two codes, each passed through
        ' `CreateMySQLQueryString` and joined into an IN list. Two spaces in a row produce an
        ' empty code in that list.
        PC = PostCodes.Text
        PC = Trim(PC)
        If PC <> "" Then
            PC = PC.Replace(",", "")
            PC = PC.Replace("'", "")
            PC = PC.Replace(Chr(34), "") ' quote marks
            Dim Codes As New List(Of String)
            For Each Code As String In PC.Split(" "c)
                Codes.Add(CreateMySQLQueryString(Code))
            Next
            PC = String.Join(",", Codes)
            AddWhereClause(Where, "PostCode IN(" & PC & ")")
        End If

        ' Opted-out clients are always excluded, whatever options are chosen.
        AddWhereClause(Where, "LocalOptout = False")

        ' The referral filter is skipped unless the value is numeric, even when the box is ticked.
        If ReferCheck.Checked And IsNumeric(ReferValue.Text) Then
            AddWhereClause(Where, "ReferBalance >= " & GetCurrency(ReferValue.Text))
        End If

        If ClientMyACCheck.Checked Then
            AddWhereClause(Where, "PersonID > 0")
        End If

        If ClientNotMyACCheck.Checked Then
            AddWhereClause(Where, "PersonID = 0")
        End If

        ' Loads every booking's client/vehicle pair, with no date limit, so that the result loop
        ' can drop rows for vehicles that already have a booking.
        Dim ExList As New List(Of ExType)
        If ExBookingCheck.Checked Then
            SQL = "Select ClientID,VehicleID FROM Jobs WHERE JobType = 'Booking'"
            If MySQLQuickQuery(SQL, DTR, False) Then
                For I = 0 To DTR.Rows.Count - 1
                    Dim ET As New ExType
                    ET.ClientID = DTR.Rows(I).Item("ClientID")
                    ET.VehicleID = DTR.Rows(I).Item("VehicleID")
                    ExList.Add(ET)
                Next
            End If
            CleanupDT(DTR)
        End If

        Dim OutstandingTasks As New List(Of OTType)
        ' Counts tasks with no end time, `ItemType` 3 and `TaskType` 2, grouped by `LinkID`.
        ' `LinkID` is later matched against the `ClientID` of each result row. This query runs
        ' whatever options are chosen.
        SQL = "Select LinkID,Count(StartDT) AS `Cnt` FROM Tasks WHERE IsNull(EndDT) AND ItemType = 3 AND TaskType = 2 GROUP BY LinkID"
        If MySQLQuickQuery(SQL, DTR, False) Then
            For I = 0 To DTR.Rows.Count - 1
                Dim OT As New OTType
                OT.ClientID = DTR.Rows(I).Item("LinkID")
                OT.Tasks = DTR.Rows(I).Item("Cnt")
                OutstandingTasks.Add(OT)
            Next
        End If
        CleanupDT(DTR)

        Dim LastTasks As New List(Of LTType)
        ' Finds the latest end time among finished tasks of `ItemType` 1 or 3 with `TaskType` 2,
        ' one per `LinkID`.
        SQL = "Select LinkID,Max(EndDT) AS `Mx` FROM Tasks WHERE NOT IsNull(EndDT) AND (ItemType = 1 OR ItemType = 3) AND TaskType = 2 GROUP BY LinkID"
        If MySQLQuickQuery(SQL, DTR, False) Then
            For I = 0 To DTR.Rows.Count - 1
                Dim OT As New LTType
                OT.ClientID = DTR.Rows(I).Item("LinkID")
                OT.LastTask = GetMyDateFromDate(DTR.Rows(I).Item("Mx"))
                LastTasks.Add(OT)
            Next
        End If
        CleanupDT(DTR)

        ' Only one query shape is used, checked in this order: service reminders, then bookings or
        ' estimates, then the default. The same WHERE string is appended after each FROM clause.
        ' All three shapes share the same `ORDER BY`, which the client-only de-duplication below
        ' depends on.
        If SRCheck.Checked Then
            SQL = "Select Clients.ClientID,Vehicles.VehicleID,Services.ServiceID,ServiceReminderID,ClientCompany,FirstName,HomePhone,WorkPhone,Email,Mobile,SMSPref,PersonID,Registration,Make,Model,Service,DateOn,OdoOn,RSAToDate,LastServiceDate" & _
                  " FROM (((Clients INNER JOIN Vehicles ON Clients.ClientID = Vehicles.ClientID) INNER JOIN ServiceReminders ON ServiceReminders.VehicleID = Vehicles.VehicleID AND ServiceReminders.ClientID = Clients.ClientID) INNER JOIN Services ON Services.ServiceID = ServiceReminders.ServiceID) " & Where & " ORDER BY ClientCompany,Clients.ClientID,Registration"
        Else
            If BCheck.Checked Or EstCheck.Checked Then
                SQL = "Select Clients.ClientID,Vehicles.VehicleID,ClientCompany,FirstName,HomePhone,WorkPhone,Email,Mobile,SMSPref,PersonID,Registration,Make,Model,RSAToDate,NextServiceDate,NextServiceOdo,NextServiceType,StartDate,LastServiceDate,OpenedDate,JobType" & _
                      " FROM (Clients INNER JOIN Vehicles ON Clients.ClientID = Vehicles.ClientID) INNER JOIN Jobs ON Jobs.VehicleID = Vehicles.VehicleID AND Jobs.ClientID = Clients.ClientID  " & Where & " ORDER BY ClientCompany,Clients.ClientID,Registration"
            Else
                ' The default query uses a LEFT JOIN, so a client without vehicles still returns
                ' one row with empty vehicle fields.
                SQL = "Select Clients.ClientID,Vehicles.VehicleID,ClientCompany,FirstName,HomePhone,WorkPhone,Email,Mobile,SMSPref,PersonID,Registration,Make,Model,RSAToDate,NextServiceDate,NextServiceOdo,NextServiceType,LastServiceDate" & _
                      " FROM (Clients LEFT JOIN Vehicles ON Clients.ClientID = Vehicles.ClientID) " & Where & " ORDER BY ClientCompany,Clients.ClientID,Registration"
            End If
        End If

        If MySQLQuickQuery(SQL, DTR, False) Then
            Dim ResCount As Integer = DTR.Rows.Count
            Dim LastID As Integer = 0
            Dim FoundCount = 0
            For I = 0 To DTR.Rows.Count - 1
                Dim DRR = DTR.Rows(I)
                ' Linear search of the picked client IDs. A row whose client was not picked is
                ' skipped before anything is added to the grid.
                If ClientOpt1.Checked Then
                    Dim Found As Boolean = False
                    For Each ClientID As Integer In ClientList
                        If ClientID = DRR.Item("ClientID") Then
                            Found = True
                            Exit For
                        End If
                    Next
                    If Not (Found) Then
                        Continue For
                    End If
                End If
                If ExBookingCheck.Checked And ExList.Count > 0 Then
                    ' `Found` means "keep this row" here. It becomes False when the row's
                    ' client/vehicle pair matches a booking. `GetInteger` handles a missing
                    ' `VehicleID` from the LEFT JOIN, which then cannot match any booking.
                    Dim Found As Boolean = True
                    For Each ET As ExType In ExList
                        If ET.ClientID = DRR.Item("ClientID") AndAlso ET.VehicleID = GetInteger(DRR.Item("VehicleID")) Then
                            Found = False
                            Exit For
                        End If
                    Next
                    If Not (Found) Then
                        Continue For
                    End If
                End If
                ' Keeps only the first row per client. This works because the rows are ordered by
                ' company and then client ID, so one client's rows are adjacent. `LastID` starts
                ' at 0, so the first client is always kept.
                If ClientOnlyCheck.Checked Then
                    If DRR.Item("ClientID") = LastID Then Continue For
                    LastID = DRR.Item("ClientID")
                End If
                ' `FoundCount` counts rows actually added. It decides later whether the results
                ' form is shown at all.
                FoundCount += 1
                MF.ResultsGrid.Rows.Add()
                Dim RowIndex As Integer = MF.ResultsGrid.Rows.Count - 1
                ' Columns 0 and 1 hold the client and vehicle IDs, with the vehicle ID forced to
                ' an integer. Columns 2 and 3 are filled only in service-reminder mode.
                MF.ResultsGrid.CellValues(RowIndex, 0) = DRR.Item("ClientID")
                MF.ResultsGrid.CellValues(RowIndex, 1) = GetInteger(DRR.Item("VehicleID"))
                If SRCheck.Checked Then
                    MF.ResultsGrid.CellValues(RowIndex, 2) = DRR.Item("ServiceID")
                    MF.ResultsGrid.CellValues(RowIndex, 3) = DRR.Item("ServiceReminderID")
                End If
                MF.ResultsGrid.CellValues(RowIndex, 4) = DRR.Item("ClientCompany")
                ' The name column reads "Company, FirstName" when a first name exists. Column 19
                ' below uses the reverse order, "FirstName Company".
                If DRR.Item("FirstName") <> "" Then
                    MF.ResultsGrid.CellValues(RowIndex, 4) = MF.ResultsGrid.CellValues(RowIndex, 4) & ", " & DRR.Item("FirstName")
                End If
                MF.ResultsGrid.CellValues(RowIndex, 5) = DRR.Item("HomePhone")
                MF.ResultsGrid.CellValues(RowIndex, 6) = DRR.Item("WorkPhone")
                ' The mobile number passes through `CleanupNumber` before display.
                Dim Mob As String = CleanupNumber(DRR.Item("Mobile"))
                MF.ResultsGrid.CellValues(RowIndex, 7) = Mob
                MF.ResultsGrid.CellValues(RowIndex, 8) = DRR.Item("Email")
                ' In client-only mode the vehicle columns 9 to 15 stay empty, because the row kept
                ' may be any one of the client's vehicles.
                If Not (ClientOnlyCheck.Checked) Then
                    MF.ResultsGrid.CellValues(RowIndex, 9) = "" & DRR.Item("Registration")
                    MF.ResultsGrid.CellValues(RowIndex, 10) = DRR.Item("Make") & " " & DRR.Item("Model")
                    If SRCheck.Checked Then
                        MF.ResultsGrid.CellValues(RowIndex, 11) = DRR.Item("Service")
                        MF.ResultsGrid.CellValues(RowIndex, 12) = DRR.Item("DateOn")
                        MF.ResultsGrid.CellValues(RowIndex, 13) = DRR.Item("OdoOn")
                    ElseIf BCheck.Checked Then
                        MF.ResultsGrid.CellValues(RowIndex, 11) = "Booking"
                        MF.ResultsGrid.CellValues(RowIndex, 12) = DRR.Item("StartDate")
                    ElseIf EstCheck.Checked Then
                        MF.ResultsGrid.CellValues(RowIndex, 11) = "Estimate"
                        MF.ResultsGrid.CellValues(RowIndex, 12) = DRR.Item("OpenedDate")
                    Else
                        ' Concatenating with "" turns a null service type into an empty string.
                        MF.ResultsGrid.CellValues(RowIndex, 11) = "" & DRR.Item("NextServiceType")
                        MF.ResultsGrid.CellValues(RowIndex, 12) = DRR.Item("NextServiceDate")
                        MF.ResultsGrid.CellValues(RowIndex, 13) = DRR.Item("NextServiceOdo")
                    End If
                    MF.ResultsGrid.CellValues(RowIndex, 14) = DRR.Item("LastServiceDate")
                    MF.ResultsGrid.CellValues(RowIndex, 15) = DRR.Item("RSAToDate")
                End If
                ' Finds the first matching entry. A client with no open tasks leaves column 16
                ' blank rather than showing zero.
                For Each OT As OTType In OutstandingTasks
                    If OT.ClientID = DRR.Item("ClientID") Then
                        MF.ResultsGrid.CellValues(RowIndex, 16) = OT.Tasks
                        Exit For
                    End If
                Next
                For Each OT As LTType In LastTasks
                    If OT.ClientID = DRR.Item("ClientID") Then
                        MF.ResultsGrid.CellValues(RowIndex, 17) = OT.LastTask
                        Exit For
                    End If
                Next
                ' Clients with a valid `PersonID` get image 2 in column 18 and a single space as
                ' its text.
                If ValidID(DRR.Item("PersonID")) Then
                    MF.ResultsGrid.Cells(RowIndex, 18).ImageIndex = 2
                    MF.ResultsGrid.CellValues(RowIndex, 18) = " "
                End If
                Dim CC As String = DRR.Item("ClientCompany")
                If DRR.Item("FirstName") <> "" Then
                    CC = DRR.Item("FirstName") & " " & CC
                End If
                MF.ResultsGrid.CellValues(RowIndex, 19) = CC
                ' The last grid column is a tick box, set to ticked for every row added.
                SetCheck(MF.ResultsGrid, RowIndex, MF.ResultsGrid.Cols.Count - 1, True)
                ' Progress counts every row the query returned, including those skipped, so it
                ' reaches the total even when few rows are added.
                OpStatusProgressUpdate(I + 1, ResCount, "records")
            Next
            CleanupDT(DTR)
            ' The status operation is ended before any message box appears or the results form is
            ' shown.
            If ListOpen Then EndOp(False)
            ListOpen = False
            WaitOff()
            ' Rows can be returned by the query and still all be filtered out in code. In that
            ' case the unused results form is disposed and False keeps this form open.
            If FoundCount = 0 Then
                MF.Dispose()
                MyMsgBox("No records matching those criteria." & vbCrLf & "The clients chosen may not have had vehicle records.", "Automation", False, "")
                Return False
            End If
            MyShowForm(MF)
            Return True
        Else
            ' The main query failed. `EndOp` is still called, and control falls through to the
            ' shared no-records exit below.
            If ListOpen Then EndOp(False)
            ListOpen = False
        End If

        WaitOff()
        MF.Dispose()
        MyMsgBox("No records matching those criteria.", "Automation", False, "")
        Return False

    End Function

    Private Sub SelectClientsBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectClientsBut.Click
        ' Passes `ClientList` so the pick list can show the current selection. The new selection
        ' is delivered through the "Clients" case of `MyEvent`.
        DoPicklist(PickMode.PM_Clients, True, "", FormID, 0, "", 0, False, False, False, ClientList)
    End Sub

End Class
