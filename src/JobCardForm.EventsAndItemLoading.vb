' Manages the job card's toolbar buttons and caption, reacts to notifications broadcast by other
' forms, and fills the item grid when a job is opened. MyEvent is the entry point for
' notifications. Part notifications go through GotPartForJob, which checks stock and duplicates
' before calling AddPartToJobCard, and the job totals and category checks are rerun after each
' batch. LoadJobItems expects JobType.Text to hold either a real job type or a start-up keyword
' such as "Booking" or "NewCash". It rewrites the keyword to the real type before any item is
' added. The code shares form state across methods: CurrentSID, DRID, CheckingOdo, JustCheckedOdo
' and VVMode.
Imports Automation.FormUtilModule
Imports Automation.Glob.GlobModule
Imports Automation.MySQLModule
Imports Automation.PicklistModule
Imports Automation.UtilModule

Partial Public Class JobCardForm
    Inherits MyBaseFormClass

    Private Sub ShowNavPro()
        ' The integration button only appears when at least one integration is enabled, the
        ' vehicle button is enabled and the job has no closed date. If neither integration is
        ' enabled, none of the branches below run, so the old image and text stay but the button
        ' is hidden.
        NavBut.Visible = (NavEnable Or PROEnable) And VehicleBut.Enabled And ClosedDate.Text = ""
        If NavEnable And PROEnable Then
            NavBut.Image = My.Resources.ImageResource.nav_pro_combo
            NavBut.Text = "Nav/PRO"
        ElseIf NavEnable And Not PROEnable Then
            NavBut.Image = My.Resources.ImageResource.navigator_icon
            NavBut.Text = "Navigator"
        ElseIf PROEnable And Not NavEnable Then
            NavBut.Image = My.Resources.ImageResource.prolink_icon
            NavBut.Text = "PROLink"
        End If
        ' The Inspector button follows the same visibility rule as the button above. Its text is
        ' "Inspector" in every branch, and only the image depends on which integrations are
        ' enabled.
        SIBut.Visible = (NavEnable Or PROEnable) And VehicleBut.Enabled And ClosedDate.Text = ""
        If NavEnable And PROEnable Then
            SIBut.Image = My.Resources.ImageResource.nav_pro_combo
            SIBut.Text = "Inspector"
        ElseIf NavEnable And Not PROEnable Then
            SIBut.Image = My.Resources.ImageResource.navigator_icon
            SIBut.Text = "Inspector"
        ElseIf PROEnable And Not NavEnable Then
            SIBut.Image = My.Resources.ImageResource.prolink_icon
            SIBut.Text = "Inspector"
        End If
        ' The Ezy button is controlled only by its own flag, independently of the Nav/PRO
        ' settings.
        EzyBut.Visible = EzyEnable And VehicleBut.Enabled And ClosedDate.Text = ""
    End Sub

    ''' <summary>
    ''' Builds a base caption from the type and ID, with a "New ..." form when ValidID rejects the
    ''' ID, then appends status details unless ShortVersion is set. For example, type "Estimate"
    ''' with ID 12, no closed date and Converted 30 gives "Estimate #12 - Converted to Job #30".
    ''' </summary>
    Private Function GetJobCaption(JobType As String, JobID As Integer, StartDate As String, OpenedDate As String, ClosedDate As String, Username As String, Converted As Integer, Optional SpecialFlag As Integer = 0, Optional ShortVersion As Boolean = False) As Object
        Dim Caption As String
        Select Case JobType
            Case "Cash"
                If Not ValidID(JobID) Then
                    Caption = "New Cash Sale"
                Else
                    Caption = "Cash Sale #" & JobID
                End If
            Case "Charge"
                If Not ValidID(JobID) Then
                    Caption = "New Charge Invoice"
                Else
                    Caption = "Charge Invoice #" & JobID
                End If
            Case "Vehicle"
                If Not ValidID(JobID) Then
                    Caption = "New Vehicle Invoice"
                Else
                    Caption = "Vehicle Invoice #" & JobID
                End If
            Case "Estimate"
                If Not ValidID(JobID) Then
                    Caption = "New Estimate"
                Else
                    Caption = "Estimate #" & JobID
                End If
            Case "Credit"
                If Not ValidID(JobID) Then
                    Caption = "New Credit Memo"
                Else
                    Caption = "Credit Memo #" & JobID
                End If
            Case Else
                If Not ValidID(JobID) Then
                    Caption = "New Job"
                Else
                    Caption = "Job #" & JobID
                End If
        End Select
        ' The status suffixes are checked in order. A closed date wins over a conversion, and the
        ' opened and booked dates are shown only when neither applies.
        If Not ShortVersion Then
            If ClosedDate <> "" Then
                Caption = Caption & " - Closed " & ClosedDate
                If Username <> "" Then
                    Caption = Caption & " by " & Username
                End If
            ElseIf JobType = "Estimate" And ValidID(Converted) Then
                Caption = Caption & " - Converted to Job #" & Converted
            Else
                Caption = Caption & " - Opened " & OpenedDate
                If StartDate <> "" Then
                    Caption = Caption & " - Booked " & StartDate
                End If
                ' A SpecialFlag of 1 or 2 adds a marker. The default 0, or any other value, adds
                ' nothing.
                If SpecialFlag = 1 Then
                    Caption &= " [to be closed]"
                End If
                If SpecialFlag = 2 Then
                    Caption &= " [on hold]"
                End If
            End If
        End If
        Return Caption
    End Function

    Private Sub GotPartForJob(pid As Integer)
        Dim PartType As String = ""
        Dim PartNumber As String = ""
        Dim PartDesc As String = ""
        Dim PartPrice As Double
        Dim PartQty As Integer
        ' The locals declared above are read right after this call, so this call is where they get
        ' the part's type, number, description, price and quantity.
        GetPartDetails(pid, PartType, PartNumber, PartDesc, PartPrice, PartQty)
        ' Credit jobs skip the rebuild stock check, so a rebuild item can be credited even when
        ' none is in stock.
        If PartType = "Rebuild" And JobType.Text <> "Credit" AndAlso Not HaveRebuild(pid) Then
            MyMsgBox("Rebuild item not in stock.", "Automation", False, "")
            Exit Sub
        End If
        ' Short-circuit order matters here. Non-Buy-In parts pass straight through. A Buy-In needs
        ' the user's confirmation and then a successful ConvertBuyIn; if either fails, nothing is
        ' added and no message is shown.
        If PartType <> "Buy-In" OrElse YesNo("You have selected the following Buy-In: " & vbCrLf & vbCrLf & PartDesc & vbCrLf & vbCrLf & "It must be converted to Inventory in order to add it directly to the job card." & vbCrLf & vbCrLf & "Do you want to continue?", "Convert Buy-In?") AndAlso ConvertBuyIn(pid) Then
            ' CheckForAltParts may return a different part ID, so the duplicate check and the add
            ' both use the returned ID.
            pid = CheckForAltParts(pid, PartNumber, PartType, PartQty, PartPrice, 1)
            ' A result of -1 means this part is not yet on the current service. Any other result
            ' means it is already there.
            If FindSidPid(CurrentSID, pid) <> -1 Then
                MyMsgBox(PartDesc & " is already on this service.", "Automation", False, "")
                Exit Sub
            End If
            ' The part is always added to the current service with a quantity of 1.
            AddPartToJobCard(CurrentSID, pid, 1, False, 0, False, False)
        End If
    End Sub

    Public Overrides Sub MyEvent(what As String, id As Object)
        ' Notifications that arrive while the form is hidden are ignored completely.
        If Visible Then
            Select Case what
                Case "Services"
                    ' Here id must be an enumerable of service IDs. Passing 0 as the part makes
                    ' FindSidPid look for the service line itself.
                    For Each sid As Integer In id
                        If FindSidPid(sid, 0) <> -1 Then
                            MyMsgBox("Service is already on this job.", "Automation", False, "")
                        Else
                            AddServiceToJobCard(sid, -1, True, 0, False)
                        End If
                    Next
                    ' Totals and category checks run once after the whole batch, not after each
                    ' service.
                    JobFigures()
                    CheckForCategories(False)
                Case "Part"
                    GotPartForJob(GetInteger(id))
                    JobFigures()
                    CheckForCategories(False)
                Case "Parts"
                    For Each pid As Integer In id
                        GotPartForJob(pid)
                    Next
                    JobFigures()
                    CheckForCategories(False)
                Case "Faults"
                    ' Only a List(Of Integer) payload is accepted; any other payload type is
                    ' silently ignored.
                    If TypeOf id Is List(Of Integer) Then
                        InsertRTFItems(Faults, DirectCast(id, List(Of Integer)), "Fault")
                    End If
                Case "Work Done Items"
                    If TypeOf id Is List(Of Integer) Then
                        InsertRTFItems(WorkDone, DirectCast(id, List(Of Integer)), "Work Done")
                    End If
                Case "Client Update"
                    ' Update notifications are broadcast to every open form, so each case compares
                    ' the ID with this job's own client, vehicle or job before refreshing.
                    If GetInteger(ClientID.Text) = GetInteger(id) Then
                        DoSpecials(Me)
                        ShowJobDetails()
                    End If
                Case "Vehicle Update"
                    If GetInteger(VehicleID.Text) = GetInteger(id) Then
                        DoSpecials(Me)
                        GetCurrentOdo()
                        ShowJobDetails()
                        ' CheckingOdo marks a close that is waiting on an odometer update from the
                        ' vehicle form. It is cleared before DoCloseJob runs, so a later vehicle
                        ' update cannot restart the close, and JustCheckedOdo records that the
                        ' check has been done.
                        If CheckingOdo Then
                            CheckingOdo = False
                            JustCheckedOdo = True
                            DoCloseJob()
                        End If
                    End If
                Case "Job Update", "Comment Update"
                    If GetInteger(JobID.Text) = GetInteger(id) Then
                        CheckJobNotes()
                    End If
                Case "Job Close Update"
                    If GetInteger(JobID.Text) = GetInteger(id) Then
                        ' When the job is closed from elsewhere, this form finishes instead of
                        ' refreshing.
                        FinishForm(Me, "", 0)
                    End If
                Case "Source Update"
                    ' The sources list is rebuilt, so the current selection is restored afterwards
                    ' from the stored SourceID.
                    SetupSources()
                    FindComboNumberValue(Source, GetInteger(SourceID.Text))
                Case "Purchase Order Update", "Bill Update"
                    ' Purchase order and bill updates refresh the parts without checking the ID.
                    RefreshParts()
                Case "VV"
                    Dim VVUrl As String = ""
                    Dim VVTitle As String = ""
                    GetVVURLTitle(id.ToString(), VVUrl, VVTitle)
                    ' An empty URL leaves both text boxes unchanged. VVMode picks the box, and a
                    ' line break goes before the URL only when that box already has text.
                    If VVUrl <> "" Then
                        If VVMode = "WorkDone" Then
                            If WorkDone.Text <> "" Then
                                WorkDone.Text &= vbCrLf
                            End If
                            WorkDone.Text &= VVUrl
                        End If
                        If VVMode = "Faults" Then
                            If Faults.Text <> "" Then
                                Faults.Text &= vbCrLf
                            End If
                            Faults.Text &= VVUrl
                        End If
                    End If
            End Select
        End If
    End Sub

    Private Sub GetDRID()
        Dim dt As DataTable = Nothing
        ' DRID is reset first, so a new job, or a job with no DRs row, ends with 0. When rows
        ' exist, only the first row's DRID is used.
        DRID = 0
        If ValidID(JobID.Text) Then
            If MySQLQuickQuery("Select DRID FROM DRs WHERE JobID = " & GetInteger(JobID.Text), dt, False) Then
                DRID = CInt(dt.Rows(0)("DRID"))
            End If
            CleanupDT(dt)
        End If
    End Sub

    ''' <summary>
    ''' Lets other code set the DR link directly without querying the database.
    ''' </summary>
    Public Sub SetDRID(id As Integer)
        DRID = id
    End Sub

    Private Sub LoadJobItems()
        Dim dt As DataTable = Nothing
        Dim JID As Integer = GetInteger(JobID.Text)
        ' IsNew ends up True only for the start-up keywords handled below. Opening an existing job
        ' leaves it False.
        IsNew.Checked = False
        Select Case JobType.Text
            Case "Booking"
                IsNew.Checked = True
                JobType.Text = "Invoice"
                CheckForPreviousFaults(False)
                OpenedDate.Text = Now.ToString("dd/MM/yy")
                ' A booking that has not been converted copies its booked services, with their
                ' estimates, plus any purchase order items, and then stops. If the booking has a
                ' valid Converted ID, control falls through to the full item query at the end.
                If Not ValidID(GetInteger(Converted.Text)) Then
                    If MySQLQuickQuery("Select ServiceID,Est from JobItems WHERE JobID = " & JID & " ORDER BY Sequence", dt, False) Then
                        For i As Integer = 0 To dt.Rows.Count - 1
                            AddServiceToJobCard(CInt(dt.Rows(i)("ServiceID")), -1, False, CDbl(dt.Rows(i)("Est")), False)
                        Next
                    End If
                    CleanupDT(dt)
                    ' DISTINCT makes sure each purchase order is applied to the job only once,
                    ' even when it has several lines for the job.
                    If MySQLQuickQuery("Select DISTINCT POID FROM POItems WHERE JobID = " & JID, dt, False) Then
                        For i As Integer = 0 To dt.Rows.Count - 1
                            UpdateJobsFromPO(CInt(dt.Rows(i)("POID")), False, JID)
                        Next
                    End If
                    CleanupDT(dt)
                    Exit Sub
                End If
            Case "NewEstimate"
                ' Each "New..." keyword sets the real type, resets JobID to 0 and stamps today's
                ' date as day/month/two-digit year. Cash, charge and credit jobs are seeded with
                ' their default service, while new estimates and vehicle jobs start empty.
                IsNew.Checked = True
                JobType.Text = "Estimate"
                JobID.Text = "0"
                CheckForPreviousFaults(True)
                OpenedDate.Text = Now.ToString("dd/MM/yy")
                Exit Sub
            Case "NewCash"
                IsNew.Checked = True
                JobType.Text = "Cash"
                JobID.Text = "0"
                OpenedDate.Text = Now.ToString("dd/MM/yy")
                AddServiceToJobCard(CashServiceID, -1, False, 0, False)
                Exit Sub
            Case "NewCharge"
                IsNew.Checked = True
                JobType.Text = "Charge"
                JobID.Text = "0"
                OpenedDate.Text = Now.ToString("dd/MM/yy")
                AddServiceToJobCard(ChargeServiceID, -1, False, 0, False)
                Exit Sub
            Case "NewCredit"
                IsNew.Checked = True
                JobType.Text = "Credit"
                JobID.Text = "0"
                OpenedDate.Text = Now.ToString("dd/MM/yy")
                AddServiceToJobCard(CreditServiceID, -1, False, 0, False)
                Exit Sub
            Case "NewVehicle"
                IsNew.Checked = True
                JobType.Text = "Vehicle"
                JobID.Text = "0"
                CheckForPreviousFaults(False)
                OpenedDate.Text = Now.ToString("dd/MM/yy")
                Exit Sub
        End Select
        ' LEFT JOINs keep job items even when they have no matching part, service, tax code or
        ' extra text, in which case those columns come back null. Ordering by Sequence, then
        ' ServiceID and PartID, keeps the on-screen order stable.
        If MySQLQuickQuery("Select JobItems.*,Parts.PartNumber,Parts.Part,Parts.PartType,Parts.Quantity,Parts.QBP,Services.Code,Services.Service,TaxCodes.TaxCode,JobItemText.JobItemText FROM (((JobItems LEFT JOIN Services ON JobItems.ServiceID = Services.ServiceID) LEFT JOIN Parts ON JobItems.PartID = Parts.PartID) LEFT JOIN TaxCodes ON JobItems.TaxCodeID = TaxCodes.TaxCodeID) LEFT JOIN JobItemText ON JobItems.JobItemID = JobItemText.JobItemID WHERE JobItems.JobID = " & JID & " ORDER BY Sequence,ServiceID,PartID", dt, False) Then
            For i As Integer = 0 To dt.Rows.Count - 1
                LoadJobItem(dt.Rows(i))
            Next
        End If
        CleanupDT(dt)
    End Sub
End Class
