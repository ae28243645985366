' Posts a bill or supplier credit to the ledger, reverses such a posting, and spreads a value
' change across job item records for a part. TransactionPO loads the PO header, its items and
' their parts. It queues SQL into a BatchSQL string: the main payable entry, two sub entries per
' item and the links back to POs and POItems. It checks that the entries balance and executes the
' batch. It then reads @MainID to post inventory in a second batch, and finishes with the cash
' step. TransactionPOUndo queues reversals and deletes into one batch, then undoes the cash step.
' The queued statements refer to @MainID and @SubID, so the order in which they are queued
' matters.
Imports Automation.Glob

Partial Module TransactionModule

    ''' <summary>
    ''' Returns True when posting succeeds, and also returns True early for type "P". It returns
    ''' False after an error has been reported. SpecialType only prefixes the stage name in error
    ''' text.
    ''' </summary>
    Public Function TransactionPO(ByVal POID As Integer, Optional ByVal SpecialType As String = "") As Boolean
        'Transact a purchase order, bill or supplier credit
        Dim dt As DataTable = Nothing, dt2 As DataTable = Nothing, dt3 As DataTable = Nothing
        Dim AccountID As Integer, CashAccountID As Integer, Caption As String = ""
        Dim Mult As Integer, POType As String, MainTotal As Decimal, BatchSQL As String = ""
        Dim MainID As Integer, Stage As String = ""
        Dim POItemID As Integer, POTransType As TransactionType, PODate As Integer, PORef As String
        Dim SupplierID As Integer, CheckTotal As Decimal, DestID As Integer
        Dim LinkPOID As Integer

        TransStarting = True
        ' Any raised error jumps to ErrorTrap, which reports the current Stage, so Stage is set
        ' before each phase.
        On Error GoTo ErrorTrap

        Stage = "Init"

        'Read PO info
        If Not MySQLQuickQuery("Select * from POs WHERE POID = " & POID, dt3, False) Then
            Err.Raise(93, "Automation Client", "Unable to find PO " & POID)
        End If

        Stage = "Values"
        ' A null in any of these columns raises a conversion error, which is reported under stage
        ' "Values".
        POType = dt3.Rows(0)("POType")
        PODate = dt3.Rows(0)("PODate")
        PORef = dt3.Rows(0)("PORef")
        SupplierID = dt3.Rows(0)("SupplierID")
        CheckTotal = dt3.Rows(0)("POTotalInc")
        LinkPOID = dt3.Rows(0)("LinkPOID")
        DestID = dt3.Rows(0)("TransactionID")
        CleanupDT(dt3)

        ' Caption is used only in batch labels and error text; an unknown POType leaves it empty.
        Select Case POType
            Case "C"
                Caption = "Supplier Credit"
            Case "P"
                Caption = "Purchase Order"
            Case "B"
                Caption = "Bill"
        End Select

        ' A credit signs every posted amount negative. For example, a total of 110 posts +110 to
        ' Acc_AP for a bill and -110 for a credit.
        If POType = "C" Then
            Mult = -1
            POTransType = TransactionType.TT_SupplierCredit
        Else
            Mult = 1
            POTransType = TransactionType.TT_Bill
        End If

        Stage = "Items"
        'Read PO items
        If Not MySQLQuickQuery("Select * FROM POItems LEFT JOIN TaxCodes ON POItems.TaxCodeID = TaxCodes.TaxCodeID WHERE POID = " & POID & " ORDER BY POItemID", dt, False) Then
            Err.Raise(94, "Automation Client", "Unable to find PO items for PO " & POID)
        End If

        Stage = "Parts"
        ' The INNER JOIN drops items with no matching part, which makes the row counts differ and
        ' raises error 96.
        If Not MySQLQuickQuery("Select POItems.POItemID,Parts.*,TaxCodes.Rate FROM (POItems INNER JOIN Parts ON POItems.PartID = Parts.PartID) LEFT JOIN TaxCodes ON Parts.TaxCodeID = TaxCodes.TaxCodeID WHERE POID = " & POID & " ORDER BY POItemID", dt2, False) Then
            Err.Raise(95, "Automation Client", "Unable to find part records for PO " & POID)
        End If

        If dt.Rows.Count <> dt2.Rows.Count Then
            Err.Raise(96, "Automation Client", "PO Item records do not match part records for PO " & POID)
        End If

        ' A purchase order is only validated, never posted.
        If POType = "P" Then 'Purchase orders do not constitute a transaction; just sets of commitments
            Return True
        End If

        ' Quantities are matched to the linked PO by PartID, so every linked item with that part
        ' receives the added quantity.
        If POType = "B" And (ValidID(LinkPOID)) Then 'Bill attached to a specific PO: update received counts on relevant items
            Stage = "Received"
            For n = 0 To dt.Rows.Count - 1
                AddToBatchSQL("UPDATE POItems SET Received = Received + " & dt.Rows(n)("Qty") & " WHERE POID = " & LinkPOID & " AND PartID = " & dt.Rows(n)("PartID"), BatchSQL, False, False)
            Next
        End If

        'Write main transaction
        Stage = "Main"
        ' Existing transaction ids stored on the PO and its items (DestID, TransID1, TransID2) are
        ' passed in so the entries are recorded against them.
        MainID = RecordTransaction(True, DestID, 0, PODate, POTransType, PORef, Acc_AP, CheckTotal * Mult, "S", SupplierID, POID, True, False, 0, 0, 0, False, BatchSQL)
        ' MainTotal starts at zero and is tracked unsigned, so the balance check works the same
        ' for bills and credits.
        MainTotal += CheckTotal

        Stage = "Main link"
        AddToBatchSQL("UPDATE POs SET TransactionID = @MainID WHERE POID = " & POID, BatchSQL, False, False)

        'Write sub transactions (debit from item)
        Stage = "Sub"
        For ct = 0 To dt.Rows.Count - 1
            If dt.Rows(ct)("POItemID") <> dt2.Rows(ct)("POItemID") Then
                Err.Raise(97, "Automation Client", "PO Item/part record mismatch for PO " & POID)
            Else
                POItemID = dt.Rows(ct)("POItemID")
                ' "Other" parts post to the part's own account; every other part type posts to
                ' Acc_IA.
                If dt2.Rows(ct)("PartType") = "Other" Then
                    AccountID = dt2.Rows(ct)("AccountID")
                Else
                    AccountID = Acc_IA
                End If

                ' A null AccountID on the item row sends the tax entry to account 0.
                If IsDBNull(dt.Rows(ct)("AccountID")) Then
                    CashAccountID = 0
                Else
                    CashAccountID = dt.Rows(ct)("AccountID")
                End If

                ' Each item gives two entries: TotalEx goes to AccountID and TaxAmt goes to
                ' CashAccountID. Both are negated against the payable and multiplied by Mult, and
                ' each is followed by an update that stores @SubID on the item.
                RecordTransaction(False, MainID, dt.Rows(ct)("TransID1"), PODate, POTransType, PORef, AccountID, -dt.Rows(ct)("TotalEx") * Mult, "s", SupplierID, POID, True, False, 0, 0, 0, False, BatchSQL)
                AddToBatchSQL("UPDATE POItems SET TransID1 = @SubID WHERE POItemID = " & POItemID, BatchSQL, False, False)
                RecordTransaction(False, MainID, dt.Rows(ct)("TransID2"), PODate, POTransType, PORef, CashAccountID, -dt.Rows(ct)("TaxAmt") * Mult, "s", SupplierID, POID, True, False, 0, 0, 0, False, BatchSQL)
                AddToBatchSQL("UPDATE POItems SET TransID2 = @SubID WHERE POItemID = " & POItemID, BatchSQL, False, False)
                ' Example: CheckTotal 110 with one item of TotalEx 100 and TaxAmt 10 leaves 0. A
                ' TaxAmt of 9 would leave 1 and raise error 99.
                MainTotal = MainTotal - dt.Rows(ct)("TotalEx") - dt.Rows(ct)("TaxAmt")
            End If
        Next

        Stage = "Balance check"
        'Check transaction balances
        If MainTotal <> 0 Then
            Err.Raise(99, "Automation Client", "PO transaction does not balance: " & FormatCurrency(MainTotal) & " (" & MainTotal & ") in PO " & POID)
        End If

        Stage = "Apply"
        If BatchSQL <> "" Then
            ' An execution failure returns False directly, without going through ErrorTrap.
            If MySQLExecute(BatchSQL, False, "Main transaction for " & Caption & " " & POID, False) = -1 Then Return False
            BatchSQL = ""
        End If

        Stage = "Inventory"
        'Add inventory transaction
        If Not MySQLQuickQuery("Select @MainID", dt3, False) Then
            Err.Raise(94, "Automation Client", "Unable to find PO transaction for PO " & POID)
        End If

        MainID = GetInteger(dt3.Rows(0)(0))

        For ct = 0 To dt.Rows.Count - 1
            ' The direction flag is True for bills and False for credits.
            DoInventory(dt.Rows(ct), dt2.Rows(ct), Mult = 1, True, False, PODate, MainID, BatchSQL, 0)
        Next

        If BatchSQL <> "" Then
            If MySQLExecute(BatchSQL, False, "Inventory transaction for " & Caption & " " & POID, False) = -1 Then Return False
            BatchSQL = ""
        End If

        'If cash/credit purchase, write cash post
        Stage = "Cash"
        ' CashTrans receives the unsigned header total.
        If Not CashTrans("PO", GetInteger(POID), CheckTotal) Then
            Return False
        End If

        CleanupDT(dt3)
        CleanupDT(dt)
        CleanupDT(dt2)
        Return True

ErrorTrap:
        ' SpecialType is added to the stage so the caller's context appears in the message.
        If SpecialType <> "" Then Stage = SpecialType & "/" & Stage
        SetTransactionError(Err.Number, Err.Description & " [" & Stage & "]")
        TransactionError(Caption & " [" & Stage & "]", False)
        CleanupDT(dt3)
        CleanupDT(dt)
        CleanupDT(dt2)
        Return False
    End Function

    ''' <summary>
    ''' Returns True without doing anything for an invalid POID. It returns False after an error or
    ''' a failed batch or cash undo.
    ''' </summary>
    Public Function TransactionPOUndo(ByVal POID As Integer) As Boolean
        'Undo a purchase order, bill or supplier credit
        Dim dt As DataTable = Nothing, dt2 As DataTable = Nothing, dt4 As DataTable = Nothing, dt3 As DataTable = Nothing, i As Integer, Caption As String = ""
        Dim Mult As Integer, POType As String, BatchSQL As String = "", POItemID As Integer, LinkPOID As Integer
        Dim TransactionID As Integer
        On Error GoTo ErrorTrap

        'Return immediately if there is no valid PO
        If Not ValidID(POID) Then Return True

        'Read PO info
        If Not MySQLQuickQuery("Select PODate,TransactionID,POType,LinkPOID from POs WHERE POID = " & POID, dt, False) Then
            Err.Raise(100, "Automation Client", "Unable to find PO " & POID)
        End If

        ' A TransactionID of -1 marks an archived posting, which cannot be undone.
        If dt.Rows(0)("TransactionID") = -1 Then
            Err.Raise(557, "Automation Client", "Transaction has been archived.")
        End If

        POType = dt.Rows(0)("POType")
        LinkPOID = dt.Rows(0)("LinkPOID")
        TransactionID = dt.Rows(0)("TransactionID")
        CleanupDT(dt)

        Select Case POType
            Case "C"
                Caption = "Supplier Credit"
            Case "P"
                Caption = "Purchase Order"
            Case "B"
                Caption = "Bill"
        End Select

        If POType = "C" Then
            Mult = -1
        Else
            Mult = 1
        End If

        'Read PO items - may be none
        MySQLQuickQuery("Select * from POItems WHERE POID = " & POID, dt2, False)

        ' With items present, type "P" returns at once. A "P" with no items falls through to the
        ' link and payment cleanup below.
        If DTHasResults(dt2, False) Then
            If POType = "P" Then Return True

            ' Reverses the received-quantity increase that posting made on the linked PO.
            If POType = "B" And (ValidID(LinkPOID)) Then 'Bill attached to a specific PO: update received counts on relevant items
                For ct = 0 To dt2.Rows.Count - 1
                    AddToBatchSQL("UPDATE POItems SET Received = Received - " & dt2.Rows(ct)("Qty") & " WHERE POID = " & LinkPOID & " AND PartID = " & dt2.Rows(ct)("PartID"), BatchSQL, False, False)
                Next
            End If
        End If

        'Undo link transaction (together with link in POs)
        If ValidID(TransactionID) Then
            ' If the main transaction row is missing, only the PO link is cleared.
            If MySQLQuickQuery("Select * from Transactions WHERE TransactionID = " & TransactionID, dt3, False) Then
                If Not ApplyTransaction(dt3.Rows(0), True, False, False, False, BatchSQL) Then
                    Err.Raise(103, "Automation Client", "Unable to undo transaction.")
                End If
                AddToBatchSQL("DELETE FROM Transactions WHERE TransactionID = " & TransactionID, BatchSQL, False, False)
            End If
            AddToBatchSQL("UPDATE POs SET TransactionID = 0 WHERE POID = " & POID, BatchSQL, False, False)
        End If

        If DTHasResults(dt2, False) Then
            'Undo subtransactions
            For i = 0 To dt2.Rows.Count - 1
                POItemID = dt2.Rows(i)("POItemID")

                ' tc walks TransID1 and TransID2. The part record is loaded only for the second
                ' entry, because only the inventory reversal needs it.
                For tc = 1 To 2
                    If ValidID(dt2.Rows(i)("TransID" & tc)) Then
                        If tc = 2 Then
                            If Not MySQLQuickQuery("SELECT Parts.*,TaxCodes.Rate from Parts LEFT JOIN TaxCodes ON Parts.TaxCodeID = TaxCodes.TaxCodeID WHERE PartID = " & dt2.Rows(i)("PartID"), dt4, False) Then
                                Err.Raise(105, "Automation Client", "Unable to find part record " & dt2.Rows(i)("PartID"))
                            End If
                        End If
                        If MySQLQuickQuery("Select * from Transactions WHERE TransactionID = " & dt2.Rows(i)("TransID" & tc), dt3, False) Then
                            If Not ApplyTransaction(dt3.Rows(0), True, False, False, False, BatchSQL) Then
                                Err.Raise(106, "Automation Client", "Unable to undo transaction.")
                            End If
                            AddToBatchSQL("DELETE FROM Transactions WHERE TransactionID = " & dt2.Rows(i)("TransID" & tc), BatchSQL, False, False)
                        End If

                        If tc = 2 Then
                            ' Inventory is reversed only when TransID2 is valid. The direction
                            ' flag here is True for credits, the opposite of the flag used when
                            ' posting, and date and main id are passed as 0.
                            DoInventory(dt2.Rows(i), dt4.Rows(0), Mult = -1, True, True, 0, 0, BatchSQL, 0)
                        End If
                    End If
                Next

                ' Clears both links even when no entry existed.
                AddToBatchSQL("UPDATE POItems SET TransID1 = 0, TransID2 = 0 WHERE POItemID = " & POItemID, BatchSQL, False, False)
            Next
        End If

        ' Removes every PO payment and receipt transaction linked to this PO, whatever the outcome
        ' of the steps above.
        AddToBatchSQL("DELETE FROM Transactions WHERE (TransType = " & TransactionType.TT_POPayment & " OR TransType = " & TransactionType.TT_Receipt & ") AND TransLinkID = " & POID, BatchSQL, False, False)

        CleanupDT(dt2)
        CleanupDT(dt4)
        CleanupDT(dt3)

        'Apply SQL as batch
        If BatchSQL <> "" Then
            ' All queued reversals run as one batch. The cash undo below runs only if this batch
            ' succeeds.
            If MySQLExecute(BatchSQL, False, "Undo " & Caption & " " & POID, False) = -1 Then Return False
        End If

        'If cash/credit purchase, undo cash transaction
        If Not CashTransUndo("PO", GetInteger(POID)) Then Return False

        Return True

ErrorTrap:
        SetTransactionError(Err.Number, Err.Description)
        TransactionError(Caption, True)
        CleanupDT(dt2)
        CleanupDT(dt4)
        CleanupDT(dt3)
        Return False
    End Function

    ''' <summary>
    ''' Spreads amt over up to Q units of the part's job items. When ApplySQL is the default "n/a",
    ''' each update executes immediately; otherwise updates are appended to ApplySQL, which is also
    ''' passed to AdjustTransactionAmount.
    ''' </summary>
    Public Sub ApplyMod(ByVal PartID As Integer, ByVal amt As Decimal, ByVal Q As Double, ByVal BeforeDate As Integer, ByVal BeforeTID As Integer, Optional ByVal Absolute As Boolean = False, Optional ByRef ApplySQL As String = "n/a", Optional ByVal IgnoreJobID As Integer = 0)
        'Modify an item transaction with an amount. If q > 0 then modify the earliest transactions for that part with respect to a date, progressing forward
        'Absolute = True means amt represents the change in the item's absolute value. False means it represents change in modification of a transaction
        Dim dt As DataTable = Nothing, dt2 As DataTable = Nothing, dt3 As DataTable = Nothing
        Dim SQL As String, AddModAmt As Decimal, i As Integer, Qleft As Double, AbsChanges As Decimal, q2 As Double, modamt As Decimal
        Dim Changes As Integer

        'Despite its description, Absolute = True when amt is Absolute change in Absolute value. Absolute = False when amt is relative change in relative value (i.e. Change in modification)

        If amt = 0 Then Return

        Qleft = Q
        modamt = amt

        ' Pass 1 walks job items on or before BeforeDate with BaseID below BeforeTID, newest
        ' first. Pass 2 walks items on or after BeforeDate with BaseID above BeforeTID, oldest
        ' first.
        For p = 1 To 2
            If Qleft = 0 Then Exit For
            If p = 1 Then
                SQL = "Select * from JobItems INNER JOIN Transactions ON JobItems.TransID1 = Transactions.TransactionID WHERE TransType = " & TransactionType.TT_Job & " AND PartID = " & PartID & " AND TransDate <= " & BeforeDate & " AND Transactions.BaseID < " & BeforeTID & " ORDER BY Transactions.TransactionID DESC"
            Else
                SQL = "Select * from JobItems INNER JOIN Transactions ON JobItems.TransID1 = Transactions.TransactionID WHERE TransType = " & TransactionType.TT_Job & " AND PartID = " & PartID & " AND TransDate >= " & BeforeDate & " AND Transactions.BaseID > " & BeforeTID & " ORDER BY Transactions.TransactionID"
            End If

            If MySQLQuickQuery(SQL, dt, False) Then
                i = 0
                Do While Qleft > 0 And i < dt.Rows.Count
                    ' Items belonging to IgnoreJobID are skipped and consume no quantity.
                    If IgnoreJobID <> dt.Rows(i)("JobID") Then
                        q2 = dt.Rows(i)("Qty")

                        ' Example: modamt 30 and Qleft 3, with a row of Qty 1, gives
                        ' MyRound(30*1/3) = 10, leaving 20 over 2 units. A next row of Qty 5 then
                        ' takes the full remaining 20, so any rounding is absorbed by the last row
                        ' used.
                        If q2 >= Qleft Then
                            'This transaction has the required number of items
                            q2 = Qleft
                            AddModAmt = modamt
                        Else
                            'Old transaction does not provide sufficient items; we will have to dip into the next one
                            AddModAmt = MyRound(modamt * q2 / Qleft)
                        End If

                        ' In absolute mode TV is set to the share. Otherwise the share is added to
                        ' the row's current TV.
                        If Absolute Then
                            AbsChanges = AddModAmt
                        Else
                            AbsChanges = dt.Rows(i)("TV") + AddModAmt
                        End If

                        SQL = "UPDATE JobItems SET TV = " & AbsChanges & " WHERE JobItemID = " & dt.Rows(i)("JobItemID") & " "

                        If ApplySQL <> "n/a" Then
                            AddToBatchSQL(SQL, ApplySQL, False, False)
                        Else
                            MySQLExecute(SQL, False, "", False)
                        End If

                        'Modify purchase and supplier transactions
                        For tc = 3 To 4
                            If ValidID(dt.Rows(i)("TransID" & tc)) Then
                                If tc = 4 Then AbsChanges = -AbsChanges

                                SQL = "Select * from Transactions WHERE TransactionID = " & dt.Rows(i)("TransID" & tc)
                                If MySQLQuickQuery(SQL, dt3, False) Then
                                    If Not AdjustTransactionAmount(dt3.Rows(0), -AbsChanges, ApplySQL) Then
                                        Err.Raise(108, "Automation Client", "Unable to adjust transaction for modification.")
                                    End If
                                End If

                                'Do the same for child transactions
                                SQL = "Select * from Transactions WHERE MimicID = " & dt.Rows(i)("TransID" & tc)
                                ' Child transactions found by MimicID each take their Proportion
                                ' of the change, rounded separately.
                                If MySQLQuickQuery(SQL, dt3, False) Then
                                    For j = 0 To dt3.Rows.Count - 1
                                        If Not AdjustTransactionAmount(dt3.Rows(j), MyRound(-AbsChanges * dt3.Rows(j)("Proportion")), ApplySQL) Then
                                            Err.Raise(110, "Automation Client", "Unable to adjust cash transaction for modification.")
                                        End If
                                    Next
                                End If
                            End If
                        Next

                        ' q2 was capped at Qleft above, so Qleft reaches exactly zero once enough
                        ' units have been covered.
                        Qleft = Qleft - q2
                        modamt = modamt - AddModAmt
                        If Absolute Then Changes += 1
                    End If
                    i += 1
                Loop
            End If
        Next

        CleanupDT(dt)
        CleanupDT(dt2)
        CleanupDT(dt3)
    End Sub

End Module
