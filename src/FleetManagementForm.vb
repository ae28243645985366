' Lists fleet vehicles with their odometer and service details, and lets the user edit odometers
' and manage which vehicles are in the fleet. Every grid reload goes through RefreshFleetGrid,
' which rebuilds the SQL filter from the restriction controls, queries Clients joined to Vehicles
' and recolours rows that are due for service. A form timer reloads only when the filter text has
' changed. A vehicle is added in steps: pick a non-fleet vehicle, edit its service schedule, and
' flag it as fleet when the matching schedule update event comes back.
Imports TenTec.Windows.iGridLib
Public Class FleetManagementForm
    ''' <summary>
    ''' Holds the vehicle picked for adding to the fleet, between the "Vehicle" event and its
    ''' "Service Schedule Update" event; 0 means none is pending.
    ''' </summary>
    Dim ChosenVID As Integer = 0
    ''' <summary>
    ''' Last filter text built by CalcFleetWhere; it is appended straight after the join in the grid
    ''' query.
    ''' </summary>
    Dim WhereClause As String = ""

    Const Col_Odo = 5 ' column with entered odometer'

    Private Sub FleetManagementForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' FormReady stays False during setup, so RefreshFleetGrid does nothing until the grid
        ' columns exist.
        FormReady = False
        BigForm(Me)

        SetupFleetGrid()
        FormReady = True
        RefreshFleetGrid()
        ' The timer is started with 1000; each tick reaches DoFormTimer.
        BeginFormTimer(1000)
    End Sub

    Public Overrides Sub DoFormTimer()
        ' The grid reloads only when a restriction control has changed the filter, not on every
        ' tick.
        If CalcFleetWhere() Then
            RefreshFleetGrid()
        End If
    End Sub

    Private Sub SelectClientBut_Click(sender As Object, e As EventArgs) Handles SelectClientBut.Click
        DoPicklist(PickMode.PM_Clients, False, "", FormID, GetInteger(ClientID.Text), "", 0, False, False, False, Nothing)
    End Sub

    Sub SetupFleetGrid()
        ' Column positions fixed here are used by number elsewhere: 0 is VehicleID, 5 odometer, 6
        ' last entered, 7 and 8 next service and odometer, and the last column is ClientID.
        SetupGridFromArray(FleetGrid, {"_VehicleID", "Client/Company", "Registration", "Make", "Model", "Odometer", "Last entered", "Next service", "Next odo", "Last service", "Last date", "Last odo", "_ClientID"})
        For col As Integer = 0 To FleetGrid.Cols.Count - 1
            ' Only the Odometer column is editable, so the commit-edit handlers only ever see
            ' odometer values.
            If FleetGrid.Cols(col).Text = "Odometer" Then
                FleetGrid.Cols(col).CellStyle.ReadOnly = iGBool.False
            Else
                FleetGrid.Cols(col).CellStyle.ReadOnly = iGBool.True
            End If
        Next
    End Sub

    Public Overrides Sub MyEvent(what As String, id As Object)
        Dim sql As String = ""

        Select Case what
            Case "Vehicle Update"
                RefreshFleetGrid()
                Exit Sub
            Case "Vehicle"
                ChosenVID = GetInteger(id)
                ' An invalid id clears ChosenVID, so a later schedule update cannot flag the wrong
                ' vehicle.
                If ValidID(ChosenVID) Then
                    DoServiceSchedule(FormID, ChosenVID)
                Else
                    ChosenVID = 0
                End If
                Exit Sub
            Case "Service Schedule Update"
                ' Acts only for the vehicle picked through the "Vehicle" case. Editing an existing
                ' fleet vehicle leaves ChosenVID unmatched, so it just refreshes and does not
                ' reset FleetStartOdo.
                If GetInteger(id) = ChosenVID Then
                    ' The statements are collected in one sql buffer, which is also passed to
                    ' RecordChange and UpdateNextServiceDue. The buffer runs once, and only if it
                    ' is non-empty.
                    AddToBatchSQL("UPDATE Vehicles SET Fleet = True, FleetStartOdo = Odometer WHERE VehicleID = " & ChosenVID, sql, False, False)
                    RecordChange(PickMode.PM_Vehicles, ChosenVID, 1, sql)
                    UpdateNextServiceDue(ChosenVID, sql)
                    If sql <> "" Then MySQLExecute(sql, False, "Service schedule update", False)
                    ChosenVID = 0
                End If

                RefreshFleetGrid()
                Exit Sub
            Case "Client"
                Dim iVal As Integer = GetInteger(id)
                ClientID.Text = iVal.ToString
                Client.Text = GetClient(iVal)

                ' The client change only affects the list while the client restriction is ticked.
                If RestrictClient.Checked Then RefreshFleetGrid()
                Exit Sub
            Case Else
                Exit Sub
        End Select
    End Sub


    ''' <summary>
    ''' Returns True only when the new filter differs from the stored one, storing the new one. For
    ''' example, ticking RestrictDue adds the due condition, so the next call returns True.
    ''' </summary>
    Private Function CalcFleetWhere() As Boolean
        Dim strWhere As String = ""

        If RestrictClient.Checked And ValidID(ClientID.Text) Then AddWhereClause(strWhere, "Clients.ClientID = " & ClientID.Text)
        If RestrictRego.Checked And Rego.Text <> "" Then AddWhereClause(strWhere, "Registration like " & CreateMySQLQueryString("%" & Rego.Text & "%"))
        ' A NextServiceOdo of 0 means no service target, so those vehicles are never listed as
        ' due.
        If RestrictDue.Checked Then AddWhereClause(strWhere, "Odometer >= NextServiceOdo and NextServiceOdo <> 0")

        ' Added last and always, so only fleet vehicles are ever listed, whatever else is
        ' restricted.
        AddWhereClause(strWhere, "Fleet = True")

        If strWhere <> WhereClause Then
            WhereClause = strWhere

            Return True
        Else
            Return False
        End If
    End Function

    Dim Refreshing As Boolean

    Sub RefreshFleetGrid()
        If FormReady Then
            ' Guards against re-entry, for example a timer tick arriving while a query is still
            ' running.
            If Refreshing Then Exit Sub
            Refreshing = True
            Try
                RefreshFleetGrid_()
            Catch ex As Exception
                If FormReady Then DisplayException(ex, "refreshing fleet grid", "", "RefreshFleetGrid")
            End Try
            Refreshing = False
        End If
    End Sub

    Sub RefreshFleetGrid_()
        Dim dt As DataTable = Nothing

        ' Keeps WhereClause current even when a refresh comes from an event rather than from the
        ' timer.
        CalcFleetWhere()
        WaitOn()

        FleetGrid.BeginUpdate()

        FleetGrid.Rows.Clear()
        If MySQLQuickQuery("Select VehicleID,ClientCompany,Registration,Make,Model,Odometer,LastOdoEditDate,NextServiceType,NextServiceOdo,LastServiceType,LastServiceDate,LastServiceOdo,Clients.ClientID from Clients INNER JOIN Vehicles ON Clients.ClientID = Vehicles.ClientID" & WhereClause & " ORDER BY ClientCompany,Registration", dt, False) Then
            PopulateGrid(FleetGrid, dt, False, PickMode.PM_Nothing, False, -1, "", -1, "", False, False)
        End If
        CleanupDT(dt)

        ' Colours are set after population because PopulateGrid fills values only.
        For row As Integer = 0 To FleetGrid.Rows.Count - 1
            CheckFleetRow(row)
        Next

        FleetGrid.EndUpdate()
        WaitOff()
    End Sub

    Private Sub ReportBut_Click(sender As Object, e As EventArgs) Handles ReportBut.Click
        DoReport("Fleet report", 1)
    End Sub

    Private Sub VehicleBut_Click(sender As Object, e As EventArgs) Handles VehicleBut.Click
        If FleetGrid.CurRow Is Nothing Then Exit Sub
        DoVehicleDetails(CInt(FleetGrid.CellValues(FleetGrid.CurRow.Index, 0)), 0, 0)
    End Sub

    Private Sub DeleteBut_Click(sender As Object, e As EventArgs) Handles DeleteBut.Click
        If FleetGrid.CurRow Is Nothing Then Exit Sub
        Dim vid As Integer = CInt(FleetGrid.CellValues(FleetGrid.CurRow.Index, 0))
        If YesNo("Are you sure this vehicle should no longer be flagged as a fleet vehicle?", "Remove fleet vehicle?") Then
            MySQLExecute("UPDATE Vehicles SET Fleet = False WHERE VehicleID = " & vid, False, "", False)
            RecordChange(PickMode.PM_VehicleFleet, vid, 1, "n/a")
            RefreshFleetGrid()

        End If
    End Sub

    Private Sub EditBut_Click(sender As Object, e As EventArgs) Handles EditBut.Click
        DoEdit()
    End Sub

    Private Sub DoEdit()
        If FleetGrid.CurRow Is Nothing Then Exit Sub
        Dim vid As Integer = CInt(FleetGrid.CellValues(FleetGrid.CurRow.Index, 0))
        DoServiceSchedule(FormID, vid)
    End Sub

    Private Sub FleetGrid_Click(sender As Object, e As EventArgs) Handles FleetGrid.Click

    End Sub


    Private Sub FleetGrid_CellDoubleClick(sender As Object, e As TenTec.Windows.iGridLib.iGCellDoubleClickEventArgs) Handles FleetGrid.CellDoubleClick
        DoEdit()
    End Sub

    Private Sub NewBut_Click(sender As Object, e As EventArgs) Handles NewBut.Click
        SetCurrentClient(0)
        DoPicklist(PickMode.PM_Vehicles, False, "Fleet = False", FormID, 0, "", 0, False, False, False, Nothing)
    End Sub

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        Me.Close()
    End Sub

    Private Sub HistoryBut_Click(sender As Object, e As EventArgs) Handles HistoryBut.Click
        If FleetGrid.CurRow Is Nothing Then Exit Sub

        ' The last column holds the ClientID. If the details form opens as a ClientDetailsForm, it
        ' is switched to its history tab.
        Dim f As Form = GetFormRefFromID(DoClientDetails(CInt(FleetGrid.CellValues(FleetGrid.CurRow.Index, FleetGrid.Cols.Count - 1)), 0))
        If TypeOf (f) Is ClientDetailsForm Then
            With CType(f, ClientDetailsForm)
                .ClientTab.SelectedTab = .HistoryTab
            End With
        End If
    End Sub


    Private Sub FleetGrid_BeforeCommitEdit(sender As Object, e As TenTec.Windows.iGridLib.iGBeforeCommitEditEventArgs) Handles FleetGrid.BeforeCommitEdit
        ' A non-numeric entry is reverted, so AfterCommitEdit can convert NewValue with CLng.
        If Not IsNumeric(e.NewValue) Then e.Result = iGEditResult.Revert
    End Sub

    Private Sub FleetGrid_AfterCommitEdit(sender As Object, e As TenTec.Windows.iGridLib.iGAfterCommitEditEventArgs) Handles FleetGrid.AfterCommitEdit
        If e.OldValue <> e.NewValue Then
            Dim row As Integer = e.RowIndex
            Dim vid As Integer = CInt(FleetGrid.CellValues(row, 0))
            ' Writes only the edited vehicle and today's date, without re-querying the grid.
            MySQLExecute("UPDATE Vehicles SET Odometer = " & CLng(e.NewValue).ToString & ",LastOdoEditDate = " & GetMyDateFromDate(Now) & " WHERE VehicleID = " & vid, False, "", False)

            ' Mirrors the saved date into "Last entered" and recolours only this row.
            FleetGrid.CellValues(row, 6) = GetMyDateFromDate(Now)
            CheckFleetRow(row)

        End If
    End Sub

    ''' <summary>
    ''' A row is due when the odometer has reached the next service odometer. For example, 150000
    ''' against 150000 is red, while any odometer against 0 is never red. Returns whether the row is
    ''' due.
    ''' </summary>
    Function CheckFleetRow(r As Integer) As Boolean
        Dim odo As Integer = GetInteger(FleetGrid.CellValues(r, Col_Odo))
        Dim NextODO As Integer = GetInteger(FleetGrid.CellValues(r, 8))

        If odo >= NextODO And NextODO <> 0 Then
            FleetGrid.Cells(r, 7).ForeColor = Color.Red
            FleetGrid.Cells(r, 8).ForeColor = Color.Red
            Return True
        Else
            FleetGrid.Cells(r, 7).ForeColor = Color.Empty
            FleetGrid.Cells(r, 8).ForeColor = Color.Empty
            Return False
        End If
    End Function

End Class
