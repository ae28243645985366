''' <summary>
''' Issues the roadside assistance recorded for a vehicle (its RSANumber, RSAFromDate and RSAToDate,
''' which job close keeps through UpdateVehicleRSA) as job close does: the certificate printed by
''' DoRSAIssueReport, emailed by DoRSAEmail, sent by DoRSASMS or notified by MyAC_CheckRSA. The
''' certificate is drawn through the vehicle's latest job for this client.
''' </summary>
Public Class RSAIssueForm
    Inherits MyBaseFormClass

    Public ClientID As Integer
    Public VehicleID As Integer
    Private JobID As Integer
    Private ClientCompany As String = ""
    Private Email As String = ""
    Private Mobile As String = ""

    Public Overrides Sub PrepMe()
        Dim dt As DataTable = Nothing
        JobID = 0
        If MySQLQuickQuery("Select JobID,ClientCompany,FirstName,Email,Mobile,Registration,Make,Model,RSANumber,RSAFromDate,RSAToDate FROM (Jobs INNER JOIN Vehicles ON Jobs.VehicleID = Vehicles.VehicleID) INNER JOIN Clients ON Jobs.ClientID = Clients.ClientID WHERE Jobs.VehicleID = @VehicleID AND Jobs.ClientID = @ClientID ORDER BY JobID DESC LIMIT 1", dt, False,
                           New Dictionary(Of String, Object) From {{"@VehicleID", VehicleID}, {"@ClientID", ClientID}}) Then
            With dt.Rows(0)
                JobID = GetInteger(.Item("JobID"))
                ClientCompany = .Item("ClientCompany").ToString
                Email = .Item("Email").ToString
                Mobile = .Item("Mobile").ToString
                ClientText.Text = GetClientName(dt.Rows(0))
                VehicleText.Text = .Item("Registration").ToString & " " & .Item("Make").ToString & " " & .Item("Model").ToString
                RSANumber.Text = .Item("RSANumber").ToString
                RSAFromDate.Text = GetDateStringFromMyDate(GetInteger(.Item("RSAFromDate")))
                RSAToDate.Text = GetDateStringFromMyDate(GetInteger(.Item("RSAToDate")))
            End With
        End If
        CleanupDT(dt)

        RSAPrint.Checked = True
        RSAEmail.Enabled = Email <> ""
        RSASMS.Enabled = Mobile <> ""
        RSAMyAC.Enabled = ValidID(MyAC_GetPersonID(ClientID))
    End Sub

    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        Me.Close()
    End Sub

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        If Not ValidID(JobID) Then
            MyMsgBox("This vehicle has no job history.")
            Exit Sub
        End If
        If RSAPrint.Checked Then
            DoRSAIssueReport(JobID, "", True, True)
        End If
        If RSAEmail.Checked Then
            DoRSAEmail(JobID, ClientID, ClientCompany, Email, "")
        End If
        If RSASMS.Checked Then
            DoRSASMS(JobID, ClientID, VehicleID, ClientCompany, RSANumber.Text, RSAToDate.Text, Mobile)
        End If
        ' Asked for here, so it is sent again even if this vehicle's RSA was notified before.
        If RSAMyAC.Checked Then
            MyAC_CheckRSA(ClientID, JobID, VehicleID, True)
        End If
        Me.Close()
    End Sub

End Class
