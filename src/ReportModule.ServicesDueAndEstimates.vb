' Builds reports on vehicle service history, service reminders and estimates. Each public Sub is
' called twice: with Phase 1 it only asks GetReportCriteria for the date range (and a vehicle
' where needed) and returns. On a later call it reads the chosen range from ReportSD and ReportED,
' prepares a named report table through InitReport and fills it from MySQL queries. It then writes
' the table with UpdateReportDatabases and displays it with ShowReport. The query helper fills the
' table variable passed to it, so a table declared as Nothing can be read after a successful
' query.
Imports System.IO.Compression
Imports MySql.Data.MySqlClient
Imports System.Net.Http
Imports System.Drawing.Text
Imports System.Web

Partial Module ReportModule

#Region "41. Vehicle Service Report"

    ''' <summary>
    ''' Builds the history for a single vehicle, SelectedVIDs.First, so that list must hold at least
    ''' one ID when this is called with a phase other than 1.
    ''' </summary>
    Public Sub DoVehicleServiceReport(Phase As Integer)
        If Phase = 1 Then
            GetReportCriteria(New List(Of String)({"DateRange", "SpecificVehicle"}))
            Exit Sub
        End If
        Dim DT As System.Data.DataTable = Nothing ' declared here so we can use it for multiple purposes
        Dim TransDT As System.Data.DataTable = Nothing
        Dim Rego As String = ""
        Dim MakeModel As String = ""
        Dim Contact As String = ""
        ' If initialisation fails, nothing is queried and no report is shown.
        If InitReport({"41_VehicleServices"}, False, True, "", "") = False Then Exit Sub
        Dim RepDT As System.Data.DataTable = GetReportDataTable("41_VehicleServices")

        ' The LEFT JOIN still returns a vehicle that has no matching client row. Its first row
        ' supplies the registration, make/model and owner text used in the report heading.
        If MySQLQuickQuery("Select * from Vehicles LEFT JOIN Clients ON Vehicles.ClientID = Clients.ClientID WHERE VehicleID = " & SelectedVIDs.First.ToString, DT, False) Then
            Dim DR As System.Data.DataRow
            DR = DT.Rows(0)
            Rego = DR("Registration")
            MakeModel = GetMakeModel(DR)
            Contact = GetClientDetails(DR, False, False, 0, False, False)
            ' Returns one row per job item joined to its service, restricted to jobs closed within
            ' the inclusive ReportSD..ReportED range. DT is reused here after the vehicle row has
            ' been read from it.
            If MySQLQuickQuery("Select Jobs.JobID,Services.ServiceID,Service,ClosedDate,VehicleOdo,JobItems.TransID1,JobItems.TransID2,JobItems.TransID3,JobItems.TransID4 FROM (Jobs INNER JOIN JobItems ON Jobs.JobID = JobItems.JobID) INNER JOIN Services ON JobItems.ServiceID = Services.ServiceID WHERE Jobs.VehicleID = " & SelectedVIDs.First.ToString & " AND ClosedDate >= " & ReportSD & " AND ClosedDate <= " & ReportED, DT, False) Then
                For X1 = 0 To DT.Rows.Count - 1
                    DR = DT.Rows(X1)
                    ' Report rows are keyed on JobID plus ServiceID. If job 10 has two items for
                    ' service 3, the first creates the row and the second finds it, so both items'
                    ' transactions add into that one row.
                    Dim RepDR As System.Data.DataRow = FindDataRow(RepDT, "JobID", DR("JobID"), "ServiceID", DR("ServiceID"), "", Nothing, "", Nothing)
                    If RepDR Is Nothing Then
                        RepDR = RepDT.NewRow
                        RepDR("JobID") = DR("JobID")
                        RepDR("ServiceID") = DR("ServiceID")
                        RepDR("Service") = DR("Service")
                        RepDR("TheDate") = GetDateStringFromMyDate(CInt(DR("ClosedDate")))
                        RepDR("Odo") = DR("VehicleOdo")
                        RepDT.Rows.Add(RepDR)
                    End If
                    ' Each job item carries up to four transaction IDs. Every matching
                    ' transaction, joined to its account, is passed with the report row to
                    ' AdjustReportFinancial.
                    If MySQLQuickQuery("Select * from Transactions INNER JOIN Accounts ON Transactions.TransAccID = Accounts.AccountID WHERE TransactionID = " & DR("TransID1") & " OR TransactionID = " & DR("TransID2") & " OR TransactionID = " & DR("TransID3") & " OR TransactionID = " & DR("TransID4") & "", TransDT, False) Then
                        For xTD = 0 To TransDT.Rows.Count - 1
                            AdjustReportFinancial(TransDT.Rows(xTD), RepDR)
                        Next
                    End If
                    ' TransDT is cleared after each item so the next item's query starts from an
                    ' empty table.
                    CleanupDT(TransDT)
                Next
            End If
        End If
        CleanupDT(DT)
        UpdateReportDatabases()
        Dim RepOpt As New ReportOptionsType
        ' The heading puts registration and make/model, then the owner, then the report period on
        ' separate lines.
        RepOpt.NewDescription = Rego & " - " & MakeModel & ControlChars.NewLine & "Owner: " & Contact & ControlChars.NewLine & "" & GetReportPeriod(False)
        ShowReport(RepOpt, False)
    End Sub



#End Region

        ''' <summary>
        ''' Two sources feed the same 42_ServicesDue table: service reminders still marked Converted
        ''' = False whose DateOn is in range, and vehicles whose rego check or warrant date is in
        ''' range.
        ''' </summary>
        Public Sub DoServicesDueNoResponseReport(Phase As Integer)
        Dim DT As System.Data.DataTable = Nothing

        If Phase = 1 Then
            GetReportCriteria(New List(Of String)({"DateRange"}))
            Exit Sub
        End If

            If InitReport({"42_ServicesDue"}, False, True, "", "") = False Then Exit Sub

            Dim RepDT As System.Data.DataTable = GetReportDataTable("42_ServicesDue")

            If MySQLQuickQuery("Select * from ((ServiceReminders INNER JOIN Clients ON ServiceReminders.ClientID = Clients.ClientID) INNER JOIN Vehicles ON Vehicles.VehicleID = ServiceReminders.VehicleID) INNER JOIN Services ON Services.ServiceID = ServiceReminders.ServiceID WHERE Converted = False AND DateOn >= " & ReportSD & " AND DateOn <= " & ReportED, DT, False) Then
                For xSR = 0 To DT.Rows.Count - 1
                    Dim DR As DataRow = DT.Rows(xSR)
                    Dim RepDR As System.Data.DataRow = RepDT.NewRow
                    ' The client text is cut to 50 characters. Prefixing "" turns a DBNull field
                    ' into an empty string.
                    RepDR("Client") = Left(GetClientDetails(DR, False, False, 0, True, False), 50)
                    RepDR("Rego") = "" & DR("Registration")
                    RepDR("MakeModel") = GetMakeModel(DR)
                    RepDR("Contact") = GetClientContact(DR, False)
                    RepDR("DueDate") = GetDateStringFromMyDate(CInt(DR("DateOn")))
                    RepDR("DueKms") = DR("OdoOn")
                    RepDR("DueService") = "" & DR("Service")
                    RepDT.Rows.Add(RepDR)
                Next
            End If
            CleanupDT(DT)

        ' Because of the OR, a vehicle comes back when either date is in range, so each date is
        ' tested again below before a row is added.
        If MySQLQuickQuery("Select * from Vehicles INNER JOIN Clients ON Vehicles.ClientID = Clients.ClientID WHERE (RegoCheckDate >= " & ReportSD & " AND RegoCheckDate <= " & ReportED & ") OR (NextWarrantDate >= " & ReportSD & " AND NextWarrantDate <= " & ReportED & ")" , DT ,False) Then

            For X1 = 0 To DT.Rows.Count - 1
                Dim DR As DataRow = DT.Rows(X1)
                ' Pass 1 handles the rego check date and pass 2 the warrant date. A vehicle with a
                ' rego check in range and its warrant outside gets one row; with both in range it
                ' gets two. These rows leave DueKms unset.
                For X9 = 1 To 2
                    Dim DueDate As Integer = 0
                    Dim DueService As String = ""
                    If X9 = 1 Then
                        DueDate = CInt(DR("RegoCheckDate"))
                        DueService = "Rego Check"
                    Else
                        DueDate = CInt(DR("NextWarrantDate"))
                        DueService = "Warrant of Fitness"
                    End If
                    If DueDate >= ReportSD And DueDate <= ReportED Then
                        Dim RepDR As DataRow = RepDT.NewRow
                        RepDR("Client") = Left(GetClientDetails(DR, False, False, 0, False, False), 50)
                        RepDR("Rego") = DR("Registration")
                        RepDR("MakeModel") = GetMakeModel(DR)
                        RepDR("Contact") = GetClientContact(DR, False)
                        RepDR("DueDate") = GetDateStringFromMyDate(DueDate)
                        RepDR("DueService") = DueService
                        RepDT.Rows.Add(RepDR)
                    End If
                Next
            Next
        End If

            CleanupDT(DT)

            UpdateReportDatabases()

            ShowReport(Nothing, False)

        End Sub

    ''' <summary>
    ''' Lists reminders marked Converted = True with DateOn in range, in the same 42_ServicesDue
    ''' layout. Unlike the due report, the client text here is not cut to 50 characters.
    ''' </summary>
    Public Sub DoResponseReport(Phase As Integer)
        Dim DT As System.Data.DataTable = Nothing

        If Phase = 1 Then
            GetReportCriteria(New List(Of String)({"DateRange"}))
            Exit Sub
        End If

        If InitReport({"42_ServicesDue"}, False, True, "", "") = False Then Exit Sub

        Dim RepDT As System.Data.DataTable = GetReportDataTable("42_ServicesDue")

        If MySQLQuickQuery("Select * from ((ServiceReminders INNER JOIN Clients ON ServiceReminders.ClientID = Clients.ClientID) INNER JOIN Vehicles ON Vehicles.VehicleID = ServiceReminders.VehicleID) INNER JOIN Services ON Services.ServiceID = ServiceReminders.ServiceID WHERE Converted = True AND DateOn >= " & ReportSD & " AND DateOn <= " & ReportED, DT, False) Then
            For xSR = 0 To DT.Rows.Count - 1
                Dim DR As DataRow = DT.Rows(xSR)
                Dim RepDR As System.Data.DataRow = RepDT.NewRow
                RepDR("Client") = GetClientDetails(DR, False, False, 0, False, False)
                RepDR("Rego") = "" & DR("Registration")
                RepDR("MakeModel") = GetMakeModel(DR)
                RepDR("Contact") = GetClientContact(DR, False)
                RepDR("DueDate") = GetDateStringFromMyDate(CInt(DR("DateOn")))
                RepDR("DueKms") = DR("OdoOn")
                RepDR("DueService") = "" & DR("Service")
                RepDT.Rows.Add(RepDR)
            Next
        End If

        CleanupDT(DT)

        UpdateReportDatabases()

        ShowReport(Nothing, False)

    End Sub

    ''' <summary>
    ''' Lists estimate jobs opened within the range, one report row per job.
    ''' </summary>
    Public Sub DoEstimationReport(Phase As Integer)
        Dim DT As System.Data.DataTable = Nothing

        If Phase = 1 Then
            GetReportCriteria(New List(Of String)({"DateRange"}))
            Exit Sub
        End If

        If InitReport({"44_Estimates"}, False, True, "", "") = False Then Exit Sub

        Dim RepDT As System.Data.DataTable = GetReportDataTable("44_Estimates")

        ' PartID = 0 keeps only job items without a part, so each returned row names one service
        ' of an estimate.
        If MySQLQuickQuery("Select ClientCompany,FirstName,Gender,Registration,Make,Model,HomePhone,WorkPhone,Mobile,Jobs.JobID,Service,JobTotalInc,Converted FROM (((Jobs LEFT JOIN JobItems ON Jobs.JobID = JobItems.JobID) LEFT JOIN Clients ON Jobs.ClientID = Clients.ClientID) LEFT JOIN Services ON JobItems.ServiceID = Services.ServiceID) LEFT JOIN Vehicles ON Jobs.VehicleID = Vehicles.VehicleID WHERE JobItems.PartID = 0 AND JobType = 'Estimate' AND OpenedDate >= " & ReportSD & " AND OpenedDate <= " & ReportED & " ORDER BY Jobs.JobID", DT, False) Then
            For xE = 0 To DT.Rows.Count - 1
                Dim DR As System.Data.DataRow = DT.Rows(xE)
                ' The first row of a job creates its report row, taking the cost from the job
                ' total once. Later rows of the same job only append their service. For example,
                ' job 7 with services "Oil" and "Brakes" shows Job as "Oil" and "Brakes" on two
                ' lines.
                Dim RepDR As System.Data.DataRow = FindDataRow(RepDT, "JID", DR("JobID"), "", Nothing, "", Nothing, "", Nothing)
                If RepDR Is Nothing Then
                    RepDR = RepDT.NewRow
                    RepDR("JID") = DR("JobID")
                    RepDR("Client") = GetClientDetails(DR, False, False, 0, False, False)
                    RepDR("Rego") = "" & DR("Registration")
                    RepDR("Vehicle") = GetMakeModel(DR)
                    RepDR("Contact") = GetClientContact(DR, True)
                    RepDR("Converted") = DR("Converted")
                    RepDR("Cost") = DR("JobTotalInc")
                    RepDR("Job") = DR("Service")
                    RepDT.Rows.Add(RepDR)
                Else
                    RepDR("Job") &= ControlChars.NewLine & DR("Service")
                End If
            Next
        End If

        ' The results table is cleared before the report table is saved and shown.
        CleanupDT(DT)

        UpdateReportDatabases()

        ShowReport(Nothing, False)

    End Sub

End Module
