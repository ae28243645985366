''' <summary>
''' A clock-on/clock-off form that records an employee's time against either a job or an NC in the
''' Clocks table. The selection is held in the hidden text fields JobID and EmployeeID, with an NC
''' stored as the negative of its NCID, so the sign tells the two kinds apart. Picking or entering
''' items calls GotJob, GotNC or GotEmployee, each of which calls NextItem. NextItem either moves
''' focus to the next missing item or, once both are set, calls DoClock. DoClock closes the
''' employee's open clock rows, may insert a new one, reports the result, refreshes any open
''' DiaryForm and closes the form.
''' </summary>
Public Class ClockForm
    Inherits MyBaseFormClass
    Public Overrides Sub PrepMe()
        ' FormReady is held False while the controls are reset and set True only before NextItem
        ' runs.
        FormReady = False
        SetupClockForm()

        ' The radio choice comes from the sign of JobID.Text before ClearClock empties it, so a
        ' negative (NC) value selects IsNC.
        If GetInteger(JobID.Text) < 0 Then
            IsNC.Checked = True
        Else
            IsJob.Checked = True
        End If
        CheckForm()

        ClearClock()

        FormReady = True
        NextItem()

    End Sub
    Private Sub SetupClockForm()
        ' A Static local in an instance method lasts for the life of the form, so the combo lists
        ' are filled once and calling PrepMe again does not add duplicate items.
        Static STFSetup As Boolean = False

        If STFSetup = False Then

            Dim dt As DataTable = Nothing
            Dim rowcount As Integer

            ' Only open jobs are listed: opened, not yet closed, and not of type Estimate, Booking
            ' or Rebuild.
            If MySQLQuickQuery("Select JobID FROM Jobs WHERE JobType <> 'Estimate' AND JobType <> 'Booking' AND JobType <> 'Rebuild' AND OpenedDate > 0 AND ClosedDate = 0 ORDER BY JobID", dt, False) Then
                For rowcount = 0 To dt.Rows.Count - 1
                    JobCombo.Items.Add(New MyComboItem(dt.Rows(rowcount)("JobID").ToString, CInt(dt.Rows(rowcount)("JobID"))))
                Next
            End If
            CleanupDT(dt)

            If MySQLQuickQuery("Select NCID,NC FROM NCs WHERE Hidden = 0 ORDER BY NC", dt, False) Then
                For rowcount = 0 To dt.Rows.Count - 1
                    NCCombo.Items.Add(New MyComboItem(CStr(dt.Rows(rowcount)("NC")), CInt(dt.Rows(rowcount)("NCID"))))
                Next
            End If
            CleanupDT(dt)

            If MySQLQuickQuery("Select EmployeeID,ELastName,EFirstName FROM Employees WHERE IsTech = True AND Hidden = False ORDER BY ELastName,EFirstName", dt, False) Then
                For rowcount = 0 To dt.Rows.Count - 1
                    TechCombo.Items.Add(New MyComboItem(MakeEmployeeName(CStr(dt.Rows(rowcount)("ELastName")), CStr(dt.Rows(rowcount)("EFirstName"))), CInt(dt.Rows(rowcount)("EmployeeID"))))
                Next
            End If
            CleanupDT(dt)

            STFSetup = True
        End If

    End Sub
    Private Sub CheckForm()
        ' Whichever radio is checked, the text of the other combo is blanked so only one kind of
        ' target is shown.
        If IsJob.Checked = True Then NCCombo.Text = ""
        If IsNC.Checked = True Then JobCombo.Text = ""
    End Sub
    Private Sub ClockForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        Me.Close()
    End Sub

    Private Sub ViewBut_Click(sender As Object, e As EventArgs) Handles ViewBut.Click
        If CheckAccess(UserAccess.Clocks, -1, "Access denied." & vbCrLf & vbCrLf & "The current user does not have permission to use this function.") = False Then Exit Sub
        ' The filter matches the stored value and its negation; for job 12 it reads JobID = 12 OR
        ' JobID = -12.
        DoPicklist(PickMode.PM_Clock, False, "JobID = " & GetInteger(JobID.Text) & " OR JobID = -" & GetInteger(JobID.Text), 0, 0, "", 0, False, False, False, Nothing)
        Me.Close()
    End Sub

    Private Sub ClearClock()
        ClearJob()
        ClearEmployee()
        ViewBut.Enabled = False
    End Sub
    Private Sub ClearJob()
        JobID.Text = ""
        JobCombo.Text = ""
        NCCombo.Text = ""
    End Sub
    Private Sub ClearEmployee()
        EmployeeID.Text = ""
        TechCombo.Text = ""
    End Sub

    Sub GotEmployee(eid As Integer)
        If ValidID(eid) = False Then Exit Sub
        ' Setting control text and check states here can raise handlers that lead back into this
        ' method, so the Static flag drops any nested call.
        Static AlreadyBusy As Boolean = False
        If AlreadyBusy = True Then Exit Sub
        AlreadyBusy = True

        EmployeeID.Text = eid.ToString
        TechCombo.Text = GetEmployeeName(eid)
        NextItem()

        AlreadyBusy = False
    End Sub
    Sub GotJob(jid As Integer)
        If ValidID(jid) = False Then Exit Sub
        Static AlreadyBusy As Boolean = False
        If AlreadyBusy = True Then Exit Sub
        AlreadyBusy = True

        JobID.Text = jid.ToString
        ' Checking IsJob raises CheckedChanged, which runs CheckForm and blanks NCCombo.
        If IsJob.Checked = False Then IsJob.Checked = True
        ViewBut.Enabled = True
        NextItem()

        AlreadyBusy = False
    End Sub
    Sub GotNC(NCID As Integer)
        If ValidID(NCID) = False Then Exit Sub
        Static AlreadyBusy As Boolean = False
        If AlreadyBusy = True Then Exit Sub
        AlreadyBusy = True

        ' The NC is stored negated, so NCID 7 becomes "-7". NextItem and DoClock treat that as an
        ' NC.
        JobID.Text = CStr(-CDbl(NCID.ToString))
        If IsNC.Checked = False Then IsNC.Checked = True
        ViewBut.Enabled = True
        NextItem()


        AlreadyBusy = False
    End Sub

    Private Sub IsJob_CheckedChanged(sender As Object, e As EventArgs) Handles IsJob.CheckedChanged
        CheckForm()
    End Sub

    Private Sub IsNC_CheckedChanged(sender As Object, e As EventArgs) Handles IsNC.CheckedChanged
        CheckForm()
    End Sub

    Private Sub JobCombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles JobCombo.SelectedIndexChanged
        Dim JID As Integer
        JID = GetInteger(JobCombo.Text)
        ' The job combo text is the JobID itself, so it is parsed as a number rather than read
        ' from the item's IntValue.
        If ValidID(JID) = True Then GotJob(JID)
    End Sub

    Private Sub JobCombo_KeyDown(sender As Object, e As KeyEventArgs) Handles JobCombo.KeyDown
        'handles key press. If it is Enter then we check for a valid entry
        If e.KeyCode = Keys.Enter Then
            ProcessJob()
        End If
    End Sub
    Private Sub NCCombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles NCCombo.SelectedIndexChanged
        Dim NCID As Integer
        If NCCombo.SelectedIndex < 0 Then Exit Sub
        ' The NC combo shows names, so the ID comes from the selected item's IntValue.
        NCID = CType(NCCombo.Items(NCCombo.SelectedIndex), MyComboItem).IntValue
        If ValidID(NCID) = True Then GotNC(NCID)
    End Sub
    Private Sub TechCombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TechCombo.SelectedIndexChanged
        Dim EmployeeID As Integer
        If TechCombo.SelectedIndex < 0 Then Exit Sub
        EmployeeID = CType(TechCombo.Items(TechCombo.SelectedIndex), MyComboItem).IntValue
        If ValidID(EmployeeID) = True Then GotEmployee(EmployeeID)
    End Sub
    Private Sub TechCombo_KeyDown(sender As Object, e As KeyEventArgs) Handles TechCombo.KeyDown
        'handles key press. If it is Enter then we check for a valid entry
        If e.KeyCode = Keys.Enter Then
            ProcessTech()
        End If
    End Sub
    Private Sub NextItem()
        'move focus or clock on/off
        Static AlreadyBusy As Boolean = False
        If AlreadyBusy = True Then Exit Sub
        AlreadyBusy = True

        ' A negative value (an NC) counts as a chosen target alongside a valid job ID. With both
        ' target and employee set, the clock is recorded.
        If (ValidID(JobID.Text) = True Or GetInteger(JobID.Text) < 0) And ValidID(EmployeeID.Text) = True Then
            DoClock()
        ElseIf ValidID(JobID.Text) = True Or GetInteger(JobID.Text) < 0 Then
            MyControlFocus(TechCombo)
        Else
            ' With no usable target, any partial job entry is cleared and focus goes to the combo
            ' for the kind that is checked.
            If IsJob.Checked Then
                ClearJob()
                MyControlFocus(JobCombo)
            Else
                ClearJob()
                MyControlFocus(NCCombo)
            End If
        End If


        AlreadyBusy = False
    End Sub
    Public Sub ProcessJob()
        'checks job and marks it if valid
        If JobCombo.Text = "" Then
            'just blanks the job and exits
            ClearJob()
            Exit Sub
        End If

        Dim testID As Integer
        testID = GetInteger(JobCombo.Text)
        If ValidID(testID) = False Then
            ClearJob()
            Exit Sub
        End If

        ' A typed job only has to exist in Jobs, not be in the open-job list. DoClock later
        ' rejects closed jobs through JobClosed.
        If MySQLCheckQuery("Select JobID from Jobs WHERE JobID = " & testID.ToString, False) = True Then
            GotJob(testID)
            Exit Sub
        End If

        'default is to blank job
        ClearJob()

    End Sub
    Private Sub ProcessTech()
        'checks technician and marks it if valid
        If TechCombo.Text = "" Then
            'just blanks the technician and exits
            ClearEmployee()
            Exit Sub
        End If

        Dim testID As Integer
        ' The technician entry is parsed as a number, so typing works by EmployeeID rather than by
        ' name.
        testID = GetInteger(TechCombo.Text)
        If ValidID(testID) = False Then
            ClearEmployee()
            Exit Sub
        End If
        If MySQLCheckQuery("Select EmployeeID from Employees WHERE EmployeeID = " & testID.ToString, False) = True Then
            GotEmployee(testID)
            Exit Sub
        End If

        'default is to blank technician
        ClearEmployee()

    End Sub
    Private Sub DoClock()
        Dim dt As DataTable = Nothing
        Dim JID As Integer
        Dim EID As Integer
        JID = GetInteger(JobID.Text)
        ' Zero means no target; negative NC values pass this check.
        If JID = 0 Then Exit Sub

        EID = GetInteger(EmployeeID.Text)
        If ValidID(EID) = False Then Exit Sub

        Static isRunning As Boolean = False
        If isRunning = True Then Exit Sub
        isRunning = True

        Dim dat As Date = Date.Now

        ' strMsg starts with the timestamp, so it is never empty. Every path that reaches CantProc
        ' therefore shows the message and closes the form.
        Dim strMsg As String = dat.ToString("d MMM yyyy, h:mmtt")

        ' Every open row (ClockOff is Null) for this employee is closed before any new clock-on.
        If MySQLQuickQuery("Select * from Clocks WHERE EmployeeID = " & EID & " AND ClockOff IS Null", dt, False) Then
            Dim SwitchedJobs As Boolean = False
            Dim rowcount As Integer
            For rowcount = 0 To dt.Rows.Count - 1
                With dt.Rows(rowcount)
                    Dim theJID As Integer = CInt(.Item("JobID"))
                    Dim theCID As Integer = CInt(.Item("ClockID"))
                    Dim theStart As Date = CDate(.Item("ClockOn"))
                    Dim destJobDesc As String = ""
                    If theJID < 0 Then
                        destJobDesc = GetNC(0 - theJID)
                    Else
                        destJobDesc = "Job " & theJID.ToString
                    End If
                    If theJID <> JID Then
                        ' Declining the prompt stops the whole operation. Rows already closed in
                        ' earlier passes of this loop stay closed.
                        If YesNo(TechCombo.Text & " is already clocked ON to " & destJobDesc & "." & vbCrLf & vbCrLf & "Do you wish to clock this person off?", "Clock OFF from other job?") = False Then
                            isRunning = False
                            Exit Sub
                        End If
                    End If

                    Dim timeDiff As Long
                    ' CalcTime is the number of minutes from ClockOn to now as computed by
                    ' DateDiff; for example, ClockOn 09:00 and now 10:30 gives 90.
                    timeDiff = DateDiff(DateInterval.Minute, theStart, dat)

                    ' The format string wraps the timestamp in single quotes so it can be used
                    ' directly as an SQL literal.
                    MySQLExecute("UPDATE Clocks SET ClockOff = " & dat.ToString("\'yyyy-MM-dd HH:mm:ss\'") & ", CalcTime = " & timeDiff & " WHERE ClockID = " & theCID, False, "", False)
                    PickListIsOld(PickMode.PM_Clock)

                    If strMsg <> "" Then strMsg = strMsg & vbCrLf & vbCrLf
                    strMsg = strMsg & TechCombo.Text & " clocked OFF from " & destJobDesc & "."

                    If theJID <> JID Then SwitchedJobs = True
                End With
            Next
            CleanupDT(dt)
            ' If every row closed was for this same target, no new row is inserted. Scanning the
            ' same job again while clocked on to it therefore acts as a clock-off.
            If SwitchedJobs = False Then GoTo CantProc
        End If

        'now despite the above, we definitely can accept a clock on
        Dim onJID As Integer
        Dim onJobDesc As String = ""

        onJID = JID
        If onJID < 0 Then
            onJobDesc = GetNC(0 - onJID)
        Else
            onJobDesc = "Job " & onJID.ToString
            ' Only real jobs are checked for being closed; NCs have no closed state here.
            If JobClosed(onJID) = True Then
                MyMsgBox("Job " & onJID.ToString & " is closed. You cannot clock on to a closed job.", "Automation", False, "")
                isRunning = False
                Exit Sub
            End If
        End If


        ' The new row has ClockOff Null and CalcTime 0, which is what the open-clock query above
        ' looks for on the next scan.
        MySQLExecute("INSERT INTO Clocks (EmployeeID,JobID,ClockOn,ClockOff,CalcTime) VALUES (" & EID & "," & onJID & "," & dat.ToString("\'yyyy-MM-dd HH:mm:ss\'") & ",Null,0)", False, "", False)
        PickListIsOld(PickMode.PM_Clock)

        If strMsg <> "" Then strMsg = strMsg & vbCrLf & vbCrLf
        strMsg = strMsg & TechCombo.Text & " clocked ON to " & onJobDesc & "."

CantProc:
        If strMsg <> "" Then

            'send the details to the listing window
            MyMsgBox(strMsg, "Automation", False, "")

            'update it if open
            For Each dg In Application.OpenForms.OfType(Of DiaryForm)().ToList
                dg.LoadLastClocks()
            Next

            ' The selection is cleared before closing so a reused instance starts empty.
            ClearClock()
            Me.Close()
        End If
        isRunning = False
    End Sub

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        NextItem()
    End Sub
    Public Sub SetClock(ByVal JobID As Integer, ByVal EmpID As Integer)
        ' PrepMe ends with NextItem on empty fields. GotJob or GotNC then moves focus to the
        ' technician, and GotEmployee completes the pair, so NextItem goes on to DoClock.
        PrepMe()
        If JobID < 0 Then
            ' A negative JobID is an NC and is passed to GotNC as its positive NCID, which GotNC
            ' negates again.
            GotNC(-JobID)
        Else

            GotJob(JobID)
        End If
        GotEmployee(EmpID)

    End Sub
End Class
