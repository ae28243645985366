Imports Automation.Glob

Module StepModule

    Private SBS_IsNew As Boolean
    Public SBS_Active As Boolean = False

    Private SBS_DFID As Integer = 0
    Private SBS_CurrentStep As Integer = 0 'linear count access of step
    Private SBS_MetaStep As Integer = 0 'step number access of current process 
    Private SBS_PromotionID As Integer
    Private SBS_ClientID As Integer
    Private SBS_VehicleID As Integer
    Private SBS_JobID As Integer
    Private SBS_Services As New List(Of Integer)
    Private SBS_Choices As String
    Private SBS_Other1 As String
    Private SBS_Other2 As String
    Private SBS_Other3 As String

    'Hold reference to the single, common form master
    Private SBS_StepFormMaster As StepFormMaster = Nothing


    Public Sub SBS_SetDiag(Choices As String, Other1 As String, Other2 As String, Other3 As String)
        'called from DiagnosticForm
        SBS_Choices = Choices
        SBS_Other1 = Other1
        SBS_Other2 = Other2
        SBS_Other3 = Other3
    End Sub

    Public Sub DoStepByStep(DFID As Integer)
        'Get or display diagnostic form with given ID... 
        'called when starting SBS from DiagnosticForm
        AbortSBS()
        InitSBS()
        SBS_Active = True
        SBS_CurrentStep = 0
        ' Set after InitSBS, which clears SBS_DFID to 0.
        SBS_DFID = DFID
        DoStep(1)
    End Sub

    Public Sub AbortSBS()
        'called to terminate SBS
        'simply remove all the forms

        If SBS_Active Then
            SBS_Active = False

            'Reset common form master 
            SBS_StepFormMaster?.Dispose()
            SBS_StepFormMaster = Nothing

            DestroySteps()

        End If
    End Sub

    Private Sub InitSBS()
        SBS_IsNew = False
        SBS_DFID = 0
        SBS_PromotionID = 0
        SBS_Services.Clear()
        SBS_ClientID = 0
        SBS_VehicleID = 0
        SBS_JobID = 0
        SBS_Choices = ""
        SBS_Other1 = ""
        SBS_Other2 = ""
        SBS_Other3 = ""

        'Dispose the common form master if it had been used but then lingered
        SBS_StepFormMaster?.Dispose()

        'Create a new common form master 
        SBS_StepFormMaster = New StepFormMaster
    End Sub

    Public Sub SBSEvent(what As String, id As Object)
        ' Errors from any step are reported here instead of reaching the form that raised the
        ' event.
        Try
            SBSEvent_(what, id)
        Catch ex As Exception
            HandleException(ex, "during an SBS event for " & what, "", "SBSEvent")
        End Try
    End Sub

    Private Sub SBSEvent_(what As String, id As Object)
        Dim DT As DataTable = Nothing

        ' Detail and pick forms raise these events whether or not a run is in progress, and any
        ' event outside a run is ignored.
        If Not SBS_Active Then
            Exit Sub
        End If

        'id will reflect what just happened...

        Select Case what
            Case "Client Update"
                'this is called when any client details form is closes
                'id = the client id
                'SBS_ClientID = 0 means new client
                If SBS_IsNew Then
                    SBS_ClientID = GetInteger(id)
                    If ValidID(SBS_ClientID) Then
                        ' A valid new client id means the client form was saved, so the run moves
                        ' on to entering that client's vehicle.
                        DoStep(12) 'enter new vehicle info
                    Else
                        'user aborted client entry 
                        AbortSBS()
                    End If
                End If

            Case "Vehicle Update"
                'this is called when any vehicle details form is closes
                'id = the vehicle id
                'SBS_VehicleID = 0 means new vehicle
                If SBS_IsNew Then
                    SBS_VehicleID = GetInteger(id)
                    If ValidID(SBS_VehicleID) Then
                        ' The new vehicle is saved, so the run moves on to availability and
                        ' booking. Previous faults and comments are never reviewed for a new
                        ' client.
                        DoStep(13)
                    Else
                        'user aborted vehicle entry 
                        AbortSBS()
                    End If
                End If

            Case "Choice"
                'we get here when user clicks grey button in step

                If SBS_MetaStep <> 17 And SBS_MetaStep <> 21 And GetInteger(id) = 0 Then
                    AbortSBS()
                    Exit Sub
                End If

                Select Case SBS_MetaStep
                    Case 1
                        'choice of new or existing customer - new
                        Select Case id
                            Case 1
                                SBS_IsNew = True
                                DoStep(2) 'How did you here of us?
                            Case 2
                                SBS_IsNew = False
                                DoStep(3) 'Promotions
                        End Select

                    Case 2
                        'source of contact - we don't need to record this
                        'step 3 is always performed - we always get here after step 1 - new client 
                        If GetInteger(id) = 1 Then
                            'continue with step 3
                            DoStep(3)
                        Else
                            'user aborted step 2 
                            AbortSBS()
                        End If

                    Case 4
                        '1=client; 2=vehicle
                        Select Case id
                            Case 1
                                DoStep(6) 'pick client
                            Case 2
                                DoStep(7) 'pick vehicle
                        End Select

                    Case 8
                        'we get here when the user clicks 'yes' or 'no' in step 8
                        If GetInteger(id) = 1 Then
                            'continue
                            'choose service to be done 
                            If SBS_IsNew Then
                                'a new customer cannot have any previous faults...
                                DoStep(11) 'continue with service required
                            Else
                                DoStep(13) 'review previous faults
                            End If
                        Else
                            'user aborted step 8
                            AbortSBS()
                        End If

                    Case 10
                        If GetInteger(id) = 1 Then
                            'review vehivle comments (if any)
                            DoStep(19)
                        Else
                            'user aborted step 10
                            AbortSBS()
                        End If

                    Case 13
                        If GetInteger(id) = 1 Then
                            'booking not cancelled
                            DoStep(14)
                        Else
                            'user aborted step 13
                            AbortSBS()
                        End If

                    Case 14
                        If GetInteger(id) = 1 Then 'print user requested to print booking
                            DoBookingSheet(SBS_JobID, True, False, True, True, False) 'print the damn page
                        End If
                        DoStep(15)

                    Case 15
                        ' 1 opens the job card and continues, 2 opens the booking details instead
                        ' and ends the run, and any other value ends the run.
                        If GetInteger(id) = 1 Then
                            'create job card now - call jobcard form
                            DoJobCard(SBS_JobID, "", 0, 0, False) 'create job card
                            ' A new client has no earlier jobs, so the fault-copy step is skipped.
                            If SBS_IsNew Then
                                DoStep(16) 'update odometer
                            Else
                                DoStep(17) 'copy previous faults
                            End If
                        ElseIf id = 2 Then
                            'we opened booking details
                            DoBookingDetails(SBS_JobID, 0, 0, "Booking", 0, 0)
                            AbortSBS()
                        Else
                            'user aborted step 15
                            AbortSBS()
                        End If

                    Case 16
                        If GetInteger(id) = 1 Then
                            'update ODO and move next step
                            Dim ODO As Integer = GetInteger(SBS_StepFormMaster.Odometer.Text)
                            VehicleOdometerUpdated(SBS_VehicleID, ODO)
                            DoStep(18)
                        End If

                    Case 17
                        If GetInteger(id) = 1 Then
                            'copy previous job card
                            For Each JCF As JobCardForm In Application.OpenForms.OfType(Of JobCardForm)()
                                If GetInteger(JCF.JobID.Text) = SBS_JobID Then
                                    JCF.Faults.Rtf = SBS_StepFormMaster.PriorFaults.Rtf
                                End If
                            Next
                        End If
                        DoStep(16)

                    Case 18
                        ' AbortSBS closes the step forms but does not clear SBS_JobID, which only
                        ' InitSBS resets. The job card can therefore still be found and printed
                        ' after the run has ended.
                        AbortSBS()
                        If GetInteger(id) = 1 Then
                            'print it 
                            For Each JCF As JobCardForm In Application.OpenForms.OfType(Of JobCardForm)().ToList()
                                If GetInteger(JCF.JobID.Text) = SBS_JobID Then
                                    JCF.PrintBut.PerformClick()
                                End If
                            Next
                        End If

                    Case 19
                        'if reviewing client comments - useraborted step 19
                        If GetInteger(id) = 1 Then
                            DoStep(20)
                        Else
                            'user aborted step 19
                            AbortSBS()
                        End If

                    Case 20
                        'if reviewing vehicle comments - user aborted step 20
                        If GetInteger(id) = 1 Then
                            DoStep(5)
                        Else
                            'user aborted step 20
                            AbortSBS()
                        End If

                    Case 21
                        'choose estimate to convert
                        If GetInteger(id) = 1 Then
                            ' The estimate id is taken from column 0 of the grid's current row. An
                            ' invalid id falls through to the previous-faults step.
                            Dim EID As Integer = GetInteger(SBS_StepFormMaster.EstGrid.CellValues(SBS_StepFormMaster.EstGrid.CurRow.Index, 0))
                            If ValidID(EID) Then
                                ' The run is ended before the estimate is handled, and Exit Sub
                                ' skips DoStep(10). That call would do nothing anyway now that
                                ' SBS_Active is False.
                                AbortSBS()
                                HandleEstimateChoice(EID)
                                Exit Sub
                            End If
                        End If
                        DoStep(10)

                    Case Else

                End Select

            Case "Promotion" ' this is called when a promotion is chosen or from a Grey MSG button in step... the params are dif
                'id = the promotion id us -1 when aborted and 0 no promo chosen
                SBS_PromotionID = GetInteger(id)
                ' New clients skip the client/vehicle choice and go straight to services, because
                ' their client and vehicle are entered later at steps 11 and 12. The promotion id
                ' is stored as given, including -1 and 0.
                If SBS_IsNew Then
                    DoStep(5)
                Else
                    DoStep(4)
                End If

            Case "Services"
                'id = the service(s) opted
                'this is called when the user opts the service(s) 
                If GetInteger(id) = -1 Then
                    'user aborted 
                    AbortSBS()
                    Exit Sub
                End If
                SBS_Services.Clear()
                If TypeOf id Is List(Of Integer) Then
                    For Each ID2 As Integer In id
                        SBS_Services.Add(ID2)
                    Next
                End If
                ' Anything other than a non-empty List(Of Integer) leaves the list empty and ends
                ' the run.
                If SBS_Services.Count = 0 Then
                    'we checked ABORT or NONE
                    AbortSBS()
                    Exit Sub
                End If
                DoStep(8)

            Case "Client"
                'user selected or aborted or added a new client
                'id = the client id

                If GetInteger(id) = -1 Then
                    'user aborted pick 
                    AbortSBS()
                    Exit Sub
                End If
                SBS_ClientID = GetInteger(id)
                'id=0 if user clicked button in the 'pick client first' grey message
                If SBS_ClientID = 0 Then
                    AbortSBS()
                    Exit Sub
                End If
                DoStep(7)

            Case "Vehicle"
                'user selected or aborted or added a new vehicle
                'id = the vehicle id 

                If GetInteger(id) = -1 Then
                    'user aborted vehicle pick
                    AbortSBS()
                    Exit Sub
                End If

                SBS_VehicleID = GetInteger(id)

                If SBS_VehicleID = 0 Then
                    'the user clicked 'No suitable vehicle found' button when picking a vehicle - should be handled in VehiclePick
                    AbortSBS()
                    Exit Sub
                End If

                ' A vehicle picked without a client first gets its owner from the Vehicles table.
                ' Steps 19 and 21 rely on SBS_ClientID being set.
                If SBS_ClientID = 0 Then
                    'no client known yet - look up the owner of the vehicle
                    If MySQLQuickQuery("Select ClientID from Vehicles WHERE VehicleID = " & SBS_VehicleID, DT, False) Then
                        SBS_ClientID = DT.Rows(0).Item("ClientID")
                        DoStep(21) 'check estimates
                    Else
                        ' If the owner lookup fails, the run ends rather than booking a job with
                        ' no client.
                        AbortSBS()
                    End If
                Else
                    'SBS_ClientID should be set here
                    DoStep(21) 'check estimates
                End If
        End Select

    End Sub

    Private Sub DoStep(StepNumber As Integer)
        'Creates a new StepForm and loads it with the given step information

        'If someone has clicked the ABORT button, then SBS_Active was set false and we
        'process no further steps.
        If Not SBS_Active Then Exit Sub

        'remove any prior StepForm
        DestroySteps()

        ' Set before showing anything, because GetStepMaster picks its frame from SBS_MetaStep and
        ' the "Choice" handler dispatches on it once the user answers.
        SBS_MetaStep = StepNumber

        Select Case SBS_MetaStep
            Case 1
                'choice of new or existing customer 
                GetDoubleChoice(-1, "New or existing client?", "New client", "Existing client")

            Case 2
                'source of contact
                GetStepMaster("How did you hear of us?")

            Case 3
                'promotions
                DoPicklist(PicklistModule.PickMode.PM_Promotions, False, "", -1, 0, "Promotion response", 0, False, False, False, Nothing)

            Case 4
                '1=client; 2=vehicle
                GetDoubleChoice(-1, "Client or vehicle?", "Client", "Vehicle")

            Case 5
                'pick services 
                DoPicklist(PicklistModule.PickMode.PM_Services, True, "", -1, 0, "Select services", 0, False, False, False, Nothing)

            Case 6
                'pick a client
                DoPicklist(PicklistModule.PickMode.PM_Clients, False, "", -1, 0, "Select client", 0, False, False, False, Nothing)

            Case 7
                'pick a vehicle
                If SBS_ClientID = 0 Then
                    'no client known, pick vehicle from all vehicles
                    SetCurrentClient(0)
                    DoPicklist(PicklistModule.PickMode.PM_Vehicles, False, "", -1, 0, "Select vehicle", 0, False, False, False, Nothing)
                Else
                    'pick from client's vehicles only
                    SetCurrentClient(SBS_ClientID)
                    DoPicklist(PicklistModule.PickMode.PM_Vehicles, False, "ClientID = " & SBS_ClientID, -1, 0, "Select vehicle", 0, False, False, False, Nothing)
                End If

            Case 8
                'work to be done 
                GetStepMaster("Work to be done")

            Case 10
                'check previous faults
                Dim Faults As String = GetPreviousFaults(SBS_VehicleID, False)
                If Faults <> "" Then
                    'faults found - prompt user
                    Faults = GetPreviousFaults(SBS_VehicleID, True)
                    GetStepMaster("Review previous faults")
                    SBS_StepFormMaster.PriorFaults.Rtf = Faults
                Else
                    ' Exit Sub is needed after every forwarding DoStep call. Otherwise this outer
                    ' call would also bump SBS_CurrentStep and renumber the forms the inner call
                    ' has just shown.
                    DoStep(19)
                    Exit Sub
                End If

            Case 11

                'Create a new ClientDetailsForm, then copy all the relevant controls/fields
                'from SBS_StepFormMaster to it. Note that the incoming fields will have each been tagged as
                'field "2" in both source and target form.

                Dim CDF As Form = GetFormRefFromID(DoClientDetails(0, -1))
                If TypeOf CDF Is ClientDetailsForm Then
                    Dim CDF2 As ClientDetailsForm = CDF
                    Dim NewControls As List(Of Control) = GetAllFormControls(CDF2)
                    Dim OldControls As List(Of Control) = GetAllFormControls(SBS_StepFormMaster)
                    For Each C1 As Control In OldControls
                        If GetControlTagString(C1) = "2" Then
                            For Each C2 As Control In NewControls
                                'search for matching control by name - this ignores all controls betwwn forms that don't match
                                If C2.Name = C1.Name Then
                                    'special case for CheckBox control
                                    If TypeOf C2 Is CheckBox Then CType(C2, CheckBox).Checked = CType(C1, CheckBox).Checked
                                    If TypeOf C2 Is TextBox Or TypeOf C1 Is TextBox Then C2.Text = C1.Text
                                    If TypeOf C2 Is RichTextBox And TypeOf C1 Is RichTextBox Then CType(C2, RichTextBox).Rtf = CType(C1, RichTextBox).Rtf
                                    ' Only the first control with a matching name is filled.
                                    Exit For
                                End If
                            Next
                        End If
                    Next

                    'Display the new Form as a StepFrom so the header is there.
                    Dim SF As New StepForm(CDF2)
                    SF.StepText.Text = "Enter new client information"
                    MyShowForm(SF)

                End If

            Case 12
                'add new vehicle
                'same as step 11
                Dim VDF As Form = GetFormRefFromID(DoVehicleDetails(0, SBS_ClientID, -1))
                If TypeOf VDF Is VehicleDetailsForm Then
                    Dim VDF2 As VehicleDetailsForm = VDF
                    Dim SF As New StepForm(VDF2)
                    SF.StepText.Text = "Enter new vehicle information"
                    MyShowForm(SF)
                End If

            Case 13
                'availibility and booking 
                GetStepMaster("Vehicle availability")
                ' Default booking dates come from the diagnostic form id given when the run
                ' started.
                DefaultDates(SBS_StepFormMaster, SBS_DFID)

            Case 14
                'make booking
                MakeBooking()
                GetDoubleChoice(-1, "Print booking form?", "Yes", "No")

            Case 15
                'create job card now
                GetDoubleChoice(-1, "Create job card now?", "Yes", "No")

            Case 16
                'update odometer
                GetStepMaster("Update Odometer")
                SBS_StepFormMaster.Odometer.Text = GetOdometer(SBS_VehicleID)
                ' The current reading is preselected so that typing replaces it.
                SBS_StepFormMaster.Odometer.SelectAll()
                MyControlFocus(SBS_StepFormMaster.Odometer)

            Case 17
                'copy previous faults
                Dim Faults As String = GetPreviousFaults(SBS_VehicleID, False)
                If Faults <> "" Then
                    'faults found - prompt user
                    Faults = GetPreviousFaults(SBS_VehicleID, True)
                    GetStepMaster("Copy previous faults to job card?")
                    SBS_StepFormMaster.CopyFaults.Rtf = Faults
                Else
                    DoStep(16)
                    Exit Sub
                End If

            Case 18
                'print job card now
                GetDoubleChoice(-1, "Print job card now?", "Yes", "No")

            Case 19
                ' client comments
                If ShowClientComments And ValidID(SBS_ClientID) Then
                    Dim Comments As String = GetClientComments(SBS_ClientID)
                    If Comments <> "" Then
                        GetStepMaster("Review client comments")
                        SBS_StepFormMaster.ClientComments.Text = Comments
                    Else
                        DoStep(20)
                        Exit Sub
                    End If
                Else
                    DoStep(20)
                    Exit Sub
                End If

            Case 20
                'vehicle comments
                If ShowVehicleComments And ValidID(SBS_VehicleID) Then
                    Dim Comments As String = GetVehicleComments(SBS_VehicleID)
                    If Comments <> "" Then
                        GetStepMaster("Review vehicle comments")
                        SBS_StepFormMaster.VehicleComments.Text = Comments
                    Else
                        DoStep(5)
                        Exit Sub
                    End If
                Else
                    DoStep(5)
                    Exit Sub
                End If

            Case 21
                'convert esimate 
                If HaveEstimates(SBS_ClientID, SBS_VehicleID) Then
                    GetStepMaster("Convert estimate")
                    LoadEstimates(SBS_ClientID, SBS_VehicleID, SBS_StepFormMaster.EstGrid, False)
                Else
                    'we get here when vehicle selected
                    DoStep(10)
                    Exit Sub
                End If

            Case Else

        End Select

        'Show the correct StepNumber on all StepForms

        SBS_CurrentStep += 1

        For Each w In Application.OpenForms.OfType(Of StepForm)()
            w.StepNumber.Text = SBS_CurrentStep.ToString
            w.StepNumber.Refresh()
        Next

    End Sub

    Public Sub DestroySteps()
        'destroy all step form windows
        For Each f In Application.OpenForms.OfType(Of StepForm).ToList()
            f?.Dispose()
        Next
    End Sub

    Private Sub GetStepMaster(Caption As String)

        ' All step frames are hidden, then only the frame for the current step is shown. This
        ' method is called only for the meta steps listed below.
        If TypeOf SBS_StepFormMaster Is StepFormMaster Then

            'disable all items in the master
            For Each I As GroupBox In SBS_StepFormMaster.Controls.OfType(Of GroupBox)()
                I.Visible = False
            Next

            Dim g As GroupBox = Nothing

            Select Case SBS_MetaStep
                Case 2
                    g = SBS_StepFormMaster.StepFrame2
                Case 8
                    g = SBS_StepFormMaster.StepFrame8
                Case 10
                    g = SBS_StepFormMaster.StepFrame10
                Case 13
                    g = SBS_StepFormMaster.StepFrame13
                Case 16
                    g = SBS_StepFormMaster.StepFrame16
                Case 17
                    g = SBS_StepFormMaster.StepFrame17
                Case 19
                    g = SBS_StepFormMaster.StepFrame19
                Case 20
                    g = SBS_StepFormMaster.StepFrame20
                Case 21
                    g = SBS_StepFormMaster.StepFrame21
            End Select

            'enable the current frame we are working on
            g.Visible = True

            'adjust the size of the current form...

            SBS_StepFormMaster.Width = 470
            SBS_StepFormMaster.Height = 380

            g.Left = 13
            g.Top = 12

            ' Frames smaller than the 427 x 235 area are centred in it. A frame 327 wide gets Left
            ' = 13 + (427 - 327) \ 2 = 63.
            If g.Width < 427 Then
                g.Left += (427 - g.Width) \ 2
            End If

            If g.Height < 235 Then
                g.Top += (235 - g.Height) \ 2
            End If

            ' The master is shown first, then wrapped in a StepForm that carries the caption and
            ' step number.
            MyShowForm(SBS_StepFormMaster)
            Dim SF As New StepForm(SBS_StepFormMaster)
            SF.StepText.Text = Caption
            MyShowForm(SF)

        End If

    End Sub

    Public Sub SBS_Diagnostic(DF As DiagnosticForm)
        'print various client information prior to contact 
        'DT is reused so be careful MySQLCancelConnect...
        Dim DT As DataTable = Nothing
        With DF

            ' Each block runs only for a valid id, so details not yet known leave their labels
            ' unchanged.
            If ValidID(SBS_ClientID) Then
                If MySQLQuickQuery("Select * from Clients WHERE ClientID = " & SBS_ClientID, DT, False) Then
                    .BigLabel0.Text = GetClientDetails(DT.Rows(0), False, False, 0, False, False)
                End If
            End If

            If ValidID(SBS_VehicleID) Then
                If MySQLQuickQuery("Select * from Vehicles WHERE VehicleID = " & SBS_VehicleID, DT, False) Then
                    Dim DR As DataRow = DT.Rows(0)
                    .BigLabel1.Text = DR.Item("Year") & " " & DR.Item("Make") & " " & DR.Item("Model")
                    .BigLabel2.Text = DR.Item("VINNumber")
                    .BigLabel3.Text = DR.Item("EngineNumber")
                    If DR.Item("Auto") Then .BigLabel4.Text = "Automatic" Else .BigLabel4.Text = "Manual"
                    .BigLabel5.Text = DR.Item("Odometer")
                End If
            End If

            'we do not know most of this

            .BigLabel6.Text = ""
            .BigLabel7.Text = ""
            .BigLabel8.Text = ""

            .Choices.Text = SBS_Choices
            .Other1.Text = SBS_Other1
            .Other2.Text = SBS_Other2
            .Other3.Text = SBS_Other3

        End With

        CleanupDT(DT)
    End Sub

    Private Sub MakeBooking()

        Dim MyRS As New MyRSClass
        MyRS.DoQuery("Jobs")
        MyRS.AddNew()
        MyRS.Item("JobType") = "Booking"
        MyRS.Item("ClientID") = SBS_ClientID
        MyRS.Item("VehicleID") = SBS_VehicleID
        MyRS.Item("PromotionID") = SBS_PromotionID
        MyRS.Item("WorkDone") = SBS_StepFormMaster.WorkDone.Text
        MyRS.Item("StartDate") = GetMyDateFromString(SBS_StepFormMaster.StartDate.Text)
        MyRS.Item("EndDate") = GetMyDateFromString(SBS_StepFormMaster.EndDate.Text)
        MyRS.Item("StartTime") = GetMyTimeFromString(SBS_StepFormMaster.StartTime.Text)
        MyRS.Item("EndTime") = GetMyTimeFromString(SBS_StepFormMaster.EndTime.Text)
        ' Diagnostic fields are written only when SBS_SetDiag supplied choices, and HaveDiag marks
        ' the booking as having them.
        If SBS_Choices <> "" Then
            MyRS.Item("HaveDiag") = True
            MyRS.Item("Choices") = SBS_Choices
            MyRS.Item("Other1") = SBS_Other1
            MyRS.Item("Other2") = SBS_Other2
            MyRS.Item("Other3") = SBS_Other3
        End If
        MyRS.Update()
        ' The new job id is read after Update. Every later step prints, opens or matches job cards
        ' by this id.
        SBS_JobID = MyRS.ID

        ' The first service chosen is flagged as the main item. For services [5, 9, 12], only 5
        ' gets Main = True and the others get False.
        Dim Main As Boolean = True
        MyRS.DoQuery("JobItems")
        For Each SID In SBS_Services
            MyRS.AddNew()
            MyRS.Item("JobID") = SBS_JobID
            MyRS.Item("ServiceID") = SID
            MyRS.Item("Est") = GetServiceEst(SID)
            MyRS.Item("Main") = Main
            Main = False
            MyRS.Update()
        Next
        CleanupMyRS(MyRS)

        'refresh all open diaries 
        For Each D As DiaryForm In Application.OpenForms.OfType(Of DiaryForm)()
            D.DiaryRefresh()
        Next

    End Sub

    Public Function GetOdometer(VID As Integer) As Integer
        'return ODO if VehicleID is valid, or 0 if not
        Dim DT As DataTable = Nothing
        GetOdometer = 0
        ' 0 is returned when the query fails.
        If MySQLQuickQuery("Select Odometer FROM Vehicles WHERE VehicleID = " & VID, DT, False) Then
            GetOdometer = DT.Rows(0).Item("Odometer")
        End If
        CleanupDT(DT)
    End Function

End Module
