' Stand-in for the Single Touch Payroll service (www.vendorcloud.example/stp/send.php, check.php and log.php): records each pay event sent, reports its status, and lists the log of sends and checks.
Imports System.Globalization
Imports System.IO
Imports System.Text.RegularExpressions

Namespace StubServer

    ''' <summary>
    ''' Folder stp/: submissions/{id}.txt (one record per pay event, the event as its body), an
    ''' optional submissions/{id}.status ("{status}\t{message}", put there by a test or a user to
    ''' stand for the tax office's verdict), and log.tsv (one line per send or check).
    ''' Status integers are the program's STPStatus values: 0 outstanding, 1 failed, 2 pending,
    ''' 3 rejected, 4 partial, 5 warnings, 6 accepted.
    ''' </summary>
    Module Stp
        Private Const Accepted As Integer = 6
        Private ReadOnly StatusNames As String() = {"Outstanding", "Failed", "Pending", "Rejected", "Partial", "Warnings", "Accepted"}

        Sub Register()
            HttpHost.Add("www.vendorcloud.example", "/stp/send.php", AddressOf Send)
            HttpHost.Add("www.vendorcloud.example", "/stp/check.php", AddressOf Check)
            HttpHost.Add("www.vendorcloud.example", "/stp/log.php", AddressOf LogList)
        End Sub

        ''' <summary>
        ''' Fields DBName, PayrollID, Update, Test, Event. Answers "OK\t{submission id}" once recorded,
        ''' or "ERROR\t{message}".
        ''' </summary>
        Private Function Send(R As StubRequest) As Object
            Dim Miss As String = R.Missing("DBName", "PayrollID", "Update", "Test", "Event")
            If Miss <> "" Then Return "ERROR" & vbTab & "Missing field(s): " & Miss
            If Not Regex.IsMatch(R.Field("PayrollID"), "^[0-9]+$") Then Return "ERROR" & vbTab & "PayrollID is not a number: " & R.Field("PayrollID")
            Dim Id As String = NewId()
            Dim Fields = Pairs(R, "DBName", "PayrollID", "Update", "Test")
            Fields.Add(New KeyValuePair(Of String, String)("Received", DateTime.UtcNow.ToString("s")))
            Fields.Add(New KeyValuePair(Of String, String)("Caller", R.RemoteIP))
            Store.WriteRecord(Folder("stp", "submissions"), Id, Fields, R.Field("Event"))
            WriteLog(R, "Send", Id, 2, "Received" & If(IsYes(R.Field("Test")), " (test)", ""))
            Return "OK" & vbTab & Id
        End Function

        ''' <summary>
        ''' Fields DBName, PayrollID, SubmissionID. Answers "{status}\t{message}" for a submission
        ''' recorded for that database and payroll (an empty SubmissionID: its latest one), or
        ''' "ERROR\t{message}". A submission is accepted unless its .status file says otherwise.
        ''' </summary>
        Private Function Check(R As StubRequest) As Object
            Dim Miss As String = R.Missing("DBName", "PayrollID")
            If Miss <> "" Then Return "ERROR" & vbTab & "Missing field(s): " & Miss
            Dim Id As String = R.Field("SubmissionID")
            Dim Dir As String = Folder("stp", "submissions")
            If Id = "" Then
                ' Ids sort by time, so the last match is the latest submission for that payroll.
                Id = Directory.GetFiles(Dir, "*.txt").OrderBy(Function(F) F, StringComparer.Ordinal).Select(Function(F) Path.GetFileNameWithoutExtension(F)).
                    LastOrDefault(Function(F)
                                      Dim S As StubRecord = ReadRecord(Path.Combine(Dir, F & ".txt"))
                                      Return S.Field("DBName") = R.Field("DBName") And S.Field("PayrollID") = R.Field("PayrollID")
                                  End Function)
                If Id Is Nothing Then Return "ERROR" & vbTab & "No submission for payroll " & R.Field("PayrollID") & " of " & R.Field("DBName")
            End If
            Dim Rec As StubRecord = If(Regex.IsMatch(Id, "^[0-9-]+$"), ReadRecord(Path.Combine(Dir, Id & ".txt")), Nothing)
            If Rec Is Nothing Then Return "ERROR" & vbTab & "Unknown submission " & Id
            If Rec.Field("DBName") <> R.Field("DBName") Or Rec.Field("PayrollID") <> R.Field("PayrollID") Then
                Return "ERROR" & vbTab & "Submission " & Id & " is not for payroll " & R.Field("PayrollID") & " of " & R.Field("DBName")
            End If
            Dim Status As Integer = Accepted
            Dim Msg As String = StatusNames(Accepted) & If(IsYes(Rec.Field("Test")), " (test submission)", "") & If(IsYes(Rec.Field("Update")), ", update event", ", pay event")
            Dim Verdict As String = Path.Combine(Dir, Id & ".status")
            If File.Exists(Verdict) Then
                Dim V As String() = File.ReadAllText(Verdict).Trim.Split(CChar(vbTab))
                If Integer.TryParse(V(0), Status) AndAlso Status >= 0 AndAlso Status < StatusNames.Length Then
                    Msg = If(V.Length > 1, V(1), StatusNames(Status))
                Else
                    Return "ERROR" & vbTab & "Unreadable status for submission " & Id
                End If
            End If
            WriteLog(R, "Check", Id, Status, Msg)
            Return Status & vbTab & Msg
        End Function

        ''' <summary>
        ''' Fields MBOID, sd, ed (yyyy-MM-dd), tzd (the caller's hours from UTC). Answers "*" and then
        ''' one line per logged send or check whose local date lies from sd to ed, with the 15
        ''' tab-separated columns of the STP log grid and the time shown in the caller's time zone.
        ''' </summary>
        Private Function LogList(R As StubRequest) As Object
            Dim SD, ED As Date
            Dim Tzd As Double
            If R.Field("MBOID") = "" Then Return "No account (MBOID) given."
            If Not Date.TryParseExact(R.Field("sd"), "yyyy-MM-dd", CultureInfo.InvariantCulture, DateTimeStyles.None, SD) Or
               Not Date.TryParseExact(R.Field("ed"), "yyyy-MM-dd", CultureInfo.InvariantCulture, DateTimeStyles.None, ED) Then
                Return "Invalid date range: " & R.Field("sd") & " to " & R.Field("ed")
            End If
            If Not Double.TryParse(R.Field("tzd").Replace(",", "."), NumberStyles.Float, CultureInfo.InvariantCulture, Tzd) Then Tzd = 0
            Dim Rows As New List(Of String) From {"*"}
            Dim LogFile As String = Path.Combine(Folder("stp"), "log.tsv")
            If File.Exists(LogFile) Then
                For Each Line In File.ReadAllLines(LogFile)
                    Dim C As String() = Line.Split(CChar(vbTab))
                    Dim Utc As Date
                    If C.Length = 15 AndAlso Date.TryParseExact(C(1), "s", CultureInfo.InvariantCulture, DateTimeStyles.None, Utc) Then
                        Dim Local As Date = Utc.AddHours(Tzd)
                        If Local.Date >= SD And Local.Date <= ED Then
                            C(1) = Local.ToString("yyyy-MM-dd HH:mm:ss")
                            Rows.Add(String.Join(vbTab, C))
                        End If
                    End If
                Next
            End If
            Return String.Join(vbLf, Rows)
        End Function

        ''' <summary>
        ''' One log line: LogID, UTC time, Application, AppID, Computer, User, From, Role, Action,
        ''' Conversation ID, Message ID, Result, Code, Description, Details.
        ''' </summary>
        Private Sub WriteLog(R As StubRequest, Action As String, SubmissionID As String, Status As Integer, Description As String)
            Dim LogID As String = NewId()
            Store.AppendLine(Folder("stp"), "log.tsv", LogID, DateTime.UtcNow.ToString("s"), "STP", R.Field("DBName"), R.RemoteIP,
                             R.Field("PayrollID"), R.Field("DBName"), "Payer", Action, SubmissionID, LogID, StatusNames(Status), CStr(Status),
                             Description, "Payroll " & R.Field("PayrollID") & If(IsYes(R.Field("Update")), ", update", "") & If(IsYes(R.Field("Test")), ", test", ""))
        End Sub

        Private Function IsYes(V As String) As Boolean
            Return {"1", "-1", "true", "yes"}.Contains(V.Trim.ToLowerInvariant)
        End Function
    End Module

End Namespace
