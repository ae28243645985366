' Stand-in for the outside servers that the program reaches by host name: starts the HTTPS listener with every service's endpoints and the SMTP listener.
Imports System.IO

Namespace StubServer

    ''' <summary>
    ''' Usage: StubServer.exe [--data folder] [--pfx certificate.pfx] [--https-port 443] [--http-port 80]
    ''' [--smtp-port 587] [--program Automation.exe] [--host role=name ...]. Everything the stand-ins keep
    ''' lives under the data folder, one subfolder per service. --program names the program whose version
    ''' counts as released; --host gives the host name of a service that the code names outside .example
    ''' (roles quick-support and parts-updates).
    ''' </summary>
    Module Program
        Public DataRoot As String = "/var/lib/automation-stubs"
        Private ReadOnly Hosts As New Dictionary(Of String, String)

        Sub Main(args As String())
            Dim Pfx As String = ""
            Dim HttpsPort As Integer = 443
            Dim SmtpPort As Integer = 587
            Dim HttpPort As Integer = 80
            For i = 0 To args.Length - 2
                Select Case args(i)
                    Case "--data" : DataRoot = args(i + 1)
                    Case "--pfx" : Pfx = args(i + 1)
                    Case "--https-port" : HttpsPort = CInt(args(i + 1))
                    Case "--smtp-port" : SmtpPort = CInt(args(i + 1))
                    Case "--http-port" : HttpPort = CInt(args(i + 1))
                    Case "--program" : VendorCloud.ProgramFile = args(i + 1)
                    Case "--host"
                        Dim Cut As Integer = args(i + 1).IndexOf("="c)
                        If Cut > 0 Then Hosts(args(i + 1).Substring(0, Cut)) = args(i + 1).Substring(Cut + 1).ToLowerInvariant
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
            VendorCloud.Register()
            OnlineUtility.Register()
            SiteMessages.Register()
            SupplierInvoices.Register()
            RemoteBookings.Register()
            EnhancedEmail.Register()
            SiteLink.Register()
            VendorClient.Register()
            MyACUpload.Register()
            JobFiles.Register()
            SiteStore.Register()
            BackupCloud.Register()
            VehicleVisuals.Register()
            Downloads.Register()
            PartsPortal.Register()
            EzyParts.Register()
            Addressify.Register()
            Pages.Register()

            Smtp.Start(SmtpPort, Pfx)
            HttpHost.Run(HttpsPort, HttpPort)
        End Sub

        ''' <summary>
        ''' The host name given for a role with --host ("" when none was given).
        ''' </summary>
        Public Function HostFor(Role As String) As String
            Dim H As String = ""
            Return If(Hosts.TryGetValue(Role, H), H, "")
        End Function

        Public Sub Log(what As String)
            Console.WriteLine(DateTime.Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & what)
        End Sub
    End Module

End Namespace
