' Builds the single-row report data behind three job printouts: a booking sheet, a work order and
' a job card. The booking sheet and work order each load the job joined to its client and vehicle
' with MySQLQuickQuery, then call InitReport for their report name and fetch its table with
' GetReportDataTable. They fill one new row, add it, and only then call UpdateReportDatabases
' followed by ShowReport. BoolYesNo turns flags into Yes/No text, and GRTBStandardFont rewrites
' rich text into one font family at size 9 before it is turned into HTML. The job card entry point
' checks a printed flag on the job, asks before reprinting, chooses a layout from the configured
' format and then marks the job as printed.
Imports Stimulsoft.Base.Chart.Geom
Imports Stimulsoft.Report
Imports Stimulsoft.Report.Components
Imports TenTec.Windows.iGridLib
Imports Automation.ModEnumerations

Partial Module ReportModule

    ''' <summary>
    ''' Fills the "66_Booking" row for one job. PrintOnly and FirstPageOnly pass through to
    ''' ShowReport, ShowStatus goes to InitReport, and setting IncludeWorkDone to False leaves
    ''' WorkToBeDone unset.
    ''' </summary>
    Public Sub DoBookingSheet( _
    ByVal JobID As Integer, _
    Optional ByVal PrintOnly As Boolean = False, _
    Optional ByVal Attachments As Boolean = False, _
    Optional ByVal ShowStatus As Boolean = True, _
    Optional ByVal IncludeWorkDone As Boolean = True, _
    Optional ByVal FirstPageOnly As Boolean = False)

        Dim JobDT As DataTable = Nothing
        Dim JIDT As DataTable = Nothing

        CurrentReportTitle = "Booking sheet"

        ' The vehicle and client joins put every column this sheet reads on one row. If the query
        ' fails the user is told and no report is initialised.
        If Not MySQLQuickQuery("Select * from (Jobs LEFT JOIN Vehicles ON Jobs.VehicleID = Vehicles.VehicleID)" & _
        " LEFT JOIN Clients ON Jobs.ClientID = Clients.ClientID WHERE JobID = " & JobID, JobDT, False) Then
            MyMsgBox("Unable to load job from database.", "Automation", False, "")

            Exit Sub
        End If

        Dim JobDR As DataRow = JobDT.Rows(0)

        ' InitReport runs before GetReportDataTable fetches the table under the same report name.
        ' If it fails the sub returns before any row is built.
        If Not InitReport({"66_Booking"}, False, ShowStatus, "", "") Then Exit Sub

        Dim RTDT As DataTable = GetReportDataTable("66_Booking")

        Dim RTDR As DataRow = RTDT.NewRow()

        ' A job of type "Booking" with ID 123 is labelled "Booking 123". Any other type is
        ' labelled "Job 123".
        If JobDR("JobType") = "Booking" Then
            RTDR("BookingNumber") = "Booking " & JobDR("JobID")
        Else
            RTDR("BookingNumber") = "Job " & JobDR("JobID")
        End If

        ' Salesperson is filled only when HavePrintoutSASP returns True; otherwise that column
        ' stays unset.
        If HavePrintoutSASP() Then RTDR("Salesperson") = JobDR("Salesperson")

        ' Appending "" makes sure a String is stored even when the helper returns Nothing.
        RTDR("ClientDetails") = GetClientDetails(JobDR, True, False, 50, False, False) & ""
        RTDR("ContactDetails") = GetClientContactDetails(JobDR, 30, True) & ""
        RTDR("MediaRec") = GetBoolean(JobDR("MediaRec"))
        RTDR("MediaTV") = GetBoolean(JobDR("MediaTV"))
        RTDR("MediaRadio") = GetBoolean(JobDR("MediaRadio"))
        RTDR("MediaYellow") = GetBoolean(JobDR("MediaYellow"))
        RTDR("MediaNewspaper") = GetBoolean(JobDR("MediaNewspaper"))
        RTDR("MediaInternet") = GetBoolean(JobDR("MediaInternet"))
        RTDR("MediaGoogle") = GetBoolean(JobDR("MediaGoogle"))
        RTDR("MediaFacebook") = GetBoolean(JobDR("MediaFacebook"))
        RTDR("MediaTwitter") = GetBoolean(JobDR("MediaTwitter"))
        RTDR("MediaPassing") = GetBoolean(JobDR("MediaPassing"))
        RTDR("MediaDirect") = GetBoolean(JobDR("MediaDirect"))
        ' MediaOther is free text, so it is concatenated onto "" instead of going through
        ' GetBoolean, which turns a NULL column into an empty string.
        RTDR("MediaOther") = "" & JobDR("MediaOther")
        RTDR("IsCharge") = GetBoolean(JobDR("ChargeAccount"))


        Dim Part As String = ""
        Dim Part2 As String = ""
        ' Booking
        AddToString(GetDateStringFromMyDate(JobDR("StartDate")) & "  " & GetTimeStringFromMyTime(JobDR("StartTime")), Part, "Start: ", 0, True, 0, 0, 0)
        AddToString(GetDateStringFromMyDate(JobDR("EndDate")) & "  " & GetTimeStringFromMyTime(JobDR("EndTime")), Part, "Finish: ", 0, True, 0, 0, 0)

        RTDR("Availability") = Part

        ' Vehicle and service fields are filled only when the job has a vehicle. A job without one
        ' leaves them unset.
        If Not IsDBNull(JobDR("VehicleID")) Then

            ' Vehicle
            If glob.GlobModule.BookingSheetFormat = "Type 2" Then
                Part = ""
                AddToString(JobDR("Registration"), Part, "Registration: ", 0, True, 0, 30, 0)
                RTDR("VehicleDetails1") = Part

                Part = ""
                AddToString(JobDR("Make"), Part, "Make: ", 0, True, 0, 30, 0)
                RTDR("VehicleDetails2") = Part

                Part = ""
                AddToString(JobDR("Model"), Part, "Model: ", 0, True, 0, 30, 0)
                RTDR("VehicleDetails3") = Part
            Else
                Part = ""
                AddToString(JobDR("Registration"), Part, "Registration: ", 0, True, 0, 30, 0)
                AddToString(JobDR("Odometer"), Part, "Odometer: ", 0, True, 0, 30, 0)
                AddToString(GetMakeModel(JobDR), Part, "Make/Model: ", 0, True, 0, 30, 0)
                AddToString(JobDR("Series"), Part, "Series: ", 0, True, 0, 30, 0)

                ' second column
                Part2 = ""
                ' Year and Month are built in Part2 and then appended to Part as a single
                ' unlabelled entry. Type and Colour below are handled the same way.
                AddToString(JobDR("Year"), Part2, "Year: ", 0, True, 0, 12, 0)
                AddToString(JobDR("Month"), Part2, "Month: ", 3, False, 0, 12, 0)
                AddToString(Part2, Part, "", 0, True, 0, 0, 0)

                ' second column
                Part2 = ""
                AddToString(JobDR("Type"), Part2, "Type: ", 0, True, 0, 12, 0)
                AddToString(JobDR("Colour"), Part2, "Colour: ", 3, False, 0, 12, 0)
                AddToString(Part2, Part, "", 0, True, 0, 0, 0)

                AddToString(JobDR("FuelType"), Part, "Fuel Type: ", 0, True, 0, 30, 0)


                AddToString(JobDR("Driver"), Part, "Driver: ", 0, True, 0, 30, 0)
                AddToString(JobDR("DriverContact"), Part, "Driver contact: ", 0, True, 0, 30, 0)
                RTDR("VehicleDetails1") = Part

                Part = ""
                AddToString(UCase(JobDR("VINNumber")), Part, "VIN No.: ", 0, True, 0, 30, 0)
                AddToString(UCase(JobDR("EngineNumber")), Part, "Eng. No.: ", 0, True, 0, 30, 0)
                AddToString(JobDR("EngineCap"), Part, "Eng. Cap.: ", 0, True, 0, 30, 0)
                AddToString(JobDR("SeatingCap"), Part, "Seat. Cap.: ", 0, True, 0, 30, 0)
                AddToString(JobDR("TyreSizes"), Part, "Tyre Size: ", 0, True, 0, 30, 0)
                AddToString(JobDR("GMV"), Part, "GMV: ", 0, True, 0, 30, 0)
                AddToString(JobDR("Doors"), Part, "Doors: ", 0, True, 0, 30, 0)
                ' A RegoCheckDate of zero or less is skipped, so no "Rego check" entry appears for
                ' it.
                If JobDR("RegoCheckDate") > 0 Then
                    AddToString(GetDateStringFromMyDate(JobDR("RegoCheckDate")), Part, "Rego check: ", 0, True, 0, 30, 0)
                End If
                RTDR("VehicleDetails2") = Part

                Part = ""
                AddToString(JobDR("IgnitionKey"), Part, "Ref.: ", 0, True, 0, 30, 0)
                ' When the flag is set and EFIType is "MPI", this adds "Yes MPI". The type text is
                ' added even when the flag is false.
                AddToString(BoolYesNo(GetBoolean(JobDR("EFI")), JobDR("EFIType")), Part, "EFI: ", 0, True, 0, 30, 0)
                AddToString(BoolYesNo(GetBoolean(JobDR("Auto")), JobDR("AutoType")), Part, "Auto: ", 0, True, 0, 30, 0)
                AddToString(BoolYesNo(GetBoolean(JobDR("Aircon"))), Part, "Air Con: ", 0, True, 0, 30, 0)
                AddToString(BoolYesNo(GetBoolean(JobDR("Power"))), Part, "Pwr Str: ", 0, True, 0, 30, 0)
                AddToString(BoolYesNo(GetBoolean(JobDR("VABS"))), Part, "ABS: ", 0, True, 0, 30, 0)
                AddToString(BoolYesNo(GetBoolean(JobDR("EV")), JobDR("EVType")), Part, "EV: ", 0, True, 0, 30, 0)
                AddToString(BoolYesNo(GetBoolean(JobDR("DSG"))), Part, "DSG: ", 0, True, 0, 30, 0)
                RTDR("VehicleDetails3") = Part
            End If

            ' Last Service
            Part = ""
            AddToString(JobDR("LastServiceType"), Part, "Last Service: ", 0, True, 0, 0, 0)
            AddToString(GetDateStringFromMyDate(JobDR("LastServiceDate")), Part, "Date: ", 0, True, 0, 0, 0)
            AddToString(GetNonZero(JobDR("LastServiceOdo")), Part, "Odometer: ", 0, True, 0, 0, 0)

            RTDR("LastService") = Part

            ' Next Service
            Part = ""
            AddToString(JobDR("NextServiceType"), Part, "Next Service: ", 0, True, 0, 0, 0)
            AddToString(GetDateStringFromMyDate(JobDR("NextServiceDate")), Part, "Date: ", 0, True, 0, 0, 0)
            AddToString(GetNonZero(JobDR("NextServiceOdo")), Part, "Odometer: ", 0, True, 0, 0, 0)
            RTDR("NextService") = Part
        End If

        ' work done is populated in the WorkToBeDone field for this report type (unusual).
        Part = ""
        If MySQLQuickQuery("Select Service from JobItems INNER JOIN Services ON JobItems.ServiceID = Services.ServiceID WHERE " & _
        "JobItems.PartID = 0 AND JobItems.JobID = " & JobID & " ORDER BY Sequence", JIDT, False) Then
            For Cntr As Integer = 0 To JIDT.Rows.Count - 1
                If Part <> "" Then Part &= ", "
                Part &= JIDT.Rows(Cntr)("Service")
            Next
        End If
        ' JIDT is cleaned whether or not the query succeeded, because the variable is reused for
        ' the last-faults query below.
        CleanupDT(JIDT)
        If Part <> "" Then Part &= "." & vbCrLf ' Rich text leading carriage return

        ' The service list is joined onto the WorkDone rich text, then normalised by
        ' GRTBStandardFont before being converted to HTML.
        Dim WorkToBeDone As String = ConcatStringToRTF(Part, JobDR("WorkDone"))
        If IncludeWorkDone Then RTDR("WorkToBeDone") = ConvertRtfToHtml(GRTBStandardFont(WorkToBeDone), False)
        ' This job's own Faults are the default. They are replaced by the Faults of the most
        ' recently closed job for the same vehicle when that query succeeds, which can be this job
        ' if it is closed.
        RTDR("ReportedLastTime") = ConvertRtfToHtml(GRTBStandardFont(JobDR("Faults")), False)
        If ValidID(JobDR("VehicleID")) Then
            If MySQLQuickQuery("SELECT Faults FROM Jobs WHERE VehicleID = " & JobDR("VehicleID") & " AND ClosedDate <> 0 ORDER BY ClosedDate DESC LIMIT 1", JIDT, False) Then
                RTDR("ReportedLastTime") = ConvertRtfToHtml(GRTBStandardFont(JIDT.Rows(0)("Faults")), False)
            End If
            CleanupDT(JIDT)
        End If
        CleanupDT(JobDT)

        ' The row is added only after every field is set. The report databases are then refreshed
        ' before the report is shown.
        RTDT.Rows.Add(RTDR)

        UpdateReportDatabases()

        Dim ROP As New ReportOptionsType
        ROP.PrintOnly = PrintOnly
        ROP.FirstPageOnly = FirstPageOnly

        ShowReport(ROP, False)
    End Sub

    ''' <summary>
    ''' Returns "Yes" or "No" with any extra text after a space, for example (True, "Auto") gives
    ''' "Yes Auto" and (False, "") gives "No".
    ''' </summary>
    Public Function BoolYesNo(ByVal bool As Boolean, Optional ByVal extra As String = "") As String
        Dim Temp As String = ""

        If bool Then
            Temp = "Yes"
        Else
            Temp = "No"
        End If

        If extra <> "" Then Temp &= " " & extra

        Return Temp
    End Function

    ''' <summary>
    ''' Any argument that is not a String, including DBNull, yields "". Plain text is loaded as
    ''' text, so the result is always RTF, with every character set to Arial (or Courier New) at
    ''' size 9 while keeping its own style.
    ''' </summary>
    Public Function GRTBStandardFont(ByVal RTFObject As Object, Optional ByVal UseFixedFont As Boolean = False) As String

        If TypeOf RTFObject IsNot String Then Return ""

        Dim RTF As String = RTFObject.ToString()

        Dim SFN As String = "Arial"
        If UseFixedFont Then SFN = "Courier New"

        ' One font for each style serves every character, and is released once the box is done
        ' with it. The selection font belongs to the box, so it is not disposed here.
        Dim Fonts As New Dictionary(Of System.Drawing.FontStyle, System.Drawing.Font)
        Using RTB As New RichTextBox()

            If IsRTF(RTF) Then
                RTB.Rtf = RTF
            Else
                RTB.Text = RTF
            End If


            ' Each character is selected on its own so that mixed bold or italic runs keep their
            ' style. Empty text skips the loop. A Nothing selection font is treated as Regular.
            For Cntr As Integer = 0 To (RTB.TextLength - 1)
                RTB.Select(Cntr, 1)
                Dim F As System.Drawing.Font = RTB.SelectionFont
                Dim Style As System.Drawing.FontStyle = If(F IsNot Nothing, F.Style, System.Drawing.FontStyle.Regular)
                If Not Fonts.ContainsKey(Style) Then Fonts(Style) = New System.Drawing.Font(SFN, 9, Style)
                RTB.SelectionFont = Fonts(Style)
            Next

            ' The RTF is read while the box still exists. The cached fonts are disposed only after
            ' the box itself has been disposed.
            RTF = RTB.Rtf

        End Using
        For Each NF As System.Drawing.Font In Fonts.Values
            NF.Dispose()
        Next

        Return RTF
    End Function


    ''' <summary>
    ''' Fills the "61_WorkOrder" row. Unlike the booking sheet, it rejects an invalid JobID before
    ''' querying.
    ''' </summary>
    Public Sub DoWorkOrderReport(ByVal JobID As Integer, _
    Optional ByVal PrintOnly As Boolean = False, _
    Optional ByVal ShowStatus As Boolean = True)
        Dim dt As DataTable = Nothing

        If Not ValidID(JobID) Then
            MyMsgBox("Invalid JobID.", "Automation", False, "")
            Exit Sub
        End If

        CurrentReportTitle = "Work order"

        If Not MySQLQuickQuery("Select * from (Jobs LEFT JOIN Clients ON Jobs.ClientID = Clients.ClientID) LEFT JOIN Vehicles ON Jobs.VehicleID = Vehicles.VehicleID WHERE JobID = " & JobID, dt, False) Then
            MyMsgBox("Unable to load job from database.", "Automation", False, "")

            Exit Sub
        End If

        Dim JobDR As DataRow = dt.Rows(0)

        If Not InitReport({"61_WorkOrder"}, False, ShowStatus, "", "") Then
            Exit Sub
        End If
        Dim RTDT As DataTable = GetReportDataTable("61_WorkOrder")

        Dim RTDR As DataRow = RTDT.NewRow()
        ' Company name and details come from the site settings, not from the job row.
        RTDR("CompanyName") = glob.GlobModule.Sitename
        RTDR("CompanyDetails") = GetSiteDetails(True, True, True)
        RTDR("InvNo") = JobDR("JobID")
        RTDR("TheDate") = GetDateStringFromMyDate(JobDR("OpenedDate"))
        RTDR("ClientDetails") = GetClientDetails(JobDR, True, False, 0, False, False)

        Dim Part As String = ""
        ' Registration and odometer go first, then make/model. A second group of type, year,
        ' driver and VIN is built in Part2 and appended as one entry.
        AddToString(JobDR("Registration"), Part, "Registration: ", 0, False, 0, 0, 0)
        AddToString(GetNonZero(JobDR("VehicleOdo")), Part, "Odo.: ", 3, False, 0, 0, 0)
        AddToString(GetMakeModel(JobDR), Part, "Make/Model: ", 0, True, 0, 0, 0)

        Dim Part2 As String = ""
        AddToString(JobDR("Type"), Part2, "Type: ", 0, False, 0, 0, 0)
        AddToString(JobDR("Year"), Part2, "Year: ", 3, False, 0, 0, 0)
        AddToString(JobDR("Driver"), Part2, "Driver: ", 3, False, 0, 0, 0)
        AddToString(JobDR("VINNumber"), Part2, "VIN: ", 0, True, 0, 0, 0)
        AddToString(Part2, Part, "", 0, True, 0, 0, 0)
        RTDR("VehicleDetails") = Part

        ' Faults are converted to HTML directly here, without GRTBStandardFont.
        RTDR("WorkToBeDone") = ConvertRtfToHtml(JobDR("Faults"), False)

        ' Counts the lines of the plain-text WorkDone as one plus the number of CRLFs. For "a",
        ' CRLF, "b", CRLF, "c" the matches are at 2 and 5, giving LineCount 3. An empty string
        ' gives 1.
        Dim TheLines As String = ConvertRTFToPlainText(JobDR("WorkDone"))
        Dim Count As Integer = 0
        Dim LineCount As Integer = 0
        Count = 1
        LineCount = 1
        Do
            Count = InStr(Count, TheLines, vbCrLf)

            If Count <> 0 Then
                LineCount += 1
                ' Moving one past the match makes the next InStr search begin after this CRLF.
                Count += 1
            End If

        Loop Until Count = 0

        ' Estimate receives one 50-space entry per counted line, so the three-line example yields
        ' three blank entries.
        Part = ""
        For Cntr As Integer = 1 To LineCount
            AddToString(Space(50), Part, "", 0, True, 0, 0, 0)
        Next

        RTDR("Estimate") = Part


        RTDT.Rows.Add(RTDR)

        ' The job table is released only after the row has been copied into the report table.
        CleanupDT(dt)

        UpdateReportDatabases()

        ShowReport(New ReportOptionsType() With {.PrintOnly = PrintOnly}, False)
    End Sub

    ''' <summary>
    ''' Dispatches to a job card layout: "Type 3" calls DoJobCardReport1 with True, "Type 2" calls
    ''' DoJobCardReport2, and any other value calls DoJobCardReport1 with False. After printing,
    ''' JCPrinted is set on the job.
    ''' </summary>
    Public Sub DoJobCardReport( _
    ByVal JobID As Integer, _
    Optional ByVal PrintOnly As Boolean = False, _
    Optional ByVal checklists As Boolean = False, _
    Optional ByVal diag As Boolean = False, _
    Optional ByVal ShowStatus As Boolean = True, _
    Optional ByVal FirstPageOnly As Boolean = False)
        Dim DontReprint As Boolean
        Dim DontPrint As Boolean

        ' Check if already printed
        DontReprint = MySQLCheckQuery("Select JCPrinted FROM Jobs WHERE JobID = " & JobID & " AND JCPrinted = TRUE", False)

        If DontReprint Then
            DontPrint = Not YesNo("The Job Card for job " & JobID & " has already been printed." & vbCrLf &
                                      vbCrLf &
                                      "Do you want to print another job card?", "Print job card again?")
            ' Declining the prompt skips both the printing and the flag update.
            If Not DontPrint Then
                If glob.GlobModule.JobCardFormat = "Type 3" Then
                    DoJobCardReport1(JobID, PrintOnly, checklists, diag, ShowStatus, True, FirstPageOnly)
                ElseIf glob.GlobModule.JobCardFormat = "Type 2" Then
                    DoJobCardReport2(JobID, PrintOnly, checklists, diag, ShowStatus, FirstPageOnly)
                Else
                    DoJobCardReport1(JobID, PrintOnly, checklists, diag, ShowStatus, False, FirstPageOnly)

                End If

                ' The flag is set after the layout call returns, since those subs report no result
                ' here.
                MySQLExecute("UPDATE Jobs SET JCPrinted = TRUE WHERE JobID = " & JobID, False, "", False)

            End If
        Else
            If glob.GlobModule.JobCardFormat = "Type 3" Then
                DoJobCardReport1(JobID, PrintOnly, checklists, diag, ShowStatus, True, FirstPageOnly)
            ElseIf glob.GlobModule.JobCardFormat = "Type 2" Then
                DoJobCardReport2(JobID, PrintOnly, checklists, diag, ShowStatus, FirstPageOnly)
            Else
                DoJobCardReport1(JobID, PrintOnly, checklists, diag, ShowStatus, False, FirstPageOnly)

            End If

            MySQLExecute("UPDATE Jobs SET JCPrinted = TRUE WHERE JobID = " & JobID, False, "", False)

        End If

    End Sub

End Module
