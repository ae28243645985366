' Handles the job card's toolbar buttons and its job item grid. Each Click handler sets its own
' busy flag, calls a matching Do… routine and then clears the flag. Most actions on the job
' (labour, print, report, order, OK) first go through DoSaveJob. For a closed job, DoSaveJob saves
' quickly only after JobIsTheSame confirms no other user changed the job; otherwise it runs the
' full SaveJob. SetupJobCardGrid builds the JobGrid columns from an empty JobItems query, and the
' remove, order, order-lookup and item-text routines then read and write cells by those column
' keys.
Imports TenTec.Windows.iGridLib
Imports Automation.Glob

Partial Public Class JobCardForm
    Inherits MyBaseFormClass

    ''' <summary>
    ''' Puts the job's remote file count on FilesBut and swaps its icon. For example, 3 remote files
    ''' give the caption "Files (3)" and the camera_note image, while none or an invalid JobID leave
    ''' "Files" with the plain camera image. After the first run it does nothing while
    ''' JustDoneJobPics stays True.
    ''' </summary>
    Private Sub ShowJobPics()
        If JustDoneJobPics Then Exit Sub
        Dim ShowCam = False
        Dim C As Integer = 0
        If ValidID(JobID.Text) Then
            C = RemoteFileCount(GetInteger(JobID.Text))
            If C > 0 Then ShowCam = True
        End If
        FilesBut.Text = "Files"
        If ShowCam Then
            FilesBut.Image = My.Resources.ImageResource.camera_note
            If C > 0 Then
                FilesBut.Text = "Files (" & C & ")"
            End If
        Else
            FilesBut.Image = My.Resources.ImageResource.camera
        End If
        JustDoneJobPics = True
    End Sub


    Private Sub LabourBut_Click(sender As Object, e As EventArgs) Handles LabourBut.Click
        ' A second click raised while DoJCLabour is still running returns here at once. Each Click
        ' handler below uses the same guard with its own flag.
        If JustDoingJCLabour Then Exit Sub
        JustDoingJCLabour = True
        DoJCLabour()
        JustDoingJCLabour = False
    End Sub
    ''' <summary>
    ''' Labour allocation runs only after a successful save. JobID is read after the save, so any ID
    ''' the save writes there is the one passed on.
    ''' </summary>
    Private Sub DoJCLabour()
        Dim CurJID As Integer
        If DoSaveJob("Labour") Then
            CurJID = GetInteger(JobID.Text)
            If ValidID(CurJID) Then DoLabourAllocation(CurJID, FormID)
        End If
    End Sub

    Private Sub MyACBut_Click(sender As Object, e As EventArgs) Handles MyACBut.Click
        If JustDoingJCMyAC Then Exit Sub
        JustDoingJCMyAC = True
        DoJCMyAC()
        JustDoingJCMyAC = False
    End Sub
    Private Sub CheckJCMyAC()
        ' Uses And, so both conditions are evaluated. The button is enabled only when HaveModule4
        ' is set and the PersonID box parses to a valid ID.
        MyACBut.Enabled = HaveModule4 And ValidID(GetInteger(PersonID.Text))
    End Sub
    ''' <summary>
    ''' Checks the same two conditions as CheckJCMyAC, showing a message for each, because this
    ''' routine does not rely on the button's enabled state.
    ''' </summary>
    Private Sub DoJCMyAC()
        Dim F As MyACMsgTypeForm

        If Not HaveModule4 Then
            MyMsgBox("You do not have MyAutoConnect enabled.")
            Exit Sub
        End If
        If Not ValidID(GetInteger(PersonID.Text)) Then
            MyMsgBox("This client does not have MyAutoConnect.")
            Exit Sub
        End If

        F = New MyACMsgTypeForm With {.JobID = GetInteger(JobID.Text), .JobType = JobType.Text, .ClosedDate = ClosedDate.Text, .ClientID = GetInteger(ClientID.Text), .VehicleID = GetInteger(VehicleID.Text), .PersonID = GetInteger(PersonID.Text), .DependencyID = FormID}
        ' PrepMe runs after the With initializer, so every ID, type, closed date and the
        ' DependencyID are already set when it runs.
        F.PrepMe()

        MyShowForm(F)
    End Sub

    Private Sub NoteBut_Click(sender As Object, e As EventArgs) Handles NoteBut.Click
        If JustDoingJCNote Then Exit Sub
        JustDoingJCNote = True
        DoJCNote()
        JustDoingJCNote = False
    End Sub
    Private Sub DoJCNote()
        ' The Y offset of minus the menu height places the menu's bottom at the button's top, so
        ' the menu opens above the button, aligned with its left edge.
        NotesMenu.Show(NoteBut, New Point(0, -NotesMenu.Height))
    End Sub

    Private Sub FilesBut_Click(sender As Object, e As EventArgs) Handles FilesBut.Click
        If JustDoingJCFiles Then Exit Sub
        JustDoingJCFiles = True
        DoJCFiles()
        JustDoingJCFiles = False
    End Sub
    Private Sub DoJCFiles()
        ' Nothing opens when JobID does not hold a valid ID.
        If ValidID(JobID.Text) Then ShowThumbForm(GetInteger(JobID.Text))
    End Sub

    Private Sub SaveBut_Click(sender As Object, e As EventArgs) Handles SaveBut.Click
        If JustDoingJCSave Then Exit Sub
        JustDoingJCSave = True
        DoJCSave()
        JustDoingJCSave = False
    End Sub
    ''' <summary>
    ''' The save result is ignored here. CheckJobStatus runs whether or not the save succeeded.
    ''' </summary>
    Private Sub DoJCSave()
        DoSaveJob("Save")
        CheckJobStatus()
    End Sub
    ''' <summary>
    ''' Saves without closing the form and returns True on success; op names the calling action and
    ''' is passed to SaveJob. A nested call while a save is in progress returns False, so the caller
    ''' treats it as a failed save and skips its follow-up step.
    ''' </summary>
    Private Function DoSaveJob(op As String) As Boolean
        Dim Res As Boolean

        'save job without closing form.

        If JustDoingDoSaveJob Then Return False
        JustDoingDoSaveJob = True

        Res = False
        ' There is no early return between WaitOn and WaitOff, so both branches end by restoring
        ' the cursor state and clearing JustDoingDoSaveJob.
        WaitOn()

        ' A non-empty ClosedDate marks a closed job. Here the fast path calls UpdateForm and
        ' SaveJobItemText instead of SaveJob. AndAlso means UpdateForm is skipped when
        ' JobIsTheSame has already reloaded the card.
        If ClosedDate.Text <> "" Then
            'do special fast save
            If JobIsTheSame() AndAlso UpdateForm(Me) Then
                SaveJobItemText(GetInteger(JobID.Text))
                ResetJobChangedStatus()
                ' SaveOriginalValues is called only after a successful save, so a failed save
                ' keeps the previous baseline.
                SaveOriginalValues()
                Res = True
            End If
        Else
            If SaveJob(op) Then
                SaveOriginalValues()
                Res = True
            End If
        End If
        WaitOff()

        JustDoingDoSaveJob = False

        Return Res
    End Function
    ''' <summary>
    ''' Returns True when JobID is not valid, or when both the stored closed date and the last
    ''' change ID match what this card holds. On any mismatch it reloads the card through DoJobCard
    ''' and returns False, which stops the fast save.
    ''' </summary>
    Private Function JobIsTheSame() As Boolean
        'if all has been same since last save and overall still same then do fast save
        Dim CID As Integer
        Dim CD As Integer
        Dim NewCD As Integer
        Dim Res As System.Data.DataTable = Nothing
        Dim JobChanged As Boolean = False
        Dim NewChangeID As Integer

        CID = GetInteger(JobID.Text)
        CD = GetMyDateFromString(ClosedDate.Text)
        If Not ValidID(CID) Then Return True

        ' If the query fails, this returns False, so DoSaveJob reports that nothing was saved.
        If Not MySQLQuickQuery("Select ClosedDate,JobType FROM Jobs WHERE JobID = " & CID, Res) Then
            MyMsgBox("Unable to check job details in database, please try again.")
            Return False
        End If
        NewCD = Res.Rows(0).Item("ClosedDate")
        CleanupDT(Res)

        ' A CD of 0 with a non-zero NewCD gets the "closed" message. Any other difference,
        ' including two different non-zero dates, gets the "re-opened" message.
        If CD <> NewCD Then
            JobChanged = True
            If CD = 0 And NewCD <> 0 Then
                MyMsgBox("This job has been closed by another user, and must now be refreshed.")
            Else
                MyMsgBox("This job has been re-opened by another user, and must now be refreshed.")
            End If
        End If

        If Not JobChanged Then
            ' This check runs only when the closed state matched. If WantToRefresh returns False,
            ' LastChangeIDForThisJob is left unchanged and the fast save goes ahead, so the same
            ' question can come up on the next save.
            NewChangeID = GetLastRecordChangeID(PickMode.PM_Jobs, CID)
            If NewChangeID <> LastChangeIDForThisJob Then
                If WantToRefresh("Job card", PickMode.PM_Jobs, CID, LastChangeIDForThisJob) Then
                    JobChanged = True
                    LastChangeIDForThisJob = NewChangeID
                End If
            End If
        End If

        If JobChanged Then
            ' Clears IsNew and then reloads this job by CID. Returning False tells DoSaveJob that
            ' nothing was saved.
            IsNew.Checked = False
            DoJobCard(CID, "", 0, 0, True)
            Return False
        End If

        Return True
    End Function
    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        If JustDoingJCOK Then Exit Sub
        JustDoingJCOK = True
        DoJCOK()
        JustDoingJCOK = False
    End Sub
    Private Sub DoJCOK()
        ' The form closes only after a successful save. On failure it stays open with its edits.
        If DoSaveJob("OK") Then FinishForm(Me)
    End Sub

    Private Sub ClientBut_Click(sender As Object, e As EventArgs) Handles ClientBut.Click
        If JustDoingJCClient Then Exit Sub
        JustDoingJCClient = True
        DoJCClient()
        JustDoingJCClient = False
    End Sub
    Private Sub DoJCClient()
        Dim frmID As Integer

        ' A frmID above 0 means a form was opened. The TypeOf test guards against an ID that
        ' refers to another kind of form. Tab index 4 is selected only when the client's Comments
        ' box is not empty.
        frmID = DoClientDetails(GetInteger(ClientID.Text))
        If frmID > 0 Then
            Dim F = GetFormRefFromID(frmID)
            If TypeOf F Is ClientDetailsForm Then
                If CType(F, ClientDetailsForm).Comments.Text <> "" Then
                    CType(F, ClientDetailsForm).ClientTab.SelectedIndex = 4
                End If
            End If
        End If

    End Sub

    Private Sub PasteBut_Click(sender As Object, e As EventArgs) Handles PasteBut.Click
        If JustDoingJCPaste Then Exit Sub
        JustDoingJCPaste = True
        DoJCPaste()
        JustDoingJCPaste = False
    End Sub
    Private Sub DoJCPaste()
        ' Pasting is refused for a closed job before DoJobPaste is reached.
        If ClosedDate.Text <> "" Then
            MyMsgBox("Cannot paste to a closed job.")
            Exit Sub
        End If
        DoJobPaste(Me)
    End Sub

    Private Sub PrintBut_Click(sender As Object, e As EventArgs) Handles PrintBut.Click
        If JustDoingJCPrint Then Exit Sub
        JustDoingJCPrint = True
        DoJCPrint()
        JustDoingJCPrint = False
    End Sub
    ''' <summary>
    ''' Being Public, this routine keeps its own JustDoingJCPrint2 guard, separate from the button's
    ''' flag, so direct callers cannot re-enter it either. JobType and ClosedDate are read after the
    ''' save.
    ''' </summary>
    Public Sub DoJCPrint()
        Dim CurJID As Integer

        If JustDoingJCPrint2 Then Exit Sub
        JustDoingJCPrint2 = True

        If DoSaveJob("Print") Then
            CurJID = GetInteger(JobID.Text)

            JobPrintOptions(FormID, CurJID, JobType.Text, ClosedDate.Text, False)
        End If

        JustDoingJCPrint2 = False
    End Sub

    Private Sub ReopenJobBut_Click(sender As Object, e As EventArgs) Handles ReopenJobBut.Click
        If JustDoingJCReopen Then Exit Sub
        JustDoingJCReopen = True
        DoJCReopen()
        JustDoingJCReopen = False
    End Sub
    Private Sub DoJCReopen()
        ' Estimates and bookings are refused. A TransactionID of -1 is treated as archived and
        ' also refused. Only after the confirmation and the AL_ReopenJobs access check does the
        ' Adjustments form open with AdjType "Re-opening"; the reopen itself happens through that
        ' form.
        If JobType.Text = "Estimate" Or JobType.Text = "Booking" Then
            MyMsgBox("Invalid Job Status for re-opening: " & JobType.Text, "Problem", True)
            Exit Sub
        End If
        If GetInteger(TransactionID.Text) = -1 Then
            MyMsgBox("This job has been archived and cannot be reopened.")
            Exit Sub
        End If
        If YesNo("Are you sure you want to reopen this job?", "Reopen Job?") Then
            If CheckAccess((AccessLevel.AL_ReopenJobs)) Then
                DoForm((PickMode.PM_Adjustments), 0, {"JobID", JobID.Text, "AdjType", "Re-opening"}, FormID)
            End If
        End If
    End Sub
    Public Function ReopenJob() As Integer
        ' Makes the same Adjustments call as DoJCReopen, but without the type, archive,
        ' confirmation or access checks, and returns DoForm's result to the caller.
        Return DoForm((PickMode.PM_Adjustments), 0, {"JobID", JobID.Text, "AdjType", "Re-opening"}, FormID)
    End Function
    Public Function CloseJob() As Integer
        ' Opens the job close form with the JobID as the record, no parameters and a dependency of
        ' 0.
        Return DoForm((PickMode.PM_JobClose), GetInteger(JobID.Text), Nothing, 0)
    End Function
    Public Function DoReopenJob2() As Boolean
        ' The closed date text is saved first, so a failed SaveJob("Reopen", True) leaves the
        ' ClosedDate box as it was. PrepMe runs only when the save succeeds.
        Dim OldD As String
        OldD = ClosedDate.Text
        If SaveJob("Reopen", True) Then
            PrepMe()
            Return True
        Else
            ClosedDate.Text = OldD
            Return False
        End If
    End Function

    Private Sub ReportBut_Click(sender As Object, e As EventArgs) Handles ReportBut.Click
        If JustDoingJCRept Then Exit Sub
        JustDoingJCRept = True
        DoJCReport()
        JustDoingJCRept = False
    End Sub
    Private Sub DoJCReport()
        Dim CurJID As Integer

        ' Access is checked before saving, so a user without report rights never triggers a save.
        ' The report is logged only after DoProfitReport has run.
        If CheckAccess((AccessLevel.AL_Reports)) Then
            If DoSaveJob("Report") Then
                CurJID = GetInteger(JobID.Text)
                DoProfitReport(CurJID)
                LogProfitReport()
            End If
        End If
    End Sub

    Private Sub SMSBut_Click(sender As Object, e As EventArgs) Handles SMSBut.Click
        If JustDoingJCSMS Then Exit Sub
        JustDoingJCSMS = True
        DoJCSMS()
        JustDoingJCSMS = False
    End Sub
    Private Sub DoJCSMS()
        ' Only the client ID must be valid. The vehicle and job IDs are passed as parsed, even
        ' when they are not valid.
        If ValidID(ClientID.Text) Then _
            JobCloseSMS(GetInteger(ClientID.Text), GetInteger(VehicleID.Text), GetInteger(JobID.Text), DSMSID, False)
    End Sub

    Private Sub Source_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Source.SelectedIndexChanged
        ' Source items come from SetupSources as name-and-ID pairs. The selected item's IntValue
        ' is written into SourceID as text.
        SourceID.Text = Source.Items(Source.SelectedIndex).IntValue.ToString
    End Sub

    Private Sub VehicleBut_Click(sender As Object, e As EventArgs) Handles VehicleBut.Click
        If JustDoingJCVehicle Then Exit Sub
        JustDoingJCVehicle = True
        DoJCVehicle()
        JustDoingJCVehicle = False
    End Sub
    Private Sub DoJCVehicle()
        Dim frmID As Integer

        ' Clears both odometer check flags before the vehicle form opens.
        CheckingOdo = False
        JustCheckedOdo = False

        frmID = DoVehicleDetails(GetInteger(VehicleID.Text))
        ' As with client details, only a VehicleDetailsForm gets its tab changed.
        If frmID > 0 Then
            Dim F = GetFormRefFromID(frmID)
            If TypeOf F Is VehicleDetailsForm Then
                CType(F, VehicleDetailsForm).VehicleTab.SelectedIndex = 2 'service history
            End If
        End If
    End Sub

    Private Sub SetupEmployees()
        Dim DT As GenericDataType

        ' SalesPerson holds plain names, while Source holds MyComboItem entries so that a
        ' selection can be mapped back to an ID.
        SalesPerson.Items.Clear()
        For Each DT In EmployeeData
            SalesPerson.Items.Add(DT.StringValue)
        Next
    End Sub
    Private Sub SetupSources()
        Dim DT As GenericDataType

        Source.Items.Clear()
        For Each DT In SourceData
            Source.Items.Add(New MyComboItem(DT.StringValue, DT.ID))
        Next
    End Sub

    ''' <summary>
    ''' Builds columns without loading rows, because LIMIT 0 returns only the structure. Underscore
    ''' columns are aliased straight from JobItems. The display columns are constants whose literal
    ''' types set each column's type: 0.0+0E0 gives a floating-point Quantity, while 0.00 gives
    ''' fixed two-place money columns. The "Order " key has a trailing space, and the lookups in
    ''' this file use it with that space.
    ''' </summary>
    Public Sub SetupJobCardGrid()
        Dim Res As System.Data.DataTable = Nothing
        Dim DDL As iGDropDownList
        Dim I As Integer
        Dim CName As Object

        If MySQLEmptyQuery("Select" &
                " jobitemid as `_jobitemid`," &
                "jobid as `_jobid`," &
                "serviceid as `_serviceid`," &
                "partid as `_partid`," &
                "tv as `_tv`," &
                "qty as `_qty`," &
                "unitprice as `_unitprice`," &
                "totalex as `_totalex`," &
                "taxcodeid as `_taxcodeid`," &
                "taxrate as `_taxrate`," &
                "taxamt as `_taxamt`," &
                "totalinc as `_totalinc`," &
                "serviceamt as `_serviceamt`," &
                "servicetax as `_servicetax`," &
                "pricetype as `_pricetype`," &
                "fpinc as `_fpinc`," &
                "onorder as `_onorder`," &
                "poid as `_poid`," &
                "insufficient as `_insufficient`," &
                "useloyalty as `_useloyalty`," &
                "points as `_points`," &
                "hidehours as `_hidehours`," &
                "transid1 as `_transid1`," &
                "transid2 as `_transid2`," &
                "transid3 as `_transid3`," &
                "transid4 as `_transid4`," &
                "main as `_main`," &
                "upsell as `_upsell`," &
                "sequence as `_sequence`," &
                "est as `_est`," &
                " '' as `Item`" &
                ", '' as `Description`" &
                ", '' as `...`" &
                ", '' as `_JobItemText`" &
                ", '' as `Type`" &
                ", '' as `Order `" &
                ", 0.0+0E0 as `Quantity`" &
                ", 0.00 as `Rate`" &
                ", 0.00 as `Total (Ex.)`" &
                ", 0.00 as `Tax amt`" &
                ", '' as `Tax code`" &
                ", 0.00 as `Total (Inc.)`" &
                ", fpinc as `^FP`" &
                ", False as `_QBP`" &
                " FROM JobItems LIMIT 0", Res) Then

            SetupGridFromStructure(JobGrid, Res)
            Grid_SetColTypes(PickMode.PM_Nothing, Res, JobGrid)

            ' Only Quantity, Rate, both totals, Tax amt and Tax code are editable. Item and
            ' Description are read-only cells; double-clicking them calls DoJCEdit instead.
            For I = 0 To JobGrid.Cols.Count - 1
                CName = JobGrid.Cols(I).Text
                If CName = "Quantity" OrElse
                    CName = "Rate" OrElse
                    CName = "Total (Ex.)" OrElse
                    CName = "Tax amt" OrElse
                    CName = "Tax code" OrElse
                    CName = "Total (Inc.)" Then
                    JobGrid.Cols(I).CellStyle.ReadOnly = iGBool.False
                Else
                    JobGrid.Cols(I).CellStyle.ReadOnly = iGBool.True
                End If
            Next

            JobGrid.Cols("Item").MinWidth = 75
            JobGrid.Cols("Description").MinWidth = 75

            ' The Tax code cell offers the codes from TaxCodeInfo in a drop-down. NoTextEdit stops
            ' free typing, so only listed codes can be entered.
            DDL = New iGDropDownList
            For Each TCI As TaxCodeInfoClass In TaxCodeInfo
                DDL.Items.Add(TCI.TaxCode)
            Next
            JobGrid.Cols("Tax code").CellStyle.Type = iGCellType.Text
            JobGrid.Cols("Tax code").CellStyle.DropDownControl = DDL
            JobGrid.Cols("Tax code").CellStyle.TypeFlags = iGCellTypeFlags.NoTextEdit

            ' Item is the tree column, so child item rows show under their parent. SortByLevels
            ' keeps sorting inside each tree level.
            JobGrid.TreeCol = JobGrid.Cols("Item")

            JobGrid.TreeLines.Visible = True
            JobGrid.TreeLines.ShowRootLines = True
            JobGrid.SortByLevels = True


        End If
        ' CleanupDT runs whether or not the query succeeded.
        CleanupDT(Res)
    End Sub

    Private Sub JobGrid_CellDoubleClick(sender As Object, e As iGCellDoubleClickEventArgs) Handles JobGrid.CellDoubleClick
        Dim CurCol As String = JobGrid.Cols(e.ColIndex).Key

        If CurCol = "Item" Or CurCol = "Description" Then DoJCEdit()
        If CurCol = "Order " Then ShowOrder()

    End Sub

    Private Sub ShowOrder()
        Dim Res As System.Data.DataTable = Nothing
        Dim PO As Integer
        Dim PI As Integer
        ' If the current row has a PO ID, that order opens. Otherwise a cell reading "Ordered"
        ' triggers a search for open purchase orders on the row's part: non-hidden, type 'P', with
        ' Qty - Received above 0.
        PO = GetInteger(JobGrid.CellValues(JobGrid.CurRow.Index, "_POID"))

        If ValidID(PO) Then
            DoPO(PO)
        ElseIf JobGrid.CellValues(JobGrid.CurRow.Index, JobGrid.CurCol.Index) = "Ordered" Then
            PI = CInt(JobGrid.CellValues(JobGrid.CurRow.Index, "_PartID"))
            If ValidID(PI) Then
                If MySQLQuickQuery("Select POs.POID,PODate,PORef,Supplier,POTotalInc,POs.LinkJobID,ClientCompany,FirstName,Gender FROM (((POs INNER JOIN Suppliers ON POs.SupplierID = Suppliers.SupplierID) INNER JOIN POItems ON POs.POID = POItems.POID) LEFT JOIN Jobs ON POs.LinkJobID = Jobs.JobID) LEFT JOIN Clients ON Jobs.ClientID = Clients.ClientID WHERE POs.Hidden = False AND POType = 'P' AND POItems.PartID = " & PI & " AND Qty - Received > 0", Res) Then
                    ' Exactly one match opens directly. Zero or several matches take the else
                    ' branch, which shows the list form (empty when nothing matched).
                    If Res.Rows.Count = 1 Then
                        PO = Res.Rows(0).Item("POID")
                        If ValidID(PO) Then DoPurchaseOrder(PO)
                    Else
                        Dim F2 As SmallGridForm
                        F2 = New SmallGridForm
                        F2.DependencyID = FormID
                        ' Shown first: its Load sets up the columns and clears any rows.
                        MyShowForm(F2)

                        ' Cells are filled by column position: POID, date, reference, supplier,
                        ' linked job, client details built by GetClientDetails from the whole row,
                        ' and the total including tax.
                        For I = 0 To Res.Rows.Count - 1
                            With Res.Rows(I)
                                F2.SelectGrid.Rows.Add()
                                Dim CurRow = F2.SelectGrid.Rows.Count - 1
                                F2.SelectGrid.CellValues(CurRow, 0) = .Item("POID")
                                F2.SelectGrid.CellValues(CurRow, 1) = .Item("PODate")
                                F2.SelectGrid.CellValues(CurRow, 2) = .Item("PORef")
                                F2.SelectGrid.CellValues(CurRow, 3) = .Item("Supplier")
                                F2.SelectGrid.CellValues(CurRow, 4) = .Item("LinkJobID")
                                F2.SelectGrid.CellValues(CurRow, 5) = GetClientDetails(Res.Rows(I))
                                F2.SelectGrid.CellValues(CurRow, 6) = .Item("POTotalInc")
                            End With
                        Next
                    End If
                End If
                CleanupDT(Res)
            End If
        End If
    End Sub

    Private Sub GetJobItemText(r As Integer)
        Dim F As ItemTextForm
        Dim Temp As String

        ' F.R records the row, and SetJobItemText takes the same row index to store edited text.
        ' Stored text loads as RTF when IsRTF recognises it; otherwise it loads as plain text.
        F = New ItemTextForm
        F.DependencyID = FormID
        F.Text = "Job item text"
        F.R = r
        F.ItemBox.Text = Trim(JobGrid.CellValues(r, "Description"))
        Temp = JobGrid.CellValues(r, "_JobItemText").ToString
        If IsRTF(Temp) Then
            Dim FormattedText = GetRTF(Temp)
            F.ItemText.Rtf = FormattedText
        Else
            F.ItemText.Text = Temp
        End If
        F.WorkBut.Visible = True
        MyShowForm(F)
        ' Focus moves to the text box after the form is shown.
        MyControlFocus(F.ItemText)
    End Sub
    Public Sub SetJobItemText(r As Integer, T As String)
        Dim TT As String
        ' Out-of-range rows are ignored. For example, with 5 rows, valid indexes are 0 to 4, so r
        ' = 5 or r = -1 exits.
        If r < 0 Or r > JobGrid.Rows.Count - 1 Then Exit Sub
        TT = Tidy(T)
        JobGrid.CellValues(r, "_JobItemText") = TT
        ' The "..." note marker is shown only when the tidied text is not empty.
        ShowNote(JobGrid, r, "...", TT <> "", 0)
    End Sub

    Private Sub OrderBut_Click(sender As Object, e As EventArgs) Handles OrderBut.Click
        If JustDoingJCOrder Then Exit Sub
        JustDoingJCOrder = True
        ' Only the order action is wrapped in Try here. An exception while ordering is passed to
        ' HandleException, and the busy flag is still cleared afterwards.
        Try
            DoJCOrder()
        Catch ex As Exception
            HandleException(ex, "while ordering parts")
        End Try
        JustDoingJCOrder = False
    End Sub
    Private Sub DoJCOrder()
        Dim PartID As Integer
        Dim JID As Integer
        Dim Q As Double
        Dim Typ As String
        Dim insf As String
        Dim FORes As Integer

        Dim Needed As New List(Of GenericDataType)

        Dim F As Form
        Dim PO As POForm

        ' Closed jobs exit silently, and the job must save before any parts are collected.
        If ClosedDate.Text <> "" Then Exit Sub

        If Not DoSaveJob("PO") Then Exit Sub
        JID = GetInteger(JobID.Text)

        ' Collects rows that have a valid part ID, a Type of "Inventory" and no "Ordered" mark,
        ' and where EnoughInventory reports the row's quantity as short. Each part appears only
        ' once in Needed; later rows for that part add their quantity to the existing entry's
        ' DoubleValue.
        For I = 0 To JobGrid.Rows.Count - 1
            Typ = JobGrid.CellValues(I, "Type")
            PartID = CInt(JobGrid.CellValues(I, "_PartID"))
            Q = JobGrid.CellValues(I, "Quantity")
            insf = JobGrid.CellValues(I, "Order ")
            'get list of parts needed
            If ValidID(PartID) AndAlso Typ = "Inventory" And insf <> "Ordered" Then
                If Not EnoughInventory(PartID, Q) Then
                    Dim Found = False
                    For Each DT In Needed
                        If DT.ID = PartID Then
                            DT.DoubleValue += Q
                            Found = True
                            Exit For
                        End If
                    Next
                    If Not Found Then
                        Dim NewDT As New GenericDataType(PartID, "", Q)
                        Needed.Add(NewDT)
                    End If
                End If
            End If
        Next

        If Needed.Count > 0 Then
            Dim RepcoOnly = False
            Dim HaveRepco = False
            Dim RSupp = 0
            ' When the dedicated supplier ID is valid and at least one needed part belongs to that
            ' supplier, the user may limit the order to that supplier's parts. RSupp then holds
            ' that supplier; otherwise it stays 0.
            If ValidID(RepcoSupplierID) Then
                For Each DT In Needed
                    If IsRepcoPart(DT.ID) Then
                        HaveRepco = True
                        Exit For
                    End If
                Next
            End If
            If HaveRepco Then
                If YesNo("Do you wish to make an order for Repco parts only?", "Repco only?") Then
                    RepcoOnly = True
                    RSupp = RepcoSupplierID
                End If
            End If

            ' Opens a new order (ID 0) linked to job JID. Parts are added only if the returned
            ' form is a POForm: every needed part, or only that supplier's parts when the user
            ' chose to limit the order.
            FORes = DoPurchaseOrder(0, JID, 0, , RSupp)
            F = GetFormRefFromID(FORes)
            If TypeOf F Is POForm Then
                PO = CType(F, POForm)

                For Each DT In Needed
                    If HaveRepco And RepcoOnly Then
                        If IsRepcoPart(DT.ID) Then
                            PO.AutoAddPartToPO(DT.ID, DT.DoubleValue)
                        End If
                    Else
                        PO.AutoAddPartToPO(DT.ID, DT.DoubleValue)
                    End If
                Next
            End If

        Else
            MyMsgBox("No orders need to be placed for this job.")
        End If
    End Sub

    Private Sub RemoveBut_Click(sender As Object, e As EventArgs) Handles RemoveBut.Click
        If JustDoingJCRemove Then Exit Sub
        JustDoingJCRemove = True
        DoJCRemove()
        JustDoingJCRemove = False
    End Sub
    Private Sub DoJCRemove()
        Dim CurR As Integer
        Dim CurTyp As String
        Dim CurSID As Integer
        Dim CurPID As Integer
        Dim Cnt As Integer
        Dim CurQty As Double
        Dim CurPO As Integer
        Dim CurOrd As Boolean

        ' Removal needs a non-empty grid and a selected row.
        If JobGrid.Rows.Count = 0 Then
            MyMsgBox("Nothing to remove.")
            Exit Sub
        End If
        If JobGrid.CurRow Is Nothing Then
            MyMsgBox("You have not selected an item to remove.")
            Exit Sub
        End If
        CurR = JobGrid.CurRow.Index

        CurSID = CInt(JobGrid.CellValues(CurR, "_ServiceID"))
        CurPID = CInt(JobGrid.CellValues(CurR, "_PartID"))
        CurQty = JobGrid.CellValues(CurR, "Quantity")
        ' Part rows branch on Type. "Special" rows go through UseLoyalty with False, "Buy-In" rows
        ' through RemoveBuyIn, and any other part row is removed alone and the totals are
        ' recalculated.
        If ValidID(CurPID) Then
            CurTyp = JobGrid.CellValues(CurR, "Type")
            CurPO = CInt(JobGrid.CellValues(CurR, "_POID"))
            CurOrd = JobGrid.CellValues(CurR, "_OnOrder")
            If CurTyp = "Special" Then
                UseLoyalty(CurSID, False)
            ElseIf CurTyp = "Buy-In" Then
                RemoveBuyIn(CurSID, CurPID, CurR, CurQty, CurOrd, CurPO)
            Else
                RemoveJobItem(CurR)
                JobFigures()
            End If
        Else
            ' Rows without a valid part are service rows. The cash, charge and credit services
            ' belong to the invoice and are refused.
            If CurSID = CashServiceID Or CurSID = ChargeServiceID Or CurSID = CreditServiceID Then
                MyMsgBox("This service is part of the invoice and cannot be removed.")
                Exit Sub
            End If
            ' Check for Labour jobitem line.
            Cnt = 0
            For I = 0 To JobGrid.Rows.Count - 1
                If JobGrid.CellValues(I, "Type") = "Service" Then Cnt += 1
            Next
            ' OrElse skips the confirmation for the discount and dynamic services. For all other
            ' services the user must confirm. Removal is then refused if any Buy-In rows still
            ' belong to the service.
            If CurSID = DiscountServiceID Or CurSID = DynamicServiceID OrElse
                YesNo("Are you sure you want to remove this service? All parts related to this service will also be removed.", "Remove Service/Labour item?") Then
                If CheckForBuyins(CurSID) Then Exit Sub
                RemoveService(CurSID)
                JobFigures()
            End If
        End If
    End Sub

    Private Sub RemoveService(sid As Integer)
        ' Removes every row with this service ID, including its parts. Walking from the last row
        ' down means a removed row shifts only rows already visited.
        For I = JobGrid.Rows.Count - 1 To 0 Step -1
            If JobGrid.CellValues(I, "_ServiceID") = sid Then
                RemoveJobItem(I)
            End If
        Next
    End Sub

    Private Function CheckForBuyins(sid As Integer) As Boolean
        ' Returns True at the first Buy-In row for this service, after showing the message, so the
        ' caller stops. No row is changed here.
        For I = JobGrid.Rows.Count - 1 To 0 Step -1
            If JobGrid.CellValues(I, "_ServiceID") = sid Then
                If CStr(JobGrid.CellValues(I, "Type")) = "Buy-In" Then
                    MyMsgBox("You must remove all Buy-Ins from this service before it can be removed.")
                    Return True
                End If
            End If
        Next
        Return False
    End Function

End Class
