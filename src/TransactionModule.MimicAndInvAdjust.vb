' Turns accrual ledger rows for a job or purchase order into cash-basis copies when payments are
' allocated, and removes those copies again. It also records and undoes inventory adjustments,
' writes a gift card journal entry and reports transaction errors. CashTrans reads each payment
' allocated to a job or PO and calls MimicTransaction with that payment's share of the total.
' MimicTransaction copies the matching accrual rows through a temporary table, scales their
' amounts and inserts them as cash rows. The undo functions add reversal and delete statements to
' one SQL string, which runs once at the end. Errors jump to a trap, which stores the number and
' description and reports them through TransactionError.
Imports Automation.Glob

Partial Module TransactionModule


    ''' <summary>
    ''' Codes stored in the TransType column of Transactions. The mimic and adjustment queries below
    ''' compare against them as plain integers.
    ''' </summary>
    Public Enum TransactionType
        TT_Invoice = 1
        TT_Receipt = 2
        TT_Bill = 3
        TT_BillPayment = 4
        TT_SupplierCredit = 5
        TT_Deposit = 6
        TT_Payroll = 7
        TT_Entry = 8
        TT_Transfer = 9
        TT_ClientCredit = 10
        TT_StockTake = 11
        TT_InvAdjust = 12
        ' Older names still used by some queries. A job posts as an invoice and a pay run as payroll;
        ' the other three are types that no current code writes, so their rows are never found.
        TT_Job = TT_Invoice
        TT_Payment = TT_Payroll
        TT_JobShortage = 13
        TT_POPayment = 14
        TT_NETT_PAY = 15
    End Enum

    ''' <summary>
    ''' One line of a journal entry handed to TransactionEntry. TransactionJobDR fills AccountID,
    ''' Amount, OtherType and OtherID but leaves JEID unset.
    ''' </summary>
    Public Class EntryDataType
        Public AccountID As Integer
        Public OtherType As String
        Public OtherID As String
        Public Amount As Decimal
        Public JEID As Integer
    End Class

    Public Class AllocType
        Public id As Integer
        Public amt As Decimal
    End Class

    ''' <summary>
    ''' In quiet mode the text is saved in ERROR_MESSAGE for the caller to read, not shown. Only the
    ''' generic branch of TransactionError comes through here; the specific codes there always open
    ''' a message box, even in quiet mode.
    ''' </summary>
    Private Sub DisplayTransactionError(ErrorString As String)
        If QUIET_ERROR_MODE Then
            ERROR_MESSAGE = ErrorString
        Else
            UtilModule.MyMsgBox("Transaction error." & vbNewLine & vbNewLine & ErrorString, "Transaction error", False, "")
        End If
    End Sub

    ''' <summary>
    ''' Chooses a message from the stored TransErrNum. Codes 555, 556, 557, 559, 566 and 3167 get
    ''' fixed wording, and `what` is put into the first two. For example, 556 with "Adjustment"
    ''' gives "this Adjustment falls on or before the lock date". Any other code gets a framed
    ''' heading plus the stored description and number. The stored error is cleared on every path
    ''' once it has been reported.
    ''' </summary>
    Private Sub TransactionError(what As String, IsUndo As Boolean)
        'Display transaction error message or update error message if in QUIET_ERROR mode
        '
        Dim s As String

        'This is my first attempt to seperate out into different functions the business rules that
        '   have been imposed on the system
        If TransErrNum = 555 Then 'reconciled
            UtilModule.MyMsgBox("This " & what & " cannot be altered because transactions related to it have been reconciled.", "Reconciled Transaction", False, "")
        ElseIf TransErrNum = 556 Then 'lock date
            UtilModule.MyMsgBox("Unable to proceed - this " & what & " falls on or before the lock date.", "Date locked", False, "")
        ElseIf TransErrNum = 557 Then 'archived
            UtilModule.MyMsgBox("This transaction has been archived and can no longer be modified.", "Archived transaction", False, "")
        ElseIf TransErrNum = 559 Then 'summary
            UtilModule.MyMsgBox("Attempting to modify or delete a summary transaction.", "Summary transaction", False, "")
        ElseIf TransErrNum = 566 Then 'future cancelled
            UtilModule.MyMsgBox("Future dated transaction cancelled.", "Automation", False, "")
        ElseIf TransErrNum = 3167 Then
            UtilModule.MyMsgBox("The transaction could not complete because another user is modifying the same data at the same time." & vbNewLine & vbNewLine & "Please wait a moment then try again.", "Automation", False, "")
        Else
            ' With what = "Cash" and IsUndo = True, the heading becomes "---Undo CASH transaction
            ' error---".
            s = "---"
            If IsUndo Then
                s = s & "Undo "
            End If
            s = s & UCase(what) & " transaction error---"
            DisplayTransactionError(s & vbNewLine & vbNewLine & TransErrDesc & " (" & TransErrNum & ")")
        End If

        Call ClearTransactionError()

    End Sub

#Region "MIMIC/CASH TRANSACTIONS"

    ''' <summary>
    ''' Copies the accrual rows of one job or PO as cash rows dated PaymentDate and tied to
    ''' PaymentID. Each amount is multiplied by Proportion, the fraction of the total this payment
    ''' covers. It returns True when a job has no accrual rows, because there is nothing to copy.
    ''' For a PO with none it returns False.
    ''' </summary>
    Public Function MimicTransaction(jopo As String, LinkID As Integer, PaymentID As Integer, PaymentDate As Integer, Proportion As Double) As Boolean

        Dim bWhere As String, dt As DataTable, BatchSQL As String, rowcount As Integer, TMPTBL As String

        bWhere = "" : dt = Nothing : BatchSQL = ""

        On Error GoTo trap

        ' A job covers invoice and client credit rows; a PO covers bill and supplier credit rows.
        ' Any other value shows a box and stops before any error state is set.
        Select Case jopo
            Case "Job"
                bWhere = "(TransType = " & TransactionType.TT_Invoice & " Or TransType = " & TransactionType.TT_ClientCredit & ")"
            Case "PO"
                bWhere = "(TransType = " & TransactionType.TT_Bill & " Or TransType = " & TransactionType.TT_SupplierCredit & ")"
            Case Else
                Call UtilModule.MyMsgBox("Unknown transaction type To mimic: " & jopo, "Automation", False, "")
                Return False
        End Select

        ' Builds a detail suffix before raising error 52, which the trap reports. An invalid
        ' PaymentID with a zero proportion gives " - invalid PaymentID, zero proportion". A valid
        ' PaymentID 42 with a zero proportion gives " - zero proportion for PaymentID 42".
        If Not ValidID(PaymentID) Or Proportion = 0 Then
            Dim Where As String = ""
            If Not ValidID(PaymentID) Then Where = "invalid PaymentID"
            If Proportion = 0 Then
                If Where <> "" Then Where &= ", "
                Where &= "zero proportion"
                If ValidID(PaymentID) Then Where &= " for PaymentID " & PaymentID
            End If
            If Where <> "" Then Where = " - " & Where
            Call Err.Raise(52, "Automation Client", "Invalid cash only transaction for " & jopo & " " & LinkID & Where & ".")
        End If

        rowcount = 0
        ' Counts the same rows the temporary table will copy: no summary rows, accrual only, and
        ' not on the WIP account. If the query fails, rowcount stays 0 and the empty-case handling
        ' below applies.
        If MySQLQuickQuery("SELECT COUNT(*) AS `cnt` from Transactions WHERE TransRef <> '-SUMMARY-' AND " & bWhere & " AND IsCash = False AND IsAccrual = True AND TransLinkID = " & LinkID & " AND TransAccID <> " & Acc_WIP & " ORDER BY BaseID,ParentID", dt, False) Then
            rowcount = UtilModule.GetInteger(dt.Rows(0)("cnt"))
        End If
        Call CleanupDT(dt)

        If rowcount = 0 Then
            If jopo = "PO" Then 'low qty check can trigger mimic before accruals recorded
                If Not IntCheckInProgress Then Call UtilModule.MyMsgBox("Unable to find accrual transactions for " & jopo & " " & LinkID, "Automation", False, "")
                Return False
            End If
            'nothing to do
            Return True
        End If

        Call Randomize()
        ' Gives a name "tmp" plus six digits, from 000001 to 999999. A MySQL temporary table is
        ' visible only to its own connection.
        TMPTBL = "tmp" & Format(Int((999999 * Rnd()) + 1), "000000")

        ' All the SQL from here to the first execute goes into BatchSQL. Nothing reaches the
        ' database until MySQLExecute runs.
        Call AddToBatchSQL("CREATE TEMPORARY TABLE " & TMPTBL & " SELECT * from Transactions WHERE TransRef <> '-SUMMARY-' AND " & bWhere & " AND IsCash = False AND IsAccrual = True AND TransLinkID = " & LinkID & " AND TransAccID <> " & Acc_WIP & " ORDER BY BaseID,ParentID", BatchSQL, False, False)

        'IMPORTANT NOTES
        'JOB=1, PO=2  the code is assuming they are the same
        '   PR=7, not used in here
        'assumes cash account is coming from *TPP* which has negative amount and will appear on our table as Credit
        'because cash line always in credit, the properties will always be also equal to the credit account - final entry in batch sheet
        'FREIGHT is tied to cash account, returns 1 only and gets entry-ed to 1 line straight. It doesn't get split into a parent/child
        Call AddToBatchSQL("UPDATE " & TMPTBL & " SET MimicID = TransactionID, Proportion = " & Proportion & ", TransAmount = ROUND(TransAmount * " & Proportion & ",2), IsAccrual = False, IsCash = True, TransactionID = 0, PaymentID = " & PaymentID & ", TransDate = " & PaymentDate, BatchSQL, False, False)

        'we need to insert and collect the ID, that will be the BASE ID of the next insertions
        Call AddToBatchSQL("INSERT INTO Transactions  SELECT * FROM " & TMPTBL & " WHERE ParentID = 0", BatchSQL, False, False)
        ' Each copied row had TransactionID set to 0 and MimicID set to the accrual row it came
        ' from. The insert therefore gets new ids. For a multi-row insert, LAST_INSERT_ID returns
        ' the id of the first row inserted. As a worked number, a TransAmount of 200 with
        ' Proportion 0.25 becomes 50.00.
        Call AddToBatchSQL("SET @MainID = LAST_INSERT_ID()", BatchSQL, False, False)
        ' Makes the new top-level cash row its own base, as the copied accrual base pointed at the
        ' old row.
        Call AddToBatchSQL("UPDATE Transactions SET BaseID = @MainID WHERE TransactionID = @MainID", BatchSQL, False, False)

        'the rest gets baseid and parentid set to @mainid that was just inserted
        Call AddToBatchSQL("UPDATE " & TMPTBL & " SET BaseID = @MainID, ParentID = @MainID WHERE ParentID <> 0", BatchSQL, False, False)
        ' Inserts the child rows last, so they can point at the new @MainID. If they went first,
        ' their BaseID and ParentID would still name accrual rows.
        Call AddToBatchSQL("INSERT INTO Transactions  SELECT * FROM " & TMPTBL & " WHERE ParentID <> 0", BatchSQL, False, False)

        If BatchSQL <> "" Then
            ' Runs the first batch now, so the cash rows exist before the temporary table is read
            ' back below.
            If MySQLExecute(BatchSQL, False, "Mimic transaction (beginning) for " & jopo & " " & LinkID, False) = -1 Then
                Call Err.Raise(157, "Automation Client", "Unable to create mimic transactions for " & jopo & " " & LinkID)
            End If
            BatchSQL = ""
        End If

        ' Reads back the scaled copies and passes each to ApplyTransaction, which adds its SQL to
        ' the second batch. Those rows still carry TransactionID 0, while their children carry the
        ' new parent id.
        If MySQLQuickQuery("Select * FROM " & TMPTBL, dt, False) Then
            For i As Integer = 0 To dt.Rows.Count - 1
                Call ApplyTransaction(dt.Rows(i), False, False, False, False, BatchSQL)
            Next
        Else
            Call Err.Raise(158, "Automation Client", "Unable to load temporary cash transactions for " & jopo & " " & LinkID)
        End If

        ' The drop is added at the end of the second batch, so the table lasts until everything
        ' that reads it has run.
        Call AddToBatchSQL("DROP TEMPORARY TABLE IF EXISTS " & TMPTBL, BatchSQL, False, False)
        If BatchSQL <> "" Then
            If MySQLExecute(BatchSQL, False, "Mimic transaction (end) for " & jopo & " " & LinkID, False) = -1 Then
                Call Err.Raise(159, "Automation Client", "Unable to apply mimic transactions for " & jopo & " " & LinkID)
            End If
        End If

        Call CleanupDT(dt)

        Return True
' Reached by every Err.Raise above and by any runtime error. If the first batch has already run,
' its inserted cash rows stay in place.
trap:
        Call SetTransactionError(Err.Number, Err.Description)
        Call TransactionError("Cash", False)
        Call CleanupDT(dt)
        Return False

    End Function

    ''' <summary>
    ''' Finds the cash rows written for one job or PO and one payment. It adds a reversal
    ''' (ApplyTransaction with the undo flag) and a delete for each row to the caller's ApplySQL,
    ''' but executes nothing itself. If the query fails, no rows are touched and it returns True. An
    ''' unknown jopo returns the default False without calling TransactionError.
    ''' </summary>
    Public Function MimicTransactionUndo(jopo As String, LinkID As Integer, PaymentID As Integer, ByRef ApplySQL As String) As Boolean

        Dim dt As DataTable, bWhere As String

        dt = Nothing

        On Error GoTo trap

        Select Case jopo
            Case "Job"
                bWhere = "(TransType = " & TransactionType.TT_Invoice & " OR TransType = " & TransactionType.TT_ClientCredit & ")"
            Case "PO"
                bWhere = "(TransType = " & TransactionType.TT_Bill & " OR TransType = " & TransactionType.TT_SupplierCredit & ")"
            Case Else
                Call UtilModule.MyMsgBox("Unknown transaction type to mimic: " & jopo, "Automation", False, "")
                Exit Function
        End Select

        If MySQLQuickQuery("Select * from Transactions WHERE TransRef <> '-SUMMARY-' AND " & bWhere & " AND IsCash = True AND IsAccrual = False AND TransLinkID = " & LinkID & " AND PaymentID = " & PaymentID, dt, False) Then
            For i As Integer = 0 To dt.Rows.Count - 1
                If Not ApplyTransaction(dt.Rows(i), True, False, False, False, ApplySQL) Then
                    Call Err.Raise(159, "Automation Client", "Unable to undo transaction.")
                End If
                'we'll delete ALL cash entries made for this link
                Call AddToBatchSQL("DELETE FROM Transactions WHERE TransactionID = " & dt.Rows(i)("TransactionID"), ApplySQL, False, False)
            Next
        End If

        Call CleanupDT(dt)

        Return True
trap:
        Call SetTransactionError(Err.Number, Err.Description)
        Call TransactionError("Cash", True)
        Call CleanupDT(dt)
        Return False

    End Function

    ''' <summary>
    ''' Worth is the total the payments are measured against. Each allocated payment gives a
    ''' proportion of Amount / Worth. With Worth 1000 and payments of 250 and 750, MimicTransaction
    ''' is called with 0.25 and then 0.75. A zero Worth returns True at once, which also avoids the
    ''' division by zero.
    ''' </summary>
    Private Function CashTrans(jopo As String, id As Integer, Worth As Decimal) As Boolean

        'MimicTransaction is where the real cash -effects are done on accounting
        Dim dt As DataTable, jbWHERE As String

        jbWHERE = "" : dt = Nothing : CashTrans = False

        If Worth = 0 Then Return True

        Select Case jopo
            Case "Job"
                jbWHERE = "Select Payments.PaymentID,PaymentDate,Amount FROM Payments INNER JOIN PayAlloc ON Payments.PaymentID = PayAlloc.PaymentID WHERE PayAlloc.JobID = " & id
            Case "PO"
                jbWHERE = "Select Payments.PaymentID,PaymentDate,Amount FROM Payments INNER JOIN PayAlloc ON Payments.PaymentID = PayAlloc.PaymentID WHERE PayAlloc.POID = " & id
        End Select

        ' An unknown jopo leaves jbWHERE empty, so this query has no SQL. The loop stops at the
        ' first payment that fails, and cash rows written for earlier payments stay.
        If MySQLQuickQuery(jbWHERE, dt, False) Then
            For i As Integer = 0 To dt.Rows.Count - 1
                With dt.Rows(i)
                    If Not MimicTransaction(jopo, id, .Item("PaymentID"), .Item("PaymentDate"), UtilModule.GetDouble(.Item("Amount") / Worth)) Then
                        Call CleanupDT(dt)
                        Return False
                    End If
                End With
            Next i
        End If

        Call CleanupDT(dt)

        Return True

    End Function

    ''' <summary>
    ''' Gathers the undo SQL for every PayAlloc row of the job or PO into one ApplySQL and executes
    ''' it once. If any payment fails, nothing gathered so far is executed.
    ''' </summary>
    Private Function CashTransUndo(jopo As String, id As Integer) As Boolean

        Dim dt As DataTable, jbWHERE As String, ApplySQL As String

        jbWHERE = "" : dt = Nothing : ApplySQL = "" : CashTransUndo = False

        Select Case jopo
            Case "Job"
                jbWHERE = "Select * from PayAlloc WHERE JobID = " & id
            Case "PO"
                jbWHERE = "Select * from PayAlloc WHERE POID = " & id
        End Select

        If MySQLQuickQuery(jbWHERE, dt, False) Then
            For i As Integer = 0 To dt.Rows.Count - 1
                If Not MimicTransactionUndo(jopo, id, dt.Rows(i)("PaymentID"), ApplySQL) Then
                    Call CleanupDT(dt)
                    Return False
                End If
            Next i
        End If

        If ApplySQL <> "" Then
            If MySQLExecute(ApplySQL, False, "Undo cash transaction for " & jopo & " " & id, False) = -1 Then
                Call CleanupDT(dt)
                Return False
            End If
        End If

        Call CleanupDT(dt)

        Return True

    End Function

#End Region

#Region "ADJUSTMENTS"

    ''' <summary>
    ''' Changes a part's quantity and value by the signed amounts qdiff and vdiff. It logs an
    ''' Adjustments row and records a balanced two-line TT_InvAdjust transaction dated today, all in
    ''' one batch. Parts that are not of an inventory kind return True with no change.
    ''' </summary>
    Public Function TransactionInvAdjust(pid As Integer, qdiff As Double, vdiff As Decimal, Who As String, Why As String) As Boolean

        Dim PDt As DataTable, PartRS As MyRSClass, AccID As Integer
        Dim TDate As Integer, ApplySQL As String, TransID1 As Integer

        PDt = Nothing : PartRS = New MyRSClass : ApplySQL = "" : TransStarting = True

        On Error GoTo trap

        ' A failed query raises 160. A successful query with no rows fails at Rows(0) below, and
        ' that error also goes to the trap.
        If Not MySQLQuickQuery("Select * from Parts WHERE PartID = " & pid, PDt, False) Then
            Call Err.Raise(160, "Automation Client", "Unable to find Part record " & pid)
        End If

        Select Case PDt.Rows(0).Item("PartType") 'We're only concerned with inventory
            Case "Inventory", "Buy-In", "Rebuild"
            Case Else
                Return True
        End Select

        TDate = UtilModule.GetMyDateFromDate(Date.Now)

        ' Both amounts are added, so a negative qdiff or vdiff lowers the stock. For example,
        ' qdiff -5 gives Quantity + -5.
        Call AddToBatchSQL("UPDATE Parts SET Quantity = Quantity + " & qdiff & ", TotalValue = TotalValue + " & vdiff & " WHERE PartID = " & pid, ApplySQL, False, False)

        'One peculiarity of inventory transactions is we don't know until hand whether it is +/-. 
        'All the rest of transactions have gone through UI object where it is already determined if it's + or -
        If vdiff > 0 Then
            ' A value of 120 goes to the gain account, or to the loss account if no gain account
            ' is set (0). A value of -120 or 0 goes to the loss account first, with the gain
            ' account as the fallback.
            AccID = Acc_IAG
            If Acc_IAG = 0 Then AccID = Acc_IAL
        Else
            AccID = Acc_IAL
            If Acc_IAL = 0 Then AccID = Acc_IAG
        End If

        'This form of write transaction will record adjust amount in the first account between
        'IA Gain/Loss and Inventory Asset accounts. Then reverse entry does the flipside.
        If PartRS.DoQuery("Adjustments", "", "", False, True, False) Then
            PartRS.AddNew()
            PartRS("JobID") = 0
            PartRS("PartID") = pid
            PartRS("AdjType") = "Inventory Adjustment"
            PartRS("Who") = Who
            PartRS("TheDate") = TDate
            PartRS("Why") = Why
            PartRS("Value") = vdiff
            PartRS("Qty") = qdiff
            ' Passing ApplySQL adds the insert to the batch, so the adjustment row is written
            ' together with everything else.
            PartRS.Update(False, ApplySQL)

        Else
            Call Err.Raise(161, "Automation Client", "Unable to log adjustment")
        End If

        ' Must come right after the Adjustments insert. Once the transaction inserts that follow
        ' have run, LAST_INSERT_ID would return their ids instead.
        Call AddToBatchSQL("SET @AdjID = LAST_INSERT_ID()", ApplySQL, False, False)
        ' The first line is a top-level row for vdiff on the gain or loss account. The second is
        ' its child on the inventory asset account for -vdiff, so the two lines always sum to
        ' zero.
        TransID1 = RecordTransaction(True, 0, 0, TDate, TransactionType.TT_InvAdjust, "", AccID, vdiff, "", 0, UtilModule.GetInteger(pid), True, True, 0, 0, 0, False, ApplySQL)
        Call RecordTransaction(False, TransID1, 0, TDate, TransactionType.TT_InvAdjust, "", Acc_IA, -vdiff, "", 0, UtilModule.GetInteger(pid), True, True, 0, 0, 0, False, ApplySQL)

        ' Stores the two transaction ids in the adjustment row. TransactionInvAdjustUndo later
        ' reads them from TransID1 and TransID2.
        Call AddToBatchSQL("UPDATE Adjustments SET TransID1 = @MainID, TransID2 = @SubID WHERE AdjustmentID = @AdjID", ApplySQL, False, False)

        If ApplySQL <> "" Then
            If MySQLExecute(ApplySQL, False, "Inventory adjustment", False) = -1 Then
                Call CleanupDT(PDt) : Call CleanupMyRS(PartRS)
                Return False
            End If
        End If

        Call CleanupDT(PDt) : Call CleanupMyRS(PartRS)
        Return True
trap:
        Call SetTransactionError(Err.Number, Err.Description)
        Call TransactionError("Adjustment", False)
        Call CleanupDT(PDt) : Call CleanupMyRS(PartRS)
        Return False

    End Function

    ''' <summary>
    ''' Undoes one adjustment. It subtracts the stored Qty and Value from the part, reverses and
    ''' deletes each linked transaction, and deletes the adjustment row, all in one batch. A
    ''' TransID1 of -1 or 0 raises 557, which TransactionError shows as an archived transaction.
    ''' </summary>
    Public Function TransactionInvAdjustUndo(adjid As Integer) As Boolean

        Dim dt As DataTable, ADt As DataTable, PDt As DataTable, ApplySQL As String

        dt = Nothing : ADt = Nothing : PDt = Nothing : ApplySQL = ""

        On Error GoTo trap

        If Not MySQLQuickQuery("Select * from Adjustments WHERE AdjustmentID = " & adjid, ADt, False) Then
            Call Err.Raise(163, "Automation Client", "Unable to find Adjustment " & adjid)
        End If

        If ADt.Rows(0).Item("TransID1") = -1 Then Call Err.Raise(557, "Automation Client", "Transaction has been archived.")
        If ADt.Rows(0).Item("TransID1") = 0 Then Call Err.Raise(557, "Automation Client", "Transaction not found, may have been archived.")

        If Not MySQLQuickQuery("Select * from Parts WHERE PartID = " & ADt.Rows(0).Item("PartID"), PDt, False) Then Call Err.Raise(166, "Automation Client", "Unable to find Part record " & ADt.Rows(0).Item("PartID"))

        Call AddToBatchSQL("UPDATE Parts SET Quantity = Quantity - " & ADt.Rows(0).Item("Qty") & ", TotalValue = TotalValue - " & ADt.Rows(0).Item("Value") & " WHERE PartID = " & PDt.Rows(0).Item("PartID"), ApplySQL, False, False)

        ' Looks at TransID1 and TransID2 in turn and skips any that are not a valid id. A
        ' transaction that cannot be found raises 167, which stops the whole undo before anything
        ' runs.
        For i As Integer = 1 To 2
            If ValidID(ADt.Rows(0).Item("TransID" & i)) Then
                If Not MySQLQuickQuery("Select * from Transactions WHERE TransactionID = " & ADt.Rows(0).Item("TransID" & i), dt, False) Then Call Err.Raise(167, "Automation Client", "Unable to find transaction for Adjustment " & adjid)

                If Not ApplyTransaction(dt.Rows(0), True, False, False, False, ApplySQL) Then Call Err.Raise(168, "Automation Client", "Unable to undo transaction.")
                Call AddToBatchSQL("DELETE FROM Transactions WHERE TransactionID = " & dt.Rows(0).Item("TransactionID"), ApplySQL, False, False)
            End If
        Next

        'and delete the adjustment record
        Call AddToBatchSQL("DELETE FROM Adjustments WHERE AdjustmentID = " & adjid, ApplySQL, False, False)

        If ApplySQL <> "" Then
            If MySQLExecute(ApplySQL, False, "Undo inventory adjustment", False) = -1 Then
                Call CleanupDT(dt) : Call CleanupDT(ADt) : Call CleanupDT(PDt)
                Return False
            End If
        End If

        Call CleanupDT(dt) : Call CleanupDT(ADt) : Call CleanupDT(PDt)

        Return True
trap:
        Call SetTransactionError(Err.Number, Err.Description)
        Call TransactionError("Adjustment", True)
        Call CleanupDT(dt) : Call CleanupDT(ADt) : Call CleanupDT(PDt)

        Return False

    End Function

#End Region

#Region "GIFT CARD"

    ''' <summary>
    ''' With Undo set, it returns 0 when the entry is removed and DREID when it is not. Otherwise it
    ''' posts a three-line entry and returns the new entry id, or 0 if TransactionEntry fails. The
    ''' header row saved here stays in that case.
    ''' </summary>
    Public Function TransactionJobDR(JobID As Integer, IsCreditMemo As Boolean, Amount As Decimal, DREID As Integer, Undo As Boolean) As Integer

        Dim rs As New MyRSClass, DREdata As List(Of EntryDataType)

        If Undo Then
            Return If(TransactionEntryUndo(DREID, True, False), 0, DREID)
        End If

        Dim JEID As Integer, EntryLine As EntryDataType, DRE As Decimal, GST As Decimal, TaxRate As Double

        DREdata = New List(Of EntryDataType)

        ' The tax rate is fixed at 10%. A credit memo flips the sign of every line.
        TaxRate = 0.1
        DRE = Amount
        If IsCreditMemo Then DRE = -Amount
        GST = UtilModule.CalcTaxAmt(DRE, TaxRate)

        rs.DoQuery("Entries", "Entries", "EntryID", False, True, False)
        rs.AddNew()
        rs("EntryDate") = UtilModule.GetMyDateFromDate(Date.Now)
        rs("EntryMemo") = "Gift card entry for Job " & JobID
        ' The header is saved at once, so its id can be read as JEID before the lines are posted.
        rs.Update(False, "n/a")
        JEID = rs.ID
        rs.Cleanup()

        EntryLine = New EntryDataType
        EntryLine.AccountID = Acc_AP
        EntryLine.Amount = DRE
        EntryLine.OtherType = "S"
        EntryLine.OtherID = 0
        DREdata.Add(EntryLine)

        EntryLine = New EntryDataType
        EntryLine.AccountID = 0
        ' This line's account is 0 and it carries the amount without tax. The three lines sum to
        ' zero: DRE - (DRE - GST) - GST. With DRE 110 and GST 10, the lines are 110, -100 and -10.
        EntryLine.Amount = -(DRE - GST)
        EntryLine.OtherID = 0
        EntryLine.OtherType = ""
        DREdata.Add(EntryLine)

        EntryLine = New EntryDataType
        EntryLine.AccountID = Acc_TPG
        EntryLine.Amount = -GST
        EntryLine.OtherID = 0
        EntryLine.OtherType = ""
        DREdata.Add(EntryLine)

        If TransactionEntry(JEID, DREdata) Then
            Return JEID
        Else
            Return 0
        End If

    End Function

#End Region

    ''' <summary>
    ''' Shows the reset form as a modal dialog and reads TotalAffected after the dialog closes but
    ''' before the form is disposed.
    ''' </summary>
    Public Function ResetTransactions() As Integer

        Dim trf As TransResetForm, TotalAffected As Integer

        trf = New TransResetForm
        trf.ShowDialog()
        TotalAffected = trf.TotalAffected
        trf.Dispose()

        Return TotalAffected

    End Function

End Module
