' Stand-in for the mail servers the program sends through (the site's server of INI [Config] MailServer/SMTPPort, and relay.example:587): an SMTP listener with STARTTLS (TLS 1.0 and up) and AUTH LOGIN/PLAIN that stores each message, attachments included, as one .eml file in the folder mail/.
Imports System.IO
Imports System.Net
Imports System.Net.Security
Imports System.Net.Sockets
Imports System.Security.Authentication
Imports System.Security.Cryptography.X509Certificates
Imports System.Text
Imports System.Threading

Namespace StubServer

    Module Smtp
        Private Cert As X509Certificate2

        Public Sub Start(Port As Integer, PfxFile As String)
            Cert = New X509Certificate2(PfxFile, "")
            Dim L As New TcpListener(IPAddress.Any, Port)
            L.Start()
            Log("smtp listening on port " & Port)
            Dim T As New Thread(Sub()
                                    Do
                                        Dim C As TcpClient = L.AcceptTcpClient()
                                        ThreadPool.QueueUserWorkItem(Sub() Session(C))
                                    Loop
                                End Sub)
            T.IsBackground = True
            T.Start()
        End Sub

        ''' <summary>
        ''' Reads lines (without their CR LF) as bytes from a stream, buffered.
        ''' </summary>
        Private Class LineReader
            Private ReadOnly S As Stream
            Private ReadOnly Buf(16383) As Byte
            Private Pos As Integer, Count As Integer

            Sub New(From As Stream)
                S = From
            End Sub

            Function ReadLine() As Byte()
                Dim Line As New MemoryStream
                Do
                    If Pos >= Count Then
                        Count = S.Read(Buf, 0, Buf.Length)
                        Pos = 0
                        If Count <= 0 Then Return If(Line.Length > 0, Line.ToArray, Nothing)
                    End If
                    Dim B As Byte = Buf(Pos)
                    Pos += 1
                    If B = 10 Then
                        Dim A As Byte() = Line.ToArray
                        If A.Length > 0 AndAlso A(A.Length - 1) = 13 Then Array.Resize(A, A.Length - 1)
                        Return A
                    End If
                    Line.WriteByte(B)
                Loop
            End Function
        End Class

        Private Sub Session(Client As TcpClient)
            Dim S As Stream = Client.GetStream
            Dim Rd As New LineReader(S)
            Dim Tls As Boolean = False
            Dim User As String = ""
            Dim MailFrom As String = ""
            Dim Rcpt As New List(Of String)
            Dim Peer As String = Client.Client.RemoteEndPoint.ToString
            Dim Reply = Sub(Text As String)
                            Dim B As Byte() = Encoding.ASCII.GetBytes(Text & vbCrLf)
                            S.Write(B, 0, B.Length)
                            S.Flush()
                        End Sub
            Dim ReadText = Function() As String
                               Dim B As Byte() = Rd.ReadLine
                               Return If(B Is Nothing, Nothing, Encoding.ASCII.GetString(B))
                           End Function
            Try
                Reply("220 " & Dns.GetHostName & " ESMTP stand-in")
                Do
                    Dim Line As String = ReadText()
                    If Line Is Nothing Then Exit Do
                    Dim Words As String() = Line.Split(" "c)
                    Select Case Words(0).ToUpperInvariant
                        Case "EHLO"
                            Reply("250-" & Dns.GetHostName)
                            If Not Tls Then Reply("250-STARTTLS")
                            Reply("250-AUTH LOGIN PLAIN")
                            Reply("250 8BITMIME")
                        Case "HELO"
                            Reply("250 " & Dns.GetHostName)
                        Case "STARTTLS"
                            If Tls Then
                                Reply("503 5.5.1 TLS already active")
                            Else
                                Reply("220 2.0.0 Ready to start TLS")
                                Dim Ssl As New SslStream(S, False)
                                Ssl.AuthenticateAsServer(Cert, False, SslProtocols.Tls Or SslProtocols.Tls11 Or SslProtocols.Tls12, False)
                                S = Ssl
                                Rd = New LineReader(S)
                                Tls = True
                                User = "" : MailFrom = "" : Rcpt.Clear()
                            End If
                        Case "AUTH"
                            Dim Mech As String = If(Words.Length > 1, Words(1).ToUpperInvariant, "")
                            Dim Name As String = Nothing
                            Try
                                If Mech = "LOGIN" Then
                                    Dim U As String = If(Words.Length > 2, Words(2), Nothing)
                                    If U Is Nothing Then Reply("334 VXNlcm5hbWU6") : U = ReadText()
                                    Reply("334 UGFzc3dvcmQ6")
                                    Dim P As String = ReadText()
                                    Name = Encoding.UTF8.GetString(Convert.FromBase64String(U))
                                    ' Any user name and password are accepted here, unlike a real
                                    ' mail server, which checks them: the password is decoded only
                                    ' so that text that is not Base64 gets the 501 answer, and is
                                    ' never compared with anything.
                                    Convert.FromBase64String(P)
                                ElseIf Mech = "PLAIN" Then
                                    Dim P As String = If(Words.Length > 2, Words(2), Nothing)
                                    If P Is Nothing Then Reply("334 ") : P = ReadText()
                                    Dim Parts As String() = Encoding.UTF8.GetString(Convert.FromBase64String(P)).Split(ChrW(0))
                                    ' Any three NUL-separated parts pass, whatever the password
                                    ' part holds, where a real server would answer 535 for
                                    ' credentials it does not know.
                                    If Parts.Length = 3 Then Name = Parts(1)
                                End If
                            Catch ex As FormatException
                                Name = Nothing
                            End Try
                            If Mech <> "LOGIN" And Mech <> "PLAIN" Then
                                Reply("504 5.5.4 Unrecognized authentication type")
                            ElseIf Name Is Nothing Then
                                Reply("501 5.5.2 Cannot decode the credentials")
                            Else
                                User = Name
                                Reply("235 2.7.0 Authentication successful")
                            End If
                        Case "MAIL"
                            MailFrom = Address(Line)
                            Rcpt.Clear()
                            Reply("250 2.1.0 Ok")
                        Case "RCPT"
                            If MailFrom = "" Then
                                Reply("503 5.5.1 MAIL first")
                            Else
                                Rcpt.Add(Address(Line))
                                Reply("250 2.1.5 Ok")
                            End If
                        Case "DATA"
                            If Rcpt.Count = 0 Then
                                Reply("503 5.5.1 RCPT first")
                            Else
                                Reply("354 End data with <CR><LF>.<CR><LF>")
                                Dim Msg As New MemoryStream
                                Do
                                    Dim B As Byte() = Rd.ReadLine
                                    ' When the connection ends before the lone dot, the text
                                    ' received so far is still stored and answered 250, where a
                                    ' real server discards a message whose end it never saw.
                                    If B Is Nothing Then Exit Do
                                    If B.Length = 1 AndAlso B(0) = 46 Then Exit Do
                                    ' A leading dot was doubled by the sender.
                                    If B.Length > 1 AndAlso B(0) = 46 Then Msg.Write(B, 1, B.Length - 1) Else Msg.Write(B, 0, B.Length)
                                    Msg.Write({13, 10}, 0, 2)
                                Loop
                                Dim Id As String = Save(MailFrom, Rcpt, User, Tls, Peer, Msg.ToArray)
                                Reply("250 2.0.0 Ok: queued as " & Id)
                                MailFrom = "" : Rcpt.Clear()
                            End If
                        Case "RSET"
                            MailFrom = "" : Rcpt.Clear()
                            Reply("250 2.0.0 Ok")
                        Case "NOOP"
                            Reply("250 2.0.0 Ok")
                        Case "QUIT"
                            Reply("221 2.0.0 Bye")
                            Exit Do
                        Case Else
                            Reply("502 5.5.2 Command not recognized")
                    End Select
                Loop
            Catch ex As Exception
                Log("smtp " & Peer & ": " & ex.Message)
            Finally
                S.Dispose()
                Client.Close()
            End Try
        End Sub

        ''' <summary>
        ''' The address inside the angle brackets of a MAIL FROM or RCPT TO line.
        ''' </summary>
        Private Function Address(Line As String) As String
            Dim A As Integer = Line.IndexOf("<"c), B As Integer = Line.IndexOf(">"c)
            If A >= 0 And B > A Then Return Line.Substring(A + 1, B - A - 1)
            Return Line.Substring(Line.IndexOf(":"c) + 1).Trim
        End Function

        ''' <summary>
        ''' Writes mail/{id}.eml: the envelope as X-Stub- header lines, then the message as received.
        ''' </summary>
        Private Function Save(MailFrom As String, Rcpt As List(Of String), User As String, Tls As Boolean, Peer As String, Message As Byte()) As String
            Dim Id As String = NewId()
            Dim Head As String = "X-Stub-Envelope-From: " & MailFrom & vbCrLf &
                                 "X-Stub-Envelope-To: " & String.Join(", ", Rcpt) & vbCrLf &
                                 "X-Stub-Auth-User: " & User & vbCrLf &
                                 "X-Stub-TLS: " & If(Tls, "yes", "no") & vbCrLf &
                                 "X-Stub-Peer: " & Peer & vbCrLf
            Using F As New FileStream(Path.Combine(Folder("mail"), Id & ".eml"), FileMode.CreateNew)
                Dim H As Byte() = Encoding.UTF8.GetBytes(Head)
                F.Write(H, 0, H.Length)
                F.Write(Message, 0, Message.Length)
            End Using
            Log("smtp stored " & Id & ".eml from " & MailFrom & " to " & String.Join(", ", Rcpt))
            Return Id
        End Function
    End Module

End Namespace
