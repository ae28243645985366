Imports System.ComponentModel
Imports System.IO
Imports System.Net.Http
Imports System.Net.Mail
Imports System.Net.NetworkInformation
Imports System.Threading
Imports System.Net.Http.Headers

''' <summary>
''' Provides HTTP and network helpers built on one shared HttpClient: GET with a cache-busting query
''' token and retries, form and multipart POST, whole-file and streamed downloads, email syntax
''' checks, URL launching, a ping-based connectivity test, and a runner for downloaded utility
''' scripts. The synchronous helpers block on .Result and report failure by returning "Error: " plus
''' the exception message rather than throwing, so callers test the returned text. DoOnlineUtility
''' downloads a text file named by a code from TheWebHost, splits it into lines and passes them to
''' ApplyUtility. ApplyUtility executes only the lines between START and FINISH markers and returns
''' the number of modified records. MyAsyncDownloader streams a response to disk with a per-read
''' inactivity timeout and a progress display, and MyDownloadFileAsync is its entry point.
''' </summary>
Module MyInternetModule

    ''' <summary>
    ''' Both hosts are kept without a trailing slash because DoOnlineUtility appends a path that
    ''' already begins with a slash.
    ''' </summary>
    Public Const TheCloudHost = "https://cloud.vendor.example"
    Public Const TheWebHost   = "https://www.vendor.example"

    ' Get a publicly accessible, shared HttpClient instance.
    Private _MyClient As New HttpClient
    ''' <summary>
    ''' Lets MyAsyncDownloader and other callers reuse the same client and its connections instead
    ''' of creating a client per request.
    ''' </summary>
    Public ReadOnly Property MyClient As HttpClient
        Get
            Return _MyClient
        End Get
    End Property

    ''' <summary>
    ''' Returns the response body as text after up to three attempts; after the third failure it
    ''' reports through HandleException and returns "Error: " plus the message.
    ''' </summary>
    Public Function MyGetURL(URL As String) As String

        Dim tries As Integer = 3
        Dim count As Integer = 0

        Dim addstring As String = ""
        ' InStr returns 0 when there is no "?", so the token starts a query string; otherwise it
        ' is added as another parameter. For example, "x.asp" becomes "x.asp?AC=..." and
        ' "x.asp?Check=5" becomes "x.asp?Check=5&AC=...".
        If InStr(URL, "?") = 0 Then
            addstring = "?"
        Else
            addstring = "&"
        End If
        addstring &= "AC="
        ' Appends ten random lowercase letters, since 97 is "a" and Int(26 * Rnd()) gives 0 to 25.
        ' The result looks like "AC=qkdmzeabwr", so each call's URL differs and a cache cannot
        ' serve an earlier reply.
        For I = 1 To 10
            addstring &= Chr(97 + Int(26 * Rnd()))
        Next
        URL &= addstring

        ' The loop ends only through Return. Each retry reuses the same URL, including the same
        ' token.
        Do
            Try
                Return _MyClient.GetStringAsync(URL).Result
            Catch ex As Exception
                count = count + 1
                If count >= tries Then
                    HandleException(ex, "while getting URL", "URL = " & URL, "MyGetURL")
                    Return "Error: " & ex.Message
                End If
                ' Pause(1) runs after the first and second failures only; the third failure
                ' returns before reaching it.
                Pause(1)
            End Try
        Loop

    End Function

    ''' <summary>
    ''' Reads the whole body into memory before writing it, with no retry, and returns "" on
    ''' success. The download and the save are in separate Try blocks, so HandleException receives
    ''' the URL or the local path depending on which stage failed.
    ''' </summary>
    Public Function MyDownloadFile(URL As String, LocalFile As String) As String

        Dim MyResult As Byte() = Nothing

        Try
            MyResult = _MyClient.GetByteArrayAsync(URL).Result
        Catch ex As Exception
            HandleException(ex, "while downloading a file", "URL = " & URL, "MyDownloadFile")
            Return "Error: " & ex.Message
        End Try

        Try
            ' WriteAllBytes creates or overwrites LocalFile; nothing is written when the download
            ' failed, because that branch has already returned.
            File.WriteAllBytes(LocalFile, MyResult)
        Catch ex As Exception
            HandleException(ex, "while saving download", "LocalFile = " & LocalFile, "MyDownloadFile")
            Return "Error: " & ex.Message
        End Try

        Return ""

    End Function

    ''' <summary>
    ''' Sends a form-encoded POST with the same three-attempt retry as MyGetURL, but adds no cache
    ''' token. The body is returned whatever the HTTP status, because only exceptions trigger a
    ''' retry.
    ''' </summary>
    Public Function MyPostURL(URL As String, data As Dictionary(Of String, String)) As String

        Dim tries As Integer = 3
        Dim count As Integer = 0

        Do
            Try

                ' Create a new FormUrlEncodedContent object with the data.
                Dim content As New FormUrlEncodedContent(data)

                ' Post the data to the specified URL.
                Return _MyClient.PostAsync(URL, content).Result.Content.ReadAsStringAsync.Result

            Catch ex As Exception
                ' count holds failed attempts, so the third failure returns the error and earlier
                ' failures pause and try again.
                count = count + 1
                If count >= tries Then
                    HandleException(ex, "while posting to URL", "URL = " & URL, "MyPostURL")
                    Return "Error: " & ex.Message
                End If
                Pause(1)
            End Try
        Loop

    End Function

    ''' <summary>
    ''' Sends each dictionary entry as a text part named by its key, and the file as one binary part
    ''' under FileParamName. The file is read fully into memory first. This overload makes a single
    ''' attempt, and any failure while reading the file or sending returns "Error: " plus the
    ''' message.
    ''' </summary>
    Public Function MyPostURL(URL As String, data As Dictionary(Of String, String), FileParamName As String, filePath As String) As String

        Dim multiPartForm As MultipartFormDataContent
        Dim fileContent As ByteArrayContent

        Try
            multiPartForm = New MultipartFormDataContent

            ' Add form fields
            For Each keyValue In data
                multiPartForm.Add(New StringContent(keyValue.Value), keyValue.Key)
            Next

            ' Add file content
            fileContent = New ByteArrayContent(File.ReadAllBytes(filePath))
            ' The content type is always octet-stream, whatever the file actually contains.
            fileContent.Headers.ContentType = New MediaTypeHeaderValue("application/octet-stream")
            ' Only the file name is sent; for example, "C:\Data\a.zip" arrives as "a.zip".
            multiPartForm.Add(fileContent, FileParamName, Path.GetFileName(filePath))

            ' Post the multipart data to the specified URL.
            Return _MyClient.PostAsync(URL, multiPartForm).Result.Content.ReadAsStringAsync.Result

        Catch ex As Exception
            HandleException(ex, "while posting multipart to URL", "URL = " & URL, "MyPostURL")
            Return "Error: " & ex.Message
        End Try

    End Function

    ''' <summary>
    ''' Applies character rules in order while the result is still True. The input must have no
    ''' double quote, CR, LF or "..", none of the 26 listed punctuation marks or a space, and
    ''' exactly one "@" with text before it. The domain must have text before its first dot and a
    ''' non-empty final label. The function name serves as the result variable, so every later step
    ''' is guarded by a test of it.
    ''' </summary>
    Public Function OldValidEmail(strCheck As String) As Boolean

        Dim i As Integer

        OldValidEmail = InStr(1, strCheck, Chr(34)) <= 0
        If OldValidEmail = True Then OldValidEmail = InStr(1, strCheck, Chr(13)) <= 0
        If OldValidEmail = True Then OldValidEmail = InStr(1, strCheck, Chr(10)) <= 0
        If OldValidEmail = True Then OldValidEmail = InStr(1, strCheck, "..") <= 0

        If OldValidEmail = True Then
            ' Both branches reject any character that appears in both the input and the forbidden
            ' set; the loop simply runs over whichever is shorter. A 5-character input loops over
            ' its own 5 characters instead of the 26-character set.
            If Len(strCheck) > Len("!#$%^&*()=+{}[]|\;:'/?>,< ") Then
                For i = 1 To Len("!#$%^&*()=+{}[]|\;:'/?>,< ")
                    If InStr(strCheck, Mid("!#$%^&*()=+{}[]|\;:'/?>,< ", i, 1)) > 0 Then
                        OldValidEmail = False
                        Exit Function
                    End If
                Next
            Else
                For i = 1 To Len(strCheck)
                    If InStr("!#$%^&*()=+{}[]|\;:'/?>,< ", Mid(strCheck, i, 1)) > 0 Then
                        OldValidEmail = False
                        Exit Function
                    End If
                Next
            End If

            ' InStr greater than 1 means "@" exists and is not the first character, so the part
            ' before it is non-empty.
            If InStr(1, strCheck, "@") > 1 Then
                OldValidEmail = Len(Left(strCheck, (InStr(1, strCheck, "@") - 1))) > 0
            Else
                OldValidEmail = False
            End If

            If OldValidEmail = True Then
                strCheck = Right(strCheck, (Len(strCheck) - InStr(1, strCheck, "@")))
                OldValidEmail = InStr(1, strCheck, "@") <= 0
                If OldValidEmail = True Then
                    ' The domain must contain a dot that is not its first character.
                    If InStr(1, strCheck, ".") > 1 Then
                        OldValidEmail = Len(Left(strCheck, (InStr(1, strCheck, ".") - 1))) > 0
                    Else
                        OldValidEmail = False
                    End If

                    If OldValidEmail = True Then
                        ' Rejects a domain whose first dot is its last character, such as "b.".
                        OldValidEmail = Len(Right(strCheck, (Len(strCheck) - InStr(1, strCheck, ".")))) > 0 And InStr(1, strCheck, ".") < Len(strCheck)
                        If OldValidEmail = True Then
                            ' Strips one label per pass up to the first dot: "mail.b.co" becomes
                            ' "b.co" and then "co", and the loop stops when no dot remains.
                            Do While InStr(1, strCheck, ".") > 1
                                If Len(strCheck) >= InStr(1, strCheck, ".") Then
                                    strCheck = Right(strCheck, (Len(strCheck) - InStr(1, strCheck, ".")))
                                Else
                                    OldValidEmail = False
                                    Exit Function
                                End If
                            Loop
                            ' A trailing dot, as in "b.co.", leaves an empty string here and is
                            ' rejected.
                            If strCheck = "." Or Len(strCheck) = 0 Then OldValidEmail = False
                        End If
                    End If
                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Returns whatever the MailAddress parser accepts; any exception from the constructor,
    ''' including one for a null input, yields False.
    ''' </summary>
    Public Function ValidEmail(strCheck As String) As Boolean

        Try
            Dim ToAddress As New MailAddress(strCheck)
        Catch ex As Exception
            Return False
        End Try

        Return True

    End Function

    ''' <summary>
    ''' UseShellExecute = True lets the operating system open the URL with its default handler;
    ''' without it the URL would be treated as a program to run. Errors are shown through
    ''' DisplayException rather than returned.
    ''' </summary>
    Public Sub LaunchURL(URL As String)

        Try
            Process.Start(New ProcessStartInfo() With {
                .FileName = URL,
                .UseShellExecute = True
            })
        Catch ex As Exception
            DisplayException(ex, "launching an URL", URL, "LaunchURL")
        End Try

    End Sub

    ''' <summary>
    ''' Sends one ICMP echo with the default timeout. Any exception, such as a name that cannot be
    ''' resolved, returns False, and so does any non-success status, so a network that drops ping
    ''' replies reads as offline.
    ''' </summary>
    Public Function IsOnline() As Boolean

        Try
            Dim ping As New System.Net.NetworkInformation.Ping()
            Dim reply As PingReply = ping.Send("www.google.com") ' Ping to google.com

            Return reply.Status = IPStatus.Success
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Returns the last path segment after trailing slashes are trimmed: ".../a/b.zip/" gives
    ''' "b.zip", and ".../f.txt?x=1" gives "f.txt?x=1". Input with no slash comes back unchanged,
    ''' and a blank or null value gives "".
    ''' </summary>
    Public Function GetLastPortionOfUrl(url As String) As String

        If String.IsNullOrWhiteSpace(url) Then
            Return String.Empty
        End If

        url = url.TrimEnd("/"c)
        Dim index As Integer = url.LastIndexOf("/"c)
        ' After TrimEnd the last character cannot be "/", so the guard only keeps Substring in
        ' range. An input of "///" trims to "", gets index -1, and returns "".
        If index >= 0 AndAlso index < url.Length - 1 Then
            Return url.Substring(index + 1)
        End If

        Return url

    End Function

    ''' <summary>
    ''' Gets a temp folder, downloads the utility file for Code, splits it into lines, applies them,
    ''' and reports the count. It returns True only when ApplyUtility does not return -1, and every
    ''' exit after WaitOn calls WaitOff first.
    ''' </summary>
    Public Function DoOnlineUtility(Code As String) As Boolean

        Dim TempFolder As String
        Dim OnlineUtility As String
        Dim OU() As String
        Dim MyResult As String
        Dim MyCount As Integer

        TempFolder = CreateTempFolder("temp")
        If TempFolder = "" Then Return False

        WaitOn()
        OpStatusUpdate("Checking online utility...", False)
        ' The path is built by plain concatenation, so TempFolder must already end with a path
        ' separator.
        OnlineUtility = TempFolder & Code & ".txt"
        If MyFileExists(OnlineUtility) Then MyFileDelete(OnlineUtility, False)
        MyResult = MyDownloadFile(TheWebHost & "/client/utility/" & Code & ".txt", OnlineUtility)
        If MyResult <> "" Then
            WaitOff()
            MyMsgBox("Unable to download utility." & vbNewLine & vbNewLine & MyResult, "Automation", False, "")
            Return False
        End If

        OpStatusUpdate("Reading...", False)
        OU = Split(MyReadFile(OnlineUtility), vbNewLine)
        If IsArray(OU) = False Then
            WaitOff()
            MyMsgBox("Unable to check for online utilities.", "Automation", False, "")
            Return False
        End If

        OpStatusUpdate("Applying...", False)
        MyCount = ApplyUtility(OU)
        WaitOff()

        If MyCount = -1 Then
            MyMsgBox("Unable to process online utility.", "Automation", False, "")
            Return False
        End If

        MyMsgBox("Online utility processed." & vbNewLine & vbNewLine & "Records modified: " & MyCount, "Automation", False, "")
        Return True

    End Function

    ''' <summary>
    ''' Treats the lines as a small script run in order, skipping blank ones. "START" turns
    ''' execution on and "FINISH" turns it off for good, so only lines between them run.
    ''' INTEGRITYCHECK, SECURITYRESET and TRANSACTIONRESET trigger built-in actions, and every other
    ''' line goes to MySQLExecute as SQL. For the lines "UPDATE A", "START", "UPDATE B", "FINISH",
    ''' "UPDATE C", only B runs.
    ''' </summary>
    Private Function ApplyUtility(OU() As String) As Integer

        Dim X As Long
        Dim mySQL As String
        Dim Execute As Boolean
        Dim Finish As Boolean
        Dim RecordsModified As Long
        Dim TotalModified As Long
        Dim RecordCount As Long
        Dim result As String
        Dim LastStatus As Single = DateAndTime.Timer

        If IsArray(OU) Then
            For X = LBound(OU) To UBound(OU)
                mySQL = OU(X)
                mySQL = Trim(mySQL)
                ' Reset for each line, so a skipped line cannot add the previous line's count
                ' again.
                RecordsModified = 0

                If mySQL <> "" Then
                    Select Case mySQL
                        Case "START"
                            Execute = True
                        Case "FINISH"
                            Finish = True
                        Case "INTEGRITYCHECK"
                            'For conditional integrity check
                            If Execute = True And Finish = False Then
                                IntegrityCheck()
                            End If
                        ' The server must return a body of exactly "1"; any other reply, including
                        ' an "Error: " string from MyGetURL, is reported as an invalid code.
                        Case "SECURITYRESET"
                            If Execute = True And Finish = False Then
                                OpTop(False)
                                result = InputBox("Enter the security code:", "Enter the security code:")
                                If result <> "" Then
                                    Select Case MyGetURL("https://www.vendor.example/premium/utility/checksr.asp?Check=" & result)
                                        Case "1"
                                            ' The UPDATE has no WHERE clause, so it sets Security
                                            ' on every row of Control.
                                            RecordsModified = MySQLExecute("UPDATE Control SET Security = '" & MyMD5("Disabled") & "'", False, "", False)
                                        Case Else
                                            MyMsgBox("Invalid security code.", "Automation", False, "")
                                    End Select
                                End If
                            End If
                            If RecordsModified > 0 Then
                                TotalModified += RecordsModified
                            End If
                        Case "TRANSACTIONRESET"
                            If Execute = True And Finish = False Then
                                OpTop(False)
                                result = InputBox("Enter the security code:", "Enter the security code:")
                                If result <> "" Then
                                    Select Case MyGetURL("https://www.vendor.example/premium/utility/checksr.asp?Check=" & result)
                                        Case "1"
                                            OpTop(False)
                                            RecordsModified = ResetTransactions()
                                        Case Else
                                            MyMsgBox("Invalid security code.", "Automation", False, "")
                                    End Select
                                End If
                            End If
                            If RecordsModified > 0 Then
                                TotalModified += RecordsModified
                            End If
                        Case Else
                            If Execute = True And Finish = False Then
                                RecordCount += 1
                                RecordsModified = MySQLExecute(mySQL, False, "", False)
                            End If
                            ' Only positive counts are added to the total.
                            If RecordsModified > 0 Then TotalModified += RecordsModified
                    End Select
                End If
                ' Refreshes progress no more than about every half second, showing the line index
                ' against the last index.
                If DateAndTime.Timer - LastStatus >= 0.5 Then
                    OpStatusProgressUpdate(X, UBound(OU), "records")
                    LastStatus = DateAndTime.Timer
                End If
            Next
        End If

        Return TotalModified

    End Function

    ''' <summary>
    ''' Contains the streaming download and its progress text; it keeps no state between calls, and
    ''' MyDownloadFileAsync creates a new instance for each download.
    ''' </summary>
    Class MyAsyncDownloader

        ''' <summary>
        ''' Builds text such as "1.50 MB of 10.00 MB [15.00%] at 512.00 KB/s". When the total is
        ''' unknown it passes 0 and 0 and leaves out the total and the percentage.
        ''' </summary>
        Private Sub MyProgressUpdate(ESF As StatusForm, bytesRead As Long, totalBytes As Long, speed As Double)

            ' TypeOf ... Is is False for Nothing, so no update happens when no form is supplied.
            If TypeOf ESF Is StatusForm Then

                Dim SpeedText As String = ""
                If speed > 0 Then
                    If speed < 1024 Then
                        SpeedText = $" at {speed:F2} B/s"
                    ElseIf speed < 1024 * 1024 Then
                        SpeedText = $" at {(speed / 1024):F2} KB/s"
                    Else
                        SpeedText = $" at {(speed / (1024 * 1024)):F2} MB/s"
                    End If
                End If

                Dim percentage As Integer = 0
                Dim PercCalc As Integer = 0
                Dim PercText As String = ""
                If totalBytes > 0 Then
                    ' The division gives a Double that CInt rounds; 1,000 of 3,000 bytes gives 33.
                    percentage = CInt((bytesRead * 100) / totalBytes)
                    PercText = $" [{percentage:F2}%]"
                    PercCalc = 100
                End If

                Dim sizeText As String = FormatBytes(bytesRead)
                Dim statusText As String = ""
                If totalBytes > 0 Then
                    statusText = " of " & FormatBytes(totalBytes)
                End If

                Dim ProgText As String = $"{sizeText}{statusText}{PercText}{SpeedText}"

                ESF.StatusProgressUpdate(percentage,PercCalc,ProgText,True)

            End If

        End Sub

        ''' <summary>
        ''' Values below 1024 are shown as whole bytes; larger values use two decimals in the
        ''' largest unit that fits, so 1536 gives "1.50 KB".
        ''' </summary>
        Private Function FormatBytes(bytes As Long) As String

            If bytes < 1024 Then
                Return $"{bytes} B"
            ElseIf bytes < 1024 * 1024 Then
                Return $"{(bytes / 1024):F2} KB"
            ElseIf bytes < 1024 * 1024 * 1024 Then
                Return $"{(bytes / (1024 * 1024)):F2} MB"
            Else
                Return $"{(bytes / (1024 * 1024 * 1024)):F2} GB"
            End If

        End Function

        ''' <summary>
        ''' Returns "" on success or a message that depends on the exception type. If ESF is
        ''' supplied it is used as the status display; otherwise a status is created from the file
        ''' name, and only a status this method created is closed. A failure leaves whatever was
        ''' already written to LocalFile.
        ''' </summary>
        Public Async Function MyDownload(URL As String, LocalFile As String, Optional inactivityTimeoutSeconds As Integer = 15, Optional ESF As StatusForm = Nothing) As Task(Of String)

            Dim buffer As Byte(), bytesRead As Integer
            Dim totalBytesRead As Long
            Dim totalSizeBytes As Long
            Dim lastReadTime As DateTime
            Dim lastDisplayUpdate As DateTime
            Dim speed As Double

            Dim StatusCreated As Boolean = False
            Dim DisplayStatus As StatusForm = Nothing

            If TypeOf ESF Is StatusForm Then
                DisplayStatus = ESF
                StatusCreated = False
            End If

            Try
                If Not (TypeOf DisplayStatus Is StatusForm) Then
                    DisplayStatus = CreateStatus("Downloading " & GetLastPortionOfUrl(URL) & "...")
                    StatusCreated = True
                End If

                Dim request As New HttpRequestMessage(HttpMethod.Get, URL)
                ' ResponseHeadersRead completes once the headers arrive, so the size can be read
                ' first and the body streamed instead of buffered.
                Dim response As HttpResponseMessage = Await MyClient.SendAsync(request, HttpCompletionOption.ResponseHeadersRead)
                Using response

                    ' A non-success status throws HttpRequestException, which is returned below as
                    ' "HTTP Request Error: ...".
                    response.EnsureSuccessStatusCode()

                    ' A missing Content-Length becomes -1, which MyProgressUpdate treats as an
                    ' unknown size through its totalBytes > 0 checks.
                    totalSizeBytes = If(response.Content.Headers.ContentLength, -1L)

                    Using stream As Stream = Await response.Content.ReadAsStreamAsync()

                        ' FileMode.Create truncates any existing file, and the final True asks for
                        ' asynchronous I/O to match WriteAsync.
                        Using fileStream As New FileStream(LocalFile, FileMode.Create, FileAccess.Write, FileShare.None, 8192, True)

                            buffer = New Byte(8192) {}
                            totalBytesRead = 0L
                            lastDisplayUpdate = DateTime.Now
                            lastReadTime = DateTime.Now
                            Dim lastBytesRead As Long = 0

                            Do
                                ' Create a cancellation token for this read operation
                                Using cts As New CancellationTokenSource(TimeSpan.FromSeconds(inactivityTimeoutSeconds))
                                    ' A new token source for each read restarts the countdown per
                                    ' chunk, so only a single read that stalls for
                                    ' inactivityTimeoutSeconds times out. The When filter turns
                                    ' only this token's cancellation into a TimeoutException.
                                    Try
                                        bytesRead = Await stream.ReadAsync(buffer, 0, buffer.Length, cts.Token)
                                    Catch ocEx As OperationCanceledException When cts.IsCancellationRequested
                                        Throw New TimeoutException("Download timed out due to inactivity")
                                    End Try
                                End Using
                                ' A read of zero bytes means the stream has ended.
                                If bytesRead = 0 Then Exit Do
                                Dim currentTime As DateTime = DateTime.Now
                                ' Despite its name, speed here holds the seconds elapsed since the
                                ' last progress update; the actual rate is computed below.
                                speed = (currentTime - lastReadTime).TotalSeconds
                                Await fileStream.WriteAsync(buffer, 0, bytesRead)
                                totalBytesRead += bytesRead
                                ' Progress is shown about once per second. For example, 2,000,000
                                ' bytes over 1.6 seconds gives 1,250,000 B/s, shown as "1.19
                                ' MB/s".
                                If speed >= 1 OrElse bytesRead = 0 Then
                                    Dim speedBytesPerSecond As Double = (totalBytesRead - lastBytesRead) / speed
                                    MyProgressUpdate(DisplayStatus, totalBytesRead, totalSizeBytes, speedBytesPerSecond)
                                    lastReadTime = currentTime
                                    lastBytesRead = totalBytesRead
                                End If
                                ' Check if the operation has exceeded the timeout
                                If currentTime - lastDisplayUpdate > TimeSpan.FromSeconds(inactivityTimeoutSeconds) Then
                                    ' Measures the gap since the previous chunk, including the
                                    ' file write, because the reference time is refreshed just
                                    ' below on every pass.
                                    Throw New TimeoutException("Download timed out due to inactivity")
                                End If
                                lastDisplayUpdate = currentTime
                            Loop
                        End Using
                    End Using
                End Using
                If StatusCreated Then NoStatus(DisplayStatus)
                Return ""
            Catch timeoutEx As TimeoutException
                If StatusCreated Then NoStatus(DisplayStatus)
                Return "Download timed out due to inactivity"
            Catch httpEx As HttpRequestException
                If StatusCreated Then NoStatus(DisplayStatus)
                Return $"HTTP Request Error: {httpEx.Message}"
            Catch ioEx As IOException
                If StatusCreated Then NoStatus(DisplayStatus)
                Return $"File I/O Error: {ioEx.Message}"
            Catch ex As Exception
                If StatusCreated Then NoStatus(DisplayStatus)
                Return $"Unexpected Error: {ex.Message}"
            End Try

        End Function

    End Class

    ''' <summary>
    ''' Awaits a fresh downloader; failures come back as a message string rather than as an
    ''' exception.
    ''' </summary>
    Public Async Function MyDownloadFileAsync(URL As String, LocalFile As String, Optional inactivityTimeoutSeconds As Integer = 15, Optional ESF As StatusForm = Nothing) As Task(Of String)
        Return Await (New MyAsyncDownloader).MyDownload(URL, LocalFile, inactivityTimeoutSeconds, ESF)
    End Function

End Module
