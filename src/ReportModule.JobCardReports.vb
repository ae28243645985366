' Two procedures build a job card for one job and then show or print it. Each loads the job row
' joined with its vehicle and client, prepares the named report tables through InitReport, fills
' one main row and a set of part rows, then calls UpdateReportDatabases and ShowReport. When
' printing only, each can then print the job's checklists and diagnostic sheet. The first
' procedure packs vehicle data into labelled multi-line text blocks and pads the parts list with
' blank rows. The second writes each vehicle field to its own column and sets a flag for whether
' the parts query succeeded. Both set the shared CurrentReportTitle before InitReport runs.
Imports Stimulsoft.Report
Imports Stimulsoft.Report.Dialogs
Imports System.Net.Mail
Imports System.Reflection.Metadata.Ecma335

Partial Module ReportModule



    '' Populates from real tables into report data tables
    Sub DoJobCardReport1(JobID As Integer, Optional PrintOnly As Boolean = False, Optional IncludeChecklists As Boolean = False, Optional IncludeDiagnostic As Boolean = False, Optional ShowStatus As Boolean = True, Optional Type3 As Boolean = False, Optional FirstPageOnly As Boolean = False)
        ' If the job query fails, a message is shown and the procedure exits before any report
        ' table is touched.
        Dim dtJob As DataTable = Nothing, drJob As DataRow
        If MySQLQuickQuery("Select * from (Jobs LEFT JOIN Vehicles ON Jobs.VehicleID = Vehicles.VehicleID) LEFT JOIN Clients ON Jobs.ClientID = Clients.ClientID WHERE JobID = " & JobID, dtJob, False) = False Then
            MyMsgBox("Unable to load job from database.", "Automation", False, "")
            Exit Sub
        End If
        ' Only the first row is read; the query filters on the single JobID.
        drJob = dtJob.Rows(0)
        Dim dtParts As DataTable = Nothing

        CurrentReportTitle = "Job card"

        ' All filling, showing and follow-up printing happens only when InitReport accepts both
        ' table names; the same names then fetch the tables to fill.
        If InitReport({"65_JobCard", "65_JobCardParts"}, False, ShowStatus, "", "") Then
            Dim dtRep As DataTable = GetReportDataTable("65_JobCard")
            Dim dtRepParts As DataTable = GetReportDataTable("65_JobCardParts")

            Dim blnSAD As Boolean = CBool(drJob!HaveDiag)

            Dim drRep As DataRow = dtRep.NewRow
            drRep!InvNo = JobID
            ' strHead collects a one-line header such as "Job: 42     Client: ...     Rego: ..."
            ' that is passed to PrintCheckLists at the end.
            Dim strHead As String = "Job: " & JobID & "     "
            If HavePrintoutSASP() Then
                drRep!Salesperson = drJob!Salesperson
            End If
            drRep!KeyTag = drJob!KeyTag
            ' Format pads the job number to six digits and wraps it in asterisks, so JobID 42
            ' gives "*000042*".
            drRep!Barcode = "*" & Format(JobID, "000000") & "*"

            ' The client block and the client part of strHead are left out only when the
            ' Print/JobCardExcludeClient setting reads as 1; any other value includes them.
            If GetInteger(GetIniVal("Print", "JobCardExcludeClient")) <> 1 Then
                drRep!ClientDetails = GetClientDetails(drJob, True, False, 0, False, False)
                strHead = strHead & "Client: " & drJob!ClientCompany & "     "
            End If
            ' The same setting is read again, so the contact details follow the same rule as the
            ' client block.
            If GetInteger(GetIniVal("Print", "JobCardExcludeClient")) <> 1 Then
                drRep!ContactDetails = GetClientContactDetails(drJob, 0, False)
            End If

            '' Load in job item text
            Dim strText As String

            drRep!HaveSignoff = False

            strText = "" : Dim strLine As String = ""
            ' Availability holds a labelled Start line and a labelled Finish line, each made of a
            ' date and a time joined by two spaces.
            AddToString(GetDateStringFromMyDate(drJob!StartDate) & "  " & GetTimeStringFromMyTime(drJob!StartTime), strText, "Start: ", 0, True, 0, 0, 0)
            AddToString(GetDateStringFromMyDate(drJob!EndDate) & "  " & GetTimeStringFromMyTime(drJob!EndTime), strText, "Finish: ", 0, True, 0, 0, 0)
            drRep!Availability = strText

            ' VehicleID (the job's own) is 0 when the job has no vehicle. The vehicle fields are
            ' then left unset and the card prints without them.
            If GetInteger(drJob!VehicleID) <> 0 Then
                drRep!Rego = drJob!Registration

                strHead = strHead & "Rego: " & drJob!Registration & "     "
                strText = ""
                AddToString("", strText, "", 0, True, 0, 0, 18)
                AddToString(drJob!Make, strText, "", 0, True, 0, 0, 18)
                AddToString(drJob!Model, strText, "", 0, True, 0, 0, 18)
                AddToString(drJob!Series, strText, "", 0, True, 0, 0, 18)
                AddToString(drJob!EngineType, strText, "", 0, True, 0, 0, 18)
                AddToString(drJob!IgnitionKey, strText, "", 0, True, 0, 0, 18)
                drRep!VehicleDetails1 = strText
                ' From here on, each attribute is built in strLine with its own label and then
                ' appended to strText. strLine is cleared after each append so the next attribute
                ' does not carry the previous text into its line.
                strText = "" : strLine = ""
                AddToString(drJob!Month, strLine, "Month: ", 0, True, 0, 0, 6)
                AddToString(strLine, strText, "", 0, True, 0, 0, 0)
                strLine = ""
                AddToString(drJob!Colour, strLine, "Colour: ", 0, True, 0, 0, 6)
                AddToString(strLine, strText, "", 0, True, 0, 0, 0)
                strLine = ""
                AddToString(BoolYesNo(GetBoolean(drJob!EFI), ""), strLine, "EFI: ", 0, True, 0, 0, 0)
                AddToString(strLine, strText, "", 0, True, 0, 0, 0)
                strLine = ""
                AddToString(BoolYesNo(GetBoolean(drJob!Aircon), ""), strLine, "Air Con: ", 0, True, 0, 0, 0)
                AddToString(strLine, strText, "", 0, True, 0, 0, 0)
                strLine = ""
                AddToString(BoolYesNo(GetBoolean(drJob!VABS), ""), strLine, "ABS: ", 0, True, 0, 0, 0)
                AddToString(strLine, strText, "", 0, True, 0, 0, 0)
                strLine = ""
                AddToString(GetNonZero(drJob!VehicleEH), strLine, "Hours: ", 0, True, 0, 0, 0)
                AddToString(strLine, strText, "", 0, True, 0, 0, 0)
                strLine = ""
                drRep!VehicleDetails2 = strText

                strText = "" : strLine = ""
                AddToString(drJob!Year, strLine, "Year: ", 0, True, 0, 0, 6)
                AddToString(strLine, strText, "", 0, True, 0, 0, 0)
                strLine = ""
                AddToString(drJob!Type, strLine, "Type: ", 0, True, 0, 0, 6)
                AddToString(strLine, strText, "", 0, True, 0, 0, 0)
                strLine = ""
                AddToString(BoolYesNo(GetBoolean(drJob!Auto), ""), strLine, "Auto: ", 0, True, 0, 0, 0)
                AddToString(strLine, strText, "", 0, True, 0, 0, 0)
                strLine = ""
                AddToString(BoolYesNo(GetBoolean(drJob!Power), ""), strLine, "Pwr Str: ", 0, True, 0, 0, 0)
                AddToString(strLine, strText, "", 0, True, 0, 0, 0)
                strLine = ""
                AddToString(" ", strLine, "", 0, True, 0, 0, 0)
                AddToString(drJob!FleetNo, strLine, "Fleet#:", 0, True, 0, 0, 0)
                AddToString(strLine, strText, "", 0, True, 0, 0, 0)
                drRep!VehicleDetails2b = strText

                ' VehicleDetails3 is an unlabelled list, so the report layout must supply the
                ' captions for VIN, engine number, tyres, capacities and fuel in this order.
                strText = ""
                AddToString(drJob!VINNumber, strText, "", 0, True, 0, 0, 18)
                AddToString(drJob!EngineNumber, strText, "", 0, True, 0, 0, 18)

                AddToString(drJob!TyreSizes, strText, "", 0, True, 0, 0, 18)
                AddToString(drJob!TyreSizesRear, strText, "", 0, True, 0, 0, 18)
                AddToString(drJob!EngineCap, strText, "", 0, True, 0, 0, 18)
                AddToString(drJob!SeatingCap, strText, "", 0, True, 0, 0, 18)
                AddToString(drJob!FuelType, strText, "", 0, True, 0, 0, 18)
                drRep!VehicleDetails3 = strText

                strText = ""
                ' The last-service and next-service blocks use the same three labelled pieces:
                ' type, date and odometer, with the odometer passed through GetNonZero.
                AddToString(drJob!LastServiceType, strText, "Last Service: ", 0, True, 0, 0, 0)
                AddToString(GetDateStringFromMyDate(drJob!LastServiceDate), strText, "Date: ", 0, True, 0, 0, 0)
                AddToString(GetNonZero(drJob!LastServiceOdo), strText, "Odometer: ", 0, True, 0, 0, 0)
                drRep!LastService = strText

                strText = ""
                AddToString(drJob!NextServiceType, strText, "Next Service: ", 0, True, 0, 0, 0)
                AddToString(GetDateStringFromMyDate(drJob!NextServiceDate), strText, "Date: ", 0, True, 0, 0, 0)
                AddToString(GetNonZero(drJob!NextServiceOdo), strText, "Odometer: ", 0, True, 0, 0, 0)
                drRep!NextService = strText

            End If

            Dim dtWork As DataTable = Nothing, drWork As DataRow
            strText = ""
            ' Only job items with PartID 0 are services. They are joined in Sequence order, and
            ' the estimate is added only when it is above zero. For example, ("Oil change", 1.5)
            ' and ("Inspect brakes", 0) give "Oil change (Est. 1.5 hrs), Inspect brakes".
            If MySQLQuickQuery("Select Service,Est from JobItems INNER JOIN Services ON JobItems.ServiceID = Services.ServiceID WHERE JobItems.PartID = 0 AND JobItems.JobID = " & JobID & " ORDER BY Sequence", dtWork, False) = True Then
                For lngRow As Integer = 0 To dtWork.Rows.Count - 1
                    If strText <> "" Then strText = strText & ", "
                    strText = strText & dtWork.Rows(lngRow)!Service
                    If dtWork.Rows(lngRow)!Est > 0 Then strText = strText & " (Est. " & dtWork.Rows(lngRow)!Est & " hrs)"
                Next
            End If
            ' dtWork is cleaned up here because the same variable receives the parts query below.
            CleanupDT(dtWork)
            ' A full stop and a blank line separate the service list from the free text, but only
            ' when at least one service was listed.
            If strText <> "" Then
                strText = strText & "." & vbCrLf & vbCrLf
            End If
            ' The job's WorkDone text goes through GRTBStandardFont and ConvertRtfToHtml and is
            ' appended after the service list, so the report field mixes plain text with the
            ' converted HTML.
            drRep!WorkToBeDone = strText & ConvertRtfToHtml(GRTBStandardFont(drJob!WorkDone, False), False)

            drRep!ReportedLastTime = ConvertRtfToHtml(GRTBStandardFont(drJob!Faults, False), False)

            '' Load in parts

            Dim lngNext As Integer = 0


            ' The LEFT JOIN on Locations keeps parts that have no location. The "" & in front of
            ' the location turns a missing value into an empty string.
            If MySQLQuickQuery("Select JobItems.Qty,PartNumber,Part,Location from (JobItems INNER JOIN Parts ON JobItems.PartID = Parts.PartID) LEFT JOIN Locations ON Parts.LocationID = Locations.LocationID WHERE JobItems.PartID <> 0 AND JobItems.JobID = " & JobID & " ORDER BY Sequence", dtWork, False) = True Then

                For lngRow As Integer = 0 To dtWork.Rows.Count - 1
                    drWork = dtWork.Rows(lngRow)
                    Dim drPart As DataRow = dtRepParts.NewRow
                    drPart!Qty = drWork!Qty
                    drPart!PartNo = drWork!PartNumber
                    drPart!Desc = drWork!Part
                    drPart!Location = "" & drWork!Location
                    dtRepParts.Rows.Add(drPart)
                    ' lngNext counts the part rows added, which sets how many blank rows follow.
                    lngNext = lngNext + 1
                Next
            End If

            ' Blank rows are added so the parts table has at least 15 rows. With 4 parts the loop
            ' runs from 5 to 15 and adds 11 rows. With 15 or more parts it adds none. If the query
            ' fails, lngNext stays 0 and 15 blank rows are added.
            For lngIndex As Integer = lngNext + 1 To 15
                Dim drPart As DataRow = dtRepParts.NewRow
                drPart!PartNo = ""
                drPart!Desc = ""
                dtRepParts.Rows.Add(drPart)
            Next

            ' The Type3 argument reaches the report only through this Blank field.
            drRep!Blank = Type3

            ' The main row is added only after every field is set. UpdateReportDatabases must run
            ' before ShowReport so the report sees both tables.
            dtRep.Rows.Add(drRep)
            UpdateReportDatabases()
            ShowReport(New ReportOptionsType With {.PrintOnly = PrintOnly, .FirstPageOnly = FirstPageOnly}, False)

            '' Load in checklist/s if requested

            If PrintOnly And IncludeChecklists = True Then
                ' Checklists print only in print-only mode, after the job card itself, and carry
                ' the header collected in strHead.
                PrintCheckLists(JobID, ShowStatus, "", True, strHead)
            End If

            '' Load in diagnostic sheet if requested

            If PrintOnly And IncludeDiagnostic = True Then
                ' The diagnostic sheet follows the same print-only rule and is sent after the card
                ' and any checklists.
                DoDiagnosticSheet(JobID, ShowStatus, "", True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds the same kind of job card but fills the 65_JobCardMain table field by field and has
    ''' no Type3 option. It also selects the vehicle's comments under a separate alias for the
    ''' service notes.
    ''' </summary>
    Sub DoJobCardReport2(JobID As Integer, Optional PrintOnly As Boolean = False, Optional checklists As Boolean = False, Optional diag As Boolean = False, Optional ShowStatus As Boolean = True, Optional FirstPageOnly As Boolean = False)
        Dim dtJob As DataTable = Nothing, drJob As DataRow
        ' The alias exposes Vehicles.Comments as VehicleComments, which is read for ServiceNotes
        ' further down.
        If MySQLQuickQuery("Select *,Vehicles.Comments AS `VehicleComments` FROM (Jobs LEFT JOIN Vehicles ON Jobs.VehicleID = Vehicles.VehicleID) LEFT JOIN Clients ON Jobs.ClientID = Clients.ClientID WHERE JobID = " & JobID, dtJob, False) = False Then
            MyMsgBox("Unable to load job from database.", "Automation", False, "")
            Exit Sub
        End If
        drJob = dtJob.Rows(0)
        Dim dtParts As DataTable = Nothing

        CurrentReportTitle = "Job card"

        If InitReport({"65_JobCardMain", "65_JobCardParts"}, False, ShowStatus, "", "") Then
            Dim dtRep As DataTable = GetReportDataTable("65_JobCardMain")
            Dim dtRepParts As DataTable = GetReportDataTable("65_JobCardParts")
            Dim HaveSignoff As Boolean = CBool(drJob!HaveDiag)
            Dim drRep As DataRow = dtRep.NewRow
            drRep!InvNo = JobID
            If HavePrintoutSASP() Then
                drRep!Salesperson = drJob!Salesperson
            End If
            drRep!KeyTag = drJob!KeyTag
            drRep!Barcode = "*" & Format(JobID, "000000") & "*"
            drRep!HaveSignoff = False
            ' The Print/JobCardExcludeClient setting controls every client column together. The
            ' company contact is filled only for business clients.
            If GetInteger(GetIniVal("Print", "JobCardExcludeClient")) <> 1 Then
                drRep!Client = GetClientDetails(drJob, False, False, 0, False, False)
                drRep!Address = GetClientAddress(drJob, False)
                drRep!Work = drJob!WorkPhone
                drRep!Home = drJob!HomePhone
                drRep!Mobile = drJob!Mobile
                drRep!Email = drJob!Email
                If GetBoolean(drJob!Business) Then
                    drRep!CC = drJob!CompanyContact
                End If
            End If
            drRep!Start = GetDateStringFromMyDate(drJob!StartDate) & "  " & GetTimeStringFromMyTime(drJob!StartTime)
            drRep!Finish = GetDateStringFromMyDate(drJob!EndDate) & "  " & GetTimeStringFromMyTime(drJob!EndTime)
            ' EH is written before the vehicle check, so it is set whether or not the job has a
            ' vehicle.
            drRep!EH = GetNonZero(drJob!VehicleEH)
            ' VehicleID (the job's own) is 0 when the job has no vehicle. All vehicle fields are
            ' then skipped.
            If GetInteger(drJob!VehicleID) <> 0 Then
                drRep!Rego = drJob!Registration
                drRep!Make = drJob!Make
                drRep!Model = drJob!Model
                drRep!Series = drJob!Series
                drRep!Engine = drJob!EngineType
                ' Month and year share one field, joined by a space.
                drRep!Year = drJob!Month & " " & drJob!Year
                ' The VIN and engine number are upper-cased here, unlike in the first procedure,
                ' which copies them as stored.
                drRep!VINNo = UCase(drJob!VINNumber)
                drRep!EngNo = UCase(drJob!EngineNumber)
                drRep!Colour = drJob!Colour
                drRep!Type = drJob!Type
                drRep!Fuel = drJob!FuelType
                drRep!Tyres = drJob!TyreSizes
                drRep!Ref = ""
                drRep!FleetNo = drJob!FleetNo
                drRep!EngCap = drJob!EngineCap
                drRep!SeatCap = drJob!SeatingCap


                drRep!EFI = BoolYesNo(GetBoolean(drJob!EFI), "")
                drRep!Auto = BoolYesNo(GetBoolean(drJob!Auto), "")
                drRep!Air = BoolYesNo(GetBoolean(drJob!Aircon), "")
                drRep!Power = BoolYesNo(GetBoolean(drJob!Power), "")
                drRep!ABS = BoolYesNo(GetBoolean(drJob!VABS), "")

                drRep!LastServiceDate = GetDateStringFromMyDate(drJob!LastServiceDate)
                drRep!LastServiceType = drJob!LastServiceType
                drRep!NextServiceDate = GetDateStringFromMyDate(drJob!NextServiceDate)
                drRep!NextServiceType = drJob!NextServiceType
                ' Odo takes the last-service odometer only; the next-service odometer is not used
                ' on this layout.
                drRep!Odo = GetNonZero(drJob!LastServiceOdo)
                ' "" & makes ServiceNotes an empty string when the vehicle has no comments.
                drRep!ServiceNotes = "" & drJob!VehicleComments
            End If

            Dim dtWork As DataTable = Nothing, drWork As DataRow

            '' Load in job item text

            Dim strWorkToBeDone As String = ""

            ' Builds the same comma-separated service list, with estimates, as the first
            ' procedure.
            If MySQLQuickQuery("Select Service,Est from JobItems INNER JOIN Services ON JobItems.ServiceID = Services.ServiceID WHERE JobItems.PartID = 0 AND JobItems.JobID = " & JobID & " ORDER BY Sequence", dtWork, False) = True Then
                For lngRow As Integer = 0 To dtWork.Rows.Count - 1
                    drWork = dtWork.Rows(lngRow)
                    If strWorkToBeDone <> "" Then strWorkToBeDone = strWorkToBeDone & ", "
                    strWorkToBeDone = strWorkToBeDone & drWork!Service
                    If drWork!Est > 0 Then strWorkToBeDone &= " (Est. " & drWork!Est & " hrs)"
                Next
            End If

            ' Clearing dtWork here lets the parts query below reuse it.
            CleanupDT(dtWork)
            If strWorkToBeDone <> "" Then strWorkToBeDone = strWorkToBeDone & "." & vbCrLf & vbCrLf
            drRep!WorkToBeDone = strWorkToBeDone & ConvertRtfToHtml(GRTBStandardFont(drJob!WorkDone, False), False)

            drRep!ReportedLastTime = ConvertRtfToHtml(GRTBStandardFont(drJob!Faults, False), False)

            '' Load in parts

            If MySQLQuickQuery("Select JobItems.Qty,PartNumber,Part,Location from (JobItems INNER JOIN Parts ON JobItems.PartID = Parts.PartID) LEFT JOIN Locations ON Parts.LocationID = Locations.LocationID WHERE JobItems.PartID <> 0 AND JobItems.JobID = " & JobID & " ORDER BY Sequence", dtWork, False) = True Then

                ' HaveParts is set to True whenever the query succeeds, even if it returns no
                ' rows, so the flag means the query ran and not that parts exist.
                For lngRow As Integer = 0 To dtWork.Rows.Count - 1
                    drWork = dtWork.Rows(lngRow)
                    Dim drPart As DataRow = dtRepParts.NewRow
                    drPart!Qty = drWork!Qty
                    drPart!PartNo = drWork!PartNumber
                    drPart!Desc = drWork!Part
                    drPart!Location = "" & drWork!Location
                    dtRepParts.Rows.Add(drPart)

                Next
                drRep!HaveParts = True

            Else

                ' When the parts query fails, one blank row keeps the parts table from being
                ' empty, and HaveParts tells the layout that no parts were loaded.
                Dim drPart As DataRow = dtRepParts.NewRow
                drPart!PartNo = ""
                drPart!Desc = ""
                dtRepParts.Rows.Add(drPart)
                drRep!HaveParts = False

            End If



            ' The main row is added last and the report data is pushed before ShowReport, in the
            ' same order as the first procedure.
            dtRep.Rows.Add(drRep)
            UpdateReportDatabases()
            ShowReport(New ReportOptionsType With {.PrintOnly = PrintOnly, .FirstPageOnly = FirstPageOnly}, False)

            '' Load in checklist/s if requested

            If PrintOnly And checklists = True Then
                ' Checklists here get an empty header because this procedure builds no strHead.
                PrintCheckLists(JobID, ShowStatus, "", True, "")
            End If

            '' Load in diagnostic sheet if requested

            If PrintOnly And diag = True Then
                ' The diagnostic sheet again prints only in print-only mode, after the card.
                DoDiagnosticSheet(JobID, ShowStatus, "", True)
            End If

        End If
    End Sub

End Module
