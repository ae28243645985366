' Sets up the purchase-order form and saves it. Loading builds the grid's image list, the
' calendar, the form size and a two-item Navigator/PROLink menu. FinalisePO validates the header
' and lines, then saves inside a "PO" transaction. On success it commits and then runs job,
' on-order, allocation and cost updates; on failure it rolls back and restores the previous PO ID.
' The jt flag stops a save from starting while another is running. SetupPOGrid builds the grid's
' columns from an empty query and fills the job dropdown through LoadJobs, LoadJob adds a single
' job on demand, and CreateServiceList builds a per-job service dropdown.
Imports TenTec.Windows.iGridLib
Imports Automation.Glob

Partial Public Class POForm
    Inherits MyBaseFormClass

    ''' <summary>
    ''' Set only while FinalisePO_ runs; FinalisePO checks it so a nested call during a save returns
    ''' False instead of starting a second save.
    ''' </summary>
    Private jt As Boolean

    Public Sub CreateNavProMenu()

        NavProMenu.Items.Add(New ToolStripMenuItem("Navigator"))
        NavProMenu.Items.Add(New ToolStripMenuItem("PROLink"))
        ' Called from POForm_Load; each call appends two more items and attaches another handler,
        ' so it must run only once per form.
        AddHandler NavProMenu.ItemClicked, AddressOf MyNavProMenu_ItemClicked

    End Sub

    Private Sub MyNavProMenu_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs)

        ' Items are matched by their display text, so renaming either label in CreateNavProMenu
        ' must be mirrored here.
        If TypeOf (e.ClickedItem) Is ToolStripMenuItem Then
            Dim Item As ToolStripMenuItem = e.ClickedItem
            Dim ItemText As String = Item.Text
            If ItemText = "Navigator" Then ContinueNav()
            If ItemText = "PROLink" Then ContinuePRO()

        End If

    End Sub


    Private Sub CreateImageList()

        Dim MyIL As New ImageList
        ' The note image is the only entry, so index 0 is the only image index the grid can use.
        MyIL.Images.Add(My.Resources.ImageResource.note_small)
        POGrid.ImageList = MyIL

    End Sub

    Private Sub POForm_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

        ' FormReady is held False for the whole of setup and raised only after all four steps have
        ' run.
        FormReady = False

        CreateImageList()

        CalendarActivate(Me)

        BigForm(Me)

        CreateNavProMenu()

        FormReady = True

    End Sub

    ''' <summary>
    ''' The integer values 1 to 7 are what FinalisePO_ copies into Repeat.Text and passes to
    ''' GetRepeatDate; choosing "Monthly", for example, stores 4.
    ''' </summary>
    Private Sub LoadRepeatCombo()

        RepeatCombo.Items.Clear()

        RepeatCombo.Items.Add(New MyComboItem("Daily", 1))
        RepeatCombo.Items.Add(New MyComboItem("Weekly", 2))
        RepeatCombo.Items.Add(New MyComboItem("Fortnightly", 3))
        RepeatCombo.Items.Add(New MyComboItem("Monthly", 4))
        RepeatCombo.Items.Add(New MyComboItem("Quarterly", 5))
        RepeatCombo.Items.Add(New MyComboItem("6 monthly", 6))
        RepeatCombo.Items.Add(New MyComboItem("Annually", 7))

    End Sub

    Private Sub CancelBut_Click(sender As System.Object, e As System.EventArgs) Handles CancelBut.Click

        Me.Close()

    End Sub

    Private Sub ChangeDateBut_Click(sender As System.Object, e As System.EventArgs) Handles ChangeDateBut.Click

        CalendarSelector(Me, PODate)

    End Sub

    Private Sub ChangeDueBut_Click(sender As System.Object, e As System.EventArgs) Handles ChangeDueBut.Click

        CalendarSelector(Me, DueDate)

    End Sub

    Private Sub ChangeRepeatDateBut_Click(sender As System.Object, e As System.EventArgs) Handles ChangeRepeatDateBut.Click

        CalendarSelector(Me, RepeatDate)

    End Sub

    ''' <summary>
    ''' Saves quietly without reusing an existing op, ignores whether the save succeeded, then
    ''' finishes the form either way.
    ''' </summary>
    Public Sub FinishMe()

        FinalisePO(True, False)

        FinishForm(Me, "", 0)

    End Sub

    ''' <summary>
    ''' Wrapper that sets jt around the real save, so a re-entrant call returns False immediately
    ''' without running any checks.
    ''' </summary>
    Private Function FinalisePO(Optional quiet As Boolean = False, Optional UseOp As Boolean = False) As Boolean

        If jt Then Return False

        jt = True
        Dim Result As Boolean = FinalisePO_(quiet, UseOp)
        jt = False

        Return Result

    End Function

    ''' <summary>
    ''' The validation checks run in order, and each one returns False before any op or transaction
    ''' starts. Quiet only suppresses the messages; focus still moves to the offending control.
    ''' After the transaction begins, any failure jumps to Exit4.
    ''' </summary>
    Private Function FinalisePO_(Optional quiet As Boolean = False, Optional UseOp As Boolean = False) As Boolean

        Dim NewOp As Boolean = False
        Dim TrStarted As Boolean = False
        Dim Complete As Boolean = False
        Dim SaveID As Integer
        Dim SaveOpName As String

        RIT.Checked = False

        If POGrid.Rows.Count = 0 Then
            If Not quiet Then MyMsgBox("There is nothing on this " & WhatIsItLabel.Text & ".", "Automation", False, "")
            Return False
        End If

        If Not ValidID(SupplierID.Text) Then
            If Not quiet Then MyMsgBox("You must select a supplier.", "Automation", False, "")
            MyControlFocus(FullSupplier)
            Return False
        End If

        If Not IsDate(PODate.Text) Then
            If Not quiet Then MyMsgBox("You must enter a valid date.", "Automation", False, "")
            MyControlFocus(PODate)
            Return False
        End If

        ' The article depends only on TypeOption1 and not on the label text it precedes.
        If PORef.Text = "" Then
            Dim Aa As String = ""
            If TypeOption1.Checked Then
                Aa = "a"
            Else
                Aa = "an"
            End If
            If Not quiet Then MyMsgBox("Please enter " & Aa & " " & RefLabel.Text & ".", "Automation", False, "")
            MyControlFocus(PORef)
            Return False
        End If

        ' Cost centre and authoriser are required only when TrackCentre is on and the first or
        ' second type option is selected.
        If TrackCentre And (TypeOption0.Checked Or TypeOption1.Checked) Then

            If Not ValidID(CentreID.Text) Then
                If Not quiet Then MyMsgBox("You must select a cost centre.", "Automation", False, "")
                Return False
            End If

            If Not ValidID(AuthoriseID.Text) Then
                If Not quiet Then MyMsgBox("You must select the authorising user.", "Automation", False, "")
                Return False
            End If

        End If

        ' Repeat is reset to "0" on every attempt, so a non-repeating PO, or one of another type,
        ' saves 0 even if the combo still has a selection.
        Repeat.Text = "0"
        If TypeOption0.Checked And RepeatCheck.Checked Then
            If RepeatCombo.SelectedIndex = -1 Then
                If Not quiet Then MyMsgBox("Please select the repeat period.", "Automation", False, "")
                MyControlFocus(RepeatCombo)
                Return False
            Else
                Repeat.Text = RepeatCombo.Items(RepeatCombo.SelectedIndex).IntValue.ToString
            End If
            ' An empty RepeatDate is derived from the repeat period and PODate; a date the user
            ' already entered is kept.
            If RepeatDate.Text = "" Then RepeatDate.Text = GetDateStringFromMyDate(GetRepeatDate(GetInteger(Repeat.Text), GetMyDateFromString(PODate.Text)))
        End If

        If Not CheckJobServices(quiet) Then Return False
        If Not CheckTaxCodes(quiet) Then Return False
        If Not CheckForCategories(quiet) Then Return False

        If Not CheckDuplicate(quiet) Then
            Return False
        End If

        ' Unlike the checks above, this result is ignored, so it cannot stop the save.
        CheckPurchaseUnits(quiet)

        ' The ID before saving is kept so Exit4 can put POID.Text back if the attempt fails.
        SaveID = GetInteger(POID.Text)

        ' The existing-orders check runs only for a new PO (ID 0) of the third type, and only when
        ' not quiet, so FinishMe's save skips it.
        If SaveID = 0 And Not quiet And TypeOption2.Checked Then
            If Not CheckExistingOrders() Then
                Return False
            End If
        End If

        SaveOpName = GetCurrentOpName()
        ' When the current op is "Integrity Check", or UseOp is set and an op is already running,
        ' no op is created here; NewOp stays False, so this method never ends an op it did not
        ' start.
        If SaveOpName = "Integrity Check" Or (SaveOpName <> "" And UseOp) Then
            'just carry on -integrity check handles its own ops stuff
        Else
            'Create op here rather than later
            NewOp = InitOp("Saving PO", False, False, True)
            If Not NewOp Then Return False
        End If

        OpStatusUpdate("Saving PO...", False)
        ' Progress is reported as step n of 6 at each stage of the save.
        OpStatusProgressUpdate(1, 6, "")

        ' If the transaction cannot begin, control goes straight to Exit4 with TrStarted False, so
        ' no rollback is attempted. TransactionPOUndo runs with the current ID before the form is
        ' written and saved; TransactionPO runs afterwards with the ID as it stands after SavePO.
        If MyBeginTransaction("PO", False) Then TrStarted = True
        If TrStarted Then
            If Not TransactionPOUndo(GetInteger(POID.Text)) Then
                GoTo Exit4
            End If
        Else
            GoTo Exit4
        End If

        OpStatusProgressUpdate(2, 6, "")

        If Not UpdateForm(Me, False, False) Then GoTo Exit4

        OpStatusProgressUpdate(3, 6, "")

        If Not SavePO(True) Then GoTo Exit4

        OpStatusProgressUpdate(4, 6, "")

        If Not TransactionPO(GetInteger(POID.Text), "") Then
            GoTo Exit4
        End If

        OpStatusProgressUpdate(5, 6, "")

        MyCommit("PO")
        ' Clearing TrStarted right after the commit keeps Exit4 from rolling back a committed
        ' transaction.
        TrStarted = False

        RecordLPO()

        PickListIsOld(PickMode.PM_Accounts)

        ' The op ends here, before the job, on-order, allocation and cost updates, so those run
        ' outside it; NewOp is cleared so Exit4 does not end the op a second time.
        If NewOp Then
            EndOp(False)
            NewOp = False
        End If

        UpdateJobsFromPO(GetInteger(POID.Text), True, 0)

        CalcOnOrder()

        CalcAllocAvail()

        If TypeOption0.Checked And UpdateParts.Checked Then UpdateCosts(GetInteger(POID.Text))

        ' Reached only when every step above has passed.
        Complete = True

Exit4:

        ' On failure an open transaction is rolled back and POID is restored to SaveID; a new PO
        ' that failed after SavePO, for example, goes back to ID 0.
        If Not Complete Then

            If TrStarted Then
                MyRollback("PO")
                TrStarted = False
            End If

            POID.Text = SaveID

        End If

        If NewOp Then EndOp(False)

        ' Original values are captured only after a successful save.
        If Complete Then SaveOriginalValues()

        Return Complete

    End Function

    Public Overrides Sub ExtraFormClosingLogic()

        ' TheJobList is filled by LoadJobs and LoadJob and is released when the form closes.
        TheJobList.Dispose()

    End Sub

    Sub SetupPOGrid()

        Dim MyData As DataTable = Nothing

        ' LIMIT 0 returns no rows, so the query is used only for its column names and types.
        ' Underscore columns mirror POItems fields; the rest are display columns whose literal
        ' values fix their types as text, floating-point or two-decimal numbers.
        If MySQLEmptyQuery("Select poitemid as `_poitemid`," &
                    "poid as `_poid`," &
                    "partid as `_partid`," &
                    "tv as `_tv`," &
                    "qty as `_qty`," &
                    "unitprice as `_unitprice`," &
                    "totalex as `_totalex`," &
                    "taxcodeid as `_taxcodeid`," &
                    "taxrate as `_taxrate`," &
                    "taxamt as `_taxamt`," &
                    "totalinc as `_totalinc`," &
                    "issub as `_issub`," &
                    "transid1 as `_transid1`," &
                    "transid2 as `_transid2`," &
                    "jobid as `_jobid`," &
                    "serviceid as `_serviceid`," &
                    "received as `_received`," &
                    "'' as `Item`, " &
                    "'' as `Description`, " &
                    "'' as `...`, " &
                    "'' as `_POItemText`, " &
                    "'' as `Type`, " &
                    "'' as `^`, " &
                    "'' as `Job`, " &
                    "'' as `Service`, " &
                    "'' as `Location`, " &
                    "0.0+0E0 as `Purchase units`, " &
                    "0.0+0E0 as `Quantity`, " &
                    "0.0+0E0 as `Received`, " &
                    "0.0+0E0 as `Outstanding`, " &
                    "0.00 as `Rate`, " &
                    "0.00 as `Total (Ex.)`, " &
                    "0.00 as `Tax amt`, " &
                    "'' as `Tax code`, " &
                    "0.00 as `Total (Inc.)` " &
                    "FROM POItems LIMIT 0", MyData, False) Then

            SetupGridFromStructure(POGrid, MyData)
            Grid_SetColTypes(PickMode.PM_Nothing, MyData, POGrid, False)

            ' The footer sums the three money columns.
            POGrid.Footer.Cells(0, "Total (Ex.)").AggregateFunction = iGAggregateFunction.Sum
            POGrid.Footer.Cells(0, "Tax amt").AggregateFunction = iGAggregateFunction.Sum
            POGrid.Footer.Cells(0, "Total (Inc.)").AggregateFunction = iGAggregateFunction.Sum

            ' Columns are matched by header text; only these six are editable, and every other
            ' column, including the underscore fields, is read-only.
            For I As Integer = 0 To POGrid.Cols.Count - 1

                Select Case POGrid.Cols(I).Text
                    Case "Quantity", "Rate", "Total (Ex.)", "Tax amt", "Tax code", "Total (Inc.)"

                        POGrid.Cols(I).CellStyle.ReadOnly = False

                    Case Else
                        POGrid.Cols(I).CellStyle.ReadOnly = True

                End Select

            Next

            Dim TaxList As New iGDropDownList

            ' Tax codes appear in the dropdown in the order TaxCodeInfo yields them.
            For Each TaxInfo As TaxCodeInfoClass In TaxCodeInfo
                TaxList.Items.Add(TaxInfo.TaxCode)
            Next

            POGrid.Cols("Tax code").CellStyle.Type = iGCellType.Text
            POGrid.Cols("Tax code").CellStyle.DropDownControl = TaxList
            POGrid.Cols("Tax code").CellStyle.TypeFlags = CType(4, iGCellTypeFlags)

            POGrid.Cols("Job").CellStyle.Type = iGCellType.Text
            POGrid.Cols("Job").CellStyle.TypeFlags = CType(4, iGCellTypeFlags)

            POGrid.Cols("Service").CellStyle.Type = iGCellType.Text
            POGrid.Cols("Service").CellStyle.TypeFlags = CType(4, iGCellTypeFlags)

            ' LoadJobs appends without clearing, so running SetupPOGrid twice would duplicate
            ' entries, including "(none)".
            LoadJobs()

        End If

        ' The table is cleaned up whether or not the query succeeded.
        CleanupDT(MyData)

    End Sub

    Private Sub LoadJobs()

        Dim MyData As DataTable = Nothing
        Dim MaxDate As Integer

        ' "(none)" with value 0 is always the first entry.
        TheJobList.Items.Add(0, "(none)")

        ' Bookings that end before this date are excluded; when PODate gives 0, today is used
        ' instead.
        MaxDate = GetMyDateFromString(PODate.Text)
        If MaxDate = 0 Then MaxDate = GetMyDateFromDate(Date.Now)

        ' Lists open jobs (ClosedDate = 0) other than estimates, keeps bookings only if they end
        ' on or after MaxDate, and orders them by JobID.
        If MySQLQuickQuery("Select DISTINCT JobType,JobID,ClientCompany,Registration FROM " &
                           "(Jobs LEFT JOIN Clients On Jobs.ClientID = Clients.ClientID) LEFT JOIN Vehicles On " &
                           "Jobs.VehicleID = Vehicles.VehicleID WHERE ClosedDate = 0 And JobType <> 'Estimate' AND " &
                           "(JobType <> 'Booking' OR EndDate >= " & MaxDate & ") ORDER BY JobID", MyData, False) Then

            For Each r As DataRow In MyData.Rows

                ' For example, job 12 of type "Repair" with no client company or registration is
                ' labelled "12 (Repair)"; each non-empty field adds " - " and its value.
                Dim st As String = r("JobID") & " (" & r("JobType") & ")"

                ' Concatenating with "" turns DBNull from an unmatched LEFT JOIN into an empty
                ' string, so the suffix is skipped.
                If "" & r("ClientCompany") <> "" Then
                    st &= " - " & r("ClientCompany")
                End If

                If "" & r("Registration") <> "" Then
                    st &= " - " & r("Registration")
                End If

                TheJobList.Items.Add(r("JobID"), st)

            Next

        End If

        CleanupDT(MyData)

        TheJobList.AutoWidth = True

    End Sub

    ''' <summary>
    ''' Adds one job by ID with the same label as LoadJobs, but without the open-job filters, so a
    ''' job that LoadJobs left out can still be listed; it returns early if the ID is already
    ''' present.
    ''' </summary>
    Private Sub LoadJob(JobID As Integer)

        Dim MyData As DataTable

        For Each i In TheJobList.Items
            If i.Value = JobID Then Exit Sub
        Next

        MyData = Nothing

        'This load all jobs not just available jobs

        If MySQLQuickQuery("Select DISTINCT JobType,JobID,ClientCompany,Registration FROM " &
                           "(Jobs LEFT JOIN Clients On Jobs.ClientID = Clients.ClientID) LEFT JOIN Vehicles On " &
                           "Jobs.VehicleID = Vehicles.VehicleID WHERE JobID = " & JobID, MyData, False) Then

            Dim r As DataRow

            r = MyData.Rows(0)

            Dim st As String = r("JobID") & " (" & r("JobType") & ")"

            If "" & r("ClientCompany") <> "" Then
                st &= " - " & r("ClientCompany")
            End If

            If "" & r("Registration") <> "" Then
                st &= " - " & r("Registration")
            End If

            TheJobList.Items.Add(r("JobID"), st)

        End If

        CleanupDT(MyData)

    End Sub

    ''' <summary>
    ''' Collects each distinct service that has items on the given job, sorted by service name. It
    ''' returns Nothing rather than an empty list when the job has none, so callers must handle
    ''' Nothing.
    ''' </summary>
    Private Function CreateServiceList(jid As Integer) As iGDropDownList

        Dim MyServData As DataTable = Nothing
        Dim ServList As New iGDropDownList

        '...add all services on that job to combobox
        If MySQLQuickQuery("Select DISTINCT Services.ServiceID,Service FROM Services INNER JOIN JobItems ON Services.ServiceID = JobItems.ServiceID WHERE JobID = " & jid & " ORDER BY Service", MyServData, False) Then

            For Each t As DataRow In MyServData.Rows

                ServList.Items.Add(t("ServiceID"), t("Service"))

            Next

        End If

        CleanupDT(MyServData)

        If ServList.Items.Count > 0 Then
            Return ServList
        Else
            Return Nothing
        End If

    End Function

End Class
