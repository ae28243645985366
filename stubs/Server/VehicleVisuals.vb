' Stand-in for the vehicle visuals animation service (au.vehiclevisuals.com) and the vendor's relay to it (cloud.vendor.example/vv/catalog.php, www.vendorcloud.example/vv/link.php): lists the animation catalogue kept in its folder, makes a customer link to an animation, and shows the animation pages.
Imports System.IO

Namespace StubServer

    ''' <summary>
    ''' Folder vehiclevisuals/: catalog.txt (one animation or group per line, tab-separated: V1, V2,
    ''' V3 (a group and its subgroups: 0 where not used), title, keywords, description),
    ''' animations/{part ID}.* (the animation file shown on its page) and links/{code}.txt (one record
    ''' per customer link made: PartID, APIKey, Made).
    ''' </summary>
    Module VehicleVisuals
        Private Const Site As String = "https://au.vehiclevisuals.com"

        Sub Register()
            HttpHost.Add("cloud.vendor.example", "/vv/catalog.php", AddressOf Catalog)
            HttpHost.Add("www.vendorcloud.example", "/vv/link.php", AddressOf Link)
            HttpHost.Add("au.vehiclevisuals.com", "/api/animation_link/view/interactive_animation.php", Function(R) If(R.Field("api_key") = "", WebPage.Page("Animation", "<p>No API key was given.</p>", 403), Show(R.Field("part_id"))))
            HttpHost.Add("au.vehiclevisuals.com", "/animation.php", AddressOf ShowLink)
            HttpHost.Add("au.vehiclevisuals.com", "/animations/*", Function(R) DownloadFrom(Folder("vehiclevisuals", "animations"), R.Rest))
        End Sub

        ''' <summary>
        ''' The catalogue rows as numbers and texts, groups before their subgroups.
        ''' </summary>
        Private Function Rows() As List(Of String())
            Return ReadTable(Path.Combine(Folder("vehiclevisuals"), "catalog.txt")).Where(Function(C) C.Length >= 4).
                Select(Function(C) C.Concat({"", ""}).Take(6).ToArray).
                OrderBy(Function(C) Val(C(0))).ThenBy(Function(C) Val(C(1))).ThenBy(Function(C) Val(C(2))).ToList
        End Function

        ''' <summary>
        ''' The part ID of a catalogue row: V3, else V2, else V1 (as VVForm picks it).
        ''' </summary>
        Private Function PartID(C As String()) As String
            Return If(Val(C(2)) > 0, C(2), If(Val(C(1)) > 0, C(1), C(0)))
        End Function

        ''' <summary>
        ''' Fields APIKey, Site. Answers "ok|" and each catalogue row as V1 MID V2 MID V3 MID title
        ''' MID keywords MID description END; or an error text.
        ''' </summary>
        Private Function Catalog(R As StubRequest) As Object
            Dim Refusal As String = Refused(R)
            If Refusal <> "" Then Return Refusal
            Return "ok|" & String.Concat(Rows.Select(Function(C) String.Join(MidSep, C) & EndSep))
        End Function

        ''' <summary>
        ''' Fields APIKey, Site, VVID (a part ID of the catalogue). Answers "ok|" and a new link for
        ''' the customer to that animation; or an error text.
        ''' </summary>
        Private Function Link(R As StubRequest) As Object
            Dim Refusal As String = Refused(R)
            If Refusal <> "" Then Return Refusal
            If Not Rows.Any(Function(C) PartID(C) = R.Field("VVID")) Then Return "error: no animation " & R.Field("VVID")
            Dim Code As Integer = NextNumber(Folder("vehiclevisuals", "links"))
            Store.WriteRecord(Folder("vehiclevisuals", "links"), CStr(Code), {New KeyValuePair(Of String, String)("PartID", R.Field("VVID")),
                New KeyValuePair(Of String, String)("APIKey", R.Field("APIKey")), New KeyValuePair(Of String, String)("Made", DateTime.UtcNow.ToString("s"))})
            Return "ok|" & Site & "/animation.php?id=" & Code
        End Function

        Private Function Refused(R As StubRequest) As String
            If R.Field("APIKey") = "" Then Return "error: no API key given"
            If R.Field("Site").TrimEnd("/"c) <> Site Then Return "error: unknown site " & R.Field("Site")
            Return ""
        End Function

        ''' <summary>
        ''' The page a customer link opens (field id).
        ''' </summary>
        Private Function ShowLink(R As StubRequest) As Object
            Dim Rec As StubRecord = If(IsID(R.Field("id")), ReadRecord(Path.Combine(Folder("vehiclevisuals", "links"), R.Field("id") & ".txt")), Nothing)
            Return If(Rec Is Nothing, WebPage.Page("Animation", "<p>This link is not known.</p>", 404), Show(Rec.Field("PartID")))
        End Function

        ''' <summary>
        ''' The page of an animation: its title, description and the animation file when there is one.
        ''' </summary>
        Private Function Show(Part As String) As StubAnswer
            Dim C As String() = Rows.FirstOrDefault(Function(Row) PartID(Row) = Part)
            If C Is Nothing Then Return WebPage.Page("Animation", "<p>No animation " & Enc(Part) & ".</p>", 404)
            Dim Anim As String = If(SafeName(Part) = "", Nothing, Directory.GetFiles(Folder("vehiclevisuals", "animations"), Part & ".*").FirstOrDefault)
            Return WebPage.Page(C(3), "<p>" & Enc(C(5)) & "</p>" &
                If(Anim Is Nothing, "", "<p><video src=""/animations/" & Uri.EscapeDataString(Path.GetFileName(Anim)) & """ controls autoplay></video></p>"))
        End Function
    End Module

End Namespace
