''' <summary>
''' Edits one loan-car booking: a client, a loan vehicle, an optional driver of that client, start
''' and end date/time, and start and end odometer readings. PrepMe and the MyEvent callbacks from
''' picklists fill the fields, while FormReady stops the change handlers from reacting during those
''' programmatic updates. Saving runs LoanOK first, then writes the form, then raises the vehicle's
''' stored odometer from the end reading. Returned, EndOdo and AutoReturn interact: a failed attempt
''' to tick Returned arms AutoReturn, so typing a higher end reading ticks it automatically.
''' </summary>
Public Class LoanCarForm
  Public AutoReturn As Boolean

  Public Overrides Sub PrepMe()
    ' Handlers test FormReady, so they ignore the field changes made while loading.
    FormReady = False
    LoadDrivers()
    ' A loan without a valid ID is new, so it starts with no driver and default dates.
    If Not ValidID(LoanID.Text) Then
      DriverID.Text = ""
      DefaultDates(Me, 0)
    End If
    ShowOdo()
    ShowMakeModel()
    FormReady = True
  End Sub

  Public Overrides Sub MyEvent(what As String, id As Object)
    Select Case what
      ' Drivers are reloaded because the driver list depends on the client, and a stored driver
      ' from another client gets cleared.
      Case "Client"
        Dim i As Integer = GetInteger(id)
        If ValidID(i) Then ClientID.Text = i
        DoSpecials(Me)
        ShowMakeModel()
        LoadDrivers()
      Case "Loan Car"
        Dim i As Integer = GetInteger(id)
        If ValidID(i) Then
          ' A different vehicle makes any end reading and return flag meaningless, so both are
          ' reset.
          VehicleID.Text = i
          EndOdo.Text = ""
          Returned.Checked = False
        End If
        DoSpecials(Me)
        ShowOdo()
        ShowMakeModel()
      Case "Driver Update"
        LoadDrivers()
    End Select
  End Sub

  Private Sub ChooseClientBut_Click(sender As Object, e As EventArgs) Handles ChooseClientBut.Click
    DoPicklist(PickMode.PM_Clients, False, "", FormID, GetInteger(ClientID.Text), "", 0, False, False, False, Nothing)
  End Sub

  Private Sub ChooseVehicleBut_Click(sender As Object, e As EventArgs) Handles ChooseVehicleBut.Click
    DoPicklist(PickMode.PM_LoanCarDetails, False, "", FormID, GetInteger(VehicleID.Text), "", 0, False, False, False, Nothing)
  End Sub

  Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
    Me.Close()
  End Sub

  Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
    If LoanOK() Then
      ' Order matters: validation passes before saving, the odometer update runs only after a
      ' successful save, and the vehicle picklist is marked stale so it shows the new reading.
      If UpdateForm(Me, False, False) Then
        UpdateLoanOdo()
        PickListIsOld(PickMode.PM_LoanCarDetails)
        SaveOriginalValues()
        FinishForm(Me, "", 0)
      End If
    End If
  End Sub

  Private Sub ContractBut_Click(sender As Object, e As EventArgs) Handles ContractBut.Click
    If LoanOK() Then
      ' The loan is saved before the contract is produced, so the contract uses the stored values.
      If UpdateForm(Me, False, False) Then
        UpdateLoanOdo()
        DoLoanContract(GetInteger(LoanID.Text))
      End If
    End If
  End Sub

  Private Sub DriverCombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles DriverCombo.SelectedIndexChanged
    If DriverCombo.SelectedIndex >= 0 Then
      ' The blank first item carries 0, so choosing it writes 0 as the driver.
      DriverID.Text = CType(DriverCombo.Items(DriverCombo.SelectedIndex), MyComboItem).IntValue
    End If
  End Sub

  Private Sub LoanCarForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    CalendarActivate(Me)
    TimePickerActivate(Me)
  End Sub

  Private Sub EndOdo_TextChanged(sender As Object, e As EventArgs) Handles EndOdo.TextChanged
    If FormReady AndAlso AutoReturn Then
      ' Clearing FormReady stops Returned_CheckedChanged from prompting or clearing EndOdo when
      ' Returned is set here.
      FormReady = False
      If GetInteger(EndOdo.Text) > GetInteger(StartOdo.Text) Then Returned.Checked = True Else Returned.Checked = False
      FormReady = True
    End If
  End Sub

  Private Function LoanOK() As Boolean
    If Not ValidID(ClientID.Text) Then
      MyMsgBox("Please select a client.", "Automation", False, "")
      LoanOK = False
    ElseIf Not ValidID(VehicleID.Text) Then
      MyMsgBox("Please select a loan car.", "Automation", False, "")
      LoanOK = False
    ElseIf GetMyDateFromString(StartDate.Text) = 0 Or GetMyDateFromString(EndDate.Text) = 0 Then
      MyMsgBox("Please select a valid start and end date.", "Automation", False, "")
      LoanOK = False
    ElseIf GetMyTimeFromString(StartTime.Text) = -1 Or GetMyTimeFromString(EndTime.Text) = -1 Then
      MyMsgBox("Please select a valid start and end time.", "Automation", False, "")
      LoanOK = False
    ElseIf GetInteger(StartOdo.Text) < 0 Or GetInteger(EndOdo.Text) < 0 Then
      MyMsgBox("Odometer readings cannot be negative.", "Automation", False, "")
      LoanOK = False
    ElseIf GetInteger(EndOdo.Text) > 0 And GetInteger(EndOdo.Text) < GetInteger(StartOdo.Text) Then
      MyMsgBox("Ending odometer cannot be lower than starting odometer.", "Automation", False, "")
      LoanOK = False
    Else
      ' Date and time merge into one sortable number, for example date 45000 and time 30 give
      ' 4500030, which orders correctly while time values stay below 100.
      Dim dt1 As Integer = GetMyDateFromString(StartDate.Text) * 100 + GetMyTimeFromString(StartTime.Text)
      Dim dt2 As Integer = GetMyDateFromString(EndDate.Text) * 100 + GetMyTimeFromString(EndTime.Text)
      If dt2 <= dt1 Then
        MyMsgBox("Ending date & time must fall after start date & time.", "Automation", False, "")
        LoanOK = False
      Else
        ' Ranges overlap when the new end is after an existing start and the new start is before
        ' that existing end, so back-to-back loans sharing an instant pass; the loan's own row is
        ' excluded by LoanID.
        Dim bOverlap As Boolean = MySQLCheckQuery("Select * from Loans WHERE LoanID <> " & GetInteger(LoanID.Text) _
       & " AND VehicleID = " & GetInteger(VehicleID.Text) & " AND (" & dt2 & " > (StartDate * 100 + StartTime) AND " & dt1 & " < (EndDate * 100 + EndTime))", False)
        If bOverlap Then
          MyMsgBox("There is an overlapping loan car allocation for this loan car.", "Automation", False, "")
          LoanOK = False
        Else
          LoanOK = True
        End If
      End If
    End If
  End Function

  Private Sub UpdateLoanOdo()
    Dim i As Integer = GetInteger(EndOdo.Text)
    ' The "Odometer < i" condition means the stored reading only ever rises, and a blank or zero
    ' end reading skips the update.
    If i > 0 Then MySQLExecute("UPDATE Vehicles SET Odometer = " & i & " WHERE VehicleID = " & GetInteger(VehicleID.Text) & " AND Odometer < " & i, False, "", False)
  End Sub

  Private Sub StartTimeBut_Click(sender As Object, e As EventArgs) Handles StartTimeBut.Click
    TimePicker(Me, StartTime)
  End Sub
  Private Sub EndTimeBut_Click(sender As Object, e As EventArgs) Handles EndTimeBut.Click
    TimePicker(Me, EndTime)
  End Sub


  Private Sub StartDateBut_Click(sender As Object, e As EventArgs) Handles StartDateBut.Click
    CalendarSelector(Me, Me.StartDate)
  End Sub
  Private Sub EndDateBut_Click(sender As Object, e As EventArgs) Handles EndDateBut.Click
    CalendarSelector(Me, Me.EndDate)
  End Sub


  Private Sub Returned_CheckedChanged(sender As Object, e As EventArgs) Handles Returned.CheckedChanged
    If FormReady Then
      If Returned.Checked Then
        ' On user checking the return check, if there is no end odo then prompt for end odo and make it current
        If GetInteger(EndOdo.Text) <= GetInteger(StartOdo.Text) Then
          MyMsgBox("Please enter the current odometer reading for the loan car.", "Automation", False, "")
          ' Unticking here runs this handler again with FormReady still set, which takes the Else
          ' branch and clears EndOdo.
          Returned.Checked = False
          MyControlFocus(EndOdo)
          ' Arms EndOdo_TextChanged to tick Returned once a reading above the start is typed.
          Me.AutoReturn = True
        End If
      Else
        EndOdo.Text = ""
      End If
    End If
  End Sub


  Private Sub StartDate_TextChanged(sender As Object, e As EventArgs) Handles StartDate.TextChanged
    ' Any nonzero parsed start date is copied to the end date, so single-day loans need one entry.
    If GetMyDateFromString(StartDate.Text) Then EndDate.Text = StartDate.Text
  End Sub

  Private Sub ShowMakeModel()
    MakeModelLabel.Text = Make.Text & " " & Model.Text
  End Sub

  Public Sub SetDateTime(sd As String, st As String, ed As String, et As String)
    StartDate.Text = sd
    StartTime.Text = st
    EndDate.Text = ed
    EndTime.Text = et
  End Sub

  Private Sub ShowOdo()
    If ValidID(VehicleID.Text) Then
      If Not Returned.Checked Then
        ' A returned loan keeps its recorded start reading instead of taking the vehicle's current
        ' odometer.
        If Not Odometer.Text = "" Then StartOdo.Text = Odometer.Text
      End If
    End If
  End Sub

  Public Sub LoadDrivers()
    Dim rs As DataTable = Nothing
    DriverCombo.Items.Clear()
    ' The blank entry with value 0 lets the loan have no driver.
    DriverCombo.Items.Add((New MyComboItem("", 0)))
    If ValidID(GetInteger(ClientID.Text)) Then
      If MySQLQuickQuery("Select * from Drivers WHERE ClientID = " & GetInteger(ClientID.Text) & " ORDER BY DriverName", rs, False) Then
        For i As Integer = 0 To rs.Rows.Count - 1
          With rs.Rows(i)
            Dim txt As String = CType(.Item("DriverName"), String)
            If .Item("LicenseNumber") <> "" Then txt &= " Lic#" & .Item("LicenseNumber")
            DriverCombo.Items.Add((New MyComboItem(txt, .Item("DriverID"))))
          End With
        Next
      End If
      CleanupDT(rs)
      ' Runs only when a client is set, so with no client the combo holds just the blank entry.
      ShowDriver()
    End If
  End Sub

  Private Sub ShowDriver()
    If ValidID(DriverID.Text) Then
      ' A driver ID not found among this client's drivers is dropped rather than left pointing to
      ' another client's driver.
      If Not FindComboNumberValue(DriverCombo, GetInteger(DriverID.Text)) Then
        DriverCombo.SelectedIndex = -1
        DriverID.Text = ""
      End If
    End If
  End Sub

  Private Sub StartOdo_TextChanged(sender As Object, e As EventArgs) Handles StartOdo.TextChanged

  End Sub
End Class
