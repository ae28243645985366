' Stand-in for the SMS gateway (sms.gateway.example/sms/send.php, receive.php, updates.php, smsat.php): records each message sent, serves the replies and delivery updates put in its folder, and keeps each site's alpha tag.
Imports System.IO
Imports System.Text
Imports System.Text.RegularExpressions

Namespace StubServer

    ''' <summary>
    ''' Folder sms/: sent/{id}.txt (one record per message sent); replies/*.txt (first line the
    ''' sender's number, then the text) and updates/*.txt (number, status, code on the first three
    ''' lines, then the message), each moved to served/ once handed out; alphatags/{SiteID}.pending
    ''' (a requested tag awaiting approval) and alphatags/{SiteID}.tag (the approved tag, first line).
    ''' </summary>
    Module Sms
        Private ReadOnly HandOutLock As New Object

        Sub Register()
            HttpHost.Add("sms.gateway.example", "/sms/send.php", AddressOf Send)
            HttpHost.Add("sms.gateway.example", "/sms/receive.php", AddressOf Receive)
            HttpHost.Add("sms.gateway.example", "/sms/updates.php", AddressOf Updates)
            HttpHost.Add("sms.gateway.example", "/sms/smsat.php", AddressOf AlphaTag)
        End Sub

        ''' <summary>
        ''' Fields SiteID, Sitename, Number, Message, Key and Source (the alpha tag, optional). Answers
        ''' "ok|{id}" once recorded, or "error: ..." ("ok" is what the caller looks for).
        ''' </summary>
        Private Function Send(R As StubRequest) As Object
            Dim Miss As String = R.Missing("SiteID", "Number", "Message", "Key")
            If Miss <> "" Then Return "error: missing " & Miss
            Dim Digits As String = New String(R.Field("Number").Where(AddressOf Char.IsDigit).ToArray)
            If Digits = "" Then Return "error: invalid number " & R.Field("Number")
            Dim Id As String = NewId()
            Store.WriteRecord(Folder("sms", "sent"), Id, Pairs(R, "SiteID", "Sitename", "Number", "Source"), R.Field("Message"))
            Return "ok|" & Id
        End Function

        ''' <summary>
        ''' Fields SiteID, Sitename, Key. Answers "ok|" and the waiting replies, each
        ''' "{number}MID{text}END".
        ''' </summary>
        Private Function Receive(R As StubRequest) As Object
            Dim Miss As String = R.Missing("SiteID", "Key")
            If Miss <> "" Then Return "error: missing " & Miss
            Return "ok|" & String.Join("", HandOut("replies", R.Field("SiteID"), 1).Select(Function(P) P(0) & MidSep & P(1) & EndSep))
        End Function

        ''' <summary>
        ''' Fields SiteID, Sitename, Key. Answers "ok|" and the waiting delivery updates, each
        ''' "{number}MID{message}MID{status}MID{code}END".
        ''' </summary>
        Private Function Updates(R As StubRequest) As Object
            Dim Miss As String = R.Missing("SiteID", "Key")
            If Miss <> "" Then Return "error: missing " & Miss
            Return "ok|" & String.Join("", HandOut("updates", R.Field("SiteID"), 3).Select(Function(P) P(0) & MidSep & P(3) & MidSep & P(1) & MidSep & P(2) & EndSep))
        End Function

        ''' <summary>
        ''' The files waiting in sms/{Kind}, oldest name first, each split into its first HeadLines
        ''' lines and the rest of the text; each is moved to sms/{Kind}/served/ with the site's ID in front of its name.
        ''' </summary>
        Private Function HandOut(Kind As String, SiteID As String, HeadLines As Integer) As List(Of String())
            Dim Result As New List(Of String())
            Dim Dir As String = Folder("sms", Kind)
            SyncLock HandOutLock
                For Each F In Directory.GetFiles(Dir, "*.txt").OrderBy(Function(N) N, StringComparer.Ordinal)
                    Dim Lines As String() = File.ReadAllText(F, Encoding.UTF8).Replace(vbCrLf, vbLf).Split(CChar(vbLf))
                    If Lines.Length > HeadLines Then
                        Dim Parts As New List(Of String)(Lines.Take(HeadLines).Select(Function(L) L.Trim))
                        Parts.Add(String.Join(vbCrLf, Lines.Skip(HeadLines)).TrimEnd)
                        Result.Add(Parts.ToArray)
                    End If
                    File.Move(F, Path.Combine(Folder("sms", Kind, "served"), SiteID & "-" & Path.GetFileName(F)))
                Next
            End SyncLock
            Return Result
        End Function

        ''' <summary>
        ''' Fields SiteID, TradingName, Email, DTag. With DTag, the tag is requested for the site
        ''' (kept as pending until approved) and "Pending" is answered; without, the site's approved
        ''' tag is answered, or "Pending" while a request waits. Answers "*", "SUCCESS",
        ''' "SMSAlphaTag", tag, or "*", "FAILURE", reason (one per line).
        ''' </summary>
        Private Function AlphaTag(R As StubRequest) As Object
            Dim SiteID As String = R.Field("SiteID")
            If Not Regex.IsMatch(SiteID, "^[0-9]+$") Then Return Failure("No site ID was given.")
            Dim Dir As String = Folder("sms", "alphatags")
            Dim Pending As String = Path.Combine(Dir, SiteID & ".pending")
            Dim Approved As String = Path.Combine(Dir, SiteID & ".tag")
            Dim DTag As String = R.Field("DTag")
            If DTag <> "" Then
                If Not Regex.IsMatch(DTag, "^(?=.*[A-Za-z])[A-Za-z0-9 ]{1,11}$") Then
                    Return Failure("An alpha tag has 1 to 11 letters, digits or spaces, at least one of them a letter.")
                End If
                File.WriteAllText(Pending, DTag & vbLf & "TradingName: " & R.Field("TradingName") & vbLf & "Email: " & R.Field("Email") & vbLf)
            End If
            If File.Exists(Pending) Then Return Success("Pending")
            If File.Exists(Approved) Then Return Success(File.ReadAllLines(Approved).FirstOrDefault)
            Return Failure("No alpha tag is set for site " & SiteID & ".")
        End Function

        Private Function Success(Tag As String) As String
            Return "*" & vbLf & "SUCCESS" & vbLf & "SMSAlphaTag" & vbLf & If(Tag, "").Trim
        End Function

        Private Function Failure(Reason As String) As String
            Return "*" & vbLf & "FAILURE" & vbLf & Reason
        End Function
    End Module

End Namespace
