' Lets the user accept, reject or dismiss an incoming booking request. The request's source is
' chosen by which ID field holds a valid value: CommID is checked first, then EEID, and otherwise
' the request is treated as a remote booking keyed by BookingID. Accepting opens a new booking
' details form, or a job card for an estimate, prefilled from this form's fields. For remote
' requests, the client and vehicle are first matched or created in the database. EEID and remote
' outcomes are reported back with MyGetURL, and the Private and Business check boxes are kept
' mutually exclusive so the client fields shown match the client kind.
Imports System.Web
Imports Automation.Glob

Public Class RemoteBookingForm
    Private Sub RemoteBookingForm_Load(sender As Object, e As EventArgs) Handles Me.Load
    End Sub

    ''' <summary>
    ''' The order of checks matters: a valid CommID wins even when EEID is also set, so only one
    ''' accept path ever runs.
    ''' </summary>
    Private Sub AcceptBut_Click(sender As Object, e As EventArgs) Handles AcceptBut.Click
        If ValidID(CommID.Text) Then
            AcceptMyACBooking()
        ElseIf ValidID(EEID.Text) Then
            If YesNo("Have you contacted this client to confirm the booking?", "Client contacted?") = True Then
                AcceptBookingResponse()
            End If
        Else
            ' OrElse short-circuits, so an estimate skips the client-contacted prompt and only
            ' plain bookings must be confirmed.
            If Estimate.Checked = True OrElse YesNo("Have you contacted this client to confirm the booking?", "Client contacted?") = True Then
                AcceptRemoteBooking()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Marks the comm as received before opening the booking, so the comm stays marked even if the
    ''' booking form does not come back as a BookingDetailsForm. A zero first argument is passed, as
    ''' in every call here that opens a new record.
    ''' </summary>
    Private Sub AcceptMyACBooking()
        MyAC_CommReceived(GetInteger(CommID.Text))
        Dim booking As Form = GetFormRefFromID(DoBookingDetails(0, GetInteger(MyAC_ClientID.Text), GetInteger(MyAC_VehicleID.Text), "Booking", GetInteger(MyAC_ServiceID.Text), 0))
        ' Me.Close sits inside this check, so if the cast fails this form stays open with its
        ' entries intact.
        If TypeOf booking Is BookingDetailsForm Then ' Should always be
            Dim BookingDetails As BookingDetailsForm = DirectCast(booking, BookingDetailsForm)
            BookingDetails.WorkDone.Text = WorkDone.Text
            BookingDetails.StartDate.Text = StartDate.Text
            BookingDetails.StartTime.Text = StartTime.Text
            BookingDetails.EndDate.Text = EndDate.Text
            BookingDetails.EndTime.Text = EndTime.Text
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Instead of notifying a server, opens a prefilled message addressed to the person linked to
    ''' the client, and the user sends it from there.
    ''' </summary>
    Private Sub RejectMyACBooking()
        MyAC_CommReceived(GetInteger(CommID.Text))
        Dim msg As Form = GetFormRefFromID(DoMyACMessageDetails(0, MyAC_GetPersonID(GetInteger(MyAC_ClientID.Text)), 0, "Booking rejected", 0))
        If TypeOf msg Is MyACMessageForm Then
            ' For example, Make "Ford", Model "Focus" and Registration "ABC123" give "...for your
            ' Ford Focus registration ABC123 for " followed by the requested start date and time.
            CType(msg, MyACMessageForm).Body.Text = "You requested a booking for your " & Make.Text & " " & Model.Text & " registration " & Registration.Text & " for " & StartDate.Text & " " & StartTime.Text & ". Unfortunately we are unable accept this booking."
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Follows the same steps as AcceptMyACBooking but uses the EE_ ID fields. The received notice
    ''' is sent only after the booking form has been opened and filled.
    ''' </summary>
    Private Sub AcceptBookingResponse()
        Dim booking As Form = GetFormRefFromID(DoBookingDetails(0, GetInteger(EE_ClientID.Text), GetInteger(EE_VehicleID.Text), "Booking", GetInteger(EE_ServiceID.Text), 0))
        If TypeOf booking Is BookingDetailsForm Then ' Should always be
            Dim BookingDetails As BookingDetailsForm = DirectCast(booking, BookingDetailsForm)
            BookingDetails.WorkDone.Text = WorkDone.Text
            BookingDetails.StartDate.Text = StartDate.Text
            BookingDetails.StartTime.Text = StartTime.Text
            BookingDetails.EndDate.Text = EndDate.Text
            BookingDetails.EndTime.Text = EndTime.Text
            BookingResponseReceived()
            Me.Close()
        End If
    End Sub

    ''' <summary>
    ''' Accept and reject both call this, and the request carries no status, only the org,
    ''' URL-encoded site and EEID values.
    ''' </summary>
    Private Sub BookingResponseReceived()
        MyGetURL("https://www.remotebookings.example/ee/received.asp?OrgID=" & GetOrgID("") & "&SiteID=" & HttpUtility.UrlEncode(SiteID) & "&EEID=" & EEID.Text)
    End Sub

    ''' <summary>
    ''' Runs in this order: look up the vehicle by registration, find or create the client and
    ''' vehicle, resolve the service, then open the booking or estimate. It then posts an Accepted
    ''' status with a timestamp and closes this form. That status is sent even if the follow-on form
    ''' fails its type check. The only early exit is the client-mismatch warning.
    ''' </summary>
    Private Sub AcceptRemoteBooking()
        Dim dtVehicle As DataTable = Nothing
        Dim rs As New MyRSClass
        Dim SQL As String
        Dim AddAsWorkDone As Boolean
        Dim bookingType As String = "Booking"

        ' bookingType sets both the warning wording and which follow-on form is opened.
        If Estimate.Checked = True Then bookingType = "Estimate"

        Dim clientid As Integer = 0
        Dim vehicleid As Integer = 0
        SQL = "Select VehicleID,ClientID from Vehicles WHERE Registration = " & CreateMySQLQueryString(Registration.Text)
        ' Only the first matching row is used if several vehicles share a registration.
        If MySQLQuickQuery(SQL, dtVehicle, False) = True Then
            vehicleid = dtVehicle.Rows(0).Item("VehicleID")
            clientid = dtVehicle.Rows(0).Item("ClientID")
            SQL = "Select ClientCompany from Clients WHERE ClientID = " & clientid
            If MySQLQuickQuery(SQL, dtVehicle, False) = True Then
                ' When the user declines, the sub exits before any form opens or status is posted,
                ' so the request stays open to retry or reject.
                If dtVehicle.Rows(0).Item("ClientCompany") <> ClientCompany.Text Then
                    If YesNo("NOTE - The vehicle in this " & bookingType & " is already in your database. However, the client it is attached to does not appear to match this booking." & vbCrLf & vbCrLf & "Do you wish to continue?", "Warning") = False Then
                        Exit Sub
                    End If
                End If
            End If

        Else ' Create client & vehicle
            ' See if client already exists
            SQL = "Select * FROM Clients WHERE ClientCompany = " & CreateMySQLQueryString(ClientCompany.Text) & " AND FirstName = " & CreateMySQLQueryString(FirstName.Text) & " AND Private = " & IsPrivate.Checked & " AND Business = " & IsBusiness.Checked
            ' A match needs the same company text, first name and both Private and Business flags,
            ' and only the first matching row is taken. If the user declines, clientid stays 0 and
            ' a new client is created below.
            If rs.DoQuery(SQL, "Clients", "ClientID", False, True, False) = True Then
                If YesNo("There is already a client record in your database matching these details. Do you want to use this existing client?", "Use existing client?") = True Then
                    clientid = rs.DT.Rows(0).Item("ClientID")
                    ' Only non-empty fields overwrite the stored ones, so blank inputs never erase
                    ' existing contact details; the name and type flags are left as stored.
                    rs.Edit()
                    If WorkPhone.Text <> "" Then rs("WorkPhone") = WorkPhone.Text
                    If HomePhone.Text <> "" Then rs("HomePhone") = HomePhone.Text
                    If Mobile.Text <> "" Then rs("Mobile") = Mobile.Text
                    If Address.Text <> "" Then rs("Address") = Address.Text
                    If Suburb.Text <> "" Then rs("Suburb") = Suburb.Text
                    If State.Text <> "" Then rs("State") = State.Text
                    If PostCode.Text <> "" Then rs("PostCode") = PostCode.Text
                    If Email.Text <> "" Then rs("Email") = Email.Text
                    rs.Update(False, "n/a")
                End If
            End If
            ' clientid is still 0 here when no client matched or the user chose not to reuse one.
            If ValidID(clientid) = False Then
                rs.DoQuery("Clients", "", "", False, True, False)
                rs.AddNew()
                rs("ClientCompany") = ClientCompany.Text
                rs("FullClientCompany") = ClientCompany.Text
                rs("Private") = IsPrivate.Checked
                rs("Business") = IsBusiness.Checked
                rs("Gender") = Gender.Text
                rs("FirstName") = FirstName.Text
                rs("CompanyContact") = CompanyContact.Text
                rs("WorkPhone") = WorkPhone.Text
                rs("HomePhone") = HomePhone.Text
                rs("Mobile") = Mobile.Text
                rs("Address") = Address.Text
                rs("Suburb") = Suburb.Text
                rs("State") = State.Text
                rs("PostCode") = PostCode.Text
                rs("UseAddress") = True
                rs("Created") = GetMyDateFromDate(Now)

                rs("Email") = Email.Text
                rs.Update(False, "n/a")
                ' The new key is read after Update so the vehicle below can be linked to this
                ' client.
                clientid = rs.ID
            End If
            ' A vehicle is always added in this branch, because it only runs when no vehicle with
            ' this registration was found.
            rs.DoQuery("Vehicles", "", "", False, True, False)
            rs.AddNew()
            rs("Registration") = Registration.Text
            rs("Make") = Make.Text
            rs("Model") = Model.Text
            rs("Year") = Year.Text
            rs("Type") = Type.Text
            rs("ClientID") = clientid
            rs.Update(False, "n/a")
            vehicleid = rs.ID
        End If

        ' Check for the service / not service token and check if the services is in the database
        SQL = "Select ServiceID FROM Services WHERE Service = " & CreateMySQLQueryString(Service.Text)
        Dim serviceid As Integer
        ' An unknown service falls back to LabourServiceID, and the service text is then prepended
        ' to the work done so it is not lost. For example, "Brake check" not in Services gives
        ' WorkDone "Brake check", a line break, then the original notes.
        If MySQLQuickQuery(SQL, dtVehicle, False) = True Then
            serviceid = dtVehicle.Rows(0).Item("ServiceID")
            AddAsWorkDone = True
        Else
            serviceid = LabourServiceID
            AddAsWorkDone = False
        End If

        ' Both objects are released here, after their last use, before the follow-on forms open.
        CleanupMyRS(rs)
        CleanupDT(dtVehicle)

        ' Create the booking / estimate
        If bookingType = "Booking" Then
            ' The resolved serviceid is passed in directly. The booking is not saved here; per the
            ' note below, it is saved when its form closes.
            Dim booking As Form = GetFormRefFromID(DoBookingDetails(0, clientid, vehicleid, "Booking", serviceid, 0))
            If TypeOf booking Is BookingDetailsForm Then ' Should always be
                Dim BookingDetails As BookingDetailsForm = DirectCast(booking, BookingDetailsForm)
                If AddAsWorkDone = True Then
                    BookingDetails.WorkDone.Text = WorkDone.Text
                Else
                    BookingDetails.WorkDone.Text = Service.Text & vbCrLf & WorkDone.Text
                End If
                BookingDetails.StartDate.Text = StartDate.Text
                BookingDetails.StartTime.Text = StartTime.Text
                BookingDetails.EndDate.Text = EndDate.Text
                BookingDetails.EndTime.Text = EndTime.Text
                ' Booking will get saved when it's closed
            End If
        End If

        If bookingType = "Estimate" Then
            ' The estimate's job card receives the service through AddServiceToJobCard rather than
            ' as an argument to the form.
            Dim job As MyBaseFormClass = GetFormRefFromID(DoJobCard(0, "NewEstimate", clientid, vehicleid, True))
            If TypeOf job Is JobCardForm Then
                With CType(job, JobCardForm)
                    .AddServiceToJobCard(serviceid, -1, False, 0, False)
                    If AddAsWorkDone = True Then
                        .WorkDone.Text = WorkDone.Text
                    Else
                        .WorkDone.Text = Service.Text & vbCrLf & WorkDone.Text
                    End If
                    ' Job will get saved when it's closed
                End With
            End If
        End If

        ' Update central
        MyGetURL("https://www.remotebookings.example/central/bookingstatus.asp?BookingID=" & BookingID.Text & "&Status=Accepted&TimeStamp=" & HttpUtility.UrlEncode(Now.ToString("yyyy-MM-dd hh:mmtt")))

        ' Close the remote booking form
        Me.Close()
    End Sub

    ''' <summary>
    ''' Unchecking Private while Business is also unchecked re-checks Business, so one box is always
    ''' ticked. Clearing IsBusiness here fires its handler, which does nothing because Private is
    ''' already checked. For private clients CCLabel reads "Surname", so ClientCompany holds the
    ''' surname.
    ''' </summary>
    Private Sub IsPrivate_CheckedChanged(sender As Object, e As EventArgs) Handles IsPrivate.CheckedChanged
        If IsPrivate.Checked = True Then
            IsBusiness.Checked = False
            ContactLabel.Visible = False
            CompanyContact.Text = ""
            CompanyContact.Visible = False
            GenderLabel.Visible = True
            Gender.Visible = True
            FirstNameLabel.Visible = True
            FirstName.Visible = True
            CCLabel.Text = "Surname"
        ElseIf IsBusiness.Checked = False Then
            IsBusiness.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the Private handler, and also clears Gender and FirstName so they are not saved for
    ''' a business.
    ''' </summary>
    Private Sub IsBusiness_CheckedChanged(sender As Object, e As EventArgs) Handles IsBusiness.CheckedChanged
        If IsBusiness.Checked = True Then
            IsPrivate.Checked = False
            ContactLabel.Visible = True
            CompanyContact.Visible = True
            GenderLabel.Visible = False
            Gender.Visible = False
            Gender.Text = ""
            FirstNameLabel.Visible = False
            FirstName.Visible = False
            FirstName.Text = ""
            CCLabel.Text = "Company name"
        ElseIf IsPrivate.Checked = False Then
            IsPrivate.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' The CommID path asks for no confirmation, and Me.Close at the end runs for that path even if
    ''' the message form was not opened. The EEID path sends the same received notice as accepting.
    ''' Remote requests post a Rejected status with a 12-hour timestamp that includes an AM/PM
    ''' marker.
    ''' </summary>
    Private Sub RejectBut_Click(sender As Object, e As EventArgs) Handles RejectBut.Click
        If ValidID(CommID.Text) Then
            RejectMyACBooking()
        ElseIf ValidID(EEID.Text) Then
            If YesNo("Have you contacted the client to REJECT this booking?", "Reject booking?") = False Then Exit Sub
            BookingResponseReceived()
        Else
            Dim bookingType As String = "booking"
            If Estimate.Checked = True Then bookingType = "estimate"
            If YesNo("Are you sure you want to REJECT this remote " & bookingType & "?", "Reject " & bookingType & "?") = False Then Exit Sub
            ' Update central
            MyGetURL("https://www.remotebookings.example/central/bookingstatus.asp?BookingID=" & BookingID.Text & "&Status=Rejected&TimeStamp=" & HttpUtility.UrlEncode(Format(Now, "yyyy-MM-dd hh:mmtt")))
        End If
        ' Close the remote booking form
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closes without updating any record or notifying anyone, so the request can be handled later.
    ''' </summary>
    Private Sub DismissBut_Click(sender As Object, e As EventArgs) Handles DismissBut.Click
        Me.Close()
    End Sub
End Class
