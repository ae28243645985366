' Displays an existing communication when CommID holds a valid ID, or composes a new message to a
' client when it does not. PrepMe depends on CommID, CommType, ToID, FromID and JobID being set
' before it runs. For an existing comm it loads the item rows and resolves the client. It shifts
' the sent and received times by the time zone difference and marks an unread incoming message as
' read. For a new message it resolves the client from ToID only. The Attachments list is shared
' state: item rows fill it, the Attach button shows its count, and OKBut_Click passes it to
' MyAC_CreateComm when the new communication is created.
Imports Automation.Glob.GlobModule

Public Class MyACMessageForm
    Public ClientID As Integer
    ''' <summary>
    ''' AddAttachment only adds a file that is not already in the list, so entries are unique; the
    ''' list is rebuilt from scratch on every PrepMe.
    ''' </summary>
    Private Attachments As List(Of String) = New List(Of String)

    ''' <summary>
    ''' With two files the button reads "Attach (2)"; with an empty list it reads just "Attach".
    ''' </summary>
    Private Sub ShowAttachments()
        If Attachments.Count = 0 Then
            AttachBut.Text = "Attach"
        Else
            AttachBut.Text = "Attach (" & Attachments.Count & ")"
        End If
    End Sub

    Public Sub AddAttachment(TheFile As String)
        ' A file that is already in the list is ignored, and the button label is left as it is.
        If Not Attachments.Contains(TheFile) Then
            Attachments.Add(TheFile)
            ShowAttachments()
        End If
    End Sub

    Public Sub ClearAttachments()
        Attachments.Clear()
        ShowAttachments()
    End Sub

    Public Function HaveThisAttachment(TheFile As String) As Boolean
        Return Attachments.Contains(TheFile)
    End Function

    Public Function IsEditable() As Boolean
        ' A form showing a communication that already has a valid CommID counts as not editable;
        ' only a form without a valid CommID counts as editable.
        Return Not ValidID(CommID.Text)
    End Function

    Public Overrides Sub PrepMe()
        Dim sql As String = ""
        Dim dt As DataTable = Nothing
        Dim thecommid As Integer
        Dim ispopulatedform As Boolean
        Dim tz As Single

        Body.Text = ""
        URL.Text = ""
        URLTitle.Text = ""

        ' Clearing first stops attachments from an earlier comm from carrying over when PrepMe
        ' runs again on the same form.
        ClearAttachments()
        thecommid = GetInteger(CommID.Text)

        If ValidID(thecommid) Then
            ispopulatedform = True
            TheCommType.Text = MyAC_GetCommType(GetInteger(CommType.Text))
            ' Each row is one name/value pair, and names are compared in lower case, so "TITLE"
            ' still matches. Unknown names are ignored. If a text name repeats, the last row wins,
            ' while repeated distinct attachments accumulate.
            If MySQLQuickQuery("SELECT * FROM myac_commitems WHERE commid = " & thecommid, dt, False) Then
                For x = 0 To dt.Rows.Count - 1
                    Dim r = dt.Rows(x)
                    Select Case LCase(r("itemname"))
                        Case LCase("Title")
                            Title.Text = r("itemvalue")
                        Case LCase("Body")
                            Body.Text = r("itemvalue")
                        Case LCase("Attachment")
                            AddAttachment(r("itemvalue"))
                        Case LCase("URL")
                            URL.Text = r("itemvalue")
                        Case LCase("URLTitle")
                            URLTitle.Text = r("itemvalue")
                    End Select
                Next
            End If

            ' ToID is checked first, so a message to a client keeps Reply hidden. Reply shows only
            ' when there is no valid ToID but FromID is valid. If neither ID is valid, ClientID
            ' stays 0 and no client name is loaded.
            ClientID = 0
            If ValidID(ToID.Text) Then
                ClientID = MyAC_GetClientID(GetInteger(ToID.Text))
                ReplyBut.Visible = False
            ElseIf ValidID(FromID.Text) Then
                ClientID = MyAC_GetClientID(GetInteger(FromID.Text))
                ReplyBut.Visible = True
            End If

            If ValidID(ClientID) Then
                If MySQLQuickQuery("Select ClientCompany,FirstName FROM Clients WHERE ClientID = " & ClientID, dt, False) Then
                    ' Only the first returned row is used for the client name.
                    Client.Text = GetClientName(dt.Rows(0))
                Else
                    MyMsgBox("Unable to load client details.", "Automation", False, "")
                End If
            Else
                'Message from unknown client
            End If

            ' Both timestamps are shifted by the same hour difference.
            tz = GetTimeZoneHourDiff()

            Sent.Text = AdjustDate(Sent.Text, tz)
            Received.Text = AdjustDate(Received.Text, tz)

            ' Only an incoming message (valid FromID) that is not already ticked as read is
            ' updated. Both statements are batched into sql and run in one call. Their status = 0
            ' and read = 0 conditions leave rows that are already updated untouched.
            If ValidID(FromID.Text) And Not Read.Checked Then
                'Update DB
                AddToBatchSQL("UPDATE IntMsgs SET status = 1 WHERE `from` = 'MyAutoConnect' AND replytoid = " & thecommid & " AND status = 0", sql, False, False)
                AddToBatchSQL("UPDATE myac_comms SET `read` = 1, received = NOW() WHERE commid = " & thecommid & " AND `read` = 0 AND received IS NULL", sql, False, False)
                If sql <> "" Then MySQLExecute(sql, False, "Message update", False)

                Read.Checked = True
                Received.Text = Date.Now.ToString("dd/MM/yy h:mmtt")

                'Only shown in the form, not saved to the db
            End If

            'Attachments
            AttachBut.Visible = Attachments.Count > 0
        Else
            ispopulatedform = False
            ' For a new message the client comes only from ToID. If it cannot be found, the user
            ' is told, but the form still goes on to prepare the new message.
            ClientID = MyAC_GetClientID(GetInteger(ToID.Text))
            If Not ValidID(ClientID) Then
                MyMsgBox("Unable to find client.", "Automation", False, "")
            Else
                If MySQLQuickQuery("Select ClientCompany,FirstName,Mobile FROM Clients WHERE ClientID = " & ClientID, dt, False) Then
                    Client.Text = GetClientName(dt.Rows(0))
                End If
            End If

            'Prepare for new message
            CommType.Text = MyAC_CommType.MCT_Message.ToString("D")
            ' The label is derived from the CommType value set just above, so it always shows the
            ' plain message type here.
            TheCommType.Text = MyAC_GetCommType(GetInteger(CommType.Text))

            ReplyBut.Visible = False
            ' Attaching needs a job, because AttachBut_Click opens the thumbnail form for JobID.
            AttachBut.Visible = ValidID(JobID.Text)
        End If

        ' A title that is already filled, such as the one ReplyBut_Click passes in, moves focus
        ' straight to the body.
        If Title.Text <> "" Then MyControlFocus(Body)

        ShowAttachments()

        ' The same ispopulatedform flag is passed for all four fields, so they are treated alike
        ' for an existing comm and for a new one.
        MyLock(Title, ispopulatedform)
        MyLock(Body, ispopulatedform)
        MyLock(URL, ispopulatedform)
        MyLock(URLTitle, ispopulatedform)

        SentBox.Visible = ispopulatedform
    End Sub

    Public Overrides Sub MyEvent(what As String, id As Object)
        If what = "VV" Then
            Dim theurl As String = ""
            Dim theurltitle As String = ""

            'Get the URL and title back from Vehicle Visuals and populate on the form
            GetVVURLTitle(id.ToString, theurl, theurltitle)
            URL.Text = theurl
            URLTitle.Text = theurltitle
        End If
    End Sub

    Private Sub MyACMessageForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' The URL frame is 110 high when the VV button is shown and 80 high when it is hidden.
        VVBut.Visible = VVKey <> ""
        If VVBut.Visible Then
            URLFrame.Height = 110
        Else
            URLFrame.Height = 80
        End If
    End Sub

    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        Me.Close()
    End Sub

    Private Sub AttachBut_Click(sender As Object, e As EventArgs) Handles AttachBut.Click
        If ValidID(JobID.Text) Then ShowThumbForm(GetInteger(JobID.Text), True)
    End Sub

    Private Sub ClientBut_Click(sender As Object, e As EventArgs) Handles ClientBut.Click
        DoClientDetails(ClientID, 0)
    End Sub

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        ' For an existing comm, OK only closes the form and saves nothing.
        If ValidID(CommID.Text) Then
            Me.Close()
        Else
            ' The client is looked up again from ToID rather than taken from the ClientID field.
            ' If creation fails, the form stays open.
            If MyAC_CreateComm(MyAC_CommType.MCT_Message,
                               MyAC_GetClientID(GetInteger(ToID.Text)),
                               GetInteger(ToID.Text),
                               0,
                               GetInteger(JobID.Text),
                               GetInteger(VehicleID.Text),
                               0,
                               Title.Text,
                               Body.Text,
                               GetInteger(ReplyToID.Text),
                               Attachments,
                               URL.Text,
                               URLTitle.Text
                               ) Then
                FormMessage(FormID, "MyAC message Update", 0, 0)

                If ValidID(ReplyToID.Text) Then
                    'Primarily for third parties communicating via MyAutoConnect Express.  Remove their reply SMS from the comms so it's not approved.
                    Dim eldt As DataTable = Nothing

                    ' Only the first matching internal message is deleted.
                    If MySQLQuickQuery("Select IMID FROM IntMsgs WHERE `From` = 'MyAutoConnect' AND ReplyToID = " & GetInteger(ReplyToID.Text), eldt, False) Then
                        DeleteInternalMessage(eldt.Rows(0)("IMID"))
                    End If

                    ' The table is cleaned up whether or not the query found a row.
                    CleanupDT(eldt)
                End If

                Me.Close()
            End If
        End If
    End Sub

    Private Sub ReplyBut_Click(sender As Object, e As EventArgs) Handles ReplyBut.Click
        ' Passes this message's sender ID, its CommID and its title to open the reply.
        DoMyACMessageDetails(0, GetInteger(FromID.Text), GetInteger(CommID.Text), Title.Text, 0)
    End Sub

    Private Sub VVBut_Click(sender As Object, e As EventArgs) Handles VVBut.Click
        DoVV(FormID)
    End Sub
End Class
