Imports MySql.Data.MySqlClient

''' <summary>
''' Job-closing form. PrepMe builds a summary in ReportList and stages a first batch of SQL.
''' OKBut_Click, or AKF, calls FinaliseJobClose, which saves the job inside a transaction and then
''' applies a second batch of follow-up SQL. JCF_CloseJob is a shorter close path with no prompts.
''' MyEvent reacts to the labour allocation, service reminder, receipt and client windows opened
''' from here, and DoAutoPhase chains those windows together.
''' </summary>
Public Class JobCloseForm
    ''' <summary>
    ''' Automation phase. 0 means off. 1 means armed by PrepMe, when Glob.JobCloseAuto is set and
    ''' Glob.IntCheckInProgress is not. 2 means SpecialActivate has opened labour allocation.
    ''' MyEvent then opens service reminders when allocation finishes, and sets the phase back to 0
    ''' when the chain ends.
    ''' </summary>
    Private DoAutoPhase As Integer
    ''' <summary>
    ''' Service reminder IDs that ConvertReminders marks Converted when the job closes.
    ''' BuildReminderConversions fills this list, DoQuietReminder removes reminders it has just
    ''' written, and a "Service Reminders Update" event empties it.
    ''' </summary>
    Private Convert As New Generic.List(Of Integer)
    ''' <summary>
    ''' Name of the step FinaliseJobClose is on. CheckJCOp puts it in its message. It is empty
    ''' outside a close.
    ''' </summary>
    Private CurrentClose As String

    ''' <summary>
    ''' Reset by PrepMe, and set True only when PrepMe's staged batch returns -1 from MySQLExecute.
    ''' </summary>
    Public HaveProblem As Boolean = False

    ''' <summary>
    ''' Handles notifications from other windows. Each case acts only when the id belongs to this
    ''' form's job, vehicle or client, so events for other records are ignored.
    ''' </summary>
    Public Overrides Sub MyEvent(what As String, id As Object)
        Dim queryDt As DataTable = Nothing

        Select Case what
            Case "Labour Allocation Update", "Labour Allocation Cancel"
                ' Labour allocation events are matched by job ID. Both Update and Cancel continue
                ' the automation chain, but only Update is logged.
                If GetInteger(id) = GetInteger(JobID.Text) Then
                    If what = "Labour Allocation Update" Then AddJCItem("Labour allocated.")
                    ' In phase 2 the reminder window is opened next if ReminderBut is enabled.
                    ' Otherwise the chain stops here.
                    If DoAutoPhase = 2 Then
                        If ReminderBut.Enabled Then
                            ReminderBut.PerformClick()
                        Else
                            DoAutoPhase = 0
                        End If
                    End If
                End If
            Case "Service Reminders Update", "Service Reminders Cancel"
                ' Reminder events are matched by vehicle ID, not job ID.
                If GetInteger(id) = GetInteger(VehicleID.Text) Then
                    If what = "Service Reminders Update" Then
                        AddJCItem("Service reminders updated.")
                        ' After the user has edited reminders directly, nothing is left queued for
                        ' conversion at close.
                        ClearConvert()
                    End If
                    ' The reminder window is the last step of the automation chain, so either
                    ' outcome ends it.
                    If DoAutoPhase = 2 Then DoAutoPhase = 0
                End If
            Case "Receipt Update"
                ' The payment is looked up to find its job. Rows(0) is read whenever the query
                ' reports success, and the amount is logged only when that job is this one.
                If MySQLQuickQuery("Select JobID,PaymentAmount from Payments WHERE PaymentID = " & GetInteger(id), queryDt, False) Then
                    If queryDt.Rows(0).Item("JobID") = GetInteger(JobID.Text) Then
                        Dim PaymentAmount = CDec(queryDt.Rows(0).Item("PaymentAmount"))
                        AddJCItem("Payment made - amount: " & FormatCurrency(PaymentAmount))
                    End If
                End If
                CleanupDT(queryDt)
            ' A client chosen for this form. Picking the current client again does nothing.
            Case "Client"
                Dim NewClientID = GetInteger(id)
                Dim OldClientID = GetInteger(ClientID.Text)
                Dim currentJobID = GetInteger(JobID.Text)
                If NewClientID <> OldClientID Then
                    If YesNo("Are you sure you want to charge this job to " & GetClient(NewClientID) & "?",
                             "Charge to different client?") Then
                        ' JobID is cleared while a new close form is opened for the same job, with
                        ' the new ClientID and OrigClientID passed in. If that call does not
                        ' return a JobCloseForm, the ID is restored and this form stays open.
                        JobID.Text = ""
                        If TypeOf GetFormRefFromID(DoForm(PicklistModule.PickMode.PM_JobClose, currentJobID,
                                                          {"ClientID", NewClientID, "OrigClientID",
                                                           OldClientID}, 0)) Is JobCloseForm Then
                            ' The current values are recorded as the originals before this form
                            ' closes, the same step OKBut_Click takes before finishing.
                            SaveOriginalValues()
                            Me.Close()
                        Else
                            JobID.Text = currentJobID.ToString
                            MyMsgBox("Unable to charge job to client.", "Automation", False, "")
                        End If
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Returns True only while the "Closing job" operation is running; CheckJCOp shows the user a
    ''' message first.
    ''' </summary>
    Public Overrides Function ExtraCancelReason() As Boolean
        Return CheckJCOp()
    End Function

    Private Sub ClearConvert()
        Convert.Clear()
    End Sub

    Private Sub GotConvert(id As Integer)
        Convert.Add(id)
    End Sub

    ''' <summary>
    ''' List.Remove drops only the first matching entry and does nothing if the ID is absent.
    ''' </summary>
    Private Sub NoConvert(id As Integer)
        Convert.Remove(id)
    End Sub

    Private Sub JobCloseForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        CalendarActivate(Me)

    End Sub

    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Stores each print option as "1" or "0" in the Print section. This runs only after a
    ''' successful close, from OKBut_Click.
    ''' </summary>
    Private Sub SaveJCSettings()
        SetIniVal("Print", "JobPrintInvoice", If(PrintInvoice.Checked, "1", "0"))
        SetIniVal("Print", "JobEmailInvoice", If(EmailInvoice.Checked, "1", "0"))
        SetIniVal("Print", "JobPrintAttachments", If(PrintAttachments.Checked, "1", "0"))
        SetIniVal("Print", "JobHideFixedPriceParts", If(HideFP.Checked, "1", "0"))
    End Sub

    Private Sub LoadJCSettings()
        ' Any stored value whose GetInteger result is not 1 leaves the box unchecked. Setting
        ' EmailInvoice here also fires EmailInvoice_CheckedChanged.
        PrintInvoice.Checked = GetInteger(GetIniVal("Print", "JobPrintInvoice")) = 1
        EmailInvoice.Checked = GetInteger(GetIniVal("Print", "JobEmailInvoice")) = 1
        PrintAttachments.Checked = GetInteger(GetIniVal("Print", "JobPrintAttachments")) = 1
        HideFP.Checked = GetInteger(GetIniVal("Print", "JobHideFixedPriceParts")) = 1

    End Sub

    ''' <summary>
    ''' Prepares the form each time it is shown. Loyalty points and default labour actuals are
    ''' staged into ApplySQL and run together near the end. Report items are added in this order:
    ''' loyalty, RSA, balance, then reminders. FormReady stays False until everything is done.
    ''' </summary>
    Public Overrides Sub PrepMe()
        Dim ApplySQL As String = ""

        FormReady = False
        HaveProblem = False

        WaitOn()

        ' A job charged here from another client's close window is handed that client as OrigClientID.
        If Not ValidID(OrigClientID.Text) Then OrigClientID.Text = ClientID.Text
        ClientCompany.Text = GetClient(GetInteger(ClientID.Text))
        CCEmail.Text = GetCCEmail(GetInteger(ClientID.Text))

        ReportList.Items.Clear()
        ' Defaults to today in dd/MM/yy. FinaliseJobClose compares ClosedDate against this same
        ' format.
        ClosedDate.Text = Date.Now.ToString("dd/MM/yy")

        ' BuildReminderConversions must run before DoQuietReminder, because DoQuietReminder
        ' removes the reminders it rewrites from the Convert list.
        DoLoyalty(ApplySQL)
        DoRSA()
        BuildReminderConversions()
        DoBalance()

        ' DoDefaultActual stages labour actuals from clock records into the same batch as the
        ' loyalty points.
        DoDefaultActual(ApplySQL)

        LoadJCSettings()

        ' Emailing the invoice is possible only when the client has an email address.
        EmailInvoice.Enabled = If(Email.Text = "", False, True)

        If JobType.Text = "Credit" Then
            InvoiceFrame.Text = "Credit Memo"
            PrintAttachments.Enabled = False
        Else
            InvoiceFrame.Text = "Invoice"
            ' Attachments can be printed only when DoCheckLists returns True for this job. Credit
            ' memos never include them.
            PrintAttachments.Enabled = DoCheckLists(GetInteger(JobID.Text))
        End If

        If PrintAttachments.Enabled = False Then PrintAttachments.Checked = False

        ' For other organisations the flag is hidden and also unchecked, so it never carries a
        ' value into the save.
        If Glob.Organisation = "Zalveno" Then
            FleetFlag.Visible = True
        Else
            FleetFlag.Visible = False
            FleetFlag.Checked = False
        End If

        ' Cash, Charge and Credit jobs get no service reminders. For other types, DoQuietReminder
        ' writes follow-on reminders immediately.
        If JobType.Text = "Cash" Or JobType.Text = "Charge" Or JobType.Text = "Credit" Then
            ReminderBut.Enabled = False
        Else
            ReminderBut.Enabled = True
        End If

        If ReminderBut.Enabled Then DoQuietReminder()

        If Glob.JobCloseAuto And Not Glob.IntCheckInProgress Then
            DoAutoPhase = 1
        Else
            DoAutoPhase = 0
        End If

        UserID.Text = Glob.CurrentUserID.ToString

        ' The staged loyalty and labour SQL runs once here. A result of -1 from MySQLExecute sets
        ' HaveProblem.
        If ApplySQL <> "" Then If MySQLExecute(ApplySQL, False, "Job close", False) = -1 Then HaveProblem = True

        WaitOff()

        FormReady = True

    End Sub

    Private Sub AddJCItem(what As String)
        ReportList.Items.Add(what)
    End Sub

    ''' <summary>
    ''' Works out loyalty points per service line (PartID = 0). It runs only when loyalty tracking
    ''' is on, the job is not Cash or Charge, and the job ID is valid. Points.Text always ends up
    ''' holding the total, and 0 when nothing applies. FinaliseJobClose later adds that total to the
    ''' client.
    ''' </summary>
    Public Sub DoLoyalty(ByRef ApplySQL As String)
        Dim Actual As Integer
        Dim LTrigger As Boolean
        Dim queryDt As DataTable = Nothing
        Dim TotalPoints As Integer = 0

        If Glob.TrackLoyalty = True And JobType.Text <> "Cash" And JobType.Text <> "Charge" And ValidID(JobID.Text) Then
            ' The client has not started the programme yet. It starts only if some service line on
            ' this job has LoyaltyTrigger = 1.
            If Not IsDate(LoyaltyStarted.Text) Then
                LTrigger = False
                If MySQLCheckQuery("SELECT LoyaltyTrigger from Services,JobItems WHERE JobItems.JobID = " & JobID.Text & " AND Services.ServiceID = JobItems.ServiceID And JobItems.PartID = 0 AND LoyaltyTrigger = 1", False) Then
                    LTrigger = True
                End If
                If LTrigger Then
                    LoyaltyStarted.Text = Date.Now.ToString("dd/MM/yy")
                    AddJCItem("Loyalty Programme started.")
                End If
            Else
                ' Once the programme has started, every qualifying job earns or spends points.
                LTrigger = True
            End If
            If LTrigger Then
                If MySQLQuickQuery("SELECT JobItemID,UseLoyalty,PointCost,TotalInc,PointsPerDollar,Service from JobItems INNER JOIN Services ON JobItems.ServiceID = Services.ServiceID WHERE JobID = " & JobID.Text & " AND JobItems.PartID = 0", queryDt, False) Then
                    For j = 0 To queryDt.Rows.Count - 1
                        With queryDt.Rows(j)
                            Actual = 0
                            ' A line paid with loyalty spends PointCost, as a negative value. Any
                            ' other line earns TotalInc × PointsPerDollar. For example, 120.00 at
                            ' 2 points per dollar earns 240. Assigning to an Integer rounds
                            ' fractions, with halves going to the even number.
                            If GetBoolean(.Item("UseLoyalty")) Then
                                Actual = -.Item("PointCost")
                            Else
                                Actual = .Item("TotalInc") * .Item("PointsPerDollar")
                            End If
                            If Actual < 0 Then
                                AddJCItem(.Item("Service") & " costs " & Actual & " Loyalty Points.")
                            End If
                            If Actual > 0 Then
                                AddJCItem(.Item("Service") & " earns " & Actual & " Loyalty Points.")
                            End If
                            TotalPoints += Actual
                            ' Each line's Points is overwritten, zero included, so reopening the
                            ' form recalculates rather than adds.
                            AddToBatchSQL("UPDATE JobItems SET Points = " & Actual & " WHERE JobItemID = " & .Item("JobItemID"), ApplySQL, False, False)
                        End With
                    Next
                End If
                CleanupDT(queryDt)
                If TotalPoints <> 0 Then
                    AddJCItem("Total Loyalty Points from this job: " & TotalPoints)
                End If
            End If
        End If
        Points.Text = TotalPoints
    End Sub

    ''' <summary>
    ''' Sets up roadside assistance (RSA) cover. It applies only when RSA tracking is on, the job is
    ''' not Cash or Charge, and the vehicle and job IDs are valid. RSA.Checked becomes True only if
    ''' some service line has RSATrigger = 1.
    ''' </summary>
    Public Sub DoRSA()
        Dim queryDt As DataTable = Nothing

        RSA.Checked = False

        Dim Months As Integer = 0
        If Glob.TrackRSA = True And JobType.Text <> "Cash" And JobType.Text <> "Charge" And ValidID(VehicleID.Text) And ValidID(JobID.Text) Then
            ' The number of months starts at 6, but is replaced by the first row's RSAIssueMonths
            ' whenever a triggering service exists.
            Months = 6
            RSAMonths.Text = Months.ToString
            ' The query sorts by RSAIssueMonths in descending order, so Rows(0) holds the largest
            ' value. Triggers of 12 and 24 months give 24.
            If MySQLQuickQuery("SELECT RSAIssueMonths FROM Services,JobItems WHERE JobID = " & GetInteger(JobID.Text) & " AND Services.ServiceID = JobItems.ServiceID AND JobItems.PartID = 0 AND RSATrigger = 1 ORDER BY RSAIssueMonths DESC", queryDt, False) Then
                Months = GetInteger(queryDt.Rows(0).Item("RSAIssueMonths"))
                RSAMonths.Text = Months.ToString
                RSA.Checked = True
            End If
            CleanupDT(queryDt)

            If RSA.Checked Then
                If Not IsDate(RSAFirstDate.Text) Then
                    AddJCItem("RSA Started for " & Registration.Text & " (" & Months & " months).")
                    ' RSAFirstDate is set only on the vehicle's first RSA. Later jobs log an
                    ' update instead.
                    RSAFirstDate.Text = Date.Now.ToString("dd/MM/yy")
                Else
                    AddJCItem("RSA updated for " & Registration.Text & " (" & Months & " months).")
                End If

                RSAFromDate.Text = Date.Now.ToString("dd/MM/yy")
                ' The cover runs from today for the chosen number of months. DateAdd moves an
                ' end-of-month date back to the last valid day, so 31 Jan plus one month gives the
                ' end of February.
                RSAToDate.Text = DateAdd(Microsoft.VisualBasic.DateInterval.Month, Months, Date.Now).ToString("dd/MM/yy")

                ' An existing RSA number is kept. A new one is built from the site ID and the
                ' vehicle ID.
                If RSANumber.Text = "" Then
                    RSANumber.Text = Glob.SiteID & "/" & VehicleID.Text
                End If
            End If
        End If

        ' All delivery choices are cleared on each preparation. Email and SMS are enabled only
        ' when there is an address or mobile number, and MyAC is ticked by default when PersonID
        ' is valid.
        RSAPrint.Checked = False
        RSAEmail.Checked = False
        RSASMS.Checked = False
        RSAMyAC.Checked = False

        If RSA.Checked Then
            RSAFrame.Visible = True
            RSAEmail.Enabled = If(Email.Text = "", False, True)
            RSASMS.Enabled = If(Mobile.Text = "", False, True)
            RSAMyAC.Enabled = If(ValidID(PersonID.Text), True, False)
            If RSAMyAC.Enabled Then RSAMyAC.Checked = True
        Else
            RSAFrame.Visible = False
            ' When there is no RSA, the frame is hidden and the form shrinks by the frame's
            ' height.
            Me.Height -= RSAFrame.Height
        End If
    End Sub

    ''' <summary>
    ''' Runs after the job has been committed. For each non-labour service line on the job, it
    ''' replaces the MakeModelParts entries for this vehicle's make/model with the parts used under
    ''' that service here. Parts with zero quantity, Buy-In parts and Rebuild parts are left out.
    ''' </summary>
    Public Sub DoLearning(ByRef ApplySQL As String)
        Dim queryDt As DataTable = Nothing
        Dim itemsDt As DataTable = Nothing

        Dim currentJobID As Integer = GetInteger(JobID.Text)
        Dim currentVehicleID As Integer = GetInteger(VehicleID.Text)

        If Glob.UseLearning = True And JobType.Text <> "Cash" And JobType.Text <> "Charge" And
           ValidID(currentVehicleID) And ValidID(currentJobID) Then
            If MySQLQuickQuery("SELECT MakeModelID from Vehicles WHERE VehicleID = " & currentVehicleID, queryDt, False) Then
                ' MakeModelID is read before queryDt is reused for the service query.
                Dim MakeModelID As Integer = queryDt.Rows(0).Item("MakeModelID")
                If ValidID(MakeModelID) Then
                    If MySQLQuickQuery("SELECT ServiceID FROM JobItems WHERE JobID = " & currentJobID &
                                       " AND PartID = 0 AND ServiceID <> " & Glob.LabourServiceID, queryDt, False) Then
                        For i = 0 To queryDt.Rows.Count - 1
                            With queryDt.Rows(i)
                                ' The DELETE is staged before the INSERTs for the same service, so
                                ' the stored list ends up as exactly this job's parts.
                                AddToBatchSQL("DELETE FROM MakeModelParts WHERE ServiceID = " & .Item("ServiceID") &
                                              " AND MakeModelID = " & MakeModelID, ApplySQL, False, False)
                                If MySQLQuickQuery("SELECT JobItems.PartID,PartType,JobItems.Qty FROM JobItems INNER JOIN Parts ON JobItems.PartID = Parts.PartID WHERE JobID = " &
                                                   currentJobID & " AND ServiceID = " & .Item("ServiceID") &
                                                   " AND JobItems.PartID <> 0 AND JobItems.Qty <> 0 AND PartType <> 'Buy-In' AND PartType <> 'Rebuild'",
                                                   itemsDt, False) Then
                                    For j = 0 To itemsDt.Rows.Count - 1
                                        With itemsDt.Rows(j)
                                            AddToBatchSQL(
                                                "INSERT Into MakeModelParts (MakeModelID,ServiceID,PartID,Quantity) VALUES (" &
                                                MakeModelID & "," & queryDt.Rows(i).Item("ServiceID") & "," & .Item("PartID") & "," &
                                                .Item("Qty") & ")", ApplySQL, False, False)
                                        End With
                                    Next
                                End If
                            End With
                        Next
                    End If
                End If
            End If
        End If

        CleanupDT(queryDt)
        CleanupDT(itemsDt)
    End Sub

    ''' <summary>
    ''' Queues one reminder per distinct service on the job, part lines included: the earliest
    ''' unconverted reminder for the same client, vehicle and service. Cash, Charge and Credit jobs,
    ''' or any invalid ID, leave the list empty.
    ''' </summary>
    Private Sub BuildReminderConversions()
        Dim queryDt As DataTable = Nothing
        Dim remDt As DataTable = Nothing

        ClearConvert()

        If JobType.Text <> "Cash" And JobType.Text <> "Charge" And JobType.Text <> "Credit" And ValidID(ClientID.Text) And
           ValidID(VehicleID.Text) And ValidID(JobID.Text) Then
            If MySQLQuickQuery("Select DISTINCT ServiceID FROM JobItems WHERE JobID = " & JobID.Text, queryDt, False) Then
                For i = 0 To queryDt.Rows.Count - 1
                    With queryDt.Rows(i)
                        If MySQLQuickQuery("SELECT ServiceReminderID FROM ServiceReminders WHERE ServiceID = " &
                                           .Item("ServiceID") & " AND Converted = False AND ClientID = " & ClientID.Text &
                                           " AND VehicleID = " & VehicleID.Text & " ORDER BY DateOn ASC LIMIT 1",
                                           remDt, False) Then
                            GotConvert(remDt.Rows(0).Item("ServiceReminderID"))
                        End If
                    End With
                Next
            End If
            CleanupDT(queryDt)
        End If
    End Sub

    ''' <summary>
    ''' Adds one UPDATE per queued ID. An empty list adds nothing to the batch.
    ''' </summary>
    Private Sub ConvertReminders(ByRef ApplySQL As String)
        For Each remID In Convert
            AddToBatchSQL("UPDATE ServiceReminders SET Converted = TRUE WHERE ServiceReminderID = " & remID.ToString,
                          ApplySQL, False, False)
        Next
    End Sub

    ''' <summary>
    ''' Logs the job type and the client balance before and after the job. CurrentBalance is negated
    ''' to get the opening figure. For example, CurrentBalance -50 and JobTotalInc 200 on an Invoice
    ''' give 50 + 200 = 250. On a Credit job the total counts as -200, giving -150.
    ''' </summary>
    Public Sub DoBalance()
        Dim OldBalance, NewBalance As Decimal
        Select Case JobType.Text
            Case "Cash"
                AddJCItem("Cash Sale")
            Case "Charge"
                AddJCItem("Charge Invoice")
            Case "Vehicle"
                AddJCItem("Vehicle Invoice")
            Case "Invoice"
                AddJCItem("Standard Invoice")
        End Select
        OldBalance = -GetCurrency(CurrentBalance.Text)
        AddJCItem("Client Balance before job: " & FormatCurrency(OldBalance))
        NewBalance = GetCurrency(JobTotalInc.Text)
        If JobType.Text = "Credit" Then
            NewBalance = -NewBalance
        End If
        AddJCItem("Job Retail: " & FormatCurrency(NewBalance))
        NewBalance += OldBalance
        AddJCItem("Client Balance after job: " & FormatCurrency(NewBalance))
        ' A credit limit that is not numeric, or is zero, turns the check off. Otherwise the user
        ' is warned when the new balance is above the limit.
        If IsNumeric(CreditLimit.Text) Then
            If GetCurrency(CreditLimit.Text) <> 0 Then
                If NewBalance > GetCurrency(CreditLimit.Text) Then
                    MyMsgBox("WARNING - This client has exceeded their credit limit of " & CreditLimit.Text, "Automation", False, "")
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' This handler also fires when code sets the box. Ticking it is undone when OkToEmail refuses
    ''' the address.
    ''' </summary>
    Private Sub EmailInvoice_CheckedChanged(sender As Object, e As EventArgs) Handles EmailInvoice.CheckedChanged
        If EmailInvoice.Checked Then
            If Not OkToEmail("client", "Invoice", Email.Text, False) Then
                EmailInvoice.Checked = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves only from phase 1 to phase 2 and opens labour allocation. The later steps are driven
    ''' by MyEvent.
    ''' </summary>
    Public Sub SpecialActivate()
        If DoAutoPhase = 1 Then
            DoAutoPhase = 2
            AllocationBut.PerformClick()
        End If
    End Sub


    ''' <summary>
    ''' Settings are saved, and the form finished, only when the close succeeds. On failure the form
    ''' stays open.
    ''' </summary>
    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        If FinaliseJobClose() Then
            SaveJCSettings()
            SaveOriginalValues()
            FinishForm(Me, "", 0)
        End If
    End Sub

    ''' <summary>
    ''' Checks the email and date inputs, then runs the "Closing job" operation. The form is saved
    ''' and TransactionJob runs inside one transaction. After the commit, follow-up SQL runs as one
    ''' batch, followed by printing, messaging and bookkeeping steps. Returns True only when that
    ''' batch is applied and every step after it completes. A failed print, email or SMS is logged
    ''' without changing the result.
    ''' </summary>
    Private Function FinaliseJobClose() As Boolean
        Dim ApplySQL As String = ""
        Dim currentJobID, currentVehicleID, currentClientID As Integer
        Dim OK As Boolean = False

        CurrentClose = ""

        ClosedTime.Text = Date.Now.ToString("dd MMM yyyy HH:mm:ss")

        Dim PrimaryEmail As String = ""
        Dim SecondaryEmail As String = ""
        Dim CCAddress As String = ""
        ' Email addresses are confirmed before anything is written. An empty primary address
        ' aborts the close.
        If EmailInvoice.Checked = True Then
            Call ConfirmEmailAddresses("Invoice", GetInteger(ClientID.Text), "Client", PrimaryEmail, SecondaryEmail,
                                       CCAddress)
            If PrimaryEmail = "" Then Return False
        End If

        If Not IsDate(ClosedDate.Text) Then
            MyMsgBox("Invalid closing date.", "Automation", False, "")
            Return False
        End If

        ' When the job is being closed again, the user can keep its earlier closing date.
        If IsDate(PrevClosedDate.Text) Then
            If (ClosedDate.Text <> PrevClosedDate.Text) Then
                If YesNo("This job was previously closed on " & PrevClosedDate.Text & vbCrLf & vbCrLf &
                         "Do you wish to retain this closing date?", "Use previous closing date?") Then
                    ClosedDate.Text = PrevClosedDate.Text
                End If
            End If
        End If
        ' This applies only when closing today. The job's end time becomes now if it started
        ' before now, either on an earlier date or earlier today. For example, a start at 9:00
        ' today and a close at 15:30 set the end to 15:30 today.
        If ClosedDate.Text = Date.Now.ToString("dd/MM/yy") Then
            If (GetMyDateFromString(StartDate.Text) < GetMyDateFromDate(Date.Now)) Or (GetMyDateFromString(StartDate.Text) = GetMyDateFromDate(Date.Now) And GetMyTimeFromString(StartTime.Text) < GetMyTimeFromDate(Date.Now)) Then
                EndDate.Text = Date.Now.ToString("dd/MM/yy")
                EndTime.Text = Date.Now.ToString("h:mmtt")
            End If
        End If
        PrevClosedDate.Text = ClosedDate.Text

        SpecialFlag.Text = "0"

        Dim TransFlag As Boolean = False
        ' CheckJCOp looks for this same operation name, which blocks cancelling while the close
        ' runs. If InitOp fails, the function returns before any write.
        Dim result As Boolean = InitOp("Closing job", False, False, False)

        If Not result Then
            Return False
        End If
        OpStatusUpdate("Closing job...", False)
        OpStatusProgressUpdate(1, 5, "")
        ' CurrentClose is updated before each step, so a cancel attempt reports how far the close
        ' has got.
        CurrentClose = "BeginTrans"
        If MyBeginTransaction("FinaliseJobClose", False) Then
            TransFlag = True
            CurrentClose = "UpdateForm"
            If UpdateForm(Me, False, False) Then
                OpStatusProgressUpdate(2, 5, "")
                CurrentClose = "Transaction"
                currentJobID = GetInteger(JobID.Text)
                currentVehicleID = GetInteger(VehicleID.Text)
                currentClientID = GetInteger(ClientID.Text)
                ' The commit happens only when both UpdateForm and TransactionJob succeed.
                ' Otherwise TransFlag stays True and the rollback below undoes the form save.
                If TransactionJob(currentJobID) Then
                    OpStatusProgressUpdate(3, 5, "")
                    CurrentClose = "CommitTrans"
                    MyCommit("FinaliseJobClose")
                    TransFlag = False
                    ApplySQL = ""
                    CurrentClose = "Loyalty"
                    ' Loyalty first
                    If IsNumeric(Points.Text) Then
                        If GetInteger(Points.Text) <> 0 Then
                            If Not IsDate(LoyaltyStarted.Text) Then
                                LoyaltyStarted.Text = Date.Now.ToString("dd/MM/yy")
                            End If
                            ' Adds the job's net points to the client; the figure is negative when
                            ' the job spent more than it earned. LoyaltyStarted is filled in if it
                            ' is still blank.
                            AddToBatchSQL(
                                "UPDATE Clients SET LoyaltyStarted = " & GetMyDateFromString(LoyaltyStarted.Text) &
                                ", LoyaltyPoints = LoyaltyPoints + " & Points.Text & " WHERE ClientID = " &
                                GetInteger(ClientID.Text), ApplySQL, False, False)
                        End If
                    End If
                    CurrentClose = "RSA"
                    If RSA.Checked Then
                        UpdateVehicleRSA(GetInteger(VehicleID.Text), ApplySQL)
                    End If

                    CurrentClose = "Learning"
                    ' These steps are staged into the batch after the commit. If the batch fails,
                    ' the closed job stays saved, but the function returns False.
                    DoLearning(ApplySQL)
                    CurrentClose = "Reminders"
                    ConvertReminders(ApplySQL)
                    CurrentClose = "UpdateLastService"
                    UpdateLastServiceDone(currentVehicleID, ApplySQL)
                    CurrentClose = "UpdateNextService"
                    UpdateNextServiceDue(currentVehicleID, ApplySQL)
                    CurrentClose = "Apply"
                    ' An empty batch counts as success.
                    If ApplySQL = "" OrElse MySQLExecute(ApplySQL, False, "Close job " & currentJobID, False) <> -1 Then
                        OpStatusProgressUpdate(4, 5, "")
                        CurrentClose = "Picklists"
                        PickListIsOld(PickMode.PM_Accounts)
                        PickListIsOld(PickMode.PM_Clients)
                        If ValidID(currentVehicleID) Then PickListIsOld(PickMode.PM_Vehicles)

                        CurrentClose = "Update parts"
                        CalcAllocAvail()
                        CurrentClose = "Print invoice"
                        If PrintInvoice.Checked Then
                            ' Print, email and SMS run inside Try blocks, so an exception is
                            ' logged and the rest of the close continues.
                            Try
                                DoInvoice(currentJobID, "", True, PrintAttachments.Checked, HideFP.Checked, True, Glob.DuplicateInvoices, 0, "", "")
                            Catch ex As Exception
                                HandleException(ex, "while printing invoice", "", "FinaliseJobClose")
                            End Try
                        End If
                        CurrentClose = "Email invoice"
                        If EmailInvoice.Checked Then
                            Try
                                DoEmailInvoice(currentJobID, "Invoice", GetInteger(ClientID.Text), ClientCompany.Text,
                                               PrimaryEmail, SecondaryEmail, HideFP.Checked, PrintAttachments.Checked,
                                               CCAddress)
                            Catch ex As Exception
                                HandleException(ex, "while emailing invoice", "", "FinaliseJobClose")
                            End Try
                        End If
                        CurrentClose = "Job Close SMS"
                        If Glob.SMS And Glob.JCSMS And ValidID(Glob.DSMSID) And ValidID(currentClientID) Then
                            Try
                                JobCloseSMS(currentClientID, currentVehicleID, currentJobID, Glob.DSMSID, True, False)
                            Catch ex As Exception
                                HandleException(ex, "while sending SMS for job close", "", "FinaliseJobClose")
                            End Try
                        End If
                        CurrentClose = "CSS"
                        If Glob.CSSCheck Then
                            HandleCSS(currentJobID)
                        End If
                        CurrentClose = "POS interface"
                        POSInterface(currentJobID)
                        CurrentClose = "Clock off"
                        ' Any clock still running on this job is stopped now.
                        ClockOffTechs(currentJobID)
                        CurrentClose = "Referrals"
                        If ValidID(ReferClientID.Text) Then
                            DoReferral(currentJobID, GetInteger(ReferClientID.Text), GetMyDateFromString(ClosedDate.Text),
                                       GetCurrency(JobTotalInc.Text))
                        End If
                        CurrentClose = "Fresh job"
                        JobIsFresh(currentJobID)
                        CurrentClose = "MyAC"
                        MyAC_JobClosed(GetInteger(ClientID.Text), currentJobID, GetInteger(VehicleID.Text))
                        CurrentClose = "RSA"
                        ' RSA documents are sent last, once for each delivery option the user left
                        ' ticked.
                        If RSA.Checked Then
                            If RSAPrint.Checked Then
                                DoRSAIssueReport(currentJobID, "", True, True)
                            End If
                            If RSAEmail.Checked Then
                                DoRSAEmail(currentJobID, GetInteger(ClientID.Text), ClientCompany.Text, Email.Text, "")
                            End If
                            If RSASMS.Checked Then
                                DoRSASMS(currentJobID, GetInteger(ClientID.Text), GetInteger(VehicleID.Text), ClientCompany.Text,
                                         RSANumber.Text, RSAToDate.Text, Mobile.Text)
                            End If
                            If RSAMyAC.Checked Then
                                MyAC_CheckRSA(GetInteger(ClientID.Text), currentJobID, GetInteger(VehicleID.Text), False)
                            End If
                        End If
                        OK = True
                    End If
                End If
            End If
            ' TransFlag is still True only when UpdateForm or TransactionJob failed, so the
            ' rollback covers exactly those cases.
            If TransFlag Then
                CurrentClose = "Rollback"
                MyRollback("FinaliseJobClose")
                TransFlag = False
            End If
        End If
        CurrentClose = "End"

        ' EndOp is paired with the InitOp that succeeded above.
        If result Then
            EndOp(False)
        End If

        CurrentClose = ""

        Return OK
    End Function

    ''' <summary>
    ''' Sets Jobs.Dumped = 1 straight away, as a single statement and not through a batch.
    ''' </summary>
    Private Sub JobIsFresh(jid As Integer)
        If ValidID(jid) Then
            MySQLExecute("UPDATE Jobs SET Dumped = 1 WHERE JobID = " & jid, False, "", False)
        End If
    End Sub

    ''' <summary>
    ''' Closes every open clock on the job. Each one gets the time as ClockOff and the elapsed
    ''' minutes as CalcTime. For example, a ClockOn at 08:15 stopped at 10:45 gives 150. DateDiff
    ''' "n" counts minute boundaries. The clock picklist is marked stale only when a clock was
    ''' closed.
    ''' </summary>
    Private Sub ClockOffTechs(jid As Integer)
        Dim queryDt As DataTable = Nothing
        Dim ApplySQL As String = ""

        If ValidID(jid) Then
            If MySQLQuickQuery("Select * from Clocks WHERE JobID = " & jid & " AND ClockOff IS NULL",
                               queryDt, False) Then
                For i = 0 To queryDt.Rows.Count - 1
                    With queryDt.Rows(i)
                        Dim clockID As Integer = .Item("ClockID")
                        Dim Curr As Date = Date.Now
                        Dim recordOn As Date = CDate(.Item("ClockOn"))
                        Dim CalcTime As Integer = DateDiff("n", recordOn, Curr)
                        AddToBatchSQL("UPDATE Clocks SET ClockOff = " & Curr.ToString("\'yyyy-MM-dd HH:mm:ss\'") &
                                      ", CalcTime = " & CalcTime & " WHERE ClockID = " & clockID, ApplySQL, False, False)
                    End With
                Next
            End If
            CleanupDT(queryDt)
            If ApplySQL <> "" Then
                MySQLExecute(ApplySQL, False, "Clocking off technicians for job " & jid, False)
                PickListIsOld(PickMode.PM_Clock)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fills in labour actuals, in hours, from clocked time for each employee. For example, 150
    ''' minutes becomes "2.50". An allocation whose Actual is 0 is updated, a non-zero Actual is
    ''' kept, and an employee with no allocation gets a new row. Only the first allocation row for
    ''' each employee is checked.
    ''' </summary>
    Private Sub DoDefaultActual(ByRef ApplySQL As String)
        Dim queryDt As DataTable = Nothing
        Dim itemsDt As DataTable = Nothing
        Dim Actual As Double

        Dim currentJobID As Integer = GetInteger(JobID.Text)

        If ValidID(currentJobID) Then
            If MySQLQuickQuery(
                "Select Sum(CalcTime) as `Mins`,EmployeeID FROM Clocks WHERE JobID = " & currentJobID & " GROUP BY EmployeeID",
                queryDt, False) Then
                For i = 0 To queryDt.Rows.Count - 1
                    With queryDt.Rows(i)
                        ' Open clocks have a NULL CalcTime, which SUM ignores. An employee whose
                        ' clocks are all open gets NULL, and AndAlso stops the comparison with 0
                        ' in that case.
                        If Not IsDBNull(.Item("Mins")) AndAlso .Item("Mins") <> 0 Then
                            Actual = .Item("Mins") / 60
                            If MySQLQuickQuery(
                                "Select LabourAllocationID,Actual FROM LabourAllocations WHERE JobID = " & currentJobID &
                                " AND EmployeeID = " & .Item("EmployeeID"), itemsDt, False) Then
                                With itemsDt.Rows(0)
                                    If .Item("Actual") = 0 Then
                                        AddToBatchSQL("UPDATE LabourAllocations SET Actual = " & Format(Actual, "0.00") &
                                                      " WHERE LabourAllocationID = " & .Item("LabourAllocationID"),
                                                      ApplySQL, False, False)
                                    End If
                                End With
                            Else
                                AddToBatchSQL(
                                    "INSERT INTO LabourAllocations (JobID,EmployeeID,Actual) VALUES (" & currentJobID & "," &
                                    .Item("EmployeeID") & "," & Format(Actual, "0.00") & ")", ApplySQL, False, False)
                            End If
                            CleanupDT(itemsDt)
                        End If
                    End With
                Next
            End If
            CleanupDT(queryDt)
        End If
    End Sub

    ''' <summary>
    ''' Returns False unless the "Closing job" operation is running. In that case it shows the
    ''' current step and returns True.
    ''' </summary>
    Private Function CheckJCOp() As Boolean
        CheckJCOp = False
        If GetCurrentOpName() = "Closing job" Then
            Dim msg As String
            msg = "Job is currently closing"
            If CurrentClose <> "" Then
                msg &= " (status = '" & CurrentClose & "')"
            End If
            msg &= "." & vbCrLf & vbCrLf
            msg &= "Please wait for this process to complete."
            MyMsgBox(msg, "Job closing", False, "")
            Return True
        End If
    End Function


    ''' <summary>
    ''' Writes follow-on service reminders as soon as the form is prepared. For each service line
    ''' with a valid FollowOnServiceID, the reminder is due FollowOnKs past the current odometer and
    ''' FollowOnMonths from today. For example, an odometer of 45000 plus 10000 gives 55000.
    ''' </summary>
    Public Sub DoQuietReminder()
        Dim ApplySQL As String = ""
        Dim NewKs, CurrentKs, Ks, Months, Reminder, ReminderCount As Integer
        Dim queryDt As DataTable = Nothing

        WaitOn()

        Dim currentJobID = GetInteger(JobID.Text)
        Dim currentVehicleID = GetInteger(VehicleID.Text)
        Dim currentClientID = GetInteger(ClientID.Text)


        ' Both early exits call WaitOff to balance the WaitOn above.
        If Not ValidID(currentVehicleID) Then
            WaitOff()
            Exit Sub
        End If

        If Not MySQLQuickQuery("Select Odometer from Vehicles WHERE VehicleID = " & currentVehicleID, queryDt, False) Then
            WaitOff()
            Exit Sub
        End If

        CurrentKs = queryDt.Rows(0).Item("Odometer")
        CleanupDT(queryDt)

        If ValidID(currentJobID) Then

            If MySQLQuickQuery(
                "Select FollowOnServiceID,FollowOnMonths,FollowOnKs from Services,JobItems where JobItems.JobID = " &
                currentJobID & " AND JobItems.ServiceID = Services.ServiceID AND JobItems.PartID = 0", queryDt, False) Then
                For i = 0 To queryDt.Rows.Count - 1
                    With queryDt.Rows(i)
                        Dim serviceID = .Item("FollowOnServiceID")
                        If ValidID(serviceID) Then
                            Ks = .Item("FollowOnKs")
                            NewKs = CurrentKs + Ks
                            Months = .Item("FollowOnMonths")
                            Dim dateOn As Integer = GetMyDateFromDate(DateAdd(Microsoft.VisualBasic.DateInterval.Month,
                                                                              GetDouble(Months), Date.Now))
                            Reminder = UpdateServiceReminder(currentClientID, currentVehicleID, serviceID, Ks, NewKs, Months, dateOn,
                                                             ApplySQL, False)
                            ' A result of 0 or more counts as a reminder. A valid ID is also
                            ' removed from Convert, so the close does not mark that reminder
                            ' converted.
                            If Reminder >= 0 Then
                                ReminderCount += 1
                                If ValidID(Reminder) Then
                                    NoConvert(Reminder)
                                End If
                            End If
                        End If
                    End With
                Next
            End If
            CleanupDT(queryDt)
        End If

        ' This batch is separate from PrepMe's and runs immediately.
        If ApplySQL <> "" Then
            MySQLExecute(ApplySQL, False, "Quiet reminders", False)
        End If
        If ReminderCount > 0 Then
            AddJCItem(ReminderCount & " service reminder(s).")
        End If

        UpdateNextServiceDue(currentVehicleID, "n/a")

        WaitOff()
    End Sub

    Private Sub ChooseClientBut_Click(sender As Object, e As EventArgs) Handles ChooseClientBut.Click
        DoPicklist(PickMode.PM_Clients, False, "", FormID, GetInteger(ClientID.Text), "", 0, False, False, False, Nothing)
    End Sub

    Private Sub ClosedDateBut_Click(sender As Object, e As EventArgs) Handles ClosedDateBut.Click
        CalendarSelector(Me, ClosedDate)
    End Sub

    ''' <summary>
    ''' Clicks are ignored while an earlier allocation call is still running, including clicks from
    ''' SpecialActivate and MyEvent.
    ''' </summary>
    Dim DoingAllocation As Boolean
    Private Sub AllocationBut_Click(sender As Object, e As EventArgs) Handles AllocationBut.Click
        If Not DoingAllocation Then
            DoingAllocation = True
            DoLabourAllocation(GetInteger(JobID.Text), 0)
            DoingAllocation = False
        End If
    End Sub

    Dim DoingReminder As Boolean
    Private Sub ReminderBut_Click(sender As Object, e As EventArgs) Handles ReminderBut.Click
        If Not DoingReminder Then
            DoingReminder = True
            DoServiceReminders(GetInteger(JobID.Text), GetInteger(ClientID.Text),
                               GetInteger(VehicleID.Text))
            DoingReminder = False
        End If
    End Sub

    Dim DoingPayment As Boolean
    Private Sub PaymentBut_Click(sender As Object, e As EventArgs) Handles PaymentBut.Click
        If Not DoingPayment Then
            DoingPayment = True
            PaymentButClick()
            DoingPayment = False
        End If
    End Sub

    ''' <summary>
    ''' If the job already has a payment and the user chooses to edit it, the first payment found is
    ''' opened. Otherwise DoReceipt gets 0, which starts a new payment.
    ''' </summary>
    Private Sub PaymentButClick()
        Dim queryDt As DataTable = Nothing
        Dim existingPaymentID As Integer = 0
        Dim currentJobID As Integer = GetInteger(JobID.Text)
        Dim currentClientID As Integer = GetInteger(ClientID.Text)

        If MySQLQuickQuery("Select PaymentID from Payments WHERE JobID = " & currentJobID, queryDt, False) Then
            If YesNo("A payment has already been made for this job. Do you want to edit this payment?",
                     "Edit Existing Payment?") Then
                existingPaymentID = queryDt.Rows(0).Item("PaymentID")
            End If
        End If
        CleanupDT(queryDt)

        DoReceipt(existingPaymentID, currentClientID, currentJobID)
    End Sub
    ''' <summary>
    ''' Closes the job through the normal OK path with printing and emailing switched off.
    ''' </summary>
    Public Sub AKF()
        PrintInvoice.Checked = False
        EmailInvoice.Checked = False
        OKBut.PerformClick()
    End Sub


    ''' <summary>
    ''' A close with no prompts. It keeps the earlier closing date if there is one, and does no date
    ''' or email checks and no operation tracking. It does the same transaction and follow-up batch
    ''' as FinaliseJobClose, without printing, messaging or clocking off. On success the form
    ''' finishes; otherwise it just closes.
    ''' </summary>
    Public Sub JCF_CloseJob()
        Dim ApplySQL As String
        Dim currentJobID, currentVehicleID, currentClientID As Integer
        Dim TransactionFlag As Boolean
        Dim OK As Boolean

        ApplySQL = ""

        ' A job that was closed before keeps its original closing date.
        If IsDate(PrevClosedDate.Text) Then ClosedDate.Text = PrevClosedDate.Text

        If MyBeginTransaction("CloseJob", False) Then
            TransactionFlag = True
            If UpdateForm(Me, False, False) Then
                currentJobID = GetInteger(JobID.Text)
                currentVehicleID = GetInteger(VehicleID.Text)
                currentClientID = GetInteger(ClientID.Text)
                If TransactionJob(currentJobID) Then
                    MyCommit("CloseJob")
                    TransactionFlag = False
                    ApplySQL = ""
                    'Loyalty first
                    If IsNumeric(Points.Text) Then
                        If GetInteger(Points.Text) <> 0 Then
                            If Not IsDate(LoyaltyStarted.Text) Then
                                LoyaltyStarted.Text = Date.Now.ToString("dd/MM/yy")
                            End If
                            AddToBatchSQL("UPDATE Clients SET LoyaltyStarted = " & GetMyDateFromString(LoyaltyStarted.Text) & ", LoyaltyPoints = LoyaltyPoints + " & Points.Text & " WHERE ClientID = " & currentClientID, ApplySQL, False, False)
                        End If
                    End If
                    If RSA.Checked Then
                        UpdateVehicleRSA(currentVehicleID, ApplySQL)
                    End If

                    DoLearning(ApplySQL)
                    ConvertReminders(ApplySQL)
                    UpdateLastServiceDone(currentVehicleID, ApplySQL)
                    UpdateNextServiceDue(currentVehicleID, ApplySQL)
                    If ApplySQL = "" OrElse MySQLExecute(ApplySQL, True, "Closing job " & currentJobID, False) <> -1 Then
                        CalcAllocAvail()
                        PickListIsOld(PickMode.PM_Accounts)
                        PickListIsOld(PickMode.PM_Clients)
                        If ValidID(currentVehicleID) Then PickListIsOld(PickMode.PM_Vehicles)
                        JobIsFresh(currentJobID)
                        OK = True
                    End If
                End If
            End If
            ' The rollback runs only when UpdateForm or TransactionJob failed before the commit.
            If TransactionFlag Then
                MyRollback("CloseJob")
                TransactionFlag = False
            End If
        End If
        If OK Then
            FinishForm(Me, "", 0)
        Else
            Me.Close()
        End If
    End Sub
End Class
