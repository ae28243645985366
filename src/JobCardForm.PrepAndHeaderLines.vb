' Part of the job card form that removes buy-in lines, converts an estimate into a job, finds the
' previous and next jobs for the same vehicle, runs the form's named preparation steps and fills
' in the vehicle and client summary lines. PrepMe drives preparation by passing step names in
' order to PrepProcess. Several of those steps call other methods here: CheckJobStatus sets
' buttons and frames from the closed date and job type, ShowJobDetails rebuilds the six header
' lines, and CheckVehButs sets the Prev/Next targets. Grid edits set HaveGridChanges, and the
' removal paths recalculate and save the job right away.
Imports Automation.Glob
Imports Syncfusion.Windows.Forms.Tools

Partial Public Class JobCardForm : Inherits MyBaseFormClass

#Region "Remove stuff"

    ''' <summary>
    ''' R is the grid row index and Q the quantity passed to the credit. The user's choice becomes
    ''' an action code: "0" removes the item from its purchase order, "1" converts it to inventory,
    ''' "2" raises a credit and "3" does nothing. An order only offers remove or nothing. A bill
    ''' whose FindPaymentStatus for POID is 2 only offers convert or nothing. Any other bill gets
    ''' the four-way question.
    ''' </summary>
    Private Sub RemoveBuyIn(sid As Integer, pid As Integer, R As Integer, Q As Double, IsOrder As Boolean, POID As Integer)
        Dim sc As String = ""
        If IsOrder Then
            If YesNo("If you remove this item, it will also be removed from its corresponding purchase order.

Do you want to continue?", "Remove from Purchase Order?") Then
                sc = "0"
            Else
                sc = "3"
            End If
        Else
            If FindPaymentStatus("POID", POID) = 2 Then
                If YesNo("This item has been paid for and the payment has been reconciled. If you remove this item it will be converted to inventory.

Do you want to continue?", "Convert to Inventory?") Then
                    sc = "1"
                Else
                    sc = "3"
                End If
            Else
                Select Case Ask1234("What do you want to do with this Buy-In?

Cancel:    Don't do anything.

" &
                "Remove:    Remove it from the original bill.

" &
                "Inventory: Place it into inventory.

" &
                "Credit:    Raise a credit for it.", "What do you want to do with this Buy-In?")
                    ' Ask1234 answers 1, 2 and 3 map to remove, inventory and credit. Any other
                    ' return value falls through to "3", so nothing happens.
                    Case 1
                        sc = "0"
                    Case 2
                        sc = "1"
                    Case 3
                        sc = "2"
                    Case Else
                        sc = "3"
                End Select
            End If
        End If
        ' In the remove and convert paths, the grid row is removed only after the database call
        ' returns True. A failed call leaves the grid, the figures and the saved job as they were.
        ' After removal, JobFigures recalculates and then SaveJob stores the change with a tag
        ' naming the action.
        Select Case sc
            Case "0"
                If FormUtilModule.RemoveItemFromPO(POID, GetInteger(JobID.Text), sid, pid) Then
                    RemoveJobItem(R)
                    JobFigures()
                    SaveJob("RemoveOrig")
                End If
            Case "1"
                If ConvertBuyIn(pid) Then
                    RemoveJobItem(R)
                    JobFigures()
                    SaveJob("ConvertInv")
                End If
            Case "2"
                ' SetCurrentService has to run before CurrentSID is checked, because the check
                ' reads the value it sets. In the credit path the grid row stays in place. The
                ' credit for pid and Q is only added when the form returned for DoCredit's result
                ' is a POForm.
                SetCurrentService()
                If Not ValidID(CurrentSID) Then
                    MyMsgBox("No current service.")
                    Exit Sub
                End If
                Dim f As Form = GetFormRefFromID(DoCredit(0, CInt(JobID.Text), CurrentSID, pid))
                If TypeOf f Is POForm Then
                    Dim pof As POForm = TryCast(f, POForm)
                    pof.AddCredit(pid, Q)
                End If
            Case "3"
        End Select

    End Sub

#End Region

#Region "Job grid item handling"

    ''' <summary>
    ''' The index refers to the current grid order, and later rows shift up after RemoveAt. The flag
    ''' marks the grid as having unsaved edits.
    ''' </summary>
    Private Sub RemoveJobItem(r As Integer)
        JobGrid.Rows.RemoveAt(r)
        HaveGridChanges = True
    End Sub

    ''' <summary>
    ''' Every statement is added to one batch string, sc, and runs in a single MySQLExecute call.
    ''' Reads done while the batch is built therefore still see the state from before the
    ''' conversion. The two jobs are linked both ways. For example, converting 100 into 105 sets job
    ''' 100's Converted to 105, and sets job 105's Converted to 100 along with its new JobType.
    ''' Returns False only when the batch execute returns -1.
    ''' </summary>
    Public Function HandleEstimateConverted(ByVal OldJobID As Integer, ByVal NewJobID As Integer, ByVal NewJobType As String) As Boolean
        Dim dt As DataTable = Nothing
        Dim sc As String = ""
        AddToBatchSQL("UPDATE Jobs SET Converted = " & NewJobID & " WHERE JobID = " & OldJobID, sc)
        AddToBatchSQL("UPDATE Jobs SET JobType = " & CreateMySQLQueryString(NewJobType) & ", Converted = " & OldJobID & " WHERE JobID = " & NewJobID, sc)
        ' Purchase orders that hold items for the old job are unhidden before their items are
        ' moved to the new job ID.
        If MySQLQuickQuery("Select DISTINCT POID from POItems WHERE JobID = " & OldJobID, dt) Then
            For i As Integer = 0 To dt.Rows.Count - 1
                AddToBatchSQL("UPDATE POs SET Hidden = False WHERE Hidden = True AND POID = " & dt.Rows(i)("POID"), sc)
            Next
        End If
        CleanupDT(dt)

        AddToBatchSQL("UPDATE POItems SET JobID = " & NewJobID & " WHERE JobID = " & OldJobID, sc)
        ' The old job's items keep their rows but lose their purchase order link, because those PO
        ' items now belong to the new job.
        AddToBatchSQL("UPDATE JobItems SET POID = 0 WHERE JobID = " & OldJobID, sc)


        ' copy the comments
        If MySQLQuickQuery("SELECT Comments,HaveComments FROM Jobs WHERE JobID = " & OldJobID, dt) Then
            ' Only the first row is read, so the job's comment text and HaveComments flag are
            ' copied as one value pair.
            AddToBatchSQL("UPDATE Jobs SET Comments = " & CreateMySQLQueryString(dt.Rows(0)("Comments")) & ", HaveComments = " & dt.Rows(0)("HaveComments") & " WHERE JobID = " & NewJobID, sc)
        End If
        CleanupDT(dt)
        If MySQLQuickQuery("Select * FROM Comments WHERE LinkType = 'Job' AND LinkID = " & OldJobID, dt) Then
            For i As Integer = 0 To dt.Rows.Count - 1
                ' Each linked comment is duplicated with its original CommentDate value, and the
                ' new row's LinkID points to the new job. The old job's comments stay in place.
                AddToBatchSQL("INSERT INTO Comments (CommentDate,LinkType,LinkID,Comment) VALUES (" & dt.Rows(i)("CommentDate") & ",'Job'," & NewJobID & "," & CreateMySQLQueryString(dt.Rows(i)("Comment")) & ")", sc)
            Next
        End If
        CleanupDT(dt)

        ' run the update
        If MySQLExecute(sc, , "Convert estimate") = -1 Then
            MyMsgBox("A problem occurred while converting the estimate. Conversion transaction failed.")
            Return False
        End If

        ' The job update message is sent only after the batch has succeeded.
        FormMessage(0, "Job Update", NewJobID)
        Return True

    End Function

#End Region

#Region "Prev Next buttons"


    ''' <summary>
    ''' Both tags are cleared first, so a target from an earlier job can't survive when no neighbour
    ''' is found. The query lists this vehicle's jobs newest first, leaving out bookings and
    ''' estimates.
    ''' </summary>
    Public Sub CheckVehButs()
        Dim dt As DataTable = Nothing
        PrevBut.Tag = ""
        NextBut.Tag = ""

        If ValidID(VehicleID.Text) Then
            Dim sc As String
            Dim count As Integer = 0
            Dim first As Integer
            Dim valid As Boolean

            valid = False
            sc = "Select JobID FROM Jobs" &
        " WHERE JobType <> 'Booking' AND JobType <> 'Estimate' AND VehicleID = " & GetInteger(VehicleID.Text) &
        " ORDER BY OpenedDate DESC"

            If MySQLQuickQuery(sc, dt) Then
                ' first holds the previous row's JobID. When the current job is found, that
                ' previous (newer) row becomes the Next target, and the row after it (older)
                ' becomes the Prev target. For example, with IDs 30, 25, 20 and current job 25,
                ' Next is 30 and Prev is 20. The newest job gets no Next, and a job not in the
                ' list, such as an estimate, gets neither.
                For intLoopCounter = 0 To dt.Rows.Count - 1
                    With dt.Rows(intLoopCounter)
                        count += 1

                        If valid Then
                            PrevBut.Tag = .Item("JobID")
                            valid = False
                            Exit For
                        End If

                        If .Item("JobID") = GetInteger(JobID.Text) Then
                            If count > 1 Then
                                NextBut.Tag = first
                            End If
                            valid = True
                        End If

                        first = .Item("JobID")

                    End With
                Next
            End If
            CleanupDT(dt)

        End If


        ' Each button is enabled only when its tag holds a valid job ID.
        PrevSwitch(ValidID(PrevBut.Tag))
        NextSwitch(ValidID(NextBut.Tag))
    End Sub
#End Region

#Region "Prev Next button handling"

    ''' <summary>
    ''' Enabled is assigned only when it differs from the wanted state.
    ''' </summary>
    Sub PrevSwitch(onoff As Boolean)
        If PrevBut.Enabled <> onoff Then
            PrevBut.Enabled = onoff
        End If
    End Sub

    Sub NextSwitch(onoff As Boolean)
        If NextBut.Enabled <> onoff Then
            NextBut.Enabled = onoff
        End If
    End Sub

    ''' <summary>
    ''' An invalid ID does nothing. Otherwise the target job card opens first and then this form
    ''' closes.
    ''' </summary>
    Public Sub ChangeJob(jid As Integer)
        If ValidID(jid) Then
            DoJobCard(jid)
            Close()
        End If
    End Sub

#End Region

#Region "Scanning"

    ''' <summary>
    ''' Without HaveModule1 the scan form never opens. The current service is set before ScanForm
    ''' opens, and this form's FormID is passed to it.
    ''' </summary>
    Public Sub DoScanMode()
        If HaveModule1 Then
            SetCurrentService()
            GoToUniqueForm(GetType(ScanForm), , FormID)
        Else
            MyMsgBox("This feature has not been unlocked.")
            Exit Sub
        End If
    End Sub

#End Region


#Region "Preparing the form"

    ''' <summary>
    ''' Used for job types that have no vehicle, and for jobs with no valid VehicleID, to retitle
    ''' the two text frames.
    ''' </summary>
    Sub NoVehicleDetails()
        FaultsFrame.Text = "Notes"
        WorkDoneFrame.Text = "Work Performed"
    End Sub

    ''' <summary>
    ''' FormReady stays False while the steps run. An exception in one step is reported with that
    ''' step's name, and the loop carries on with the next step. FormReady therefore becomes True
    ''' even when a step failed.
    ''' </summary>
    Public Overrides Sub PrepMe()
        FormReady = False

        ' The list order is the run order. Each name must match a Case label in PrepProcess
        ' exactly, because a name with no match runs nothing.
        Dim Processes As List(Of String) = New List(Of String) From {"Initialising form", "Initialising job", "Loading job items", "Job rounding", "Job figures", "Checking status", "Current odo", "Show details", "Check buttons", "Setting vars", "Checking reminder", "Getting DRID", "Find source combo", "Check special flag"}
        Dim uname As String = ""
        ' uname is declared outside the loop so that the Catch block can report which step failed.
        For Each uname In Processes
            Try
                PrepProcess(uname)
            Catch ex As Exception
                HandleException(ex, "while prepping job card [" & uname & "]", , "PrepMe")
            End Try
        Next

        FormReady = True
    End Sub

    Private Sub PrepProcess(Process As String)

        Dim pm As Double = 5
        Dim t1 As Double = Microsoft.VisualBasic.DateAndTime.Timer
        Dim t2 As Double
        Select Case Process
            Case "Initialising form"
                SetupJobCardGrid()
                SetupSummaryGrid()
                SetupEmployees()
                SetupSources()
                CreateJCMenus()
                ' Both VV buttons are shown only when VVKey is not empty.
                VVBut1.Visible = VVKey <> ""
                VVBut2.Visible = VVKey <> ""

            Case "Initialising job"
                InitJob()

            Case "Loading job items"
                LoadJobItems()

            Case "Job rounding"
                CheckJobRounding()

            Case "Job figures"
                JobFigures()

            Case "Checking status"
                CheckJobStatus()

            Case "Current odo"
                GetCurrentOdo()

            Case "Show details"
                ShowJobDetails()

            Case "Check buttons"
                CheckVehButs()
                CheckJCMyAC()

            ' Runs after all the loading and display steps, clearing the odometer flags and the
            ' changed status.
            Case "Setting vars"
                CheckingOdo = False
                JustCheckedOdo = False
                ResetJobChangedStatus()

            Case "Checking reminder"
                CheckRemind()

            Case "Getting DRID"
                GetDRID()

            Case "Find source combo"
                ' Selects the Source combo entry whose number matches the integer in SourceID.
                FindComboNumberValue(Source, GetInteger(SourceID.Text))

            Case "Check special flag"
                CheckSpecialFlag()

        End Select


        t2 = Microsoft.VisualBasic.DateAndTime.Timer - t1
    End Sub

    ''' <summary>
    ''' ToBeClosed is reset before the guards, so during shutdown, an integrity check or another
    ''' operation it stays False whatever SpecialFlag holds.
    ''' </summary>
    Private Sub CheckSpecialFlag()
        ToBeClosed = False
        If ShuttingDown Then Exit Sub
        If IntCheckInProgress Then Exit Sub
        If CurrentlyPerformingOperation() Then Exit Sub
        If SpecialFlag.Text = "1" Then
            ToBeClosed = True
        End If
    End Sub

    ''' <summary>
    ''' Reminds at most once a day, and only for open jobs when EstRemind is on and the job wasn't
    ''' opened today. Dates are compared as dd/MM/yy strings, so OpenedDate and LastRemind must hold
    ''' that exact format. For example, a job opened and last reminded on earlier days gets a
    ''' reminder, and LastRemind is then saved in both the database and the field, so it is skipped
    ''' until the next day.
    ''' </summary>
    Private Sub CheckRemind()
        If Not ValidID(JobID.Text) Then Exit Sub
        If ShuttingDown Then Exit Sub
        If IntCheckInProgress Then Exit Sub
        If Not ValidID(JobID.Text) Then Exit Sub
        If Not EstRemind Then Exit Sub
        If ClosedDate.Text <> "" Then Exit Sub

        If OpenedDate.Text = Date.Now.ToString("dd/MM/yy") Then Exit Sub

        If LastRemind.Text = Date.Now.ToString("dd/MM/yy") Then Exit Sub

        MyMsgBox("Reminder - Please check your estimated hours for this job today.", "Reminder")
        MySQLExecute("UPDATE Jobs SET LastRemind = " & GetMyDateFromDate(Date.Now) & " WHERE JobID = " & GetInteger(JobID.Text))
        LastRemind.Text = Date.Now.ToString("dd/MM/yy")

    End Sub

#End Region

    ''' <summary>
    ''' Always starts with the registration, then adds each non-empty vehicle field followed by a
    ''' space.
    ''' </summary>
    Public Sub RefreshVehicleFirstLine()
        Dim bs As String = "Rego: " & Registration.Text & "     "
        If Year.Text <> "" Then bs &= Year.Text & " "
        If Make.Text <> "" Then bs &= Make.Text & " "
        If Model.Text <> "" Then bs &= Model.Text & " "
        If Series.Text <> "" Then bs &= Series.Text & " "
        If EngineType.Text <> "" Then bs &= EngineType.Text & " "

        VehicleFirstLine.Text = bs

    End Sub

    ''' <summary>
    ''' Each non-empty field gets a label and five trailing spaces. Hours are shown only when
    ''' VehicleEH's integer value is not zero.
    ''' </summary>
    Public Sub RefreshVehicleSecondLine()
        Dim bs As String = "Odo: " & VehicleOdo.Text & "     "
        If LoyaltyStarted.Text <> "" Then bs &= "Loyalty: " & LoyaltyStarted.Text & "     "
        If LoyaltyPoints.Text <> "" Then bs &= "Points: " & LoyaltyPoints.Text & "     "
        If GetInteger(VehicleEH.Text) <> 0 Then bs &= "Hours: " & GetInteger(VehicleEH.Text) & "     "
        If FleetNo.Text <> "" Then bs &= "Fleet#: " & FleetNo.Text & "     "
        If RegoCheckDate.Text <> "" Then bs &= "Rego check: " & RegoCheckDate.Text & "     "
        If NextWarrantDate.Text <> "" Then bs &= "Next warrant: " & NextWarrantDate.Text & "     "
        If VINNumber.Text <> "" Then bs &= "VIN: " & VINNumber.Text & "     "

        VehicleSecondLine.Text = bs

    End Sub

    ''' <summary>
    ''' Builds the next-service phrase from whichever parts exist. With a type, a date and an
    ''' odometer of 15000, the result reads "Next service: A on &lt;date&gt; or 15,000kms". With
    ''' only a type and an odometer it reads "A at 15,000kms". The Reference entry adds a five-space
    ''' separator only when text already comes before it.
    ''' </summary>
    Public Sub RefreshVehicleThirdLine()
        Dim bs As String = ""
        If RSAToDate.Text <> "" Then bs &= "RSA expiry: " & RSAToDate.Text & "     "
        If NextServiceType.Text <> "" Or NextServiceDate.Text <> "" Or NextServiceOdo.Text <> "" Then
            bs &= "Next service: "
            If NextServiceType.Text <> "" Then bs &= NextServiceType.Text
            If NextServiceDate.Text <> "" Then
                If NextServiceType.Text <> "" Then bs &= " on "
                bs &= NextServiceDate.Text
            End If
            If NextServiceOdo.Text <> "" Then
                If NextServiceDate.Text <> "" Then
                    bs &= " or "
                ElseIf NextServiceType.Text <> "" Then
                    bs &= " at "
                End If
                bs &= Format(GetInteger(NextServiceOdo.Text), "###,###kms")
            End If
        End If
        If IgnitionKey.Text <> "" Then
            If bs <> "" Then bs &= "     "
            bs &= "Reference: " & IgnitionKey.Text
        End If

        VehicleThirdLine.Text = bs

    End Sub

    ''' <summary>
    ''' The first name is added only when present, otherwise the line is just the company. The key
    ''' tag is appended through AddToString.
    ''' </summary>
    Public Sub RefreshClientFirstLine()
        Dim bs As String
        If FirstName.Text <> "" Then
            bs = FirstName.Text & " " & ClientCompany.Text
        Else
            bs = ClientCompany.Text
        End If
        AddToString(KeyTag.Text, bs, "Key tag: ", 10)

        ClientFirstLine.Text = bs

    End Sub


    ''' <summary>
    ''' The address passes through FixAddress, and suburb, state and postcode are added only when
    ''' non-empty.
    ''' </summary>
    Public Sub RefreshClientSecondLine()
        Dim bs As String = FixAddress(Address.Text)
        If Suburb.Text <> "" Then bs &= ", " & Suburb.Text
        If State.Text <> "" Then bs &= "  " & State.Text
        If PostCode.Text <> "" Then bs &= "  " & PostCode.Text

        ClientSecondLine.Text = bs

    End Sub

    Public Sub RefreshClientThirdLine()
        Dim bs As String = ""
        AddToString(HomePhone.Text, bs, "Home: ", 0)
        AddToString(WorkPhone.Text, bs, "Work: ", 3)
        AddToString(Mobile.Text, bs, "Mobile: ", 3)

        ' The discount is shown when either rate is above zero. Equal rates show once, as "10%",
        ' while different rates show parts then labour, as "10%/5%".
        If GetDouble(ClientDiscountParts.Text) > 0 Or GetDouble(ClientDiscountLabour.Text) > 0 Then
            Dim cd As String = ""
            If GetDouble(ClientDiscountParts.Text) = GetDouble(ClientDiscountLabour.Text) Then
                cd = GetDouble(ClientDiscountParts.Text) & "%"
            Else
                cd = GetDouble(ClientDiscountParts.Text) & "%/" & GetDouble(ClientDiscountLabour.Text) & "%"
            End If
            AddToString(cd, bs, "Discount: ", 10)
        End If

        ClientThirdLine.Text = bs

    End Sub

    ''' <summary>
    ''' Rebuilds all six header lines from the current field values, then refreshes the notes and
    ''' pictures indicators.
    ''' </summary>
    Public Sub ShowJobDetails()

        RefreshVehicleFirstLine()
        RefreshVehicleSecondLine()
        RefreshVehicleThirdLine()
        RefreshClientFirstLine()
        RefreshClientSecondLine()
        RefreshClientThirdLine()

        CheckClientNotes()
        CheckVehicleNotes()
        CheckJobNotes()
        CheckJobPics()

    End Sub

#Region "Check job status"

    ''' <summary>
    ''' A closed job disables item editing but keeps the labour and clock buttons enabled. An
    ''' estimate then hides both close and reopen, and shows Convert only until Converted holds a
    ''' valid ID.
    ''' </summary>
    Public Sub CheckJobStatus()
        DynamicBut.Visible = False
        Dim ajc As Boolean
        If ClosedDate.Text <> "" Then
            ServiceBut.Enabled = False
            PartBut.Enabled = False
            ScanBut.Enabled = False
            BuyInBut.Enabled = False
            RemoveBut.Enabled = False
            CloseJobBut.Visible = False
            ReopenJobBut.Visible = True
            LabourBut.Enabled = True
            ClockBut.Enabled = True
            ImportBut.Enabled = False
            DiscountBut.Enabled = False
            OrderBut.Enabled = False
        Else
            ServiceBut.Enabled = True
            PartBut.Enabled = True
            ScanBut.Enabled = True
            BuyInBut.Enabled = True
            RemoveBut.Enabled = True
            CloseJobBut.Visible = True
            ReopenJobBut.Visible = False
            LabourBut.Enabled = True
            ClockBut.Enabled = True
            ImportBut.Enabled = True
            DiscountBut.Enabled = True
            OrderBut.Enabled = True
        End If
        If JobType.Text = "Estimate" Then
            CloseJobBut.Visible = False
            ReopenJobBut.Visible = False
            ConvertBut.Visible = Not ValidID(Converted.Text)
        Else
            ConvertBut.Visible = False
        End If
        Select Case JobType.Text
            Case "Cash"
                ClientFrame.Visible = False
                VehicleFrame.Visible = False
                ' Hiding the client and vehicle frames frees the space above the parts frame. The
                ' frame moves to Top 5 and grows by the same amount, so its bottom edge stays put.
                ' For example, Top 200 becomes 5 and Height grows by 195. On a repeat call Top is
                ' already 5, so Height grows by 0.
                Dim top As Integer = PartsFrame.Top - 5
                PartsFrame.Top = 5
                PartsFrame.Height += top

                ClientBut.Enabled = False
                VehicleBut.Enabled = False

                NoVehicleDetails()

            Case "Charge", "Credit"
                ClientFrame.Visible = True
                VehicleFrame.Visible = False

                ClientBut.Enabled = True
                VehicleBut.Enabled = False

                NoVehicleDetails()

            Case Else
                ClientFrame.Visible = True
                ' For other job types the vehicle frame and button depend on whether VehicleID
                ' holds a valid ID.
                ajc = ValidID(VehicleID.Text)
                VehicleFrame.Visible = ajc
                ClientBut.Enabled = True
                VehicleBut.Enabled = ValidID(VehicleID.Text)
                If Not ValidID(VehicleID.Text) Then
                    NoVehicleDetails()
                End If

        End Select
        If JobType.Text = "Credit" Then
            CreditMemoLabel.Visible = True
        Else
            CreditMemoLabel.Visible = False
        End If

        ShowNavPro()

        ' The window caption is built from the job type, ID, dates, user, converted link and
        ' special flag.
        Text = GetJobCaption(JobType.Text, GetInteger(JobID.Text), StartDate.Text, OpenedDate.Text, ClosedDate.Text, Username.Text, GetInteger(Converted.Text), GetInteger(SpecialFlag.Text))

    End Sub

#End Region

End Class
