' Posts and reverses the ledger effects of jobs and customer receipts in a MySQL database. Each
' routine reads its source rows with MySQLQuickQuery and collects reversal, insert, update and
' delete statements into a local batch string through AddToBatchSQL. That batch runs in a single
' MySQLExecute call, and only then do the follow-up steps run: cash, allocation, deposit and
' Dynamic Rewards handling. Failures are raised with Err.Raise and caught by an On Error label,
' which records the error through SetTransactionError and TransactionError, cleans up the
' DataTables and returns False. TransactionReceipt builds its per-client split with InitAlloc,
' AddAlloc and Alloc before recording any lines.
Imports Automation.Glob
Imports MySql.Data.MySqlClient
Imports Stimulsoft.Report.Chart

Partial Module TransactionModule

    Public Function TransactionJobUndo(jid As Integer) As Boolean
        Dim dtJob As DataTable = Nothing
        Dim dtTrans As DataTable = Nothing
        Dim dtItems As DataTable = Nothing
        Dim dtPart As DataTable = Nothing
        Dim sqlBatch As String = ""
        Dim fld As String = ""
        On Error GoTo L2
        ' An invalid job ID means there is nothing to undo, so it counts as success.
        If Not ValidID(jid) Then
            Return True
        End If
        If Not MySQLQuickQuery("Select ClosedDate,TransactionID,TransID1,TransID2,TransID3,JobType FROM Jobs WHERE JobID = " & jid, dtJob, False) Then
            Err.Raise(71, "Automation Client", "Unable to find job " & jid)
        End If
        Dim closedDate, transID As Integer
        Dim jobType As String
        Dim jobItemID As Integer
        Dim jobRow As DataRow = dtJob.Rows(0)
        ' A TransactionID of -1 marks an archived job, whose transactions can no longer be
        ' reversed.
        If jobRow("TransactionID") = -1 Then
            Err.Raise(557, "Automation Client", "Transaction has been archived.")
        End If
        closedDate = CInt(jobRow("ClosedDate"))
        transID = CInt(jobRow("TransactionID"))
        jobType = CStr(jobRow("JobType"))
        ' k walks the four header link columns: TransactionID for k = 0, then TransID1 to
        ' TransID3. Each linked transaction is reversed through ApplyTransaction with its reverse
        ' flag True, and its delete is queued in the same batch.
        For k As Integer = 0 To 3
            Select Case k
                Case 0
                    fld = "TransactionID"
                Case 1 To 3
                    fld = "TransID" & k
            End Select
            If ValidID(jobRow(fld)) AndAlso MySQLQuickQuery("Select * from Transactions WHERE TransactionID = " & jobRow(fld), dtTrans, False) Then
                If Not ApplyTransaction(dtTrans.Rows(0), True, False, False, False, sqlBatch) Then
                    Err.Raise(74, "Automation Client", "Unable to undo transaction.")
                End If
                AddToBatchSQL("DELETE FROM Transactions WHERE TransactionID = " & jobRow(fld), sqlBatch, False, False)
            End If
        Next
        CleanupDT(dtJob)
        CleanupDT(dtTrans)
        CleanupDT(dtItems)
        CleanupDT(dtPart)
        ' The header links are zeroed only after the reversals and deletes ahead of them have been
        ' queued.
        AddToBatchSQL("UPDATE Jobs SET TransactionID = 0, TransID1 = 0, TransID2 = 0, TransID3 = 0 WHERE JobID = " & jid, sqlBatch, False, False)
        If MySQLQuickQuery("Select * from JobItems WHERE JobID = " & jid, dtItems, False) Then
            For x As Integer = 0 To dtItems.Rows.Count - 1
                Dim itemRow As DataRow = dtItems.Rows(x)
                Dim partRow As DataRow = Nothing
                jobItemID = CInt(itemRow("JobItemID"))
                ' Each item can link up to four transactions, TransID1 to TransID4. Only slot 4
                ' loads the part row with its tax rate, because DoInventory needs it. A missing
                ' part raises before anything is queued for that slot.
                For j As Integer = 1 To 4
                    fld = "TransID" & j
                    If ValidID(itemRow(fld)) Then
                        If j = 4 Then
                            If Not MySQLQuickQuery("SELECT Parts.*,TaxCodes.Rate from Parts LEFT JOIN TaxCodes ON Parts.TaxCodeID = TaxCodes.TaxCodeID WHERE PartID = " & itemRow("PartID"), dtPart, False) Then
                                Err.Raise(76, "Automation Client", "Unable to find part record " & itemRow("PartID"))
                            End If
                            partRow = dtPart.Rows(0)
                        End If
                        If MySQLQuickQuery("Select * from Transactions WHERE TransactionID = " & itemRow(fld), dtTrans, False) Then
                            If Not ApplyTransaction(dtTrans.Rows(0), True, False, False, False, sqlBatch) Then
                                Err.Raise(77, "Automation Client", "Unable to undo transaction.")
                            End If
                            AddToBatchSQL("DELETE FROM Transactions WHERE TransactionID = " & itemRow(fld), sqlBatch, False, False)
                        End If
                        If j = 4 Then
                            ' Inventory is adjusted only for slot 4, and only when that slot held
                            ' a valid ID. DoInventory gets the job's ClosedDate and TransactionID,
                            ' which were read before any links were cleared.
                            DoInventory(itemRow, partRow, jobType <> "Credit", False, True, closedDate, transID, sqlBatch, jid)
                        End If
                    End If
                Next
                AddToBatchSQL("UPDATE JobItems SET TransID1 = 0, TransID2 = 0, TransID3 = 0, TransID4 = 0 WHERE JobItemID = " & jobItemID, sqlBatch, False, False)
            Next
        End If
        ' A failed batch leaves through Exit Function, so the function returns the Boolean default
        ' False without reaching the error handler.
        If sqlBatch <> "" AndAlso MySQLExecute(sqlBatch, False, "Undo Job " & jid, False) = -1 Then
            Exit Function
        End If
        ' Cash undo, Dynamic Rewards and the final delete all run after the batch has committed. A
        ' failure from here on leaves the batch's changes in place.
        If Not CashTransUndo("Job", GetInteger(jid)) Then
            Return False
        End If
        ' Dynamic Rewards are reversed only for a job with a nonzero ClosedDate.
        If closedDate <> 0 AndAlso Not ApplyDR(jid, jobType = "Credit", 0, True) Then
            Err.Raise(79, "Automation Client", "Unable to reverse Dynamic Rewards transaction.")
        End If
        ' Removes any TT_Job or TT_JobShortage transactions still linked to the job. This delete
        ' runs directly rather than through the batch.
        MySQLExecute("DELETE FROM Transactions WHERE (TransType = " & TransactionType.TT_Job & " OR TransType = " & TransactionType.TT_JobShortage & ") AND TransLinkID = " & jid, False, "", False)
        CleanupDT(dtJob)
        CleanupDT(dtTrans)
        CleanupDT(dtItems)
        CleanupDT(dtPart)
        Return True
L2:
        SetTransactionError(Err.Number, Err.Description)
        TransactionError("Job", True)
        CleanupDT(dtJob)
        CleanupDT(dtTrans)
        CleanupDT(dtItems)
        CleanupDT(dtPart)
        Return False
    End Function

    Public Function TransactionReceipt(payid As Integer) As Boolean
        Dim dtPay As DataTable = Nothing
        Dim payRow As DataRow = Nothing
        Dim dtAlloc As DataTable = Nothing
        Dim dtTax As DataTable = Nothing
        ' stage is appended to the error text and source so a failure shows how far posting got.
        Dim stage As Integer
        Dim sqlBatch As String = ""
        TransStarting = True
        On Error GoTo L0
        stage = 1
        If Not MySQLQuickQuery("Select * from Payments WHERE PaymentID = " & payid, dtPay, False) Then
            Err.Raise(80, "Automation Client", "Unable to find Receipt " & payid)
        End If
        stage = 2
        payRow = dtPay.Rows(0)
        Dim mainID, accountID As Integer
        ' A receipt with a valid DepositID posts its main line to Acc_UF instead of its own
        ' AccountID.
        If ValidID(payRow("DepositID")) Then
            accountID = Acc_UF
        Else
            accountID = CInt(payRow("AccountID"))
        End If
        stage = 3
        InitAlloc()
        stage = 4
        Dim amount, taxAmt As Decimal
        ' Job allocations are added per client, and credit jobs count negative. For example, 100
        ' allocated to an invoice job and 30 to a credit job add 100 and -30.
        If MySQLQuickQuery("Select Jobs.ClientID,Jobs.JobType,PayAlloc.Amount FROM PayAlloc INNER JOIN Jobs ON PayAlloc.JobID = Jobs.JobID WHERE PayAlloc.PaymentID = " & payid, dtAlloc, False) Then
            For k As Integer = 0 To dtAlloc.Rows.Count - 1
                amount = CDec(dtAlloc.Rows(k)("Amount"))
                If dtAlloc.Rows(k)("JobType") = "Credit" Then
                    amount = -amount
                End If
                AddAlloc(CInt(dtAlloc.Rows(k)("ClientID")), amount)
            Next
        End If
        stage = 5
        ' Journal-entry allocations are negated, then negated back when the entry's TransAmount is
        ' negative. An allocation of 40 therefore adds -40 to OtherID for a non-negative
        ' TransAmount and +40 for a negative one.
        If MySQLQuickQuery("Select OtherID,TransAmount,PayAlloc.Amount FROM (PayAlloc INNER JOIN JEs ON PayAlloc.JEID = JEs.JEID) INNER JOIN Transactions ON JEs.TransactionID = Transactions.TransactionID WHERE PayAlloc.PaymentID = " & payid, dtAlloc, False) Then
            For k As Integer = 0 To dtAlloc.Rows.Count - 1
                amount = CDec(-dtAlloc.Rows(k)("Amount"))
                If dtAlloc.Rows(k)("TransAmount") < 0 Then
                    amount = -amount
                End If
                AddAlloc(CInt(dtAlloc.Rows(k)("OtherID")), amount)
            Next
        End If
        stage = 6
        ' The unallocated remainder goes to the payer's ClientID. For example, a PaymentAmount of
        ' 150 with allocations totalling 120 adds 30 to the payer.
        amount = CDec(payRow("PaymentAmount") - GetTotalAlloc())
        AddAlloc(CInt(payRow("ClientID")), amount)
        stage = 7
        ' amount restarts at PaymentAmount, and the loop at stage 10 subtracts each allocation;
        ' the check at stage 12 expects the result to be zero.
        amount = CDec(payRow("PaymentAmount"))
        stage = 8
        ' The first RecordTransaction call, whose first argument is True, returns mainID, which
        ' serves as the base for every later line. The receipt's existing TransID1 is passed into
        ' it. The main line carries -PaymentAmount.
        mainID = RecordTransaction(True, CInt(payRow("TransID1")), 0, CInt(payRow("PaymentDate")), TransactionType.TT_Receipt, CStr(payRow("Record")), accountID, CDec(-payRow("PaymentAmount")), "c", CInt(payRow("ClientID")), CInt(payRow("PaymentID")), True, True, 0, 0, 0, False, sqlBatch)
        stage = 9
        ' The update refers to the SQL variable @MainID inside the batch rather than to the
        ' returned mainID.
        AddToBatchSQL("UPDATE Payments SET TransID1 = @MainID WHERE PaymentID = " & payid, sqlBatch, False, False)
        stage = 10
        ' Each allocated client gets its own Acc_AR line for its share.
        For Each allocItem As AllocType In Alloc
            amount -= allocItem.amt
            RecordTransaction(False, mainID, 0, CInt(payRow("PaymentDate")), TransactionType.TT_Receipt, CStr(payRow("Record")), Acc_AR, allocItem.amt, "C", allocItem.id, CInt(payRow("PaymentID")), True, True, 0, 0, 0, False, sqlBatch)
        Next
        stage = 11
        ' The surcharge adds three lines: -PaymentSurcharge to Acc_AR for the payer, the tax at
        ' TaxCodeID 1's rate, and the rest to Acc_CCSC. These lines net to zero and leave amount
        ' untouched. For example, a surcharge of 11 with a computed tax of 1 gives -11 + 1 + 10.
        If payRow("PaymentSurcharge") <> 0 Then
            RecordTransaction(False, mainID, 0, CInt(payRow("PaymentDate")), TransactionType.TT_Receipt, CStr(payRow("Record")), Acc_AR, CDec(-payRow("PaymentSurcharge")), "C", CInt(payRow("ClientID")), CInt(payRow("PaymentID")), True, True, 0, 0, 0, False, sqlBatch)
            If Not MySQLQuickQuery("Select AccountID,Rate from TaxCodes WHERE TaxCodeID = 1", dtTax, False) Then
                Err.Raise(84, "Automation Client", "Unable to find tax details.")
            End If
            taxAmt = CalcTaxAmt(CDec(payRow("PaymentSurcharge")), CDbl(dtTax.Rows(0)("Rate")))
            RecordTransaction(False, mainID, 0, CInt(payRow("PaymentDate")), TransactionType.TT_Receipt, CStr(payRow("Record")), CInt(dtTax.Rows(0)("AccountID")), taxAmt, "", 0, CInt(payRow("PaymentID")), True, True, 0, 0, 0, False, sqlBatch)
            RecordTransaction(False, mainID, 0, CInt(payRow("PaymentDate")), TransactionType.TT_Receipt, CStr(payRow("Record")), Acc_CCSC, CDec(payRow("PaymentSurcharge") - taxAmt), "", 0, CInt(payRow("PaymentID")), True, True, 0, 0, 0, False, sqlBatch)
        End If
        stage = 12
        ' The error message shows the imbalance both as currency and as a raw number.
        If amount <> 0 Then
            Err.Raise(87, "Automation Client", "Receipt transaction does not balance: " & FormatCurrency(amount) & " " & amount & " in Receipt " & payid)
        End If
        stage = 13
        CleanupDT(dtPay)
        CleanupDT(dtAlloc)
        CleanupDT(dtTax)
        stage = 14
        ' As with job undo, Dynamic Rewards runs only after the batch commits, so a raise at stage
        ' 15 comes after the ledger lines are already written.
        If sqlBatch <> "" AndAlso MySQLExecute(sqlBatch, False, "Receipt " & payid, False) = -1 Then
            Return False
        End If
        stage = 15
        If Not ApplyDR(0, False, payid, False) Then
            Err.Raise(88, "Automation Client", "Unable to process Dynamic Rewards transaction.")
        End If
        Return True
L0:
        SetTransactionError(Err.Number, Err.Description & " [" & stage & "]")
        TransactionError("Receipt [" & stage & "]", False)
        CleanupDT(dtPay)
        CleanupDT(dtAlloc)
        CleanupDT(dtTax)
        Return False
    End Function

    ''' <summary>
    ''' Reverses every transaction whose BaseID is the receipt's TransID1. It then deletes the
    ''' payment or clears its links, and afterwards undoes the allocations, refreshes the deposit
    ''' and reverses Dynamic Rewards.
    ''' </summary>
    Public Function TransactionReceiptUndo(payid As Integer, Optional Del As Boolean = False, Optional IgnoreReconcile As Boolean = False, Optional ReconcileID As Integer = 0) As Boolean
        Dim dtPay As DataTable = Nothing
        Dim payRow As DataRow
        Dim dtTrans As DataTable = Nothing
        Dim sqlBatch As String = ""
        Dim depositID As Integer = 0
        On Error GoTo L0
        If Not MySQLQuickQuery("Select * from Payments WHERE PaymentID = " & payid, dtPay, False) Then
            Err.Raise(89, "Automation Client", "Unable to find Receipt " & payid)
        End If
        payRow = dtPay.Rows(0)
        ' A TransID1 of -1 marks an archived receipt, which cannot be undone.
        If payRow("TransID1") = -1 Then
            Err.Raise(557, "Automation Client", "Transaction has been archived.")
        End If
        ' depositID is captured only when reconciliation is respected, so DepositUpdate is skipped
        ' when IgnoreReconcile is True.
        If Not IgnoreReconcile Then
            depositID = CInt(payRow("DepositID"))
        End If
        If ValidID(payRow("TransID1")) AndAlso MySQLQuickQuery("Select * from Transactions WHERE BaseID = " & payRow("TransID1"), dtTrans, False) Then
            For k As Integer = 0 To dtTrans.Rows.Count - 1
                Dim transRow As DataRow = dtTrans.Rows(k)
                If ValidID(transRow("ReconcileID")) And IgnoreReconcile Then
                    ReconcileID = CInt(transRow("ReconcileID"))
                End If
                ' IgnoreReconcile is passed through to ApplyTransaction for each reversed line.
                If Not ApplyTransaction(transRow, True, IgnoreReconcile, False, False, sqlBatch) Then
                    Err.Raise(91, "Automation Client", "Unable to undo transaction.")
                End If
                AddToBatchSQL("DELETE FROM Transactions WHERE TransactionID = " & transRow("TransactionID"), sqlBatch, False, False)
            Next
        End If
        ' With Del the payment row is removed. Otherwise only its TransID1 and TransID2 links are
        ' reset to 0.
        If Del Then
            AddToBatchSQL("DELETE FROM Payments WHERE PaymentID = " & payid, sqlBatch, False, False)
        Else
            AddToBatchSQL("UPDATE Payments SET TransID1 = 0, TransID2 = 0 WHERE PaymentID = " & payid, sqlBatch, False, False)
        End If
        ' Also removes any transactions of TransType 2 that are linked to this payment.
        AddToBatchSQL("DELETE FROM Transactions WHERE TransType = 2 AND TransLinkID = " & payid, sqlBatch, False, False)
        CleanupDT(dtPay)
        CleanupDT(dtTrans)
        ' Allocation deletion, the deposit refresh and the Dynamic Rewards reversal run only after
        ' the batch has executed successfully.
        If sqlBatch <> "" AndAlso MySQLExecute(sqlBatch, False, "Undo receipt " & payid, False) = -1 Then
            Return False
        End If
        If Not ReceiptAllocDeletion(payid, False) Then
            Return False
        End If
        If ValidID(depositID) AndAlso Not DepositUpdate(depositID) Then
            Return False
        End If
        If Not ApplyDR(0, False, payid, True) Then
            Err.Raise(92, "Automation Client", "Unable to reverse Dynamic Rewards transaction.")
        End If
        Return True
L0:
        SetTransactionError(Err.Number, Err.Description)
        TransactionError("Receipt", True)
        CleanupDT(dtPay)
        CleanupDT(dtTrans)
        Return False
    End Function
End Module
