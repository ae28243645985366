' Sets up and refreshes a client details form. PrepMe normalises the fields already on the form,
' works out year-to-date sales net of credits, sets the layout, and then calls ShowData, PrepDisc
' and ShowMobileTitle. MyEvent turns notifications from other forms into a new estimate, a data or
' history refresh, or placing an address. ShowHistory rebuilds HistGrid from the database, using
' the view picked in ShowBox and the StartDate/EndDate range. Discounts are held in two places:
' the stored ClientDiscount fields and the editable PL/P/L boxes. PrepDisc copies stored to
' editable, SetDisc copies back, and both end by redrawing DiscLabel through SetDiscLabel.
Imports TenTec.Windows.iGridLib

Partial Public Class ClientDetailsForm
    Inherits MyBaseFormClass

    ''' <summary>
    ''' Order matters here. FormReady is cleared first, and ShowHistory returns at once while it is
    ''' False, so the combo loads and field fixes below cannot rebuild the history grid halfway
    ''' through. FormReady is set back to True only just before ShowData.
    ''' </summary>
    Public Overrides Sub PrepMe()

        'Prep form before it is loaded from list
        Dim BalanceDT As DataTable = Nothing

        FormReady = False

        MyDateComboLoad(Me, True, "")

        ' SubCombo has to be filled before FindComboNumberValue can select the stored parent from
        ' SubOfID.
        LoadSubs(SubCombo, "Clients", "ClientID", "FullClientCompany", CInt(ClientID.Text), True, "", True, False, "", "", "")

        FindComboNumberValue(SubCombo, GetInteger(SubOfID.Text))

        CheckParent()
        UseAddressCheck()

        'If this is a parent client, do not assign it to a sub client
        If ValidID(ClientID.Text) Then
            ' Any client whose SubOfID points at this ClientID makes this record a parent. Its own
            ' parent selector is then locked.
            If MySQLCheckQuery("Select * from Clients WHERE SubOfID = " & GetInteger(ClientID.Text), False) Then
                SubCombo.Enabled = False
            End If
        End If

        ' The "Cash Sale" record has its name and parent locked and gets a fixed date range index.
        If ClientCompany.Text = "Cash Sale" Then
            ClientCompany.Enabled = False
            SubCombo.Enabled = False
            DateCombo.SelectedIndex = 3
        Else
            ClientCompany.Enabled = True
        End If

        If Created.Text = "" Then
            Created.Text = Date.Now.ToString("dd/MM/yy")
        End If


        ' Each PP field that is not numeric or is exactly the text "0" is reset to "1" before
        ' PresentPP shows them. For example "" and "abc" become "1" and "2.5" is kept. The check
        ' compares text, so "0.0" is left alone.
        If Not IsNumeric(PPFP.Text) Or PPFP.Text = "0" Then
            PPFP.Text = "1"
        End If
        If Not IsNumeric(PPMech.Text) Or PPMech.Text = "0" Then
            PPMech.Text = "1"
        End If
        If Not IsNumeric(PPLabour.Text) Or PPLabour.Text = "0" Then
            PPLabour.Text = "1"
        End If
        If Not IsNumeric(PPParts.Text) Or PPParts.Text = "0" Then
            PPParts.Text = "1"
        End If
        PresentPP()

        ' A new client gets these defaults. An existing client gets its year-to-date sales worked
        ' out instead.
        If Not ValidID(ClientID.Text) Then 'When adding
            IsPrivate.Checked = True
            YTDSales.Text = ""
            UseAddress.Checked = True
            PaymentTerms.Text = "Cash on delivery"
            SubCombo.Enabled = True
        Else 'When editing
            'This is in the correct format by default.
            Dim MyTotal As Decimal = 0
            Dim YearStart As Long
            ' YearStart is "1/1/" plus the current year, turned by GetMyDateFromDate into the same
            ' numeric form that ClosedDate holds, so it can be compared directly in SQL.
            YearStart = GetMyDateFromDate("1/1/" & Date.Now.ToString("yyyy"))
            ' Closed non-credit jobs since YearStart are added and credit jobs are taken away. For
            ' example, 1500 in jobs and 200 in credits show 1300. A NULL sum, meaning no matching
            ' jobs, is skipped and leaves the total at 0.
            If MySQLQuickQuery("Select Sum(JobTotalInc) AS `YTD` from Jobs WHERE ClosedDate >= " & YearStart & " AND ClientID = " & GetInteger(ClientID.Text) & " AND JobType <> 'Credit'",
                           BalanceDT, False) Then
                If Not IsDBNull(BalanceDT.Rows(0)("YTD")) Then
                    MyTotal += BalanceDT.Rows(0)("YTD")
                End If

            End If
            If MySQLQuickQuery("Select Sum(JobTotalInc) AS `YTD` from Jobs WHERE ClosedDate >= " & YearStart & " AND ClientID = " & GetInteger(ClientID.Text) & " AND JobType = 'Credit'",
                           BalanceDT, False) Then
                If Not IsDBNull(BalanceDT.Rows(0)("YTD")) Then
                    MyTotal -= BalanceDT.Rows(0)("YTD")
                End If

            End If
            YTDSales.Text = FormatCurrency(MyTotal)

            CleanupDT(BalanceDT)
        End If


        If IsNumeric(CurrentBalance.Text) Then
            ' The stored balance has its sign flipped for display, so a stored -250 shows as 250
            ' in currency format. Text that is not numeric is left as it is.
            CurrentBalance.Text = FormatCurrency(-GetCurrency(CurrentBalance.Text))
        End If

        ' The checkbox mirrors whether ChargeAccount holds a non-zero number.
        If GetInteger(ChargeAccount.Text) = 0 Then
            ChargeAccountCheck.Checked = False
        Else
            ChargeAccountCheck.Checked = True
        End If


        FormReady = True

        ShowData()

        ' When PersonID is a valid ID, TaskGrid is narrowed to make room for the MyAC grid and its
        ' message button. Otherwise TaskGrid takes the full history width and both are hidden.
        IsMyAC = ValidID(GetInteger(PersonID.Text))
        If IsMyAC Then
            TaskGrid.Width = 455
            MyACGrid.Visible = True
            NewMyACMessageBut.Visible = True

        Else
            TaskGrid.Width = HistGrid.Width
            MyACGrid.Visible = False
            NewMyACMessageBut.Visible = False
        End If

        ' PrepDisc runs after ShowData, so the discount boxes are filled from the ClientDiscount
        ' fields as they stand at that point.
        PrepDisc()
        ShowHaveComments(Me)
        ShowMobileTitle()

    End Sub
    ''' <summary>
    ''' "Vehicle" starts a new estimate for this client with the chosen vehicle, and "No Vehicle"
    ''' starts one with vehicle 0. "Address" is ignored while UseParent is ticked. "Billing Address"
    ''' is placed, with the True flag, only while UseAddress is unticked.
    ''' </summary>
    Public Overrides Sub MyEvent(What As String, ID As Object)

        'Perform tasks after forms and passwords have run
        Select Case What
            Case "Vehicle"
                DoJobCard(0, "NewEstimate", GetInteger(ClientID.Text), GetInteger(ID), False)
            Case "No Vehicle"
                DoJobCard(0, "NewEstimate", GetInteger(ClientID.Text), 0, False)
            Case "Job Update"
                RefreshForm(Me)
                ShowData()
            Case "Task Update", "Note Update", "MyAC message Update"
                ShowData()
            Case "Client Category"
                ClientCatID.Text = ID.ToString
                Category.Text = GetClientCat(ID)
            ' The date controls are updated before ShowHistory reads StartDate and EndDate.
            Case "StartDate", "EndDate"
                MyDateUpdate(Me)
                ShowHistory()
            Case "DateRangeChange"
                ShowHistory()
            Case "Driver Update"
                ShowData()
            Case "Address"
                If UseParent.Checked Then Exit Sub
                PlaceAddress(Me, ID, False)
            Case "Billing Address"
                If UseAddress.Checked = False Then PlaceAddress(Me, ID, True)
        End Select

    End Sub
    ''' <summary>
    ''' Each view builds its own SQL, lays out HistGrid's columns and fills the grid. A client
    ''' without a valid ID gets NothingInGrid instead.
    ''' </summary>
    Public Sub ShowHistory()

        'Shows Vehicle History
        If FormReady = False Then Exit Sub
        Dim JobID As Integer
        Dim DefaultClientID As Integer
        Dim TaskText As String
        Dim SentEmail As Boolean 'Used to show if mobile email was sent to customer

        Dim HistDT As DataTable = Nothing
        Dim TasksDT As DataTable = Nothing
        Dim SQL As String
        Dim DR As DataRow
        Dim NewRow As iGRow

        'Refresh history from combo box
        Dim TasksEmailDB As New List(Of String)
        ' The range is shared by every view but applies to a different column in each: ClosedDate,
        ' OpenedDate, StartDate, DateOn or PaymentDate. A bound of 0 or less adds no filter, so
        ' that side of the range stays open.
        Dim StartClosedDate As Integer = GetMyDateFromString(StartDate.Text)
        Dim EndClosedDate As Integer = GetMyDateFromString(EndDate.Text)

        Select Case ShowBox.Text

            Case "Jobs", "Jobs - all", "Jobs - loyalty", "Jobs - RSA"

                '*** Show Jobs invoiced
                DeleteBut.Enabled = True

                If ValidID(ClientID.Text) Then

                    'Pull Tasks indicating Job was emailed to customer
                    DefaultClientID = GetInteger(ClientID.Text)

                    ' Jobs.JobID is selected twice: once as the hidden key and once as the visible
                    ' Job#. The constant 0 is a placeholder for the emailed flag, which is filled
                    ' in later. Jobs whose OrigClientID is this client are also included. The Main
                    ' condition limits the joined items to the main one, or none, while still
                    ' keeping jobs that have no items.
                    SQL = "Select Jobs.JobID,ClosedDate,Jobs.JobID,Registration,Service,JobTotalInc,Paid,JobTotalInc-Paid AS `Balance`,0,Jobs.ClientID AS `_JC`,JobType," &
                    "IF(Jobs.TransactionID=-1,'YES','NO') FROM (((Jobs LEFT JOIN Vehicles ON Jobs.VehicleID = Vehicles.VehicleID) LEFT JOIN JobItems ON JobItems.JobID = Jobs.JobID) LEFT JOIN Services ON Services.ServiceID = JobItems.ServiceID) " &
                    "WHERE (Jobs.ClientID = " & DefaultClientID & " OR Jobs.OrigClientID = " & DefaultClientID & ") " &
                    " AND (JobItems.Main = True OR IsNull(JobItems.Main))" &
                    "  AND ClosedDate <> 0"

                    ' The loyalty view keeps only jobs with non-zero Points, and the RSA view
                    ' keeps only jobs flagged RSA.
                    Select Case ShowBox.Text
                        Case "Jobs - loyalty"
                            SQL &= " AND Jobs.Points <> 0"
                        Case "Jobs - RSA"
                            SQL &= " AND Jobs.RSA = True"
                    End Select

                    If StartClosedDate > 0 Then
                        SQL &= " AND ClosedDate >= " & StartClosedDate
                    End If
                    If EndClosedDate > 0 Then
                        SQL &= " AND ClosedDate <= " & EndClosedDate
                    End If

                    SQL &= " ORDER BY ClosedDate DESC, Jobs.JobID DESC"
                    MySQLQuickQuery(SQL, HistDT, False)

                    ' The headers line up with the SELECT columns. The loop below relies on these
                    ' indexes: 0 job ID, 5 value, 6 paid, 7 balance, 8 emailed, 9 the job's
                    ' current ClientID, and 11 the archive flag.
                    SetupGridFromArray(HistGrid, {"_JobID", "Date", "Job#", "Rego", "Description", "Value", "Paid", "Balance", "^E", "_OC", "_JobType", "_Arc"})
                    PopulateGrid(HistGrid, HistDT, False, PickMode.PM_Nothing, False, -1, "", -1, "", False, False)
                    HistGrid.Footer.Cells(0, 5).AggregateFunction = iGAggregateFunction.Sum
                    HistGrid.Footer.Cells(0, 6).AggregateFunction = iGAggregateFunction.Sum
                    HistGrid.Footer.Cells(0, 7).AggregateFunction = iGAggregateFunction.Sum

                    CleanupDT(HistDT)


                    If HistGrid.Rows.Count > 0 Then

                        TasksEmailDB.Clear()
                        ' The matching task titles are read once per refresh and then checked in
                        ' memory for each grid row, instead of running one query per job.
                        SQL = "Select TaskTitle FROM Tasks WHERE ItemType = 1 AND TaskType = 2 AND LinkID = " & DefaultClientID & " AND TaskTitle LIKE '%emailed to client%'"
                        If MySQLQuickQuery(SQL, TasksDT, False) Then
                            For i As Integer = 0 To TasksDT.Rows.Count - 1
                                TasksEmailDB.Add(TasksDT.Rows(i)("TaskTitle"))

                            Next
                        End If
                        CleanupDT(TasksDT)

                        ' BeginUpdate and EndUpdate wrap the per-row edits so the grid redraws
                        ' only once.
                        HistGrid.BeginUpdate()

                        For i As Integer = 0 To HistGrid.Rows.Count - 1

                            ' A job listed because of OrigClientID now belongs to another client,
                            ' so its money columns are zeroed. The footer sums then count only
                            ' this client's amounts.
                            If GetInteger(HistGrid.Cells(i, 9).Value) <> GetInteger(ClientID.Text) Then
                                HistGrid.Cells(i, 5).Value = 0
                                HistGrid.Cells(i, 6).Value = 0
                                HistGrid.Cells(i, 7).Value = 0
                            End If
                            ' A balance that is not zero is shown in red.
                            If GetCurrency(HistGrid.Cells(i, 7).Value) = 0 Then HistGrid.Cells(i, 7).ForeColor = Color.Black Else HistGrid.Cells(i, 7).ForeColor = Color.Red

                            SentEmail = False
                            JobID = GetInteger(HistGrid.Cells(i, 0).Value)
                            ' The leading space stops one job number matching inside a longer one.
                            ' For job 45 the search text is " 45 emailed to client", which is not
                            ' found in "Job 145 emailed to client" because the character before
                            ' the 4 there is "1".
                            TaskText = " " & JobID & " emailed to client"
                            For Each CheckTask In TasksEmailDB
                                If InStr(CheckTask, TaskText) > 0 Then
                                    SentEmail = True
                                    Exit For
                                End If
                            Next
                            HistGrid.Cells(i, 8).Value = SentEmail

                            Dim IsArchived As Boolean = GetBoolean(HistGrid.Cells(i, 11).Value)  'True = Archived Invoice.

                        Next

                        HistGrid.EndUpdate()

                    End If

                Else
                    NothingInGrid(HistGrid)
                End If

            Case "Estimates"

                '*** Show Estimates
                DeleteBut.Enabled = True

                If ValidID(ClientID.Text) Then
                    ' Estimates are filtered and sorted on OpenedDate, since they have not been
                    ' closed. Only the Value column gets a footer total.
                    SQL = "Select Jobs.JobID,OpenedDate,Jobs.JobID,Registration,Service,JobTotalInc,Converted" &
                    " From (((Jobs LEFT JOIN Vehicles ON Jobs.VehicleID = Vehicles.VehicleID) LEFT JOIN JobItems ON JobItems.JobID = Jobs.JobID)" &
                    " LEFT JOIN Services ON Services.ServiceID = JobItems.ServiceID)" &
                    " WHERE Jobs.ClientID = " & GetInteger(ClientID.Text) & " AND (JobItems.Main = True OR IsNull(JobItems.Main)) AND JobType = 'Estimate'"

                    If StartClosedDate > 0 Then
                        SQL &= " AND OpenedDate >= " & StartClosedDate
                    End If
                    If EndClosedDate > 0 Then
                        SQL &= " AND OpenedDate <= " & EndClosedDate
                    End If

                    SQL &= " ORDER BY OpenedDate DESC, Jobs.JobID DESC"

                    MySQLQuickQuery(SQL, HistDT, False)

                    SetupGridFromArray(HistGrid, {"_Jobs.JobID", "Date", "Est#", "Rego", "Description", "Value", "Converted"})
                    PopulateGrid(HistGrid, HistDT, False, PickMode.PM_Nothing, False, -1, "", -1, "", False, False)
                    CleanupDT(HistDT)
                    HistGrid.Footer.Cells(0, 5).AggregateFunction = iGAggregateFunction.Sum

                Else
                    NothingInGrid(HistGrid)
                End If

            Case "Bookings"

                '*** Show Bookings
                If ValidID(ClientID.Text) Then
                    ' Bookings are filtered and sorted on StartDate and show no money columns, so
                    ' no footer totals are set.
                    SQL = "Select Jobs.JobID,StartDate,Registration,Service" &
                    " From (((Jobs LEFT JOIN Vehicles ON Jobs.VehicleID = Vehicles.VehicleID) LEFT JOIN JobItems ON JobItems.JobID = Jobs.JobID)" &
                    " LEFT JOIN Services ON Services.ServiceID = JobItems.ServiceID)" &
                    " WHERE Jobs.ClientID = " & GetInteger(ClientID.Text) & " AND (JobItems.Main = True OR IsNull(JobItems.Main)) AND JobType = 'Booking'"

                    If StartClosedDate > 0 Then
                        SQL &= " AND StartDate >= " & StartClosedDate
                    End If
                    If EndClosedDate > 0 Then
                        SQL &= " AND StartDate <= " & EndClosedDate
                    End If

                    SQL &= " ORDER BY StartDate DESC, Jobs.JobID DESC"

                    MySQLQuickQuery(SQL, HistDT, False)

                    SetupGridFromArray(HistGrid, {"_Jobs.JobID", "Date", "Rego", "Description"})
                    PopulateGrid(HistGrid, HistDT, False, PickMode.PM_Nothing, False, -1, "", -1, "", False, False)
                    CleanupDT(HistDT)

                Else
                    NothingInGrid(HistGrid)
                End If

            Case "Service reminders"

                '*** Show Serv Reminders
                If ValidID(ClientID.Text) Then
                    ' These are inner joins written in the WHERE clause, so a reminder appears
                    ' only when both its service and its vehicle rows exist.
                    SQL = "Select ServiceReminderID,DateOn,OdoOn,Registration,Service,Converted "
                    SQL &= "FROM Services,Vehicles,ServiceReminders WHERE "
                    SQL &= "ServiceReminders.ClientID = " & GetInteger(ClientID.Text)
                    SQL &= " AND ServiceReminders.ServiceID = Services.ServiceID"
                    SQL &= " AND ServiceReminders.VehicleID = Vehicles.VehicleID"
                    If StartClosedDate > 0 Then
                        SQL &= " AND DateOn >= " & StartClosedDate
                    End If
                    If EndClosedDate > 0 Then
                        SQL &= " AND DateOn <= " & EndClosedDate
                    End If

                    SQL &= " ORDER BY DateOn DESC"

                    MySQLQuickQuery(SQL, HistDT, False)

                    SetupGridFromArray(HistGrid, {"_SRID", "Due Date", "Odometer", "Rego", "Service", "Done"})
                    PopulateGrid(HistGrid, HistDT, False, PickMode.PM_Nothing, False, -1, "", -1, "", False, False)
                    CleanupDT(HistDT)

                Else
                    NothingInGrid(HistGrid)
                End If

            Case "Payments"

                '*** Show Payments
                If ValidID(ClientID.Text) Then

                    ' The inner join to MediaTypes leaves out any payment whose media type row
                    ' does not exist.
                    SQL = "Select PaymentID,PaymentDate,MediaType,PaymentAmount,PaymentSurcharge FROM Payments INNER JOIN MediaTypes ON Payments.MediaTypeID = MediaTypes.MediaTypeID WHERE ClientID = " & GetInteger(ClientID.Text)

                    If StartClosedDate > 0 Then
                        SQL &= " AND PaymentDate >= " & StartClosedDate
                    End If
                    If EndClosedDate > 0 Then
                        SQL &= " AND PaymentDate <= " & EndClosedDate
                    End If

                    SQL &= " ORDER BY PaymentDate DESC"
                    MySQLQuickQuery(SQL, HistDT, False)

                    SetupGridFromArray(HistGrid, {"_PID", "Date", "Type", "Amount"})

                    If DTHasResults(HistDT, False) Then

                        ' This view adds its rows by hand instead of calling PopulateGrid, so the
                        ' column types are set from HistDT first.
                        Grid_SetColTypes(PickMode.PM_Nothing, HistDT, HistGrid, False)

                        ' Each payment is split into its base amount and, when the surcharge is
                        ' above 0, a separate "Surcharge" row with the same PaymentID. For
                        ' example, 105 with a surcharge of 5 gives rows of 100 and 5, and the
                        ' footer sum still shows 105.
                        For i As Integer = 0 To HistDT.Rows.Count - 1
                            DR = HistDT.Rows(i)
                            NewRow = HistGrid.Rows.Add
                            NewRow.Cells(0).Value = DR("PaymentID")
                            NewRow.Cells(1).Value = DR("PaymentDate")
                            NewRow.Cells(2).Value = DR("MediaType")
                            NewRow.Cells(3).Value = DR("PaymentAmount") - DR("PaymentSurcharge")

                            If DR("PaymentSurcharge") > 0 Then
                                NewRow = HistGrid.Rows.Add
                                NewRow.Cells(0).Value = DR("PaymentID")
                                NewRow.Cells(1).Value = DR("PaymentDate")
                                NewRow.Cells(2).Value = "Surcharge"
                                NewRow.Cells(3).Value = DR("PaymentSurcharge")
                            End If
                        Next

                    End If

                    CleanupDT(HistDT)

                    HistGrid.Footer.Cells(0, 3).AggregateFunction = iGAggregateFunction.Sum

                Else
                    NothingInGrid(HistGrid)
                End If

        End Select

    End Sub
    ''' <summary>
    ''' Copies the stored discounts into the editable boxes. Equal parts and labour rates go into
    ''' the single combined PL box, otherwise each goes into its own box. For example, 10 and 10
    ''' give PLDisc 10, while 10 and 5 give PDisc 10 and LDisc 5. A rate of 0 or less leaves its box
    ''' and note blank.
    ''' </summary>
    Private Sub PrepDisc()

        PLDisc.Text = ""
        PDisc.Text = ""
        LDisc.Text = ""
        PLNote.Text = ""
        PNote.Text = ""
        LNote.Text = ""

        Dim CPDDouble As Single = GetDouble(ClientDiscountParts.Text)
        Dim CLDDouble As Single = GetDouble(ClientDiscountLabour.Text)
        If CPDDouble = CLDDouble Then
            If CPDDouble > 0 Then
                PLDisc.Text = CPDDouble
                PLNote.Text = ClientDiscountPartsNote.Text
            End If
        Else
            If CPDDouble > 0 Then
                PDisc.Text = CPDDouble
                PNote.Text = ClientDiscountPartsNote.Text
            End If

            If CLDDouble > 0 Then
                LDisc.Text = CLDDouble
                LNote.Text = ClientDiscountLabourNote.Text
            End If

        End If

        SetDiscLabel()

    End Sub
    ''' <summary>
    ''' Writes the editable boxes back to the stored fields. A positive combined PL rate wins and
    ''' sets both parts and labour. Otherwise each separate rate is copied only when positive, and
    ''' the field is blanked when it is not.
    ''' </summary>
    Public Sub SetDisc()

        If GetDouble(PLDisc.Text) > 0 Then
            ClientDiscountParts.Text = PLDisc.Text
            ClientDiscountLabour.Text = PLDisc.Text
            ClientDiscountPartsNote.Text = PLNote.Text
            ClientDiscountLabourNote.Text = PLNote.Text
        Else
            If GetDouble(PDisc.Text) > 0 Then
                ClientDiscountParts.Text = PDisc.Text
                ClientDiscountPartsNote.Text = PNote.Text
            Else
                ClientDiscountParts.Text = ""
                ClientDiscountPartsNote.Text = ""
            End If

            If GetDouble(LDisc.Text) > 0 Then
                ClientDiscountLabour.Text = LDisc.Text
                ClientDiscountLabourNote.Text = LNote.Text
            Else
                ClientDiscountLabour.Text = ""
                ClientDiscountLabourNote.Text = ""
            End If
        End If

        SetDiscLabel()

    End Sub
    ''' <summary>
    ''' Builds the summary from the stored fields. For example, 10 and 5 give "10% parts / 5%
    ''' labour", 0 and 5 give "5% labour", and 0 and 0 give "None.".
    ''' </summary>
    Private Sub SetDiscLabel()

        Dim DLText As String = ""
        Dim DPart As Double = GetDouble(ClientDiscountParts.Text)
        Dim DLab As Double = GetDouble(ClientDiscountLabour.Text)

        If DPart = 0 And DLab = 0 Then
            DLText = "None."
        Else
            If DPart > 0 Then DLText = DPart & "% parts"
            If DLab > 0 Then
                If DLText <> "" Then DLText &= " / "
                DLText &= DLab & "% labour"
            End If
        End If

        DiscLabel.Text = DLText

    End Sub
    ''' <summary>
    ''' The title comes from the first row of the query for this client's mobile entry number 1. It
    ''' stays blank when the ID is not valid or nothing is found.
    ''' </summary>
    Public Sub ShowMobileTitle()

        'Shows the title of the primary mobile for this client
        Dim TitleText As String = ""
        Dim CID As Integer = GetInteger(ClientID.Text)
        If ValidID(CID) Then
            Dim DT As DataTable = Nothing
            If MySQLQuickQuery("Select EMTitle from EMS WHERE EMType = 'M' AND EMNum = 1 AND LinkType = 'C' AND LinkID = " & CID.ToString, DT, False) Then
                TitleText = DT.Rows(0)("EMTitle")
            End If
            CleanupDT(DT)
        End If
        MobileTitle.Text = TitleText

    End Sub

End Class
