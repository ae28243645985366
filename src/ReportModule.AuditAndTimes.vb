' Builds printable reports from MySQL data. Most procedures run in two phases: phase 1 only asks
' for criteria, and any other phase calls InitReport, fills the report tables, calls
' UpdateReportDatabases and then ShowReport, in that order. Rows from the query are checked in
' code against the user's selections (suppliers, clients, employees) rather than in the SQL. The
' date range comes from the shared ReportSD and ReportED values. Some queries compare them
' directly as integer dates, and others first turn them into quoted 'yyyy-MM-dd HH:mm:ss'
' literals.
Partial Module ReportModule

    Public Sub DoAuditReport(AuditID As Integer)

        Dim AuditDT As DataTable = Nothing, LastAuditDT As DataTable = Nothing, RTV As DataTable,
        AuditItemsDT As DataTable, AuditItemsDR As DataRow, TextItemsDT As DataTable = Nothing,
        I As Integer

        CurrentReportTitle = "Licensed vehicle tester audit checklist"

        ' The audit report has no criteria phase. It fills two tables: 130_Audit gets one header
        ' row and 130_AuditItems gets one row per checklist item.
        If InitReport({"130_Audit", "130_AuditItems"}, False, True, "", "") Then
            RTV = GetReportDataTable("130_Audit")
            AuditItemsDT = GetReportDataTable("130_AuditItems")

            ' Only the first returned row is read, and the header row is added only when this
            ' query succeeds. If it fails, the checklist is still printed, just without a header
            ' row.
            If MySQLQuickQuery("Select * FROM Audits WHERE AuditID = " & AuditID, AuditDT, False) Then
                AuditItemsDR = RTV.NewRow()
                AuditItemsDR("AuditDate") = GetDateStringFromMyDate(CInt(AuditDT.Rows(0)("AuditDate")))
                AuditItemsDR("Audited") = AuditDT.Rows(0)("Audited")
                AuditItemsDR("Auditor") = AuditDT.Rows(0)("Auditor")
                ' Takes the newest audit date among all other audits. This can be later than the
                ' current audit's date, because it is ordered by date and not limited to earlier
                ' audits. LastAuditDate stays unset if the query fails.
                If MySQLQuickQuery("Select AuditDate FROM Audits WHERE AuditID <> " & AuditID & " ORDER BY AuditDate DESC LIMIT 1", LastAuditDT, False) Then
                    AuditItemsDR("LastAuditDate") = GetDateStringFromMyDate(CInt(LastAuditDT.Rows(0)("AuditDate")))
                End If
                ' Runs whether or not the query succeeded, so the table is released on both paths.
                CleanupDT(LastAuditDT)
                RTV.Rows.Add(AuditItemsDR)
            End If
            CleanupDT(AuditDT)

            ' The checklist comes from TextItems of class 'RW'. Each Title is turned into the item
            ' number, and rows keep the SQL text order of Title, so "10" is added before "2".
            If MySQLQuickQuery("Select * FROM TextItems WHERE Class = 'RW' ORDER BY Title", TextItemsDT, False) Then
                For I = 0 To TextItemsDT.Rows.Count - 1
                    With TextItemsDT.Rows(I)
                        AuditItemsDR = AuditItemsDT.NewRow()
                        AuditItemsDR("Number") = GetInteger(.Item("Title"))
                        AuditItemsDR("Item") = .Item("Description")
                        AuditItemsDT.Rows.Add(AuditItemsDR)
                    End With
                Next I
            End If
            CleanupDT(TextItemsDT)

            ' AuditDT is reused here after its cleanup. This step must run after the checklist is
            ' filled, because saved notes are attached to existing checklist rows by number.
            If MySQLQuickQuery("Select * FROM AuditItems WHERE AuditID = " & AuditID, AuditDT, False) Then
                For I = 0 To AuditDT.Rows.Count - 1
                    With AuditDT.Rows(I)
                        AuditItemsDR = FindDataRow(AuditItemsDT, "Number", .Item("AuditItemNo"), "", Nothing, "", Nothing, "", Nothing)
                        ' A saved item whose number has no matching checklist row is dropped
                        ' without any message.
                        If AuditItemsDR IsNot Nothing Then AuditItemsDR("Notes") = .Item("AuditItem")
                    End With
                Next I
            End If
            CleanupDT(AuditDT)

            UpdateReportDatabases()
            ShowReport(New ReportOptionsType With {.BlankDesc = True}, False)
        End If

    End Sub

    Public Sub DoPurchaseOrderDetailReport(Phase As Integer)

        Dim DT As DataTable = Nothing, TheDT As DataTable, I As Integer, DR As DataRow

        ' Phase 1 only gathers the date range and suppliers. The report itself is built on a later
        ' call, which reads the stored criteria.
        If Phase = 1 Then
            GetReportCriteria(New List(Of String) From {"DateRange", "Suppliers"})
        Else
            If InitReport({"131_POD"}, False, True, "", "") Then
                TheDT = GetReportDataTable("131_POD")
                ' PODate is compared directly with ReportSD and ReportED, so both ends are
                ' inclusive in the integer date form. Only purchase orders of type 'P' are
                ' included, and the supplier filter is applied in the loop below.
                If MySQLQuickQuery("Select Suppliers.SupplierID,Supplier,POs.POID,PODate,PORef,POs.Comments,PartNumber,Part,PartType,POItems.JobID,POItems.Qty,Received FROM ((POs INNER JOIN Suppliers ON POs.SupplierID = Suppliers.SupplierID) INNER JOIN POItems ON POs.POID = POItems.POID) INNER JOIN Parts ON POItems.PartID = Parts.PartID " &
                                   "WHERE POType = 'P' AND PODate >= " & ReportSD & " AND PODate <= " & ReportED & " ORDER BY PODate,POs.POID", DT, False) Then
                    For I = 0 To DT.Rows.Count - 1
                        With DT.Rows(I)
                            If HaveSelectedSupplier(CInt(.Item("SupplierID"))) Then
                                DR = TheDT.NewRow()
                                DR("POID") = .Item("POID")
                                DR("TheDate") = GetDateStringFromMyDate(CInt(.Item("PODate")))
                                DR("Supplier") = .Item("Supplier")
                                DR("Ref") = .Item("PORef")
                                ' Comments, part number and part text are each cut to their first
                                ' 255 characters.
                                DR("Comments") = Left(CStr(.Item("Comments")), 255)
                                DR("Item") = Left(CStr(.Item("PartNumber")), 255)
                                DR("Description") = Left(CStr(.Item("Part")), 255)
                                DR("PartType") = .Item("PartType")
                                DR("JobID") = .Item("JobID")
                                DR("Quantity") = .Item("Qty")
                                DR("Received") = .Item("Received")
                                ' Outstanding is ordered minus received. For example, 10 ordered
                                ' and 4 received gives 6, and receiving more than was ordered
                                ' gives a negative value.
                                DR("Outstanding") = (.Item("Qty") - .Item("Received"))
                                TheDT.Rows.Add(DR)
                            End If
                        End With
                    Next I
                End If
                CleanupDT(DT)
                UpdateReportDatabases()
                ShowReport(Nothing, False)
            End If
        End If

    End Sub

    Public Sub DoMyACReport(Phase As Integer)

        Dim DT As DataTable = Nothing, TheDT As DataTable, I As Integer, DR As DataRow, All As Boolean

        If Phase = 1 Then
            GetReportCriteria(New List(Of String) From {"DateRange", "Clients", "MyAC"})
        Else
            If InitReport({"132_MyAC"}, False, True, "", "") Then
                TheDT = GetReportDataTable("132_MyAC")
                ' With MyAC_All set, every communication type passes. Otherwise only types for
                ' which MyAC_GetDays returns more than zero are kept.
                All = HaveReportCriteria("MyAC_All")
                ' The upper bound is strictly before one day after the end date, so the whole end
                ' day is covered. A client is joined when it matches either the sender or the
                ' recipient. The title comes from the comm item named 'title', and rows without
                ' one still appear because of the LEFT JOINs.
                If MySQLQuickQuery("Select CommType,Sent,Received,FromID,ToID,`Read`,Clients.ClientID,Clients.PersonID,ClientCompany,FirstName,Gender,Registration,Make,Model,ItemValue AS `Title` " &
                   "FROM (((MyAC_Comms LEFT JOIN MyAC_CommItems ON MyAC_Comms.CommID = MyAC_CommItems.CommID AND MyAC_CommItems.ItemName LIKE 'title') LEFT JOIN Vehicles ON MyAC_Comms.VehicleID = Vehicles.VehicleID) LEFT JOIN Clients ON (MyAC_Comms.FromID > 0 AND MyAC_Comms.FromID = Clients.PersonID) OR (MyAC_Comms.ToID > 0 AND MyAC_Comms.ToID = Clients.PersonID)) " &
                   "WHERE Sent >= " & GetDateFromMyDate(ReportSD, "").ToString("\'yyyy-MM-dd HH:mm:ss\'") & " AND Sent < " & DateAdd(DateInterval.Day, 1, GetDateFromMyDate(ReportED, "")).ToString("\'yyyy-MM-dd HH:mm:ss\'") & " ORDER BY Sent", DT, False) Then
                    For I = 0 To DT.Rows.Count - 1
                        With DT.Rows(I)
                            If HaveSelectedClient(CInt(.Item("ClientID"))) And (All Or MyAC_GetDays(CType(CInt(.Item("CommType")), MyAC_CommType)) > 0) Then
                                DR = TheDT.NewRow()
                                ' Concatenating with an empty string turns a DBNull into an empty
                                ' string instead of raising an error.
                                DR("SentDT") = "" & .Item("Sent")
                                DR("MsgType") = MyAC_GetCommType(CInt(.Item("CommType")))
                                DR("MsgTitle") = "" & .Item("Title")
                                DR("ReceivedDT") = "" & .Item("Received")
                                DR("Client") = GetClientDetails(DT.Rows(I), False, False, 0, False, False)
                                ' When GetClientDetails gives an empty string, the row shows
                                ' "Unknown".
                                If DR("Client") = "" Then DR("Client") = "Unknown"
                                DR("Vehicle") = .Item("Make") & " " & .Item("Model") & " " & .Item("Registration")
                                ' Read stays blank for unread messages; only read ones show "Yes".
                                If CBool(.Item("Read")) Then DR("Read") = "Yes"
                                TheDT.Rows.Add(DR)
                            End If
                        End With
                    Next I
                End If
                CleanupDT(DT)
                UpdateReportDatabases()
                ShowReport(Nothing, False)
            End If
        End If

    End Sub

    Public Sub DoBounceReport(Phase As Integer)

        Dim DT As DataTable = Nothing, TheDT As DataTable, I As Integer, DR As DataRow

        If Phase = 1 Then
            ' This report asks only for a date range, so no client filter is applied.
            GetReportCriteria(New List(Of String) From {"DateRange"})
        Else
            If InitReport({"134_Bounce"}, False, True, "", "") Then
                TheDT = GetReportDataTable("134_Bounce")
                ' Bounce records in SReps are linked to clients through LinkID. Here the upper
                ' bound is inclusive (<=) of the moment one day after the end date.
                If MySQLQuickQuery("Select ClientCompany,FirstName,SRepDT,RepValue " &
                                   "FROM SReps INNER JOIN Clients ON Clients.ClientID = SReps.LinkID WHERE RepType = 'Bounce' " &
                                   "AND SRepDT >= " & GetDateFromMyDate(ReportSD, "").ToString("\'yyyy-MM-dd HH:mm:ss\'") &
                                   " AND SRepDT <= " & DateAdd(DateInterval.Day, 1, GetDateFromMyDate(ReportED, "")).ToString("\'yyyy-MM-dd HH:mm:ss\'") &
                                   " ORDER BY SRepDT", DT, False) Then
                    For I = 0 To DT.Rows.Count - 1
                        With DT.Rows(I)
                            DR = TheDT.NewRow()
                            DR("TheDate") = GetReportDateString(.Item("SRepDT"), "dd/MM/yy")
                            DR("Client") = GetClientName(DT.Rows(I))
                            DR("Email") = .Item("RepValue")
                            TheDT.Rows.Add(DR)
                        End With
                    Next I
                End If
                CleanupDT(DT)
                UpdateReportDatabases()
                ShowReport(Nothing, False)
            End If
        End If

    End Sub

    Public Sub DoTimesReport(Phase As Integer)

        Dim DT As DataTable = Nothing, TheDT As DataTable, I As Integer, DR As DataRow, EmployeesExtraCriteria As String = ""

        If Phase = 1 Then
            GetReportCriteria(New List(Of String) From {"DateRange", "Employees"})
        Else
            ' Hidden employees are excluded unless the EmployeesHidden criterion is set. The
            ' condition is added to the SQL as text.
            If Not HaveReportCriteria("EmployeesHidden") Then EmployeesExtraCriteria = " AND Employees.Hidden = False"
            If InitReport({"135_Times"}, False, True, "", "") Then
                TheDT = GetReportDataTable("135_Times")
                ' This is an overlap test: a shift counts if it started no later than one day
                ' after the end date and ended on or after the start date. That way, shifts
                ' crossing either edge of the range are included. Shifts that are still open
                ' (TimeOff is NULL) are left out.
                If MySQLQuickQuery("Select * " &
                       "FROM Times INNER JOIN Employees ON Times.EmployeeID = Employees.EmployeeID " &
                       "WHERE TimeOn <= " & DateAdd(DateInterval.Day, 1, GetDateFromMyDate(ReportED, "")).ToString("\'yyyy-MM-dd HH:mm:ss\'") &
                       " AND TimeOff >= " & GetDateFromMyDate(ReportSD, "").ToString("\'yyyy-MM-dd HH:mm:ss\'") &
                       " AND TimeOff IS NOT NULL " & EmployeesExtraCriteria & " ORDER BY TimeOn", DT, False) Then
                    For I = 0 To DT.Rows.Count - 1
                        With DT.Rows(I)
                            If HaveSelectedEmployee(CInt(.Item("EmployeeID"))) Then
                                Dim Emp As String = GetEmployeeDetails(DT.Rows(I), False)
                                DR = TheDT.NewRow()
                                DR("Employee") = Emp
                                ' Date and time are formatted separately and joined with a space,
                                ' giving something like "05/03/24 9:30AM".
                                DR("TimeOn") = GetReportDateString(.Item("TimeOn"), "dd/MM/yy") & " " & GetReportDateString(.Item("TimeOn"), "h:mmtt")
                                DR("TimeOff") = GetReportDateString(.Item("TimeOff"), "dd/MM/yy") & " " & GetReportDateString(.Item("TimeOff"), "h:mmtt")
                                ' The stored CalcTime is divided by 60, so a stored 90 is reported
                                ' as 1.5.
                                DR("CalcTime") = .Item("CalcTime") / 60
                                TheDT.Rows.Add(DR)
                            End If
                        End With
                    Next I
                End If
                CleanupDT(DT)
                UpdateReportDatabases()
                ShowReport(Nothing, False)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Only the ordinary space character is removed; tabs and other whitespace stay. Passing
    ''' Nothing raises a NullReferenceException, because Replace is called on the instance.
    ''' </summary>
    Public Function NoSpaces(InWhat As String) As String

        'Just removes spaces

        NoSpaces = InWhat.Replace(" ", "")

    End Function

End Module
