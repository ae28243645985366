' Stand-in for the licence server (www.cloud.example/databases/profilecheck.php): it holds no licence for any database, so it refuses every profile check and records it.
Namespace StubServer

    Module Licence
        Sub Register()
            HttpHost.Add("www.cloud.example", "/databases/profilecheck.php", AddressOf ProfileCheck)
        End Sub

        ''' <summary>
        ''' Field DBName. The answer "*", "REFUSED", reason (one per line) is a check that did not
        ''' succeed: it names no licence state and no module.
        ''' </summary>
        Private Function ProfileCheck(R As StubRequest) As Object
            Dim DBName As String = R.Field("DBName")
            Store.AppendLine(Folder("licence"), "checks.log", DateTime.UtcNow.ToString("s"), R.RemoteIP, DBName, "refused")
            Dim Reason As String = If(DBName = "", "No database was named.", "No licence is held for database " & DBName & ".")
            Return "*" & vbLf & "REFUSED" & vbLf & Reason
        End Function
    End Module

End Namespace
