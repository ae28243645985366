' Helpers that open booking, diagnostic, service-reminder, print and stock-adjustment forms, and
' that produce PDFs (invoices, purchase orders, RSA issues, payslips) and then email or upload
' them. The document senders all run the same steps: CreateTempFolder gives a folder path ending
' in a backslash, ClearPDF deletes any stale copy, a report routine writes the file, ValidPDF
' checks it exists and is not empty, and then the send runs. After a successful email,
' CreateGeneralNote or its supplier twin writes a note row into Tasks. The folder and file helpers
' show their own message box and return a failure value, so callers only need to exit.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Net.Mail
Imports TenTec.Windows.iGridLib
Imports Automation.Glob

Partial Module FormUtilModule

    ''' <summary>
    ''' Looks up the service text for the ID and hands it to AddServiceToBookingForm. The
    ''' description is read from the first result row. When the query returns False, nothing is
    ''' added and no message is shown. CleanupDT runs whether or not the query succeeded.
    ''' </summary>
    Public Sub AddServiceToBookingForm_2(ByVal BDF As BookingDetailsForm, ByVal sid As Integer)

        ' doesn't load desc from form

        Dim sdesc As String
        Dim servicetable As DataTable = Nothing

        If ValidID(sid) Then
            sdesc = ""
            If MySQLQuickQuery("Select Service FROM Services WHERE ServiceID = " & sid, servicetable, False) Then
                sdesc = servicetable.Rows(0).Item("Service")
                AddServiceToBookingForm(BDF, sid, sdesc)
            End If
            CleanupDT(servicetable)
        End If

    End Sub

    ''' <summary>
    ''' Appends one service row to the booking's ServiceGrid. Column 0 holds the service ID, column
    ''' 1 the description and column 2 the estimate from GetServiceEst. An ID that is already
    ''' present stops the method with a message, so each service appears at most once.
    ''' </summary>
    Public Sub AddServiceToBookingForm(ByVal BDF As BookingDetailsForm, ByVal sid As Integer, ByVal desc As String)

        ' doesn't load desc from form
        Dim i As Integer
        Dim srow As Integer
        Dim est As Double

        If ValidID(sid) Then
            ' Compares the integer in column 0 with sid. For example, with a row holding 12 and
            ' sid 12, the message is shown and the grid is left unchanged.
            For i = 0 To BDF.ServiceGrid.Rows.Count - 1
                If GetInteger(BDF.ServiceGrid.CellValues(i, 0)) = sid Then
                    MyMsgBox(desc & " is already on this booking.", "Automation", False, "")
                    Exit Sub
                End If
            Next
            est = GetServiceEst(sid)
            BDF.ServiceGrid.Rows.Add()
            ' After Rows.Add the new row is the last one, so its index is Count - 1.
            srow = BDF.ServiceGrid.Rows.Count - 1
            BDF.ServiceGrid.CellValues(srow, 0) = sid
            BDF.ServiceGrid.CellValues(srow, 1) = desc
            BDF.ServiceGrid.CellValues(srow, 2) = est
            ' Makes the footer under column 2 show the sum of the estimates. It is set again on
            ' every add, which has the same effect each time.
            BDF.ServiceGrid.Footer.Cells(0, 2).AggregateFunction = iGAggregateFunction.iGAF_Sum

        End If

    End Sub

    ''' <summary>
    ''' An id of 0 opens a new booking, seeded from the object array of alternating name and value
    ''' pairs. Any other id opens that existing booking with no seed values. The return value is
    ''' whatever form ID DoForm gives back.
    ''' </summary>
    Public Function DoBookingDetails(ByVal id As Integer, Optional ByVal CID As Integer = 0, Optional ByVal VID As Integer = 0, Optional ByVal JT As String = "Booking", Optional ByVal sid As Integer = 0, Optional ByVal DependencyID As Integer = 0) As Integer

        ' returns form id, not class ref 

        Dim RetID As Integer

        If id = 0 Then
            RetID = DoForm(PicklistModule.PickMode.PM_Bookings, 0, New Object() {"ClientID", CID, "VehicleID", VID, "JobType", JT, "AddServiceID", sid}, DependencyID)
        Else
            RetID = DoForm(PicklistModule.PickMode.PM_Bookings, id, Nothing, DependencyID)
        End If

        DoBookingDetails = RetID
    End Function

    ''' <summary>
    ''' Builds the job's PDF, uploads it by HTTP POST, then registers a MyAutoConnect communication
    ''' that names the file. A status form is created first, and each early exit calls NoStatus so
    ''' the form does not stay on screen.
    ''' </summary>
    Public Sub DoMyACInvoice(ByVal JobID As Integer, ByVal JobThing As String, ByVal ClientID As Integer, ByVal VehicleID As Integer, Optional ByVal HideFP As Boolean = False)

        Dim CurStatus As String
        Dim TempFolder As String
        Dim InvFile As String
        Dim MyFileName As String
        Dim PostAddress As String
        Dim PostArgs As Dictionary(Of String, String)
        Dim commtype As MyACModule.MyAC_CommType
        Dim filelist As List(Of String)
        Dim CurMyStatus As StatusForm

        CurStatus = "Initialising"
        CurMyStatus = CreateStatus(CurStatus)

        TempFolder = CreateTempFolder("PDF")
        If TempFolder = "" Then
            NoStatus(CurMyStatus)
            Exit Sub
        End If

        ' The bare file name is kept apart from the full path because the upload uses the path,
        ' while the communication's file list takes only the name.
        MyFileName = JobThing & " " & JobID & ".pdf"
        InvFile = TempFolder & MyFileName

        ' Deleting any earlier file first means ValidPDF, further down, cannot pass on a leftover
        ' from a previous run.
        If Not ClearPDF(InvFile) Then
            NoStatus(CurMyStatus)
            Exit Sub
        End If

        CurStatus = "Creating " & JobThing
        StatusUpdate(CurMyStatus, CurStatus)
        DoInvoice(JobID, InvFile, , , HideFP)

        CurStatus = "Checking file"
        StatusUpdate(CurMyStatus, CurStatus)
        If Not ValidPDF(InvFile) Then
            NoStatus(CurMyStatus)
            Exit Sub
        End If

        CurStatus = "Transferring " & JobThing
        StatusUpdate(CurMyStatus, CurStatus)

        PostAddress = "https://www.myac-upload.example/myac/upload.php"
        PostArgs = New Dictionary(Of String, String)
        PostArgs.Add("Key", "YOUR_UPLOAD_KEY")
        ' Besides the file, which is sent in the field "TheFile", the post carries RemoteDBID and
        ' JobID, so the upload can be matched to this profile and job.
        PostArgs.Add("ProfileID", RemoteDBID)
        PostArgs.Add("JobID", JobID)

        MyPostURL(PostAddress, PostArgs, "TheFile", InvFile)

        CurStatus = "Sending MyAutoConnect"
        StatusUpdate(CurMyStatus, CurStatus)

        ' Only the exact text "Estimate" picks the estimate type. Any other JobThing, such as
        ' "Invoice", is sent as an invoice.
        If JobThing = "Estimate" Then
            commtype = MyAC_CommType.MCT_Estimate
        Else
            commtype = MyAC_CommType.MCT_Invoice
        End If

        filelist = New List(Of String)
        filelist.Add(MyFileName)

        If MyAC_CreateComm(commtype, ClientID, 0, 0, JobID, VehicleID, 0,
                           JobThing & " " & JobID, "", 0, filelist, "", "") Then
            MyMsgBox(JobThing & " " & JobID & " sent to MyAutoConnect.", "Automation", False, "")
        Else
            MyMsgBox("Failed to send " & JobThing & " " & JobID & " to MyAutoConnect.", "Automation", False, "")
        End If
        NoStatus(CurMyStatus)

    End Sub

    ''' <summary>
    ''' Inserts one note row in Tasks, linked to a client (TaskType 2), and returns the result of
    ''' Update. It returns False without writing when the query or AddNew fails. The recordset is
    ''' cleaned up on every path.
    ''' </summary>
    Public Function CreateGeneralNote(ByVal ClientID As Integer, ByVal Title As String, ByVal Notes As String, ByVal IsFile As Boolean, ByVal Method As String, Optional ByVal AdditionalNote As String = "", Optional ByVal HistoricalEmail As String = "") As Boolean

        Dim MyRS As MyRSClass

        CreateGeneralNote = False

        MyRS = New MyRSClass

        If Not MyRS.DoQuery("Tasks",,, False, True) Then
            CleanupMyRS(MyRS)
            Exit Function
        End If
        If Not MyRS.AddNew Then
            CleanupMyRS(MyRS)
            Exit Function
        End If

        MyRS("RepeatID") = 0
        MyRS("ItemType") = 1    ' note
        MyRS("TaskType") = 2    ' client
        MyRS("LinkID") = ClientID
        MyRS("CreatorID") = 0   ' system
        MyRS("ForID") = 0       ' for nessec any user
        MyRS("DoneID") = 0
        MyRS("StartDT") = Now
        MyRS("EndDT") = Now
        MyRS("Remind") = 0
        MyRS("Repeat") = 0
        ' TaskTitle is cut to its first 50 characters.
        MyRS("TaskTitle") = Microsoft.VisualBasic.Left(Title, 50)

        ' Builds the note text in parts joined by blank lines. For example, IsFile with Notes
        ' "C:\a.pdf", AdditionalNote "Thanks" and HistoricalEmail "X, Y" gives "File: C:\a.pdf", a
        ' blank line, "Additional note: Thanks", a blank line, then "Sent to: X, Y".
        Dim lNotes As String = Notes
        If IsFile Then
            lNotes = "File: " & Notes
        End If

        If AdditionalNote <> "" Then
            If lNotes <> "" Then
                lNotes &= vbNewLine & vbNewLine
            End If
            lNotes &= "Additional note: " & AdditionalNote
        End If

        If HistoricalEmail <> "" Then
            If lNotes <> "" Then
                lNotes &= vbNewLine & vbNewLine
            End If
            lNotes &= "Sent to: " & HistoricalEmail
        End If

        MyRS("TaskNotes") = lNotes

        ' FileLink holds the raw path without the "File: " prefix, so it can be used as a path.
        If IsFile Then
            MyRS("FileLink") = Notes
        Else
            MyRS("FileLink") = ""
        End If
        MyRS("CheckListID") = 0
        MyRS("Method") = Method
        MyRS("CompletionNotes") = ""
        MyRS("Snooze") = 0
        MyRS("Status") = 0

        ' Only the method "Email" marks the note as sent and stores a single recipient, taken by
        ' FirstEmailOnly. Other methods leave Email unset.
        If Method = "Email" Then
            MyRS("Sent") = True
            MyRS("Email") = FirstEmailOnly(HistoricalEmail)

        Else
            MyRS("Sent") = False
        End If
        MyRS("System") = False

        CreateGeneralNote = MyRS.Update

        CleanupMyRS(MyRS)

    End Function

    ''' <summary>
    ''' Same as CreateGeneralNote, except that the row is linked to a supplier (TaskType 6) with
    ''' LinkID set to SupplierID.
    ''' </summary>
    Public Function CreateGeneralNote_Supplier(ByVal SupplierID As Integer, ByVal Title As String, ByVal Notes As String, ByVal IsFile As Boolean, ByVal Method As String, Optional ByVal AdditionalNote As String = "", Optional ByVal HistoricalEmail As String = "") As Boolean

        Dim MyRS As MyRSClass

        CreateGeneralNote_Supplier = False

        MyRS = New MyRSClass

        If Not MyRS.DoQuery("Tasks",,, False, True) Then
            CleanupMyRS(MyRS)
            Exit Function
        End If
        If Not MyRS.AddNew Then
            CleanupMyRS(MyRS)
            Exit Function
        End If

        MyRS("RepeatID") = 0
        MyRS("ItemType") = 1    ' note
        MyRS("TaskType") = 6    ' supplier
        MyRS("LinkID") = SupplierID
        MyRS("CreatorID") = 0   ' system
        MyRS("ForID") = 0       ' for nessec any user
        MyRS("DoneID") = 0
        MyRS("StartDT") = Now
        MyRS("EndDT") = Now
        MyRS("Remind") = 0
        MyRS("Repeat") = 0
        MyRS("TaskTitle") = Microsoft.VisualBasic.Left(Title, 50)

        Dim lNotes As String = Notes
        If IsFile Then
            lNotes = "File: " & Notes
        End If

        If AdditionalNote <> "" Then
            If lNotes <> "" Then
                lNotes &= vbNewLine & vbNewLine
            End If
            lNotes &= "Additional note: " & AdditionalNote
        End If

        If HistoricalEmail <> "" Then
            If lNotes <> "" Then
                lNotes &= vbNewLine & vbNewLine
            End If
            lNotes &= "Sent to: " & HistoricalEmail
        End If

        MyRS("TaskNotes") = lNotes

        If IsFile Then
            MyRS("FileLink") = Notes
        Else
            MyRS("FileLink") = ""
        End If
        MyRS("CheckListID") = 0
        MyRS("Method") = Method
        MyRS("CompletionNotes") = ""
        MyRS("Snooze") = 0
        MyRS("Status") = 0

        If Method = "Email" Then
            MyRS("Sent") = True
            MyRS("Email") = FirstEmailOnly(HistoricalEmail)

        Else
            MyRS("Sent") = False
        End If
        MyRS("System") = False

        CreateGeneralNote_Supplier = MyRS.Update

        CleanupMyRS(MyRS)

    End Function

    ''' <summary>
    ''' Returns the first address of a list. A semicolon is checked before ", ", so "X;Y, Z" gives
    ''' "X", and "X, Y" gives "X". A comma with no space, as in "X,Y", does not split, so the whole
    ''' string is kept. An empty input gives "". The result is cut to 50 characters.
    ''' </summary>
    Public Function FirstEmailOnly(ByVal ToEmail As String) As String

        Dim addresses() As String

        FirstEmailOnly = ""

        ' InStr returns the 1-based position, or 0 when the text is absent, so any match counts as
        ' True here.
        If InStr(ToEmail, ";") Then
            addresses = Microsoft.VisualBasic.Split(ToEmail, ";")
            If IsArray(addresses) Then
                FirstEmailOnly = addresses(LBound(addresses))
            End If
        ElseIf InStr(ToEmail, ", ") Then
            addresses = Microsoft.VisualBasic.Split(ToEmail, ", ")
            If IsArray(addresses) Then
                FirstEmailOnly = addresses(LBound(addresses))
            End If
        Else
            FirstEmailOnly = ToEmail
        End If

        FirstEmailOnly = Microsoft.VisualBasic.Left(FirstEmailOnly, 50)

    End Function

    ''' <summary>
    ''' Has no As clause, so it returns Object. It joins the To and CC lists with ";" and then turns
    ''' every ";" into ", ". For example, "A;B" with CC "C" gives "A, B, C". An empty To with CC "C"
    ''' gives "C" with no leading separator.
    ''' </summary>
    Public Function JoinEmails(ByVal ToEmail As String, Optional ByVal CCEmail As String = "")

        Dim newstr As String

        newstr = ToEmail
        If CCEmail <> "" Then
            If newstr <> "" Then
                newstr = newstr & ";"
            End If
            newstr = newstr & CCEmail
        End If

        newstr = newstr.Replace(";", ", ")

        JoinEmails = newstr

    End Function

    ''' <summary>
    ''' Returns True only when MySendEmail returns an empty string. On success it sets
    ''' Jobs.EmailFlag and logs a client note. On failure it shows the returned error text. Each
    ''' file step that fails returns False after the helper's own message.
    ''' </summary>
    Public Function DoEmailInvoice(ByVal JobID As Integer, ByVal JobThing As String, ByVal ClientID As Integer, ByVal ToName As String, ByVal ToEmail As String, Optional ByVal CCEmail As String = "", Optional ByVal HideFP As Boolean = False, Optional ByVal IncludeAttachments As Boolean = False, Optional ByVal AdditionalNote As String = "") As Boolean

        Dim HTMLEmail As Boolean
        Dim TempFolder As String
        Dim InvFile As String
        Dim AttachFile As String
        Dim MySubject As String
        Dim MyBody As String
        Dim ReturnStr As String

        TempFolder = CreateTempFolder("PDF")
        If TempFolder = "" Then
            Return False
        End If

        InvFile = TempFolder & JobThing & " " & JobID & ".pdf"
        AttachFile = ""
        ' A second PDF, for the checklists, is named only when IncludeAttachments is set. The
        ' empty AttachFile otherwise stops the later clear, validate and attach steps for it.
        If IncludeAttachments Then
            AttachFile = TempFolder & JobThing & " " & JobID & " checklists.pdf"
        End If

        If Not ClearPDF(InvFile) Then Return False

        If AttachFile <> "" Then
            If Not ClearPDF(AttachFile) Then Return False
        End If

        ' DoInvoice writes the invoice to InvFile and, when AttachFile is given, the checklists to
        ' that second file.
        DoInvoice(JobID, InvFile, True, IncludeAttachments, HideFP, True, False, 0, "", AttachFile)

        MySubject = JobThing & " " & JobID & " from " & Sitename
        MyBody = ""

        HTMLEmail = False
        ' A non-empty client template becomes an HTML body, and AdditionalNote is then left out of
        ' the email, though it is still recorded in the note. Without a template, a plain-text
        ' body is built from the note, or from a default line, followed by the generated-by
        ' footer.
        MyBody = GetEmailTemplate(JobThing, ClientID)
        If MyBody <> "" Then
            HTMLEmail = True
        End If

        If MyBody = "" Then
            If AdditionalNote <> "" Then
                MyBody = AdditionalNote
            Else
                MyBody = JobThing & " " & JobID & " attached."
            End If
            MyBody &= vbNewLine & vbNewLine & "This email and attachment were automatically generated by Automation."
            HTMLEmail = False
        End If

        If Not ValidPDF(InvFile) Then Return False

        If AttachFile <> "" Then
            If Not ValidPDF(AttachFile) Then Return False
        End If

        ' An empty return string from MySendEmail means success. Any other string is error text.
        ReturnStr = MySendEmail(ToName, ToEmail, MySubject, MyBody, InvFile,
                           CCEmail, , HTMLEmail, ,
                           AttachFile)
        If ReturnStr = "" Then
            MySQLExecute("UPDATE Jobs SET EmailFlag = 1 WHERE JobID = " & JobID)
            ' The note's FileLink points at the temp PDF, which this function leaves on disk. The
            ' recipients are logged as a comma-separated list built by JoinEmails.
            CreateGeneralNote(ClientID, JobThing & " " & JobID & " emailed to client", InvFile, True, "Email",
                                 AdditionalNote, JoinEmails(ToEmail, CCEmail))
            MyMsgBox(JobThing & " " & JobID & " emailed successfully.", "Automation", False, "")
            Return True
        End If

        MyMsgBox("Failed to email " & JobThing & "." & vbNewLine & ReturnStr, "Automation", False, "")

        Return False

    End Function

    ''' <summary>
    ''' Same steps as DoEmailInvoice for one purchase order, but the body is always plain text and
    ''' the note is logged against the supplier. The file is named from POThing and PORef rather
    ''' than from the ID.
    ''' </summary>
    Public Function DoEmailPO(ByVal POID As Integer, ByVal POThing As String, ByVal PORef As String, ByVal SupplierID As Integer, ByVal ToName As String, ByVal ToEmail As String, Optional ByVal CCEmail As String = "", Optional ByVal AdditionalNote As String = "") As Boolean

        Dim HTMLEmail As Boolean
        Dim TempFolder As String
        Dim FileName As String
        Dim MySubject As String
        Dim MyBody As String

        TempFolder = CreateTempFolder("PDF")
        If TempFolder = "" Then
            Return False
        End If

        FileName = TempFolder & POThing & " " & PORef & ".pdf"

        If Not ClearPDF(FileName) Then Return False

        DoPurchaseOrderReport(POID, FileName, True)

        MySubject = Sitename & ": " & POThing & " " & PORef
        If AdditionalNote <> "" Then
            MyBody = AdditionalNote
        Else
            MyBody = POThing & " " & PORef & " attached."
        End If
        MyBody &= vbNewLine & vbNewLine & "This email and attachment were automatically generated by Automation."

        HTMLEmail = False

        If Not ValidPDF(FileName) Then Return False

        If MySendEmail(ToName, ToEmail, MySubject, MyBody, FileName, CCEmail, , HTMLEmail) = "" Then
            CreateGeneralNote_Supplier(SupplierID, POThing & " " & PORef & " emailed to supplier", FileName, True, "Email", AdditionalNote, JoinEmails(ToEmail, CCEmail))
            MyMsgBox(POThing & " emailed successfully.", "Automation", False, "")
            Return True
        End If

        MyMsgBox("Failed to email " & POThing, "Automation", False, "")
        Return False

    End Function

    ''' <summary>
    ''' Returns the application path plus the folder name with a trailing backslash, so callers can
    ''' append a file name directly. It returns "" after showing a message when the folder cannot be
    ''' created.
    ''' </summary>
    Public Function CreateTempFolder(ByVal TempFolderName As String) As String

        Dim TempFolder As String

        TempFolder = AppDotPath() & TempFolderName & "\"
        If Not MyDirectoryCreate(TempFolder) Then
            MyMsgBox("Unable to create folder: " & TempFolder & vbNewLine & vbNewLine & "Please check the program has appropriate permissions.", "Automation", False, "")
            Return ""
        End If

        Return TempFolder

    End Function

    ''' <summary>
    ''' A PDF counts as valid only if it exists and has a length above zero. Each failure shows the
    ''' path in a message before returning False.
    ''' </summary>
    Public Function ValidPDF(ByVal PDFFile As String) As Boolean

        If Not MyFileExists(PDFFile) Then
            MyMsgBox("PDF file not found: " & PDFFile, "Automation", False, "")
            Return False
        End If

        If FileLen(PDFFile) = 0 Then
            MyMsgBox("PDF file is zero length: " & PDFFile, "Automation", False, "")
            Return False
        End If

        Return True

    End Function

    ''' <summary>
    ''' A missing file counts as cleared. False is returned only when an existing file cannot be
    ''' deleted.
    ''' </summary>
    Public Function ClearPDF(ByVal PDFFile As String) As Boolean

        If MyFileExists(PDFFile) Then
            If Not MyFileDelete(PDFFile, False) Then
                MyMsgBox("Unable to clear file: " & PDFFile, "Automation", False, "")
                Return False
            End If
        End If

        Return True

    End Function

    ''' <summary>
    ''' Emails the RSA issue PDF. The folder path is built here rather than through
    ''' CreateTempFolder. On success, the note records only ToEmail, not the CC address.
    ''' </summary>
    Public Sub DoRSAEmail(ByVal JobID As Integer, ByVal ClientID As Integer, ByVal ToName As String, ByVal ToEmail As String, Optional ByVal CCEmail As String = "")

        Dim TempFolder As String
        Dim InvFile As String
        Dim MySubject As String
        Dim MyBody As String
        Dim HTMLEmail As Boolean

        TempFolder = AppDotPath() & "\PDF\"
        If Not MyDirectoryCreate(TempFolder) Then
            MyMsgBox("Unable to create folder: " & TempFolder & vbNewLine & vbNewLine & "PDF cannot be created. Please check the program has appropriate permissions.", "Automation", False, "")
            Exit Sub
        End If

        InvFile = TempFolder & "RSA for job " & JobID & ".pdf"
        If Not ClearPDF(InvFile) Then Exit Sub

        DoRSAIssueReport(JobID, InvFile, True, True)

        MySubject = "RSA issue from " & Sitename
        MyBody = "RSA issue attached." & vbNewLine & vbNewLine & "This email and attachment were automatically generated by Automation."
        HTMLEmail = False
        If Not ValidPDF(InvFile) Then Exit Sub
        If MySendEmail(ToName, ToEmail, MySubject, MyBody, InvFile, CCEmail, , HTMLEmail) = "" Then
            CreateGeneralNote(ClientID, "RSA issue emailed to client", InvFile, True, "Email",, ToEmail)
            MyMsgBox("RSA issue emailed successfully.", "Automation", False, "")
        Else
            MyMsgBox("Failed to email RSA issue.", "Automation", False, "")
        End If

    End Sub

    ''' <summary>
    ''' Sends the RSA SMS only when M1 is not empty and is still a valid mobile number after
    ''' CleanupNumber. Otherwise it returns with no message.
    ''' </summary>
    Public Sub DoRSASMS(ByVal jid As Integer, ByVal cid As Integer, ByVal vid As Integer, ByVal ClientName As String, ByVal MemberNum As String, ByVal RSAToDate As String, ByVal M1 As String)

        Dim newnum, newmsg As String

        newnum = M1
        If newnum <> "" Then
            newnum = CleanupNumber(newnum)
            If ValidMobile(newnum) Then
                newmsg = ClientName & " your roadside assistance has been issued. Membership# " & MemberNum & " valid to " & RSAToDate & _
                    ". For assistance call " & RSAContact & "."
                SendSingleSMS(cid, vid, jid, 0, newnum, newmsg, "RSA issue", "", "", False, False, False, False)
            End If
        End If

    End Sub

    Public Sub DoServiceReminders(ByVal jid As Integer, ByVal cid As Integer, ByVal vid As Integer)

        Dim srf As ServiceRemindersForm

        ' Both the client ID and the vehicle ID must be valid. The job ID is passed on without
        ' checking.
        If Not ValidID(cid) Or Not ValidID(vid) Then
            MyMsgBox("Invalid ID passed to service reminder", "Automation", False, "")
            Exit Sub
        End If

        srf = New ServiceRemindersForm
        srf.JobID.Text = jid.ToString
        srf.ClientID.Text = cid.ToString
        srf.VehicleID.Text = vid.ToString
        srf.PrepMe()
        MyShowForm(srf)

    End Sub

    ''' <summary>
    ''' Opens a single reminder editor filled from the caller's values. OrigID and OrigRow let the
    ''' form refer back to the calling form and its row. Dte is converted by GetDateStringFromMyDate
    ''' before display.
    ''' </summary>
    Public Sub DoServiceReminder(ByVal OrigID As Integer, ByVal OrigRow As Integer, ByVal SID As Integer, ByVal desc As String, ByVal Kms As Integer, ByVal Odo As Integer, ByVal Mts As Integer, ByVal Dte As Integer)

        ' MyShowForm will free the form after closing, no need to cleanup

        Dim srf As New ServiceReminderForm

        srf.DependencyID = OrigID
        srf.OrigRow = OrigRow
        srf.ServiceID = SID
        srf.Service.Text = desc
        srf.Kms.Text = Kms.ToString
        srf.Mts.Text = Mts.ToString
        srf.Odo.Text = Odo.ToString
        srf.Dte.Text = GetDateStringFromMyDate(Dte)
        MyShowForm(srf)

    End Sub

    ''' <summary>
    ''' Opens the service schedule for one vehicle. It rejects an invalid vehicle ID before any form
    ''' is created.
    ''' </summary>
    Public Sub DoServiceSchedule(ByVal OrigID As Integer, ByVal vid As Integer)

        ' MyShowForm will free the form after closing, no need to cleanup

        Dim ssf As ServiceScheduleForm

        If Not ValidID(vid) Then
            MyMsgBox("Invalid vehicle ID passed to Service Schedule.", "Automation", False, "")
            Exit Sub
        End If

        ssf = New ServiceScheduleForm
        ssf.DependencyID = OrigID
        ssf.VehicleID.Text = vid.ToString
        ssf.PrepMe()
        MyShowForm(ssf)

    End Sub

    ''' <summary>
    ''' Writes the payslip PDF under a name built from the subject, emails it, and then deletes the
    ''' file whatever the result. The quiet flag hides only the success message; a failure is always
    ''' reported.
    ''' </summary>
    Public Function EmailPayslip(ByVal PayrollID As Integer, ByVal paydate As String, ByVal ToName As String, ByVal ToEmail As String, Optional ByVal quiet As Boolean = False) As Boolean

        Dim AttachFile As String
        Dim newsubject As String
        Dim TempFolder As String

        newsubject = "Payslip (" & ToName & " " & paydate & ")"

        TempFolder = CreateTempFolder("PDF")
        If TempFolder = "" Then
            Return False
        End If

        AttachFile = TempFolder & newsubject & ".pdf"
        If Not ClearPDF(AttachFile) Then Return False

        DoPayAdviceReport(PayrollID, AttachFile, True)
        If Not ValidPDF(AttachFile) Then Return False

        Dim EmailSent As Boolean = False
        If MySendEmail(ToName, ToEmail, "Payslip from " & Sitename, "Payslip attached." & vbNewLine & vbNewLine & "This email and attachment were automatically generated by Automation.", AttachFile) = "" Then
            If Not quiet Then
                MyMsgBox("Payslip emailed successfully.", "Automation", False, "")
            End If
            EmailSent = True
        Else
            MyMsgBox("Failed to email payslip.", "Automation", False, "")
        End If

        ' Reached only after the PDF was made and checked, so the delete runs whether or not the
        ' send worked.
        MyFileDelete(AttachFile, True)

        Return EmailSent

    End Function

    Public Sub BookPrintOptions(ByVal FormID As Integer, ByVal JobID As Integer)

        Dim bpf As BookPrintForm

        bpf = New BookPrintForm
        bpf.DependencyID = FormID
        bpf.JobID = JobID
        bpf.PrepMe()
        MyShowForm(bpf)

    End Sub

    ''' <summary>
    ''' In Multi mode the form assumes checklists and diagnostics are available, with no lookup. For
    ''' a single job, both are checked with DoCheckLists and CheckHaveDiag.
    ''' </summary>
    Public Sub JobPrintOptions(ByVal FormID As Integer, ByVal JobID As Integer, ByVal JobType As String, ByVal ClosedDate As String, Optional ByVal Multi As Boolean = False)

        ' MyShowForm will free the form after closing, no need to cleanup

        Dim jpf As JobPrintForm

        jpf = New JobPrintForm
        jpf.DependencyID = FormID
        jpf.JobID = JobID
        jpf.JobType = JobType
        jpf.ClosedDate = ClosedDate
        jpf.Multi = Multi
        If Multi Then
            jpf.Text = "Job Print Options"
            jpf.HaveChecklists = True
            jpf.HaveDiag = True
        Else
            jpf.Text = "Job #" & JobID & " Print Options"
            jpf.HaveChecklists = DoCheckLists(JobID)
            jpf.HaveDiag = CheckHaveDiag(JobID)
        End If
        jpf.PrepMe()
        MyShowForm(jpf)

    End Sub

    ''' <summary>
    ''' Divides by 1024 until the value is under 1024 or the largest suffix is reached, then formats
    ''' it with two decimals. For example, 1536 gives "1.50 KB", 500 gives "500.00 bytes", and a
    ''' negative value stays in bytes.
    ''' </summary>
    Public Function ShowFileSize(ByVal bytes As Long) As String

        ' https://stackoverflow.com/questions/14488796/does-net-provide-an-easy-way-convert-bytes-to-kb-mb-etc

        Dim Suffix() As String = {"bytes", "KB", "MB", "GB", "TB", "PB", "EB"} ' Longs run out around EB
        Dim Counter As Integer = 0
        Dim Number As Double = bytes
        While Number >= 1024 And Counter < Suffix.Length - 1
            Number /= 1024
            Counter += 1
        End While
        Return String.Format("{0:0.00} {1}", Number, Suffix(Counter))

    End Function

    ''' <summary>
    ''' Returns the extension without its dot, for example "report.pdf" gives "pdf". A name with no
    ''' extension, or any exception from Path.GetExtension, gives an empty string.
    ''' </summary>
    Public Function GetFileExtension(ByVal filename As String) As String

        ' https://stackoverflow.com/questions/14918064/how-to-get-file-extension-from-string-in-c-sharp

        Dim ext As String

        GetFileExtension = ""

        Try
            ext = System.IO.Path.GetExtension(filename)
            If Not String.IsNullOrEmpty(ext) Then
                'remove dot symbol from the beginning. Example: (.jpg => jpg)
                Return ext.Substring(1)
            Else
                Return String.Empty
            End If
        Catch ex As Exception
            Return String.Empty
        End Try

    End Function

    ''' <summary>
    ''' Keeps at most one adjustment form per part. An open form for the same PartID is brought to
    ''' the front instead of opening a second one. An invalid PartID does nothing.
    ''' </summary>
    Public Sub DoInvAdjustment(ByVal OrigID As Integer, ByVal PartID As Integer)

        Dim af As InvAdjustForm
        Dim formlist As List(Of Form)


        ' MyShowForm will free the form after closing, no need to cleanup

        If Not ValidID(PartID) Then Exit Sub

        formlist = GetAllFormsOfType(GetType(InvAdjustForm))
        ' GetAllFormsOfType is asked for InvAdjustForm only, so each item is cast to af to read
        ' its PartID.
        For Each af In formlist
            If af.PartID = PartID Then
                af.Activate()
                Exit Sub
            End If
        Next

        af = New InvAdjustForm
        af.DependencyID = OrigID
        af.PartID = PartID
        af.PrepMe()
        MyShowForm(af)

    End Sub

    ''' <summary>
    ''' Fills the AKF picker grid with one row per client flagged AKF, sorted by FullClientCompany.
    ''' The columns are ID, details, address, email and current balance. A False result from the
    ''' query is reported as no flagged clients.
    ''' </summary>
    Private Sub DoProcessAKF()

        Dim ClientTable As DataTable = Nothing
        Dim cr As DataRow
        Dim i As Integer
        Dim clientid As Integer
        Dim clientinfo, clientaddress, clientemail As String
        Dim currbalance As Decimal

        If MySQLQuickQuery("Select * from Clients WHERE AKF = True ORDER BY FullClientCompany", ClientTable) Then

            Dim akff As New AKFForm
            akff.PrepMe()

            For i = 0 To ClientTable.Rows.Count - 1

                cr = ClientTable.Rows(i)
                clientid = GetInteger(cr.Item("ClientID"))
                clientinfo = ReportModule.GetClientDetails(cr)
                clientaddress = ReportModule.GetClientAddress(cr)
                ' The address is turned into a single line so it fits in one grid cell.
                clientaddress = Replace(clientaddress, vbNewLine, " ")
                clientemail = cr.Item("Email").ToString
                currbalance = GetCurrency(cr.Item("CurrentBalance"))

                akff.PickGrid.Rows.Add()
                Dim NewRow As Integer = akff.PickGrid.Rows.Count - 1
                akff.PickGrid.CellValues(NewRow, 0) = clientid
                akff.PickGrid.CellValues(NewRow, 1) = clientinfo
                akff.PickGrid.CellValues(NewRow, 2) = clientaddress
                akff.PickGrid.CellValues(NewRow, 3) = clientemail
                akff.PickGrid.CellValues(NewRow, 4) = currbalance

            Next

            MyShowForm(akff)

        Else
            MyMsgBox("There are no clients ticked for account keeping fees.", "Automation", False, "")
        End If

        MySQLModule.CleanupDT(ClientTable)

    End Sub

    ''' <summary>
    ''' After confirmation, clients with empty payment terms, or terms whose first four characters
    ''' match 'cash', get their ClientID as the account number. All others get "C" plus the ID. For
    ''' example, client 42 on "30 days" becomes "C42", and on "Cash" becomes "42".
    ''' </summary>
    Private Sub DoResetCAN()

        If YesNo("Are you sure you want to reset your clients' account numbers?", "Reset client account numbers?") Then
            MySQLExecute("UPDATE Clients SET AccountNumber = ClientID WHERE (PaymentTerms = '' OR LEFT(PaymentTerms,4) LIKE 'cash')")
            MySQLExecute("UPDATE Clients SET AccountNumber = CONCAT('C',ClientID) WHERE PaymentTerms <> '' AND NOT LEFT(PaymentTerms,4) LIKE 'cash'")
            MyMsgBox("Client account numbers reset.", "Automation", False, "")
        End If

    End Sub

    ''' <summary>
    ''' Opens a diagnostic form with a Temp value and returns the form ID from DoForm. The Print
    ''' button is shown only when temp is 0.
    ''' </summary>
    Public Function DoDiagnostic(ByVal id As Integer, Optional ByVal temp As Integer = 0) As Integer

        ' returns form id, not class ref

        Dim rf As Form
        Dim newid As Integer

        newid = DoForm(PicklistModule.PickMode.PM_Diagnostic, id, New Object() {"Temp", temp}, 0)

        ' if part works it will be temp 0 regardless of what came in
        rf = GetFormRefFromID(newid)
        If TypeOf rf Is DiagnosticForm Then
            DirectCast(rf, DiagnosticForm).PrintBut.Visible = (temp = 0)
        End If

        Return newid

    End Function

    ''' <summary>
    ''' Plain field holder with no behaviour. It carries purchase-order item, part and service IDs
    ''' with the quantity and the amount received.
    ''' </summary>
    Public Class TempBuyinType
        Public POType As String
        Public POItemID As Integer
        Public ServiceID As Integer
        Public PartID As Integer
        Public PartType As String
        Public POID As Integer
        Public Qty As Double
        Public Received As Double
        Public LinkPOID As Integer
    End Class

    ''' <summary>
    ''' Private field holder that pairs a part's old and new cost, with diff kept as a Double rather
    ''' than a Decimal.
    ''' </summary>
    Private Class ProfPartType
        Public PartID As Integer
        Public PartNumber As String
        Public Part As String
        Public PartType As String
        Public oldcost As Decimal
        Public newcost As Decimal
        Public diff As Double
    End Class

End Module
