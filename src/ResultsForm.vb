' Shows marketing search results as a grid with one row per client, vehicle and service, and acts
' on the rows ticked in the last column: it opens client, vehicle or booking details, adds notes
' or tasks, prints, exports, and sends bulk SMS, email, enhanced email, reward or MyAC
' communications. Each bulk action starts in a button handler that checks the Processing flag and
' counts the ticked rows, then either opens a picklist with this form's FormID or calls a wrapper
' directly. MyEvent receives named events with an ID and dispatches the "SMS", "Email", "Reward
' Update" and "MyAC template" cases to the matching Do wrappers. Each wrapper holds Processing
' around its worker (the method with a trailing underscore) so that only one run works over the
' ticks at a time. Workers read row values by fixed column index, send row by row, clear the tick
' on each row that succeeds, and finish with a summary.
Imports System.Web
Imports Automation.Glob

''' <summary>
''' The results live entirely in ResultsGrid; apart from the public check flags, the form itself
''' keeps only the Processing flag and EmailMode between calls.
''' </summary>
Public Class ResultsForm
    Public SRCheck As Boolean
    Public BCheck As Boolean
    Public EstCheck As Boolean
    Public ClientOnlyCheck As Boolean

    ''' <summary>
    ''' Stays True for the whole of a bulk send, a report print or an enhanced email run. Button
    ''' handlers refuse to start while it is set, and the Do wrappers return silently.
    ''' </summary>
    Private Processing As Boolean

    ''' <summary>
    ''' Column indexes into ResultsGrid that match the positions in the Titles array in
    ''' SetupResultsGrid; for example Titles(7) is "Mobile" and Titles(19) is "_CC". Moving a column
    ''' there means changing these values too.
    ''' </summary>
    Private Const Col_Mobile = 7
    Private Const Col_Email = 8
    Const Col_Tasks = 16
    Const Col_Last = 17
    Const Col_MyAC = 18
    Const Col_ToName = 19
    Const Col_Check = 20

    ''' <summary>
    ''' Set by the two email buttons just before control passes on to the picklist or the enhanced
    ''' send.
    ''' </summary>
    Private EmailMode As String 'Normal or Enhanced

    ''' <summary>
    ''' Exposes the Processing flag to callers outside the form, alongside SetProcessing.
    ''' </summary>
    Public Function IsProcessing() As Boolean
        IsProcessing = Processing
    End Function

    Public Sub SetProcessing(ByVal OnOff As Boolean)
        Processing = OnOff
    End Sub

    ''' <summary>
    ''' Returns True when the user answers No to the prompt and False when they answer Yes, because
    ''' closing drops the whole result set held in the grid.
    ''' </summary>
    Public Overrides Function ExtraCancelReason() As Boolean
        If Not YesNo("By closing this form you will lose the current set of results." & vbCrLf & vbCrLf & "Are you sure you want to close?", _
                     "Close results?") Then
            ExtraCancelReason = True
        Else
            ExtraCancelReason = False
        End If
    End Function


    ''' <summary>
    ''' Handles named events that carry an ID. "Task Update" and "Note Update" refresh the task
    ''' columns for one client. The other four cases convert id with GetInteger and run the matching
    ''' wrapper, which does nothing if Processing is already set.
    ''' </summary>
    Public Overrides Sub MyEvent(ByVal what As String, ByVal id As Object)
        Dim rsTemp As DataTable = Nothing
        Dim tID As Integer
        Dim GotOne As Boolean
        Dim OSA As String, OSD As String
        Dim i As Integer
        Select Case what
            Case "Task Update", "Note Update"
                ' Maps a task or note ID back to a client. Only rows with TaskType 2 are taken,
                ' and their LinkID is compared with column 0 (ClientID). If the query does not
                ' return True, the grid is left unchanged.
                If MySQLQuickQuery("Select LinkID from Tasks WHERE TaskID = " & GetInteger(id) & " AND TaskType = 2", rsTemp, False) Then
                    tID = rsTemp.Rows(0)("LinkID")
                    ' A client can appear on several rows, one per vehicle or service, so
                    ' GetOSLast is called only on the first matching row. Its two results are
                    ' reused for every later match of the same client.
                    GotOne = False
                    OSA = ""
                    OSD = ""
                    For i = 0 To ResultsGrid.Rows.Count - 1
                        If ResultsGrid.CellValues(i, 0) = tID Then
                            If Not GotOne Then
                                GetOSLast(tID, OSA, OSD)
                                GotOne = True
                            End If
                            ' OSA goes to the Tasks OS column (16) and OSD to the Last task column
                            ' (17).
                            ResultsGrid.CellValues(i, Col_Tasks) = OSA
                            ResultsGrid.CellValues(i, Col_Last) = OSD
                        End If
                    Next i
                End If
                ' rsTemp is released whether or not the query succeeded.
                CleanupDT(rsTemp)
            Case "SMS"
                DoSMS(GetInteger(id))
            Case "Email"
                DoEmail(GetInteger(id))
            Case "Reward Update"
                DoReward(GetInteger(id))
            Case "MyAC template"
                DoMyAC(GetInteger(id))
        End Select
    End Sub

    Private Sub OKBut_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OKBut.Click
        SaveOriginalValues()
        Close()
    End Sub

    Private Sub CreateImageList()
        ' ImageList images are referenced by position, so the order in which they are added fixes
        ' their indexes: 0 comment, 1 star, 2 myac.
        Dim myimagelist As New System.Windows.Forms.ImageList()

        ' Initialize the ImageList object by adding images to it.
        myimagelist.Images.Add(My.Resources.ImageResource.comment_small)
        myimagelist.Images.Add(My.Resources.ImageResource.star_small)
        myimagelist.Images.Add(My.Resources.ImageResource.myac_small)

        ResultsGrid.ImageList = myimagelist
    End Sub

    Private Sub ResultsForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        CreateImageList()
        BigForm(Me)
    End Sub

    ''' <summary>
    ''' The column positions set here are the ones that the Col_ constants and the fixed indexes 0,
    ''' 1, 2, 11 and 12 rely on.
    ''' </summary>
    Public Sub SetupResultsGrid()
        Dim Titles() As String
        Dim i As Integer

        ' ReDim to 20 gives 21 slots, indexes 0 to 20. The last one, "^", is column 20: the tick
        ' column that the rest of the form reaches through Cols.Count - 1.
        ReDim Titles(20)
        Titles(0) = "_ClientID"
        Titles(1) = "_VehicleID"
        Titles(2) = "_ServiceID"
        Titles(3) = "_SRID"
        Titles(4) = "Client/Company"
        Titles(5) = "Home"
        Titles(6) = "Work"
        Titles(7) = "Mobile"
        Titles(8) = "Email"
        Titles(9) = "Registration"
        Titles(10) = "Make/Model"
        Titles(11) = "Service"
        Titles(12) = "Due Date"
        Titles(13) = "Due Odo"
        Titles(14) = "Last service"
        Titles(15) = "RSA Expiry"
        Titles(16) = "Tasks OS"
        Titles(17) = "Last task"
        Titles(18) = "MyAC"
        Titles(19) = "_CC"
        Titles(20) = "^"

        SetupGridFromArray(ResultsGrid, Titles)

        ' Columns 12 (Due Date), 14 (Last service), 15 (RSA Expiry) and Col_Last (17, Last task)
        ' are displayed through MyDateFormatProvider. A format string changes only how a cell is
        ' shown, so the send code still converts column 12 itself with GetInteger and
        ' GetDateStringFromMyDate.
        For Each i In New Integer() {12, 14, 15, Col_Last}
            ResultsGrid.Cols(i).CellStyle.FormatString = "{0:MyDate}"
            ResultsGrid.Cols(i).CellStyle.FormatProvider = New MyDateFormatProvider
        Next
    End Sub

    Private Sub ResultsGrid_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ResultsGrid.Click

    End Sub

    Private Sub ResultsGrid_CellDoubleClick(ByVal sender As Object, ByVal e As TenTec.Windows.iGridLib.iGCellDoubleClickEventArgs) Handles ResultsGrid.CellDoubleClick
        DoClient()
    End Sub

    ''' <summary>
    ''' Column 0 holds the row's ClientID; nothing happens when no row is current.
    ''' </summary>
    Private Sub DoClient()
        If Not ResultsGrid.CurRow Is Nothing Then
            DoClientDetails(ResultsGrid.CellValues(ResultsGrid.CurRow.Index, 0), 0)
        End If
    End Sub

    ''' <summary>
    ''' Column 1 holds the row's VehicleID; nothing happens when no row is current.
    ''' </summary>
    Private Sub DoVehicle()
        If Not ResultsGrid.CurRow Is Nothing Then
            DoVehicleDetails(ResultsGrid.CellValues(ResultsGrid.CurRow.Index, 1), 0, 0)
        End If
    End Sub

    Private Sub ClientBut_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ClientBut.Click
        DoClient()
    End Sub

    Private Sub VehicleBut_Click(ByVal sender As Object, ByVal e As EventArgs) Handles VehicleBut.Click
        DoVehicle()
    End Sub

    Private Sub BookingBut_Click(ByVal sender As Object, ByVal e As EventArgs) Handles BookingBut.Click
        DoBooking()
    End Sub

    Private Sub DoBooking()
        Dim ClientID As Integer, VehicleID As Integer, SRID As Integer

        ' Reads the client, vehicle and service IDs from columns 0, 1 and 2 of the current row and
        ' hands all three to DoBookingDetails.
        If Not ResultsGrid.CurRow Is Nothing Then
            ClientID = ResultsGrid.CellValues(ResultsGrid.CurRow.Index, 0)
            VehicleID = ResultsGrid.CellValues(ResultsGrid.CurRow.Index, 1)
            SRID = ResultsGrid.CellValues(ResultsGrid.CurRow.Index, 2)
            DoBookingDetails(0, ClientID, VehicleID, "Booking", SRID, 0)
        End If
    End Sub

    Private Sub NoteBut_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NoteBut.Click
        DoLocalNote()
    End Sub

    Private Sub DoLocalNote()
        Dim ClientID As Integer

        If Not ResultsGrid.CurRow Is Nothing Then
            ClientID = ResultsGrid.CellValues(ResultsGrid.CurRow.Index, 0)
            ' The 2 passed here is the same value that MyEvent filters on as TaskType when it maps
            ' a task back to a grid client through LinkID.
            DoNote(0, 2, ClientID, "")
        End If
    End Sub

    Private Sub TaskBut_Click(ByVal sender As Object, ByVal e As EventArgs) Handles TaskBut.Click
        DoLocalTask()
    End Sub

    Private Sub DoLocalTask()
        Dim ClientID As Integer

        If Not ResultsGrid.CurRow Is Nothing Then
            ClientID = ResultsGrid.CellValues(ResultsGrid.CurRow.Index, 0)
            ' The new task is dated today, formatted dd/MM/yy, and is linked to the row's ClientID
            ' with the same value 2 used for notes.
            DoTask(0, 2, ClientID, Date.Now.ToString("dd/MM/yy"), 0, "", -10)
        End If

    End Sub

    Private Sub PrintBut_Click(ByVal sender As Object, ByVal e As EventArgs) Handles PrintBut.Click
        ' Processing is checked and then set here as well. A send therefore cannot start while the
        ' report builds, and the report cannot start during a send. The flag is cleared once
        ' DoMarketingReport returns.
        If Processing Then
            MyMsgBox("Please wait for processing to complete.", "Automation", False, "")
            Exit Sub
        End If

        If Not Processing Then
            Processing = True
            DoMarketingReport(Me)
            Processing = False
        End If
    End Sub

    Private Sub ResultsGrid_CellClick(ByVal sender As Object, ByVal e As TenTec.Windows.iGridLib.iGCellClickEventArgs) Handles ResultsGrid.CellClick
        ' Only a click in the last column, the tick column, toggles the row's tick through
        ' Grid_CheckClick.
        If e.ColIndex = ResultsGrid.Cols.Count - 1 Then
            Grid_CheckClick(ResultsGrid, e.RowIndex, e.ColIndex)
        End If
    End Sub

    Private Sub ExportBut_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ExportBut.Click
        ' Export is refused during a run; otherwise the export form is opened with this form's
        ' FormID.
        If Processing Then
            MyMsgBox("Please wait for processing to complete.", "Automation", False, "")
            Exit Sub
        End If

        GoToUniqueForm(GetType(TextExportForm), True, FormID)
    End Sub

    Private Sub SMSBut_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SMSBut.Click
        Dim Count As Integer, ValidCount As Integer, i As Integer

        If Processing Then
            MyMsgBox("Please wait for processing to complete.", "Automation", False, "")
            Exit Sub
        End If

        ' SMS is a settings flag. When it is off, no counting or picklist is attempted.
        If Not SMS Then
            MyMsgBox("The SMS feature must be turned on in settings before it can be used.", "Automation", False, "")
            Exit Sub
        End If

        Count = 0
        ValidCount = 0
        ' Counts the ticked rows and, among them, those whose Mobile cell passes ValidMobile. For
        ' example, 10 ticked with 7 valid asks whether to continue with 7; 10 ticked with 0 valid
        ' stops with a message.
        For i = 0 To ResultsGrid.Rows.Count - 1
            If ResultsGrid.CellValues(i, ResultsGrid.Cols.Count - 1) = True Then
                Count += 1
                If ValidMobile(ResultsGrid.CellValues(i, Col_Mobile)) Then
                    ValidCount += 1
                End If
            End If
        Next i
        If Count = 0 Then
            MyMsgBox("No clients selected for SMS.", "Automation", False, "")
            Exit Sub
        End If
        If ValidCount = 0 Then
            MyMsgBox("No clients selected had valid mobile numbers.", "Automation", False, "")
            Exit Sub
        End If
        If ValidCount < Count Then
            If Not YesNo("Only " & ValidCount & " of the " & Count & " clients selected had valid mobile numbers." & vbCrLf & vbCrLf & _
                         "Do you wish to continue?", ValidCount & " valid mobiles") Then
                Exit Sub
            End If
        End If
        ' Opens the SMS message picklist with this form's FormID. The send itself runs in DoSMS_,
        ' which is reached through MyEvent's "SMS" case.
        DoPicklist(PickMode.PM_SMSs, False, "", FormID, 0, "", 0, False, False, False, Nothing)
    End Sub

    ''' <summary>
    ''' Holds Processing for the length of DoSMS_. A call made while another run is active is
    ''' dropped without a message.
    ''' </summary>
    Private Sub DoSMS(ByVal SMSID As Integer)
        If Processing Then Exit Sub
        Processing = True
        DoSMS_(SMSID)
        Processing = False
    End Sub

    Private Sub DoSMS_(ByVal SMSID As Integer)
        Dim rsTemp As DataTable = Nothing
        Dim Count As Integer, ValidCount As Integer, SendCount As Integer
        Dim CleanNum As String, SMSRef As Integer
        Dim Body As String, Title As String
        Dim SMSMobile As String
        Dim EstimateCount As Integer, WaitingCount As Integer, CompleteCount As Integer
        Dim MsgParts As Integer, SendTotal As Integer, i As Integer, s As String
        Dim ClientID As Integer, VehicleID As Integer, SRID As Integer
        Dim SSS As String, SST As String
        Dim TotalSend As Integer, ExcludeCount As Integer, SendTotalSent As Integer, FailCount As Integer
        Dim Confirm As String, ExtraMessage As String
        Dim sm As StatusForm

        ValidCount = 0

        ' Loads the message title and body. MsgParts is the number of 160-character parts: a
        ' 160-character body gives Int(159/160)+1 = 1, 161 characters give Int(160/160)+1 = 2, and
        ' 330 give Int(329/160)+1 = 3.
        If MySQLQuickQuery("Select * from SMSs WHERE SMSID = " & SMSID, rsTemp, False) Then
            SSS = rsTemp.Rows(0)("Title")
            SMSMobile = rsTemp.Rows(0)("Message")
            ' Int rounds down, so an empty body gives Int(-1/160)+1 = -1+1 = 0 parts.
            MsgParts = Int((Len(SMSMobile) - 1) / 160) + 1
        Else
            MyMsgBox("Unable to load SMS message.", "Automation", False, "")
            Exit Sub
        End If
        CleanupDT(rsTemp)

        ' Get the count of those we want to send

        For i = 0 To ResultsGrid.Rows.Count - 1
            ' The valid count is taken again here rather than reused from SMSBut_Click, so it
            ' reflects the ticks at the moment the message was chosen. It is quoted in the
            ' confirmation and used as the progress total.
            If ResultsGrid.CellValues(i, ResultsGrid.Cols.Count - 1) = True Then
                If ValidMobile(ResultsGrid.CellValues(i, Col_Mobile)) Then
                    ValidCount += 1
                End If
            End If
        Next

        ' TotalSend is the figure the confirmation quotes: 12 valid clients with a 2-part message
        ' give 24. The extra NOTE line appears only when MsgParts is above 1.
        TotalSend = ValidCount * MsgParts
        s = ""
        If MsgParts > 1 Then
            s = vbCrLf & vbCrLf & "NOTE: This SMS has " & MsgParts & " parts, so the total send will be " & TotalSend & " SMS messages."
        End If

        If Not GetConfirmation("Confirm SMS send", _
                                   "Send " & TotalSend & " SMS messages?", _
                                   "Are you sure you want to send the SMS with the title of: """ & SSS & """ to " & ValidCount & " clients?" & s, _
                                   "Yes, send " & TotalSend & " SMS messages.") Then Exit Sub

        WaitOn()

        sm = CreateStatus("Sending SMS messages...")

        SendCount = 0
        SendTotalSent = 0
        FailCount = 0
        ' Each ticked mobile is passed through CleanupNumber and checked again. Rows without a
        ' valid number still update the progress display, but Count rises only for rows that
        ' reached a send or an exclusion.
        For i = 0 To ResultsGrid.Rows.Count - 1
            If ResultsGrid.CellValues(i, ResultsGrid.Cols.Count - 1) = True Then
                CleanNum = CleanupNumber(ResultsGrid.CellValues(i, Col_Mobile))
                If Not ValidMobile(CleanNum) Then
                    CleanNum = ""
                End If
                ClientID = GetInteger(ResultsGrid.CellValues(i, 0))
                VehicleID = GetInteger(ResultsGrid.CellValues(i, 1))
                ' The service name (column 11) and the due date (column 12, converted with
                ' GetDateStringFromMyDate) are passed to SendSingleSMS alongside the message.
                SSS = ResultsGrid.CellValues(i, 11)
                SST = GetDateStringFromMyDate(GetInteger(ResultsGrid.CellValues(i, 12)))

                ' A message containing "<!--Service" needs both service values; the test is
                ' case-insensitive through vbTextCompare. A row missing either value is not sent
                ' and counts as both excluded and failed. For example, 3 excluded rows and 1 send
                ' error give a summary of 4 failed and 3 excluded.
                If CleanNum <> "" Then
                    ' Do the SMS
                    If InStr(1, SMSMobile, "<!--Service", vbTextCompare) <> 0 And _
                        (SSS = "" Or SST = "") Then
                        ExcludeCount += 1
                        FailCount += 1
                    Else
                        If SendSingleSMS(ClientID, VehicleID, 0, 0, CleanNum, SMSMobile, "Marketing", SSS, SST, True, False, False, False) Then
                            SendCount += 1
                            SendTotalSent += MsgParts
                            ' Clearing the tick on success leaves only unsent and failed rows
                            ' ticked, so repeating the action reaches only those rows.
                            SetCheck(ResultsGrid, i, ResultsGrid.Cols.Count - 1, False)
                        Else
                            FailCount += 1
                        End If
                    End If
                    Count += 1
                End If
                StatusProgressUpdate(sm, Count, ValidCount, "records", False)
            End If
        Next i

        NoStatus(sm)
        WaitOff()

        Confirm = SendCount & " SMS messages sent successfully."
        ' SendTotalSent exceeds SendCount only when MsgParts is above 1 and at least one row was
        ' sent. For example, 5 sent with 2 parts reports a total of 10.
        If SendTotalSent > SendCount Then
            Confirm = Confirm & vbCrLf & vbCrLf & "NOTE: Each SMS had " & MsgParts & " parts, so the total send was " & _
                SendTotalSent & " SMS messages."
        End If

        If FailCount > 0 Then
            Confirm = Confirm & vbCrLf & vbCrLf & FailCount & " SMS messages failed to send."
        End If

        If ExcludeCount > 0 Then
            Confirm = Confirm & vbCrLf & vbCrLf & ExcludeCount & " records were excluded due to merge fields that could not be resolved."
        End If

        ' Report results
        MyMsgBox(Confirm, "SMS results", False, "")
    End Sub

    ''' <summary>
    ''' Same Processing wrapper pattern as DoSMS, around DoReward_.
    ''' </summary>
    Private Sub DoReward(ByVal RewardID As Integer)
        If Processing Then Exit Sub
        Processing = True
        DoReward_(RewardID)
        Processing = False
    End Sub

    Private Sub DoReward_(ByVal RewardID As Integer)
        Dim rsTemp As DataTable = Nothing, Count As Integer, ValidCount As Integer, SendCount As Integer, FailCount As Integer
        Dim ClientID As Integer, VehicleID As Integer, CleanNum As String
        Dim SMSMobile As String, Title As String
        Dim SSS As String, SST As String
        Dim i As Integer, Confirm As String, s As String
        Dim RT As String, RB As String, RC As String, RD As Integer, RA As Decimal
        Dim sm As StatusForm

        ' Loads the reward's title, text, channel (RewardCom), date and amount. RC picks the
        ' branch below, and RD and RA go to ApplyReward for each client that is processed.
        If MySQLQuickQuery("Select * FROM Rewards WHERE RewardID = " & RewardID, rsTemp, False) Then
            RT = rsTemp.Rows(0)("RewardTitle")
            RB = rsTemp.Rows(0)("RewardText")
            RC = rsTemp.Rows(0)("RewardCom")
            RD = rsTemp.Rows(0)("RewardDate")
            RA = rsTemp.Rows(0)("RewardAmount")
        Else
            MyMsgBox("Unable to load rewards data.", "Automation", False, "")
            Exit Sub
        End If

        CleanupDT(rsTemp)

        Select Case RC
            ' Email branch. A row counts as valid when its Email cell is not empty; ValidEmail is
            ' not applied here. Sending starts straight after the count, without a GetConfirmation
            ' prompt.
            Case "Email"
                ' Get the count of clients with valid email addresses
                For i = 0 To ResultsGrid.Rows.Count - 1
                    If ResultsGrid.CellValues(i, ResultsGrid.Cols.Count - 1) = True Then
                        CleanNum = ResultsGrid.CellValues(i, Col_Email)
                        If CleanNum <> "" Then ValidCount += 1
                    End If
                Next
                If ValidCount = 0 Then
                    MyMsgBox("No clients with valid emails selected.", "Automation", False, "")
                    Exit Sub
                End If

                WaitOn()

                sm = CreateStatus("Sending emails...")

                SendCount = 0
                FailCount = 0
                s = ""
                For i = 0 To ResultsGrid.Rows.Count - 1
                    If ResultsGrid.CellValues(i, ResultsGrid.Cols.Count - 1) = True Then
                        ClientID = GetInteger(ResultsGrid.CellValues(i, 0))
                        CleanNum = ResultsGrid.CellValues(i, Col_Email)
                        ' Col_ToName supplies the recipient's display name for MySendEmail.
                        Title = ResultsGrid.CellValues(i, Col_ToName)
                        If CleanNum <> "" Then
                            Dim Res As String
                            Res = MySendEmail(Title, CleanNum, RT, RB, "", "", True, False, "", "", Nothing)
                            ' An empty string from MySendEmail means success. Any other value is
                            ' kept as error text and appended to s, one line per failure, for the
                            ' summary.
                            If Res = "" Then
                                SendCount += 1
                                ' The note, the reward and the cleared tick all happen only after
                                ' a successful send, so a client whose email failed keeps the tick
                                ' and gets no reward.
                                CreateGeneralNote(ClientID, RT, RB, False, "Email", "", CleanNum)
                                ApplyReward(RewardID, ClientID, RD, RA)
                                SetCheck(ResultsGrid, i, ResultsGrid.Cols.Count - 1, False)
                            Else
                                FailCount += 1
                                If s <> "" Then s = s & vbCrLf
                                s = s & Res
                            End If
                            Count += 1
                        End If
                        StatusProgressUpdate(sm, Count, ValidCount, "records", False)
                    End If
                Next

                NoStatus(sm)
                WaitOff()

                Confirm = SendCount & " emails sent successfully."
                If FailCount > 0 Then
                    Confirm = Confirm & vbCrLf & FailCount & " emails failed to send."
                End If
                If s <> "" Then
                    Confirm = Confirm & vbCrLf & s
                End If
                MyMsgBox(Confirm, "Automation", False, "")

            ' SMS branch. Validity is ValidMobile on the raw Mobile cell, and a confirmation is
            ' asked first. Each send passes RB as the message and RT in the argument where DoSMS_
            ' passes "Marketing".
            Case "SMS"
                ' Get the count of clients with valid mobile numbers
                For i = 0 To ResultsGrid.Rows.Count - 1
                    If ResultsGrid.CellValues(i, ResultsGrid.Cols.Count - 1) = True Then
                        SMSMobile = ResultsGrid.CellValues(i, Col_Mobile)
                        If ValidMobile(SMSMobile) Then ValidCount += 1
                    End If
                Next
                If ValidCount = 0 Then
                    MyMsgBox("No clients with valid mobile numbers selected.", "Automation", False, "")
                    Exit Sub
                End If

                If Not GetConfirmation("Confirm SMS send", _
                                   "Are you sure you want to send the reward SMS to " & ValidCount & " clients?", _
                                   "Yes, send " & ValidCount & " SMS messages.", _
                                   "Please confirm") Then Exit Sub

                WaitOn()

                sm = CreateStatus("Sending SMS messages...")

                SendCount = 0
                FailCount = 0
                For i = 0 To ResultsGrid.Rows.Count - 1
                    If ResultsGrid.CellValues(i, ResultsGrid.Cols.Count - 1) = True Then
                        CleanNum = CleanupNumber(ResultsGrid.CellValues(i, Col_Mobile))
                        If Not ValidMobile(CleanNum) Then
                            CleanNum = ""
                        End If
                        ClientID = GetInteger(ResultsGrid.CellValues(i, 0))
                        VehicleID = GetInteger(ResultsGrid.CellValues(i, 1))
                        SSS = ResultsGrid.CellValues(i, 11)
                        SST = GetDateStringFromMyDate(GetInteger(ResultsGrid.CellValues(i, 12)))
                        If CleanNum <> "" Then
                            ' Do the SMS
                            If SendSingleSMS(ClientID, VehicleID, 0, 0, CleanNum, RB, RT, SSS, SST, True, False, False, False) Then
                                SendCount += 1
                                ' The reward is applied only when SendSingleSMS returns True.
                                ApplyReward(RewardID, ClientID, RD, RA)
                                SetCheck(ResultsGrid, i, ResultsGrid.Cols.Count - 1, False)
                            Else
                                FailCount += 1
                            End If
                            Count += 1
                        End If
                        StatusProgressUpdate(sm, Count, ValidCount, "records", False)
                    End If
                Next

                NoStatus(sm)
                WaitOff()

                Confirm = SendCount & " SMS messages sent successfully."
                If FailCount > 0 Then
                    Confirm = Confirm & vbCrLf & FailCount & " SMS messages failed to send."
                End If
                MyMsgBox(Confirm, "Automation", False, "")
            ' Any other channel sends nothing. Every ticked row gets a general note typed with RC,
            ' the reward is applied and the tick is cleared, and no summary box follows.
            Case Else
                ' Get the count of selected clients
                For i = 0 To ResultsGrid.Rows.Count - 1
                    If ResultsGrid.CellValues(i, ResultsGrid.Cols.Count - 1) = True Then
                        ValidCount += 1
                    End If
                Next
                If ValidCount = 0 Then
                    MyMsgBox("No clients selected.", "Automation", False, "")
                    Exit Sub
                End If

                WaitOn()

                sm = CreateStatus("Finalising rewards...")

                For i = 0 To ResultsGrid.Rows.Count - 1
                    If ResultsGrid.CellValues(i, ResultsGrid.Cols.Count - 1) = True Then
                        ClientID = GetInteger(ResultsGrid.CellValues(i, 0))
                        CreateGeneralNote(ClientID, RT, RB, False, RC, "", "")
                        ApplyReward(RewardID, ClientID, RD, RA)
                        SetCheck(ResultsGrid, i, ResultsGrid.Cols.Count - 1, False)
                        Count += 1
                        StatusProgressUpdate(sm, Count, ValidCount, "records", False)
                    End If
                Next

                NoStatus(sm)
                WaitOff()
        End Select
    End Sub

    ''' <summary>
    ''' Needs at least one ticked row, then opens the reward details with 0. The chosen reward is
    ''' applied through MyEvent's "Reward Update" case.
    ''' </summary>
    Private Sub RewardBut_Click(sender As Object, e As EventArgs) Handles RewardBut.Click
        Dim i As Integer, rc As Integer

        If Processing Then
            MyMsgBox("Please wait for processing to complete.", "Automation", False, "")
            Exit Sub
        End If

        rc = 0
        For i = 0 To ResultsGrid.Rows.Count - 1
            If ResultsGrid.CellValues(i, ResultsGrid.Cols.Count - 1) = True Then
                rc += 1
            End If
        Next
        If rc = 0 Then
            MyMsgBox("No clients selected for reward.", "Automation", False, "")
            Exit Sub
        End If
        DoRewardDetails(0)
    End Sub

    ''' <summary>
    ''' Uses the same counting and prompts as SMSBut_Click, but with ValidEmail on the Email column.
    ''' Unlike SMS, no settings flag is checked for plain email.
    ''' </summary>
    Private Sub EmailBut_Click(ByVal sender As Object, ByVal e As EventArgs) Handles EmailBut.Click
        Dim Count As Integer, ValidCount As Integer, i As Integer

        If Processing Then
            MyMsgBox("Please wait for processing to complete.", "Automation", False, "")
            Exit Sub
        End If

        Count = 0
        ValidCount = 0
        For i = 0 To ResultsGrid.Rows.Count - 1
            If ResultsGrid.CellValues(i, ResultsGrid.Cols.Count - 1) = True Then
                Count += 1
                If ValidEmail(ResultsGrid.CellValues(i, Col_Email)) Then
                    ValidCount += 1
                End If
            End If
        Next i
        If Count = 0 Then
            MyMsgBox("No clients selected for email.", "Automation", False, "")
            Exit Sub
        End If
        If ValidCount = 0 Then
            MyMsgBox("No clients selected had valid email addresses.", "Automation", False, "")
            Exit Sub
        End If
        If ValidCount < Count Then
            If Not YesNo("Out of the " & Count & " clients selected " & ValidCount & " had valid email addresses." & vbCrLf & vbCrLf & _
                         "Do you wish to continue?", ValidCount & " valid email addresses") Then
                Exit Sub
            End If
        End If

        EmailMode = "Normal"

        ' The chosen email comes back through MyEvent's "Email" case into DoEmail.
        DoPicklist(PickMode.PM_Emails, False, "", FormID, 0, "", 0, False, False, False, Nothing)
    End Sub

    ''' <summary>
    ''' Same Processing wrapper pattern as DoSMS, around DoEmail_.
    ''' </summary>
    Private Sub DoEmail(ByVal EmailID As Integer)
        If Processing Then Exit Sub
        Processing = True
        DoEmail_(EmailID)
        Processing = False
    End Sub

    ''' <summary>
    ''' Enhanced flow. It needs the DBEnhancedEmails setting and counts valid addresses like
    ''' EmailBut_Click. It then calls DoEnhancedEmail directly instead of opening a picklist,
    ''' because its template is read from files under AppDotPath.
    ''' </summary>
    Private Sub EnhancedEmailBut_Click(sender As Object, e As EventArgs) Handles EnhancedEmailBut.Click
        Dim Count As Integer, ValidCount As Integer, i As Integer

        If Processing Then
            MyMsgBox("Please wait for processing to complete.", "Automation", False, "")
            Exit Sub
        End If

        If Not DBEnhancedEmails Then
            MyMsgBox("The enhanced email feature must be turned on in settings before it can be used.", "Automation", False, "")
            Exit Sub
        End If


        Count = 0
        ValidCount = 0
        For i = 0 To ResultsGrid.Rows.Count - 1
            If ResultsGrid.CellValues(i, ResultsGrid.Cols.Count - 1) = True Then
                Count += 1
                If ValidEmail(ResultsGrid.CellValues(i, Col_Email)) Then
                    ValidCount += 1
                End If
            End If
        Next i
        If Count = 0 Then
            MyMsgBox("No clients selected for email.", "Automation", False, "")
            Exit Sub
        End If
        If ValidCount = 0 Then
            MyMsgBox("No clients selected had valid email addresses.", "Automation", False, "")
            Exit Sub
        End If
        If ValidCount < Count Then
            If Not YesNo("Out of the " & Count & " clients selected " & ValidCount & " had valid email addresses." & vbCrLf & vbCrLf & _
                         "Do you wish to continue?", ValidCount & " valid email addresses") Then
                Exit Sub
            End If
        End If

        EmailMode = "Enhanced"

        DoEnhancedEmail()
    End Sub

    Private Sub DoEmail_(ByVal EmailID As Integer)
        Dim Count As Integer, ValidCount As Integer, SendCount As Integer, FailCount As Integer
        Dim ExcludeCount As Integer, WarnMsg As String
        Dim rsTemp As DataTable = Nothing
        Dim Body As String, Title As String
        Dim SMSMobile As String
        Dim i As Integer, Confirm As String
        Dim SSS As String, SST As String
        Dim CleanNum As String, ClientID As Integer, VehicleID As Integer, SME As String, SMT As String

        WarnMsg = ""

        ValidCount = 0

        ' Loads the email title and body. The body still holds merge fields, which are resolved
        ' per row below.
        If MySQLQuickQuery("Select * from Emails WHERE EmailID = " & EmailID, rsTemp, False) Then
            Title = rsTemp.Rows(0)("Title")
            Body = rsTemp.Rows(0)("Message")
        Else
            MyMsgBox("Unable to load email message.", "Automation", False, "")
            Exit Sub
        End If
        CleanupDT(rsTemp)

        ' Get the number of valid emails we have available
        For i = 0 To ResultsGrid.Rows.Count - 1
            ' Counts ticked rows whose Email passes ValidEmail. That count is quoted in the prompt
            ' and used as the progress total.
            If ResultsGrid.CellValues(i, ResultsGrid.Cols.Count - 1) = True Then
                CleanNum = ResultsGrid.CellValues(i, Col_Email)
                If ValidEmail(CleanNum) Then
                    ValidCount += 1
                End If
            End If
        Next

        If Not GetConfirmation("Confirm email send", _
                               "Are you sure you want to send an email to " & ValidCount & " clients?", _
                               "Yes, send " & ValidCount & " emails.", _
                               "Please confirm") Then Exit Sub

        WaitOn()

        Dim sm As StatusForm

        sm = CreateStatus("Sending emails...")

        SendCount = 0
        FailCount = 0
        For i = 0 To ResultsGrid.Rows.Count - 1
            If ResultsGrid.CellValues(i, ResultsGrid.Cols.Count - 1) = True Then
                ClientID = GetInteger(ResultsGrid.CellValues(i, 0))
                VehicleID = GetInteger(ResultsGrid.CellValues(i, 1))
                SSS = ResultsGrid.CellValues(i, 11)
                SST = GetDateStringFromMyDate(GetInteger(ResultsGrid.CellValues(i, 12)))

                CleanNum = ResultsGrid.CellValues(i, Col_Email)
                SME = ResultsGrid.CellValues(i, Col_ToName)
                If ValidEmail(CleanNum) Then
                    Dim NewMessage As String
                    ' Merge fields are resolved per client using the row's ClientID, VehicleID and
                    ' service values. If any remain afterwards, the row is not sent, counts as
                    ' failed and adds a warning line.
                    NewMessage = MyAC_MergeFields(MyAC_CommType.MCT_Message, Body, ClientID, 0, VehicleID, 0, SSS, SST)
                    If HaveMergeFields(NewMessage) Then
                        FailCount += 1
                        If WarnMsg <> "" Then WarnMsg = WarnMsg & vbCrLf
                        WarnMsg = WarnMsg & "Unable to resolve merge fields in message."
                    Else
                        Dim Res As String
                        Res = MySendEmail(SME, CleanNum, Title, NewMessage, "", "", True, False, "", "", Nothing)
                        If Res = "" Then
                            SendCount += 1
                            ' The note stores the merged message, so the client's record holds the
                            ' text as it was sent.
                            CreateGeneralNote(ClientID, Title, NewMessage, False, "Email", "", CleanNum)
                            SetCheck(ResultsGrid, i, ResultsGrid.Cols.Count - 1, False)
                        Else
                            FailCount += 1
                            If WarnMsg <> "" Then WarnMsg = WarnMsg & vbCrLf
                            WarnMsg = WarnMsg & Res
                        End If
                    End If
                    Count += 1
                End If
                ' Rows with an invalid address still move the progress display but do not raise
                ' Count.
                StatusProgressUpdate(sm, Count, ValidCount, "records", False)
            End If
        Next

        NoStatus(sm)
        WaitOff()

        Confirm = SendCount & " emails sent successfully."
        If FailCount > 0 Then
            Confirm = Confirm & vbCrLf & FailCount & " emails failed to send."
        End If
        If WarnMsg <> "" Then
            Confirm = Confirm & vbCrLf & WarnMsg
        End If
        MyMsgBox(Confirm, "Email results", False, "")
    End Sub

    ''' <summary>
    ''' Same Processing wrapper pattern as the other sends, around DoEnhancedEmail_.
    ''' </summary>
    Private Sub DoEnhancedEmail()
        If Processing Then Exit Sub
        Processing = True
        DoEnhancedEmail_()
        Processing = False
    End Sub

    Private Sub DoEnhancedEmail_()
        Dim Count As Integer, ValidCount As Integer, SendCount As Integer, FailCount As Integer
        Dim ExcludeCount As Integer, WarnMsg As String
        Dim Body As String, Title As String, SMSMobile As String, EmbedBanner As String
        Dim rsTemp As DataTable = Nothing
        Dim MyEERS As New MyRSClass
        Dim i As Integer, Confirm As String
        Dim CleanNum As String
        Dim ClientID As Integer, VehicleID As Integer, SRID As Integer, z As Integer
        Dim SSS As String, SST As String, BookingURL As String
        Dim EEID As Integer
        Dim SME As String, SMT As String
        Dim fp As String, p As String
        Dim ModifiedBody As String, Res As String

        WarnMsg = ""

        'Refresh account

        If MyInternetModule.MyGetURL("https://www.reminders.example/ee/block_get.asp?OrgID=" & GetOrgID("") & "&SiteID=" & HttpUtility.UrlEncode(SiteID)) = "1" Then
            ' A remote reply of exactly "1" for this organisation and site stops the run before
            ' any template is read.
            MyMsgBox("Enhanced emails are no integerer available.", "Automation", False, "")
            Exit Sub
        End If

        ValidCount = 0
        Title = "Friendly Service Reminder"

        p = ""
        fp = ""
        ' The template and banner pair is chosen by the Organisation value, and both files come
        ' from the ee folder under AppDotPath. An empty read is treated as a failed load and is
        ' reported with the path that was tried.
        If Organisation = "Zalveno" Then
            fp = AppDotPath() & "\ee\template_zalveno.html"
            Body = MyReadFile(fp)
            EmbedBanner = AppDotPath() & "\ee\banner_zalveno.jpg"
        Else
            fp = AppDotPath() & "\ee\template.html"
            Body = MyReadFile(fp)
            EmbedBanner = AppDotPath() & "\ee\banner.jpg"
        End If
        If Body = "" Then
            MyMsgBox("Unable to load template: " & fp, "Automation", False, "")
            Exit Sub
        End If

        ' Site placeholders are filled once, before the loop, because they are the same for every
        ' client.
        Body = Body.Replace("<!--SiteName-->", SiteName)
        Body = Body.Replace("<!--SiteAddress-->", SiteAddress)
        Body = Body.Replace("<!--SiteSuburb-->", SiteSuburb)
        Body = Body.Replace("<!--SiteState-->", SiteState)
        Body = Body.Replace("<!--SitePostCode-->", SitePostCode)
        Body = Body.Replace("<!--SitePhone-->", SitePhone)

        ' Today's date is inserted as dd/MM/yy into the shared body.
        Body = Body.Replace("<!--Date-->", Date.Now.ToString("dd/MM/yy"))

        ' p keeps this partly merged body. Each row starts from a fresh copy, so one client's
        ' details never carry into the next row's email.
        p = Body

        ' Get the number of valid emails we have available
        For i = 0 To ResultsGrid.Rows.Count - 1
            ' Here a row counts as valid when its Email cell is not empty; ValidEmail is not
            ' applied in this method.
            If ResultsGrid.CellValues(i, ResultsGrid.Cols.Count - 1) = True Then
                CleanNum = ResultsGrid.CellValues(i, Col_Email)
                If CleanNum <> "" Then
                    ValidCount += 1
                End If
            End If
        Next

        If Not GetConfirmation("Confirm email send", _
                               "Are you sure you want to send an enhanced email to " & ValidCount & " clients?", _
                               "Yes, send " & ValidCount & " emails.", _
                               "Please confirm") Then Exit Sub

        WaitOn()

        Dim sm As StatusForm

        sm = CreateStatus("Sending enhanced emails...")

        ' Opens the EEs table through MyEERS so that each row can get its own EE record. It is
        ' released with CleanupMyRS after the loop.
        MyEERS.DoQuery("EEs", "", "", False, True, False)

        SendCount = 0
        FailCount = 0
        For i = 0 To ResultsGrid.Rows.Count - 1
            If ResultsGrid.CellValues(i, ResultsGrid.Cols.Count - 1) = True Then
                ClientID = GetInteger(ResultsGrid.CellValues(i, 0))
                VehicleID = GetInteger(ResultsGrid.CellValues(i, 1))
                SRID = GetInteger(ResultsGrid.CellValues(i, 2))
                EEID = 0
                CleanNum = ResultsGrid.CellValues(i, Col_Email)
                SME = ResultsGrid.CellValues(i, Col_ToName)
                If CleanNum <> "" Then
                    ' ModifiedBody restarts from p on every row.
                    ModifiedBody = p

                    Dim rTemp As DataRow
                    Dim CName As String

                    ' Client placeholders. ClientName is FirstName plus ClientCompany when
                    ' FirstName is set (FirstName F and company C give "F C"), otherwise just
                    ' ClientCompany. ClientFirstName is FirstName, or Gender and ClientCompany
                    ' when FirstName is blank. ClientContact is Gender (when set) and
                    ' ClientCompany. If this query fails, these placeholders stay in the body.
                    If MySQLQuickQuery("Select * from Clients WHERE ClientID = " & ClientID, rsTemp, False) Then
                        rTemp = rsTemp.Rows(0)
                        CName = rTemp("ClientCompany")
                        If rTemp("FirstName") <> "" Then
                            CName = rTemp("FirstName") & " " & CName
                        End If
                        ModifiedBody = ModifiedBody.Replace("<!--ClientName-->", CName)

                        CName = rTemp("FirstName")
                        If rTemp("FirstName") = "" Then
                            CName = rTemp("ClientCompany")
                            If rTemp("Gender") <> "" Then
                                CName = rTemp("Gender") & " " & CName
                            End If
                        End If
                        ModifiedBody = ModifiedBody.Replace("<!--ClientFirstName-->", CName)

                        CName = rTemp("ClientCompany")
                        If rTemp("Gender") <> "" Then
                            CName = rTemp("Gender") & " " & CName
                        End If
                        ModifiedBody = ModifiedBody.Replace("<!--ClientContact-->", CName)

                        ' A blank LetterSalutation falls back to "Valued Client".
                        CName = rTemp("LetterSalutation")
                        If CName = "" Then CName = "Valued Client"
                        ModifiedBody = ModifiedBody.Replace("<!--ClientSalutation-->", CName)

                        ModifiedBody = ModifiedBody.Replace("<!--ClientAddress-->", CStr(rTemp("Address")))
                        ModifiedBody = ModifiedBody.Replace("<!--ClientSuburb-->", CStr(rTemp("Suburb")))
                        ModifiedBody = ModifiedBody.Replace("<!--ClientState-->", CStr(rTemp("State")))
                        ModifiedBody = ModifiedBody.Replace("<!--ClientPostCode-->", CStr(rTemp("PostCode")))
                    End If
                    CleanupDT(rsTemp)

                    Dim VTS As String, VTI As Integer, VTD As String

                    ' Vehicle make, model and registration come from the Vehicles row. If that
                    ' query fails, the three placeholders are left in the body.
                    If MySQLQuickQuery("Select * from Vehicles WHERE VehicleID = " & VehicleID, rsTemp, False) Then
                        rTemp = rsTemp.Rows(0)
                        ModifiedBody = ModifiedBody.Replace("<!--VehicleMake-->", CStr(rTemp("Make")))
                        ModifiedBody = ModifiedBody.Replace("<!--VehicleModel-->", CStr(rTemp("Model")))
                        ModifiedBody = ModifiedBody.Replace("<!--VehicleRegistration-->", CStr(rTemp("Registration")))
                    End If
                    CleanupDT(rsTemp)

                    ' ServiceDue comes from the grid's Service column (11).
                    VTS = ResultsGrid.CellValues(i, 11)
                    ModifiedBody = ModifiedBody.Replace("<!--ServiceDue-->", VTS)

                    VTI = GetInteger(ResultsGrid.CellValues(i, 12))
                    VTD = GetDateStringFromMyDate(VTI)
                    VTD = ""
                    ' ServiceDate stays blank unless the due value in column 12 is positive. When
                    ' it is, the date is written as the day, the full month name and a four-digit
                    ' year.
                    If VTI > 0 Then
                        VTD = Format(GetDateFromMyDate(VTI, ""), "d MMMM yyyy")
                    End If
                    ModifiedBody = ModifiedBody.Replace("<!--ServiceDate-->", VTD)

                    'Insert new EE record
                    MyEERS.AddNew()
                    ' An EE record is inserted for every row with an email, before the merge check
                    ' and the send. Its new ID, read after Update, goes into the booking link, so
                    ' the insert must come before the BookingURL replacement.
                    MyEERS("ClientID") = ClientID
                    MyEERS("VehicleID") = VehicleID
                    MyEERS("ServiceID") = SRID
                    MyEERS.Update(False, "n/a")
                    EEID = MyEERS.ID
                    'Booking link
                    BookingURL = "https://www.reminders.example/ee/booking.asp?OrgID=" & GetOrgID("") & "&SiteID=" & HttpUtility.UrlEncode(SiteID) & "&EEID=" & EEID
                    ModifiedBody = ModifiedBody.Replace("<!--BookingURL-->", BookingURL)

                    ' Do the email
                    If HaveMergeFields(ModifiedBody) Then
                        FailCount += 1
                        If WarnMsg <> "" Then WarnMsg = WarnMsg & vbCrLf
                        WarnMsg = WarnMsg & "Unable to resolve merge fields in message."
                    Else
                        ' Unlike DoEmail_, this call passes True for the second flag and the
                        ' banner path in EmbedBanner. An empty result means success.
                        Res = MySendEmail(SME, CleanNum, Title, ModifiedBody, "", "", True, True, EmbedBanner, "", Nothing)
                        If Res = "" Then
                            ' After a successful send, the EE record gets its SentDate and the
                            ' remote service is given the EEID and date. A short fixed note is
                            ' written instead of the HTML body, and the tick is cleared. A failed
                            ' send leaves the inserted EE record without a SentDate.
                            SendCount += 1
                            'Send EE
                            MySQLExecute("UPDATE EEs SET SentDate = " & GetMyDateFromDate(Date.Now) & " WHERE EEID = " & EEID, False, "", False)
                            MyGetURL("https://www.reminders.example/ee/send.asp?OrgID=" & GetOrgID("") & "&SiteID=" & HttpUtility.UrlEncode(SiteID) & "&EEID=" & EEID & "&SentDate=" & GetMyDateFromDate(Date.Now))
                            CreateGeneralNote(ClientID, Title, "An enhanced email service reminder was sent to this client.", False, "Email", "", CleanNum)
                            SetCheck(ResultsGrid, i, ResultsGrid.Cols.Count - 1, False)
                        Else
                            FailCount += 1
                            If WarnMsg <> "" Then WarnMsg = WarnMsg & vbCrLf
                            WarnMsg = WarnMsg & Res
                        End If
                    End If
                    Count += 1
                End If
                StatusProgressUpdate(sm, Count, ValidCount, "records", False)
            End If
        Next

        ' The EE record set and the last DataTable are both released once the loop ends.
        CleanupMyRS(MyEERS)
        CleanupDT(rsTemp)

        NoStatus(sm)
        WaitOff()

        Confirm = SendCount & " emails sent successfully."
        If FailCount > 0 Then
            Confirm = Confirm & vbCrLf & FailCount & " emails failed to send."
        End If
        If WarnMsg <> "" Then
            Confirm = Confirm & vbCrLf & WarnMsg
        End If
        MyMsgBox(Confirm, "Enhanced email results", False, "")
    End Sub

    ''' <summary>
    ''' A row belongs to a MyAC client when its MyAC cell reads as a single space. Only those rows
    ''' count as valid, with the same prompts as the SMS and email buttons.
    ''' </summary>
    Private Sub MyACBut_Click(sender As Object, e As EventArgs) Handles MyACBut.Click
        Dim Count As Integer, ValidCount As Integer, i As Integer

        If Processing Then
            MyMsgBox("Please wait for processing to complete.", "Automation", False, "")
            Exit Sub
        End If

        Count = 0
        ValidCount = 0
        For i = 0 To ResultsGrid.Rows.Count - 1
            If ResultsGrid.CellValues(i, ResultsGrid.Cols.Count - 1) = True Then
                Count += 1
                If CStr(ResultsGrid.CellValues(i, Col_MyAC)) = " " Then
                    ValidCount += 1
                End If
            End If
        Next i
        If Count = 0 Then
            MyMsgBox("No clients selected for MyAutoConnect.", "Automation", False, "")
            Exit Sub
        End If
        If ValidCount = 0 Then
            MyMsgBox("No clients selected have MyAutoConnect.", "Automation", False, "")
            Exit Sub
        End If
        If ValidCount < Count Then
            If Not YesNo("Out of the " & Count & " clients selected " & ValidCount & " had MyAutoConnect." & vbCrLf & vbCrLf & _
                         "Do you wish to continue?", ValidCount & " MyAutoConnect clients") Then
                Exit Sub
            End If
        End If

        ' The chosen template is handled through MyEvent's "MyAC template" case.
        DoPicklist(PickMode.PM_MyACTemplates, False, "", FormID, 0, "", 0, False, False, False, Nothing)
    End Sub

    ''' <summary>
    ''' Same Processing wrapper pattern as the other sends, around DoMyAC_.
    ''' </summary>
    Private Sub DoMyAC(ByVal TemplateID As Integer)
        If Processing Then Exit Sub
        Processing = True
        DoMyAC_(TemplateID)
        Processing = False
    End Sub

    Private Sub DoMyAC_(ByVal TemplateID As Integer)
        Dim Count As Integer, ValidCount As Integer, SendCount As Integer, FailCount As Integer
        Dim ExcludeCount As Integer, WarnMsg As String
        Dim rsTemp As DataTable = Nothing
        Dim Body As String, Title As String, SMT As String
        Dim SMSMobile As String
        Dim i As Integer, Confirm As String
        Dim ClientID As Integer, VehicleID As Integer

        WarnMsg = ""

        ValidCount = 0

        ' Loads the template. The url and urltitle fields go into SMT and SMSMobile, which are
        ' passed unchanged as the last two arguments of MyAC_CreateComm.
        If MySQLQuickQuery("Select * from myac_templates WHERE templateid = " & TemplateID, rsTemp, False) Then
            Title = rsTemp.Rows(0)("title")
            Body = rsTemp.Rows(0)("body")
            SMT = rsTemp.Rows(0)("url")
            SMSMobile = rsTemp.Rows(0)("urltitle")
        Else
            MyMsgBox("Unable to load MyAC template.", "Automation", False, "")
            Exit Sub
        End If
        CleanupDT(rsTemp)

        ' Get the number of MyAC clients we have available
        For i = 0 To ResultsGrid.Rows.Count - 1
            If ResultsGrid.CellValues(i, ResultsGrid.Cols.Count - 1) = True Then
                ' Uses the same single-space test as MyACBut_Click.
                If CStr(ResultsGrid.CellValues(i, Col_MyAC)) = " " Then
                    ValidCount += 1
                End If
            End If
        Next

        If Not GetConfirmation("Confirm MyAC send", _
                               "Are you sure you want to send a MyAutoConnect communication to " & ValidCount & " clients?", _
                               "Yes, send " & ValidCount & " MyAC communications.", _
                               "Please confirm") Then Exit Sub

        WaitOn()

        Dim sm As StatusForm

        sm = CreateStatus("Sending MyAC...")

        SendCount = 0
        FailCount = 0
        For i = 0 To ResultsGrid.Rows.Count - 1
            If ResultsGrid.CellValues(i, ResultsGrid.Cols.Count - 1) = True Then
                ClientID = GetInteger(ResultsGrid.CellValues(i, 0))
                VehicleID = GetInteger(ResultsGrid.CellValues(i, 1))

                ' Ticked rows that are not MyAC clients are skipped without counting and keep
                ' their tick; rows whose communication succeeds have theirs cleared.
                If CStr(ResultsGrid.CellValues(i, Col_MyAC)) = " " Then
                    If MyAC_CreateComm(MyAC_CommType.MCT_Promotion, ClientID, 0, 0, 0, VehicleID, 0, Title, Body, 0, Nothing, SMT, SMSMobile) Then
                        SendCount += 1
                        SetCheck(ResultsGrid, i, ResultsGrid.Cols.Count - 1, False)
                    Else
                        FailCount += 1
                    End If
                    Count += 1
                End If
                StatusProgressUpdate(sm, Count, ValidCount, "records", False)
            End If
        Next

        NoStatus(sm)
        WaitOff()

        ' The summary covers only MyAC rows, so ticked rows for clients without MyAC appear in
        ' neither the sent nor the failed figure.
        Confirm = SendCount & " MyAC communications sent successfully."

        If FailCount > 0 Then
            Confirm = Confirm & vbCrLf & FailCount & " MyAC communications failed to send."
        End If

        If WarnMsg <> "" Then
            Confirm = Confirm & vbCrLf & WarnMsg
        End If
        MyMsgBox(Confirm, "MyAC results", False, "")
    End Sub
End Class
