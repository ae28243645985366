Imports Automation.Glob

Partial Public Class JobCardForm
    Inherits MyBaseFormClass

#Region "Save"
    ''' <summary>
    ''' Steps run in a fixed order inside one transaction: undo the job's transactions, optionally
    ''' reopen, write the form, link the DR, write items and text, and run TransactionJob last
    ''' before commit. Any failed step rolls back and restores the job ID and new flag. Returns True
    ''' only after commit.
    ''' </summary>
    Private Function SaveJob_(op As String, Optional reopen As Boolean = False) As Boolean

        '###############################################################################################################################################################################################################################################################################################################################################
        'Routine saves job to db & memory
        'Note: Can also be called with Save As
        'Note: Some functions called by this routine may also be called independantly (and call this routine).

        Dim CurrentOp As Boolean
        Dim ret As Boolean
        Dim ok As Boolean
        Dim TransRunning As Boolean
        Dim TheJobID As Integer
        Dim WasNew As Boolean
        Dim LastJobID As Integer

        'Assume Failure
        SaveJob_ = False

        'Check that the job is the same as the UI
        ret = JobIsTheSame()
        If Not ret Then Exit Function
        TheJobID = GetInteger(JobID.Text)

        'Do Job Figures
        WasNew = IsNew.Checked
        ' Kept because UpdateForm may write a new ID into JobID, and a failed save must put the
        ' old ID back.
        LastJobID = TheJobID
        JobFigures()

        'Transaction Start
        Dim Proc As String = "SaveJob - " & op
        TransRunning = False

        'Begin OP
        CurrentOp = False
        ' During an integrity check no new op is started, so CurrentOp stays False and EndOp is
        ' not called at the end.
        If GetCurrentOpName() <> "Integrity Check" Then
            CurrentOp = InitOp("Saving job", False, False, True)
            If Not CurrentOp Then
                'Failed
                Exit Function
            End If
        End If

        'Status
        OpStatusUpdate("Saving job...", False)
        OpStatusProgressUpdate(1, 7, "")

        'Begin Trans
        If MyBeginTransaction(Proc, False) Then
            'Start Trans
            TransRunning = True

            'Undo via transaction
            If TransactionJobUndo(TheJobID) Then
                'Undone
                OpStatusProgressUpdate(2, 7, "")

                'Reopen the job if required
                If reopen Then

                    ' Cleared before UndoJob so the form written next no longer holds a closed
                    ' date.
                    ClosedDate.Text = ""

                    'Undo Job
                    If Not UndoJob(TheJobID, False) Then
                        GoTo done
                    End If
                End If

                'Status
                OpStatusProgressUpdate(3, 7, "")

                'Update main form
                ok = UpdateForm(Me, False, False)
                ' For a new job UpdateForm may assign the ID, so the ID is read again from JobID
                ' after this.
                If ok Then
                    'Updated
                    OpStatusProgressUpdate(4, 7, "")

                    'Hopefully - creates a new job ID
                    TheJobID = GetInteger(JobID.Text)

                    'Update the DR Id just created
                    If ValidID(DRID) And ValidID(TheJobID) Then
                        ' Only when both IDs are valid. This routine does not clear DRID
                        ' afterwards.
                        MySQLExecute("UPDATE DRs SET JobID = " & TheJobID & " WHERE DRID = " & DRID, False, "", False)
                    End If

                    'Save the job items
                    If SaveJobItems(TheJobID) Then
                        'Save Text
                        SaveJobItemText(TheJobID)

                        'Status
                        OpStatusProgressUpdate(5, 7, "")

                        'Transaction (must be last before commit)
                        If TransactionJob(TheJobID) Then
                            'Status
                            OpStatusProgressUpdate(6, 7, "")

                            'To DB - Commit Transaction and be done
                            MyCommit(Proc)
                            TransRunning = False

                            'Moved from OpenJob SMAC-52
                            IsNew.Checked = False

                            'Allocation - should now be correct after saving
                            CalcAllocAvail()
                            PickListIsOld(PicklistModule.PickMode.PM_Accounts)

                            'Reset save status for all tabs
                            ResetJobChangedStatus()

                            'Generate an AC if req
                            MyAC_CheckJob(GetInteger(ClientID.Text), TheJobID, JobType.Text, GetInteger(VehicleID.Text), False)

                            'Done
                            SaveJob_ = True
                            ' Jumps past the rollback and past the restore of the job ID and new
                            ' flag.
                            GoTo cleanup
                        End If
                    End If
                End If
            End If

            'Not done - rollback transaction
done:
            ' Every failed step after the transaction began ends up here.
            If TransRunning Then
                MyRollback(Proc)
                TransRunning = False
            End If

            'Reset
            JobID.Text = LastJobID
            ' Restored so a retry sees the job as it was before this attempt.
            IsNew.Checked = WasNew
        End If

' Also reached when the transaction could not begin. Then nothing was written, so there is no
' rollback.
cleanup:
        'Cleanup - Error
        If CurrentOp Then EndOp(False)

    End Function
#End Region

#Region "Job Item Grid Code"
    Public Function GetLoadJobItemSQL(id As Integer) As String
        GetLoadJobItemSQL = "Select JobItems.*,Parts.PartNumber,Parts.Part,Parts.PartType,Parts.Quantity,Parts.QBP,Services.Code,Services.Service,TaxCodes.TaxCode,JobItemText.JobItemText" &
            " FROM (((JobItems LEFT JOIN Services ON JobItems.ServiceID = Services.ServiceID)" &
            " LEFT JOIN Parts ON JobItems.PartID = Parts.PartID)" &
            " LEFT JOIN TaxCodes ON JobItems.TaxCodeID = TaxCodes.TaxCodeID)" &
            " LEFT JOIN JobItemText ON JobItems.JobItemID = JobItemText.JobItemID" &
            " WHERE JobItems.JobItemID = " & id
    End Function

    ''' <summary>
    ''' Places one stored item in the grid. Headers (no valid PartID) are always appended. Parts go
    ''' after the last row of their service, loyalty parts go directly under the header, and a part
    ''' whose header is missing goes at the end. JobID, JobItemID, ServiceID and PartID must not be
    ''' null, since CInt throws on DBNull.
    ''' </summary>
    Public Sub LoadJobItem(JIRS As DataRow)
        'Load a job item from JIRS into the job grid
        Dim JobID As Integer
        Dim JobItemID As Integer
        Dim ServiceID As Integer
        Dim PartID As Integer
        Dim IsDiscount As Boolean
        Dim IsLoyalty As Boolean
        Dim RowToFill As Integer
        Dim i As Integer
        Dim PartNumber As String
        Dim Part As String
        Dim PartType As String
        Dim TaxCode As String
        Dim SameServiceID As Integer
        Dim LastSameServiceID As Integer
        Dim LastItem As Integer
        Dim QBP As Boolean

        'Get Vital Signs
        JobID = CInt(JIRS("JobID"))
        JobItemID = CInt(JIRS("JobItemID"))
        ServiceID = CInt(JIRS("ServiceID"))
        PartID = CInt(JIRS("PartID"))

        'Decide if discount
        IsDiscount = False
        IsLoyalty = False

        'Add
        RowToFill = -1
        If Not ValidID(PartID) Then
            'Note : Hacky - but assume this is the % header
            If ServiceID = DiscountServiceID Then
                'Ensure discount row
                IsDiscount = True
            End If

            If ServiceID = DynamicServiceID Then
                'Ensure discount row
                IsLoyalty = True
            End If

            'Add
            JobGrid.Rows.Add()
            RowToFill = JobGrid.Rows.Count - 1
        ElseIf ValidID(PartID) Then
            'Item
            If PartID = DiscountPartID Then
                'Note : Not called no writes to S-Inc amount
                IsDiscount = True
            End If

            'Note : Now assumes loyly ends up in a row, not sure it will work.


            If PartID = LoyaltyPartID Then
                'Note : Not called no writes to S-Inc amount
                IsLoyalty = True
            End If


            'For now - assume the service header disc is present based on the discount service being present
            'Get first service header in last block
            SameServiceID = FindSidPid(ServiceID, 0)
            LastSameServiceID = JobGrid.Rows.Count

            If SameServiceID = -1 Then
                'Assume: Not found the service id
            Else
                If IsLoyalty Then
                    ' Example: header at row 3, so the loyalty part goes to row 4, ahead of the
                    ' other items of that service.
                    LastSameServiceID = SameServiceID + 1
                Else
                    'Get last service item in last block
                    LastItem = FindLastSidItem(ServiceID)
                    ' Example: header at row 3 and items at rows 4 and 5, so LastItem is 5 and the
                    ' part goes to row 6.
                    If LastItem <> -1 Then
                        'Found it
                        LastSameServiceID = LastItem + 1
                    End If

                End If
            End If

            'Don't replace or insert
            If LastSameServiceID >= JobGrid.Rows.Count Then
                'At the end.
                JobGrid.Rows.Add()
                RowToFill = JobGrid.Rows.Count - 1
            Else
                ' Rows from here down shift by one, so any row index found before the insert is
                ' now out of date.
                JobGrid.Rows.Insert(LastSameServiceID)
                RowToFill = LastSameServiceID
            End If

        End If


        ' The first 30 grid columns take the row's first 30 fields by position. For a row from
        ' GetLoadJobItemSQL those are the JobItems columns, which come ahead of the joined ones.
        ' Adding, removing or reordering JobItems columns, or grid columns below index 30, shifts
        ' every value.
        For i = 0 To 29
            JobGrid.Cells(RowToFill, i).Value = JIRS(i)
        Next

        'Address computed components
        If ValidID(PartID) Then
            ' CStr throws on DBNull, so a part row must have a number, name and type. The service
            ' branch uses "" & instead, which turns DBNull into "".
            PartNumber = CStr(JIRS("PartNumber"))
            Part = CStr(JIRS("Part"))
            PartType = CStr(JIRS("PartType"))
            QBP = GetBoolean(JIRS("QBP"))
        Else
            PartNumber = "" & JIRS("Code")
            Part = "" & JIRS("Service")
            PartType = "Service"
        End If

        ' TaxCodeID must not be null.
        TaxCode = GetTaxCode(CInt(JIRS("TaxCodeID")), False)

        ' Columns from index 30 on are matched by header text, so renaming a header leaves that
        ' column unfilled without any error.
        For i = 30 To JobGrid.Cols.Count - 1
            Select Case JobGrid.Cols(i).Text
                Case "Item"
                    JobGrid.CellValues(RowToFill, i) = PartNumber
                Case "Description"
                    JobGrid.CellValues(RowToFill, i) = Part
                Case "Type"
                    JobGrid.CellValues(RowToFill, i) = PartType
                Case "Quantity"
                    JobGrid.CellValues(RowToFill, i) = JIRS("Qty")

                    ' Discount and loyalty rows show 0 in the grid, whatever Qty is stored.
                    If IsDiscount Or IsLoyalty Then
                        'For the discount item, assume we are putting a discount in the rate
                        'Can't edit this after save
                        'For the header item, the value is calculated and is an external rather than internal total
                        'Can edit this after save
                        JobGrid.CellValues(RowToFill, i) = 0
                    End If
                Case "Rate"
                    JobGrid.CellValues(RowToFill, i) = JIRS("UnitPrice")

                    If IsDiscount Or IsLoyalty Then
                        'For the discount item, assume we are putting a discount in the rate
                        'Can't edit this after save
                        'Note: Only for header
                        JobGrid.CellValues(RowToFill, i) = 0
                    End If
                Case "Total (Ex.)"
                    JobGrid.CellValues(RowToFill, i) = JIRS("TotalEx")
                Case "Tax code"
                    JobGrid.CellValues(RowToFill, i) = TaxCode
                Case "Tax amt"
                    JobGrid.CellValues(RowToFill, i) = JIRS("TaxAmt")
                Case "Total (Inc.)"
                    JobGrid.CellValues(RowToFill, i) = JIRS("TotalInc")
                Case "QBP"
                    JobGrid.CellValues(RowToFill, i) = QBP
            End Select
        Next

        If ValidID(PartID) Then
            'Get Service Header
            SameServiceID = FindSidPid(ServiceID, 0)
            If SameServiceID = -1 Then
                MyMsgBox("WARNING - Can't find service for part.", "Automation", False, "")
            ElseIf GetBoolean(JobGrid.CellValues(SameServiceID, "_FPInc")) And Not IsLoyalty Then
                SetCheck(JobGrid, RowToFill, "^FP", GetBoolean(JIRS("FPInc")))
            Else
                'Uncheck - item now no longer FP.
                ItemCannotBeFPInc(RowToFill)
            End If

            'This will flag a part which is on order
            CheckPartStatus(RowToFill, True, JIRS("Quantity"))

            'Bolden the part with a pid ie make blue
            JobGrid.Rows(RowToFill).Level = 1
        Else
            'Note : Can bold here to bold the service header, but it makes me feel ill.
            'Bolden the service header
            JobGrid.Cells(RowToFill, "Item").Font = New Font(JobGrid.Font, FontStyle.Bold)
            JobGrid.Cells(RowToFill, "Description").Font = New Font(JobGrid.Font, FontStyle.Bold)

            ' and for service header not discount or loyalty - uncheck
            If Not IsDiscount And Not IsLoyalty Then
                ' Discount and loyalty headers never take an FP flag here.
                SetCheck(JobGrid, RowToFill, "^FP", GetBoolean(JIRS("FPInc")))
            End If
        End If

        'Get Save Status
        Dim JobItemText_ As String = "" & JIRS("JobItemText")
        ' SaveJobItemText reads each row's note text from this column.
        JobGrid.CellValues(RowToFill, "_JobItemText") = JobItemText_

        'Show Note
        ShowNote(JobGrid, RowToFill, "...", JobItemText_ <> "", 0)

        'Discounts
        CheckDiscountStatus(JobGrid, RowToFill)

        HaveGridChanges = True
    End Sub


#End Region

#Region "Formatting + Grid"
    Public Sub FormatJobItems(FromJobID As Integer, Optional StartRow As Integer = 0)
        'Reformats the job item grid after a copy OR a paste (and after a save new!).
        'FromJobID = the id of the job we came from (consolidate the codes!)
        'StartRow = the start row to check (everything before this we leave alone)

        Dim R As Integer
        Dim ThereAreBuyins As Boolean

        'Loop through lines that have been pasted in
        For R = StartRow To JobGrid.Rows.Count - 1
            'Check that the job is different since no need to renumber if the same IDs
            If FromJobID <> GetInteger(JobID.Text) Then
                ' Rows copied from another job have their _TransID values zeroed. Rows copied
                ' within the same job keep them.
                JobGrid.CellValues(R, "_TransID1") = 0
                JobGrid.CellValues(R, "_TransID2") = 0
                JobGrid.CellValues(R, "_TransID3") = 0
                JobGrid.CellValues(R, "_TransID4") = 0
            End If

            'Deal with '#' codes if piid now present
            If ValidID(JobGrid.CellValues(R, "_PartID")) Then
                'Get service for part
                Dim SsID As Integer = FindSidPid(JobGrid.CellValues(R, "_ServiceID"), 0)

                'Check service if FP mark on items in service is FP and part is not discount - so set FP flag if set
                If SsID <> -1 AndAlso CBool(JobGrid.CellValues(SsID, "_FPInc")) And GetInteger(JobGrid.CellValues(R, "_PartID")) <> LoyaltyPartID Then
                    'Set FP - Note this will check for stock and will flage up on screen if not available
                    SetCheck(JobGrid, R, "^FP", JobGrid.CellValues(R, "_FPInc"))
                Else
                    'Uncheck - item now no longer FP.
                    ItemCannotBeFPInc(R)
                End If

                ' Buy-ins count only when they were pasted from a different job.
                If (Not FromJobID = GetInteger(JobID.Text)) And (JobGrid.CellValues(R, "Type") = "Buy-In") Then
                    ThereAreBuyins = True
                End If

                'This will flag a part which is on order
                CheckPartStatus(R)
            Else
                'Note : Can bold here to bold the service header, but it makes me feel ill.
                'Bolden the service header
                JobGrid.Cells(R, "Item").Font = New Font(JobGrid.Font, FontStyle.Bold)
                JobGrid.Cells(R, "Description").Font = New Font(JobGrid.Font, FontStyle.Bold)

                'and for service header not discount or loyalty - uncheck
                If Not GetInteger(JobGrid.CellValues(R, "_ServiceID")) = DiscountServiceID And Not GetInteger(JobGrid.CellValues(R, "_ServiceID")) = DynamicServiceID Then
                    SetCheck(JobGrid, R, "^FP", JobGrid.CellValues(R, "_FPInc"))
                End If

                'Deal with discount checkboxes if there is a discount on this item
                CheckDiscountStatus(JobGrid, R)
            End If

            'Show Note
            ShowNote(JobGrid, R, "...", JobGrid.CellValues(R, "_JobItemText") <> "", 0)
        Next

        'Offer to create a PO/bill if there are any buy-ins
        If ThereAreBuyins Then
            ' If the user declines, or the job cannot be saved, the pasted buy-ins are removed
            ' below and no bill is made.
            If YesNo("Note: Your paste contains buy-ins. To add these to this job you must create a bill. If you wish to place an order select the order option from the bill form." & vbLf & vbLf &
                "Do you wish to create a bill?", "Create bill for buy-ins?") Then
                'Save Job ?
                If ValidID(JobID.Text) OrElse SaveJob("FormatJobItems", False) Then
                    'Bill with the status option as data copy
                    Dim BillForm As MyBaseFormClass = GetFormRefFromID(DoBill(0, GetInteger(JobID.Text), 0, 0, False))

                    ' Walks backwards so RemoveAt does not shift rows that have not been visited
                    ' yet. Rows before StartRow are never touched.
                    For R = JobGrid.Rows.Count - 1 To StartRow Step -1
                        If (Not FromJobID = GetInteger(JobID.Text)) And (JobGrid.CellValues(R, "Type") = "Buy-In") Then
                            'Move buy-ins to the PO module
                            DirectCast(BillForm, POForm).AddingBuyIns = True
                            DirectCast(BillForm, POForm).AddingInventory = False
                            DirectCast(BillForm, POForm).LinkServiceID.Text = GetInteger(JobGrid.CellValues(R, "_ServiceID"))
                            DirectCast(BillForm, POForm).GotPartForPO(GetInteger(JobGrid.CellValues(R, "_PartID")), JobGrid.CellValues(R, "Item"), "Buy-In", False)
                            ' The row leaves the job once it is on the bill. Its service header
                            ' stays.
                            JobGrid.Rows.RemoveAt(R)
                        End If
                    Next

                    'Must be called after buy in transfer back to bills
                    DirectCast(BillForm, POForm).POFigures()

                    'We no longer remove the sht header without
                    '6626 fix - ie no removal
                    Exit Sub
                End If
            End If

            'Loop through lines that have been pasted in and remove buy-ins
            For R = JobGrid.Rows.Count - 1 To StartRow Step -1
                'Can only remove if there is a pid
                If ValidID(JobGrid.CellValues(R, "_PartID")) Then
                    ' Rows without a valid PartID, including headers, are kept even when all their
                    ' items are removed.
                    If (Not FromJobID = GetInteger(JobID.Text)) And (JobGrid.CellValues(R, "Type") = "Buy-In") Then
                        'Remove The Buy_In
                        JobGrid.Rows.RemoveAt(R)

                        'NB doesn't remove header - this is a gray area
                        'need to ensure we dont orphan...
                    End If
                End If
            Next
        End If

    End Sub
    Private Sub RefreshParts()
        Dim R As Integer

        For R = 0 To JobGrid.Rows.Count - 1
            If ValidID(GetInteger(JobGrid.CellValues(R, "_PartID"))) Then
                CheckPartStatus(R)
            End If
        Next

    End Sub
    ''' <summary>
    ''' With DoItNow, the stock level passed in is used instead of reading Parts. If it is left at
    ''' 0, any positive quantity shows as short. Only Inventory and Buy-In rows on a job without a
    ''' closed date can turn red.
    ''' </summary>
    Private Sub CheckPartStatus(R As Integer, Optional DoItNow As Boolean = False, Optional AvailableQuantity As Double = 0)

        Dim Red As Boolean = False
        Dim Type As String = JobGrid.CellValues(R, "Type")
        Dim PID As Integer = JobGrid.CellValues(R, "_PartID")
        Dim Qty As Double = GetDouble(JobGrid.CellValues(R, "Quantity"))

        If Type = "Inventory" Or Type = "Buy-In" Then
            'Inventory items - check stock
            If Not IsDate(ClosedDate.Text) Then
                If DoItNow Then
                    If Not EnoughInventoryNow(JobGrid.CellValues(R, "_PartID"), Qty, AvailableQuantity) Then
                        Red = True
                    End If
                Else
                    If Not EnoughInventory(JobGrid.CellValues(R, "_PartID"), Qty) Then
                        Red = True
                    End If
                End If
            End If
        End If


        If Red Then
            JobGrid.Cells(R, "Type").Font = New Font(JobGrid.Font, FontStyle.Bold)
            JobGrid.Cells(R, "Type").ForeColor = Color.Red
        Else
            JobGrid.Cells(R, "Type").Font = New Font(JobGrid.Font, FontStyle.Regular)
            JobGrid.Cells(R, "Type").ForeColor = JobGrid.ForeColor
        End If

        'Also display scheduled order or on shelf labels
        Dim Order As Boolean = False
        Dim OnShelf As Boolean = False
        If Type = "Buy-In" Then
            If ValidID(JobGrid.CellValues(R, "_POID")) Then
                If GetBoolean(JobGrid.CellValues(R, "_OnOrder")) Then
                    'Ordered
                    Order = True
                Else
                    'Complete
                    OnShelf = True
                End If
            End If
        ElseIf Type = "Inventory" Then
            ' One query per Inventory row. Any visible P-type order line for this part with Qty
            ' above Received marks the row as ordered.
            If MySQLCheckQuery("Select PartID FROM POs INNER JOIN POItems ON POs.POID = POItems.POID WHERE POs.Hidden = False AND POType = 'P' AND POItems.PartID = " & PID & " AND Qty - Received > 0 LIMIT 1", False) Then
                Order = True
            End If
        End If

        ' The column key "Order " ends in a space and must be matched exactly.
        If Order Then
            'Ordered or part of an order that exists in PO
            JobGrid.Cells(R, "Order ").Value = "Ordered"
            JobGrid.Cells(R, "Order ").ForeColor = Color.White
            JobGrid.Cells(R, "Order ").BackColor = Color.Orange
        ElseIf OnShelf Then
            'Delivered - available - don't change font...
            JobGrid.Cells(R, "Order ").Value = "Complete"
            JobGrid.Cells(R, "Order ").ForeColor = Color.White
            JobGrid.Cells(R, "Order ").BackColor = Color.DarkGreen
        Else
            ' Cleared so a row whose status changed does not keep an old label.
            JobGrid.Cells(R, "Order ").Value = ""
            JobGrid.Cells(R, "Order ").ForeColor = JobGrid.ForeColor
            JobGrid.Cells(R, "Order ").BackColor = JobGrid.BackColor
        End If
    End Sub

    ''' <summary>
    ''' Returns False when the part ID is invalid or the stock read fails.
    ''' </summary>
    Private Function EnoughInventory(pid As Integer, DesiredQuantity As Double) As Boolean
        'Check for enough stock available
        '###############################################################################################################################################################################################################################################################################################################################################

        Dim dt As DataTable = Nothing
        Dim Qty As Double

        'Assume Fail
        EnoughInventory = False

        'Get part quantities
        If ValidID(pid) Then
            If MySQLQuickQuery("Select Quantity from Parts WHERE PartID = " & pid, dt, False) Then
                Qty = dt.Rows(0)("Quantity")

                'Get result
                EnoughInventory = EnoughInventoryNow(pid, DesiredQuantity, Qty)
            Else
                'Failed
                CleanupDT(dt)
            End If
        End If

    End Function
    ''' <summary>
    ''' Returns False for an invalid part ID whatever the quantities are.
    ''' </summary>
    Private Function EnoughInventoryNow(pid As Integer, DesiredQuantity As Double, AvailableQuantity As Double) As Boolean
        'Check for enough stock available
        '###############################################################################################################################################################################################################################################################################################################################################

        'Assume Fail
        EnoughInventoryNow = False

        'Get part quantities
        If ValidID(pid) Then
            Dim NewQuantity As Double
            'Get result
            NewQuantity = AvailableQuantity - DesiredQuantity
            ' Example: 5 available and 3 wanted leaves 2, which is enough. 6 wanted leaves -1,
            ' which is short. Exactly zero left counts as enough.
            If NewQuantity >= 0 Then
                EnoughInventoryNow = True
            Else
                EnoughInventoryNow = False
            End If

        End If

    End Function
    ''' <summary>
    ''' Discount rows are ignored. A part can be toggled only when its header is FP. Toggling a
    ''' header clears FP on the rows that follow it.
    ''' </summary>
    Public Sub FPIncClick(R As Integer)
        'Click the service FP inc (^FP)

        Dim SID As Integer
        Dim PID As Integer
        Dim Was As Boolean
        Dim ServiceRow As Integer
        Dim sl As Integer

        'Handle
        SID = JobGrid.CellValues(R, "_ServiceID")
        PID = JobGrid.CellValues(R, "_PartID")

        'Do nothing if discount
        If SID = DiscountServiceID Or PID = DiscountPartID Then Exit Sub

        'Handle
        Was = JobGrid.CellValues(R, "_FPInc")

        If ValidID(PID) Then
            'Get fp status on service header
            ServiceRow = FindSidPid(SID, 0)

            'Check to see if already FP
            If ServiceRow <> -1 AndAlso JobGrid.CellValues(ServiceRow, "_FPInc") Then
                'Set FP
                JobChange(R, "^FP", Not Was)

                'NOTE : Leave sub totals alone
            Else
                'Alert
                ItemCannotBeFPInc(R)
            End If
        Else
            'Service
            'Set FP
            JobChange(R, "^FP", Not Was)

            'Set on all subsequent items
            For sl = R + 1 To JobGrid.Rows.Count - 1
                ' Stops at the first row of another service, so only the rows directly under the
                ' header are cleared.
                If JobGrid.CellValues(sl, "_ServiceID") <> SID Then Exit For
                'Set FP
                JobChange(sl, "^FP", False)
            Next
        End If
        ' Totals are recalculated after every click, including refused ones.
        JobFigures()
    End Sub
    ''' <summary>
    ''' Returns the first row from FromRow on that matches both IDs, or -1. With pid 0 this finds
    ''' the service header.
    ''' </summary>
    Public Function FindSidPid(sid As Integer, pid As Integer, Optional FromRow As Integer = 0) As Integer
        'Search for a service header in the grid
        Dim i As Integer
        Dim sid_, pid_ As Integer
        For i = FromRow To JobGrid.Rows.Count - 1
            sid_ = GetInteger(JobGrid.CellValues(i, "_ServiceID"))
            pid_ = GetInteger(JobGrid.CellValues(i, "_PartID"))

            If sid_ = sid And pid_ = pid Then
                'Found
                Return i
            End If
        Next

        Return -1

    End Function
    ''' <summary>
    ''' Returns the last row with this service ID, or -1 if there is none. When the service has no
    ''' items, that row is the header itself.
    ''' </summary>
    Public Function FindLastSidItem(sid As Integer) As Integer
        'Search for the last item of a service in the grid
        Dim i As Integer
        For i = JobGrid.Rows.Count - 1 To 0 Step -1
            If GetInteger(JobGrid.CellValues(i, "_ServiceID")) = sid Then
                'Found
                Return i
            End If
        Next

        Return -1

    End Function
    ''' <summary>
    ''' Replaces every item of the job in one batch: delete the job's items, zero its DR amount,
    ''' then insert one item per grid row. It then writes the new JobItemIDs into the grid, and
    ''' SaveJobItemText depends on those. Returns False for an invalid job ID.
    ''' </summary>
    Public Function SaveJobItems(jid As Integer) As Boolean
        '###############################################################################################################################################################################################################################################################################################################################################
        'save all jobitems to db

        Dim sql As String
        Dim RowCount As Integer
        Dim ji As Integer
        Dim jiRS As DataTable = Nothing

        'Assume failure
        SaveJobItems = False

        'Build batch sql
        sql = ""

        'Ensure a job exists
        If Not ValidID(jid) Then
            'Oops
            Exit Function
        End If

        'Clear items
        AddToBatchSQL("DELETE FROM JobItems WHERE JobID = " & jid, sql, False, False)

        'Clear Initial Deposit
        'Safeguard - remove hanging deposit
        If ValidID(jid) Then
            'Reset if saving
            AddToBatchSQL("UPDATE DRs SET DRAmount = 0 WHERE JobID = " & jid, sql, False, False)
        End If

        'Add to db
        RowCount = JobGrid.Rows.Count
        ' If any row fails to build, this returns before the batch runs, so nothing has been
        ' deleted yet.
        For ji = 0 To RowCount - 1
            ' Add in row if possible
            If Not SaveJobItem(jid, ji, RowCount, sql) Then
                'Oops
                Exit Function
            End If
        Next

        'Execute sql directly (because we need the jobitem ids to save job item text)
        If sql <> "" Then
            ' A result of -1 is treated as failure.
            If MySQLExecute(sql, False, "Save items for job " & jid, False) = -1 Then
                'Error
                Exit Function
            End If
        End If

        'Get jobitemIDs from db
        Dim i As Integer
        Dim k As Integer = -1
        If MySQLQuickQuery("Select JobItemID,ServiceID,PartID FROM JobItems WHERE JobID = " & jid & " ORDER BY JobItemID", jiRS, False) Then
            For i = 0 To jiRS.Rows.Count - 1
                Dim R As DataRow = jiRS.Rows(i)
                ' Saved items are matched back to grid rows by ServiceID and PartID, with PartID 0
                ' meaning a header. They were inserted in grid order, so each is looked for below
                ' the row that the one before it matched, and a pair that appears twice gets
                ' both of its IDs.
                k = FindSidPid(R("ServiceID"), R("PartID"), k + 1)

                'Check against grid item
                If k <> -1 Then
                    'Found it
                    JobGrid.CellValues(k, "_JobItemID") = R("JobItemID")
                Else
                    'Oops
                    MyMsgBox("Unable to find job item.", "Automation", False, "")
                    Return False
                End If
            Next
        Else
            'No Items
            If RowCount <> 0 Then
                ' An empty grid has nothing to read back. Only a non-empty grid makes an empty
                ' read-back a failure.
                MyMsgBox("Unable to find job items.", "Automation", False, "")
                Return False
            End If
        End If
        CleanupDT(jiRS)

        Return True

    End Function
    ''' <summary>
    ''' Must run after SaveJobItems, because it reads the _JobItemID values that routine puts in the
    ''' grid. It deletes all text for the job. Then, for each row with a valid ID, it stores the
    ''' row's grid index as Sequence and adds its text, all in one batch.
    ''' </summary>
    Public Sub SaveJobItemText(jid As Integer)
        Dim jiid As Integer
        Dim Text As String

        'SQL
        Dim sql As String

        'Assume success
        sql = ""

        'Ensure a job exists
        If ValidID(jid) Then
            'Delete prev text
            AddToBatchSQL("DELETE FROM JobItemText WHERE JobID = " & jid, sql)

            'Loop through and collect text
            For i = 0 To JobGrid.Rows.Count - 1

                'Get job item id and text
                jiid = GetInteger(JobGrid.CellValues(i, "_JobItemID"))
                Text = JobGrid.CellValues(i, "_JobItemText")

                'Note: Not this routine restores jobitemtext
                If ValidID(jiid) Then
                    'Delete prev text
                    AddToBatchSQL("DELETE FROM JobItemText WHERE JobItemID = " & jiid, sql)

                    'Save job item sequence
                    'NOTE SAME PROC IN CreateJobItem....
                    AddToBatchSQL("UPDATE JobItems SET Sequence = " & i & " WHERE JobItemID = " & jiid, sql)

                    ' Rows with empty text get no JobItemText record. GetLoadJobItemSQL then
                    ' returns DBNull for the text, and LoadJobItem reads that as "".
                    If Text <> "" Then
                        'Attach text
                        Dim JIT As New MyRSClass
                        JIT.DoQuery("JobItemText", "JobItemText", "JitID", , True)
                        JIT.AddNew()
                        JIT("JobID") = jid
                        JIT("JobItemID") = jiid
                        JIT("JobItemText") = Text
                        JIT.Update(, sql)
                        CleanupMyRS(JIT)
                    End If
                End If
            Next

            'Execute sql NOW
            If sql <> "" Then
                MySQLExecute(sql, , "Save item text for job " & jid)
            End If
        End If

    End Sub
#End Region

End Class
