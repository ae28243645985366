' Posts and reverses ledger transactions for deposits, journal entries, transfers and stock takes.
' Each posting function reads its source row and calls RecordTransaction first with True for the
' main leg, then with False and the main ID for each further leg. All SQL is collected in one
' ApplySQL string. The source row's TransID columns are set through the @MainID and @SubID names
' inside that batch, so each such UPDATE must follow the leg it stores. Undo functions reverse
' each stored leg with ApplyTransaction, delete its row, then either delete the source row or zero
' its links. All of them send the batch with one MySQLExecute call, and raised errors go to
' ErrorHandler, which logs them and returns False.
Option Explicit On

Imports Automation.Glob
Imports System.Math

Partial Module TransactionModule

    ''' <summary>
    ''' Posts a deposit as three legs: -DepositAmount on AccountID, DepositAmount minus Adjustment
    ''' on FromAccountID, and Adjustment on a gain or loss account. For example, DepositAmount 100
    ''' and Adjustment 2 give -100, 98 and 2, which sum to zero. The stored TransID values are
    ''' passed in with each leg.
    ''' </summary>
    Public Function TransactionDeposit(depid As Integer) As Boolean

        Dim dt As DataTable = Nothing
        Dim ApplySQL As String = ""

        TransStarting = True
        On Error GoTo ErrorHandler

        ' When no row is found the raise jumps to ErrorHandler, so dt.Rows(0) below is only
        ' reached with a row present.
        If Not MySQLQuickQuery("Select * from Deposits WHERE DepositID = " & depid, dt, False) Then

            Err.Raise(133, "Automation Client", "Unable to find Deposit " & depid)

        End If

        Dim MainTransID As Integer = RecordTransaction(True, CInt(dt.Rows(0).Item("TransID1")), 0, CInt(dt.Rows(0).Item("DepositDate")), TransactionType.TT_Deposit, "", CInt(dt.Rows(0).Item("AccountID")), CDec(-dt.Rows(0).Item("DepositAmount")), "", 0, CInt(dt.Rows(0).Item("DepositID")), True, True, 0, 0, 0, False, ApplySQL)
        ' Placed directly after the main leg so that @MainID already refers to it within the
        ' batch.
        AddToBatchSQL("UPDATE Deposits SET TransID1 = @MainID WHERE DepositID = " & depid, ApplySQL, False, False)

        RecordTransaction(False, MainTransID, CInt(dt.Rows(0).Item("TransID2")), CInt(dt.Rows(0).Item("DepositDate")), TransactionType.TT_Deposit, "", CInt(dt.Rows(0).Item("FromAccountID")), CDec(dt.Rows(0).Item("DepositAmount") - dt.Rows(0).Item("Adjustment")), "", 0, CInt(dt.Rows(0).Item("DepositID")), True, True, 0, 0, 0, False, ApplySQL)
        ' Kept between the second and third legs because the third leg's UPDATE also uses @SubID.
        AddToBatchSQL("UPDATE Deposits SET TransID2 = @SubID WHERE DepositID = " & depid, ApplySQL, False, False)

        Dim AdjAcc As Integer
        ' A zero or positive Adjustment goes to Acc_BAG and a negative one to Acc_BAL. A zero
        ' Adjustment still records a third leg of 0.
        If dt.Rows(0).Item("Adjustment") >= 0 Then
            AdjAcc = Acc_BAG
        Else
            AdjAcc = Acc_BAL
        End If
        RecordTransaction(False, MainTransID, CInt(dt.Rows(0).Item("TransID3")), CInt(dt.Rows(0).Item("DepositDate")), TransactionType.TT_Deposit, "", AdjAcc, CDec(dt.Rows(0).Item("Adjustment")), "", 0, CInt(dt.Rows(0).Item("DepositID")), True, True, 0, 0, 0, False, ApplySQL)
        AddToBatchSQL("UPDATE Deposits SET TransID3 = @SubID WHERE DepositID = " & depid, ApplySQL, False, False)

        ' An empty batch is not sent. A result of -1 returns False directly, without the
        ' ErrorHandler logging.
        If ApplySQL <> "" Then
            If MySQLExecute(ApplySQL, False, "Deposit " & depid, False) = -1 Then Return False
        End If

        CleanupDT(dt)
        Return True

ErrorHandler:
        SetTransactionError(Err.Number, Err.Description)
        TransactionError("Deposit", False)
        CleanupDT(dt)
        Return False
    End Function

    ''' <summary>
    ''' Reverses a posted deposit. With Del the deposit row is deleted, otherwise its three links
    ''' are reset to 0.
    ''' </summary>
    Public Function TransactionDepositUndo(depid As Integer, Optional Del As Boolean = False) As Boolean

        Dim dt As DataTable = Nothing
        Dim dt2 As DataTable = Nothing
        Dim ApplySQL As String = ""

        On Error GoTo ErrorHandler

        If Not MySQLQuickQuery("Select * from Deposits WHERE DepositID = " & depid, dt, False) Then

            Err.Raise(137, "Automation Client", "Unable to find Deposit " & depid)

        End If

        ' A TransID1 of -1 marks an archived deposit, and such a deposit is refused before any leg
        ' is touched.
        If dt.Rows(0).Item("TransID1") = -1 Then
            Err.Raise(557, "Automation Client", "Transaction has been archived.")
        End If

        For i = 1 To 3

            ' Legs whose stored ID fails ValidID are skipped. A leg whose Transactions row is not
            ' found is also passed over without an error.
            If ValidID(dt.Rows(0).Item("TransID" & i)) Then

                If MySQLQuickQuery("Select * from Transactions WHERE TransactionID = " & dt.Rows(0).Item("TransID" & i), dt2, False) Then

                    ' Every undo path here calls ApplyTransaction with True as its second
                    ' argument. A failure raises 139 and abandons the whole batch before it is
                    ' sent.
                    If Not ApplyTransaction(dt2.Rows(0), True, False, False, False, ApplySQL) Then Err.Raise(139, "Automation Client", "Unable to undo transaction.")

                    AddToBatchSQL("DELETE FROM Transactions WHERE TransactionID = " & dt.Rows(0).Item("TransID" & i), ApplySQL, False, False)

                End If
            End If

        Next

        ' The tables are released before the batch runs; dt2 holds only the last leg fetched.
        CleanupDT(dt)
        CleanupDT(dt2)

        If Del Then
            AddToBatchSQL("DELETE FROM Deposits WHERE DepositID = " & depid, ApplySQL, False, False)
        Else
            AddToBatchSQL("UPDATE Deposits SET TransID1 = 0, TransID2 = 0, TransID3 = 0 WHERE DepositID = " & depid, ApplySQL, False, False)
        End If

        ' UndepositPayments appends its statements to the same batch, so they run together with
        ' the leg deletions.
        UndepositPayments(depid, ApplySQL)

        ' Also removes any deposit-type transaction linked to this deposit by TransLinkID,
        ' including ones not held in TransID1 to TransID3.
        AddToBatchSQL("DELETE FROM Transactions WHERE TransType = " & CStr(TransactionType.TT_Deposit) & " AND TransLinkID = " & depid, ApplySQL, False, False)

        If ApplySQL <> "" Then
            If MySQLExecute(ApplySQL, False, "Undo deposit " & depid, False) = -1 Then Return False
        End If

        Return True

ErrorHandler:
        SetTransactionError(Err.Number, Err.Description)
        TransactionError("Deposit", True)
        CleanupDT(dt)
        CleanupDT(dt2)
        Return False
    End Function


    ''' <summary>
    ''' Posts a journal entry with one leg per item in EntryItems, in list order; the first item
    ''' becomes the main leg. Accounts, amounts and other-party data come from the items, while the
    ''' Entries row supplies only its TransactionID, date and EntryID.
    ''' </summary>
    Public Function TransactionEntry(eid As Integer, EntryItems As List(Of EntryDataType)) As Boolean
        Dim dt As DataTable
        Dim ApplySQL As String = ""

        TransStarting = True
        On Error GoTo ErrorHandler

        dt = MySQLGetDataTable("Select * from Entries WHERE EntryID = " & eid, False)

        If Not DTHasResults(dt, False) Then

            Err.Raise(141, "Automation Client", "Unable To find Entry " & eid)

        End If

        Dim FirstTrans As Boolean = True
        Dim MainTransID As Integer

        ' If EntryItems is empty, no leg is recorded, yet the UPDATE after the loop is still
        ' batched with @MainID.
        For Each item In EntryItems

            If FirstTrans Then

                FirstTrans = False

                MainTransID = RecordTransaction(True, CInt(dt.Rows(0).Item("TransactionID")), 0, CInt(dt.Rows(0).Item("EntryDate")), TransactionType.TT_Entry, CStr(eid), item.AccountID, item.Amount, item.OtherType, CInt(item.OtherID), CInt(dt.Rows(0).Item("EntryID")), True, True, 0, 0, 0, False, ApplySQL)

                ' Called right after its leg so the JE row is tied to that leg through the
                ' placeholder name.
                HandleJE("@MainID", item, ApplySQL)

            Else

                ' Sub legs pass 0 as their existing ID, unlike the deposit and transfer legs,
                ' which pass their stored TransID.
                RecordTransaction(False, MainTransID, 0, CInt(dt.Rows(0).Item("EntryDate")), TransactionType.TT_Entry, CStr(eid), item.AccountID, item.Amount, item.OtherType, CInt(item.OtherID), CInt(dt.Rows(0).Item("EntryID")), True, True, 0, 0, 0, False, ApplySQL)
                HandleJE("@SubID", item, ApplySQL)

            End If
        Next

        AddToBatchSQL("UPDATE Entries Set TransactionID = @MainID WHERE EntryID = " & eid, ApplySQL, False, False)

        CleanupDT(dt)

        If ApplySQL <> "" Then

            If MySQLExecute(ApplySQL, False, "Journal", False) = -1 Then Return False

        End If

        Return True

ErrorHandler:
        SetTransactionError(Err.Number, Err.Description)
        TransactionError("Entry", False)
        CleanupDT(dt)
        Return False

    End Function
    ''' <summary>
    ''' Keeps a JEs row in step with one entry line. For Acc_AR or Acc_AP lines it loads or creates
    ''' the row and sets its TransactionID to the placeholder text passed in, which rs.Update adds
    ''' to the batch. For other accounts any existing JE row and its allocations are deleted.
    ''' </summary>
    Private Sub HandleJE(TransIDType As String, EntryItem As EntryDataType, ByRef ApplySQL As String)

        Dim rs As New MyRSClass
        Dim SQLStr As String

        If (EntryItem.AccountID = Acc_AR) Or (EntryItem.AccountID = Acc_AP) Then

            If ValidID(EntryItem.JEID) Then

                SQLStr = "Select * from JEs WHERE JEID = " & CStr(EntryItem.JEID)

                ' If JEID does not match a row, JEID is set to 0 so that the next block creates a
                ' new row.
                If rs.DoQuery(SQLStr, "JEs", "JEID", False, True, False) Then
                    rs.Edit()
                    rs("Amt") = rs.DT.Rows(0)("Amt")
                Else
                    EntryItem.JEID = 0
                End If

            End If

            If Not ValidID(EntryItem.JEID) Then
                ' A new row starts with Amt 0, so any nonzero amount triggers the reset below.
                If rs.DoQuery("JEs", "JEs", "JEID", False, True, False) Then
                    rs.AddNew()
                    rs("Amt") = 0
                End If
            End If

            rs("TransactionID") = TransIDType
            ' A changed amount clears the allocations and the Paid value. For example, a new row
            ' with Amount -250 compares 0 against Abs(-250) = 250, so DeleteJEPayAlloc is called
            ' with the JEID of 0 and Paid is set to 0. Amt is then stored as 250.
            If rs("Amt") <> Abs(EntryItem.Amount) Then
                DeleteJEPayAlloc(EntryItem.JEID, ApplySQL)
                rs("Paid") = 0
            End If
            rs("Amt") = Abs(EntryItem.Amount)
            rs.Update(False, ApplySQL)

        Else
            If ValidID(EntryItem.JEID) Then
                DeleteJEPayAlloc(EntryItem.JEID, ApplySQL)
                SQLStr = "DELETE FROM JEs WHERE JEID = " & CStr(EntryItem.JEID)
                AddToBatchSQL(SQLStr, ApplySQL, False, False)
            End If
        End If

        CleanupMyRS(rs)
    End Sub
    ''' <summary>
    ''' Batches the deletion of every JE row tied to one transaction ID, each preceded by deletion
    ''' of its allocations.
    ''' </summary>
    Private Sub DeleteJE(transid As Integer, ByRef ApplySQL As String)

        Dim dt As DataTable = MySQLGetDataTable("Select * from JEs WHERE TransactionID = " & transid, False)

        If DTHasResults(dt, False) Then
            For i = 0 To dt.Rows.Count - 1
                DeleteJEPayAlloc(CInt(dt.Rows(i).Item("JEID")), ApplySQL)
                AddToBatchSQL("DELETE FROM JEs WHERE JEID = " & dt.Rows(i).Item("JEID"), ApplySQL, False, False)
            Next
        End If

        CleanupDT(dt)

    End Sub
    ''' <summary>
    ''' Reverses a journal entry by finding every leg whose BaseID is the entry's main transaction.
    ''' IgnoreReconcile is passed through to ApplyTransaction. An eid that fails ValidID returns
    ''' True with nothing done.
    ''' </summary>
    Public Function TransactionEntryUndo(eid As Integer, Optional Del As Boolean = False, Optional IgnoreReconcile As Boolean = False) As Boolean

        Dim dt As DataTable = Nothing
        Dim ApplySQL As String = ""

        On Error GoTo ErrorHandler

        If Not ValidID(eid) Then
            Return True
        End If

        If Not MySQLQuickQuery("Select TransactionID from Entries WHERE EntryID = " & eid, dt, False) Then
            Err.Raise(144, "Automation Client", "Unable To find Entry " & eid)
        End If

        Dim MainTransID As Integer = CInt(dt.Rows(0).Item("TransactionID"))

        ' dt is released here because the next query reuses it.
        CleanupDT(dt)

        If MainTransID = -1 Then
            Err.Raise(557, "Automation Client", "Transaction has been archived.")
        End If

        If ValidID(MainTransID) Then

            If MySQLQuickQuery("Select * from Transactions WHERE BaseID = " & MainTransID, dt, False) Then

                For Each Row As DataRow In dt.Rows

                    If Not ApplyTransaction(Row, True, IgnoreReconcile, False, False, ApplySQL) Then
                        Err.Raise(147, "Automation Client", "Unable To undo transaction.")
                    End If

                    ' JE rows are removed only when the entry itself is deleted; otherwise they
                    ' are left in place.
                    If Del Then
                        DeleteJE(CInt(Row("TransactionID")), ApplySQL)
                    End If
                    AddToBatchSQL("DELETE FROM Transactions WHERE TransactionID = " & Row("TransactionID"), ApplySQL, False, False)
                Next

            End If

            CleanupDT(dt)

        End If

        If Del Then
            AddToBatchSQL("DELETE FROM Entries WHERE EntryID = " & eid, ApplySQL, False, False)
        Else
            AddToBatchSQL("UPDATE Entries Set TransactionID = 0 WHERE EntryID = " & eid, ApplySQL, False, False)
        End If

        ' Sweeps any remaining entry-type transactions linked to this EntryID.
        AddToBatchSQL("DELETE FROM Transactions WHERE TransType = " & CStr(TransactionType.TT_Entry) & " And TransLinkID = " & eid, ApplySQL, False, False)

        If ApplySQL <> "" Then
            If MySQLExecute(ApplySQL, False, "Undo Journal", False) = -1 Then Return False
        End If

        Return True

ErrorHandler:
        SetTransactionError(Err.Number, Err.Description)
        TransactionError("Entry", True)
        CleanupDT(dt)
        Return False

    End Function

    ''' <summary>
    ''' Posts a transfer as two legs: PaymentAmount on FromAccountID as the main leg and
    ''' -PaymentAmount on AccountID. For example, a 500 transfer gives +500 and -500. Record
    ''' supplies the reference text, and DepID holds the main leg's ID.
    ''' </summary>
    Public Function TransactionTransfer(pid As Integer) As Boolean

        Dim dt As DataTable = Nothing
        Dim ApplySQL As String = ""
        Dim DepID As Integer = 0

        TransStarting = True
        On Error GoTo ErrorHandler

        If Not MySQLQuickQuery("Select * from Payments WHERE PaymentID = " & pid, dt, False) Then

            Err.Raise(148, "Automation Client", "Unable To find Transfer " & pid)

        End If

        With dt.Rows(0)

            DepID = RecordTransaction(True, CInt(.Item("TransID1")), 0, CInt(.Item("PaymentDate")), TransactionType.TT_Transfer, CStr(.Item("Record")), CInt(.Item("FromAccountID")), CDec(.Item("PaymentAmount")), "", 0, CInt(.Item("PaymentID")), True, True, 0, 0, 0, False, ApplySQL)
            RecordTransaction(False, DepID, CInt(.Item("TransID2")), CInt(.Item("PaymentDate")), TransactionType.TT_Transfer, CStr(.Item("Record")), CInt(.Item("AccountID")), CDec(-.Item("PaymentAmount")), "", 0, CInt(.Item("PaymentID")), True, True, 0, 0, 0, False, ApplySQL)
            ' One UPDATE stores both links, so it must come after both legs are in the batch.
            AddToBatchSQL("UPDATE Payments Set TransID1 = @MainID, TransID2 = @SubID WHERE PaymentID = " & pid, ApplySQL, False, False)

        End With

        CleanupDT(dt)

        If ApplySQL <> "" Then
            If MySQLExecute(ApplySQL, False, "Transfer", False) = -1 Then Return False
        End If

        Return True

ErrorHandler:
        SetTransactionError(Err.Number, Err.Description)
        TransactionError("Transfer", False)
        CleanupDT(dt)
        Return False
    End Function
    ''' <summary>
    ''' Reverses a transfer. Unlike the deposit undo, a stored leg with no Transactions row raises
    ''' 153 and nothing is sent.
    ''' </summary>
    Public Function TransactionTransferUndo(pid As Integer, Optional Del As Boolean = False) As Boolean

        Dim dt As DataTable = Nothing
        Dim ApplySQL As String = ""
        Dim depid As Integer = 0

        On Error GoTo ErrorHandler

        If Not MySQLQuickQuery("Select * from Payments WHERE PaymentID = " & pid.ToString, dt, False) Then

            Err.Raise(151, "Automation Client", "Unable to find Transfer " & pid)

        End If

        With dt.Rows(0)

            If .Item("TransID1") = -1 Then
                Err.Raise(557, "Automation Client", "Transaction has been archived.")
            End If

            ' The linked DepositID is read before dt is released, for use after the batch.
            depid = CInt(.Item("DepositID"))

            For i = 1 To 2

                Dim TRID As Integer = CInt(.Item("TransID" & i))

                If ValidID(TRID) Then

                    Dim dt2 As DataTable = Nothing

                    If Not MySQLQuickQuery("Select * from Transactions WHERE TransactionID = " & TRID.ToString, dt2, False) Then
                        Err.Raise(153, "Automation Client", "Unable to find transaction for Transfer " & pid)
                    End If

                    If Not ApplyTransaction(dt2.Rows(0), True, False, False, False, ApplySQL) Then
                        Err.Raise(154, "Automation Client", "Unable to undo transaction.")
                    End If

                    CleanupDT(dt2)
                    AddToBatchSQL("DELETE FROM Transactions WHERE TransactionID = " & TRID.ToString, ApplySQL, False, False)

                End If

            Next

            If Del Then
                AddToBatchSQL("DELETE FROM Payments WHERE PaymentID = " & pid, ApplySQL, False, False)
            Else
                AddToBatchSQL("UPDATE Payments SET TransID1 = 0, TransID2 = 0 WHERE PaymentID = " & pid, ApplySQL, False, False)
            End If

            AddToBatchSQL("DELETE FROM Transactions WHERE TransType = " & CStr(TransactionType.TT_Transfer) & " And TransLinkID = " & pid, ApplySQL, False, False)

        End With

        CleanupDT(dt)

        If ApplySQL <> "" Then
            If MySQLExecute(ApplySQL, False, "Undo transfer", False) = -1 Then Return False
        End If

        ' DepositUpdate runs only after the undo batch succeeds, and its failure makes the whole
        ' call return False.
        If ValidID(depid) Then
            If Not DepositUpdate(depid) Then Return False
        End If

        Return True

ErrorHandler:
        SetTransactionError(Err.Number, Err.Description)
        TransactionError("Transfer", True)
        CleanupDT(dt)
        Return False
    End Function

    ''' <summary>
    ''' Posts a stock take as two legs: Variation on an inventory gain or loss account and
    ''' -Variation on Acc_IA. For example, a Variation of -30 books -30 to the loss account and +30
    ''' to Acc_IA.
    ''' </summary>
    Public Function TransactionStockTake(STID As Integer) As Boolean

        Dim dt As DataTable = Nothing
        Dim ApplySQL As String = ""

        TransStarting = True
        On Error GoTo ErrorHandler

        If Not MySQLQuickQuery("Select * from StockTakes WHERE StockTakeID = " & STID, dt, False) Then

            Err.Raise(155, "Automation Client", "Unable To find StockTake " & STID)

        End If

        With dt.Rows(0)

            Dim AdjAcc As Integer

            ' A positive Variation uses IAG, falling back to Acc_IAG when IAG is 0. A zero or
            ' negative Variation uses IAL, or Acc_IAL when IAL is 0.
            If .Item("Variation") > 0 Then
                AdjAcc = IAG
                If IAG = 0 Then AdjAcc = Acc_IAG
            Else
                AdjAcc = IAL
                If IAL = 0 Then AdjAcc = Acc_IAL
            End If

            Dim MainID As Integer = RecordTransaction(True, CInt(.Item("TransID1")), 0, CInt(.Item("EndDate")), TransactionType.TT_StockTake, "", AdjAcc, CDec(.Item("Variation")), "", 0, CInt(.Item("StockTakeID")), True, True, 0, 0, 0, False, ApplySQL)
            RecordTransaction(False, MainID, CInt(.Item("TransID2")), CInt(.Item("EndDate")), TransactionType.TT_StockTake, "", Acc_IA, CDec(-.Item("Variation")), "", 0, CInt(.Item("StockTakeID")), True, True, 0, 0, 0, False, ApplySQL)
            AddToBatchSQL("UPDATE StockTakes Set TransID1 = @MainID, TransID2 = @SubID WHERE StockTakeID = " & STID, ApplySQL, False, False)

        End With

        CleanupDT(dt)

        If ApplySQL <> "" Then
            If MySQLExecute(ApplySQL, False, "Stocktake", False) = -1 Then Return False
        End If

        Return True

ErrorHandler:
        SetTransactionError(Err.Number, Err.Description)
        TransactionError("Stocktake", False)
        CleanupDT(dt)
        Return False
    End Function

End Module
