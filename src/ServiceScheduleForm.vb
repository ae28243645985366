' Shows and edits one vehicle's service schedule in a grid where each row pairs a service with the
' odometer reading it falls due at and, once booked, a job. PrepMe builds the grid and
' LoadSchedule fills it from ServiceSchedules joined to Services and Jobs, with every row written
' through SetSchedule, which also derives the row's status and check box. SaveSchedule replaces
' all stored rows for the vehicle in one SQL batch and then refreshes the next service due.
' MyEvent reacts to messages from other forms: a service opens the row editor, a vehicle imports
' that vehicle's schedule, and a booking update links checked rows to the new job. The booking and
' OK buttons both save first, so other forms only ever see a stored schedule.
Imports TenTec.Windows

Public Class ServiceScheduleForm
    ''' <summary>
    ''' Column indexes into ScheduleGrid; they must stay in the same order as the header array
    ''' passed to SetupGridFromArray.
    ''' </summary>
    Private Const Col_JID = 0
    Private Const Col_SID = 1
    Private Const Col_Odo = 2
    Private Const Col_Serv = 3
    Private Const Col_Status = 4
    Private Const Col_CDat = 5
    Private Const Col_COdo = 6
    Private Const Col_Check = 7

    Private Sub ServiceScheduleForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Dispatches on the message name; other names fall through and are ignored.
    ''' </summary>
    Public Overrides Sub MyEvent(what As String, id As Object)
        Select Case what
            Case "Service"
                Dim ServiceName As String

                ServiceName = GetServiceName(GetInteger(id))

                ' Row index -1 tells DoSchedule to open the editor for a new row using this
                ' service.
                DoSchedule(-1, id, ServiceName)
            Case "Vehicle"
                Dim DT As DataTable = Nothing, Row As DataRow
                Dim VehicleID As Integer
                Dim i As Integer

                VehicleID = GetInteger(id)

                ' Imports another vehicle's schedule into this grid, which is only cleared when
                ' the query succeeds; nothing is stored until the form is saved.
                If ValidID(VehicleID) Then
                    'Load schedule
                    If MySQLQuickQuery("Select ServiceSchedules.*,Service from ServiceSchedules INNER JOIN Services ON ServiceSchedules.ServiceID = Services.ServiceID WHERE VehicleID = " & VehicleID & " ORDER BY ServiceOdo,ServiceSchedules.ServiceID", DT, False) Then
                        ScheduleGrid.Rows.Clear()

                        For i = 0 To DT.Rows.Count - 1
                            Row = DT.Rows(i)

                            ' Job, completion date and completion odometer are passed as 0, so
                            ' each imported row is unlinked and its status is judged against this
                            ' vehicle's odometer.
                            SetSchedule(-1, Row("ServiceID"), Row("ServiceOdo"), Row("Service"), 0, 0, 0, "")
                        Next
                    Else
                        MyMsgBox("The selected vehicle does not have a service schedule.", "Automation", False, "")
                    End If

                    CleanupDT(DT)
                End If
            Case "Booking Update"
                Dim JobID As Integer

                JobID = GetInteger(id)

                CheckBookingSchedule(JobID)
        End Select
    End Sub

    ''' <summary>
    ''' FleetStartOdo must be set before LoadSchedule, because SetSchedule compares due readings
    ''' against it.
    ''' </summary>
    Public Overrides Sub PrepMe()
        'Setup grid
        SetupScheduleGrid()

        Call DoSpecials(Me)

        'Set odo fields
        If Fleet.Checked = False Then
            ' For a non-fleet vehicle the start reading becomes the current reading. With Odometer
            ' 50,000, an unlinked row due at 45,000 shows Skipped, one due at 50,000 shows Due,
            ' and one due at 55,000 stays blank.
            FleetStartOdo.Text = Odometer.Text
        End If

        'Load schedule
        LoadSchedule()

        'Set text
        Me.Text = "Service schedule for " & Registration.Text & " " & Make.Text & " " & Model.Text
    End Sub

    Public Sub SetupScheduleGrid()
        ' The last header is the booking check box column that Col_Check points at.
        SetupGridFromArray(ScheduleGrid, {"_JobID", "_ServiceID", "Odometer", "Service", "Status", "Date", "Odo", "^"})
    End Sub

    Public Sub LoadSchedule()
        Dim DT As DataTable = Nothing, Row As DataRow
        Dim i As Integer
        Dim Complete, COdo As Integer

        'Load schedule
        ScheduleGrid.Rows.Clear()

        ' The LEFT JOIN keeps schedule rows that have no job, and those rows return null job
        ' fields.
        If MySQLQuickQuery("Select ServiceSchedules.*, Service, ClosedDate, JobType,VehicleOdo from ((ServiceSchedules INNER JOIN Services ON ServiceSchedules.ServiceID = Services.ServiceID) LEFT JOIN Jobs ON ServiceSchedules.JobID = Jobs.JobID) WHERE ServiceSchedules.VehicleID = " & GetInteger(VehicleID.Text) & " ORDER BY ServiceOdo,ServiceSchedules.ServiceID", DT, False) Then
            For i = 0 To DT.Rows.Count - 1
                Row = DT.Rows(i)

                Complete = 0
                COdo = 0

                ' AndAlso keeps ClosedDate from being compared when there is no valid job and the
                ' joined fields are null.
                If ValidID(Row("JobID")) AndAlso Row("ClosedDate") > 0 Then
                    Complete = Row("ClosedDate")
                    COdo = Row("VehicleOdo")
                End If

                ' Concatenating with "" turns a null JobType into an empty string before it
                ' reaches SetSchedule's string parameter.
                SetSchedule(-1, Row("ServiceID"), Row("ServiceOdo"), Row("Service"), Complete, COdo, Row("JobID"), "" & Row("JobType"))
            Next
        End If

        CleanupDT(DT)
    End Sub

    ''' <summary>
    ''' Saves by deleting every stored row for the vehicle and inserting the grid rows again, so an
    ''' empty grid clears the schedule. Status, dates and check marks are not stored; they are
    ''' derived again on load.
    ''' </summary>
    Public Function SaveSchedule() As Boolean
        Dim RS As New MyRSClass, SQL As String = ""
        Dim i As Integer
        Dim VehicleID As Integer
        Dim ServiceID As Integer, JobID As Integer, DueOdo As Integer

        WaitOn()

        VehicleID = GetInteger(Me.VehicleID.Text)

        'Clear out existing records
        AddToBatchSQL("DELETE FROM ServiceSchedules WHERE VehicleID = " & VehicleID, SQL)

        If ScheduleGrid.Rows.Count > 0 Then
            RS.DoQuery("ServiceSchedules")

            For i = 0 To ScheduleGrid.Rows.Count - 1
                'Get data
                JobID = GetInteger(ScheduleGrid.CellValues(i, Col_JID))
                ServiceID = GetInteger(ScheduleGrid.CellValues(i, Col_SID))
                DueOdo = GetInteger(ScheduleGrid.CellValues(i, Col_Odo))

                'Save to database
                RS.AddNew()
                RS.SetField("ServiceID", ServiceID)
                RS.SetField("VehicleID", VehicleID)
                RS.SetField("ServiceOdo", DueOdo)
                RS.SetField("JobID", JobID)
                ' Each Update receives the shared SQL text, which already holds the DELETE, so the
                ' whole batch runs in a single MySQLExecute call below.
                RS.Update(, SQL)
            Next
        End If

        Call CleanupMyRS(RS)

        If SQL <> "" Then
            ' A result of -1 is treated as failure, so the next service due is not recalculated
            ' and callers such as OKButClick keep the form open.
            If MySQLExecute(SQL) = -1 Then
                WaitOff()

                Return False
            End If
        End If

        Call UpdateNextServiceDue(VehicleID)

        WaitOff()

        Return True
    End Function

    ''' <summary>
    ''' Sets one grid row. Passing r = -1 appends a row, and passing -1 (or "-" for desc) for any
    ''' other field leaves that cell as it is, which lets CheckBookingSchedule change only the job
    ''' link.
    ''' </summary>
    Public Sub SetSchedule(r As Integer, sid As Integer, NextServiceOdo As Integer, desc As String, compdate As Integer, CompOdo As Integer, jid As Integer, JT As String)
        Dim NewR As Boolean = False
        Dim DueOdo As Integer

        If r = -1 Then
            ScheduleGrid.Rows.Add()
            r = ScheduleGrid.Rows.Count - 1
            NewR = True
        End If

        If sid <> -1 Then
            ScheduleGrid.CellValues(r, Col_SID) = sid
        End If

        If NextServiceOdo <> -1 Then
            ScheduleGrid.CellValues(r, Col_Odo) = Format(NextServiceOdo, "###,###,###")
        End If

        If desc <> "-" Then
            ScheduleGrid.CellValues(r, Col_Serv) = desc
        End If

        'Status
        Dim status As String = ""

        ' A given job decides the status. Unlinked rows are Due once the odometer reaches the due
        ' reading, or Skipped if that reading is below FleetStartOdo. With Odometer 60,000 and
        ' FleetStartOdo 40,000, a row due at 30,000 is Skipped, one due at 50,000 is Due, and one
        ' due at 70,000 is blank.
        If jid <> -1 Then
            ScheduleGrid.CellValues(r, Col_JID) = jid

            If ValidID(jid) = False Then
                If GetInteger(Odometer.Text) >= NextServiceOdo Then
                    If NextServiceOdo < GetInteger(FleetStartOdo.Text) Then
                        status = "Skipped"
                    Else
                        status = "Due"
                    End If
                End If
            Else
                ' Job type is checked before the closed date, so a closed Booking or Estimate
                ' still shows as Booked or Estimate.
                If JT = "Booking" Then
                    status = "Booked"
                ElseIf JT = "Estimate" Then
                    status = "Estimate"
                ElseIf compdate > 0 Then
                    status = "Completed"
                Else
                    status = "Work In Progress"
                End If
            End If

            ScheduleGrid.CellValues(r, Col_Status) = status
        Else
            ' With no job given, the stored job and due reading are read back from the row, and
            ' the status is only recalculated for unlinked rows.
            jid = GetInteger(ScheduleGrid.CellValues(r, Col_JID))
            DueOdo = GetInteger(ScheduleGrid.CellValues(r, Col_Odo))

            If ValidID(jid) = False Then
                If GetInteger(Odometer.Text) >= DueOdo Then
                    If DueOdo < GetInteger(FleetStartOdo.Text) Then
                        status = "Skipped"
                    Else
                        status = "Due"
                    End If
                End If

                ScheduleGrid.CellValues(r, Col_Status) = status
            End If
        End If

        ' New rows get an unticked box unless they are linked or skipped. Existing rows that gain
        ' a job lose their box, so they cannot be booked again.
        If NewR = True Then
            If ValidID(jid) = False And status <> "Skipped" Then
                SetCheck(ScheduleGrid, r, Col_Check, False)
            End If
        Else
            If ValidID(jid) Then
                NoCheck(ScheduleGrid, r, Col_Check)
            End If
        End If

        If compdate <> -1 Then
            ' A value of 0 blanks the completion cells rather than showing an empty date or a zero
            ' reading.
            If compdate <> 0 Then
                ScheduleGrid.CellValues(r, Col_CDat) = GetDateStringFromMyDate(compdate)
            Else
                ScheduleGrid.CellValues(r, Col_CDat) = ""
            End If
        End If

        If CompOdo <> -1 Then
            If CompOdo <> 0 Then
                ScheduleGrid.CellValues(r, Col_COdo) = Format(CompOdo, "###,###,###")
            Else
                ScheduleGrid.CellValues(r, Col_COdo) = ""
            End If
        End If
    End Sub

    Private Sub BookingBut_Click(sender As Object, e As EventArgs) Handles BookingBut.Click
        ' The Static flag keeps its value between clicks and stops a second click from starting
        ' another booking while the first is still running.
        Static DoingF2 As Boolean

        If DoingF2 = False Then
            DoingF2 = True

            BookingButClick()

            DoingF2 = False
        End If
    End Sub

    Private Sub BookingButClick()
        Dim DT As DataTable = Nothing, ClientID As Integer, BDF As BookingDetailsForm
        Dim SomeChecked As Boolean = False, VehicleID As Integer
        Dim Form As Form

        ' The order matters: at least one row must be ticked, and the schedule is saved before the
        ' booking form opens, so the later booking update matches stored rows.
        If ScheduleGrid.Rows.Count <= 0 Then
            Exit Sub
        End If

        'Check if anything is selected
        For i = 0 To ScheduleGrid.Rows.Count - 1
            If ScheduleGrid.CellValues(i, Col_Check) = True Then
                SomeChecked = True
                Exit For
            End If
        Next

        If SomeChecked = False Then
            MyMsgBox("You have not selected any services to book.", "Automation", False, "")
            Exit Sub
        End If

        'Get vehicle ID
        VehicleID = GetInteger(Me.VehicleID.Text)

        If SaveSchedule() Then
            'Get client ID
            If MySQLQuickQuery("Select ClientID from Vehicles WHERE VehicleID = " & VehicleID, DT, False) Then
                ClientID = DT.Rows(0)("ClientID")
            Else
                MyMsgBox("Unable to find owner of vehicle.", "Automation", False, "")
                Exit Sub
            End If

            CleanupDT(DT)

            'Do booking
            Form = GetFormRefFromID(DoBookingDetails(0, ClientID, VehicleID, "Booking", 0, 0))

            If TypeOf (Form) Is BookingDetailsForm Then
                BDF = Form

                'Get services
                GetServicesForBooking(BDF)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Adds every ticked row's service to the booking form, in grid order, including services that
    ''' appear more than once.
    ''' </summary>
    Public Sub GetServicesForBooking(BDF As BookingDetailsForm)
        Dim ServiceID As Integer, ServiceDesc As String

        For i = 0 To ScheduleGrid.Rows.Count - 1
            If ScheduleGrid.CellValues(i, Col_Check) = True Then
                ServiceID = GetInteger(ScheduleGrid.CellValues(i, Col_SID))
                ServiceDesc = ScheduleGrid.CellValues(i, Col_Serv)

                AddServiceToBookingForm(BDF, ServiceID, ServiceDesc)
            End If
        Next
    End Sub

    Private Sub DeleteBut_Click(sender As Object, e As EventArgs) Handles DeleteBut.Click
        If ScheduleGrid.CurRow Is Nothing Then
            Exit Sub
        End If

        If YesNo("Are you sure you want to remove this service from the schedule?", "Remove service?") = False Then
            Exit Sub
        End If

        ' Removes the row from the grid only; the database changes when the schedule is next
        ' saved.
        ScheduleGrid.Rows.RemoveAt(ScheduleGrid.CurRow.Index)
    End Sub

    Private Sub EditBut_Click(sender As Object, e As EventArgs) Handles EditBut.Click
        DoEdit()
    End Sub

    Private Sub DoEdit()
        If ScheduleGrid.CurRow Is Nothing Then
            Exit Sub
        End If

        DoSchedule(ScheduleGrid.CurRow.Index)
    End Sub

    ''' <summary>
    ''' Opens ScheduleForm either on an existing row r or, when r is -1, on the given service. The
    ''' editor is told this form's ID and the row so its result can be matched back.
    ''' </summary>
    Public Sub DoSchedule(r As Integer, Optional sid As Integer = 0, Optional desc As String = "")
        Dim SF As New ScheduleForm

        SF.DependencyID = FormID
        SF.FromRow = r

        SF.SelectServiceBut.Enabled = True

        If r <> -1 Then
            SF.ServiceID.Text = ScheduleGrid.CellValues(r, Col_SID).ToString
            SF.Service.Text = ScheduleGrid.CellValues(r, Col_Serv)
            SF.Odo.Text = ScheduleGrid.CellValues(r, Col_Odo).ToString

            ' A row already linked to a job may have its reading edited but not its service.
            If ValidID(ScheduleGrid.CellValues(r, Col_JID)) Then
                SF.SelectServiceBut.Enabled = False
            End If
        Else
            If ValidID(sid) Then
                SF.ServiceID.Text = sid.ToString
                SF.Service.Text = desc
            Else
                MyMsgBox("Invalid service ID.", "Automation", False, "")
                SF.Dispose()
                Exit Sub
            End If
        End If

        MyShowForm(SF)
    End Sub

    Private Sub NewBut_Click(sender As Object, e As EventArgs) Handles NewBut.Click
        ' Asks for a service; this form's ID is passed so the choice can come back as a message to
        ' this form.
        DoPicklist(PicklistModule.PickMode.PM_Services, False, "", FormID, 0, "", 0, False, False, False, Nothing)
    End Sub

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        Static DoingF2 As Boolean

        If DoingF2 = False Then
            DoingF2 = True

            OKButClick()

            DoingF2 = False
        End If
    End Sub

    Private Sub OKButClick()
        If SaveSchedule() = False Then
            Exit Sub
        End If

        ' Only runs after a successful save, and notifies other forms with the vehicle ID.
        SaveOriginalValues()

        FinishForm(Me, "Service Schedule Update", GetInteger(VehicleID.Text))
    End Sub

    ''' <summary>
    ''' Links a job to the schedule. Each service line on the job (PartID = 0) is matched to ticked,
    ''' unlinked rows with the same ServiceID. For example, if job 812 has a line for service 5 and
    ''' a ticked row for service 5 has JobID 0, that row gets JobID 812 and shows Booked when the
    ''' JobType is Booking.
    ''' </summary>
    Public Sub CheckBookingSchedule(jid As Integer)
        Dim DT As DataTable = Nothing, Row As DataRow
        Dim VID As Integer, JobType As String, ClosedDate As Integer, VehicleOdo As Integer
        Dim UpdatedForm As Boolean = False

        If MySQLQuickQuery("Select VehicleID,ClosedDate,JobType,VehicleOdo from Jobs WHERE JobID = " & jid, DT, False) = False Then
            GoTo EndIt
        End If

        Row = DT.Rows(0)

        VID = Row("VehicleID")
        JobType = Row("JobType")
        ClosedDate = Row("ClosedDate")
        VehicleOdo = Row("VehicleOdo")

        ' Jobs for other vehicles leave this schedule untouched.
        If VID <> GetInteger(VehicleID.Text) Then
            Exit Sub
        End If

        CleanupDT(DT)

        If MySQLQuickQuery("Select ServiceID from JobItems WHERE PartID = 0 AND JobID = " & jid, DT, False) Then
            'Loop through each service claimed
            For i = 0 To DT.Rows.Count - 1
                Row = DT.Rows(i)

                'Loop through services fo see if it should be on the schedule
                For t = 0 To ScheduleGrid.Rows.Count - 1
                    ' Every matching row is linked, so duplicate rows for one service all take the
                    ' same job.
                    If ScheduleGrid.CellValues(t, Col_Check) = True And GetInteger(ScheduleGrid.CellValues(t, Col_SID)) = Row("ServiceID") And GetInteger(ScheduleGrid.CellValues(t, Col_JID)) = 0 Then
                        SetSchedule(t, -1, -1, "-", -1, -1, jid, JobType)

                        UpdatedForm = True
                    End If
                Next
            Next
        End If

        ' Saving and then reloading stores the new links and rebuilds each row's status and box
        ' from the database.
        If UpdatedForm Then
            SaveSchedule()

            LoadSchedule()
        End If

EndIt:
        CleanupDT(DT)
    End Sub

    Private Sub ImportBut_Click(sender As Object, e As EventArgs) Handles ImportBut.Click
        If ScheduleGrid.Rows.Count > 0 Then
            ' The warning is only shown when there is something to lose; the replacement happens
            ' when the chosen vehicle comes back through MyEvent's Vehicle case.
            If YesNo("NOTE - Importing a schedule will delete the existing one. " & vbCrLf & vbCrLf & "Are you sure you want to do this?", "Delete schedule for import?") = False Then
                Exit Sub
            End If
        End If

        'Get vehicle to import from
        SetCurrentClient(0)
        ' The filter limits the choice to fleet vehicles.
        DoPicklist(PicklistModule.PickMode.PM_Vehicles, False, "Fleet = True", FormID, 0, "", 0, False, False, False, Nothing)
    End Sub

    Private Sub ScheduleGrid_Click(sender As Object, e As EventArgs) Handles ScheduleGrid.Click

    End Sub

    Private Sub ScheduleGrid_CellClick(sender As Object, e As iGridLib.iGCellClickEventArgs) Handles ScheduleGrid.CellClick
        If e.ColIndex = Col_Check Then
            ' Only unlinked rows can be ticked, which matches the rows that SetSchedule gives a
            ' check box.
            If ValidID(GetInteger(ScheduleGrid.CellValues(ScheduleGrid.CurRow.Index, Col_JID))) = False Then
                Call Grid_CheckClick(ScheduleGrid, e.RowIndex, e.ColIndex)
            End If
        End If
    End Sub

    Private Sub ScheduleGrid_CellDoubleClick(sender As Object, e As iGridLib.iGCellDoubleClickEventArgs) Handles ScheduleGrid.CellDoubleClick
        DoEdit()
    End Sub

    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        ' Closes without saving, so any grid edits are dropped.
        Me.Close()
    End Sub
End Class
