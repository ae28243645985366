' Posts job invoices and client credits as double-entry rows in the Transactions table and keeps
' each row's account balances in step. TransactionJob reads a job and its items. It then calls
' RecordTransaction once for the main row and once per item, tax, cost and PAYG/rounding entry,
' passing one shared SQL string so everything is written as a single batch. Each RecordTransaction
' call appends statements that set @MainID or @SubID. The caller's next UPDATE reads that
' variable, so the two calls must stay adjacent. AdjustTransactionAmount changes a posted row's
' amount and moves both linked balances by the difference.
Imports Automation.Glob

Partial Module TransactionModule

    Private Function RecordTransaction(IsMain As Boolean, TransactionID As Integer, TransactionItemID As Integer,
                                       tdate As Integer, ttype As TransactionType, TRef As String, TAccID As Integer,
                                       TAmount As Decimal, OtherType As String, OtherID As Integer, TLinkID As Integer,
                                       IsAccrual As Boolean, IsCash As Boolean, Optional PaymentID As Integer = 0, Optional Proportion As Double = 0, Optional MimicID As Integer = 0, Optional IgnoreDateLock As Boolean = False, Optional ByRef ApplySQL As String = "n/a") As Integer
        'Record new transaction - either main or item - in either live or batch mode.
        'If IsMain: TransactionItemID/TransactionID define transaction ID (must exist if TransactionItemID (ID) set, else must find - modification/import)
        'If not IsMain: TransactionItemID = Parent ID (must exist, must exist if ID set, else must find)
        'If ApplySQL = "n/a", do things immediately, otherwise add to batch
        'Will return transaction ID (used to directly set TransID field in parent transaction)
        Dim newbal As Boolean
        Dim trs As New MyRSClass
        Dim QRY As String
        Dim TRecID As Integer = 0

        ' Error numbers raised here are offsets from 51, for example 52 means undo or cash
        ' validation failed and 57 means archived or apply failed.
        Const ErrTrans As Integer = 51

        On Error GoTo Proc_Err

        ' The future-date prompt appears at most once per TransactionJob run. TransactionJob sets
        ' TransStarting, and the first call clears it, so only a main row can trigger the warning.
        If TransStarting And FutureDateWarn And IsMain Then newbal = True
        TransStarting = False

        Dim WorkingID As Integer

        Dim ErrPoint As String = "Init"

        'See if  transaction record exists
        If IsMain Then
            ErrPoint = "CheckMain"
            WorkingID = TransactionID
            If newbal And tdate > GetMyDateFromDate(Now) Then
                If Not YesNo("WARNING - This transaction is future dated." & vbNewLine & vbNewLine & "Do you want to contine?", "Future dated") Then
                    Err.Raise(ErrTrans, "Automation Client", "Future dated transaction.")
                End If
            End If
        Else
            ErrPoint = "CheckSub"
            WorkingID = TransactionItemID
            ' A missing parent is only an error in immediate mode; in batch mode the parent is
            ' resolved through @MainID, so TransactionID may be 0.
            If Not ValidID(TransactionID) And ApplySQL = "n/a" Then
                Err.Raise(ErrTrans + 4, "Automation Client", "Invalid parent ID for transaction item.")
            End If
        End If
        ' An ID of -1 marks an archived transaction, which can't be modified.
        If WorkingID = -1 Then Err.Raise(ErrTrans + 6, "Automation Client", "Transaction has been archived.")

        ErrPoint = "Check"
        If ValidID(WorkingID) Then
            'Yes - find original
            ErrPoint = "Exist"
            QRY = "Select * from Transactions WHERE TransactionID = " & WorkingID
            ' If the given ID no longer exists, an empty Transactions table is opened and a new
            ' row is added, so TRecID stays 0 and the row is treated as new from here on.
            If Not trs.DoQuery(QRY, "Transactions", "TransactionID", False, True, False) Then
                trs.DoQuery("Transactions", "", "", False, True, False)
                trs.AddNew()
            Else
                'Reverse original
                ErrPoint = "Undo"
                ' The original row is unapplied before any field changes, so its old amount and
                ' accounts come off the balances before the new values go on.
                If Not ApplyTransaction(trs.DT.Rows(0), True, False, IgnoreDateLock, False, ApplySQL) Then
                    trs.Cleanup()
                    Err.Raise(ErrTrans + 1, "Automation Client", "Unable to undo transaction.")
                End If

                trs.Edit()
                TRecID = trs.ID
            End If
        Else
            ErrPoint = "New"
            If trs.DoQuery("Transactions", "", "", False, True, True) Then trs.AddNew()
        End If

        ErrPoint = "Store"
        ' In batch mode a main row is written with BaseID 0 and fixed by the UPDATE after SET
        ' @MainID. In immediate mode a new main row also starts at 0 and is set to its own ID once
        ' the ID is known.
        If IsMain Then
            If ApplySQL <> "n/a" Then
                trs("ParentID") = 0
                trs("BaseID") = 0
            Else
                trs("ParentID") = 0
                trs("BaseID") = TRecID
            End If
        Else
            If ApplySQL <> "n/a" Then
                ' An item row points to the main row through the session variable, so the main
                ' row's SET @MainID must already be in the same batch.
                trs("ParentID") = "@MainID"
                trs("BaseID") = "@MainID"
            Else
                trs("ParentID") = TransactionID
                trs("BaseID") = TransactionID
            End If
        End If
        ErrPoint = "Details"
        trs("TransDate") = tdate
        trs("TransType") = ttype
        trs("TransRef") = TRef
        trs("TransAccID") = TAccID
        trs("TransAmount") = TAmount
        trs("OtherType") = OtherType
        trs("OtherID") = OtherID
        trs("TransLinkID") = TLinkID
        trs("IsAccrual") = IsAccrual
        trs("IsCash") = IsCash
        trs("PaymentID") = PaymentID
        trs("Proportion") = Proportion
        trs("MimicID") = MimicID

        ErrPoint = "Cash"
        ' A row that is cash-only (IsCash without IsAccrual) must carry a valid PaymentID and a
        ' non-zero Proportion and MimicID, or it is rejected before saving.
        If (IsCash And Not IsAccrual) Then
            If Not ValidID(PaymentID) Or Proportion = 0 Or MimicID = 0 Then
                CleanupMyRS(trs)
                Err.Raise(ErrTrans + 1, "Automation Client", "Invalid cash transaction (PaymentID = " & PaymentID & ", Proportion = " & Proportion & ", MimicID = " & MimicID & ").")
            End If
        End If

        'Check
        If TAccID = 0 And TAmount <> 0 Then
            ' Reached only for a non-zero amount with no account. A zero amount with account 0 is
            ' accepted, which lets TransactionJob post zero tax for items whose tax account is
            ' null.
            CleanupMyRS(trs)
            Err.Raise(ErrTrans + 2, "Automation Client", "Invalid transaction - non-zero amount (" & TAmount & ") with no valid account.")
        End If

        'Save 
        ErrPoint = "Update"
        ' With a batch string, Update receives ApplySQL; in immediate mode the row is saved at
        ' once.
        If Not trs.Update(False, ApplySQL) Then
            CleanupMyRS(trs)
            Err.Raise(ErrTrans + 3, "Automation Client", "Unable to update transaction record.")
        End If

        'Apply
        ErrPoint = "Apply"
        If ApplySQL <> "n/a" Then
            'Batch processed - add in ID linkages, then apply transaction

            If IsMain Then
                ' LAST_INSERT_ID() refers to the insert just queued for this row, so this SET must
                ' directly follow it, before any other insert in the batch.
                If ValidID(TRecID) Then
                    QRY = "SET @MainID = " & TRecID
                Else
                    QRY = "SET @MainID = LAST_INSERT_ID()"
                End If

                AddToBatchSQL(QRY, ApplySQL, False, False)

                QRY = "UPDATE Transactions SET BaseID = @MainID WHERE TransactionID = @MainID"
                AddToBatchSQL(QRY, ApplySQL, False, False)

            Else
                ' @SubID is overwritten by every item call, so the caller must record its link
                ' from @SubID before the next RecordTransaction call.
                If ValidID(TRecID) Then
                    QRY = "SET @SubID = " & TRecID
                Else
                    QRY = "SET @SubID = LAST_INSERT_ID()"
                End If

                AddToBatchSQL(QRY, ApplySQL, False, False)
            End If

            CleanupMyRS(trs)

            ErrPoint = "ApplyRaw"
            ' Balances are adjusted from the passed values rather than a reloaded row, because in
            ' batch mode the row does not exist yet.
            If Not ApplyTransactionRAW(TAmount, 0, tdate, TAccID, TRef, IsAccrual, IsCash, OtherType, OtherID, False, False, IgnoreDateLock, False, ApplySQL) Then
                'on error - tidy up
                QRY = "DELETE FROM Transactions WHERE TransactionID = " & TRecID
                AddToBatchSQL(QRY, ApplySQL, False, False)

                Err.Raise(ErrTrans + 6, "Automation Client", "Unable to apply transaction.")
            End If

        Else
            'Do immediately
            ErrPoint = "Immediate"
            ' TRecID is 0 only for a new row; its ID is read back after the save, and a main row
            ' gets BaseID set to itself.
            If TRecID = 0 Then
                TRecID = trs.ID

                If IsMain Then
                    QRY = "UPDATE Transactions SET BaseID = " & TRecID & " WHERE TransactionID = " & TRecID
                    Call MySQLExecute(QRY, False, "", False)
                End If
            End If

            CleanupMyRS(trs)

            ' The saved row is reloaded because ApplyTransaction takes a DataRow from the table,
            ' not the parameters.
            QRY = "Select * from Transactions WHERE TransactionID = " & TRecID
            Dim ndt As DataTable = MySQLGetDataTable(QRY, False)
            If Not DTHasResults(ndt, False) Then
                Err.Raise(ErrTrans + 5, "Automation Client", "Unable to find newly created transaction.")
            End If

            ErrPoint = "ImmediateApply"
            ' If applying fails, the just-saved row is deleted so no row remains whose amount
            ' never reached the balances.
            If Not ApplyTransaction(ndt.Rows(0), False, False, IgnoreDateLock, False, ApplySQL) Then
                'on error - tidy up
                QRY = "DELETE FROM Transactions WHERE TransactionID = " & TRecID
                Call MySQLExecute(QRY, False, "", False)

                Err.Raise(ErrTrans + 6, "Automation Client", "Unable to apply transaction.")
            End If

        End If

        ErrPoint = "Finish"
        CleanupMyRS(trs)

        Return TRecID

        'Error handler
Proc_Err:
        ' The failure point is recorded with the error, then the stored error number and text are
        ' raised again to the caller.
        SetTransactionError(Err.Number, Err.Description & " [" & ErrPoint & "]")
        Err.Raise(TransErrNum, "Automation Client", TransErrDesc)

        Return 0
    End Function

    ' All-in-one wrapper for job invoice/credit transactions
    Public Function TransactionJob(jid As Integer) As Boolean
        ' Error numbers here are offsets from 60, for example 69 for an unbalanced job.
        Const ErrTrans As Integer = 60
        Dim pdt As DataTable = Nothing
        Dim jidt As DataTable = Nothing
        Dim wdt As DataTable = Nothing
        Dim tacc As Integer

        Dim sserv As Decimal
        Dim tpayg As Decimal
        TransactionJob = True
        Dim MainID As Integer
        Dim jitid As Integer
        Dim sacc As Integer
        Dim stax As Decimal
        Dim scogs As Integer
        Dim jstr As Decimal

        Dim trounding As Decimal
        Dim JobStatus As Integer
        Dim tsign As Double
        Dim ttype As TransactionType
        Dim JobType As String
        Dim sclientid As Integer
        Dim JobTransID As Integer
        Dim TID1 As Integer
        Dim TID2 As Integer
        Dim TID3 As Integer
        Dim MainTotal As Decimal

        Dim ErrPoint As String = "Init"

        ' Arms the one-time future-date check in the first RecordTransaction call.
        TransStarting = True

        On Error GoTo Proc_Err

        'Read main info
        If Not MySQLQuickQuery("Select ClosedDate,ClientID,JobTotalInc,JobType,TransactionID,TransID1,TransID2,TransID3,Rounding FROM Jobs WHERE JobID = " & jid, wdt, False) Then
            Err.Raise(ErrTrans + 1, "Automation Client", "Unable to find job " & jid)
        End If
        With wdt.Rows(0)
            ' ClosedDate serves both as the open/closed flag and as the date for every row posted:
            ' 0 means the job is still open (work in progress).
            JobStatus = .Item("ClosedDate")
            sclientid = .Item("ClientID")
            jstr = .Item("JobTotalInc")
            JobType = .Item("JobType")
            JobTransID = .Item("TransactionID")
            TID1 = .Item("TransID1")
            TID2 = .Item("TransID2")
            TID3 = .Item("TransID3")
            trounding = .Item("Rounding")
        End With
        CleanupDT(wdt)

        ' Estimates post nothing, and the function returns True.
        If JobType <> "Estimate" Then
            If JobType = "Credit" Then
                ' tsign flips every amount for credits, so a credit posts the mirror image of an
                ' invoice.
                tsign = -1
                ttype = TransactionType.TT_ClientCredit
            Else
                tsign = 1
                ttype = TransactionType.TT_Invoice
            End If

            ErrPoint = "Check"
            ' Item, part and service data are loaded only for closed jobs. The three queries share
            ' one filter and JobItemID order, so their rows line up by index.
            If JobStatus <> 0 Then
                'Closed - need items with main info
                If Not MySQLQuickQuery("Select * FROM JobItems LEFT JOIN TaxCodes ON JobItems.TaxCodeID = TaxCodes.TaxCodeID WHERE JobID = " & jid & " ORDER BY JobItemID", wdt, False) Then
                    If jstr <> 0 Then Err.Raise(ErrTrans + 2, "Automation Client", "Unable to find job items for Job " & jid)
                End If

                ' Joining from JobItems gives one row per item even without a matching part or
                ' service.
                If Not MySQLQuickQuery("Select JobItems.JobItemID,Parts.*,TaxCodes.Rate FROM (JobItems LEFT JOIN Parts ON JobItems.PartID = Parts.PartID) LEFT JOIN TaxCodes ON Parts.TaxCodeID = TaxCodes.TaxCodeID WHERE JobID = " & jid & " ORDER BY JobItemID", pdt, False) Then Err.Raise(ErrTrans + 95, "Automation Client", "Unable to find part records for Job " & jid)
                If Not MySQLQuickQuery("Select JobItems.JobItemID,Services.AccountID,TaxCodes.Rate FROM (JobItems LEFT JOIN Services ON JobItems.ServiceID = Services.ServiceID) LEFT JOIN TaxCodes ON Services.TaxCodeID = TaxCodes.TaxCodeID WHERE JobID = " & jid & " ORDER BY JobItemID", jidt, False) Then Err.Raise(ErrTrans + 95, "Automation Client", "Unable to find service records for Job " & jid)
            End If

            ErrPoint = "Main"
            Dim TNote As String = ""
            If JobStatus <> 0 Then
                ' For a closed invoice, the total is posted to Acc_AR against the client as a
                ' negative main amount. The items below add up to the opposite sign.
                MainID = RecordTransaction(True, JobTransID, 0, JobStatus, ttype, jid, Acc_AR, (jstr * -1) * tsign, "C", sclientid, jid, True, False, 0, 0, 0, False, TNote)
            Else
                ' An open job posts only its total to Acc_WIP, with no client, and nothing else.
                MainID = RecordTransaction(True, JobTransID, 0, JobStatus, ttype, jid, Acc_WIP, jstr * tsign, "", 0, jid, True, False, 0, 0, 0, False, TNote)
            End If

            ErrPoint = "Main link"
            ' MainTotal starts as the job total and each item's amount is subtracted. For example,
            ' total 110 minus item 100 and tax 10 leaves 0.
            MainTotal += jstr

            'store in primary transaction
            AddToBatchSQL("UPDATE Jobs SET TransactionID = @MainID WHERE JobID = " & jid, TNote, False, False)

            ' TNote is the shared batch. Passing a non-"n/a" string puts every RecordTransaction
            ' call into batch mode, and nothing runs until MySQLExecute.
            If JobStatus = 0 Then
                'Work in progress - apply main entry only
                If TNote <> "" Then
                    If MySQLExecute(TNote, False, "WIP Job " & jid, False) = -1 Then Return False
                End If
            Else
                'Do job items
                ErrPoint = "Job items"
                ' Indexes all three tables by x, so rows that don't line up are stopped by the
                ' JobItemID checks below.
                For x As Integer = 0 To wdt.Rows.Count - 1
                    Dim dr1 = wdt.Rows(x)
                    Dim dr2 = pdt.Rows(x)
                    Dim drj = jidt.Rows(x)

                    jitid = dr1("JobItemID")
                    ErrPoint = "JobItem " & jitid

                    If dr1("JobItemID") <> dr2("JobItemID") Then Err.Raise(ErrTrans + 11, "Automation Client", "Job Item/part record mismatch for Job " & jid)
                    If dr1("JobItemID") <> drj("JobItemID") Then Err.Raise(ErrTrans + 12, "Automation Client", "Job Item/service record mismatch for Job " & jid)

                    ' Part items take income and cost accounts from the part and ex-tax and tax
                    ' amounts from the item. Service items take the account from the service and
                    ' use ServiceAmt and ServiceTax.
                    If ValidID(dr1("PartID")) Then
                        sacc = dr2("AccountID")
                        scogs = dr2("COGSAccountID")
                        sserv = dr1("TotalEx")
                        stax = dr1("TaxAmt")
                    Else
                        sacc = drj("AccountID")
                        sserv = dr1("ServiceAmt")
                        stax = dr1("ServiceTax")
                    End If

                    ' A DBNull AccountID in the item/tax-code row gives tax account 0, which is
                    ' accepted only when the tax amount is zero.
                    If IsDBNull(dr1("AccountID")) Then
                        tacc = 0
                    Else
                        tacc = dr1("AccountID")
                    End If

                    'Record main item
                    ErrPoint = "Parts/Labour: " & jitid
                    ' The item's stored TransID1 is passed so a re-posted job reverses and
                    ' replaces its earlier row.
                    RecordTransaction(False, MainID, dr1("TransID1"), JobStatus, ttype, jid, sacc, (sserv * tsign), "c", sclientid, jid, True, False, 0, 0, 0, False, TNote)
                    'Store trans ID
                    AddToBatchSQL("UPDATE JobItems SET TransID1 = @SubID WHERE JobItemID = " & jitid, TNote, False, False)
                    'Add to main total
                    tpayg = tpayg + sserv


                    'Record tax attributed to this item
                    ErrPoint = "Tax: " & jitid
                    ' Tax is posted as a separate row per item. Both amounts are subtracted from
                    ' MainTotal so the balance check covers them.
                    RecordTransaction(False, MainID, dr1("TransID2"), JobStatus, ttype, jid, tacc, (stax * tsign), "c", sclientid, jid, True, False, 0, 0, 0, False, TNote)
                    'Store trans ID
                    AddToBatchSQL("UPDATE JobItems SET TransID2 = @SubID WHERE JobItemID = " & jitid, TNote, False, False)
                    'Add to main total
                    MainTotal -= sserv + stax

                    'Record COGS/inventory
                    If ValidID(dr1("PartID")) And dr1("PartID") <> LoyaltyPartID Then
                        ' Catalog and Other parts credit Acc_NIPur, and all other part types
                        ' credit Acc_IA.
                        If dr2("PartType") = "Catalog" Or dr2("PartType") = "Other" Then
                            sacc = Acc_NIPur
                        Else
                            sacc = Acc_IA
                        End If

                        'Set inventory counters
                        ErrPoint = "Inventory: " & jitid
                        ' The tsign = -1 flag tells DoInventory the job is a credit; it returns
                        ' the cost that drives the two cost rows.
                        Dim JobCost = DoInventory(dr1, dr2, tsign = -1, False, False, 0, 0, TNote, 0)

                        'COGS
                        ErrPoint = "COGS: " & jitid
                        ' The COGS and stock rows carry equal and opposite amounts (-JobCost and
                        ' +JobCost times tsign), so they don't change MainTotal.
                        RecordTransaction(False, MainID, dr1("TransID3"), JobStatus, ttype, jid, scogs, (JobCost * -1) * tsign, "c", sclientid, jid, True, False, 0, 0, 0, False, TNote)
                        'Store trans ID
                        AddToBatchSQL("UPDATE JobItems SET TransID3 = @SubID WHERE JobItemID = " & jitid, TNote, False, False)

                        'IA/NI
                        ErrPoint = "IA/NI: " & jitid
                        RecordTransaction(False, MainID, dr1("TransID4"), JobStatus, ttype, jid, sacc, JobCost * tsign, "c", sclientid, jid, True, False, 0, 0, 0, False, TNote)
                        'Store trans ID
                        AddToBatchSQL("UPDATE JobItems SET TransID4 = @SubID WHERE JobItemID = " & jitid, TNote, False, False)

                    Else
                        'Clear TransIDs
                        AddToBatchSQL("UPDATE JobItems SET TransID3 = 0, TransID4 = 0 WHERE JobItemID = " & jitid, TNote, False, False)
                    End If
                Next x

                ErrPoint = "PAYG"
                ' The PAYG amount is the rounded ex-tax total times PAYGInst. For example, 1000 at
                ' 0.05 gives 50, posted +50 to Acc_PAYGInst and -50 to Acc_ComTax, which cancel
                ' out and leave MainTotal unchanged.
                Dim twage As Decimal = MyRound(tpayg * GlobModule.PAYGInst)
                If twage <> 0 Then
                    RecordTransaction(False, MainID, TID1, JobStatus, ttype, jid, Acc_PAYGInst, (twage * tsign), "c", sclientid, jid, True, False, 0, 0, 0, False, TNote)
                    AddToBatchSQL("UPDATE Jobs SET TransID1 = @SubID WHERE JobID = " & jid, TNote, False, False)
                    RecordTransaction(False, MainID, TID2, JobStatus, ttype, jid, Acc_ComTax, (twage * -1) * tsign, "c", sclientid, jid, True, False, 0, 0, 0, False, TNote)
                    AddToBatchSQL("UPDATE Jobs SET TransID2 = @SubID WHERE JobID = " & jid, TNote, False, False)
                Else
                    AddToBatchSQL("UPDATE Jobs SET TransID1 = 0, TransID2 = 0 WHERE JobID = " & jid, TNote, False, False)
                End If

                ErrPoint = "Rounding"
                ' The rounding row gets the credit sign flip like the other rows, but MainTotal
                ' subtracts the unsigned value because MainTotal is built from unsigned amounts.
                If trounding <> 0 Then
                    Dim SignedRounding = trounding
                    If ttype = TransactionType.TT_ClientCredit Then SignedRounding = -SignedRounding
                    RecordTransaction(False, MainID, TID3, JobStatus, ttype, jid, Acc_Round, SignedRounding, "", 0, jid, True, False, 0, 0, 0, False, TNote)
                    AddToBatchSQL("UPDATE Jobs SET TransID3 = @SubID WHERE JobID = " & jid, TNote, False, False)
                    MainTotal -= trounding
                Else
                    AddToBatchSQL("UPDATE Jobs SET TransID3 = 0 WHERE JobID = " & jid, TNote, False, False)
                End If

                'Validate balance
                ErrPoint = "Balance check"
                ' The check runs before the batch executes, so an unbalanced job writes nothing.
                If MainTotal <> 0 Then
                    Err.Raise(ErrTrans + 9, "Automation Client", "Job transaction does not balance: " & FormatCurrency(MainTotal))
                End If

                ErrPoint = "Apply"
                If TNote <> "" Then
                    ' A return value of -1 from MySQLExecute marks a failed batch.
                    If MySQLExecute(TNote, False, "Job " & jid, False) = -1 Then Return False
                End If

                ErrPoint = "Cash"
                ' Cash handling runs only after the accrual batch has succeeded, using the job
                ' total.
                If Not CashTrans("Job", jid, jstr) Then
                    Return False
                End If

                ErrPoint = "DR"
                'Dynamic Rewards
                If JobStatus <> 0 Then
                    If Not DRModule.ApplyDR(jid, JobType = "Credit", 0, False) Then
                        Err.Raise(ErrTrans + 10, "Automation Client", "Unable to process Dynamic Rewards transaction.")
                    End If
                End If
            End If

        End If

Proc_Exit:
        CleanupDT(wdt)
        CleanupDT(pdt)
        CleanupDT(jidt)

        Exit Function

Proc_Err:
        ' Errors are recorded and reported here, and then the function returns False after the
        ' DataTables are released.
        SetTransactionError(Err.Number, Err.Description & " [" & ErrPoint & "]")

        TransactionError("Job [" & ErrPoint & "]", False)
        TransactionJob = False
        GoTo Proc_Exit

    End Function


    ''' <summary>
    ''' Has no error handler, so errors raised here go to the caller.
    ''' </summary>
    Public Function AdjustTransactionAmount(TDT As DataRow, newamount As Decimal, Optional ByRef ApplySQL As String = "n/a") As Boolean
        Const ErrTrans As Integer = 40
        Dim dif As Decimal
        Dim QRY As String

        ' The difference goes to both sides. For example, 100 changed to 120 adds 20 to the
        ' primary account and 20 to the other party.
        dif = newamount - TDT("TransAmount")

        'Make adjustments to main items (primary/secondary accounts)
        If ValidID(TDT("TransAccID")) And dif <> 0 Then
            ' Type "A" marks the primary account. A zero difference skips both balance changes,
            ' but the row is still updated.
            If Not AdjustBalance("A", TDT("TransAccID"), dif, TDT("IsAccrual"), TDT("IsCash"), ApplySQL) Then
                Err.Raise(ErrTrans + 4, "Automation Client", "Unable to adjust balance of primary account.")
                Return False
            End If
        End If

        ' The other party's balance is adjusted only when OtherID is valid, using its own
        ' OtherType.
        If ValidID(TDT("OtherID")) And dif <> 0 Then
            If Not AdjustBalance(TDT("OtherType"), TDT("OtherID"), dif, TDT("IsAccrual"), TDT("IsCash"), ApplySQL) Then
                Err.Raise(ErrTrans + 5, "Automation Client", "Unable to adjust balance of secondary account.")
                Return False
            End If
        End If

        'Adjust main transaction amount
        QRY = "UPDATE Transactions SET TransAmount = " & newamount & " WHERE TransactionID = " & TDT("TransactionID")

        ' In batch mode the UPDATE is only queued; a string of "n/a" runs it at once.
        If ApplySQL <> "n/a" Then
            AddToBatchSQL(QRY, ApplySQL, False, False)
        Else
            If MySQLExecute(QRY, False, "", False) = -1 Then
                Err.Raise(ErrTrans + 6, "Automation Client", "Unable to adjust transaction amount.")
            End If
        End If


        Return True
    End Function

End Module
