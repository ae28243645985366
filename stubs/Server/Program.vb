' Stand-in for the outside servers that the program reaches by host name: starts the HTTPS listener with every service's endpoints and the SMTP listener.
Imports System.IO

Namespace StubServer

    ''' <summary>
    ''' Usage: StubServer.exe [--data folder] [--pfx certificate.pfx] [--https-port 443] [--smtp-port 587].
    ''' Everything the stand-ins keep lives under the data folder, one subfolder per service.
    ''' </summary>
    Module Program
        Public DataRoot As String = "/var/lib/automation-stubs"

        Sub Main(args As String())
            Dim Pfx As String = ""
            Dim HttpsPort As Integer = 443
            Dim SmtpPort As Integer = 587
            For i = 0 To args.Length - 2
                Select Case args(i)
                    Case "--data" : DataRoot = args(i + 1)
                    Case "--pfx" : Pfx = args(i + 1)
                    Case "--https-port" : HttpsPort = CInt(args(i + 1))
                    Case "--smtp-port" : SmtpPort = CInt(args(i + 1))
                End Select
            Next
            If Pfx = "" Then Pfx = Path.Combine(DataRoot, "certs", "server.pfx")

            ' Each service adds its own endpoints.
            Gateway.Register()
            Licence.Register()
            DBList.Register()
            Sms.Register()
            Notify.Register()
            Stp.Register()

            Smtp.Start(SmtpPort, Pfx)
            HttpHost.Run(HttpsPort)
        End Sub

        Public Sub Log(what As String)
            Console.WriteLine(DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & what)
        End Sub
    End Module

End Namespace
