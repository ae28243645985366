' Builds three reports, each run in two phases: phase 1 only asks for criteria through
' GetReportCriteria and returns, and a later call fills the report tables. Every filling phase
' follows the same order: InitReport with the table names, GetReportDataTable, rows built from
' MySQLQuickQuery results, CleanupDT after each query, then UpdateReportDatabases and ShowReport.
' The date window comes from the module-level ReportSD and ReportED values in MyDate form,
' converted with GetDateFromMyDate and GetMyDateFromDate; the year-to-month report overwrites
' both. One report buckets a year into twelve monthly rows with running balances, one counts test
' outcomes, and one compares clocked hours with estimates per job.
Partial Module ReportModule

    ''' <summary>
    ''' Produces twelve monthly rows starting at the first of the month holding the chosen single
    ''' date, plus opening-balance-based running totals for client jobs and purchase orders.
    ''' </summary>
    Public Sub DoAYBReport(Phase As Integer)

        If Phase = 1 Then
            GetReportCriteria(New List(Of String) From {"SingleDate"})
            Exit Sub
        End If

        Dim AYBDT As DataTable = Nothing
        ' When InitReport returns False nothing is built or shown.
        If InitReport(New String() {"117_AYB"}) Then
            Dim AYBRptDT As DataTable = GetReportDataTable("117_AYB")

            ' Slot 0 collects the balance before the window and slots 1 to 12 collect each
            ' period's net movement, later turned into running totals.
            Dim Jobs(13) As Decimal
            Dim POs(13) As Decimal

            Dim RepDate As Date = GetDateFromMyDate(ReportSD)
            ' Formatting as "1 MMMM yyyy" and assigning the string back to a Date snaps the date
            ' to the first of its month, so a mid-March date becomes the 1st of March and LastYear
            ' holds the start month number, 3.
            RepDate = RepDate.ToString("1 MMMM yyyy")
            Dim LastYear As Integer = DateAndTime.Month(RepDate)
            ' ReportSD becomes the month start and ReportED the same day one year on, used as an
            ' exclusive upper bound; the day before it only supplies the closing month name for
            ' the description.
            ReportSD = GetMyDateFromDate(RepDate)
            Dim StartDateString As String = "From " & RepDate.ToString("MMMM yyyy")
            RepDate = RepDate.AddYears(1)
            ReportED = GetMyDateFromDate(RepDate)
            RepDate = RepDate.AddDays(-1)
            Dim EndDateString As String = " to " & RepDate.ToString("MMMM yyyy")

            ' All twelve rows are created with zeros up front so the later += updates have numbers
            ' to add to and months without data still appear.
            For i As Integer = 1 To 12
                Dim Row As DataRow = AYBRptDT.NewRow
                Row("Period") = i
                Dim Cur As Date = DateAdd(DateInterval.Month, i - 1, GetDateFromMyDate(ReportSD))
                Dim Desc As String = Cur.ToString("MMM yy")
                Row("PeriodString") = Desc
                Row("JobID") = 0
                Row("Val1") = 0
                Row("Val2") = 0
                Row("Val3") = 0
                Row("Val4") = 0
                Row("Val5") = 0
                Row("Val6") = 0
                Row("Val7") = 0
                Row("Val8") = 0
                AYBRptDT.Rows.Add(Row)
            Next

            If MySQLQuickQuery("Select JobID,ClosedDate,JobTotalInc FROM Jobs WHERE JobType <> 'Rebuild' AND ClosedDate >= " & ReportSD & " AND ClosedDate < " & ReportED, AYBDT) Then
                For i As Integer = 0 To AYBDT.Rows.Count - 1
                    Dim Row As DataRow = AYBDT.Rows(i)
                    ' Maps a calendar month to a period relative to the start month, wrapping
                    ' below 1. With a March start, May gives 5-3+1 = 3 and January gives 1-3+1 =
                    ' -1, then 11. Because the window is exactly one year, each month lands in one
                    ' period.
                    Dim PeriodNumber = DateAndTime.Month(GetDateFromMyDate(Row("ClosedDate"))) - LastYear + 1
                    If PeriodNumber < 1 Then PeriodNumber += 12
                    Dim RptRow As DataRow = FindDataRow(AYBRptDT, "Period", PeriodNumber)
                    If RptRow IsNot Nothing Then
                        ' Val2 gets the same total as Val5 for now; it is divided by the job count
                        ' in Val4 after this loop.
                        RptRow("Val2") += Row("JobTotalInc")
                        RptRow("Val4") += 1
                        RptRow("Val5") += Row("JobTotalInc")
                    End If
                Next
            End If
            CleanupDT(AYBDT)


            ' Turns Val2 into the average job total per period, so three jobs totalling 900 give
            ' 300; periods with no jobs are skipped to avoid dividing by zero.
            For i As Integer = 1 To 12
                Dim Row As DataRow = FindDataRow(AYBRptDT, "Period", i)
                If Row IsNot Nothing AndAlso (Row("Val4") > 0) Then Row("Val2") = Row("Val2") / Row("Val4")
            Next

            ' Val1 sums the Charged amounts of labour allocations, grouped per job, for jobs
            ' closed in the window.
            If MySQLQuickQuery("Select Jobs.JobID,Jobs.ClosedDate,Sum(Charged) AS `Charge` FROM Jobs INNER JOIN LabourAllocations ON Jobs.JobID = LabourAllocations.JobID WHERE JobType <> 'Rebuild' AND ClosedDate >= " & ReportSD & " AND ClosedDate < " & ReportED & " GROUP BY Jobs.JobID,Jobs.ClosedDate", AYBDT) Then
                For i As Integer = 0 To AYBDT.Rows.Count - 1
                    Dim Row As DataRow = AYBDT.Rows(i)
                    Dim PeriodNumber = DateAndTime.Month(GetDateFromMyDate(Row("ClosedDate"))) - LastYear + 1
                    If PeriodNumber < 1 Then PeriodNumber += 12
                    Dim RptRow As DataRow = FindDataRow(AYBRptDT, "Period", PeriodNumber)
                    If RptRow IsNot Nothing Then
                        RptRow("Val1") += Row("Charge")
                    End If
                Next
            End If
            CleanupDT(AYBDT)

            If MySQLQuickQuery("Select Jobs.JobID,Jobs.ClosedDate,PartID,TotalEx,TV,ServiceAmt,ServiceTax FROM Jobs INNER JOIN JobItems ON Jobs.JobID = JobItems.JobID WHERE JobType <> 'Rebuild' AND ClosedDate >= " & ReportSD & " AND ClosedDate < " & ReportED, AYBDT) Then
                For i As Integer = 0 To AYBDT.Rows.Count - 1
                    Dim Row As DataRow = AYBDT.Rows(i)
                    Dim PeriodNumber = DateAndTime.Month(GetDateFromMyDate(Row("ClosedDate"))) - LastYear + 1
                    If PeriodNumber < 1 Then PeriodNumber += 12
                    Dim RptRow As DataRow = FindDataRow(AYBRptDT, "Period", PeriodNumber)
                    If RptRow IsNot Nothing Then
                        ' Item rows with PartID 0 add ServiceAmt to Val3 and ServiceAmt plus
                        ' ServiceTax to Val6; other items add TotalEx less TV to Val3 only.
                        If Row("PartID") = 0 Then
                            RptRow("Val3") += Row("ServiceAmt")
                            RptRow("Val6") += Row("ServiceAmt") + Row("ServiceTax")
                        Else
                            RptRow("Val3") += Row("TotalEx") - Row("TV")
                        End If
                    End If
                Next
            End If
            CleanupDT(AYBDT)

            'add sales in previous years
            If MySQLQuickQuery("Select Sum(JobTotalInc) AS `JobTotal` FROM Jobs WHERE JobType <> 'Rebuild' AND ClosedDate > 0 AND ClosedDate < " & ReportSD, AYBDT) Then Jobs(0) += GetCurrency(AYBDT.Rows(0)("JobTotal"))
            CleanupDT(AYBDT)
            'substract payments in previous years
            If MySQLQuickQuery("Select Sum(PaymentAmount) AS `PayTotal` FROM Payments WHERE ClientID > 0 AND PaymentDate < " & ReportSD, AYBDT) Then Jobs(0) -= GetCurrency(AYBDT.Rows(0)("PayTotal"))
            CleanupDT(AYBDT)

            'add sales in period
            If MySQLQuickQuery("Select ClosedDate,JobTotalInc FROM Jobs WHERE JobType <> 'Rebuild' AND ClosedDate >= " & ReportSD & " AND ClosedDate < " & ReportED, AYBDT) Then
                For i As Integer = 0 To AYBDT.Rows.Count - 1
                    Dim Row As DataRow = AYBDT.Rows(i)
                    Dim PeriodNumber = DateAndTime.Month(GetDateFromMyDate(Row("ClosedDate"))) - LastYear + 1
                    If PeriodNumber < 1 Then PeriodNumber += 12
                    ' Unlike the report rows, the arrays are indexed by PeriodNumber directly,
                    ' which stays within 1 to 12 after the wrap.
                    Jobs(PeriodNumber) += GetCurrency(Row("JobTotalInc"))
                Next
            End If
            CleanupDT(AYBDT)

            'add payments in period
            If MySQLQuickQuery("Select PaymentDate,PaymentAmount FROM Payments WHERE ClientID > 0 AND PaymentDate >= " & ReportSD & " AND PaymentDate < " & ReportED, AYBDT) Then
                For i As Integer = 0 To AYBDT.Rows.Count - 1
                    Dim Row As DataRow = AYBDT.Rows(i)
                    Dim PeriodNumber = DateAndTime.Month(GetDateFromMyDate(Row("PaymentDate"))) - LastYear + 1
                    If PeriodNumber < 1 Then PeriodNumber += 12
                    Jobs(PeriodNumber) -= GetCurrency(Row("PaymentAmount"))
                Next
            End If
            CleanupDT(AYBDT)

            'purchase orders

            If MySQLQuickQuery("Select Sum(POTotalInc) AS `POTotal` FROM POs WHERE POType <> 'P' AND PODate > 0 AND PODate < " & ReportSD, AYBDT) Then POs(0) += GetCurrency(AYBDT.Rows(0)("POTotal"))
            CleanupDT(AYBDT)
            If MySQLQuickQuery("Select Sum(PaymentAmount) AS `PayTotal` FROM Payments WHERE SupplierID > 0 AND POID >= 0 AND PaymentDate < " & ReportSD, AYBDT) Then POs(0) -= GetCurrency(AYBDT.Rows(0)("PayTotal"))
            CleanupDT(AYBDT)

            If MySQLQuickQuery("Select PODate,POTotalInc FROM POs WHERE POType <> 'P' AND PODate >= " & ReportSD & " AND PODate < " & ReportED, AYBDT) Then
                For i As Integer = 0 To AYBDT.Rows.Count - 1
                    Dim Row As DataRow = AYBDT.Rows(i)
                    Dim PeriodNumber = DateAndTime.Month(GetDateFromMyDate(Row("PODate"))) - LastYear + 1
                    If PeriodNumber < 1 Then PeriodNumber += 12
                    POs(PeriodNumber) += GetCurrency(Row("POTotalInc"))
                Next
            End If
            CleanupDT(AYBDT)

            If MySQLQuickQuery("Select PaymentDate,PaymentAmount FROM Payments WHERE SupplierID > 0 AND POID >= 0 AND PaymentDate >= " & ReportSD & " AND PaymentDate < " & ReportED, AYBDT) Then
                For i As Integer = 0 To AYBDT.Rows.Count - 1
                    Dim Row As DataRow = AYBDT.Rows(i)
                    Dim PeriodNumber = DateAndTime.Month(GetDateFromMyDate(Row("PaymentDate"))) - LastYear + 1
                    If PeriodNumber < 1 Then PeriodNumber += 12
                    POs(PeriodNumber) -= GetCurrency(Row("PaymentAmount"))
                Next
            End If
            CleanupDT(AYBDT)

            ' Converts period movements into running balances and must run after every addition
            ' above. With Jobs(0) = 1000, Jobs(1) = 200 and Jobs(2) = -50, the balances become
            ' 1200 and 1150.
            For i As Integer = 1 To 12
                Jobs(i) += Jobs(i - 1)
                POs(i) += POs(i - 1)
            Next

            For i As Integer = 1 To 12
                Dim Row As DataRow = FindDataRow(AYBRptDT, "Period", i)
                If Row IsNot Nothing Then
                    Row("Val7") = Jobs(i)
                    Row("Val8") = POs(i)
                End If
            Next

            UpdateReportDatabases()

            ' The description reads "From " plus the start month and year, then " to " plus the
            ' month before ReportED.
            ShowReport(New ReportOptionsType With {.NewDescription = StartDateString & EndDateString})
        End If
    End Sub

    ''' <summary>
    ''' Lists each JobPics row whose first test has a date and a non-zero status and where either
    ''' test date falls in the inclusive range, and builds one totals row of counters Num1 to Num9.
    ''' </summary>
    Public Sub DoRoadworthyReport(Phase As Integer)

        If Phase = 1 Then
            GetReportCriteria(New List(Of String) From {"DateRange"})
            Exit Sub
        End If

        Dim JD As DataTable = Nothing
        If InitReport(New String() {"118_Roadworthy", "118_RoadworthyItems"}) Then
            Dim InvRptDT As DataTable = GetReportDataTable("118_Roadworthy")
            Dim InvItemRptDT As DataTable = GetReportDataTable("118_RoadworthyItems")


            Dim SortOrder As String = "Test1Date"

            Dim Query As String = "Select Test1Date,Test2Date,Test1Status,Test2Status,RVE,Folder,Make,Model,ClientCompany,FirstName,Address,Suburb,State,PostCode,Registration,VINNumber,EngineNumber,JobPics.EmployeeID,Complaints FROM ((JobPics INNER JOIN Jobs ON JobPics.JobID = Jobs.JobID) INNER JOIN Vehicles ON Jobs.VehicleID = Vehicles.VehicleID) INNER JOIN Clients ON Jobs.ClientID = Clients.ClientID WHERE Test1Date <> 0 AND Test1Status <> 0 AND ((Test1Date >= " & ReportSD & " AND Test1Date <= " & ReportED & ") OR (Test2Date >= " & ReportSD & " AND Test2Date <= " & ReportED & ")) ORDER BY " & SortOrder

            ' Counters are zeroed before the loop so that += works on them.
            Dim TotalRow As DataRow = InvRptDT.NewRow
            For i As Integer = 1 To 9
                Dim Numi As String = "Num" & i
                TotalRow(Numi) = 0
            Next
            If MySQLQuickQuery(Query, JD) Then
                For j As Integer = 0 To JD.Rows.Count - 1
                    Dim Row As DataRow = JD.Rows(j)

                    ' Num1 counts listed rows and Num4 counts rows with a non-empty Complaints
                    ' value.
                    TotalRow("Num1") += 1
                    If Row("Complaints") <> "" Then TotalRow("Num4") += 1

                    Dim NewRow As DataRow = InvItemRptDT.NewRow

                    NewRow("Certificate") = Row("Folder")
                    NewRow("Test1Date") = GetDateStringFromMyDate(Row("Test1Date"))
                    NewRow("Test2Date") = GetDateStringFromMyDate(Row("Test2Date"))
                    ' Num8 counts rows that have a second test date whose second status is not 8.
                    If (Row("Test2Date") <> 0) And (Row("Test2Status") <> 8) Then TotalRow("Num8") += 1

                    ' Both status columns go through the same mapping from code to text; counters
                    ' differ by test: Num5 counts failures on the first test only, Num6 and Num7
                    ' count passes on the first and second test, and Num9, Num3 and Num2 count
                    ' withdrawn, write error and expired on either test. Codes outside 1 to 9
                    ' leave the text column unset.
                    For i As Integer = 1 To 2
                        Dim Testi As String = "Test" & i & "Status"
                        Select Case Row(Testi)
                            Case 1
                                NewRow(Testi) = "Cancelled"
                            Case 2
                                NewRow(Testi) = "Failed"
                                If i = 1 Then TotalRow("Num5") += 1
                            Case 3
                                NewRow(Testi) = "Passed"
                                If i = 1 Then
                                    TotalRow("Num6") += 1
                                Else
                                    TotalRow("Num7") += 1
                                End If
                            Case 4
                                NewRow(Testi) = "Withdrawn"
                                TotalRow("Num9") += 1
                            Case 5
                                NewRow(Testi) = "In progress"
                            Case 6
                                NewRow(Testi) = "Write error"
                                ' A write error also takes the row out of Num1, once per status,
                                ' so a row with both tests at 6 lowers Num1 by two after adding
                                ' one.
                                TotalRow("Num3") += 1
                                TotalRow("Num1") -= 1
                            Case 7
                                NewRow(Testi) = "Completed"
                            Case 8
                                NewRow(Testi) = "Expired"
                                TotalRow("Num2") += 1
                            Case 9
                                NewRow(Testi) = "Not applicable"
                        End Select
                    Next

                    ' RVE chooses which vehicle identifier is shown: 1 for registration, 2 for VIN
                    ' and 3 for engine number; any other value leaves the column empty.
                    Select Case Row("RVE")
                        Case 1
                            NewRow("RVE") = Row("Registration")
                        Case 2
                            NewRow("RVE") = Row("VINNumber")
                        Case 3
                            NewRow("RVE") = Row("EngineNumber")
                    End Select

                    ' Client, address and technician text are cut to 50, 250 and 50 characters.
                    NewRow("Client") = Left(GetClientName(Row), 50)
                    NewRow("Address") = Left(Row("Address") & " " & Row("Suburb") & " " & Row("State") & " " & Row("PostCode"), 250)
                    NewRow("Make") = Row("Make")
                    NewRow("Model") = Row("Model")

                    NewRow("Technician") = Left(GetEmployeeName(Row("EmployeeID")), 50)

                    InvItemRptDT.Rows.Add(NewRow)

                Next
            End If
            CleanupDT(JD)

            ' The totals row is added even when the query returns nothing, so the report always
            ' has one totals row, all zeros in that case.
            InvRptDT.Rows.Add(TotalRow)

            UpdateReportDatabases()

            ShowReport()

        End If

    End Sub

    ''' <summary>
    ''' Gives one row per job with clock entries in the date range, comparing the summed labour
    ''' estimate with hours clocked; phase 1 also asks for an open or closed job filter.
    ''' </summary>
    Public Sub DoClockedEstimatedReport(Phase As Integer)

        If Phase = 1 Then
            GetReportCriteria(New List(Of String) From {"DateRange", "Jobs"})
            Exit Sub
        End If

        Dim JD As DataTable = Nothing
        Dim MD As DataTable = Nothing

        If InitReport(New String() {"120_ClockedEstimated"}) Then
            Dim ReportRows As DataTable = GetReportDataTable("120_ClockedEstimated")

            Dim Where As String = ""
            ' With neither filter chosen, both open and closed jobs are included.
            If HaveReportCriteria("JobsOpen") Then
                Where = " AND ClosedDate = 0"
            ElseIf HaveReportCriteria("JobsClosed") Then
                Where = " AND ClosedDate <> 0"
            End If

            ' Dates become quoted SQL datetime literals; the end is the day after ReportED, so
            ' clocks ending at any time on the last day are kept, as are clocks still running with
            ' a null ClockOff.
            Dim SDate As String = GetDateFromMyDate(ReportSD).ToString("\'yyyy-MM-dd HH:mm:ss\'")
            Dim EDate As String = DateAdd(DateInterval.Day, 1, GetDateFromMyDate(ReportED)).ToString("\'yyyy-MM-dd HH:mm:ss\'")

            If MySQLQuickQuery("Select Jobs.JobID,Jobs.JobType,Jobs.OpenedDate,Jobs.ClosedDate,Clients.ClientCompany,Clients.FirstName,Clients.Gender,Vehicles.Registration,Clocks.ClockOn,Clocks.ClockOff,Clocks.CalcTime FROM ((Clocks INNER JOIN Jobs ON Clocks.JobID = Jobs.JobID) LEFT JOIN Clients ON Jobs.ClientID = Clients.ClientID) LEFT JOIN Vehicles ON Jobs.VehicleID = Vehicles.VehicleID WHERE ClockOn >= " & SDate & " AND (ClockOff < " & EDate & " OR ClockOff IS NULL)" & Where & " ORDER BY Jobs.JobID", JD, False) Then
                For i As Integer = 0 To JD.Rows.Count - 1
                    Dim Row As DataRow = JD.Rows(i)

                    ' The first clock entry of a job creates its row; later entries for the same
                    ' job only add hours.
                    Dim ExistingRow As DataRow = FindDataRow(ReportRows, "JobID", Row("JobID"))
                    If ExistingRow Is Nothing Then
                        ExistingRow = ReportRows.NewRow
                        ExistingRow("JobID") = Row("JobID")
                        ExistingRow("OpenedDate") = GetDateStringFromMyDate(Row("OpenedDate"))
                        If Row("ClosedDate") = 0 Then
                            ExistingRow("ClosedDate") = "Open"
                        Else
                            ExistingRow("ClosedDate") = GetDateStringFromMyDate(Row("ClosedDate"))
                        End If
                        If Row("JobType") = "Rebuild" Then
                            ExistingRow("Client") = "Rebuild"
                        Else
                            ExistingRow("Client") = GetClientDetails(Row)
                        End If
                        ' Concatenating with an empty string turns a null registration from the
                        ' left join into empty text.
                        ExistingRow("Rego") = "" & Row("Registration")
                        ExistingRow("Estimated") = 0
                        ' The estimate is the sum of Est over the job's items with PartID 0,
                        ' queried once per job; a null sum leaves it at 0.
                        If MySQLQuickQuery("Select Sum(Est) AS `SumEst` FROM JobItems WHERE JobID = " & Row("JobID") & " AND PartID = 0", MD) Then
                            If Not IsDBNull(MD.Rows(0)("SumEst")) Then ExistingRow("Estimated") = 0 + MD.Rows(0)("SumEst")
                        End If
                        ExistingRow("Clocked") = 0
                        ReportRows.Rows.Add(ExistingRow)
                    End If

                    Dim HoursClocked As Double = 0
                    ' A running clock counts whole minutes from ClockOn to now; a finished clock
                    ' uses CalcTime divided by 60, so 90 gives 1.5 hours.
                    If IsDBNull(Row("ClockOff")) Then
                        HoursClocked = DateDiff(DateInterval.Minute, Row("ClockOn"), Now) / 60
                    Else
                        HoursClocked = Row("CalcTime") / 60.0
                    End If
                    ExistingRow("Clocked") += HoursClocked
                Next
            End If
            CleanupDT(JD)

            UpdateReportDatabases()

            ShowReport()

        End If

    End Sub

End Module
