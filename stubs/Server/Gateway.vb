' Stand-in for the database host's gateway (www.cloudhost.example/server/remoteip.php and gateway.php) that opens the remote database to the caller: hands out a fresh challenge token and takes the caller's hashed answer to it.
Imports System.IO
Imports System.Text.RegularExpressions

Namespace StubServer

    Module Gateway
        ' An answer counts only for a token issued this recently.
        Private ReadOnly TokenLife As TimeSpan = TimeSpan.FromMinutes(5)

        Sub Register()
            HttpHost.Add("www.cloudhost.example", "/server/remoteip.php", AddressOf Challenge)
            HttpHost.Add("www.cloudhost.example", "/server/gateway.php", AddressOf Answer)
        End Sub

        ''' <summary>
        ''' Phase 1 (field Code): a fresh token for the caller, kept in gateway/tokens/{caller}, answered "ok:{token}".
        ''' </summary>
        Private Function Challenge(R As StubRequest) As Object
            If R.Field("Code") = "" Then Return "error: no code given"
            Dim Token As String = Guid.NewGuid.ToString("N")
            File.WriteAllText(TokenFile(R.RemoteIP), Token)
            Store.AppendLine(Folder("gateway"), "gateway.log", DateTime.UtcNow.ToString("s"), R.RemoteIP, "token issued")
            Return "ok:" & Token
        End Function

        ''' <summary>
        ''' Phase 2 (field Code): the hash the caller made from its token, 32 hexadecimal digits. A
        ''' well-formed answer to an unused token issued to the same caller within TokenLife opens the
        ''' gateway for that caller ("ok") and uses the token up.
        ''' </summary>
        Private Function Answer(R As StubRequest) As Object
            Dim Code As String = R.Field("Code")
            Dim TF As String = TokenFile(R.RemoteIP)
            If Not Regex.IsMatch(Code, "^[0-9A-Fa-f]{32}$") Then Return "error: the answer is not a 32-digit hash"
            If Not File.Exists(TF) Then Return "error: no token was issued to " & R.RemoteIP
            Dim Age As TimeSpan = DateTime.UtcNow - File.GetLastWriteTimeUtc(TF)
            File.Delete(TF)
            If Age > TokenLife Then Return "error: the token issued to " & R.RemoteIP & " has expired"
            Store.AppendLine(Folder("gateway"), "gateway.log", DateTime.UtcNow.ToString("s"), R.RemoteIP, "opened", Code)
            Return "ok"
        End Function

        Private Function TokenFile(Caller As String) As String
            Return Path.Combine(Folder("gateway", "tokens"), Caller.Replace(":", "_"))
        End Function
    End Module

End Namespace
