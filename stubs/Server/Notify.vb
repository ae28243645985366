' Stand-in for the notification service (notify.example/sms/umms.php and notify.example/myac/one.php): accepts and records each relay-mail report and each MyAutoConnect push notification.
Namespace StubServer

    ''' <summary>
    ''' Folder notify/: umms/{id}.txt and myac/{id}.txt, one record per call.
    ''' </summary>
    Module Notify
        Sub Register()
            HttpHost.Add("notify.example", "/sms/umms.php", AddressOf RelayMailSent)
            HttpHost.Add("notify.example", "/myac/one.php", AddressOf Push)
        End Sub

        ''' <summary>
        ''' Fields MBOID, SendDate: one email sent through the relay.
        ''' </summary>
        Private Function RelayMailSent(R As StubRequest) As Object
            Dim Miss As String = R.Missing("MBOID", "SendDate")
            If Miss <> "" Then Return "error: missing " & Miss
            Dim Id As String = NewId()
            Store.WriteRecord(Folder("notify", "umms"), Id, Pairs(R, "MBOID", "SendDate"))
            Return "ok|" & Id
        End Function

        ''' <summary>
        ''' Fields ProfilePerson ({profile}.{person}), MsgTitle, MsgBody, CommID, Badge: one push notification.
        ''' </summary>
        Private Function Push(R As StubRequest) As Object
            Dim Miss As String = R.Missing("ProfilePerson", "MsgTitle", "CommID")
            If Miss <> "" Then Return "error: missing " & Miss
            Dim Id As String = NewId()
            Store.WriteRecord(Folder("notify", "myac"), Id, Pairs(R, "ProfilePerson", "MsgTitle", "CommID", "Badge"), R.Field("MsgBody"))
            Return "ok|" & Id
        End Function
    End Module

End Namespace
