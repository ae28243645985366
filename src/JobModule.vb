' Reverses and rebuilds the bookkeeping around jobs, bills, deposits and estimates, and handles
' job-card copy and paste, thumbnail windows and a text export for a point-of-sale system. Most
' routines do not write to the database directly: they append SQL statements to a caller-owned
' ApplySQL string through AddToBatchSQL, so the caller decides when the whole batch runs with
' MySQLExecute. DeletePOPayAlloc, ReceiptAllocDeletion, BillPaymentAllocDeletion, UndoJob and
' UpdateNextServiceDue called without a batch build their own local batch and run it before
' returning. The module keeps two pieces of state: JobCopyDetails holds what DoJobCopy captured
' until DoJobPaste reads it, and gp stops ShowThumbForm from re-entering itself.
Imports System.Drawing.Drawing2D
Imports System.Security.Cryptography
Imports System.IO.Ports
Imports System.IO

Module JobModule
    ''' <summary>
    ''' Set to True only while ShowThumbForm is running ShowThumbForm_, so a nested call made during
    ''' that time returns at once.
    ''' </summary>
    Private gp As Boolean

    ''' <summary>
    ''' Copy buffer shared by DoJobCopy and DoJobPaste for the life of the program. Before the first
    ''' copy, Faults and WorkDone are Nothing, which Visual Basic's = treats as equal to "", so a
    ''' paste then reports "Nothing to paste".
    ''' </summary>
    Private JobCopyDetails As JobCopyClass = New JobCopyClass

    ''' <summary>
    ''' Queues statements that give each allocated amount back to its payment's Remainder, then
    ''' deletes all of the job's allocation rows; nothing runs until the caller executes ApplySQL.
    ''' Example: a payment with Remainder 20 and a 50 allocation to this job is queued to become 70.
    ''' </summary>
    Public Sub DeleteJobPayAlloc(jid As Integer, ByRef ApplySQL As String)
        Dim DT As DataTable = Nothing

        If Not ValidID(jid) Then Exit Sub
        If MySQLQuickQuery("Select * from PayAlloc WHERE JobID = " & jid, DT) Then
            For Count = 0 To DT.Rows.Count - 1
                ' Rows without a valid PaymentID get no Remainder update, but they are still
                ' removed by the DELETE queued below.
                If ValidID(DT.Rows(Count)("PaymentID")) Then AddToBatchSQL("UPDATE Payments SET Remainder = Remainder + " & DT.Rows(Count)("Amount") & " WHERE PaymentID = " & DT.Rows(Count)("PaymentID"), ApplySQL)
            Next
        End If
        CleanupDT(DT)
        If ValidID(jid) Then AddToBatchSQL("DELETE FROM PayAlloc WHERE JobID = " & jid, ApplySQL)
    End Sub

    ''' <summary>
    ''' Same reversal as DeleteJobPayAlloc, keyed on a purchase order, except the statements go into
    ''' a local batch that this routine runs itself.
    ''' </summary>
    Public Sub DeletePOPayAlloc(POID As Integer)
        Dim DT As DataTable = Nothing
        Dim ApplySQL As String = ""

        If Not ValidID(POID) Then Exit Sub
        If MySQLQuickQuery("Select * from PayAlloc WHERE POID = " & POID, DT) Then
            For Count = 0 To DT.Rows.Count - 1
                If ValidID(DT.Rows(Count)("PaymentID")) Then AddToBatchSQL("UPDATE Payments SET Remainder = Remainder + " & DT.Rows(Count)("Amount") & " WHERE PaymentID = " & DT.Rows(Count)("PaymentID"), ApplySQL)
            Next
        End If
        CleanupDT(DT)
        AddToBatchSQL("DELETE FROM PayAlloc WHERE POID = " & POID, ApplySQL)
        ' The batch is labelled with the routine name when passed to MySQLExecute, and its result
        ' is not returned to the caller.
        If ApplySQL <> "" Then MySQLExecute(ApplySQL, , "DeletePOPayAlloc")
    End Sub

    ''' <summary>
    ''' Same reversal as DeleteJobPayAlloc, keyed on JEID, appended to the caller's batch without
    ''' running it.
    ''' </summary>
    Public Sub DeleteJEPayAlloc(JEID As Integer, ByRef ApplySQL As String)
        Dim DT As DataTable = Nothing

        If Not ValidID(JEID) Then Exit Sub
        If MySQLQuickQuery("Select * from PayAlloc WHERE JEID = " & JEID, DT) Then
            For Count = 0 To DT.Rows.Count - 1
                If ValidID(DT.Rows(Count)("PaymentID")) Then AddToBatchSQL("UPDATE Payments SET Remainder = Remainder + " & DT.Rows(Count)("Amount") & " WHERE PaymentID = " & DT.Rows(Count)("PaymentID"), ApplySQL)
            Next
        End If
        CleanupDT(DT)
        If ValidID(JEID) Then AddToBatchSQL("DELETE FROM PayAlloc WHERE JEID = " & JEID, ApplySQL)
    End Sub

    ''' <summary>
    ''' Returns True only for an existing rebuild job whose ClosedDate is 0, and in that case
    ''' appends deletes for its items, the job row and its labour allocations to ApplySQL. The
    ''' caller must execute the batch, and nothing is deleted when False is returned.
    ''' </summary>
    Public Function DoDeleteRebuild(jid As Integer, ByRef ApplySQL As String) As Boolean
        Dim DT As DataTable

        If Not ValidID(jid) Then Return False
        DT = MySQLGetDataTable("Select JobID,ClosedDate FROM Jobs WHERE JobID = " & jid)
        If Not DTHasResults(DT) Then
            MyMsgBox("Unable to find rebuild job " & jid & ".")
            Return False
        End If
        ' A ClosedDate of 0 marks an open job; UndoJob reopens a job by setting this same field
        ' back to 0.
        If DT.Rows(0)("ClosedDate") <> 0 Then
            MyMsgBox("This rebuild job is closed, only an open rebuild job can be deleted.")
            CleanupDT(DT)
            Return False
        End If
        CleanupDT(DT)
        AddToBatchSQL("DELETE FROM JobItems WHERE JobID = " & jid.ToString, ApplySQL)
        AddToBatchSQL("DELETE FROM Jobs WHERE JobID = " & jid.ToString, ApplySQL)
        AddToBatchSQL("DELETE FROM LabourAllocations WHERE JobID = " & jid.ToString, ApplySQL)
        Return True
    End Function

    ''' <summary>
    ''' Un-deposits every payment linked to the deposit. A payment with FromAccountID greater than 0
    ''' is passed on as an internal transfer.
    ''' </summary>
    Public Sub UndepositPayments(depid As Integer, ByRef ApplySQL As String)
        Dim DT As DataTable = Nothing
        If MySQLQuickQuery("Select PaymentID,FromAccountID from Payments WHERE DepositID = " & depid, DT) Then
            For Count = 0 To DT.Rows.Count - 1
                UndepositPayment(DT.Rows(Count)("PaymentID"), DT.Rows(Count)("FromAccountID") > 0, ApplySQL)
            Next
        End If
        CleanupDT(DT)
    End Sub

    ''' <summary>
    ''' Only appends to ApplySQL; both branches clear DepositID, and the non-transfer branch also
    ''' sets AccountID to Glob.Acc_UF.
    ''' </summary>
    Public Sub UndepositPayment(pid As Integer, IsTransfer As Boolean, ByRef ApplySQL As String)
        If IsTransfer Then
            ' If its an internal transfer then move the money back, don't change the payment method.
            AddToBatchSQL("UPDATE Payments SET DepositID = 0 WHERE PaymentID = " & pid, ApplySQL)
        Else
            ' Else set the payment to cash and remove the deposit.
            AddToBatchSQL("UPDATE Payments SET DepositID = 0, AccountID = " & Glob.Acc_UF & " WHERE PaymentID = " & pid, ApplySQL)
        End If
    End Sub

    ''' <summary>
    ''' Reverses every allocation of a receipt: subtracts each amount from the linked job's or JE's
    ''' Paid, deletes the allocation rows, then runs the local batch. Example: a job with Paid 300
    ''' and a 100 allocation is queued to Paid 200. An invalid payid returns True because there is
    ''' nothing to undo; False means a transaction undo failed or the batch returned -1.
    ''' </summary>
    Public Function ReceiptAllocDeletion(payid As Integer, Optional UC As Boolean = False) As Boolean
        Dim DT As DataTable = Nothing
        Dim ApplySQL As String = ""

        If Not ValidID(payid) Then Return True
        If MySQLQuickQuery("Select * from PayAlloc WHERE PaymentID = " & payid, DT) Then
            For Count = 0 To DT.Rows.Count - 1
                With DT.Rows(Count)
                    If ValidID(.Item("JobID")) Then
                        AddToBatchSQL("UPDATE Jobs SET Paid = Paid - " & .Item("Amount") & " WHERE JobID = " & .Item("JobID"), ApplySQL)
                        ' When UC is True the job's Paid is still reduced, but
                        ' MimicTransactionUndo is skipped.
                        If Not UC Then
                            ' Leaving here discards the local batch, so none of the statements
                            ' queued so far are run.
                            If Not MimicTransactionUndo("Job", .Item("JobID"), .Item("PaymentID"), ApplySQL) Then
                                ReceiptAllocDeletion = False
                                Exit Function
                            End If
                        End If
                    End If
                    If ValidID(.Item("JEID")) Then AddToBatchSQL("UPDATE JEs SET Paid = Paid - " & .Item("Amount") & " WHERE JEID = " & .Item("JEID"), ApplySQL)
                End With
            Next
        End If
        If ValidID(payid) Then AddToBatchSQL("DELETE FROM PayAlloc WHERE PaymentID = " & payid, ApplySQL)
        ' A return value of -1 from MySQLExecute is treated as failure.
        If ApplySQL <> "" AndAlso MySQLExecute(ApplySQL, , "Receipt allocation deletion") = -1 Then Return False
        CleanupDT(DT)
        Return True
    End Function

    ''' <summary>
    ''' Bill-payment counterpart of ReceiptAllocDeletion, reducing Paid on purchase orders and JEs
    ''' instead of jobs. When T is not 0, every allocation row processed moves the progress on SF
    ''' forward by one, out of T records.
    ''' </summary>
    Public Function BillPaymentAllocDeletion(billid As Integer, Optional T As Integer = 0, Optional SF As StatusForm = Nothing) As Boolean
        Dim DT As DataTable = Nothing
        Dim ApplySQL As String = ""
        Dim P1, OnHold As Boolean
        Dim X As Integer

        If Not ValidID(billid) Then Return True
        OnHold = False
        ' OnHold is read only when the payment row is found; a missing row leaves it False.
        If MySQLQuickQuery("Select OnHold FROM Payments WHERE PaymentID = " & billid, DT) Then OnHold = GetBoolean(DT.Rows(0)("OnHold"))
        CleanupDT(DT)
        ' For a payment on hold, no Paid amounts are reduced and no transactions are undone, yet
        ' the allocation rows are still deleted further down.
        If Not OnHold Then
            P1 = MySQLQuickQuery("Select * from PayAlloc WHERE PaymentID = " & billid, DT)
            If P1 Then
                For Count = 0 To DT.Rows.Count - 1
                    With DT.Rows(Count)
                        If ValidID(.Item("POID")) Then
                            AddToBatchSQL("UPDATE POs SET Paid = Paid - " & .Item("Amount") & " WHERE POID = " & .Item("POID"), ApplySQL)
                            ' A failed undo leaves before anything in the batch is executed.
                            If Not MimicTransactionUndo("PO", .Item("POID"), .Item("PaymentID"), ApplySQL) Then
                                BillPaymentAllocDeletion = False
                                Exit Function
                            End If
                        End If
                        If ValidID(.Item("JEID")) Then AddToBatchSQL("UPDATE JEs SET Paid = Paid - " & .Item("Amount") & " WHERE JEID = " & .Item("JEID"), ApplySQL)
                        If T <> 0 Then
                            ' X is local and starts at 0, so the progress count restarts with each
                            ' call.
                            X += 1
                            StatusProgressUpdate(SF, X, T, "records")
                        End If
                    End With
                Next
            End If
        End If
        CleanupDT(DT)
        If ValidID(billid) Then AddToBatchSQL("DELETE FROM PayAlloc WHERE PaymentID = " & billid, ApplySQL)
        ' Only an execution result of -1 counts as failure; an empty batch counts as success.
        If ApplySQL <> "" AndAlso MySQLExecute(ApplySQL) = -1 Then
            BillPaymentAllocDeletion = False
            Exit Function
        End If
        BillPaymentAllocDeletion = True
    End Function

    ''' <summary>
    ''' Builds "Last, First" for each employee clocked onto the job with no ClockOff time, joined
    ''' with ", ". Two technicians give "Last1, First1, Last2, First2"; no open clock or an invalid
    ''' job ID gives "".
    ''' </summary>
    Public Function HaveClockedOnTechs(jid As Integer) As String
        Dim DT As DataTable = Nothing
        Dim Result As String = ""
        If Not ValidID(jid) Then Return ""
        If MySQLQuickQuery("Select EFirstName,ELastName FROM Clocks INNER JOIN Employees ON Clocks.EmployeeID = Employees.EmployeeID WHERE JobID = " & jid & " AND ClockOff IS NULL", DT) Then
            For Count = 0 To DT.Rows.Count - 1
                If Result <> "" Then Result &= ", "
                Result &= DT.Rows(Count)("ELastName") & ", " & DT.Rows(Count)("EFirstName")
            Next
        End If
        CleanupDT(DT)
        Return Result
    End Function

    ''' <summary>
    ''' Copies the job card's grid cells, Faults text and WorkDone text into JobCopyDetails,
    ''' together with the source job ID. A card with no rows and both texts empty is refused, and
    ''' the previous copy is kept.
    ''' </summary>
    Public Sub DoJobCopy(JC As JobCardForm)
        If JC.JobGrid.Rows.Count = 0 And JC.Faults.Text = "" And JC.WorkDone.Text = "" Then
            MyMsgBox("Nothing to copy.")
            Exit Sub
        End If
        With JobCopyDetails
            .JobID = GetInteger(JC.JobID.Text)
            .Rows = JC.JobGrid.Rows.Count
            .Cols = JC.JobGrid.Cols.Count
            .Faults = JC.Faults.Text
            .WorkDone = JC.WorkDone.Text
            ' ReDim takes upper bounds, so 3 rows and 5 columns give a 4 by 6 array; only indexes
            ' 0 to Rows-1 and 0 to Cols-1 are filled and read.
            ReDim .Items(.Rows, .Cols)
            For Row = 0 To .Rows - 1
                For Col = 0 To .Cols - 1
                    .Items(Row, Col) = JC.JobGrid.CellValues(Row, Col)
                Next
            Next
        End With
    End Sub

    ''' <summary>
    ''' Pastes the buffer into a job card, either appending rows that pass a duplicate check or
    ''' replacing the grid entirely. The texts are appended after a line break, then the card's
    ''' formatting and totals are recalculated.
    ''' </summary>
    Public Sub DoJobPaste(JC As JobCardForm)
        Dim Ans As Integer
        Dim NewCount, DupCount As Integer
        Dim SID, PID As Integer
        Dim ItemOK As Boolean

        If JobCopyDetails.Rows = 0 And JobCopyDetails.Faults = "" And JobCopyDetails.WorkDone = "" Then
            MyMsgBox("Nothing to paste.")
            Exit Sub
        End If
        ' An empty card is never asked anything and goes straight to the overwrite path.
        Ans = 2
        If JC.JobGrid.Rows.Count > 0 Or JC.Faults.Text <> "" Or JC.WorkDone.Text <> "" Then
            ' Ask123 answer 1 means append and 2 means overwrite; any other answer cancels, and
            ' overwrite needs a second YesNo confirmation.
            Ans = Ask123("Cancel:     Do nothing." & vbCrLf & vbCrLf & "Append:     Add the paste data to the end." & vbCrLf & vbCrLf & "Overwrite:  Replace the current job data with the paste data.", "Do you want to append to, or overwrite this job?")
            If Ans <> 1 Then
                If Ans <> 2 Then Exit Sub
                If Not YesNo("Warning: This will overwrite the existing data on this job card." & vbLf & vbLf & "Are you sure you want to continue?", "Overwrite?") Then Exit Sub
            End If
        End If
        ' Columns 2 and 3 of each copied row are read as service and part IDs. A service-only row
        ' is accepted when FindSidPid does not find that service with part 0. A part row is
        ' accepted only when the service is found and that service-part pair is not. Example: if
        ' the card already has service 7, a copied (7, 0) row is counted as a duplicate and a
        ' copied (7, 12) row is added.
        If Ans = 1 Then 'Append
            ' NewCount is the index of the first pasted row in both modes: the old row count here,
            ' and 0 in overwrite.
            NewCount = JC.JobGrid.Rows.Count
            For Row = 0 To JobCopyDetails.Rows - 1
                SID = GetInteger(JobCopyDetails.Items(Row, 2))
                PID = GetInteger(JobCopyDetails.Items(Row, 3))
                ItemOK = False
                If ValidID(SID) And Not ValidID(PID) Then
                    'service with no part
                    If JC.FindSidPid(SID, 0) = -1 Then ItemOK = True
                ElseIf ValidID(SID) And ValidID(PID) Then
                    're-stocking item
                    If JC.FindSidPid(SID, 0) <> -1 And JC.FindSidPid(SID, PID) = -1 Then ItemOK = True
                End If
                If ItemOK = True Then
                    JC.JobGrid.Rows.Add()
                    For Col = 0 To JobCopyDetails.Cols - 1
                        JC.JobGrid.CellValues(JC.JobGrid.Rows.Count - 1, Col) = JobCopyDetails.Items(Row, Col)
                    Next
                Else
                    ' A row without a valid service ID is also counted here.
                    DupCount += 1
                End If
            Next
            If DupCount > 0 Then MyMsgBox("Note: " & DupCount & " duplicate items not pasted.")
        ElseIf Ans = 2 Then 'Overwrite
            NewCount = 0
            ' Setting the count to 0 first drops every existing row before the grid is resized to
            ' the copied row count.
            JC.JobGrid.Rows.Count = 0
            JC.JobGrid.Rows.Count = JobCopyDetails.Rows
            JC.Faults.Text = ""
            JC.WorkDone.Text = ""
            For Row = 0 To JobCopyDetails.Rows - 1
                For Col = 0 To JobCopyDetails.Cols - 1
                    JC.JobGrid.CellValues(Row, Col) = JobCopyDetails.Items(Row, Col)
                Next
            Next
        End If
        ' Both modes reach here; after an overwrite the texts were just cleared, so they end up
        ' equal to the copied texts.
        If JC.Faults.Text <> "" Then JC.Faults.Text &= vbCrLf
        JC.Faults.Text &= JobCopyDetails.Faults
        If JC.WorkDone.Text <> "" Then JC.WorkDone.Text &= vbCrLf
        JC.WorkDone.Text &= JobCopyDetails.WorkDone
        ' Runs only after every row is in place, so the formatting and totals cover the pasted
        ' rows.
        JC.FormatJobItems(JobCopyDetails.JobID, NewCount)
        JC.JobFigures()
    End Sub


    ''' <summary>
    ''' With Wipe, deletes the job with its items, text, labour allocations and clocks, and first
    ''' releases or converts linked purchase-order lines. Without Wipe, reopens the job by zeroing
    ''' Paid and ClosedDate. Both paths take back loyalty points, refresh the vehicle's service and
    ''' RSA fields, return allocated payments and undo the referral. Everything is batched and run
    ''' once at the end.
    ''' </summary>
    Public Function UndoJob(jid As Integer, Wipe As Boolean) As Boolean
        Dim DT As DataTable = Nothing
        Dim JobIDTemp As DataTable = Nothing
        Dim ApplySQL As String = ""
        Dim cid, VID, LoyPts, PayStat As Integer

        If Not ValidID(jid) Then Return False
        ' Client, vehicle and points are read before anything is queued, because the later steps
        ' need them after the job row is gone.
        If Not MySQLQuickQuery("Select Points,VehicleID,ClientID from Jobs WHERE JobID = " & jid, DT) Then
            MyMsgBox("Unable to find Job " & jid)
            Return False
        End If
        cid = DT.Rows(0)("ClientID")
        VID = DT.Rows(0)("VehicleID")
        LoyPts = DT.Rows(0)("Points")
        If Wipe Then
            If MySQLQuickQuery("Select * from JobItems WHERE JobID = " & jid, DT) Then
                For Count = 0 To DT.Rows.Count - 1
                    With DT.Rows(Count)
                        If ValidID(.Item("POID")) Then
                            ' Finds the purchase-order line for this job item by PO, part, job and
                            ' service, and reads POType to choose how to release it.
                            If MySQLQuickQuery("Select * from POs INNER JOIN POItems ON POs.POID = POItems.POID WHERE POItems.POID = " & .Item("POID") & " AND POItems.PartID = " & .Item("PartID") & " AND POItems.JobID = " & jid & " AND POItems.ServiceID = " & .Item("ServiceID"), JobIDTemp) Then
                                With JobIDTemp.Rows(0)
                                    PayStat = FindPaymentStatus("POID", DT.Rows(Count)("POID"))
                                    If .Item("POType") = "P" Then
                                        ' For POType "P" the result of RemoveItemFromPO is not
                                        ' checked.
                                        RemoveItemFromPO(DT.Rows(Count)("POID"), jid, DT.Rows(Count)("ServiceID"), DT.Rows(Count)("PartID"))
                                    ElseIf .Item("POType") = "B" Then
                                        ' For POType "B", a FindPaymentStatus result of 2 converts
                                        ' the buy-in part; any other result removes the line, and
                                        ' failure returns False.
                                        If PayStat = 2 Then
                                            ' The empty Then branch means only a failed conversion
                                            ' matters here.
                                            If ConvertBuyIn(.Item("PartID")) Then
                                            Else
                                                ' Returning here drops everything queued in
                                                ' ApplySQL, so no item or job deletes are run.
                                                Return False
                                            End If
                                        Else
                                            If Not RemoveItemFromPO(DT.Rows(Count)("POID"), jid, DT.Rows(Count)("ServiceID"), DT.Rows(Count)("PartID")) Then Return False
                                        End If
                                    End If
                                End With
                            End If
                        End If
                        ' Every item row is deleted on its own, whether or not it was linked to a
                        ' purchase order.
                        AddToBatchSQL("DELETE FROM JobItems WHERE JobItemID = " & .Item("JobItemID"), ApplySQL)
                    End With
                Next
            End If
            AddToBatchSQL("DELETE FROM Jobs WHERE JobID = " & jid, ApplySQL)
            AddToBatchSQL("DELETE FROM JobItemText WHERE JobID = " & jid, ApplySQL)
        Else
            ' The reopen path keeps the items and only resets the payment and closed state.
            AddToBatchSQL("UPDATE Jobs SET Paid = 0, ClosedDate = 0 WHERE JobID = " & jid, ApplySQL)
        End If
        If ValidID(cid) Then
            ' Example: a client with 500 points and a job worth 40 is queued to 460.
            AddToBatchSQL("UPDATE Clients SET LoyaltyPoints = LoyaltyPoints - " & LoyPts & " WHERE ClientID = " & cid, ApplySQL)
            ' LoyaltyStarted becomes the earliest ClosedDate among the client's closed jobs with
            ' non-zero points, or 0 when there are none.
            If MySQLQuickQuery("Select ClosedDate from Jobs WHERE ClientID = " & cid & " AND ClosedDate > 0 AND Points <> 0 ORDER BY ClosedDate ASC LIMIT 1", DT) Then
                AddToBatchSQL("UPDATE Clients SET LoyaltyStarted = " & DT.Rows(0)("ClosedDate") & " WHERE ClientID = " & cid, ApplySQL)
            Else
                AddToBatchSQL("UPDATE Clients SET LoyaltyStarted = 0 WHERE ClientID = " & cid, ApplySQL)
            End If
            CleanupDT(DT)
        End If
        If ValidID(VID) Then
            ' The last-service, next-due and RSA updates all append to the same batch as the job
            ' changes.
            UpdateLastServiceDone(VID, ApplySQL)
            UpdateNextServiceDue(VID, ApplySQL)
            ' Schedule entries that pointed at this job get JobID 0, which UpdateNextServiceDue_
            ' treats as not yet done.
            AddToBatchSQL("UPDATE ServiceSchedules SET JobID = 0 WHERE JobID = " & jid, ApplySQL)
            UpdateVehicleRSA(VID, ApplySQL)
        End If
        If ValidID(jid) Then
            If MySQLQuickQuery("Select * from PayAlloc WHERE JobID = " & jid, DT) Then
                For Count = 0 To DT.Rows.Count - 1
                    ' Each allocated Amount goes back to its payment's Remainder before the
                    ' allocation rows are deleted.
                    AddToBatchSQL("UPDATE Payments SET Remainder = Remainder + " & DT.Rows(Count)("Amount") & " WHERE PaymentID = " & DT.Rows(Count)("PaymentID"), ApplySQL)
                Next
            End If
            CleanupDT(DT)
            If ValidID(jid) Then AddToBatchSQL("DELETE FROM PayAlloc WHERE JobID = " & jid, ApplySQL)
            If Wipe Then
                If ValidID(jid) Then AddToBatchSQL("DELETE FROM LabourAllocations WHERE JobID = " & jid, ApplySQL)
                If ValidID(jid) Then AddToBatchSQL("DELETE FROM Clocks WHERE JobID = " & jid, ApplySQL)
            End If
            UndoReferral(jid, ApplySQL)
        End If

        ' The whole undo is one MySQLExecute call, labelled with the job ID; a result of -1
        ' returns False.
        If ApplySQL <> "" AndAlso MySQLExecute(ApplySQL, , "Undo job " & jid) = -1 Then Return False
        Return True
    End Function

    ''' <summary>
    ''' Returns -1 when nothing changed, the reminder's ID when an existing unconverted reminder was
    ''' updated, or 0 when a new reminder was queued. Only a DateOn at or after the stored one
    ''' replaces it: stored 100 with new 120 updates the reminder, while new 90 returns -1.
    ''' AssumeWiped skips the lookup and always inserts.
    ''' </summary>
    Public Function UpdateServiceReminder(CID As Integer, VID As Integer, sid As Integer, Ks As Integer, OdoOn As Integer, months As Integer, DateOn As Integer, ByRef ApplySQL As String, Optional AssumeWiped As Boolean = False) As Integer
        Dim DT As DataTable = Nothing
        Dim UpdateVR As MyRSClass = New MyRSClass

        UpdateServiceReminder = -1 'none
        If Not AssumeWiped AndAlso MySQLQuickQuery("Select ServiceReminderID,DateOn from ServiceReminders WHERE Converted = False AND ClientID = " & CID & " AND VehicleID = " & VID & " AND ServiceID = " & sid, DT) Then
            ' Only the first matching reminder row is compared.
            If DateOn >= DT.Rows(0)("DateOn") Then
                AddToBatchSQL("UPDATE ServiceReminders SET Ks = " & Ks & ", OdoOn = " & OdoOn & ", Months = " & months & ", DateOn = " & DateOn & " WHERE ServiceReminderID = " & DT.Rows(0)("ServiceReminderID"), ApplySQL)
                UpdateServiceReminder = DT.Rows(0)("ServiceReminderID")
            End If
        Else
            ' The new row is built with MyRSClass, and Update receives ApplySQL instead of writing
            ' right away.
            UpdateVR.DoQuery("ServiceReminders")
            UpdateVR.AddNew()
            UpdateVR("ClientID") = CID
            UpdateVR("VehicleID") = VID
            UpdateVR("ServiceID") = sid
            UpdateVR("Ks") = Ks
            UpdateVR("OdoOn") = OdoOn
            UpdateVR("Months") = months
            UpdateVR("DateOn") = DateOn
            UpdateVR.Update(, ApplySQL)
            UpdateServiceReminder = 0 'done new
        End If
        CleanupDT(DT)
        CleanupMyRS(UpdateVR)
    End Function

    ''' <summary>
    ''' The default "n/a" marks a call with no batch; the routine then runs its own batch. Passing a
    ''' batch only appends to it.
    ''' </summary>
    Public Sub UpdateNextServiceDue(VID As Integer, Optional ByRef ApplySQL As String = "n/a")
        If ApplySQL <> "n/a" Then
            UpdateNextServiceDue_(VID, ApplySQL)
        Else
            Dim ApplySQL2 As String = ""
            UpdateNextServiceDue_(VID, ApplySQL2)
            If ApplySQL2 <> "" Then MySQLExecute(ApplySQL2, , "Update next service due for vehicle " & VID)
        End If
    End Sub

    ''' <summary>
    ''' A fleet vehicle's next service is the unjobbed schedule entry with the lowest ServiceOdo at
    ''' or above FleetStartOdo, with the date set to 0. Any other vehicle uses its earliest
    ''' unconverted reminder dated after today. When nothing matches, the three next-service fields
    ''' are cleared. A found vehicle always gets a RecordChange entry in the batch.
    ''' </summary>
    Private Sub UpdateNextServiceDue_(VID As Integer, ByRef ApplySQL As String)
        Dim DT As DataTable = Nothing
        Dim Reminder As DataRow
        Dim TypeTemp As String

        If Not ValidID(VID) Then Exit Sub
        If MySQLQuickQuery("Select Fleet,FleetStartOdo from Vehicles WHERE VehicleID = " & VID, DT) Then
            Reminder = DT.Rows(0)
            If GetBoolean(Reminder("Fleet")) Then
                'find next reminder (odo based)
                If MySQLQuickQuery("Select Service,ServiceOdo FROM ServiceSchedules INNER JOIN Services ON ServiceSchedules.ServiceID = Services.ServiceID WHERE VehicleID = " & VID & " AND JobID = 0 AND ServiceOdo >= " & Reminder("FleetStartOdo") & " ORDER BY ServiceOdo,ServiceSchedules.ServiceID LIMIT 1", DT) Then
                    Reminder = DT.Rows(0)
                    ' Only the first 50 characters of the service name are stored.
                    TypeTemp = Left(Reminder("Service"), 50)
                    AddToBatchSQL("UPDATE Vehicles SET NextServiceDate = 0, NextServiceOdo = " & Reminder("ServiceOdo") & ", NextServiceType = " & CreateMySQLQueryString(TypeTemp) & " WHERE VehicleID = " & VID, ApplySQL)
                Else
                    AddToBatchSQL("UPDATE Vehicles SET NextServiceDate = 0, NextServiceOdo = 0, NextServiceType = '' WHERE VehicleID = " & VID, ApplySQL)
                End If
            Else
                'find next reminder (date based)
                If MySQLQuickQuery("Select DateOn,OdoOn,Service FROM ServiceReminders INNER JOIN Services ON ServiceReminders.ServiceID = Services.ServiceID WHERE VehicleID = " & VID & " AND Converted = False AND DateOn > " & GetMyDateFromDate(Now) & " ORDER BY DateOn,OdoOn LIMIT 1", DT) Then
                    Reminder = DT.Rows(0)
                    TypeTemp = Left(Reminder("Service"), 50)
                    AddToBatchSQL("UPDATE Vehicles SET NextServiceDate = " & Reminder("DateOn") & ", NextServiceOdo = " & Reminder("OdoOn") & ", NextServiceType = " & CreateMySQLQueryString(TypeTemp) & " WHERE VehicleID = " & VID, ApplySQL)
                Else
                    AddToBatchSQL("UPDATE Vehicles SET NextServiceDate = 0, NextServiceOdo = 0, NextServiceType = '' WHERE VehicleID = " & VID, ApplySQL)
                End If
            End If
            RecordChange(PickMode.PM_Vehicles, VID, 0, ApplySQL)
        End If
        CleanupDT(DT)
    End Sub


    ''' <summary>
    ''' Sets the last-service date and odometer from the vehicle's most recent closed job. The
    ''' service type comes from that job's main service-only item, or is "Unknown". With no closed
    ''' job the fields are cleared. When two jobs share a ClosedDate, the higher JobID wins.
    ''' </summary>
    Public Sub UpdateLastServiceDone(VID As Integer, ByRef ApplySQL As String)
        Dim DT, JobTemp As DataTable
        Dim JobRow As DataRow
        Dim TypeTemp As String

        DT = Nothing
        JobTemp = Nothing
        If ValidID(VID) Then
            If MySQLQuickQuery("Select JobID,ClosedDate,VehicleOdo FROM Jobs WHERE VehicleID = " & VID & " AND ClosedDate > 0 ORDER BY ClosedDate DESC,JobID DESC", DT) Then
                JobRow = DT.Rows(0)
                ' Only the first matching main item is used when there are several.
                If MySQLQuickQuery("Select Services.Service from Services,JobItems WHERE JobItems.JobID = " & JobRow("JobID") & " AND JobItems.Main = True AND JobItems.ServiceID = Services.ServiceID AND JobItems.PartID = 0", JobTemp) Then
                    TypeTemp = Left(JobTemp.Rows(0)("Service"), 50)
                Else
                    TypeTemp = "Unknown"
                End If
                AddToBatchSQL("UPDATE Vehicles SET LastServiceDate = " & JobRow("ClosedDate") & ", LastServiceOdo = " & JobRow("VehicleOdo") & ", LastServiceType = " & CreateMySQLQueryString(TypeTemp) & " WHERE VehicleID = " & VID, ApplySQL)
            Else
                AddToBatchSQL("UPDATE Vehicles SET LastServiceDate = 0, LastServiceOdo = 0, LastServiceType = '' WHERE VehicleID = " & VID, ApplySQL)
            End If
            CleanupDT(DT)
            CleanupDT(JobTemp)
        End If
    End Sub

    ''' <summary>
    ''' Recalculates the vehicle's roadside-assistance fields from its closed jobs marked RSA,
    ''' editing the vehicle row through MyRSClass. The save goes into ApplySQL. If the vehicle is
    ''' missing, a message is shown and nothing is queued.
    ''' </summary>
    Public Sub UpdateVehicleRSA(VID As Integer, ByRef ApplySQL As String)
        Dim DT As DataTable = Nothing
        Dim VR As MyRSClass = New MyRSClass
        Dim SQL As String
        Dim rsam As Integer

        If ValidID(VID) Then
            SQL = "Select * from Vehicles WHERE VehicleID = " & VID
            If Not VR.DoQuery(SQL, "Vehicles", "VehicleID") Then
                MyMsgBox("Unable to find vehicle record.")
                Exit Sub
            End If
            VR.Edit()
            SQL = "Select ClosedDate FROM Jobs WHERE VehicleID = " & VID & " AND ClosedDate > 0 AND RSA = True ORDER BY ClosedDate,JobID LIMIT 1"
            If MySQLQuickQuery(SQL, DT) Then
                ' The first-ever RSA job sets RSAFirstDate, and an empty RSANumber is filled as
                ' SiteID/VehicleID, for example "S1/42".
                VR("RSAFirstDate") = DT.Rows(0)("ClosedDate")
                If VR("RSANumber") = "" Then VR("RSANumber") = Glob.SiteID & "/" & VID
            Else
                VR("RSAFirstDate") = 0
                VR("RSANumber") = ""
            End If
            SQL = "Select ClosedDate,RSAMonths FROM Jobs WHERE VehicleID = " & VID & " AND ClosedDate > 0 AND RSA = True ORDER BY ClosedDate DESC,JobID DESC LIMIT 1"
            If MySQLQuickQuery(SQL, DT) Then
                VR("RSAFromDate") = DT.Rows(0)("ClosedDate")
                rsam = DT.Rows(0)("RSAMonths")
                ' RSAToDate is the latest RSA job's close date plus RSAMonths calendar months,
                ' converted through the date helpers; DateAdd clamps, so 31 January plus 1 month
                ' gives the end of February.
                VR("RSAToDate") = GetMyDateFromDate(DateAdd("m", rsam, GetDateFromMyDate(DT.Rows(0)("ClosedDate"))))
            Else
                VR("RSAFromDate") = 0
                VR("RSAToDate") = 0
            End If
            VR.Update(, ApplySQL)
            CleanupMyRS(VR)
            CleanupDT(DT)
        End If
    End Sub

    ''' <summary>
    ''' Checks for estimate jobs of this client and vehicle that have a ClosedDate of 0 and a
    ''' Converted of 0.
    ''' </summary>
    Public Function HaveEstimates(ClientID As Integer, VehicleID As Integer) As Boolean
        Return MySQLCheckQuery("Select JobID FROM Jobs WHERE JobType = 'Estimate' AND ClientID = " & ClientID & " AND VehicleID = " & VehicleID & " AND ClosedDate = 0 AND Converted = 0")
    End Function

    ''' <summary>
    ''' Closes every open booking-details form for the job, opens the job card through DoJobCard,
    ''' and starts the estimate conversion only when the returned form is a JobCardForm.
    ''' </summary>
    Public Sub HandleEstimateChoice(jid As Integer)
        Dim BD As BookingDetailsForm
        Dim Forms As List(Of Form)
        Dim JC As MyBaseFormClass
        Dim Temp As Integer

        Forms = FormUtilModule.GetAllFormsOfType(GetType(BookingDetailsForm))
        For Each Item In Forms
            BD = Item
            If GetInteger(BD.JobID.Text) = jid Then BD.Close()
        Next
        Temp = DoJobCard(jid)
        JC = GetFormRefFromID(Temp)
        If TypeOf JC Is JobCardForm Then CType(JC, JobCardForm).DoEstimateConversion()
    End Sub

    ''' <summary>
    ''' Fills the grid with one row per open, unconverted estimate. The query returns one row per
    ''' service-only item, so rows ordered by JobID are grouped and their service names joined with
    ''' line breaks. Example: job 10 with "Oil" and "Brakes" gives one row whose Description holds
    ''' both names. The Est# column shows the job ID.
    ''' </summary>
    Public Sub LoadEstimates(ClientID As Integer, VehicleID As Integer, G As TenTec.Windows.iGridLib.iGrid, Optional Big As Boolean = False)
        Dim DT As DataTable = Nothing
        Dim Cur As Integer = 0
        Dim OpenD As Integer = 0
        Dim Service As String = ""
        Dim TotalInc As Decimal = 0

        SetupGridFromArray(G, {"_JobID", "Date", "Est#", "Description", "Value"})

        If MySQLQuickQuery("Select Jobs.JobID,Jobs.OpenedDate,JobTotalInc,Service FROM (Jobs INNER JOIN JobItems ON Jobs.JobID = JobItems.JobID) INNER JOIN Services ON JobItems.ServiceID = Services.ServiceID WHERE JobItems.PartID = 0 AND JobType = 'Estimate' AND ClientID = " & ClientID & " AND VehicleID = " & VehicleID & " AND ClosedDate = 0 AND Converted = 0 ORDER BY Jobs.JobID", DT) Then
            G.Rows.Clear()
            For Count = 0 To DT.Rows.Count - 1
                With DT.Rows(Count)
                    ' A change of JobID writes out the group collected so far; Cur starts at 0, so
                    ' the first row only opens a group.
                    If .Item("JobID") <> Cur Then
                        If Cur <> 0 Then
                            G.Rows.Add()
                            With G
                                .CellValues(.Rows.Count - 1, 0) = Cur
                                .CellValues(.Rows.Count - 1, 1) = OpenD
                                .CellValues(.Rows.Count - 1, 2) = Cur
                                .CellValues(.Rows.Count - 1, 3) = Service
                                .CellValues(.Rows.Count - 1, 4) = TotalInc
                            End With
                        End If
                        Cur = .Item("JobID")
                        OpenD = .Item("OpenedDate")
                        TotalInc = .Item("JobTotalInc")
                        Service = ""
                    End If
                    If Service <> "" Then Service &= vbCrLf
                    Service &= .Item("Service")
                End With
            Next
            ' The last group is never followed by a change of JobID, so it is written out here.
            If Cur <> 0 Then
                G.Rows.Add()
                With G
                    .CellValues(.Rows.Count - 1, 0) = Cur
                    .CellValues(.Rows.Count - 1, 1) = OpenD
                    .CellValues(.Rows.Count - 1, 2) = Cur
                    .CellValues(.Rows.Count - 1, 3) = Service
                    .CellValues(.Rows.Count - 1, 4) = TotalInc
                End With
            End If
        End If
        CleanupDT(DT)
    End Sub

    ''' <summary>
    ''' Customer satisfaction survey on job close (setting CSSCheck): after asking, the job's client
    ''' is emailed a request to rate the work. A client without a valid email gets nothing.
    ''' </summary>
    Public Sub HandleCSS(JobID As Integer)
        Dim DT As DataTable = Nothing
        ' The job ID is passed as a query parameter rather than joined into the SQL text.
        If Not MySQLQuickQuery("Select Clients.* FROM Jobs INNER JOIN Clients ON Jobs.ClientID = Clients.ClientID WHERE Jobs.JobID = @JobID", DT, False, New Dictionary(Of String, Object) From {{"@JobID", JobID}}) Then Exit Sub
        Dim ToName As String = GetClientName(DT.Rows(0))
        Dim ToEmail As String = CStr(DT.Rows(0)("Email"))
        CleanupDT(DT)
        ' The address is checked before the user is asked, so an invalid address gives no prompt.
        If Not ValidEmail(ToEmail) Then Exit Sub
        If Not YesNo("Send a customer satisfaction survey to " & ToName & "?", "Customer satisfaction survey") Then Exit Sub

        Dim Body As String = "Thank you for choosing " & Sitename & "." & vbNewLine & vbNewLine &
            "Please reply to this email to tell us how satisfied you are with the work on job " & JobID &
            ", from 1 (not at all) to 5 (very), and anything we could do better." & vbNewLine & vbNewLine & Sitename & " " & SitePhone
        Dim Res As String = MySendEmail(ToName, ToEmail, "Customer satisfaction survey from " & Sitename, Body)
        ' An empty result from MySendEmail is treated as success; other results show no message
        ' here.
        If Res = "" Then MyMsgBox("Survey sent to " & ToEmail & ".", "Automation", False, "")
    End Sub

    ''' <summary>
    ''' When POS Enabled is 1 in the settings, writes a fixed-width text file with one client line,
    ''' then two lines per item: amounts and codes, then the description. Every line starts with the
    ''' job number padded to 10 characters. Service items with a zero total are left out, and the
    ''' file ends with a fixed closing line.
    ''' </summary>
    Public Sub POSInterface(JobID As Integer)
        Dim Folder As String
        Dim DT As DataTable = Nothing
        Dim A As DataRow
        Dim Stamp As Date = Now
        Dim JV As Decimal
        Dim IV As Decimal
        Dim Out As String
        Dim Q As Double
        Dim BC, PN, PA As String
        Dim JobNumber As String

        If GetInteger(GetIniVal("POS", "Enabled")) <> 1 Then Exit Sub
        Folder = GetIniVal("POS", "Folder")
        ' GetDirectoryName drops the last path part, so a setting ending in "\Out\" gives the Out
        ' folder, while one ending in "\Out" gives its parent.
        Folder = System.IO.Path.GetDirectoryName(Folder)
        If Folder = "" Then Exit Sub

        JobNumber = Pad(JobID.ToString, 10)
        ' The file name carries the time to the second, for example SR_20240101_093000.txt.
        Dim filename As String = "SR_" & Stamp.ToString("yyyyMMdd_HHmmss") & ".txt"
        Dim Path As String = Folder & "\" & filename
        Dim fnum As Object = FreeFile()
        FileOpen(fnum, Path, OpenMode.Output)

        If Not MySQLQuickQuery("Select Clients.* from Jobs INNER JOIN Clients ON Jobs.ClientID = Clients.ClientID WHERE Jobs.JobID = " & JobID, DT) Then
            MyMsgBox("Unable to find client data for POS interface on job " & JobID)
            FileClose(fnum)
            Exit Sub
        End If
        A = DT.Rows(0)
        ' Record type 1 holds the client details padded to 83 characters.
        Print(fnum, JobNumber & "1" & Pad(GetClientDetails(A), 83))

        Out = Stamp.ToString("yyyy/MM/dd HH:mm:ss")
        If Not MySQLQuickQuery("Select JobItems.*,Code,Service,Barcode,PartNumber,Part FROM (JobItems LEFT JOIN Services ON JobItems.ServiceID = Services.ServiceID) LEFT JOIN Parts ON JobItems.PartID = Parts.PartID WHERE JobItems.JobID = " & JobID & " ORDER BY Sequence", DT) Then
            MyMsgBox("Unable to find job items for POS interface on job " & JobID)
            FileClose(fnum)
            Exit Sub
        End If
        For Count = 0 To DT.Rows.Count - 1
            With DT.Rows(Count)
                If ValidID(.Item("PartID")) Then
                    JV = .Item("TotalInc")
                    IV = .Item("TV")
                    Q = .Item("Qty")
                    BC = .Item("Barcode")
                    PN = .Item("PartNumber")
                    PA = .Item("Part")
                Else
                    ' A service line is priced as amount plus tax, with a quantity of 1, no
                    ' barcode, and the service code in place of a part number.
                    JV = .Item("ServiceAmt") + .Item("ServiceTax")
                    IV = 0
                    Q = 1
                    BC = ""
                    PN = .Item("Code")
                    PA = .Item("Service")
                    If JV = 0 Then Continue For
                End If
                ' Record type 2 holds the timestamp, a 20-character barcode, two 11-character
                ' amounts and a 6-character quantity, each formatted to two decimals (12.5 becomes
                ' "12.50"), then 4 spaces and a 50-character part number or code.
                Print(fnum, JobNumber & "2" & Out & Pad(BC, 20) & Pad(Format(IV, "0.00"), 11, , True) & Pad(Format(JV, "0.00"), 11, , True) & Pad(Format(Q, "0.00"), 6, , True) & Space(4) & Pad(PN, 50))
                ' Record type 3 holds the 50-character part or service name.
                Print(fnum, JobNumber & "3" & Pad(PA, 50))
            End With
        Next

        CleanupDT(DT)

        Print(fnum, "SR555555")

        FileClose(fnum)
    End Sub

    ''' <summary>
    ''' Ignores invalid job IDs, and while gp is set any call arriving during ShowThumbForm_ is
    ''' dropped.
    ''' </summary>
    Public Sub ShowThumbForm(JobID As Integer, Optional MyAC As Boolean = False)
        If Not ValidID(JobID) Then Exit Sub
        If gp Then Exit Sub
        gp = True
        ShowThumbForm_(JobID, MyAC)
        gp = False
    End Sub
    ''' <summary>
    ''' Brings forward an existing ThumbForm for the job instead of opening a second one. Otherwise
    ''' the new form is shown before PrepMe is called on it.
    ''' </summary>
    Private Sub ShowThumbForm_(JobID As Integer, Optional MyAC As Boolean = False)
        Dim Forms As List(Of Form)
        Forms = FormUtilModule.GetAllFormsOfType(GetType(ThumbForm))
        For Each Item In Forms
            With CType(Item, ThumbForm)
                If .JobID = JobID Then
                    Item.Activate()
                    Exit Sub
                End If
            End With
        Next
        Dim TF2 As New ThumbForm With {.JobID = JobID, .MyAC = MyAC, .Text = "Files for Job " & JobID}
        MyShowForm(TF2)
        TF2.PrepMe()
    End Sub

    ''' <summary>
    ''' Copy buffer: Items is indexed by row and then column, while Rows and Cols give the part that
    ''' DoJobCopy filled. Items stays 1 by 1 until the first copy.
    ''' </summary>
    Class JobCopyClass
        Public JobID As Integer
        Public Rows As Integer
        Public Cols As Integer
        Public Items(0, 0) As Object
        Public Faults As String
        Public WorkDone As String
    End Class

End Module
