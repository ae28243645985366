''' <summary>
''' Compose and send one SMS, filled in by PrepareSMS. Send goes through SendSingleSMS, which merges
''' the fields of the client, vehicle and job, posts to the SMS gateway, logs to SMSLog and files
''' the note.
''' </summary>
Public Class SendSMSForm
    Inherits MyBaseFormClass

    Public ClientID As Integer
    Public JobID As Integer
    Public VehicleID As Integer
    Public DefaultNumber As String = ""
    Public IsBooking As Boolean
    ''' <summary>
    ''' The sender is told when the SMS has gone.
    ''' </summary>
    Public NeedConfirm As Boolean

    Private Sub SendSMSForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        MyControlFocus(Message)
    End Sub

    ''' <summary>
    ''' The client's mobile and its other mobiles (EMS) become the choices of Number.
    ''' </summary>
    Public Sub LoadMobiles()
        Dim dt As DataTable = Nothing
        Dim P As New Dictionary(Of String, Object) From {{"@ClientID", ClientID}}
        Number.Items.Clear()
        If Not ValidID(ClientID) Then Exit Sub
        If MySQLQuickQuery("Select Mobile FROM Clients WHERE ClientID = @ClientID", dt, False, P) Then
            AddMobile(dt.Rows(0)("Mobile"))
        End If
        CleanupDT(dt)
        If MySQLQuickQuery("Select EMValue FROM EMS WHERE EMType = 'M' AND LinkType = 'C' AND LinkID = @ClientID ORDER BY EMNum", dt, False, P) Then
            For i As Integer = 0 To dt.Rows.Count - 1
                AddMobile(dt.Rows(i)("EMValue"))
            Next
        End If
        CleanupDT(dt)
    End Sub

    Private Sub AddMobile(Value As Object)
        Dim Mobile As String = CleanupNumber(Value.ToString)
        If Mobile <> "" AndAlso Not Number.Items.Contains(Mobile) Then Number.Items.Add(Mobile)
    End Sub

    Public Overrides Sub MyEvent(what As String, id As Object)
        Select Case what
            Case "SMS"
                Dim sid As Integer = GetInteger(id)
                If ValidID(sid) Then
                    SMSID.Text = sid.ToString
                    Title.Text = GetSMS(sid, True)
                    Message.Text = GetSMS(sid, False)
                End If
        End Select
    End Sub

    Private Sub TemplateBut_Click(sender As Object, e As EventArgs) Handles TemplateBut.Click
        DoPicklist(PickMode.PM_SMSs, False, "", FormID, GetInteger(SMSID.Text), "", 0, False, False, False, Nothing)
    End Sub

    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        Me.Close()
    End Sub

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        If Not SMS Then
            MyMsgBox("The SMS feature must be turned on in settings before it can be used.", "Automation", False, "")
            Exit Sub
        End If
        Dim Mobile As String = CleanupNumber(Number.Text)
        If Not ValidMobile(Mobile) Then
            MyMsgBox("Invalid mobile - unable to send SMS.")
            Exit Sub
        End If
        If Trim(Message.Text) = "" Then
            MyMsgBox("Please enter the content of this SMS.", "Automation", False, "")
            Exit Sub
        End If
        ' A failed send has shown its reason and the form stays open. The windows that list the
        ' SMS log (the vehicle's driver tab) hear "SMS Update".
        If SendSingleSMS(ClientID, VehicleID, JobID, 0, Mobile, Message.Text, Title.Text, "", "", False, False, IsBooking, True) Then
            If NeedConfirm Then MyMsgBox("SMS sent.", "Automation", False, "")
            FinishForm(Me, "SMS Update", VehicleID)
        End If
    End Sub

End Class
