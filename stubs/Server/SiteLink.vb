' Stand-in for the message exchange between the sites of a group (www.vendor.example/client/online_check.asp, msg_send.asp, msg_listen.asp, msg_check.asp, msg_got.asp): keeps the messages (remote stock enquiries and their replies) that sites send each other and tells which sites are listening.
Imports System.IO

Namespace StubServer

    ''' <summary>
    ''' Folder sitelink/: {MsgID}.txt (one record per message: OrgID, From, To, Subject, ReplyToID,
    ''' Date, Delivered, Got; the body as text), seen/{OrgID}-{SiteID} (touched each time a site
    ''' listens) and sites.txt (optional names: OrgID, SiteID, name, tab-separated).
    ''' </summary>
    Module SiteLink
        Private ReadOnly Lock As New Object

        Sub Register()
            HttpHost.Add("www.vendor.example", "/client/online_check.asp", AddressOf OnlineCheck)
            HttpHost.Add("www.vendor.example", "/client/msg_send.asp", AddressOf Send)
            HttpHost.Add("www.vendor.example", "/client/msg_listen.asp", AddressOf Listen)
            HttpHost.Add("www.vendor.example", "/client/msg_check.asp", AddressOf CheckReplies)
            HttpHost.Add("www.vendor.example", "/client/msg_got.asp", AddressOf Got)
        End Sub

        ''' <summary>
        ''' Fields OrgID, SiteID. Answers "START", one "{site};{name};{seconds since it last listened,
        ''' at most 254}" per other site of the organisation that has listened or is named in
        ''' sites.txt, and "FINISH" (CR LF between lines). 100 or less means online.
        ''' </summary>
        Private Function OnlineCheck(R As StubRequest) As Object
            Dim Org As String = R.Field("OrgID")
            Dim Names = ReadTable(Path.Combine(Folder("sitelink"), "sites.txt")).Where(Function(C) C.Length >= 3 AndAlso C(0) = Org).ToDictionary(Function(C) C(1), Function(C) C(2))
            Dim Seen = Directory.GetFiles(Folder("sitelink", "seen"), Org & "-*").ToDictionary(Function(F) Path.GetFileName(F).Substring(Org.Length + 1), Function(F) File.GetLastWriteTimeUtc(F))
            Dim Lines As New List(Of String) From {"START"}
            For Each S In Names.Keys.Union(Seen.Keys).Where(Function(K) K <> R.Field("SiteID")).OrderBy(Function(K) K)
                Dim Age As Integer = If(Seen.ContainsKey(S), CInt(Math.Min(254, (DateTime.UtcNow - Seen(S)).TotalSeconds)), 254)
                Lines.Add(S & ";" & If(Names.ContainsKey(S), Names(S), "Site " & S) & ";" & Age)
            Next
            Lines.Add("FINISH")
            Return String.Join(vbCrLf, Lines)
        End Function

        ''' <summary>
        ''' Fields OrgID, FromSiteID, ToSiteID, Subject, Body, ReplyToID (for a reply). Answers "Ok"
        ''' for a reply and "Ok{MsgID}" for a new message.
        ''' </summary>
        Private Function Send(R As StubRequest) As Object
            Dim Miss As String = R.Missing("OrgID", "FromSiteID", "ToSiteID", "Subject")
            If Miss <> "" Then Return "Error: missing " & Miss
            Dim Id As Integer = NextNumber(Folder("sitelink"))
            Dim Fields = Pairs(R, "OrgID", "FromSiteID", "ToSiteID", "Subject", "ReplyToID")
            Fields.Add(New KeyValuePair(Of String, String)("Date", Date.Today.ToString("yyyyMMdd")))
            Store.WriteRecord(Folder("sitelink"), CStr(Id), Fields, R.Field("Body"))
            Return If(R.Field("ReplyToID") <> "", "Ok", "Ok" & Id)
        End Function

        ''' <summary>
        ''' Fields OrgID, SiteID: the site listens. Answers "START", one "{MsgID};{date};{from
        ''' site};{subject};{body}" per new message (not a reply) to the site not handed out before,
        ''' and "FINISH" (CR LF between lines).
        ''' </summary>
        Private Function Listen(R As StubRequest) As Object
            If SiteKey(R) = "" Then Return "Error: no valid site given"
            File.WriteAllText(Path.Combine(Folder("sitelink", "seen"), SiteKey(R)), DateTime.UtcNow.ToString("s"))
            Return Hand(R, Function(Rec) Rec.Field("ReplyToID") = "" And Rec.Field("Delivered") = "", "Delivered",
                        Function(Id, Rec) Id & ";" & Rec.Field("Date") & ";" & Rec.Field("FromSiteID") & ";" & Rec.Field("Subject") & ";" & Rec.Body)
        End Function

        ''' <summary>
        ''' Fields OrgID, SiteID. Answers "START", one "{MsgID};{the message replied to};{from
        ''' site};{subject};{body}" per reply to the site not yet marked got, and "FINISH".
        ''' </summary>
        Private Function CheckReplies(R As StubRequest) As Object
            Return Hand(R, Function(Rec) Rec.Field("ReplyToID") <> "" And Rec.Field("Got") = "", "",
                        Function(Id, Rec) Id & ";" & Rec.Field("ReplyToID") & ";" & Rec.Field("FromSiteID") & ";" & Rec.Field("Subject") & ";" & Rec.Body)
        End Function

        ''' <summary>
        ''' The messages to the caller's site that Wanted picks, one Line each between START and
        ''' FINISH; each gets the field Mark (when given) set to the time.
        ''' </summary>
        Private Function Hand(R As StubRequest, Wanted As Func(Of StubRecord, Boolean), Mark As String, Line As Func(Of Integer, StubRecord, String)) As String
            Dim Lines As New List(Of String) From {"START"}
            SyncLock Lock
                For Each F In Directory.GetFiles(Folder("sitelink"), "*.txt").OrderBy(Function(N) Val(Path.GetFileNameWithoutExtension(N)))
                    Dim Id As Integer
                    Dim Rec As StubRecord = ReadRecord(F)
                    If Not Integer.TryParse(Path.GetFileNameWithoutExtension(F), Id) OrElse Rec.Field("OrgID") <> R.Field("OrgID") OrElse
                        Rec.Field("ToSiteID") <> R.Field("SiteID") OrElse Not Wanted(Rec) Then Continue For
                    Lines.Add(Line(Id, Rec).Replace(vbCr, " ").Replace(vbLf, " "))
                    If Mark <> "" Then
                        Rec.Fields(Mark) = DateTime.UtcNow.ToString("s")
                        SaveRecord(F, Rec)
                    End If
                Next
            End SyncLock
            Lines.Add("FINISH")
            Return String.Join(vbCrLf, Lines)
        End Function

        ''' <summary>
        ''' Field MsgID: the reply was taken. Answers "Ok".
        ''' </summary>
        Private Function Got(R As StubRequest) As Object
            Dim Id As Integer
            If Not Integer.TryParse(R.Field("MsgID"), Id) Then Return "Error: no message ID given"
            SyncLock Lock
                Dim F As String = Path.Combine(Folder("sitelink"), Id & ".txt")
                Dim Rec As StubRecord = ReadRecord(F)
                If Rec Is Nothing Then Return "Error: unknown message " & Id
                Rec.Fields("Got") = DateTime.UtcNow.ToString("s")
                SaveRecord(F, Rec)
            End SyncLock
            Return "Ok"
        End Function
    End Module

End Namespace
