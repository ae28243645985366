' A form for one note that is linked to a client or a supplier. It can send the note as an email
' or SMS, then save it. PrepMe runs GetBasicInfo to load contact defaults, sets which fields are
' locked, and calls ShowExtras to show the contact field that matches Method. OKBut_Click guards
' against re-entry and calls DoOK, which validates, may send, saves with UpdateForm and finishes
' the form. DefaultEmail and DefaultMobile are shared: GetBasicInfo sets them and ShowExtras reads
' them, so GetBasicInfo must run first.
Imports Automation.Glob

Public Class NoteForm

    ''' <summary>
    ''' PrepMe sets this to Now only for a note without a valid TaskID; for any other note it keeps
    ''' the value it already has, and it is shown in CreatedOn.
    ''' </summary>
    Public StartDT As Date
    ''' <summary>
    ''' GetBasicInfo sets both defaults from the linked record, and ShowExtras copies them into
    ''' empty boxes.
    ''' </summary>
    Private DefaultMobile As String
    Private DefaultEmail As String

    ''' <summary>
    ''' Re-entry flag for OKBut_Click.
    ''' </summary>
    Dim Saving As Boolean

    Private Sub NoteForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The VV button appears only when VVKey is non-empty.
        VVBut.Visible = VVKey <> ""
    End Sub

    Private Sub ClientBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClientBut.Click
        Dim ID As Integer

        ID = GetInteger(LinkID.Text)
        If ValidID(ID) Then DoClientDetails(ID, 0)
    End Sub
    Private Sub FileLinkBut_Click(sender As Object, e As EventArgs) Handles FileLinkBut.Click
        If FileLink.Text <> "" Then
            LaunchURL(FileLink.Text)
        End If
    End Sub
    Private Sub Method_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Method.SelectedIndexChanged
        ShowExtras()
    End Sub
    Private Sub ShowExtras()
        ' Email shows only for "Email" and Mobile only for "SMS"; with any other method both stay
        ' hidden.
        EmailLabel.Visible = Method.Text = "Email"
        Email.Visible = Method.Text = "Email"
        MobileLabel.Visible = Method.Text = "SMS"
        Mobile.Visible = Method.Text = "SMS"

        ' Defaults fill blank boxes only, so a value the user typed or picked survives later
        ' Method changes.
        If Email.Text = "" Then
            Email.Text = DefaultEmail
        End If
        If Mobile.Text = "" Then
            Mobile.Text = DefaultMobile
        End If

        SpellCheckBut.Visible = (Method.Text = "Email" Or Method.Text = "SMS")

    End Sub

    Private Sub OKBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKBut.Click
        ' Stops a second click from starting another save while DoOK is running.
        If Saving Then Exit Sub
        Saving = True
        DoOK()
        Saving = False
    End Sub
    Private Sub DoOK()
        If Not CheckDetails() Then Exit Sub
        ' A successful email ticks Sent before the SMS check and before the save, so both later
        ' steps get the updated flag.
        If NeedTaskEmail(Method.Text, Sent.Checked, GetInteger(LinkID.Text), GetInteger(TaskType.Text)) Then
            If CheckTaskEmail(TaskTitle.Text, TaskNotes.Text, Method.Text, Sent.Checked, GetInteger(LinkID.Text), GetInteger(TaskType.Text), Email.Text) Then
                Sent.Checked = True
                MyMsgBox("Email sent.", "Automation", False, "")
            End If
        End If
        If NeedTaskSMS(Method.Text, Sent.Checked, GetInteger(LinkID.Text), GetInteger(TaskType.Text)) Then
            If CheckTaskSMS(Method.Text, Sent.Checked, GetInteger(LinkID.Text), GetInteger(TaskType.Text), GetInteger(ItemType.Text), TaskNotes.Text, "Additional info", Mobile.Text) Then
                Sent.Checked = True
                MyMsgBox("SMS sent.", "Automation", False, "")
            End If
        End If
        ' The save runs whether or not anything was sent. Original values are recorded and the
        ' form finished only when UpdateForm returns True.
        If UpdateForm(Me, False, False) Then
            SaveOriginalValues()
            FinishForm(Me, "", 0)
        End If
    End Sub
    Private Function CheckDetails() As Boolean
        ' The title is the only required field, so empty notes are accepted.
        If TaskTitle.Text = "" Then
            MyMsgBox("You must enter some text for this note.", "Automation", False, "")
            Return False
        End If

        Return True
    End Function
    Private Sub GetBasicInfo()
        Dim DT As DataTable = Nothing

        ' Reset first, so a form whose type is not "2" or "6", or whose LinkID is invalid, gets no
        ' defaults.
        DefaultMobile = ""
        DefaultEmail = ""
        ' Type "2" reads the Clients row for the default email and mobile, then extra entries from
        ' ems with LinkType 'C'.
        If TaskType.Text = "2" Then
            Dim ID As Integer = GetInteger(LinkID.Text)

            If ValidID(ID) Then
                If MySQLQuickQuery("Select Email,Mobile FROM Clients WHERE ClientID = " & ID, DT, False) Then
                    DefaultMobile = DT.Rows(0)("Mobile").ToString
                    DefaultEmail = DT.Rows(0)("Email").ToString
                End If
                CleanupDT(DT)

                Email.Items.Clear()
                Mobile.Items.Clear()
                If DefaultEmail <> "" Then Email.Items.Add(DefaultEmail)
                If DefaultMobile <> "" Then Mobile.Items.Add(DefaultMobile)
                ' The default is added first. Then come entries with emnum above 1, in emnum
                ' order, e.g. default, then emnum 2, then emnum 3.
                If MySQLQuickQuery("Select emtype,emvalue from ems where (emtype = 'M' or emtype = 'E') AND LinkType = 'C' AND LinkID = " & ID & " AND emnum > 1 ORDER BY emnum", DT, False) Then
                    For i = 0 To DT.Rows.Count - 1
                        If DT.Rows(i)("emtype") = "M" Then
                            Mobile.Items.Add(DT.Rows(i)("emvalue"))
                        End If
                        If DT.Rows(i)("emtype") = "E" Then
                            Email.Items.Add(DT.Rows(i)("emvalue"))
                        End If
                    Next
                End If
                CleanupDT(DT)
            End If
        End If
        ' Type "6" fills the Mobile list from the supplier's Phone column and from ems entries of
        ' type 'P'.
        If TaskType.Text = "6" Then
            Dim ID As Integer = GetInteger(LinkID.Text)

            If ValidID(ID) Then
                If MySQLQuickQuery("Select Email,Phone FROM Suppliers WHERE SupplierID = " & ID, DT, False) Then
                    DefaultMobile = DT.Rows(0)("Phone").ToString
                    DefaultEmail = DT.Rows(0)("Email").ToString
                End If
                CleanupDT(DT)

                Email.Items.Clear()
                Mobile.Items.Clear()
                If DefaultEmail <> "" Then Email.Items.Add(DefaultEmail)
                If DefaultMobile <> "" Then Mobile.Items.Add(DefaultMobile)
                If MySQLQuickQuery("Select emtype,emvalue from ems where (emtype = 'P' or emtype = 'E') AND LinkType = 'S' AND LinkID = " & ID & " AND emnum > 1 ORDER BY emnum", DT, False) Then
                    For i = 0 To DT.Rows.Count - 1
                        If DT.Rows(i)("emtype") = "P" Then
                            Mobile.Items.Add(DT.Rows(i)("emvalue"))
                        End If
                        If DT.Rows(i)("emtype") = "E" Then
                            Email.Items.Add(DT.Rows(i)("emvalue"))
                        End If
                    Next
                End If
                CleanupDT(DT)
            End If
        End If
    End Sub
    Public Overrides Sub PrepMe()
        GetBasicInfo()
        FileLinkBut.Visible = FileLink.Text <> ""

        ' A new note passes False to MyLock for all five fields. For an existing note they get
        ' True only when CreatorID is nonzero and differs from CurrentUserID, so a CreatorID of 0
        ' is treated like the current user.
        If Not ValidID(TaskID.Text) Then
            StartDT = Now
            MyLock(TaskTitle, False)
            MyLock(TaskNotes, False)
            MyLock(Method, False)
            MyLock(Email, False)
            MyLock(Mobile, False)
        Else
            If GetInteger(CreatorID.Text) <> CurrentUserID And GetInteger(CreatorID.Text) <> 0 Then
                MyLock(TaskTitle, True)
                MyLock(TaskNotes, True)
                MyLock(Method, True)
                MyLock(Email, True)
                MyLock(Mobile, True)
            Else
                MyLock(TaskTitle, False)
                MyLock(TaskNotes, False)
                MyLock(Method, False)
                MyLock(Email, False)
                MyLock(Mobile, False)
            End If
        End If

        ' An unset date leaves CreatedOn blank. Otherwise the format is day/month/two-digit year
        ' and 12-hour time with AM/PM.
        If StartDT = Nothing Or StartDT = DateTime.MinValue Then
            CreatedOn.Text = ""
        Else
            CreatedOn.Text = StartDT.ToString("dd/MM/yy h:mmtt")
        End If
        ' The creator label and name are shown only when CreatorID is valid.
        If ValidID(CreatorID.Text) Then
            CreatedBy.Text = GetUser(GetInteger(CreatorID.Text), False)
            CreatedByLabel.Visible = True
            CreatedBy.Visible = True
        Else
            CreatedByLabel.Visible = False
            CreatedBy.Visible = False
        End If

        ' Runs after GetBasicInfo so the defaults are ready to fill empty boxes.
        ShowExtras()
        Sent.Visible = Sent.Checked
        ' A sent note passes True for every field and for Sent itself, overriding the earlier
        ' branch. Sent is visible only when it is checked.
        If Sent.Checked Then
            MyLock(TaskTitle, True)
            MyLock(TaskNotes, True)
            MyLock(Method, True)
            MyLock(Email, True)
            MyLock(Mobile, True)
            MyLock(Sent, True)
        End If

        ' Each details button appears only for its link type and a valid LinkID.
        ClientBut.Visible = TaskType.Text = "2" And ValidID(LinkID.Text)
        SupplierBut.Visible = TaskType.Text = "6" And ValidID(LinkID.Text)

        ' Reply shows only for client SMS notes whose title equals "SMS Reply Received", ignoring
        ' case.
        ReplyBut.Visible = TaskType.Text = "2" And ValidID(LinkID.Text) And Method.Text = "SMS" And LCase(TaskTitle.Text) = LCase("SMS Reply Received")

    End Sub
    Private Sub ReplyBut_Click(sender As Object, e As EventArgs) Handles ReplyBut.Click
        If Method.Text = "SMS" Then
            DoNote(0, 2, GetInteger(LinkID.Text), "SMS")
        End If
    End Sub
    Private Sub SpellCheckBut_Click(sender As Object, e As EventArgs) Handles SpellCheckBut.Click
        DoSpellCheck(TaskNotes)
    End Sub
    Private Sub SupplierBut_Click(sender As Object, e As EventArgs) Handles SupplierBut.Click
        Dim ID As Integer

        ID = GetInteger(LinkID.Text)
        If ValidID(ID) Then DoSupplierDetails(ID)
    End Sub
    Private Sub CancelBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelBut.Click
        Close()
    End Sub
    Private Sub VVBut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles VVBut.Click
        DoVV(FormID)
    End Sub
    Public Overrides Sub MyEvent(what As String, id As Object)
        If what = "VV" Then
            Dim URL As String = ""
            Dim Title As String = ""

            GetVVURLTitle(id.ToString, URL, Title)

            ' A line break is added only when notes already exist, so the URL never begins with an
            ' empty line.
            If TaskNotes.Text <> "" Then TaskNotes.Text &= vbCrLf
            TaskNotes.Text &= URL
        End If

    End Sub

End Class
