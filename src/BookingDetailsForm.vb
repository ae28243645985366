Imports TenTec.Windows.iGridLib

''' <summary>
''' The booking editor (PM_Bookings). A booking is a Jobs row of type "Booking" with a client, a
''' vehicle and a period, and its services are JobItems service lines; DoForm loads the row and
''' UpdateForm saves it, the grid is saved by UpdateBookingServices, and the diary is told.
''' </summary>
Public Class BookingDetailsForm
    Inherits MyBaseFormClass

    Private Sub BookingDetailsForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CalendarActivate(Me)
        TimePickerActivate(Me)
    End Sub

    Public Overrides Sub PrepMe()
        SetupServiceGrid()
        If ValidID(JobID.Text) Then
            LoadServices()
        Else
            ' A new booking takes its period from the diary that opened it and the service its
            ' caller asked for.
            DefaultDates(Me)
            AddServiceToBookingForm_2(Me, GetInteger(AddServiceID.Text))
        End If
        AddServiceBut.Enabled = Not KeepsLines()
        RemoveServiceBut.Enabled = Not KeepsLines()
    End Sub

    ''' <summary>
    ''' Runs on every activation: the client and vehicle may have been edited in their own windows
    ''' meanwhile.
    ''' </summary>
    Public Sub SpecialActivate()
        DoSpecials(Me)
    End Sub

    ''' <summary>
    ''' The job card has just made this booking from an estimate. Its lines came from the estimate
    ''' but it has no period yet, so the default times are filled in and the start date is next.
    ''' </summary>
    Public Sub FreshConversion()
        If StartDate.Text = "" Then DefaultDates(Me)
        MyControlFocus(StartDate)
    End Sub

    ''' <summary>
    ''' A plain booking's lines are its booked services, rewritten from the grid on save. A booking
    ''' converted from an estimate, or another job opened here, keeps its lines (parts included):
    ''' only their estimates are saved, and services are not added or removed.
    ''' </summary>
    Private Function KeepsLines() As Boolean
        Return JobType.Text <> "Booking" OrElse ValidID(Converted.Text)
    End Function

    Private Sub SetupServiceGrid()
        SetupGridFromArray(ServiceGrid, New String() {"_ServiceID", "Service", "Est. hours"})
        ServiceGrid.Cols(1).CellStyle.ReadOnly = iGBool.True
        ServiceGrid.Cols(2).CellStyle.ValueType = GetType(Double)
    End Sub

    Private Sub LoadServices()
        Dim dt As DataTable = Nothing
        ServiceGrid.Rows.Clear()
        If MySQLQuickQuery("Select Services.ServiceID,Service,Est FROM JobItems INNER JOIN Services ON JobItems.ServiceID = Services.ServiceID WHERE JobItems.PartID = 0 AND JobItems.JobID = @JobID ORDER BY Sequence", dt, False,
                           New Dictionary(Of String, Object) From {{"@JobID", GetInteger(JobID.Text)}}) Then
            For i As Integer = 0 To dt.Rows.Count - 1
                ServiceGrid.Rows.Add()
                ServiceGrid.CellValues(i, 0) = dt.Rows(i)("ServiceID")
                ServiceGrid.CellValues(i, 1) = dt.Rows(i)("Service")
                ServiceGrid.CellValues(i, 2) = GetDouble(dt.Rows(i)("Est"))
            Next
        End If
        CleanupDT(dt)
        ServiceGrid.Footer.Cells(0, 2).AggregateFunction = iGAggregateFunction.Sum
    End Sub

    Public Overrides Sub MyEvent(what As String, id As Object)
        Select Case what
            Case "Client"
                Dim cid As Integer = GetInteger(id)
                If ValidID(cid) AndAlso cid <> GetInteger(ClientID.Text) Then
                    ClientID.Text = cid.ToString
                    ' The vehicle chosen before belongs to the previous client.
                    VehicleID.Text = "0"
                End If
                DoSpecials(Me)
            Case "Vehicle"
                Dim vid As Integer = GetInteger(id)
                If ValidID(vid) Then
                    VehicleID.Text = vid.ToString
                    ' The booking is for the vehicle's owner.
                    Dim dt As DataTable = Nothing
                    If MySQLQuickQuery("Select ClientID FROM Vehicles WHERE VehicleID = @VehicleID", dt, False,
                                       New Dictionary(Of String, Object) From {{"@VehicleID", vid}}) Then
                        ClientID.Text = GetInteger(dt.Rows(0)("ClientID")).ToString
                    End If
                    CleanupDT(dt)
                End If
                DoSpecials(Me)
            Case "Services"
                If TypeOf id Is List(Of Integer) Then
                    For Each sid As Integer In DirectCast(id, List(Of Integer))
                        AddServiceToBookingForm_2(Me, sid)
                    Next
                    HaveGridChanges = True
                End If
            Case "Work Done Items"
                If TypeOf id Is List(Of Integer) Then
                    InsertRTFItems(WorkDone, DirectCast(id, List(Of Integer)), "Work Done")
                End If
        End Select
    End Sub

    Private Sub ChooseClientBut_Click(sender As Object, e As EventArgs) Handles ChooseClientBut.Click
        DoPicklist(PickMode.PM_Clients, False, "", FormID, GetInteger(ClientID.Text), "", 0, False, False, False, Nothing)
    End Sub

    Private Sub ChooseVehicleBut_Click(sender As Object, e As EventArgs) Handles ChooseVehicleBut.Click
        ' With a client chosen, only that client's vehicles are offered; the list's New gives the
        ' new vehicle to that client.
        SetCurrentClient(GetInteger(ClientID.Text))
        If ValidID(ClientID.Text) Then
            DoPicklist(PickMode.PM_Vehicles, False, "ClientID = " & GetInteger(ClientID.Text), FormID, GetInteger(VehicleID.Text), "", 0, False, False, False, Nothing)
        Else
            DoPicklist(PickMode.PM_Vehicles, False, "", FormID, GetInteger(VehicleID.Text), "", 0, False, False, False, Nothing)
        End If
    End Sub

    Private Sub StartDateBut_Click(sender As Object, e As EventArgs) Handles StartDateBut.Click
        CalendarSelector(Me, StartDate)
    End Sub

    Private Sub EndDateBut_Click(sender As Object, e As EventArgs) Handles EndDateBut.Click
        CalendarSelector(Me, EndDate)
    End Sub

    Private Sub StartTimeBut_Click(sender As Object, e As EventArgs) Handles StartTimeBut.Click
        TimePicker(Me, StartTime)
    End Sub

    Private Sub EndTimeBut_Click(sender As Object, e As EventArgs) Handles EndTimeBut.Click
        TimePicker(Me, EndTime)
    End Sub

    Private Sub AddServiceBut_Click(sender As Object, e As EventArgs) Handles AddServiceBut.Click
        DoPicklist(PickMode.PM_Services, True, "", FormID, 0, "", 0, False, False, False, Nothing)
    End Sub

    Private Sub RemoveServiceBut_Click(sender As Object, e As EventArgs) Handles RemoveServiceBut.Click
        If ServiceGrid.CurRow Is Nothing Then Exit Sub
        ServiceGrid.Rows.RemoveAt(ServiceGrid.CurRow.Index)
        HaveGridChanges = True
    End Sub

    Private Sub ServiceGrid_AfterCommitEdit(sender As Object, e As iGAfterCommitEditEventArgs) Handles ServiceGrid.AfterCommitEdit
        HaveGridChanges = True
    End Sub

    Private Sub WorkBut_Click(sender As Object, e As EventArgs) Handles WorkBut.Click
        DoPicklist(PickMode.PM_WorkDone, True, "", FormID, 0, "", 0, False, False, False, Nothing)
    End Sub

    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        Me.Close()
    End Sub

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        If SaveBooking() Then FinishForm(Me, "Booking Update", GetInteger(JobID.Text))
    End Sub

    Private Sub PrintBut_Click(sender As Object, e As EventArgs) Handles PrintBut.Click
        ' The booking sheet is read from the database, so the booking is saved first.
        If SaveBooking() Then
            FormMessage(FormID, "Booking Update", GetInteger(JobID.Text))
            BookPrintOptions(FormID, GetInteger(JobID.Text))
        End If
    End Sub

    ''' <summary>
    ''' The diary shows only bookings with a client, a vehicle and a valid period, so these are
    ''' required. A new booking also warns of another booking for the vehicle in that period.
    ''' </summary>
    Private Function SaveBooking() As Boolean
        If Not ValidID(ClientID.Text) Then
            MyMsgBox("Please select a client.", "Automation", False, "")
            Return False
        End If
        If Not ValidID(VehicleID.Text) Then
            MyMsgBox("Please select a vehicle.", "Automation", False, "")
            Return False
        End If
        If Not CheckDateTime(Me) Then Return False
        If Not ValidID(JobID.Text) AndAlso HaveExistingBooking(GetInteger(VehicleID.Text), GetMyDateFromString(StartDate.Text), GetMyDateFromString(EndDate.Text)) Then Return False

        If Not UpdateForm(Me, False, False) Then Return False
        If KeepsLines() Then
            UpdateJobBookingServicesEst(Me, GetInteger(JobID.Text))
        Else
            UpdateBookingServices(Me, GetInteger(JobID.Text))
        End If
        SaveOriginalValues()
        Return True
    End Function

End Class
