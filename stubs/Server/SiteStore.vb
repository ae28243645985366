' Stand-in for the site picture store (www.sitestore.example/databases/upload.php, fileinfo.php, files/ and remove.php): keeps the pictures that a database uploads for its enhanced emails, lists them, serves them with thumbnails and removes them.
Namespace StubServer

    ''' <summary>
    ''' Folder sitestore/{database ID}/: the pictures of that database.
    ''' </summary>
    Module SiteStore
        Sub Register()
            HttpHost.Add("www.sitestore.example", "/databases/upload.php", AddressOf Upload)
            HttpHost.Add("www.sitestore.example", "/databases/fileinfo.php", Function(R) If(IsID(R.Field("DBID")), FileStore.ListAnswer(Pics(R.Field("DBID"))), "*" & vbLf & "FAILURE" & vbLf & "No database ID was given."))
            HttpHost.Add("www.sitestore.example", "/databases/files/*", AddressOf Files)
            HttpHost.Add("www.sitestore.example", "/databases/remove.php", Function(R) If(IsID(R.Field("ProfileID")) And R.Field("Key") <> "", FileStore.Remove(Pics(R.Field("ProfileID")), R.Field("File")), "No database ID or key was given."))
        End Sub

        ''' <summary>
        ''' Multipart fields Key, ProfileID and the file TheFile. Answers "OK" or an error text.
        ''' </summary>
        Private Function Upload(R As StubRequest) As Object
            If Not IsID(R.Field("ProfileID")) Or R.Field("Key") = "" Then Return "No database ID or key was given."
            Return FileStore.Save(Pics(R.Field("ProfileID")), R, "TheFile")
        End Function

        ''' <summary>
        ''' files/{database ID}/{name} or files/{database ID}/thumbnail/{name}.
        ''' </summary>
        Private Function Files(R As StubRequest) As Object
            Dim Cut As Integer = R.Rest.IndexOf("/"c)
            If Cut < 0 OrElse Not IsID(R.Rest.Substring(0, Cut)) Then Return Nothing
            Return FileStore.Download(Pics(R.Rest.Substring(0, Cut)), R.Rest.Substring(Cut + 1))
        End Function

        Private Function Pics(DBID As String) As String
            Return Folder("sitestore", DBID)
        End Function
    End Module

End Namespace
