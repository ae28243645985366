' Lists a vehicle's unconverted service reminders in a grid, lets the user add, edit or delete
' rows, and writes the whole grid back when OK is pressed. PrepMe builds the grid columns and then
' loads the saved reminders in date order. The add button opens a services picklist, and MyEvent
' turns each chosen service ID into a reminder due 10000 km and six months ahead. Saving deletes
' every unconverted reminder for the vehicle and reinserts each grid row in one batched statement.
Imports TenTec.Windows.iGridLib

Public Class ServiceRemindersForm

    Private Sub ServiceRemindersForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Public Overrides Sub MyEvent(what As String, id As Object)

        Dim dt As DataTable = Nothing
        Select Case what
            Case "Services"
                Dim TempOdo As Integer = 0

                ' If the lookup fails, TempOdo stays 0, so the new Odo target is just 10000; an
                ' odometer of 45000 gives 55000.
                If MySQLQuickQuery("Select Odometer from Vehicles WHERE VehicleID = " & CStr(GetInteger(VehicleID.Text)), dt, False) Then
                    TempOdo = dt.Rows(0)("Odometer")
                End If

                CleanupDT(dt)

                ' id is used late-bound as an indexable list of the service IDs picked.
                For i1 As Integer = 0 To id.count - 1
                    Dim sid As Integer = id(i1)
                    ' Row -1 falls outside the range that SetReminder treats as an existing row.
                    DoServiceReminder(FormID, -1, sid, GetServiceName(sid), 10000, TempOdo + 10000, 6, GetMyDateFromDate(DateAdd("m", 6, Date.Now)))
                Next

        End Select

    End Sub

    Public Sub SetReminder(r As Integer, sid As Integer, desc As String, Kms As Integer, Odo As Integer, Mts As Integer, Dte As Integer)

        Dim Stat As String

        ' An index within the grid overwrites that row and marks it Current; any other value
        ' appends a row marked New. With 3 rows, r = -1 becomes row 3.
        If r >= 0 And r <= ReminderGrid.Rows.Count - 1 Then
            Stat = "Current"
        Else
            Stat = "New"
            ReminderGrid.Rows.Add()
            r = ReminderGrid.Rows.Count - 1
        End If

        ' Cell positions must match the column order set in SetupReminderGrid.
        ReminderGrid.CellValues(r, 0) = sid
        ReminderGrid.CellValues(r, 1) = desc
        ReminderGrid.CellValues(r, 2) = Kms
        ReminderGrid.CellValues(r, 3) = Odo
        ReminderGrid.CellValues(r, 4) = Mts
        ReminderGrid.CellValues(r, 5) = Dte
        ReminderGrid.CellValues(r, 6) = Stat

    End Sub

    Private Sub AddPartsBut_Click(sender As Object, e As EventArgs) Handles AddSRBut.Click
        DoPicklist(PickMode.PM_Services, True, "", FormID, 0, "", 0, False, False, False, Nothing)
    End Sub

    Public Sub SetupReminderGrid()

        SetupGridFromArray(ReminderGrid, New String() {"_ServiceID", "Service", "Kms", "Odo", "Months", "Date", "Status"})
        ' Column 5 holds the date as an integer, so it is given the MyDate display format.
        GridColumnMyDate(ReminderGrid, 5)

    End Sub

    Public Overrides Sub PrepMe()

        DoSpecials(Me)
        SetupReminderGrid()
        ' The grid columns must exist before the rows are loaded into them.
        ShowExistingReminders()

    End Sub

    Public Sub ShowExistingReminders()

        Dim dt As DataTable = Nothing

        If ValidID(VehicleID.Text) Then

            ' The literal 'Current' fills the Status column, so the selected fields line up with
            ' the grid's seven columns.
            If MySQLQuickQuery("Select Services.ServiceID,Service,Ks,OdoOn,Months,DateOn,'Current' from Services, ServiceReminders WHERE ServiceReminders.VehicleID = " & CStr(GetInteger(VehicleID.Text)) & " AND Services.ServiceID = ServiceReminders.ServiceID AND Converted = False ORDER BY DateOn ASC", dt, False) Then
                PopulateGrid(ReminderGrid, dt, False, PickMode.PM_Nothing, False, -1, "", -1, "", False, False)
            End If

            CleanupDT(dt)

        End If

    End Sub

    Private Sub EditSRBut_Click(sender As Object, e As EventArgs) Handles EditSRBut.Click
        DoEdit()
    End Sub

    Private Sub DoEdit()
        Dim Row As Integer

        If ReminderGrid.CurRow Is Nothing Then
        Else
            Row = ReminderGrid.CurRow.Index
            ' The row index is passed so the edited values go back to the same row, not a new one.
            DoServiceReminder(FormID, Row, ReminderGrid.CellValues(Row, 0),
                                        ReminderGrid.CellValues(Row, 1),
                                        ReminderGrid.CellValues(Row, 2),
                                        ReminderGrid.CellValues(Row, 3),
                                        ReminderGrid.CellValues(Row, 4),
                                        ReminderGrid.CellValues(Row, 5))
        End If
    End Sub

    Private Sub ReminderGrid_Click(sender As Object, e As EventArgs) Handles ReminderGrid.Click
    End Sub

    Private Sub ReminderGrid_CellDoubleClick(sender As Object, e As iGCellDoubleClickEventArgs) Handles ReminderGrid.CellDoubleClick
        DoEdit()
    End Sub

    Private Sub DeleteSRBut_Click(sender As Object, e As EventArgs) Handles DeleteSRBut.Click
        DoDelete()
    End Sub

    Private Sub DoDelete()

        If ReminderGrid.CurRow Is Nothing Then
        Else
            ' Only the grid changes here; the database row goes away on OK because saving rebuilds
            ' from the grid.
            ReminderGrid.Rows.RemoveAt(ReminderGrid.CurRow.Index)
        End If

    End Sub

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click

        ' The static flag ignores a second click while a save is still running.
        Static InhibitOK As Boolean
        If InhibitOK Then Return
        InhibitOK = True
        DoOK()
        InhibitOK = False

    End Sub

    Private Sub DoOK()

        Dim sqlStr As String = ""

        Dim ClientID As Integer = GetInteger(Me.ClientID.Text)
        Dim VehicleID As Integer = GetInteger(Me.VehicleID.Text)

        ' delete all current reminders
        AddToBatchSQL("DELETE FROM ServiceReminders WHERE VehicleID = " & VehicleID & " AND Converted = False", sqlStr, False, False)

        ' Every row is reinserted, including Current ones, because the delete above removed them
        ' all.
        For row = 0 To ReminderGrid.Rows.Count - 1
            Dim ServiceID As Integer = GetInteger(ReminderGrid.CellValues(row, 0))
            Dim Kms As Integer = GetInteger(ReminderGrid.CellValues(row, 2))
            Dim Odo As Integer = GetInteger(ReminderGrid.CellValues(row, 3))
            Dim Mts As Integer = GetInteger(ReminderGrid.CellValues(row, 4))
            Dim Dte As Integer = GetInteger(ReminderGrid.CellValues(row, 5))
            UpdateServiceReminder(ClientID, VehicleID, ServiceID, Kms, Odo, Mts, Dte, sqlStr, True)
        Next row
        If sqlStr <> "" Then MySQLExecute(sqlStr, False, "Save service reminders", False)

        Dim NextServiceDue As String = "n/a"
        ' The vehicle's next-due value is recalculated after the reminders are saved.
        UpdateNextServiceDue(VehicleID, NextServiceDue)

        FinishForm(Me, "Service Reminders Update", VehicleID)

    End Sub

    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        ' Closing discards any grid changes, since nothing is written until OK.
        Me.Close()
    End Sub
End Class
