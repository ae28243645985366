' Stand-in for the central remote bookings service (www.vendor.example and www.vendorsite.example/central/checkbookings.asp, www.remotebookings.example/central/bookingstatus.asp): lists the bookings and estimate requests that customers have made for a site, and keeps the status the site gives each.
Imports System.Globalization
Imports System.IO

Namespace StubServer

    ''' <summary>
    ''' Folder remotebookings/: one {BookingID}.txt per booking (a number), a record file with the
    ''' fields OrgID, SiteID, and any of the Columns below; StartDate / EndDate are yyyy-MM-dd and
    ''' StartTime / EndTime HH:mm, Estimate / IsPrivate / IsBusiness True or False. A booking without
    ''' Status is Waiting; bookingstatus.asp sets Status and StatusTime.
    ''' </summary>
    Module RemoteBookings
        ' Status must stand fifth from the end (the callers look for it there).
        Private ReadOnly Columns As String() = {"BookingID", "Estimate", "IsPrivate", "IsBusiness", "ClientCompany", "CompanyContact", "Gender",
            "FirstName", "WorkPhone", "HomePhone", "Mobile", "Email", "Address", "Suburb", "State", "PostCode", "Registration", "Make", "Model",
            "Year", "Type", "Service", "WorkDone", "StartDate", "StartTime", "EndDate", "EndTime", "Status", "StatusTime", "BookingSent", "OrgID", "SiteID"}

        Sub Register()
            For Each H In {"www.vendor.example", "www.vendorsite.example"}
                HttpHost.Add(H, "/central/checkbookings.asp", AddressOf Check)
            Next
            HttpHost.Add("www.remotebookings.example", "/central/bookingstatus.asp", AddressOf SetStatus)
        End Sub

        ''' <summary>
        ''' Fields OrgID, SiteID. Answers the header line of Columns and one line per booking of the
        ''' site, by number, values ";"-separated (CR LF between lines). Dates are shown as "05/03/24"
        ''' (the d/m/y that the booking window takes them in) and times as "2:30PM", BookingSent as
        ''' yyyy-MM-dd HH:mm.
        ''' </summary>
        Private Function Check(R As StubRequest) As Object
            Dim Lines As New List(Of String) From {String.Join(";", Columns)}
            For Each F In Directory.GetFiles(Folder("remotebookings"), "*.txt")
                Dim Id As Integer
                Dim Rec As StubRecord = ReadRecord(F)
                If Not Integer.TryParse(Path.GetFileNameWithoutExtension(F), Id) OrElse Rec.Field("OrgID") <> R.Field("OrgID") OrElse Rec.Field("SiteID") <> R.Field("SiteID") Then Continue For
                Lines.Add(String.Join(";", Columns.Select(Function(C) Value(C, Rec, Id, F).Replace(";", ",").Replace(vbCr, " ").Replace(vbLf, " "))))
            Next
            Return String.Join(vbCrLf, Lines.Take(1).Concat(Lines.Skip(1).OrderBy(Function(L) CInt(L.Split(";"c)(0)))))
        End Function

        Private Function Value(Column As String, Rec As StubRecord, Id As Integer, F As String) As String
            Select Case Column
                Case "BookingID" : Return CStr(Id)
                Case "Status" : Return If(Rec.Field("Status") = "", "Waiting", Rec.Field("Status"))
                Case "BookingSent" : Return If(Rec.Field("BookingSent") = "", File.GetLastWriteTime(F).ToString("yyyy-MM-dd HH:mm"), Rec.Field("BookingSent"))
                Case "StartDate", "EndDate" : Return If(Day(Rec.Field(Column))?.ToString("dd/MM/yy", CultureInfo.InvariantCulture), "")
                Case "StartTime", "EndTime" : Return If(Time(Rec.Field(Column))?.ToString("h:mmtt", CultureInfo.InvariantCulture), "")
                Case Else : Return Rec.Field(Column)
            End Select
        End Function

        ''' <summary>
        ''' Fields BookingID, Status (Accepted or Rejected), TimeStamp. Answers "OK", or an error for an unknown booking.
        ''' </summary>
        Private Function SetStatus(R As StubRequest) As Object
            Dim Id As Integer
            If Not Integer.TryParse(R.Field("BookingID"), Id) Then Return "Error: no booking ID given"
            If R.Field("Status") = "" Then Return "Error: no status given"
            Dim F As String = Path.Combine(Folder("remotebookings"), Id & ".txt")
            Dim Rec As StubRecord = ReadRecord(F)
            If Rec Is Nothing Then Return "Error: unknown booking " & Id
            If Rec.Field("BookingSent") = "" Then Rec.Fields("BookingSent") = File.GetLastWriteTime(F).ToString("yyyy-MM-dd HH:mm")
            Rec.Fields("Status") = R.Field("Status")
            Rec.Fields("StatusTime") = R.Field("TimeStamp")
            SaveRecord(F, Rec)
            Return "OK"
        End Function

        ''' <summary>
        ''' A yyyy-MM-dd date; Nothing when empty or not one.
        ''' </summary>
        Public Function Day(Text As String) As Date?
            Dim D As Date
            If Date.TryParseExact(Text, "yyyy-MM-dd", CultureInfo.InvariantCulture, DateTimeStyles.None, D) Then Return D
            Return Nothing
        End Function

        ''' <summary>
        ''' An HH:mm time of day (as a date on 1 January 0001); Nothing when empty or not one.
        ''' </summary>
        Public Function Time(Text As String) As Date?
            Dim D As Date
            If Date.TryParseExact(Text, {"HH:mm", "H:mm"}, CultureInfo.InvariantCulture, DateTimeStyles.None, D) Then Return Date.MinValue.Add(D.TimeOfDay)
            Return Nothing
        End Function
    End Module

End Namespace
