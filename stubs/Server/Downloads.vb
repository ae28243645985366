' Stand-in for the vendor's download folders: the remote-support program that DoQuickSupport fetches (host/client/{file}) and the parts updates that InvUtilForm lists and fetches (host/client/partsupdates.php and client/partsupdate/{file}), under the host names those routines name (given by scripts/server.sh).
Imports System.IO

Namespace StubServer

    ''' <summary>
    ''' Folders support/ (the files the remote-support download asks for, e.g. the zip that
    ''' DoQuickSupport names) and partsupdates/ (the parts update files on offer: Access databases,
    ''' or zips holding one).
    ''' </summary>
    Module Downloads
        Sub Register()
            Dim Support As String = HostFor("quick-support")
            If Support <> "" Then HttpHost.Add(Support, "/client/*", Function(R) DownloadFrom(Folder("support"), R.Rest))
            Dim Parts As String = HostFor("parts-updates")
            If Parts <> "" Then
                HttpHost.Add(Parts, "/client/partsupdates.php", AddressOf PartsUpdates)
                HttpHost.Add(Parts, "/client/partsupdate/*", Function(R) DownloadFrom(Folder("partsupdates"), R.Rest))
            End If
        End Sub

        ''' <summary>
        ''' Answers "START", the name of each parts update file, and "FINISH" (one per line).
        ''' </summary>
        Private Function PartsUpdates(R As StubRequest) As Object
            Dim Names = Directory.GetFiles(Folder("partsupdates")).Select(Function(F) Path.GetFileName(F)).OrderBy(Function(N) N, StringComparer.Ordinal)
            Return String.Join(vbLf, {"START"}.Concat(Names).Concat({"FINISH"}))
        End Function
    End Module

End Namespace
