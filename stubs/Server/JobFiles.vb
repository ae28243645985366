' Stand-in for the job card web app (www.webapp.example/jobcard/token.php, launch.php, fileinfo.php, files/ and imprint.php; www.vendor-jobs.example/jobcard/numfiles.php): keeps the photos and files of each job, lets a browser add to them through a token the program asks for, lists and serves them, and imprints photos with a certificate stamp.
Imports System.IO

Namespace StubServer

    ''' <summary>
    ''' Folder webapp/: {database ID}/{job ID}/ (the job's files) and tokens/{token}.txt (one record
    ''' per token issued: DBID, JobID, UserID, Issued; a token opens the job's page for a day).
    ''' </summary>
    Module JobFiles
        Sub Register()
            HttpHost.Add("www.webapp.example", "/jobcard/token.php", AddressOf Token)
            HttpHost.Add("www.webapp.example", "/jobcard/launch.php", AddressOf Launch)
            HttpHost.Add("www.webapp.example", "/jobcard/fileinfo.php", Function(R) If(JobDir(R) = "", "*" & vbLf & "FAILURE" & vbLf & "No database or job given.", FileStore.ListAnswer(JobDir(R))))
            HttpHost.Add("www.webapp.example", "/jobcard/files/*", AddressOf Files)
            HttpHost.Add("www.webapp.example", "/jobcard/imprint.php", Function(R) If(JobDir(R) = "", "No database or job given.", FileStore.Imprint(JobDir(R), R.Field("Filename"), R.Field("text"))))
            HttpHost.Add("www.vendor-jobs.example", "/jobcard/numfiles.php", Function(R) If(JobDir(R) = "", "0", CStr(Directory.GetFiles(JobDir(R)).Length)))
        End Sub

        ''' <summary>
        ''' Fields DBID, JobID, UserID. Answers a new token (a number) or an error text.
        ''' </summary>
        Private Function Token(R As StubRequest) As Object
            If JobDir(R) = "" Then Return "No database or job given."
            Dim Id As Integer = NextNumber(Folder("webapp", "tokens"))
            Dim Fields = Pairs(R, "DBID", "JobID", "UserID")
            Fields.Add(New KeyValuePair(Of String, String)("Issued", DateTime.UtcNow.ToString("s")))
            Store.WriteRecord(Folder("webapp", "tokens"), CStr(Id), Fields)
            Return CStr(Id)
        End Function

        ''' <summary>
        ''' Field TokenID: the job's page, listing its files with a form to add one (a multipart
        ''' post back here with the file TheFile).
        ''' </summary>
        Private Function Launch(R As StubRequest) As Object
            Dim Rec As StubRecord = If(IsID(R.Field("TokenID")), ReadRecord(Path.Combine(Folder("webapp", "tokens"), R.Field("TokenID") & ".txt")), Nothing)
            Dim Issued As Date
            If Rec Is Nothing OrElse Not Date.TryParse(Rec.Field("Issued"), Issued) OrElse Issued.AddDays(1) < DateTime.UtcNow Then
                Return WebPage.Page("Job card", "<p>This link is not valid (any more).</p>", 403)
            End If
            Dim Dir As String = Folder("webapp", Rec.Field("DBID"), Rec.Field("JobID"))
            Dim Note As String = ""
            If R.Method = "POST" Then Note = "<p>" & Enc(FileStore.Save(Dir, R, "TheFile")) & "</p>"
            Dim Rows = Directory.GetFiles(Dir).OrderBy(Function(F) F).Select(Function(F) New String() {
                "<a href=""files/" & Rec.Field("DBID") & "/" & Rec.Field("JobID") & "/" & Uri.EscapeDataString(Path.GetFileName(F)) & """>" & Enc(Path.GetFileName(F)) & "</a>",
                CStr(New FileInfo(F).Length)})
            Return WebPage.Page("Job " & Rec.Field("JobID"), Note & WebPage.Table({"File", "Bytes"}, Rows) &
                "<form method=""post"" enctype=""multipart/form-data""><p>Add a photo or file: <input type=""file"" name=""TheFile""> " &
                "<input type=""submit"" value=""Upload""></p></form>")
        End Function

        ''' <summary>
        ''' files/{database ID}/{job ID}/{name} or files/{database ID}/{job ID}/thumbnail/{name}.
        ''' </summary>
        Private Function Files(R As StubRequest) As Object
            Dim P As String() = R.Rest.Split({"/"c}, 3)
            If P.Length < 3 OrElse Not IsID(P(0)) OrElse Not IsID(P(1)) Then Return Nothing
            Return FileStore.Download(Folder("webapp", P(0), P(1)), P(2))
        End Function

        ''' <summary>
        ''' The folder of the job named by the fields DBID and JobID; "" when either is not a number.
        ''' </summary>
        Private Function JobDir(R As StubRequest) As String
            If Not IsID(R.Field("DBID")) Or Not IsID(R.Field("JobID")) Then Return ""
            Return Folder("webapp", R.Field("DBID"), R.Field("JobID"))
        End Function
    End Module

End Namespace
