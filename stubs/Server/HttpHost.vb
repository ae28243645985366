' Stand-in for the web servers behind the program's https:// (and plain http://) host names: one HttpListener on ports 443 and 80 answers every name and hands each request to the handler added for its host and path.
Imports System.Collections.Specialized
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Threading
Imports System.Web

Namespace StubServer

    ''' <summary>
    ''' One request as a handler sees it: host, path, caller, the fields of the query string and of a
    ''' url-encoded or multipart body, the files of a multipart body, and the body as sent. For an
    ''' endpoint added as "/folder/*", Rest is the unescaped rest of the path after "/folder/".
    ''' </summary>
    Public Class StubRequest
        Public Host As String
        Public Path As String
        Public Rest As String = ""
        Public Method As String
        Public RemoteIP As String
        Public ContentType As String
        Public Body As Byte()
        Public Fields As NameValueCollection
        Public Files As New Dictionary(Of String, UploadedFile)(StringComparer.OrdinalIgnoreCase)

        Public Function Field(Name As String) As String
            Return If(Fields(Name), "")
        End Function

        ''' <summary>
        ''' The names among Names whose field is missing or empty, joined by ", " ("" when all are there).
        ''' </summary>
        Public Function Missing(ParamArray Names As String()) As String
            Return String.Join(", ", Names.Where(Function(N) Field(N) = ""))
        End Function
    End Class

    ''' <summary>
    ''' A file sent in a multipart body.
    ''' </summary>
    Public Class UploadedFile
        Public FileName As String
        Public Data As Byte()
    End Class

    ''' <summary>
    ''' An answer with its own status and content type (a handler may also answer a plain String or Byte()).
    ''' </summary>
    Public Class StubAnswer
        Public Status As Integer = 200
        Public ContentType As String
        Public Body As Byte()

        Public Shared Function Text(Value As String, ContentType As String, Optional Status As Integer = 200) As StubAnswer
            Return New StubAnswer With {.Body = Encoding.UTF8.GetBytes(Value), .ContentType = ContentType & "; charset=utf-8", .Status = Status}
        End Function

        ''' <summary>
        ''' The file as it is, typed by its extension; Nothing when there is no such file.
        ''' </summary>
        Public Shared Function FromFile(FileName As String) As StubAnswer
            If Not File.Exists(FileName) Then Return Nothing
            Return New StubAnswer With {.Body = File.ReadAllBytes(FileName), .ContentType = MimeMapping.GetMimeMapping(FileName)}
        End Function
    End Class

    Module HttpHost
        Private ReadOnly Routes As New Dictionary(Of String, Func(Of StubRequest, Object))(StringComparer.OrdinalIgnoreCase)

        ''' <summary>
        ''' Answers what no endpoint answers (Nothing: 404).
        ''' </summary>
        Public Fallback As Func(Of StubRequest, Object)

        ''' <summary>
        ''' Adds an endpoint; a path ending in "/*" takes every path below it. The handler returns the
        ''' answer: a String (sent as UTF-8 text), a Byte() (sent as it is), a StubAnswer or Nothing (404).
        ''' </summary>
        Public Sub Add(Host As String, UrlPath As String, Handler As Func(Of StubRequest, Object))
            Routes(Host & UrlPath) = Handler
        End Sub

        ''' <summary>
        ''' The handler for a request: its exact path, else the longest "/folder/*" above it (setting Rest).
        ''' </summary>
        Private Function Find(R As StubRequest) As Func(Of StubRequest, Object)
            Dim Handler As Func(Of StubRequest, Object) = Nothing
            If Routes.TryGetValue(R.Host & R.Path, Handler) Then Return Handler
            Dim P As String = R.Path
            Do
                Dim Cut As Integer = P.LastIndexOf("/"c, Math.Max(P.Length - 2, 0))
                If Cut < 0 Then Return Fallback
                P = P.Substring(0, Cut + 1)
                If Routes.TryGetValue(R.Host & P & "*", Handler) Then
                    R.Rest = Uri.UnescapeDataString(R.Path.Substring(P.Length))
                    Return Handler
                End If
                P = P.Substring(0, Cut)
            Loop
        End Function

        Public Sub Run(Port As Integer, HttpPort As Integer)
            Dim L As New HttpListener
            L.Prefixes.Add("https://*:" & Port & "/")
            L.Prefixes.Add("http://*:" & HttpPort & "/")
            L.Start()
            Log("https listening on port " & Port & ", http on port " & HttpPort & ", for " & Routes.Count & " endpoints")
            Do
                Dim Ctx = L.GetContext()
                ThreadPool.QueueUserWorkItem(Sub() Serve(Ctx))
            Loop
        End Sub

        Private Sub Serve(Ctx As HttpListenerContext)
            Dim Reply As Object = Nothing
            Dim Status As Integer = 200
            Dim What As String = Ctx.Request.Url.ToString
            Try
                Dim R As New StubRequest With {
                    .Host = Ctx.Request.Url.Host.ToLowerInvariant,
                    .Path = Ctx.Request.Url.AbsolutePath,
                    .Method = Ctx.Request.HttpMethod,
                    .RemoteIP = Ctx.Request.RemoteEndPoint.Address.ToString,
                    .ContentType = If(Ctx.Request.ContentType, "")
                }
                Using MS As New MemoryStream
                    Ctx.Request.InputStream.CopyTo(MS)
                    R.Body = MS.ToArray
                End Using
                R.Fields = HttpUtility.ParseQueryString(Ctx.Request.Url.Query)
                If R.ContentType.StartsWith("application/x-www-form-urlencoded", StringComparison.OrdinalIgnoreCase) Then
                    Dim Posted = HttpUtility.ParseQueryString(Encoding.UTF8.GetString(R.Body))
                    For Each K In Posted.AllKeys.Where(Function(Key) Key IsNot Nothing)
                        R.Fields(K) = Posted(K)   ' a posted field stands over the query's field of that name
                    Next
                ElseIf R.ContentType.StartsWith("multipart/form-data", StringComparison.OrdinalIgnoreCase) Then
                    Multipart.Read(R)
                End If
                What = R.Method & " " & Ctx.Request.Url.Scheme & "://" & R.Host & R.Path
                Dim Handler = Find(R)
                If Handler IsNot Nothing Then Reply = Handler(R)
                If Reply Is Nothing Then
                    Status = 404
                    Reply = "Not found: " & R.Host & R.Path
                End If
            Catch ex As Exception
                Status = 500
                Reply = "Error: " & ex.Message
            End Try
            Try
                If TypeOf Reply Is Byte() Then Reply = New StubAnswer With {.Body = DirectCast(Reply, Byte()), .ContentType = "application/octet-stream"}
                If TypeOf Reply Is String Then Reply = StubAnswer.Text(CStr(Reply), "text/plain", Status)
                Dim A As StubAnswer = DirectCast(Reply, StubAnswer)
                Status = A.Status
                Dim Bytes As Byte() = A.Body
                Ctx.Response.StatusCode = Status
                Ctx.Response.ContentType = A.ContentType
                Ctx.Response.ContentLength64 = Bytes.Length
                Ctx.Response.OutputStream.Write(Bytes, 0, Bytes.Length)
                Ctx.Response.Close()
            Catch ex As Exception
                Log(What & " answer not sent: " & ex.Message)
            End Try
            Log(Status & " " & What)
        End Sub
    End Module

End Namespace
