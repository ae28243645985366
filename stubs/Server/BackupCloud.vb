' Stand-in for the online backup store (www.backupcloud.example/databases/backuplist.php and backups/): lists the backups kept for a database and serves them.
Imports System.IO

Namespace StubServer

    ''' <summary>
    ''' Folder backupcloud/{database name}/: that database's backup files (names unique across databases).
    ''' </summary>
    Module BackupCloud
        Sub Register()
            HttpHost.Add("www.backupcloud.example", "/databases/backuplist.php", AddressOf List)
            HttpHost.Add("www.backupcloud.example", "/databases/backups/*", AddressOf Backup)
        End Sub

        ''' <summary>
        ''' Field DBName. Answers "[BACK]" before each backup's "{file name}\t{size}\t{time}" (size
        ''' in KB, time yyyy-MM-dd HH:mm), newest first; "[BACK]" alone when there is none.
        ''' </summary>
        Private Function List(R As StubRequest) As Object
            If SafeName(R.Field("DBName")) = "" Then Return "Error: no database named"
            Dim Files = New DirectoryInfo(Folder("backupcloud", R.Field("DBName"))).GetFiles.OrderByDescending(Function(F) F.LastWriteTimeUtc)
            If Not Files.Any Then Return "[BACK]"
            Return String.Concat(Files.Select(Function(F) "[BACK]" & F.Name & vbTab & Math.Ceiling(F.Length / 1024) & " KB" & vbTab & F.LastWriteTime.ToString("yyyy-MM-dd HH:mm")))
        End Function

        ''' <summary>
        ''' backups/{file name}: the backup of that name, whichever database holds it.
        ''' </summary>
        Private Function Backup(R As StubRequest) As Object
            If SafeName(R.Rest) = "" Then Return Nothing
            Dim Found = Directory.GetDirectories(Folder("backupcloud")).Select(Function(D) Path.Combine(D, R.Rest)).FirstOrDefault(AddressOf File.Exists)
            Return If(Found Is Nothing, Nothing, StubAnswer.FromFile(Found))
        End Function
    End Module

End Namespace
