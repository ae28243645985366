' Stand-in for the vendor's client service (www.vendor.example/client/ping.asp and client/sitecomms.asp): records each program's ping and reports the communications that the vendor has sent to a site's customers.
Imports System.IO

Namespace StubServer

    ''' <summary>
    ''' Folder vendor/: pings.tsv (one line per ping) and sitecomms/{OrgID}-{SiteID}.txt (one line per
    ''' communication sent, tab-separated: date sent (yyyy-MM-dd), type, client, salutation, home
    ''' phone, work phone, make, model, registration, loyalty points, next service date, next service
    ''' type, RSA to date, sale date; the later dates yyyy-MM-dd or empty).
    ''' </summary>
    Module VendorClient
        Sub Register()
            HttpHost.Add("www.vendor.example", "/client/ping.asp", AddressOf Ping)
            HttpHost.Add("www.vendor.example", "/client/sitecomms.asp", AddressOf SiteComms)
        End Sub

        ''' <summary>
        ''' Fields ServerRemoteID, ClientName, ClientVersion, OS. Answers "OK".
        ''' </summary>
        Private Function Ping(R As StubRequest) As Object
            Store.AppendLine(Folder("vendor"), "pings.tsv", DateTime.UtcNow.ToString("s"), R.RemoteIP, R.Field("ServerRemoteID"), R.Field("ClientName"), R.Field("ClientVersion"), R.Field("OS"))
            Return "OK"
        End Function

        ''' <summary>
        ''' Fields OrgID, SiteID, SD, ED (yyyymmdd). Answers "START", one line per communication
        ''' sent from SD to ED (its 13 columns after the date, ";"-separated, dates as yyyymmdd), and
        ''' "FINISH" (CR LF between lines); or an error text.
        ''' </summary>
        Private Function SiteComms(R As StubRequest) As Object
            Dim SD, ED As Integer
            If SiteKey(R) = "" Then Return "No valid site was given."
            If Not Integer.TryParse(R.Field("SD"), SD) Or Not Integer.TryParse(R.Field("ED"), ED) Then Return "No valid date range was given."
            Dim Lines As New List(Of String) From {"START"}
            For Each C In ReadTable(Path.Combine(Folder("vendor", "sitecomms"), SiteKey(R) & ".txt"))
                Dim Sent As Integer = DayNumber(C(0))
                If Sent < SD Or Sent > ED Then Continue For
                Dim Cols = C.Skip(1).Concat(Enumerable.Repeat("", 13)).Take(13).ToArray
                For Each i In {9, 11, 12}
                    If Cols(i) <> "" Then Cols(i) = CStr(DayNumber(Cols(i)))
                Next
                Lines.Add(String.Join(";", Cols.Select(Function(V) V.Replace(";", ","))))
            Next
            Lines.Add("FINISH")
            Return String.Join(vbCrLf, Lines)
        End Function

        ''' <summary>
        ''' A yyyy-MM-dd date as yyyymmdd (0 when not a date).
        ''' </summary>
        Private Function DayNumber(Text As String) As Integer
            Dim D As Date? = RemoteBookings.Day(Text)
            Return If(D Is Nothing, 0, D.Value.Year * 10000 + D.Value.Month * 100 + D.Value.Day)
        End Function
    End Module

End Namespace
