' Stand-in for the web sites and help pages that the program opens in a browser (the vendor's site and help, the online help pages, the vehicle visuals site): serves the files put under pages/{host}/.
Imports System.IO

Namespace StubServer

    ''' <summary>
    ''' Folder pages/: pages/{host}/{path}, e.g. pages/www.vendor.example/support.html; a folder
    ''' answers with its index.html. Answers whatever no endpoint of a service answers.
    ''' </summary>
    Module Pages
        Sub Register()
            HttpHost.Fallback = AddressOf Serve
        End Sub

        Private Function Serve(R As StubRequest) As Object
            Dim Parts As String() = Uri.UnescapeDataString(R.Path).Split("/"c).Where(Function(P) P <> "").ToArray
            If Parts.Any(Function(P) SafeName(P) = "") OrElse SafeName(R.Host) = "" Then Return Nothing
            Dim P0 As String = Path.Combine({Folder("pages"), R.Host}.Concat(Parts).ToArray)
            If Directory.Exists(P0) Then P0 = Path.Combine(P0, "index.html")
            Dim A As StubAnswer = StubAnswer.FromFile(P0)
            If A IsNot Nothing AndAlso {".php", ".asp", ".htm", ".html"}.Contains(Path.GetExtension(P0).ToLowerInvariant) Then A.ContentType = "text/html; charset=utf-8"
            Return A
        End Function
    End Module

End Namespace
