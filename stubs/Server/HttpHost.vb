' Stand-in for the web servers behind the program's https:// host names: one HttpListener on port 443 answers every name and hands each request to the handler added for its host and path.
Imports System.Collections.Specialized
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Threading
Imports System.Web

Namespace StubServer

    ''' <summary>
    ''' One request as a handler sees it: host, path, caller, the fields of the query string and of a
    ''' url-encoded body, and the body as sent.
    ''' </summary>
    Public Class StubRequest
        Public Host As String
        Public Path As String
        Public RemoteIP As String
        Public ContentType As String
        Public Body As Byte()
        Public Fields As NameValueCollection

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

    Module HttpHost
        Private ReadOnly Routes As New Dictionary(Of String, Func(Of StubRequest, Object))(StringComparer.OrdinalIgnoreCase)

        ''' <summary>
        ''' Adds an endpoint. The handler returns the answer: a String (sent as UTF-8 text), a Byte()
        ''' (sent as it is) or Nothing (404).
        ''' </summary>
        Public Sub Add(Host As String, UrlPath As String, Handler As Func(Of StubRequest, Object))
            Routes(Host & UrlPath) = Handler
        End Sub

        Public Sub Run(Port As Integer)
            Dim L As New HttpListener
            L.Prefixes.Add("https://*:" & Port & "/")
            L.Start()
            Log("https listening on port " & Port & " for " & Routes.Count & " endpoints")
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
                    .RemoteIP = Ctx.Request.RemoteEndPoint.Address.ToString,
                    .ContentType = If(Ctx.Request.ContentType, "")
                }
                Using MS As New MemoryStream
                    Ctx.Request.InputStream.CopyTo(MS)
                    R.Body = MS.ToArray
                End Using
                R.Fields = HttpUtility.ParseQueryString(Ctx.Request.Url.Query)
                If R.ContentType.StartsWith("application/x-www-form-urlencoded", StringComparison.OrdinalIgnoreCase) Then
                    R.Fields.Add(HttpUtility.ParseQueryString(Encoding.UTF8.GetString(R.Body)))
                End If
                What = R.Host & R.Path
                Dim Handler As Func(Of StubRequest, Object) = Nothing
                If Routes.TryGetValue(R.Host & R.Path, Handler) Then Reply = Handler(R)
                If Reply Is Nothing Then
                    Status = 404
                    Reply = "Not found: " & R.Host & R.Path
                End If
            Catch ex As Exception
                Status = 500
                Reply = "Error: " & ex.Message
            End Try
            Try
                Dim Bytes As Byte() = If(TypeOf Reply Is Byte(), DirectCast(Reply, Byte()), Encoding.UTF8.GetBytes(CStr(Reply)))
                Ctx.Response.StatusCode = Status
                If Not TypeOf Reply Is Byte() Then Ctx.Response.ContentType = "text/plain; charset=utf-8"
                Ctx.Response.ContentLength64 = Bytes.Length
                Ctx.Response.OutputStream.Write(Bytes, 0, Bytes.Length)
                Ctx.Response.Close()
            Catch ex As Exception
                Log("https " & What & " answer not sent: " & ex.Message)
            End Try
            Log("https " & Status & " " & What)
        End Sub
    End Module

End Namespace
