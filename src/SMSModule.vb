' Sends SMS messages through a web gateway and pulls back inbound replies and delivery updates,
' recording them in the database and on screen. Outgoing messages start in PrepareSMS or
' JobCloseSMS, which fill a SendSMSForm. SendSingleSMS merges fields into the text, posts it, then
' writes an SMSLog row and a Tasks note. Incoming traffic starts in CheckSMSs, which runs the
' reply check and then the update check. Each check parses the gateway's marker-delimited text,
' matches the sender number against Clients, EMS and Vehicles, and fills one SMSRepliesForm, shown
' only when it has rows. The SMS, SMSReplies and SMSAlpha flags, SMSAlphaTag, SiteID and Sitename
' are shared state defined outside this module.
Imports System.Windows.Forms
Imports Automation.Glob

Module SMSModule
    ''' <summary>
    ''' Keeps only the characters IsNumeric accepts, reading them one at a time with 1-based Mid.
    ''' For example, "0412 345-678" becomes "0412345678". An empty input gives "".
    ''' </summary>
    Function CleanupNumber(mob As String) As String
        CleanupNumber = ""
        For i = 1 To Len(mob)
            If IsNumeric(Mid(mob, i, 1)) Then
                CleanupNumber &= Mid(mob, i, 1)
            End If
        Next
        Return CleanupNumber
    End Function

    ''' <summary>
    ''' Counts digits only, so "0412 345 678" passes with 10 digits, while "+61 412 345 678" fails
    ''' with 11.
    ''' </summary>
    Function ValidMobile(mob As String) As Boolean
        Return CleanupNumber(mob).Length = 10
    End Function

    ''' <summary>
    ''' Removes plain spaces only; tabs and other whitespace stay.
    ''' </summary>
    Function RemoveSpaces([this] As String) As String
        Return Replace([this], " ", "")
    End Function

    ''' <summary>
    ''' With an empty DTag this only looks up the site's tag, stores it in SMSAlphaTag and returns
    ''' "". With a DTag it requests that tag, and the return value is a message for the user.
    ''' </summary>
    Function GetSMSAlphaTag(Optional ByVal DTag As String = "") As String
        Dim FD As Dictionary(Of String, String) = New Dictionary(Of String, String)
        Dim SA() As String = Nothing
        Dim ThisFailure As String = ""
        Dim ThisSuccess As String = ""
        ' Cleared first so that a disabled SMS service, a failed lookup or a pending tag never
        ' leaves an older tag in place.
        SMSAlphaTag = ""
        If Not SMS Then
            GetSMSAlphaTag = ""
            Exit Function
        End If
        Const url As String = "https://sms.gateway.example/sms/smsat.php"
        FD.Clear()
        FD.Add("SiteID", SiteID)
        FD.Add("TradingName", Sitename)
        FD.Add("Email", SiteEmail)
        FD.Add("DTag", DTag)
        If GetSubmission(url, FD, SA) Then
            ' A successful reply must have exactly four elements, with the marker "SMSAlphaTag" at
            ' index 2 and the tag value at index 3. Any other shape leaves SMSAlphaTag empty.
            If UBound(SA) = 3 Then
                If SA(2) = "SMSAlphaTag" Then
                    SMSAlphaTag = SA(3)
                    ' A tag still awaiting approval is treated as no tag. Only a set request gets
                    ' the pending notice; a plain lookup falls through to return "".
                    If SMSAlphaTag = "Pending" Then
                        SMSAlphaTag = ""
                        If DTag <> "" Then
                            ThisSuccess = "Your SMS alpha tag request has been submitted and is pending approval."
                            If SiteEmail <> "" Then ThisSuccess &= vbCrLf & vbCrLf & "Notification of approval will be sent via email to: '" & SiteEmail & "'."
                            GetSMSAlphaTag = ThisSuccess
                            Exit Function
                        End If
                    End If
                End If
            End If
        Else
            ' A failed submission may still return a three-element array with "FAILURE" at index 1
            ' and the reason at index 2. Only in that case is the reason appended to the message.
            If IsArray(SA) Then
                If UBound(SA) = 2 Then
                    If SA(1) = "FAILURE" Then
                        ThisFailure = SA(2)
                    End If
                End If
            End If
            ' Failures during a plain lookup stay silent and return "".
            If DTag <> "" Then
                ThisSuccess = "Unable to set alpha tag."
                If ThisFailure <> "" Then ThisSuccess &= vbCrLf & vbCrLf & ThisFailure
                GetSMSAlphaTag = ThisSuccess
                Exit Function
            End If
        End If
        ' Plain lookups end here; their result reaches callers only through SMSAlphaTag.
        GetSMSAlphaTag = ""
    End Function

    ''' <summary>
    ''' Fills a new SendSMSForm and shows it. Sending is left to the form.
    ''' </summary>
    Sub PrepareSMS(ClientID As Integer, VehicleID As Integer, JobID As Integer, NeedConfirm As Boolean,
                   DefaultNumber As String, DefaultName As String, IsBooking As Boolean, Optional CanChoose As Boolean = False,
                   Optional ByVal SMSID As Integer = 0)
        Dim SF As SendSMSForm = New SendSMSForm
        ' With a stored SMSID, GetSMS is called twice: True returns the title and False returns
        ' the body.
        If ValidID(SMSID) Then
            SF.SMSID.Text = SMSID.ToString
            SF.Title.Text = GetSMS(SMSID, True)
            SF.Message.Text = GetSMS(SMSID, False)
        End If
        SF.ClientID = ClientID
        SF.VehicleID = VehicleID
        SF.JobID = JobID
        SF.NeedConfirm = NeedConfirm
        SF.DefaultNumber = DefaultNumber
        SF.IsBooking = IsBooking
        SF.Recipient.Text = DefaultName
        ' The number field is editable only when CanChoose is set. The mobile list is loaded
        ' before Number.Text is assigned, so the default number is applied after the list is
        ' filled.
        SF.Number.Enabled = CanChoose
        If CanChoose Then
            SF.LoadMobiles()
        End If
        SF.Number.Text = DefaultNumber
        MyShowForm(SF)
        ' Runs only when the number is choosable, and only after the form has been shown.
        If CanChoose Then MyLock(SF.Number, False)
    End Sub

    ''' <summary>
    ''' Gives the number of 160-character segments, rounded up. For example, 160 characters give 1,
    ''' 161 give 2, 320 give 2, and an empty message gives 0.
    ''' </summary>
    Function MsgCnt(Message As String) As Integer
        Dim tmpCount As Integer = 0
        Dim tmpLen As Integer = Len(Message)
        Do While tmpLen > 0
            tmpCount += 1
            tmpLen -= 160
        Loop
        MsgCnt = tmpCount
    End Function


    ''' <summary>
    ''' Returns True only when the gateway reply begins with "ok". In that case it also writes the
    ''' SMSLog row and, unless skipped, a Tasks note. Every path after WaitOn turns the wait state
    ''' off again.
    ''' </summary>
    Function SendSingleSMS(ClientID As Integer, VehicleID As Integer, JobID As Integer,
                     SupplierID As Integer,
                     Number As String, OrigMessage As String, Optional ByVal TaskTitle As String = "",
                     Optional ByVal MergeServiceDue As String = "",
                     Optional ByVal MergeServiceDate As String = "",
                     Optional IsPartOfBatch As Boolean = False,
                     Optional SkipNote As Boolean = False,
                     Optional ByVal IsBooking As Boolean = False,
                     Optional ByVal ShowStatus As Boolean = False) As Boolean
        If Not SMS Then Return False
        Const url As String = "https://sms.gateway.example/sms/send.php"
        Const Key As String = "YOUR_SMS_KEY"
        Dim t As MyRSClass
        Dim Message As String
        Dim MsgCount As Integer
        Dim SMSSiteID As Integer
        Dim SMSSitename As String
        Dim FD As Dictionary(Of String, String)
        Dim Submission As String
        Dim S As Boolean = False
        Dim SF As StatusForm
        Dim MergeType As MyACModule.MyAC_CommType

        SMSSiteID = GetInteger(SiteID)
        SMSSitename = Sitename
        WaitOn()
        ' Merging runs when at least one of the three IDs is valid. With none valid, the text is
        ' sent exactly as given.
        If ValidID(ClientID) = True Or ValidID(VehicleID) = True Or ValidID(JobID) = True Then
            MergeType = MyACModule.MyAC_CommType.MyAC_Standard
            ' Bookings use the booking merge type; everything else uses the standard type.
            If IsBooking Then MergeType = MyACModule.MyAC_CommType.MyAC_Booking
            Message = MyACModule.MyAC_MergeFields(MergeType, OrigMessage, ClientID, JobID, VehicleID, 0, MergeServiceDue, MergeServiceDate)
        Else
            Message = OrigMessage
        End If
        ' Merge fields that are still unresolved stop a single send with a message showing the
        ' merged text and the IDs. Inside a batch the text is sent as it is.
        If MyACModule.HaveMergeFields(Message) And Not IsPartOfBatch Then
            WaitOff()
            Dim Flds As String = ""
            If InStr(1, Message, "<!--Client", CompareMethod.Text) <> 0 Then Flds &= " Client"
            If InStr(1, Message, "<!--Vehicle", CompareMethod.Text) <> 0 Then Flds &= " Vehicle"
            If InStr(1, Message, "<!--Service", CompareMethod.Text) <> 0 Then Flds &= " Service"
            Flds = Trim(Flds)
            If Flds = "" Then Flds = "unknown"
            Flds = Flds.Replace(" ", "/")
            Dim MSG As String = vbCrLf & vbCrLf & "ClientID = " & ClientID & vbCrLf & "JobID = " & JobID & vbCrLf & "VehicleID = " & VehicleID & vbCrLf &
                                "IsBooking = " & IsBooking.ToString()
            MyMsgBox("Unable to resolve merge fields in SMS message.", , , Message & MSG)
            Return False
        End If
        ' The count is taken from the merged text, because that is what is sent and stored in
        ' SMSLog.Messages.
        MsgCount = MsgCnt(Message)
        SF = Nothing
        ' Without ShowStatus the status form variable stays Nothing, and that Nothing is what
        ' reaches NoStatus at the end.
        If ShowStatus Then SF = CreateStatus("Sending SMS...")
        FD = New Dictionary(Of String, String) From {
            {"SiteID", SMSSiteID},
            {"Sitename", SMSSitename},
            {"Number", Number},
            {"Message", Message},
            {"Key", Key}
        }
        ' The sender tag is added only when SMSAlpha is on. Its value is whatever GetSMSAlphaTag
        ' last stored, which may be "".
        If SMSAlpha Then FD.Add("Source", SMSAlphaTag)
        Submission = MyInternetModule.MyPostURL(url, FD)
        ' Any reply not beginning with "ok" counts as a failure. It is shown word for word, S
        ' stays False, and nothing is logged.
        If Left(Submission, 2) <> "ok" Then
            MyMsgBox("A problem occurred while sending the SMS: " & vbCrLf & vbCrLf & Submission, , , "")
        Else
            ' Logs the merged message, its segment count and the supplier ID, with IsReply False,
            ' so sent messages can be told apart from inbound replies.
            MySQLExecute("INSERT INTO SMSLog (SentDate,ClientID,VehicleID,SupplierID,Mobile,Message,Messages,IsReply) " &
                                "VALUES (" & GetMyDateFromDate(Date.Now) & "," & ClientID & "," & VehicleID & "," & SupplierID & "," & CreateMySQLQueryString(Number) & "," &
                                CreateMySQLQueryString(Message) & "," & MsgCount & ",False)")
            ' A note is written unless SkipNote is set. It links to the client when the client ID
            ' is valid, and to the supplier only when it isn't.
            If SkipNote = False And (ValidID(ClientID) Or ValidID(SupplierID)) Then
                t = New MyRSClass
                If t.DoQuery("Tasks") Then
                    t.AddNew()
                    t("RepeatID") = 0
                    ' Both the client and supplier branches write the note as a completed,
                    ' non-system SMS entry, with start and end set to the same moment.
                    t("ItemType") = 1 ' service
                    If ValidID(ClientID) Then
                        t("TaskType") = 2 ' clients
                        t("LinkID") = ClientID ' clients
                    Else
                        t("TaskType") = 6 ' supplier
                        t("LinkID") = SupplierID ' supplier
                    End If
                    t("CreatorID") = 0
                    t("ForID") = 0
                    t("DoneID") = 0
                    t("StartDT") = Now()
                    t("EndDT") = Now()
                    t("Remind") = 0
                    t("Repeat") = 0
                    t("TaskTitle") = "SMS Sent"
                    ' For example, TaskTitle "Reminder" gives the title "SMS Sent - Reminder".
                    If TaskTitle <> "" Then t("TaskTitle") &= " - " & TaskTitle
                    t("TaskNotes") = Message
                    t("CheckListID") = 0
                    t("Method") = "SMS"
                    t("CompletionNotes") = ""
                    t("Snooze") = 0
                    t("Status") = 0
                    t("Sent") = True
                    t("System") = False
                    t.Update(, "n/a")
                Else
                    MyMsgBox("Unable to create note.", , , "")
                End If
                ' Runs whether or not the Tasks query opened.
                CleanupMyRS(t)
            End If
            S = True
        End If
        ' Reached after both success and failure, so the status form and the wait state are always
        ' cleared before returning.
        NoStatus(SF)
        WaitOff()
        Return S
    End Function

    ''' <summary>
    ''' Sends nothing directly. It looks up the client's name and mobile, then opens the send form
    ''' with the number choosable.
    ''' </summary>
    Sub JobCloseSMS(ClientID As Integer, VehicleID As Integer, JobID As Integer, SMSID As Integer, Optional ByVal quiet As Boolean = True, Optional ByVal IsBooking As Boolean = False)
        Dim dt As DataTable = Nothing
        Dim ThisName As String = ""
        Dim ThisMobile As String = ""
        ' The first returned row is used.
        If MySQLQuickQuery("Select ClientCompany,FirstName,Mobile FROM Clients WHERE ClientID = " & ClientID, dt) Then
            ThisName = GetClientName(dt.Rows(0))
            ' Only non-digits are stripped here. The length is not checked, so any non-empty digit
            ' string goes on to the form.
            ThisMobile = CleanupNumber(dt.Rows(0)("Mobile"))
        End If
        CleanupDT(dt)
        ' With quiet left at its default of True, a missing mobile just returns without a message.
        If ThisMobile = "" Then
            If Not quiet Then
                MyMsgBox("This client has no valid mobile number.", , , "")
            End If
            Exit Sub
        End If
        ' Confirmation is asked for only when not quiet.
        PrepareSMS(ClientID, VehicleID, JobID, Not quiet, ThisMobile, ThisName, IsBooking, True, SMSID)
    End Sub

    ''' <summary>
    ''' One inbound reply as parsed from the gateway text: sender number and message body.
    ''' </summary>
    Class SMSReplyType
        Public Number As String
        Public Message As String
    End Class
    ''' <summary>
    ''' One delivery update: number, message text, gateway status and the error code looked up by
    ''' GetSMSUpdateError.
    ''' </summary>
    Class SMSUpdateType
        Public Number As String
        Public Message As String
        Public Status As String
        Public ErrorCode As String
    End Class

    ''' <summary>
    ''' Runs the reply check and then the update check against one shared SMSRepliesForm, and shows
    ''' that form only when either check added rows.
    ''' </summary>
    Sub CheckSMSs()
        ' Both the SMS service and the reply feature must be on.
        If Not (SMS And SMSReplies) Then Exit Sub
        If ShuttingDown Or Not MySQLIsConnected() Then Exit Sub
        ' Skips the run while a replies form is already open, so new results don't open a second
        ' one.
        If Application.OpenForms.OfType(Of SMSRepliesForm)().Any() Then Exit Sub
        ' The Static flag keeps its value between calls. It blocks a new run while an earlier one
        ' is still inside, for example while one of its message boxes is open.
        Static CheckSMSsBusy As Boolean = False
        If CheckSMSsBusy Then Exit Sub
        CheckSMSsBusy = True
        Dim SF As StatusForm
        SF = CreateStatus("Checking for SMS replies...")
        WaitOn()
        Dim SRF As SMSRepliesForm = New SMSRepliesForm
        ' Separate Try blocks let the update check run even when the reply check throws.
        Try
            CheckSMSReplies_New(SRF)
        Catch ex As Exception
            HandleException(ex, "while checking SMS replies")
        End Try
        Try
            CheckSMSUpdates_New(SRF)
        Catch ex As Exception
            HandleException(ex, "while checking SMS updates")
        End Try
        ' A form with no rows is disposed instead of shown.
        If SRF.SMSGrid.Rows.Count > 0 Then
            MyShowForm(SRF)
        Else
            SRF.Dispose()
        End If
        WaitOff()
        NoStatus(SF)
        CheckSMSsBusy = False
    End Sub

    ''' <summary>
    ''' Fetches pending replies. Each reply matched to a client becomes a Tasks note, a grid row and
    ''' an SMSLog entry. Each reply matched to a vehicle driver becomes a grid row and a log entry.
    ''' Unmatched replies are reported one by one.
    ''' </summary>
    Private Sub CheckSMSReplies_New(SRF As SMSRepliesForm)
        Dim DTc As DataTable = Nothing
        Dim DTv As DataTable = Nothing
        Dim Repls As List(Of SMSReplyType) = New List(Of SMSReplyType)
        Dim FD As Dictionary(Of String, String)
        Dim Submission As String
        Dim Reply As String
        Dim Replies() As String
        Dim ReplyA() As String
        Dim Message As String
        Dim Mobile As String
        Dim SMSNewID As Integer = GetInteger(SiteID)
        Dim SMSNewSite As String = Sitename

        Const url = "https://sms.gateway.example/sms/receive.php"
        Const Key = "YOUR_SMS_KEY"
        FD = New Dictionary(Of String, String)
        FD.Add("SiteID", SMSNewID)
        FD.Add("Sitename", SMSNewSite)
        FD.Add("Key", Key)
        Submission = MyInternetModule.MyPostURL(url, FD)
        If Left(Submission, 2) <> "ok" Then
            MyMsgBox("A problem occurred while checking for SMS replies: " & vbCrLf & vbCrLf & Submission, , , "")
            Exit Sub
        End If
        ' Drops the leading "ok" and the one character after it, leaving only the reply records.
        Submission = Right(Submission, Len(Submission) - 3)
        ' Records are separated by the END marker, and fields within a record by the MID marker.
        ' Blank pieces, such as the one after a trailing END marker, are skipped.
        Replies = Split(Submission, "<<==::END::==>>")
        If IsArray(Replies) Then
            For Each Reply In Replies
                If Trim(Reply) <> "" Then
                    ReplyA = Split(Reply, "<<==::MID::==>>")
                    If IsArray(ReplyA) Then
                        ' Only records with exactly two fields, number then text, are kept.
                        If UBound(ReplyA) - LBound(ReplyA) + 1 = 2 Then
                            Mobile = ReplyA(0)
                            Message = ReplyA(1)
                            If Mobile <> "" And Message <> "" Then
                                Dim SMSRep = New SMSReplyType With {
                                    .Number = Mobile,
                                    .Message = Message
                                }
                                Repls.Add(SMSRep)
                            End If
                        End If
                    End If
                End If
            Next
        End If
        For Each SMSRep In Repls
            Mobile = SMSRep.Number
            Message = SMSRep.Message
            ' An international +61 prefix becomes a leading 0. For example, "+61412345678" becomes
            ' "0412345678", matching locally stored numbers.
            If Microsoft.VisualBasic.Left(Mobile, 3) = "+61" Then
                Mobile = "0" & Right(Mobile, Len(Mobile) - 3)
            End If
            Mobile = CleanupNumber(Mobile)
            Dim ClientID As Integer = 0
            Dim Success As Boolean = False
            Dim Client As String = ""
            ' Matching is by substring against stored numbers with spaces removed. Clients.Mobile
            ' is tried first, then the client mobiles in EMS. The Mobile <> "" guard stops an
            ' empty pattern from matching every row.
            If Mobile <> "" AndAlso MySQLQuickQuery("SELECT ClientID FROM Clients WHERE replace(Mobile,' ','') LIKE '%" & Mobile & "%'", DTc) Then
                Success = True
                ' The first matching row wins when several clients share the number.
                ClientID = DTc.Rows(0)("ClientID")
                Client = GetClient(ClientID)
            End If
            CleanupDT(DTc)
            If Not Success Then
                If Mobile <> "" AndAlso MySQLQuickQuery("SELECT LinkID FROM EMS WHERE EMType = 'M' AND LinkType = 'C' AND replace(EMValue,' ','') LIKE '%" & Mobile & "%'", DTc) Then
                    Success = True
                    ClientID = DTc.Rows(0)("LinkID")
                    Client = GetClient(ClientID)
                End If
                CleanupDT(DTc)
            End If
            ' Only client matches get a Tasks note. The note also stores the cleaned mobile.
            If Success Then
                Dim t = New MyRSClass
                t.DoQuery("Tasks")
                t.AddNew()
                t("RepeatID") = 0
                t("ItemType") = 1
                t("TaskType") = 2
                t("LinkID") = ClientID
                t("CreatorID") = 0
                t("ForID") = 0
                t("DoneID") = 0
                t("StartDT") = Now()
                t("EndDT") = Now()
                t("Remind") = 0
                t("Repeat") = 0
                t("TaskTitle") = "SMS Reply Received"
                t("TaskNotes") = Message
                t("CheckListID") = 0
                t("Method") = "SMS"
                t("Mobile") = Mobile
                t("CompletionNotes") = ""
                t("Snooze") = 0
                t("Status") = 0
                t("Sent") = True
                t("System") = False
                t.Update(, "n/a")
                ' The new task ID is read before the record is released, and the grid row uses it
                ' so the entry can be opened later.
                Dim NewID = t.ID
                CleanupMyRS(t)
                SRF.AddGridItem("Task", NewID, "Reply", Client, Mobile, Message)
                ' Note, there could also be a vehicle with the same number...probably can ignore
                MySQLExecute("INSERT INTO SMSLog (SentDate,ClientID,Mobile,Message,IsReply) VALUES (" & GetMyDateFromDate(Date.Now) & "," & ClientID &
                                             ",'" & Mobile & "'," & CreateMySQLQueryString(Message) & ",True)")
            End If
            ' Drivers are checked only when no client matched. A driver match adds a grid row and
            ' a log entry but no task.
            If Not Success Then
                If Mobile <> "" AndAlso MySQLQuickQuery("Select VehicleID,Driver,DriverContact FROM Vehicles WHERE Replace(DriverContact,' ','') LIKE '%" & Mobile & "%'", DTv) Then
                    Success = True
                    Dim VehicleID As Integer = DTv.Rows(0)("VehicleID")
                    Dim Driver As String = DTv.Rows(0)("Driver")
                    SRF.AddGridItem("Vehicle", VehicleID, "Reply", Driver, Mobile, Message)
                    MySQLExecute("INSERT INTO SMSLog (SentDate,VehicleID,Mobile,Message,IsReply) VALUES (" & GetMyDateFromDate(Date.Now) & "," & VehicleID &
                                                 ",'" & Mobile & "'," & CreateMySQLQueryString(Message) & ",True)")
                End If
                CleanupDT(DTv)
            End If
            ' Each unmatched reply gets its own message box, so the same number can produce
            ' several boxes in one run.
            If Not Success Then
                MyMsgBox("SMS reply from " & Mobile & " - no matching client or driver mobile found.", , , "")
            End If
        Next
    End Sub

    ''' <summary>
    ''' Uses the same fetch and parse steps as the reply check, but each record has four fields.
    ''' Results go only to the grid; no task or SMSLog row is written.
    ''' </summary>
    Private Sub CheckSMSUpdates_New(SRF As SMSRepliesForm)
        Dim DTc As DataTable = Nothing
        Dim DTv As DataTable = Nothing
        Dim Updts As List(Of SMSUpdateType) = New List(Of SMSUpdateType)
        Dim FD As Dictionary(Of String, String)
        Dim Submission As String
        Dim Reply As String
        Dim Replies() As String
        Dim ReplyA() As String
        Dim Message As String
        Dim Mobile As String
        Dim Status As String
        Dim ErrorCode As String
        Dim SMSNewID As Integer = GetInteger(SiteID)
        Dim SMSNewSite As String = Sitename


        Const url = "https://sms.gateway.example/sms/updates.php"
        Const Key = "YOUR_SMS_KEY"
        FD = New Dictionary(Of String, String)
        FD.Add("SiteID", SMSNewID)
        FD.Add("Sitename", SMSNewSite)
        FD.Add("Key", Key)
        Submission = MyInternetModule.MyPostURL(url, FD)
        If Left(Submission, 2) <> "ok" Then
            MyMsgBox("A problem occurred while checking for SMS updates: " & vbCrLf & vbCrLf & Submission, , , "")
            Exit Sub
        End If
        Submission = Right(Submission, Len(Submission) - 3)
        Replies = Split(Submission, "<<==::END::==>>")
        If IsArray(Replies) Then
            For Each Reply In Replies
                If Trim(Reply) <> "" Then
                    ReplyA = Split(Reply, "<<==::MID::==>>")
                    If IsArray(ReplyA) Then
                        ' Records need all four fields: number, text, status and error code. The
                        ' error code may be empty; the other three may not.
                        If UBound(ReplyA) - LBound(ReplyA) + 1 = 4 Then
                            Mobile = ReplyA(0)
                            Message = ReplyA(1)
                            Status = ReplyA(2)
                            ErrorCode = ReplyA(3)
                            If Mobile <> "" And Message <> "" And Status <> "" Then
                                Dim SMSRep As SMSUpdateType = New SMSUpdateType()
                                SMSRep.Number = Mobile
                                SMSRep.Message = Message
                                SMSRep.Status = Status
                                SMSRep.ErrorCode = ErrorCode
                                Updts.Add(SMSRep)
                            End If
                        End If
                    End If
                End If
            Next
        End If
        For Each SU In Updts
            Mobile = SU.Number
            Message = SU.Message
            Status = SU.Status
            ErrorCode = SU.ErrorCode
            If Microsoft.VisualBasic.Left(Mobile, 3) = "+61" Then
                Mobile = "0" & Right(Mobile, Len(Mobile) - 3)
            End If
            'Error Code 000: Request accepted.
            'Error Code 100-199: Message has not been delivered yet.
            'Error Code 200-299: Message delivered.
            'Error Code 300-399: Message has not been delivered.The message may not be rescheduled for delivery.
            'Error Code 400-499: Message has not been delivered.Some severe operator error occurred.
            'Error Code 999: 'System Error'.Contact support.
            Mobile = CleanupNumber(Mobile)
            ' Client is declared without a type, so with Option Infer on it is a String taken from
            ' "".
            Dim Client = ""
            Dim Success As Boolean = False
            Dim ClientID As Integer = 0
            ' The same match order applies as for replies: client mobile, then EMS mobiles, then
            ' driver contact.
            If MySQLQuickQuery("SELECT ClientID FROM Clients WHERE replace(Mobile,' ','') LIKE '%" & Mobile & "%'", DTc) Then
                Success = True
                ClientID = DTc.Rows(0)("ClientID")
                Client = GetClient(ClientID)
                ' Each update produces two grid rows. For example, Status "delivered" with code
                ' "221" adds "delivered (221): Message delivered to the handset." beneath the
                ' message row.
                SRF.AddGridItem("Client", ClientID, "Update", Client, Mobile, Message)
                SRF.AddGridItem("Client", ClientID, "", "", "", Status & " (" & ErrorCode & "): " & GetSMSUpdateError(ErrorCode))
            End If
            CleanupDT(DTc)
            If Not Success Then
                If MySQLQuickQuery("SELECT LinkID FROM EMS WHERE EMType = 'M' AND LinkType = 'C' AND replace(EMValue,' ','') LIKE '%" & Mobile & "%'", DTc) Then
                    Success = True
                    ClientID = DTc.Rows(0)("LinkID")
                    Client = GetClient(ClientID)
                    SRF.AddGridItem("Client", ClientID, "Update", Client, Mobile, Message)
                    SRF.AddGridItem("Client", ClientID, "", "", "", Status & " (" & ErrorCode & "): " & GetSMSUpdateError(ErrorCode))
                End If
                CleanupDT(DTc)
            End If
            If Not Success Then
                If MySQLQuickQuery("Select VehicleID,Driver,DriverContact FROM Vehicles WHERE Replace(DriverContact,' ','') LIKE '%" & Mobile & "%'", DTv) Then
                    Success = True
                    Dim VehicleID As Integer = DTv.Rows(0)("VehicleID")
                    Dim Driver As String = DTv.Rows(0)("Driver")
                    SRF.AddGridItem("Vehicle", VehicleID, "Update", Driver, Mobile, Message)
                    SRF.AddGridItem("Vehicle", VehicleID, "", "", "", Status & " (" & ErrorCode & "): " & GetSMSUpdateError(ErrorCode))
                End If
                CleanupDT(DTv)
            End If
            If Not Success Then
                MyMsgBox("SMS update from " & Mobile & " - no matching client or driver mobile found.", , , "")
            End If
        Next
    End Sub

    ''' <summary>
    ''' Turns the gateway code into text after converting it with GetInteger. The case order doesn't
    ''' matter, because each case matches one exact value. Every path returns a String even though
    ''' the declared type is Object.
    ''' </summary>
    Private Function GetSMSUpdateError(ErrorCode As String) As Object
        Dim S As String = ""
        Select Case GetInteger(ErrorCode)
            Case 101
                S = "Message being processed by the gateway."
            Case 102
                S = "Message is being rerouted to a different provider after failing via the first provider."
            Case 151
                S = "Message held for screening."
            Case 200
                S = "Message submitted to downstream provider for delivery."
            Case 210
                S = "Message accepted by downstream provider."
            Case 211
                S = "Message is enroute for delivery by provider."
            Case 212
                S = "Message submitted. Delivery pending."
            Case 213
                S = "Message scheduled for delivery by downstream provider."
            Case 220
                S = "Message delivered."
            Case 221
                S = "Message delivered to the handset."
            Case 320
                S = "Message validity period has expired (prior to submission)."
            Case 401
                S = "Message validity period has expired (before delivery)."
            Case 301
                S = "Usage threshold reached. Message discarded."
            Case 302
                S = "Destination address blocked. Message discarded."
            Case 303
                S = "Source address blocked. Message discarded."
            Case 304
                S = "Message dropped. Contact support."
            Case 305
                S = "Message discarded due to duplicate detection."
            Case 402
                S = "Message rejected by downstream provider."
            Case 403
                S = "Message skipped by downstream provider."
            Case 410
                S = "Invalid source address."
            Case 411
                S = "Invalid destination address."
            Case 412
                S = "Destination address blocked."
            Case 413
                S = "SMS service unavailable on destination."
            Case 414
                S = "Destination unreachable."
            Case 330
                S = "Gateway failure."
            Case 331
                S = "Message discarded."
            Case 332
                S = "No available route to destination."
            Case 333
                S = "Source address unsupported for this destination."
            Case 400
                S = "Message failed; undeliverable."
            Case 405
                S = "Message cancelled or deleted by provider."
            ' Any code not listed, including one that converts to an unlisted integer, gives
            ' "Unknown.".
            Case Else
                S = "Unknown."
        End Select
        Return S
    End Function

End Module
