' Builds a demographic report for a date range in two phases. Phase 1 only asks for the date
' range. Any later phase prepares the report tables, runs MySQL counting queries and hands each
' category's figures to Demographic, InsertJobMoney or InsertJobPercentage. The figures fall into
' customer, vehicle and job sections. Each section runs only when its total count for the period
' is non-zero, and that total is passed as the base for every row in it. Most queries share one
' WHERE fragment built from ReportSD and ReportED, and progress steps are counted against a fixed
' maximum before the report databases are updated and the report is shown.
Partial Module ReportModule

    ''' <summary>
    ''' Run a demographic report
    ''' </summary>
    ''' <param name="Phase">Phase to run</param>
    Public Sub DoDemographicReport(Phase As Integer)

        ' Several variables below are reused across sections: CntC drives each outer loop and
        ' CountData receives the per-value count queries. JobYear and JobMonth hold a media type
        ' ID and a weekday number, not a year or a month.
        Dim ClientRow As DataRow
        Dim CntC As Integer
        Dim CntC2 As Integer
        Dim Criteria0 As String
        Dim CriteriaJ As String
        Dim CountData As DataTable = Nothing
        Dim CurrentReportStatusCnt As Integer
        Dim CurrentReportStatusMax As Integer
        Dim CustomerCnt As Integer
        Dim CustomerData As DataTable = Nothing
        Dim EstimateCnter As Integer
        Dim EstimateRow As DataRow = Nothing
        ' Male, female, business and other client counts go in slots 1 to 4; slots 0 and 5 are
        ' never written.
        Dim GenderCnt() As Integer
        Dim JobCount As Integer
        Dim JobData As DataTable = Nothing
        Dim JobMonth As Integer
        ' Indexed by the 1-to-7 value that Weekday returns, so each job's closing weekday goes
        ' straight into its own slot.
        Dim JobMonths() As Integer

        ' Bucket arrays passed to CheckJobMoney and CheckJobPercentage once per job and then to
        ' the matching Insert call. The money arrays span indices 0 to 9 and the percentage arrays
        ' 0 to 11.
        Dim JobValue0() As Integer
        Dim JobLabour0() As Integer
        Dim JobMargin0() As Integer
        Dim JobLabourPer0() As Integer
        Dim JobMarginPer0() As Integer

        Dim JobParts As Decimal
        Dim JobService As Decimal
        Dim JobTV As Decimal
        Dim JobTotal As Decimal
        Dim JobLabourPer As Double
        Dim JobMarginPer As Double

        Dim JobTotalInc As Decimal
        Dim JobRow As DataRow
        Dim JobRows As DataTable = Nothing
        Dim JobYear As Integer
        Dim PayRow As DataRow
        Dim TypeCnt As Integer
        Dim VehicleRow As DataRow
        Dim VehicleData As DataTable
        Dim VehicleCnt As Integer
        Dim VehicleMakesCnt As Integer
        Dim VehicleYearsCnt As Integer
        Dim VehicleTypeCnt As Integer
        Dim TotalPayCnt As Integer
        ' Maps a MediaTypeID to the number of payments in the period made with that media type.
        Dim PayCount As Dictionary(Of Integer, Integer)

        ' Phase 1 only gathers the date range and returns. The report itself runs on a later call,
        ' which relies on ReportSD and ReportED already holding the chosen range.
        If Phase = 1 Then
            GetReportCriteria(New List(Of String) From {
                       "DateRange"})

            Exit Sub
        End If

        ' InitReport receives the name of every table this report fills. If it returns False,
        ' nothing is queried and the sub ends.
        If InitReport({"45_Demo",
                        "DEM_CustomerMedia",
                        "DEM_CustomerSuburb",
                        "DEM_CustomerType",
                        "DEM_CustomerNew",
                        "DEM_VehicleMake",
                        "DEM_VehicleYear",
                        "DEM_VehicleType",
                        "DEM_VehicleKms",
                        "DEM_VehicleCylinders",
                        "DEM_VehicleAuto",
                        "DEM_VehicleAir",
                        "DEM_VehiclePower",
                        "DEM_VehicleEFI",
                        "DEM_VehicleVABS",
                        "DEM_JobStart",
                        "DEM_JobPay",
                        "DEM_JobValue",
                        "DEM_JobGross",
                        "DEM_JobGrossPer",
                        "DEM_JobLabour",
                        "DEM_JobLabourPer"},
                     False,
                     True,
                     "",
                     "") = False Then

            Exit Sub
        End If

        ' Each table named in the InitReport list is fetched here, in the same order, so a new
        ' category needs its name added in both places.
        GetReportDataTable("45_Demo")
        GetReportDataTable("DEM_CustomerMedia")
        GetReportDataTable("DEM_CustomerSuburb")
        GetReportDataTable("DEM_CustomerType")
        GetReportDataTable("DEM_CustomerNew")
        GetReportDataTable("DEM_VehicleMake")
        GetReportDataTable("DEM_VehicleYear")
        GetReportDataTable("DEM_VehicleType")
        GetReportDataTable("DEM_VehicleKms")
        GetReportDataTable("DEM_VehicleCylinders")
        GetReportDataTable("DEM_VehicleAuto")
        GetReportDataTable("DEM_VehicleAir")
        GetReportDataTable("DEM_VehiclePower")
        GetReportDataTable("DEM_VehicleEFI")
        GetReportDataTable("DEM_VehicleVABS")
        GetReportDataTable("DEM_JobStart")
        GetReportDataTable("DEM_JobPay")
        GetReportDataTable("DEM_JobValue")
        GetReportDataTable("DEM_JobGross")
        GetReportDataTable("DEM_JobGrossPer")
        GetReportDataTable("DEM_JobLabour")
        GetReportDataTable("DEM_JobLabourPer")

        '*************************************************************
        '* Customer demographics
        '*************************************************************
        '--- Setup criteria
        Criteria0 = "(Created >= " & ReportSD & " And Created <= " & ReportED & ")"

        ' CriteriaJ selects jobs closed within the range, inclusive at both ends, excluding
        ' Estimate and Rebuild job types, and is spliced into nearly every query below. ReportSD
        ' and ReportED are concatenated as they are, so they must already be literals the SQL
        ' accepts.
        CriteriaJ = "(ClosedDate >= " & ReportSD & " AND ClosedDate <= " & ReportED &
                    " AND JobType <> 'Estimate' AND JobType <> 'Rebuild')"
        '--- How many customers in this period
        '--- Customer media
        If MySQLQuickQuery(
            "Select Count(DISTINCT Clients.ClientID) AS `Cnt`" &
            " FROM Clients INNER JOIN Jobs ON Clients.ClientID = Jobs.ClientID WHERE " & CriteriaJ, CustomerData, False) = True Then

            ' A client with several qualifying jobs is counted once. If the query fails,
            ' CustomerCnt keeps its default of 0 and the whole customer section is skipped.
            CustomerCnt = CustomerData.Rows(0).Item("Cnt")
        End If

        CurrentReportStatusCnt = 0
        ' Twenty equals the number of progress increments when every section runs: four customer
        ' steps, eleven vehicle steps and five job steps. A skipped section leaves the bar short
        ' of its maximum.
        CurrentReportStatusMax = 20
        If CustomerCnt <> 0 Then
            CurrentReportStatusCnt += 1
            StatusProgressUpdate(CurrentReportStatus,
                         CurrentReportStatusCnt,
                         CurrentReportStatusMax,
                         "",
                         False)
            ' Each media call passes a join, a criteria fragment and a count expression, with -1
            ' where a count would go. Later calls instead pass a count they have already worked
            ' out, with an empty join and empty criteria. The media flags are separate columns, so
            ' one client can count under several media, and these rows need not add up to
            ' CustomerCnt.
            Demographic("Clients INNER JOIN Jobs ON Clients.ClientID = Jobs.ClientID",
                        CriteriaJ & " AND MediaTV = True", "DEM_Customer", "Media",
                        CustomerCnt, "TV", -1, "Count(DISTINCT Clients.ClientID) AS `Cnt`")
            Demographic("Clients INNER JOIN Jobs ON Clients.ClientID = Jobs.ClientID",
                        CriteriaJ & " AND MediaInternet = True", "DEM_Customer", "Media",
                        CustomerCnt, "Internet", -1, "Count(DISTINCT Clients.ClientID) AS `Cnt`")
            Demographic("Clients INNER JOIN Jobs ON Clients.ClientID = Jobs.ClientID",
                        CriteriaJ & " AND MediaGoogle = True", "DEM_Customer", "Media",
                        CustomerCnt, "Google", -1, "Count(DISTINCT Clients.ClientID) AS `Cnt`")
            Demographic("Clients INNER JOIN Jobs ON Clients.ClientID = Jobs.ClientID",
                        CriteriaJ & " AND MediaFacebook = True", "DEM_Customer", "Media",
                        CustomerCnt, "Facebook", -1, "Count(DISTINCT Clients.ClientID) AS `Cnt`")
            Demographic("Clients INNER JOIN Jobs ON Clients.ClientID = Jobs.ClientID",
                        CriteriaJ & " AND MediaTwitter = True", "DEM_Customer", "Media",
                        CustomerCnt, "Twitter", -1, "Count(DISTINCT Clients.ClientID) AS `Cnt`")
            Demographic("Clients INNER JOIN Jobs ON Clients.ClientID = Jobs.ClientID",
                        CriteriaJ & " AND MediaRadio = True", "DEM_Customer", "Media",
                        CustomerCnt, "Radio", -1, "Count(DISTINCT Clients.ClientID) AS `Cnt`")
            Demographic("Clients INNER JOIN Jobs ON Clients.ClientID = Jobs.ClientID",
                        CriteriaJ & " AND MediaNewspaper = True", "DEM_Customer", "Media",
                        CustomerCnt, "Newspaper", -1, "Count(DISTINCT Clients.ClientID) AS `Cnt`")
            Demographic("Clients INNER JOIN Jobs ON Clients.ClientID = Jobs.ClientID",
                        CriteriaJ & " AND MediaYellow = True", "DEM_Customer", "Media",
                        CustomerCnt, "Yellow Pages", -1, "Count(DISTINCT Clients.ClientID) AS `Cnt`")
            Demographic("Clients INNER JOIN Jobs ON Clients.ClientID = Jobs.ClientID",
                        CriteriaJ & " AND MediaDirect = True", "DEM_Customer", "Media",
                        CustomerCnt, "Direct Marketing", -1, "Count(DISTINCT Clients.ClientID) AS `Cnt`")
            Demographic("Clients INNER JOIN Jobs ON Clients.ClientID = Jobs.ClientID",
                        CriteriaJ & " AND MediaPassing = True", "DEM_Customer", "Media",
                        CustomerCnt, "Just passing by", -1, "Count(DISTINCT Clients.ClientID) AS `Cnt`")
            Demographic("Clients INNER JOIN Jobs ON Clients.ClientID = Jobs.ClientID",
                        CriteriaJ & " AND MediaRec = True", "DEM_Customer", "Media",
                        CustomerCnt, "Recommended", -1, "Count(DISTINCT Clients.ClientID) AS `Cnt`")
            ' Other is chosen by non-empty MediaOther text rather than by a True flag.
            Demographic("Clients INNER JOIN Jobs ON Clients.ClientID = Jobs.ClientID",
                        CriteriaJ & " AND MediaOther <> ''", "DEM_Customer", "Media", CustomerCnt, "Other", -1, "Count(DISTINCT Clients.ClientID) AS `Cnt`")

            '--- How many types of customers
            CurrentReportStatusCnt += 1
            StatusProgressUpdate(CurrentReportStatus,
                         CurrentReportStatusCnt,
                         CurrentReportStatusMax,
                         "",
                         False)
            TypeCnt = 0
            ReDim GenderCnt(5)
            For CntC = 1 To 4
                GenderCnt(CntC) = 0
            Next
            ' DISTINCT over ClientID, Gender and Business gives one row per client as long as
            ' those fields hold one value per client. Gender is lower-cased before matching, so
            ' "Mr" and "MR" both count as male.
            If MySQLQuickQuery(
                "Select DISTINCT Clients.ClientID,Gender,Business" &
                " FROM Clients INNER JOIN Jobs ON Clients.ClientID = Jobs.ClientID WHERE " & CriteriaJ, CustomerData, False) = True Then
                For CntC = 0 To CustomerData.Rows.Count - 1
                    ClientRow = CustomerData.Rows(CntC)
                    Select Case LCase(ClientRow.Item("Gender"))
                        Case "mr"
                            GenderCnt(1) += 1
                        Case "mrs", "miss", "ms"
                            GenderCnt(2) += 1
                        ' Any other title, blank included, is split by the Business flag into
                        ' business or other.
                        Case Else
                            If GetBoolean(ClientRow.Item("Business")) = True Then
                                GenderCnt(3) += 1
                            Else
                                GenderCnt(4) += 1
                            End If
                    End Select
                Next
            End If
            ' These rows pass the counts tallied above, with an empty source and empty criteria.
            Demographic("", "", "DEM_Customer", "Type",
                        CustomerCnt, "Male", GenderCnt(1), "Count(*) AS `Cnt`")
            Demographic("", "", "DEM_Customer", "Type",
                        CustomerCnt, "Female", GenderCnt(2), "Count(*) AS `Cnt`")
            Demographic("", "", "DEM_Customer", "Type",
                        CustomerCnt, "Business", GenderCnt(3), "Count(*) AS `Cnt`")
            Demographic("", "''", "DEM_Customer", "Type",
                        CustomerCnt, "Other", GenderCnt(4), "Count(*) AS `Cnt`")

            '--- Is this a new or old customer
            CurrentReportStatusCnt += 1
            StatusProgressUpdate(CurrentReportStatus,
                         CurrentReportStatusCnt,
                         CurrentReportStatusMax,
                         "",
                         False)
            ' Clients created on or after the range start are New and earlier ones are Old. A
            ' client created mid-range who has a job closed in the range therefore counts as New.
            Demographic(
                "Clients INNER JOIN Jobs ON Clients.ClientID = Jobs.ClientID",
                CriteriaJ & " AND Created >= " & ReportSD, "DEM_Customer", "New", CustomerCnt, "New", -1, "Count(DISTINCT Clients.ClientID) AS `Cnt`")
            Demographic(
                "Clients INNER JOIN Jobs ON Clients.ClientID = Jobs.ClientID",
                CriteriaJ & " AND Created < " & ReportSD, "DEM_Customer", "New", CustomerCnt, "Old", -1, "Count(DISTINCT Clients.ClientID) AS `Cnt`")

            '--- What suburbs are our customers from?
            CurrentReportStatusCnt += 1
            StatusProgressUpdate(CurrentReportStatus,
                         CurrentReportStatusCnt,
                         CurrentReportStatusMax,
                         "",
                         False)
            ' Here EstimateCnter collects the clients of suburbs too small to get a row of their
            ' own.
            EstimateCnter = 0
            If MySQLQuickQuery(
                "Select DISTINCT Suburb" &
                " FROM Clients INNER JOIN Jobs ON Clients.ClientID = Jobs.ClientID WHERE " & CriteriaJ & " ORDER BY Suburb", CustomerData, False) = True Then
                For CntC = 0 To CustomerData.Rows.Count - 1
                    Criteria0 = CustomerData.Rows(CntC).Item("Suburb")
                    ' Blank suburbs are skipped in this loop and counted once, as Unspecified,
                    ' after it.
                    If Criteria0 <> "" Then
                        If MySQLQuickQuery(
                            "Select Count(DISTINCT Clients.ClientID) as `Cnt` from Clients INNER JOIN Jobs ON Clients.ClientID = Jobs.ClientID WHERE " & CriteriaJ & " AND Suburb = " & CreateMySQLQueryString(Criteria0),
                            CountData, False) = True Then
                            EstimateRow = CountData.Rows(0)
                            ' A suburb holding under 1% of CustomerCnt is folded into Various.
                            ' With CustomerCnt at 250, a suburb with 2 clients gives 200 / 250 =
                            ' 0.8 and is folded in, while one with 3 gives 1.2 and gets its own
                            ' row.
                            If EstimateRow.Item("Cnt") * 100 / CustomerCnt < 1 Then
                                EstimateCnter += EstimateRow.Item("Cnt")
                            Else
                                Demographic("", "", "DEM_Customer", "Suburb",
                                            CustomerCnt, Criteria0, EstimateRow.Item("Cnt"), "Count(*) AS `Cnt`")
                            End If
                        End If
                    End If
                Next
                ' The Various row is written even when its count is 0.
                Demographic("", "", "DEM_Customer", "Suburb",
                            CustomerCnt, "Various", EstimateCnter, "Count(*) AS `Cnt`")
                ' Unlike the other suburb rows, this one is counted by a query, and only when the
                ' distinct-suburb query above succeeded.
                Demographic("Clients INNER JOIN Jobs ON Clients.ClientID = Jobs.ClientID", CriteriaJ & " AND Suburb = ''", "DEM_Customer", "Suburb",
                            CustomerCnt, "Unspecified", -1, "Count(DISTINCT Clients.ClientID) AS `Cnt`")
            End If

        End If

        '--- How many vehicles
        CurrentReportStatusCnt += 1
        StatusProgressUpdate(CurrentReportStatus,
                     CurrentReportStatusCnt,
                     CurrentReportStatusMax,
                     "",
                     False)
        ' VehicleCnt is reset first, so a failed query leaves it at 0 and the vehicle section is
        ' skipped.
        VehicleCnt = 0
        ' Vehicles are counted by distinct Registration, so vehicle records that share a
        ' registration count once, both in this base and in every vehicle row.
        If MySQLQuickQuery(
            "Select Count(DISTINCT Registration) AS `Cnt`" &
            " from Vehicles INNER JOIN Jobs ON Vehicles.VehicleID = Jobs.VehicleID WHERE " & CriteriaJ, VehicleData, False) = True Then
            VehicleCnt = VehicleData.Rows(0).Item("Cnt")
        End If

        If VehicleCnt <> 0 Then
            '--- Vehicle makes
            CurrentReportStatusCnt += 1
            StatusProgressUpdate(CurrentReportStatus,
                         CurrentReportStatusCnt,
                         CurrentReportStatusMax,
                         "",
                         False)
            ' EstimateCnter is reset here because the suburb section may have left it non-zero.
            EstimateCnter = 0
            VehicleMakesCnt = 0
            ' Makes are taken in sorted order, and each one costs a further count query with the
            ' make escaped by CreateMySQLQueryString.
            If MySQLQuickQuery(
                "Select" &
                " DISTINCT Make" &
                " From Vehicles INNER JOIN Jobs ON Vehicles.VehicleID = Jobs.VehicleID WHERE " & CriteriaJ & " ORDER BY Make", VehicleData, False) = True Then
                For CntC = 0 To VehicleData.Rows.Count - 1
                    Criteria0 = VehicleData.Rows(CntC).Item("Make")
                    If MySQLQuickQuery(
                    "Select Count(DISTINCT Registration) as `Cnt`" &
                   " from Vehicles INNER JOIN Jobs ON Vehicles.VehicleID = Jobs.VehicleID WHERE " & CriteriaJ &
                    " AND Make = " & CreateMySQLQueryString(Criteria0),
                    CountData, False) = True Then
                        VehicleRow = CountData.Rows(0)
                        ' A blank make goes to Unspecified. Any other make under 1% of VehicleCnt
                        ' goes to Various, by the same rule as suburbs: with VehicleCnt at 400, a
                        ' make on 3 vehicles gives 0.75 and is folded in.
                        If Criteria0 = "" Then
                            VehicleMakesCnt += VehicleRow.Item("Cnt")
                        Else
                            If VehicleRow.Item("Cnt") * 100 / VehicleCnt < 1 Then
                                EstimateCnter += VehicleRow.Item("Cnt")
                            Else
                                Demographic("", "", "DEM_Vehicle", "Make", VehicleCnt, Criteria0, VehicleRow.Item("Cnt"), "Count(*) AS `Cnt`")
                            End If
                        End If
                    End If
                Next
                ' Various and Unspecified are both written after the loop, even when their counts
                ' are 0.
                Demographic("", "", "DEM_Vehicle", "Make", VehicleCnt, "Various", EstimateCnter, "Count(*) AS `Cnt`")
                Demographic("", "", "DEM_Vehicle", "Make", VehicleCnt, "Unspecified", VehicleMakesCnt, "Count(*) AS `Cnt`")
            End If

            '--- Vehicle years
            CurrentReportStatusCnt += 1
            StatusProgressUpdate(CurrentReportStatus,
                         CurrentReportStatusCnt,
                         CurrentReportStatusMax,
                         "",
                         False)
            EstimateCnter = 0
            VehicleYearsCnt = 0
            If MySQLQuickQuery(
                "Select" &
                " DISTINCT Year" &
                " From Vehicles INNER JOIN Jobs ON Vehicles.VehicleID = Jobs.VehicleID WHERE " & CriteriaJ & " ORDER BY Year", VehicleData, False) = True Then
                For CntC = 0 To VehicleData.Rows.Count - 1
                    ' Years are handled like makes: converted to text, quoted for the match, blank
                    ' values sent to Unspecified and values under 1% to Various.
                    Criteria0 = VehicleData.Rows(CntC).Item("Year")
                    If MySQLQuickQuery(
                    "Select Count(DISTINCT Registration) as `Cnt`" &
                   " from Vehicles INNER JOIN Jobs ON Vehicles.VehicleID = Jobs.VehicleID WHERE " & CriteriaJ &
                    " AND Year = " & CreateMySQLQueryString(Criteria0),
                    CountData, False) = True Then
                        VehicleRow = CountData.Rows(0)
                        If Criteria0 = "" Then
                            VehicleYearsCnt += VehicleRow.Item("Cnt")
                        Else
                            If VehicleRow.Item("Cnt") * 100 / VehicleCnt < 1 Then
                                EstimateCnter += VehicleRow.Item("Cnt")
                            Else
                                Demographic("", "", "DEM_Vehicle", "Year", VehicleCnt, Criteria0, VehicleRow.Item("Cnt"), "Count(*) AS `Cnt`")
                            End If
                        End If
                    End If
                Next
                Demographic("", "", "DEM_Vehicle", "Year", VehicleCnt, "Various", EstimateCnter, "Count(*) AS `Cnt`")
                Demographic("", "", "DEM_Vehicle", "Year", VehicleCnt, "Unspecified", VehicleYearsCnt, "Count(*) AS `Cnt`")
            End If

            '--- Vehicle type
            CurrentReportStatusCnt += 1
            StatusProgressUpdate(CurrentReportStatus,
                         CurrentReportStatusCnt,
                         CurrentReportStatusMax,
                         "",
                         False)
            VehicleTypeCnt = 0
            If MySQLQuickQuery(
                "Select" &
                " DISTINCT Type" &
                " From Vehicles INNER JOIN Jobs ON Vehicles.VehicleID = Jobs.VehicleID WHERE " & CriteriaJ & " ORDER BY Type", VehicleData, False) = True Then
                ' Types have no 1% cut-off: every non-blank type gets its own row, and no Various
                ' row is written.
                For CntC = 0 To VehicleData.Rows.Count - 1
                    Criteria0 = VehicleData.Rows(CntC).Item("Type")
                    If MySQLQuickQuery(
                    "Select Count(DISTINCT Registration) as `Cnt`" &
                   " from Vehicles INNER JOIN Jobs ON Vehicles.VehicleID = Jobs.VehicleID WHERE " & CriteriaJ &
                    " AND Type = " & CreateMySQLQueryString(Criteria0),
                    CountData, False) = True Then
                        VehicleRow = CountData.Rows(0)
                        If Criteria0 = "" Then
                            VehicleTypeCnt += VehicleRow.Item("Cnt")
                        Else
                            Demographic("", "", "DEM_Vehicle", "Type", VehicleCnt, Criteria0, VehicleRow.Item("Cnt"), "Count(*) AS `Cnt`")
                        End If
                    End If
                Next
                Demographic("", "", "DEM_Vehicle", "Type", VehicleCnt, "Unspecified", VehicleTypeCnt, "Count(*) AS `Cnt`")

            End If

            '--- Kilometres
            CurrentReportStatusCnt += 1
            StatusProgressUpdate(CurrentReportStatus,
                         CurrentReportStatusCnt,
                         CurrentReportStatusMax,
                         "",
                         False)
            ' Each kilometre band excludes its lower bound and includes its upper one, so 25,000
            ' falls in "10,001 to 25,000" and 25,001 in the next band. An odometer of 0 is
            ' reported as Unspecified.
            Demographic("Vehicles INNER JOIN Jobs ON Vehicles.VehicleID = Jobs.VehicleID",
                        CriteriaJ & " AND Odometer > 0 AND Odometer <= 10000",
                        "DEM_Vehicle", "Kms", VehicleCnt, "10,000 or less", -1, "Count(DISTINCT Registration) AS `Cnt`")
            Demographic("Vehicles INNER JOIN Jobs ON Vehicles.VehicleID = Jobs.VehicleID",
                        CriteriaJ & " AND Odometer > 10000 AND Odometer <= 25000",
                        "DEM_Vehicle", "Kms", VehicleCnt, "10,001 to 25,000", -1, "Count(DISTINCT Registration) AS `Cnt`")
            Demographic("Vehicles INNER JOIN Jobs ON Vehicles.VehicleID = Jobs.VehicleID",
                        CriteriaJ & " AND Odometer > 25000 AND Odometer <= 50000",
                        "DEM_Vehicle", "Kms", VehicleCnt, "25,001 to 50,000", -1, "Count(DISTINCT Registration) AS `Cnt`")
            Demographic("Vehicles INNER JOIN Jobs ON Vehicles.VehicleID = Jobs.VehicleID",
                        CriteriaJ & " AND Odometer > 50000 AND Odometer <= 75000",
                        "DEM_Vehicle", "Kms", VehicleCnt, "50,001 to 75,000", -1, "Count(DISTINCT Registration) AS `Cnt`")
            Demographic("Vehicles INNER JOIN Jobs ON Vehicles.VehicleID = Jobs.VehicleID",
                        CriteriaJ & " AND Odometer > 75000 AND Odometer <= 100000",
                        "DEM_Vehicle", "Kms", VehicleCnt, "75,001 to 100,000", -1, "Count(DISTINCT Registration) AS `Cnt`")
            Demographic("Vehicles INNER JOIN Jobs ON Vehicles.VehicleID = Jobs.VehicleID",
                        CriteriaJ & " AND Odometer > 100000 AND Odometer <= 150000",
                        "DEM_Vehicle", "Kms", VehicleCnt, "100,001 to 150,000", -1, "Count(DISTINCT Registration) AS `Cnt`")
            Demographic("Vehicles INNER JOIN Jobs ON Vehicles.VehicleID = Jobs.VehicleID",
                        CriteriaJ & " AND Odometer > 150000 AND Odometer <= 200000",
                        "DEM_Vehicle", "Kms", VehicleCnt, "150,001 to 200,000", -1, "Count(DISTINCT Registration) AS `Cnt`")
            Demographic("Vehicles INNER JOIN Jobs ON Vehicles.VehicleID = Jobs.VehicleID",
                        CriteriaJ & " AND Odometer > 200000 AND Odometer <= 300000",
                        "DEM_Vehicle", "Kms", VehicleCnt, "200,001 to 300,000", -1, "Count(DISTINCT Registration) AS `Cnt`")
            Demographic("Vehicles INNER JOIN Jobs ON Vehicles.VehicleID = Jobs.VehicleID",
                        CriteriaJ & " AND Odometer > 300000",
                        "DEM_Vehicle", "Kms", VehicleCnt, "More than 300,000", -1, "Count(DISTINCT Registration) AS `Cnt`")
            Demographic("Vehicles INNER JOIN Jobs ON Vehicles.VehicleID = Jobs.VehicleID",
                        CriteriaJ & " AND Odometer = 0",
                        "DEM_Vehicle", "Kms", VehicleCnt, "Unspecified", -1, "Count(DISTINCT Registration) AS `Cnt`")


            '--- Cylinders
            CurrentReportStatusCnt += 1
            StatusProgressUpdate(CurrentReportStatus,
                         CurrentReportStatusCnt,
                         CurrentReportStatusMax,
                         "",
                         False)
            ' Cylinders is matched as text against '4', '6', '8' and '12'. Any other non-blank
            ' value counts as Other and a blank one as Unspecified.
            Demographic("Vehicles INNER JOIN Jobs ON Vehicles.VehicleID = Jobs.VehicleID",
                        CriteriaJ & " AND Cylinders = '4'",
                        "DEM_Vehicle", "Cylinders", VehicleCnt, "Four (4) cyl", -1, "Count(DISTINCT Registration) AS `Cnt`")
            Demographic("Vehicles INNER JOIN Jobs ON Vehicles.VehicleID = Jobs.VehicleID",
                        CriteriaJ & " AND Cylinders = '6'",
                        "DEM_Vehicle", "Cylinders", VehicleCnt, "Six (6) cyl", -1, "Count(DISTINCT Registration) AS `Cnt`")
            Demographic("Vehicles INNER JOIN Jobs ON Vehicles.VehicleID = Jobs.VehicleID",
                        CriteriaJ & " AND Cylinders = '8'",
                        "DEM_Vehicle", "Cylinders", VehicleCnt, "Eight (8) cyl", -1, "Count(DISTINCT Registration) AS `Cnt`")
            Demographic("Vehicles INNER JOIN Jobs ON Vehicles.VehicleID = Jobs.VehicleID",
                        CriteriaJ & " AND Cylinders = '12'",
                        "DEM_Vehicle", "Cylinders", VehicleCnt, "Twelve (12) cyl", -1, "Count(DISTINCT Registration) AS `Cnt`")
            Demographic("Vehicles INNER JOIN Jobs ON Vehicles.VehicleID = Jobs.VehicleID",
                        CriteriaJ & " AND Cylinders <> '4' AND Cylinders <> '6' AND Cylinders <> '8' AND Cylinders <> '12' AND Cylinders <> ''",
                        "DEM_Vehicle", "Cylinders", VehicleCnt, "Other", -1, "Count(DISTINCT Registration) AS `Cnt`")
            Demographic("Vehicles INNER JOIN Jobs ON Vehicles.VehicleID = Jobs.VehicleID",
                        CriteriaJ & " AND Cylinders = ''",
                        "DEM_Vehicle", "Cylinders", VehicleCnt, "Unspecified", -1, "Count(DISTINCT Registration) AS `Cnt`")

            '--- Auto
            CurrentReportStatusCnt += 1
            StatusProgressUpdate(CurrentReportStatus,
                         CurrentReportStatusCnt,
                         CurrentReportStatusMax,
                         "",
                         False)
            ' Yes and No come from two separate queries on the Auto flag, and Aircon, Power, EFI
            ' and VABS below are paired the same way.
            Demographic("Vehicles INNER JOIN Jobs ON Vehicles.VehicleID = Jobs.VehicleID",
                        CriteriaJ & " AND Auto = True",
                        "DEM_Vehicle", "Auto", VehicleCnt, "Yes", -1, "Count(DISTINCT Registration) AS `Cnt`")
            Demographic("Vehicles INNER JOIN Jobs ON Vehicles.VehicleID = Jobs.VehicleID",
                        CriteriaJ & " AND Auto = False",
                        "DEM_Vehicle", "Auto", VehicleCnt, "No", -1, "Count(DISTINCT Registration) AS `Cnt`")

            '--- Air
            CurrentReportStatusCnt += 1
            StatusProgressUpdate(CurrentReportStatus,
                         CurrentReportStatusCnt,
                         CurrentReportStatusMax,
                         "",
                         False)
            Demographic("Vehicles INNER JOIN Jobs ON Vehicles.VehicleID = Jobs.VehicleID",
                        CriteriaJ & " AND Aircon = True",
                        "DEM_Vehicle", "Air", VehicleCnt, "Yes", -1, "Count(DISTINCT Registration) AS `Cnt`")
            Demographic("Vehicles INNER JOIN Jobs ON Vehicles.VehicleID = Jobs.VehicleID",
                        CriteriaJ & " AND Aircon = False",
                        "DEM_Vehicle", "Air", VehicleCnt, "No", -1, "Count(DISTINCT Registration) AS `Cnt`")

            '--- Power
            CurrentReportStatusCnt += 1
            StatusProgressUpdate(CurrentReportStatus,
                         CurrentReportStatusCnt,
                         CurrentReportStatusMax,
                         "",
                         False)
            Demographic("Vehicles INNER JOIN Jobs ON Vehicles.VehicleID = Jobs.VehicleID",
                        CriteriaJ & " AND Power = True",
                        "DEM_Vehicle", "Power", VehicleCnt, "Yes", -1, "Count(DISTINCT Registration) AS `Cnt`")
            Demographic("Vehicles INNER JOIN Jobs ON Vehicles.VehicleID = Jobs.VehicleID",
                        CriteriaJ & " AND Power = False",
                        "DEM_Vehicle", "Power", VehicleCnt, "No", -1, "Count(DISTINCT Registration) AS `Cnt`")

            '--- EFI
            CurrentReportStatusCnt += 1
            StatusProgressUpdate(CurrentReportStatus,
                         CurrentReportStatusCnt,
                         CurrentReportStatusMax,
                         "",
                         False)
            Demographic("Vehicles INNER JOIN Jobs ON Vehicles.VehicleID = Jobs.VehicleID",
                        CriteriaJ & " AND EFI = True",
                        "DEM_Vehicle", "EFI", VehicleCnt, "Yes", -1, "Count(DISTINCT Registration) AS `Cnt`")
            Demographic("Vehicles INNER JOIN Jobs ON Vehicles.VehicleID = Jobs.VehicleID",
                        CriteriaJ & " AND EFI = False",
                        "DEM_Vehicle", "EFI", VehicleCnt, "No", -1, "Count(DISTINCT Registration) AS `Cnt`")

            '--- VABS
            CurrentReportStatusCnt += 1
            StatusProgressUpdate(CurrentReportStatus,
                         CurrentReportStatusCnt,
                         CurrentReportStatusMax,
                         "",
                         False)
            Demographic("Vehicles INNER JOIN Jobs ON Vehicles.VehicleID = Jobs.VehicleID",
                        CriteriaJ & " AND VABS = True",
                        "DEM_Vehicle", "VABS", VehicleCnt, "Yes", -1, "Count(DISTINCT Registration) AS `Cnt`")
            Demographic("Vehicles INNER JOIN Jobs ON Vehicles.VehicleID = Jobs.VehicleID",
                        CriteriaJ & " AND VABS = False",
                        "DEM_Vehicle", "VABS", VehicleCnt, "No", -1, "Count(DISTINCT Registration) AS `Cnt`")

        End If

        '--- How many jobs
        CurrentReportStatusCnt += 1
        StatusProgressUpdate(CurrentReportStatus,
                     CurrentReportStatusCnt,
                     CurrentReportStatusMax,
                     "",
                     False)
        ' If the count query fails or the period has no jobs, JobCount stays 0 and every job row
        ' is skipped.
        JobCount = 0
        If MySQLQuickQuery(
            "Select Count(DISTINCT Jobs.JobID) AS `Cnt`" &
            " from Jobs WHERE " & CriteriaJ, JobData, False) = True Then
            JobCount = JobData.Rows(0).Item("Cnt")
        End If

        If JobCount <> 0 Then
            '--- Jobs closed by day of week
            CurrentReportStatusCnt += 1
            StatusProgressUpdate(CurrentReportStatus,
                         CurrentReportStatusCnt,
                         CurrentReportStatusMax,
                         "",
                         False)
            ' Slot numbers follow Weekday's default numbering, Sunday 1 through Saturday 7.
            ReDim JobMonths(8)
            For CntC = 1 To 7
                JobMonths(CntC) = 0
            Next
            If MySQLQuickQuery(
                "Select ClosedDate" &
                " FROM Jobs WHERE " & CriteriaJ, JobData, False) = True Then
                For CntC = 0 To JobData.Rows.Count - 1
                    ' GetDateFromMyDate turns the stored ClosedDate into a value that Weekday can
                    ' number, so a job closed on a Sunday increments JobMonths(1).
                    JobMonth = Weekday(GetDateFromMyDate(JobData.Rows(CntC).Item("ClosedDate"), ""))
                    JobMonths(JobMonth) += 1
                Next
            End If
            For CntC = 1 To 7
                ' Rows are written for all seven days, including days with no jobs, each labelled
                ' by WeekdayName and measured against JobCount.
                Demographic("", "", "DEM_", "JobStart", JobCount,
                            WeekdayName(CntC), JobMonths(CntC), "Count(*) AS `Cnt`")
            Next

            '--- Payments by media type
            CurrentReportStatusCnt += 1
            StatusProgressUpdate(CurrentReportStatus,
                         CurrentReportStatusCnt,
                         CurrentReportStatusMax,
                         "",
                         False)
            TotalPayCnt = 0
            ' Payments are selected by PaymentDate within the range and a non-zero ClientID, not
            ' by CriteriaJ, although they are only reported when JobCount is non-zero.
            If MySQLQuickQuery(
                "Select Count(*) AS `Cnt`" &
                " from Payments WHERE PaymentDate >= " & ReportSD & " AND PaymentDate <= " & ReportED & " AND ClientID <> 0", JobRows, False) = True Then
                TotalPayCnt = JobRows.Rows(0).Item("Cnt")
            End If

            If TotalPayCnt <> 0 Then
                PayCount = New Dictionary(Of Integer, Integer)
                If MySQLQuickQuery(
                    "Select *" &
                    " FROM Payments INNER JOIN MediaTypes ON Payments.MediaTypeID = MediaTypes.MediaTypeID" &
                    " WHERE PaymentDate >= " & ReportSD & " AND PaymentDate <= " & ReportED & " AND ClientID <> 0",
                    JobRows, False) = True Then
                    For CntC = 0 To JobRows.Rows.Count - 1
                        JobYear = JobRows.Rows(CntC).Item("MediaTypeID")
                        ' TryAdd stores 1 the first time a media type is seen. When the key
                        ' already exists it returns False, and the existing count is incremented
                        ' instead, so three payments of type 5 leave PayCount(5) at 3.
                        If PayCount.TryAdd(JobYear, 1) = False Then
                            PayCount(JobYear) += 1
                        End If
                    Next
                End If
                ' Every row of MediaTypes gets a report row, including media types with no
                ' payments.
                If MySQLQuickQuery(
                "Select * from MediaTypes", JobRows, False) = True Then
                    For CntC = 0 To JobRows.Rows.Count - 1
                        PayRow = JobRows.Rows(CntC)
                        JobYear = PayRow.Item("MediaTypeID")
                        ' Adding 0 for unused media types means the lookup in the next call never
                        ' meets a missing key.
                        PayCount.TryAdd(JobYear, 0)
                        ' Each row is measured against TotalPayCnt, the count of all qualifying
                        ' payments taken before the breakdown.
                        Demographic("", "", "DEM_", "JobPay", TotalPayCnt,
                                    PayRow.Item("MediaType"), PayCount(PayRow.Item("MediaTypeID")), "Count(*) AS `Cnt`")
                    Next
                End If
            End If

            '--- Costs
            CurrentReportStatusCnt += 1
            StatusProgressUpdate(CurrentReportStatus,
                         CurrentReportStatusCnt,
                         CurrentReportStatusMax,
                         "",
                         False)
            ReDim JobValue0(9)
            ReDim JobLabour0(9)
            ReDim JobMargin0(9)
            ReDim JobLabourPer0(11)
            ReDim JobMarginPer0(11)
            ' For each job in the period, its items are summed. Items with PartID 0 add their
            ' ServiceAmt to the service total, and all other items add TotalEx to parts and TV to
            ' a separate total.
            If MySQLQuickQuery("Select JobID,JobTotalInc" &
                              " FROM Jobs WHERE " & CriteriaJ, JobData, False) = True Then
                For CntC = 0 To JobData.Rows.Count - 1
                    JobRow = JobData.Rows(CntC)
                    ' JobTotalInc is the denominator of both ratios worked out below.
                    JobTotalInc = JobRow.Item("JobTotalInc")
                    JobParts = 0
                    JobService = 0
                    JobTV = 0
                    ' One extra query runs for every job, so this section's run time grows with
                    ' the number of jobs in the range.
                    If MySQLQuickQuery(
                        "Select PartID,ServiceAmt,TotalEx,TV" &
                        " FROM JobItems WHERE JobID = " & JobRow.Item("JobID"), CountData, False) = True Then
                        For CntC2 = 0 To CountData.Rows.Count - 1
                            EstimateRow = CountData.Rows(CntC2)
                            If EstimateRow.Item("PartID") = 0 Then
                                JobService += EstimateRow.Item("ServiceAmt")
                            Else
                                JobParts += EstimateRow.Item("TotalEx")
                                JobTV += EstimateRow.Item("TV")
                            End If
                        Next
                    End If
                    ' JobTotal is service plus parts minus TV. For example, a service item of 120
                    ' and a part with TotalEx 200 and TV 150 give 120 + 200 - 150 = 170.
                    JobTotal = JobParts + JobService - JobTV
                    JobLabourPer = 0.0
                    JobMarginPer = 0.0

                    ' Decimal division by zero throws, so a job whose total is 0 gets both ratios
                    ' set to 0. Continuing the example with JobTotalInc at 330, JobLabourPer is
                    ' 120 / 330 ≈ 0.364 and JobMarginPer is 170 / 330 ≈ 0.515, so both ratios are
                    ' fractions.
                    If JobTotalInc = 0 Then
                        JobLabourPer = 0
                        JobMarginPer = 0
                    Else
                        JobLabourPer = JobService / JobTotalInc
                        JobMarginPer = JobTotal / JobTotalInc
                    End If

                    ' Each job adds to all five bucket arrays once. The arrays build up across the
                    ' loop and are only read after it ends.
                    CheckJobMoney(JobTotalInc, JobValue0)
                    CheckJobMoney(JobService, JobLabour0)
                    CheckJobMoney(JobTotal, JobMargin0)
                    CheckJobPercentage(JobLabourPer, JobLabourPer0)
                    CheckJobPercentage(JobMarginPer, JobMarginPer0)
                Next
            End If

            CurrentReportStatusCnt += 1
            StatusProgressUpdate(CurrentReportStatus,
                         CurrentReportStatusCnt,
                         CurrentReportStatusMax,
                         "",
                         False)
            ' Every bucket row is measured against JobCount, the distinct job count taken earlier
            ' under the same CriteriaJ.
            InsertJobMoney("DEM_", "JobValue", JobValue0, JobCount)
            InsertJobMoney("DEM_", "JobLabour", JobLabour0, JobCount)
            InsertJobMoney("DEM_", "JobGross", JobMargin0, JobCount)
            InsertJobPercentage("DEM_", "JobLabourPer", JobLabourPer0, JobCount)
            InsertJobPercentage("DEM_", "JobGrossPer", JobMarginPer0, JobCount)
        End If

        ' The report tables are written back and the report is shown only after all rows are
        ' produced, and both steps run even when every section was skipped.
        UpdateReportDatabases()

        ShowReport(Nothing, False)

    End Sub

End Module
