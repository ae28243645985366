' Handles the vehicle form's history transfer, reminders, fleet schedule, RSA, and job and SMS
' grid actions, each opening another form or helper with this vehicle's IDs. Most actions first
' check that VehicleID, and ClientID where needed, holds a valid ID, and stop silently if not.
' ServiceScheduleBut saves the form first. VehicleUpdated then reports odometer and engine hour
' changes and resets the saved baselines, and the schedule opens last.
Imports System.Runtime.CompilerServices
Imports Automation.Glob
Imports TenTec.Windows.iGridLib

Partial Public Class VehicleDetailsForm
    Inherits MyBaseFormClass

    Private Sub ChangeHistButClick()
        Dim RS As DataTable = Nothing
        Dim UnpaidStr As String = ""

        ' Transfer is only possible for a saved vehicle. Both queries read a True result as rows
        ' found; the first one finds non-estimate jobs whose Paid differs from JobTotalInc.
        If ValidID(VehicleID.Text) Then
            If MySQLQuickQuery("Select JobID FROM Jobs WHERE VehicleID = " & GetInteger(VehicleID.Text) & " AND JobType <> 'Estimate' AND Paid <> JobTotalInc", RS, False) Then
                For I As Integer = 0 To RS.Rows.Count - 1
                    ' Builds a comma-separated list, so jobs 12 and 15 give "12, 15". Any such row
                    ' blocks the transfer.
                    If UnpaidStr <> "" Then UnpaidStr &= ", "
                    UnpaidStr &= RS.Rows(I)("JobID").ToString
                Next I

                MyMsgBox("The following jobs in this vehicle's history still have outstanding amounts:" & vbCrLf & vbCrLf & UnpaidStr & vbCrLf & vbCrLf & "The history cannot be transferred until all outstanding amounts have been paid.")
                Exit Sub
            End If

            CleanupDT(RS)
            ' A vehicle with no jobs has nothing to transfer, so the transfer form opens only when
            ' at least one job exists.
            If Not MySQLQuickQuery("Select JobID FROM Jobs WHERE VehicleID = " & GetInteger(VehicleID.Text), RS, False) Then
                CleanupDT(RS)
                MyMsgBox("This vehicle has no job history.")
                Exit Sub
            End If

            CleanupDT(RS)

            Dim NewForm As New HistTransForm() With {.DependencyID = FormID, .OrigVehicleID = GetInteger(VehicleID.Text)}
            MyShowForm(NewForm)
        End If
    End Sub

    Private Sub ServiceRemindersBut_Click(sender As Object, e As EventArgs) Handles ServiceRemindersBut.Click
        ' If either ID is invalid, nothing happens.
        If (Not ValidID(ClientID.Text)) Or (Not ValidID(VehicleID.Text)) Then Exit Sub
        DoServiceReminders(0, GetInteger(ClientID.Text), GetInteger(VehicleID.Text))
    End Sub

    Private Sub Fleet_CheckedChanged(sender As Object, e As EventArgs) Handles Fleet.CheckedChanged
        ' Changes made while Fleet is disabled are ignored, so the button state and start odometer
        ' are left as they are.
        If Not Fleet.Enabled Then Exit Sub
        ServiceScheduleBut.Enabled = Fleet.Checked
        ' Checking Me.Visible means the current odometer is copied only for changes made while the
        ' form is showing.
        If Fleet.Checked And Me.Visible Then FleetStartOdo.Text = Odometer.Text
    End Sub

    Private Sub ServiceScheduleBut_Click(sender As Object, e As EventArgs) Handles ServiceScheduleBut.Click
        If VehicleOK() Then
            ' The vehicle is saved before changes are reported and the schedule opens, so the
            ' schedule works on stored values. A failed check or save stops here.
            If UpdateForm(Me) Then
                VehicleUpdated()
                DoServiceSchedule(FormID, GetInteger(VehicleID.Text))
            End If
        End If
    End Sub

    Private Sub VehicleUpdated()
        ' Compares with the value held since the last save. For example, StartingOdo 120000 and
        ' Odometer 120500 reports 120500 and makes it the new baseline, so a later save with no
        ' change reports nothing. Non-numeric text is skipped.
        If IsNumeric(Odometer.Text) And (GetInteger(Odometer.Text) <> StartingOdo) Then
            VehicleOdometerUpdated(GetInteger(VehicleID.Text), GetInteger(Odometer.Text))
            StartingOdo = GetInteger(Odometer.Text)
        End If
        If IsNumeric(EngineHours.Text) And (GetInteger(EngineHours.Text) <> StartingEH) Then
            VehicleEHUpdated(GetInteger(VehicleID.Text), GetInteger(EngineHours.Text))
            StartingEH = GetInteger(EngineHours.Text)
        End If

        ' Resets the remembered field values once the changes have been reported.
        SaveOriginalValues()
    End Sub

    Private Sub RSABut_Click(sender As Object, e As EventArgs) Handles RSABut.Click
        ' A date equal to Nothing is the default Date value and counts here as missing. The issue
        ' form opens only when RSANumber is filled and all three dates are non-default.
        If RSANumber.Text <> "" And GetMyDateFromString(RSAFirstDate.Text) <> Nothing And GetMyDateFromString(RSAFromDate.Text) <> Nothing And GetMyDateFromString(RSAToDate.Text) <> Nothing Then
            Dim Irf As RSAIssueForm = New RSAIssueForm() With {.DependencyID = FormID, .VehicleID = GetInteger(VehicleID.Text), .ClientID = GetInteger(ClientID.Text)}
            ' PrepMe runs before the form is shown.
            Irf.PrepMe()
            MyShowForm(Irf)
        Else
            MyMsgBox("Invalid RSA details. This vehicle does not appear to have been issued with RSA.")
        End If
    End Sub

    Private Sub JobGrid_CellDoubleClick(sender As Object, e As iGCellDoubleClickEventArgs) Handles JobGrid.CellDoubleClick
        If (JobGrid.CurRow Is Nothing) Then Exit Sub
        ' Column 0 of the job grid holds the job ID passed to DoJobCard.
        DoJobCard(GetInteger(JobGrid.CellValues(JobGrid.CurRow.Index, 0)))
    End Sub

    Dim mt As Boolean

    Private Sub NewOwnerBut_Click(sender As Object, e As EventArgs) Handles NewOwnerBut.Click
        ' The flag drops a repeat click while the picklist call is still running.
        If mt = True Then Exit Sub
        mt = True
        DoPicklist(PickMode.PM_Clients, False, "", FormID, 0, "", 0, False, False, False, Nothing)
        mt = False
    End Sub

    Private Sub DriverSMSGrid_Click(sender As Object, e As EventArgs) Handles DriverSMSGrid.Click
    End Sub

    Private Sub DriverSMSGrid_CellDoubleClick(sender As Object, e As iGCellDoubleClickEventArgs) Handles DriverSMSGrid.CellDoubleClick
        If (DriverSMSGrid.CurRow Is Nothing) Then Exit Sub
        ' Column 2 holds the message text. An empty cell becomes an empty string, and nothing is
        ' shown.
        Dim Message As String = CStr(DriverSMSGrid.CellValues(DriverSMSGrid.CurRow.Index, 2))
        If Message <> "" Then MyMsgBox(Message, "Driver SMS")
    End Sub
End Class
