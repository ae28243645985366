' Stand-in for the enhanced-email reminder service (www.reminders.example/ee/block_get.asp, send.asp and booking.asp; check.asp on www.vendor.example and www.vendorsite.example; www.remotebookings.example/ee/received.asp): records each reminder sent, gives its customer a booking page, and hands the site the customers' booking responses until it has taken them.
Imports System.Globalization
Imports System.IO

Namespace StubServer

    ''' <summary>
    ''' Folder ee/: blocked.txt (sites whose reminders are stopped, one "{OrgID}-{SiteID}" per line),
    ''' sent/{OrgID}-{SiteID}-{EEID}.txt (one record per reminder sent) and
    ''' responses/{OrgID}-{SiteID}-{EEID}.txt (one record per customer response: fields OrgID, SiteID,
    ''' EEID, SentDate (yyyymmdd), ResponseDate (yyyy-MM-dd), StartDate / EndDate (yyyy-MM-dd),
    ''' StartTime / EndTime (HH:mm), Received (set once the site has taken it); the body is the work
    ''' asked for). A response comes from the booking page or is put there by a test.
    ''' </summary>
    Module EnhancedEmail
        Private ReadOnly Columns As String() = {"OrgID", "SiteID", "EEID", "SentDate", "ResponseDate", "StartDate", "StartTime", "EndDate", "EndTime", "WorkDone", "Received"}

        Sub Register()
            HttpHost.Add("www.reminders.example", "/ee/block_get.asp", AddressOf Blocked)
            HttpHost.Add("www.reminders.example", "/ee/send.asp", AddressOf Sent)
            HttpHost.Add("www.reminders.example", "/ee/booking.asp", AddressOf BookingPage)
            For Each H In {"www.vendor.example", "www.vendorsite.example"}
                HttpHost.Add(H, "/ee/check.asp", AddressOf Check)
            Next
            HttpHost.Add("www.remotebookings.example", "/ee/received.asp", AddressOf Received)
        End Sub

        ''' <summary>
        ''' Fields OrgID, SiteID. Answers "1" for a site listed in blocked.txt, else "0".
        ''' </summary>
        Private Function Blocked(R As StubRequest) As Object
            Dim L = ReadTable(Path.Combine(Folder("ee"), "blocked.txt"))
            Return If(L.Any(Function(C) C(0) = SiteKey(R)), "1", "0")
        End Function

        ''' <summary>
        ''' Fields OrgID, SiteID, EEID, SentDate (yyyymmdd): a reminder went out. Answers "OK".
        ''' </summary>
        Private Function Sent(R As StubRequest) As Object
            Dim Key As String = EEKey(R)
            If Key = "" Then Return "Error: site or reminder missing"
            Store.WriteRecord(Folder("ee", "sent"), Key, Pairs(R, "OrgID", "SiteID", "EEID", "SentDate"))
            Return "OK"
        End Function

        ''' <summary>
        ''' The customer's page for a reminder (fields OrgID, SiteID, EEID): a form asking for the
        ''' time wanted and the work; posting it records the response.
        ''' </summary>
        Private Function BookingPage(R As StubRequest) As Object
            Dim Key As String = EEKey(R)
            Dim SentRec As StubRecord = If(Key = "", Nothing, ReadRecord(Path.Combine(Folder("ee", "sent"), Key & ".txt")))
            If SentRec Is Nothing Then Return WebPage.Page("Booking request", "<p>This reminder is not known.</p>", 404)
            If R.Method = "POST" Then
                Dim Miss As String = R.Missing("StartDate", "StartTime")
                If Miss = "" And (RemoteBookings.Day(R.Field("StartDate")) Is Nothing Or RemoteBookings.Time(R.Field("StartTime")) Is Nothing) Then Miss = "a valid date and time"
                If Miss = "" Then
                    Dim Fields = Pairs(R, "OrgID", "SiteID", "EEID", "StartDate", "StartTime", "EndDate", "EndTime")
                    Fields.Add(New KeyValuePair(Of String, String)("SentDate", SentRec.Field("SentDate")))
                    Fields.Add(New KeyValuePair(Of String, String)("ResponseDate", Date.Today.ToString("yyyy-MM-dd")))
                    Store.WriteRecord(Folder("ee", "responses"), Key, Fields, R.Field("WorkDone"))
                    Return WebPage.Page("Booking request", "<p>Thank you. Your booking request has been sent to the workshop.</p>")
                End If
                Return WebPage.Page("Booking request", "<p>Please give " & Enc(Miss) & ".</p>", 400)
            End If
            Return WebPage.Page("Booking request", "<form method=""post"">" &
                Hidden("OrgID", R.Field("OrgID")) & Hidden("SiteID", R.Field("SiteID")) & Hidden("EEID", R.Field("EEID")) &
                "<p>Date (yyyy-mm-dd) " & Input("StartDate", "") & " time (hh:mm) " & Input("StartTime", "", 1, 5) & "</p>" &
                "<p>Until date " & Input("EndDate", "") & " time " & Input("EndTime", "", 1, 5) & "</p>" &
                "<p>Work wanted<br>" & Input("WorkDone", "", 4) & "</p><p><input type=""submit"" value=""Send""></p></form>")
        End Function

        ''' <summary>
        ''' Fields OrgID, SiteID. Answers the header line of Columns and one line per response of the
        ''' site not yet taken, ";"-separated (CR LF between lines): dates as yyyymmdd, times as
        ''' quarter-hours since midnight (14:30 gives 58).
        ''' </summary>
        Private Function Check(R As StubRequest) As Object
            Dim Lines As New List(Of String) From {String.Join(";", Columns)}
            For Each F In Directory.GetFiles(Folder("ee", "responses"), "*.txt").OrderBy(Function(N) File.GetLastWriteTimeUtc(N))
                Dim Rec As StubRecord = ReadRecord(F)
                If Rec.Field("OrgID") <> R.Field("OrgID") Or Rec.Field("SiteID") <> R.Field("SiteID") Or Rec.Field("Received") <> "" Then Continue For
                Lines.Add(String.Join(";", Columns.Select(Function(C) Value(C, Rec).Replace(";", ",").Replace(vbCr, " ").Replace(vbLf, " "))))
            Next
            Return String.Join(vbCrLf, Lines)
        End Function

        Private Function Value(Column As String, Rec As StubRecord) As String
            Select Case Column
                Case "ResponseDate", "StartDate", "EndDate"
                    Return If(RemoteBookings.Day(Rec.Field(Column))?.ToString("yyyyMMdd"), "0")
                Case "StartTime", "EndTime"
                    Dim T As Date? = RemoteBookings.Time(Rec.Field(Column))
                    Return If(T Is Nothing, "0", CStr(T.Value.Hour * 4 + T.Value.Minute \ 15))
                Case "WorkDone" : Return Rec.Body.Trim
                Case Else : Return Rec.Field(Column)
            End Select
        End Function

        ''' <summary>
        ''' Fields OrgID, SiteID, EEID: the site has taken the response. Answers "OK".
        ''' </summary>
        Private Function Received(R As StubRequest) As Object
            Dim F As String = Path.Combine(Folder("ee", "responses"), EEKey(R) & ".txt")
            Dim Rec As StubRecord = If(EEKey(R) = "", Nothing, ReadRecord(F))
            If Rec Is Nothing Then Return "Error: no such response"
            Rec.Fields("Received") = DateTime.UtcNow.ToString("s")
            SaveRecord(F, Rec)
            Return "OK"
        End Function

        Private Function EEKey(R As StubRequest) As String
            If SiteKey(R) = "" OrElse Not R.Field("EEID").All(AddressOf Char.IsDigit) OrElse R.Field("EEID") = "" Then Return ""
            Return SiteKey(R) & "-" & R.Field("EEID")
        End Function
    End Module

End Namespace
