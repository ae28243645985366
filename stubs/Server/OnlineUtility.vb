' Stand-in for the vendor's online utility (www.vendor.example/client/utility/{code}.txt and premium/utility/checksr.asp): serves the utility scripts put in its folder and checks the security codes it has issued.
Imports System.IO
Imports System.Text

Namespace StubServer

    ''' <summary>
    ''' Folder utility/: {code}.txt (a script: lines of SQL between START and FINISH, as
    ''' DoOnlineUtility applies them; served with CR LF line ends), private/codes.txt (the security
    ''' codes issued for SECURITYRESET / TRANSACTIONRESET, one per line; each is used up when
    ''' accepted) and private/checks.tsv (one line per code checked).
    ''' </summary>
    Module OnlineUtility
        Private ReadOnly CodesLock As New Object

        Sub Register()
            HttpHost.Add("www.vendor.example", "/client/utility/*", AddressOf Script)
            HttpHost.Add("www.vendor.example", "/premium/utility/checksr.asp", AddressOf CheckCode)
        End Sub

        ''' <summary>
        ''' The script {code}.txt with CR LF line ends (the program splits it on CR LF), or 404.
        ''' </summary>
        Private Function Script(R As StubRequest) As Object
            Dim F As String = Path.Combine(Folder("utility"), SafeName(R.Rest))
            If SafeName(R.Rest) = "" OrElse Not R.Rest.EndsWith(".txt") OrElse Not File.Exists(F) Then Return Nothing
            Return File.ReadAllText(F, Encoding.UTF8).Replace(vbCrLf, vbLf).Replace(vbLf, vbCrLf)
        End Function

        ''' <summary>
        ''' Field Check: answers "1" for an issued code (then no longer valid), else "0".
        ''' </summary>
        Private Function CheckCode(R As StubRequest) As Object
            Dim Code As String = R.Field("Check").Trim
            Dim Ok As Boolean = False
            SyncLock CodesLock
                Dim CodesFile As String = Path.Combine(Folder("utility", "private"), "codes.txt")
                If Code <> "" AndAlso File.Exists(CodesFile) Then
                    Dim Codes As List(Of String) = File.ReadAllLines(CodesFile).Select(Function(L) L.Trim).ToList
                    Ok = Codes.Remove(Code)
                    If Ok Then File.WriteAllLines(CodesFile, Codes, New UTF8Encoding(False))
                End If
            End SyncLock
            Store.AppendLine(Folder("utility", "private"), "checks.tsv", DateTime.UtcNow.ToString("s"), R.RemoteIP, Code, If(Ok, "accepted", "refused"))
            Return If(Ok, "1", "0")
        End Function
    End Module

End Namespace
