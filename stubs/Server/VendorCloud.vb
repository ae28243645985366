' Stand-in for the vendor's cloud service (cloud.vendor.example/databases/versioncheck4.php, automation/ and the module requests ojcr.php and myacr.php): names the newest program version it holds, serves the update files, and records each module request without turning any module on.
Imports System.IO
Imports System.Reflection
Imports System.Text.RegularExpressions

Namespace StubServer

    ''' <summary>
    ''' Folder cloud/: automation/{version}.zip (the updates on offer, e.g. 1.2.3.zip, each holding
    ''' patch.exe), versionchecks.tsv (one line per check) and requests.tsv (one line per module request).
    ''' </summary>
    Module VendorCloud
        ''' <summary>
        ''' The program whose version counts as released (--program; scripts/server.sh names the built Automation.exe).
        ''' </summary>
        Public ProgramFile As String = ""

        Sub Register()
            HttpHost.Add("cloud.vendor.example", "/databases/versioncheck4.php", AddressOf VersionCheck)
            HttpHost.Add("cloud.vendor.example", "/automation/*", Function(R) DownloadFrom(Folder("cloud", "automation"), R.Rest))
            HttpHost.Add("cloud.vendor.example", "/databases/ojcr.php", Function(R) ModuleRequest(R, "online modules"))
            HttpHost.Add("cloud.vendor.example", "/databases/myacr.php", Function(R) ModuleRequest(R, "MyAutoConnect"))
        End Sub

        ''' <summary>
        ''' Field DBName. Answers "*", "SUCCESS", the newest version (major.minor.build) among the
        ''' program's own and the updates in automation/; or "*", "FAILURE", reason (one per line).
        ''' </summary>
        Private Function VersionCheck(R As StubRequest) As Object
            Dim Versions As New List(Of Version)
            If File.Exists(ProgramFile) Then Versions.Add(AssemblyName.GetAssemblyName(ProgramFile).Version)
            For Each F In Directory.GetFiles(Folder("cloud", "automation"), "*.zip")
                Dim V As Version = Nothing
                If Regex.IsMatch(Path.GetFileNameWithoutExtension(F), "^\d+\.\d+\.\d+$") AndAlso Version.TryParse(Path.GetFileNameWithoutExtension(F), V) Then Versions.Add(V)
            Next
            Dim Latest As Version = Versions.Select(Function(V) New Version(V.Major, V.Minor, Math.Max(V.Build, 0))).DefaultIfEmpty(Nothing).Max
            Store.AppendLine(Folder("cloud"), "versionchecks.tsv", DateTime.UtcNow.ToString("s"), R.RemoteIP, R.Field("DBName"), If(Latest?.ToString, "unknown"))
            If Latest Is Nothing Then Return "*" & vbLf & "FAILURE" & vbLf & "No release is known (the program " & ProgramFile & " is not there)."
            Return "*" & vbLf & "SUCCESS" & vbLf & Latest.ToString(3)
        End Function

        ''' <summary>
        ''' Field DBID: a database asks for access to a module. The request is recorded for the
        ''' vendor to consider and answered "OK"; nothing is granted here.
        ''' </summary>
        Private Function ModuleRequest(R As StubRequest, What As String) As Object
            If Not Regex.IsMatch(R.Field("DBID"), "^[0-9]+$") Then Return "No database ID was given."
            Store.AppendLine(Folder("cloud"), "requests.tsv", DateTime.UtcNow.ToString("s"), R.RemoteIP, R.Field("DBID"), What, "requested")
            Return "OK"
        End Function
    End Module

End Namespace
