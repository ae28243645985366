' Stand-in for the vendor's site messages (www.vendor.example/premium/utility/sitemessages_get.asp and sitemessages_done.asp): hands a site the messages put in its folder and files them once the site says it has shown them.
Imports System.IO
Imports System.Text

Namespace StubServer

    ''' <summary>
    ''' Folder sitemessages/{OrgID}-{SiteID}/: one *.txt per message waiting (plain text, any number
    ''' of lines); handed.lst names those handed out by the last get; done/ holds those shown.
    ''' </summary>
    Module SiteMessages
        Private ReadOnly Lock As New Object

        Sub Register()
            HttpHost.Add("www.vendor.example", "/premium/utility/sitemessages_get.asp", AddressOf GetMessages)
            HttpHost.Add("www.vendor.example", "/premium/utility/sitemessages_done.asp", AddressOf Done)
        End Sub

        ''' <summary>
        ''' Fields OrgID, SiteID. Answers each waiting message, oldest name first, as the lines
        ''' "START", the text on one line with each line break written as the two characters \n,
        ''' and "FINISH" (CR LF between lines); "" when none wait.
        ''' </summary>
        Private Function GetMessages(R As StubRequest) As Object
            If SiteKey(R) = "" Then Return "Error: no valid site given"
            Dim Dir As String = Folder("sitemessages", SiteKey(R))
            Dim Lines As New List(Of String)
            SyncLock Lock
                Dim Waiting = Directory.GetFiles(Dir, "*.txt").OrderBy(Function(F) F, StringComparer.Ordinal).ToList
                For Each F In Waiting
                    Dim Text As String = File.ReadAllText(F, Encoding.UTF8).Trim.Replace(vbCrLf, vbLf).Replace(vbLf, "\n")
                    Lines.AddRange({"START", Text, "FINISH"})
                Next
                File.WriteAllLines(Path.Combine(Dir, "handed.lst"), Waiting.Select(Function(F) Path.GetFileName(F)))
            End SyncLock
            Return String.Join(vbCrLf, Lines)
        End Function

        ''' <summary>
        ''' Fields OrgID, SiteID: the messages handed out by the last get were shown; they move to done/. Answers "OK".
        ''' </summary>
        Private Function Done(R As StubRequest) As Object
            If SiteKey(R) = "" Then Return "Error: no valid site given"
            Dim Dir As String = Folder("sitemessages", SiteKey(R))
            SyncLock Lock
                Dim Handed As String = Path.Combine(Dir, "handed.lst")
                If File.Exists(Handed) Then
                    For Each N In File.ReadAllLines(Handed).Where(Function(L) SafeName(L) <> "" AndAlso File.Exists(Path.Combine(Dir, L)))
                        File.Copy(Path.Combine(Dir, N), Path.Combine(Folder("sitemessages", SiteKey(R), "done"), NewId() & "-" & N))
                        File.Delete(Path.Combine(Dir, N))
                    Next
                    File.Delete(Handed)
                End If
            End SyncLock
            Return "OK"
        End Function
    End Module

End Namespace
