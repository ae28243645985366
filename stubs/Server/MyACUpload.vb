' Stand-in for the MyAutoConnect document upload (www.myac-upload.example/myac/upload.php): stores each invoice or estimate that the program sends for a customer's job.
Namespace StubServer

    ''' <summary>
    ''' Folder myac-upload/{profile ID}/{job ID}/: the documents sent for that job.
    ''' </summary>
    Module MyACUpload
        Sub Register()
            HttpHost.Add("www.myac-upload.example", "/myac/upload.php", AddressOf Upload)
        End Sub

        ''' <summary>
        ''' Multipart fields Key, ProfileID, JobID and the file TheFile. Answers "OK" or an error text.
        ''' </summary>
        Private Function Upload(R As StubRequest) As Object
            If R.Field("Key") = "" Or Not IsID(R.Field("ProfileID")) Or Not IsID(R.Field("JobID")) Then Return "Key, profile or job missing."
            Return FileStore.Save(Folder("myac-upload", R.Field("ProfileID"), R.Field("JobID")), R, "TheFile")
        End Function
    End Module

End Namespace
