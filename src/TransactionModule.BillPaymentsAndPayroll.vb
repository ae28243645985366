' Posts bill payments and payroll payments from the Payments table as ledger transactions, and
' reverses those postings. Each posting function reads the payment row, records one main
' transaction plus offsetting sub-lines with RecordTransaction, appends them to a shared SQL batch
' string, checks that the lines net to zero, then runs the batch once through MySQLExecute. The
' undo functions load the lines whose BaseID is the payment's TransID1, reverse each with
' ApplyTransaction, queue deletes, then clear or delete the payment and refresh allocations and
' any linked deposit. Raised errors jump to a handler that reports them through
' SetTransactionError and TransactionError.
Imports System.Net.Mail
Imports Syncfusion.Windows.Forms.Tools
Imports Stimulsoft.Report

Partial Module TransactionModule

#Region "Transaction Undo's"


#Region "Bill Payment"

    ''' <summary>
    ''' Returns True only when the whole batch runs; any raised error leaves the default False and
    ''' goes to the handler.
    ''' </summary>
    Public Function TransactionBillPayment(ByVal billid As Integer) As Boolean
        Dim dt, dt2 As DataTable
        dt = Nothing : dt2 = Nothing
        Dim sql As String
        sql = ""
        Dim amt As Decimal
        Dim tid, accid As Integer

        TransStarting = True

        On Error GoTo TransactionBillPayment_Error

        ' Every later step reads dt.Rows(0), so a missing payment must stop here rather than fall
        ' through.
        If Not MySQLQuickQuery("Select * from Payments WHERE PaymentID = " & billid, dt) Then Err.Raise(111, "Automation Client", "Unable to find Bill Payment " & billid)
        With dt.Rows(0)
            ' A payment linked to a deposit is posted against Glob.Acc_UF instead of its own
            ' AccountID.
            If ValidID(.Item("DepositID")) Then accid = Glob.Acc_UF Else accid = .Item("AccountID")
            ' POID values -1 and -2 mark super/tax payments, whose allocations name ledger
            ' accounts directly rather than purchase orders.
            If .Item("POID") = -1 Or .Item("POID") = -2 Then
                amt = .Item("PaymentAmount")
                ' The True first argument makes this the main line; its returned id becomes the
                ' parent for every sub-line below, and the payment total is posted positive
                ' against accid.
                tid = TransactionModule.RecordTransaction(True, .Item("TransID1"), 0, .Item("PaymentDate"), TransactionType.TT_BillPayment, .Item("Record"), accid, .Item("PaymentAmount"), "s", .Item("SupplierID"), .Item("PaymentID"), True, True, 0, 0, 0, False, sql)
                ' This update uses @MainID inside the same batch, so it must be appended after the
                ' main RecordTransaction call has added its SQL to sql.
                MySQLModule.AddToBatchSQL("UPDATE Payments SET TransID1 = @MainID, TransID2 = 0 WHERE PaymentID = " & billid, sql)
                If Not MySQLQuickQuery("Select * from PayAlloc WHERE PaymentID = " & billid, dt2) Then Err.Raise(113, "Automation Client", "Unable to find payment allocations.")
                For i = 0 To dt2.Rows.Count - 1
                    With dt2.Rows(i)
                        ' amt starts at the payment total and each allocation is subtracted; e.g.
                        ' a 1000 payment with allocations of 600 and 400 ends at 0 and passes the
                        ' check below.
                        amt -= .Item("Amount")
                        ' Each allocation is posted negative to its own account so that it offsets
                        ' the positive main line.
                        TransactionModule.RecordTransaction(False, tid, 0, dt.Rows(0).Item("PaymentDate"), TransactionType.TT_BillPayment, dt.Rows(0).Item("Record"), .Item("AccountID"), .Item("Amount") * -1, "s", dt.Rows(0).Item("SupplierID"), dt.Rows(0).Item("PaymentID"), True, True, 0, 0, 0, False, sql)
                    End With
                Next
                If amt <> 0 Then Err.Raise(115, "Automation Client", "Super/Tax Payment transaction does not balance: " & FormatCurrency(amt) & " in Super/Tax Payment " & billid)
            Else
                ' Resets the Alloc collection, which AddAlloc fills and GetTotalAlloc sums, before
                ' this payment's allocations are gathered.
                InitAlloc()
                If MySQLQuickQuery("Select POs.SupplierID,POs.POType,PayAlloc.PaymentID,PayAlloc.Amount from PayAlloc INNER JOIN POs ON PayAlloc.POID = POs.POID WHERE PayAlloc.PaymentID = " & billid, dt2) Then
                    For i = 0 To dt2.Rows.Count - 1
                        With dt2.Rows(i)
                            If .Item("PaymentID") = billid Then
                                amt = .Item("Amount")
                                ' Allocations to POs of type "C" are negated before they are
                                ' grouped by supplier, so they reduce that supplier's share.
                                If .Item("POType") = "C" Then amt *= -1
                                AddAlloc(.Item("SupplierID"), amt)
                            End If
                        End With
                    Next
                End If
                ' Whatever the PO allocations do not cover is credited to the payment's own
                ' supplier; e.g. a 500 payment whose allocations total 200 adds a 300 entry for
                ' SupplierID.
                amt = dt.Rows(0).Item("PaymentAmount") - GetTotalAlloc()
                AddAlloc(dt.Rows(0).Item("SupplierID"), amt)
                ' amt is reset to the payment total so that the loop below can subtract each Alloc
                ' entry for the balance check.
                amt = CDec(dt.Rows(0).Item("PaymentAmount"))
                tid = TransactionModule.RecordTransaction(True, .Item("TransID1"), 0, .Item("PaymentDate"), TransactionType.TT_BillPayment, .Item("Record"), accid, .Item("PaymentAmount"), "s", .Item("SupplierID"), .Item("PaymentID"), True, True, 0, 0, 0, False, sql)
                MySQLModule.AddToBatchSQL("UPDATE Payments SET TransID1 = @MainID, TransID2 = 0 WHERE PaymentID = " & billid, sql)
                For Each a In Alloc
                    amt -= a.amt
                    ' Each supplier entry is posted negative to Glob.Acc_AP, with the supplier's
                    ' id as the link, offsetting the main line.
                    TransactionModule.RecordTransaction(False, tid, 0, .Item("PaymentDate"), TransactionType.TT_BillPayment, .Item("Record"), Glob.Acc_AP, a.amt * -1, "S", a.id, .Item("PaymentID"), True, True, 0, 0, 0, False, sql)
                Next
                If amt <> 0 Then Err.Raise(118, "Automation Client", "Bill Payment transaction does not balance: " & FormatCurrency(amt) & " in Bill Payment " & billid)
            End If
        End With

        ' MySQLExecute returning -1 is treated as failure; nothing is written until this single
        ' call, so an earlier raised error leaves the database untouched.
        If sql <> "" Then If MySQLModule.MySQLExecute(sql, , "Bill " & billid) = -1 Then TransactionBillPayment = False : GoTo Tidy

        TransactionBillPayment = True

Tidy:
        ' Both the success and the failure paths pass through Tidy, so the tables are released
        ' either way.
        MySQLModule.CleanupDT(dt)
        MySQLModule.CleanupDT(dt2)
        Exit Function

TransactionBillPayment_Error:
        SetTransactionError(Err.Number, Err.Description) : TransactionError("Bill Payment", False)
        GoTo Tidy
    End Function


    ''' <summary>
    ''' IgnoreReconcile is passed to ApplyTransaction and also stops the linked deposit from being
    ''' read, so no deposit refresh follows.
    ''' </summary>
    Public Function TransactionBillPaymentUndo(ByVal billid As Integer, Optional ByVal Del As Boolean = False, Optional ByVal IgnoreReconcile As Boolean = False, Optional ByVal ReconcileID As Integer = 0) As Boolean
        Dim sql As String
        Dim poid, depid As Integer
        Dim dt, dt2 As DataTable
        dt = Nothing : dt2 = Nothing
        sql = ""
        On Error GoTo TransactionBillPaymentUndo_Error

        If Not MySQLQuickQuery("Select * from Payments WHERE PaymentID = " & billid.ToString, dt) Then Err.Raise(119, "Automation Client", "Unable to find Bill Payment " & billid)
        With dt.Rows(0)
            ' A TransID1 of -1 marks an archived payment, which cannot be reversed.
            If .Item("TransID1") = -1 Then Err.Raise(557, "Automation Client", "Transaction has been archived.")
            If Not IgnoreReconcile Then depid = .Item("DepositID")
            poid = .Item("POID")
            If ValidID(.Item("TransID1")) Then
                ' All lines posted for the payment share the main line's id as BaseID, so this
                ' query returns the main line and its sub-lines together.
                If MySQLQuickQuery("Select * from Transactions WHERE BaseID = " & .Item("TransID1"), dt2) Then
                    For i = 0 To dt2.Rows.Count - 1
                        With dt2.Rows(i)
                            If ValidID(.Item("ReconcileID")) And IgnoreReconcile Then ReconcileID = .Item("ReconcileID")
                            ' Each line is reversed through ApplyTransaction before its delete is
                            ' queued, and both go into the same batch.
                            If Not ApplyTransaction(dt2.Rows(i), True, IgnoreReconcile, , , sql) Then Err.Raise(122, "Automation Client", "Unable to undo transaction.")
                            MySQLModule.AddToBatchSQL("DELETE FROM Transactions WHERE TransactionID  = " & .Item("TransactionID"), sql)
                        End With
                    Next
                End If
            End If
        End With

        ' Del removes the payment itself; otherwise the payment stays and its transaction links
        ' are reset to 0 so it can be posted again.
        If Del Then
            MySQLModule.AddToBatchSQL("DELETE FROM Payments WHERE PaymentID = " & billid, sql)
        Else
            MySQLModule.AddToBatchSQL("UPDATE Payments SET TransID1 = 0, TransID2 = 0 WHERE PaymentID = " & billid, sql)
        End If

        ' Also removes any bill payment lines linked to this payment by TransLinkID, whether or
        ' not their BaseID matched TransID1.
        MySQLModule.AddToBatchSQL("DELETE FROM Transactions WHERE TransType = " & TransactionModule.TransactionType.TT_BillPayment & " AND TransLinkID = " & billid, sql)

        MySQLModule.CleanupDT(dt)
        MySQLModule.CleanupDT(dt2)

        If sql <> "" Then If MySQLModule.MySQLExecute(sql, , "Undo Bill " & billid) = -1 Then TransactionBillPaymentUndo = False : GoTo Tidy

        ' Allocations are removed only after the batch succeeds; super/tax payments drop their
        ' PayAlloc rows directly, while any other payment goes through BillPaymentAllocDeletion,
        ' whose failure returns False.
        If poid = -1 Or poid = -2 Then SuperTaxPaymentAllocDeletion(billid) Else If Not BillPaymentAllocDeletion(billid) Then TransactionBillPaymentUndo = False : GoTo Tidy
        ' depid stays 0 when IgnoreReconcile is set, so the deposit is refreshed only on a normal
        ' undo.
        If ValidID(depid) Then If Not DepositUpdate(depid) Then TransactionBillPaymentUndo = False : GoTo Tidy

        TransactionBillPaymentUndo = True

Tidy:
        Exit Function

TransactionBillPaymentUndo_Error:
        SetTransactionError(Err.Number, Err.Description) : TransactionError("Bill Payment", True)
        MySQLModule.CleanupDT(dt)
        MySQLModule.CleanupDT(dt2)
        GoTo Tidy
    End Function

    ''' <summary>
    ''' Does nothing when billid is not a valid id; otherwise it deletes every allocation row for
    ''' that payment.
    ''' </summary>
    Public Sub SuperTaxPaymentAllocDeletion(billid As Integer)
        If Not ValidID(billid) Then Exit Sub
        MySQLModule.MySQLExecute("DELETE FROM PayAlloc WHERE PaymentID = " & billid)
    End Sub

#End Region


#Region "Payroll"

    ''' <summary>
    ''' Returns True only after the batch runs; the balance rule is net pay minus gross plus
    ''' deductions equals zero.
    ''' </summary>
    Public Function TransactionPayroll(payid As Integer) As Boolean
        Dim sql As String
        Dim dt, dt2, dt3 As DataTable
        dt = Nothing : dt2 = Nothing : dt3 = Nothing
        sql = ""
        Dim transid, accid, waacc, suacc As Integer
        Dim amt As Decimal

        TransStarting = True

        On Error GoTo TransactionPayroll_Error

        If Not MySQLQuickQuery("Select * from Payments WHERE PaymentID = " & payid, dt2) Then Err.Raise(123, "Automation Client", "Unable to find Payroll " & payid)
        With dt2.Rows(0)
            ' waacc and suacc stay 0 when the employee has no row; only the wages account has a
            ' fallback below.
            If MySQLQuickQuery("Select SuperAccountID,WagesAccountID from Employees WHERE EmployeeID = " & .Item("EmployeeID"), dt) Then
                waacc = dt.Rows(0).Item("WagesAccountID")
                suacc = dt.Rows(0).Item("SuperAccountID")
            End If
            If Not ValidID(waacc) Then waacc = Glob.Acc_Wages
            If ValidID(.Item("DepositID")) Then accid = Glob.Acc_UF Else accid = .Item("AccountID")
            ' The net payment is posted positive against the bank account, or against Glob.Acc_UF
            ' when a deposit is linked, and its id becomes the parent of every payroll line.
            transid = TransactionModule.RecordTransaction(True, .Item("TransID1"), 0, .Item("PaymentDate"), TransactionType.TT_Payroll, .Item("Record"), accid, .Item("PaymentAmount"), "", 0, .Item("PaymentID"), True, True, 0, 0, 0, False, sql)
            MySQLModule.AddToBatchSQL("UPDATE Payments SET TransID1 = @MainID WHERE PaymentID = " & payid, sql)
            amt += .Item("PaymentAmount")
            ' Gross wages are posted negative to the wages account, and the following update
            ' stores the line's id through @SubID in the same batch.
            TransactionModule.RecordTransaction(False, transid, .Item("TransID2"), .Item("PaymentDate"), TransactionType.TT_Payroll, .Item("Record"), waacc, .Item("Gross") * -1, "", 0, .Item("PaymentID"), True, True, 0, 0, 0, False, sql)
            MySQLModule.AddToBatchSQL("UPDATE Payments SET TransID2 = @SubID WHERE PaymentID = " & payid, sql)
            amt -= .Item("Gross")
        End With

        ' Only items whose pay type is marked as a deduction are posted; each one is posted
        ' positive to its own account.
        If MySQLQuickQuery("Select * from PayrollItems INNER JOIN PayTypes ON PayrollItems.PayTypeID = PayTypes.PayTypeID WHERE Deduction = True AND PaymentID = " & payid, dt3) Then
            For i = 0 To dt3.Rows.Count - 1
                With dt3.Rows(i)
                    TransactionModule.RecordTransaction(False, transid, 0, dt2.Rows(0).Item("PaymentDate"), TransactionType.TT_Payroll, dt2.Rows(0).Item("Record"), .Item("AccountID"), .Item("Total"), "", 0, dt2.Rows(0).Item("PaymentID"), True, True, 0, 0, 0, False, sql)
                    amt += .Item("Total")
                    ' A super deduction also gets an equal negative line to the employee's super
                    ' account, so it nets to zero; e.g. gross 1000, tax deduction 200, net 800
                    ' gives 800 - 1000 + 200 = 0, and a 95 super item adds +95 and -95.
                    If .Item("PayTypeID") = Glob.PR_Super Then TransactionModule.RecordTransaction(False, transid, 0, dt2.Rows(0).Item("PaymentDate"), TransactionType.TT_Payroll, dt2.Rows(0).Item("Record"), suacc, .Item("Total") * -1, "", 0, dt2.Rows(0).Item("PaymentID"), True, True, 0, 0, 0, False, sql) : amt -= .Item("Total")
                End With
            Next
        End If
        If amt <> 0 Then Err.Raise(128, "Automation Client", "Payroll transaction does not balance: " & FormatCurrency(amt))

        ' The arithmetic binds tighter than &, so each leave balance grows by accrued minus paid
        ' for this payment; e.g. SickAcc 2 and SickPaid 0.5 add 1.5 to SickDays.
        MySQLModule.AddToBatchSQL("UPDATE Employees SET SickDays = SickDays + " & dt2.Rows(0).Item("SickAcc") - dt2.Rows(0).Item("SickPaid") & ", HolDays = HolDays + " & dt2.Rows(0).Item("HolAcc") - dt2.Rows(0).Item("HolPaid") & ", RDODays = RDODays + " & dt2.Rows(0).Item("RDOAcc") - dt2.Rows(0).Item("RDOPaid") & ", LSLDays = LSLDays + " & dt2.Rows(0).Item("LSLAcc") - dt2.Rows(0).Item("LSLPaid") & " WHERE EmployeeID = " & dt2.Rows(0).Item("EmployeeID"), sql)

        MySQLModule.CleanupDT(dt)
        MySQLModule.CleanupDT(dt2)
        MySQLModule.CleanupDT(dt3)

        ' On a failed batch the function returns its default False without reaching the handler.
        If sql <> "" Then If MySQLModule.MySQLExecute(sql, , "Payroll") = -1 Then Exit Function

        TransactionPayroll = True

Tidy:
        Exit Function

TransactionPayroll_Error:
        SetTransactionError(Err.Number, Err.Description) : TransactionError("Payroll", False)
        MySQLModule.CleanupDT(dt)
        MySQLModule.CleanupDT(dt2)
        MySQLModule.CleanupDT(dt3)
        GoTo Tidy
    End Function

    ''' <summary>
    ''' Reverses a payroll posting in the same way as the bill undo, and also reverses the leave
    ''' balances and removes the payroll items.
    ''' </summary>
    Public Function TransactionPayrollUndo(payid As Integer, Optional Del As Boolean = False) As Boolean
        Dim sql As String
        Dim dt, dt2 As DataTable
        dt = Nothing : dt2 = Nothing
        sql = ""
        Dim depid As Integer

        On Error GoTo TransactionPayrollUndo_Error

        ' An invalid id counts as success because nothing can have been posted for it.
        If Not ValidID(payid) Then TransactionPayrollUndo = True : Exit Function
        If Not MySQLQuickQuery("Select * from Payments WHERE PaymentID = " & payid, dt) Then Err.Raise(129, "Automation Client", "Unable to find Payroll " & payid)
        With dt.Rows(0)
            If .Item("TransID1") = -1 Then Err.Raise(557, "Automation Client", "Transaction has been archived.")
            depid = .Item("DepositID")
            If ValidID(.Item("TransID1")) Then
                If MySQLQuickQuery("Select * from Transactions WHERE BaseID = " & .Item("TransID1"), dt2) Then
                    For i = 0 To dt2.Rows.Count - 1
                        If Not ApplyTransaction(dt2.Rows(i), True, False, , , sql) Then Err.Raise(132, "Automation Client", "Unable to undo transaction.")
                        MySQLModule.AddToBatchSQL("DELETE FROM Transactions WHERE TransactionID = " & dt2.Rows(i).Item("TransactionID"), sql)
                    Next
                End If
            End If

            ' Subtracts the same accrued minus paid amounts that posting added, so the leave
            ' balances return to their earlier values.
            MySQLModule.AddToBatchSQL("UPDATE Employees SET SickDays = SickDays - " & .Item("SickAcc") - .Item("SickPaid") & ", HolDays = HolDays - " & .Item("HolAcc") - .Item("HolPaid") & ", RDODays = RDODays - " & .Item("RDOAcc") - .Item("RDOPaid") & ", LSLDays = LSLDays - " & .Item("LSLAcc") - .Item("LSLPaid") & " WHERE EmployeeID = " & .Item("EmployeeID"), sql)

            If Del Then
                MySQLModule.AddToBatchSQL("DELETE FROM Payments WHERE PaymentID = " & payid, sql)
            Else
                ' All four transaction links are reset, so a later TransactionPayroll call can
                ' post this payment again.
                MySQLModule.AddToBatchSQL("UPDATE Payments SET TransID1 = 0, TransID2 = 0, TransID3 = 0, TransID4 = 0 WHERE PaymentID = " & payid, sql)
            End If

            ' The payroll items are removed even when the payment itself is kept.
            MySQLModule.AddToBatchSQL("DELETE FROM PayrollItems WHERE PaymentID = " & payid, sql)

        End With

        MySQLModule.AddToBatchSQL("DELETE FROM Transactions WHERE TransType = " & TransactionModule.TransactionType.TT_Payroll & " AND TransLinkID = " & payid, sql)

        MySQLModule.CleanupDT(dt)
        MySQLModule.CleanupDT(dt2)

        If sql <> "" Then If MySQLModule.MySQLExecute(sql, , "Undo payroll") = -1 Then TransactionPayrollUndo = False : GoTo Tidy
        ' The linked deposit is refreshed only after the batch has run, so it sees the reversed
        ' lines.
        If ValidID(depid) Then If Not DepositUpdate(depid) Then TransactionPayrollUndo = False : GoTo Tidy

        TransactionPayrollUndo = True

Tidy:
        Exit Function

TransactionPayrollUndo_Error:
        ' The True flag marks this as an undo failure when it is reported.
        SetTransactionError(Err.Number, Err.Description) : TransactionError("Payroll", True)
        MySQLModule.CleanupDT(dt)
        MySQLModule.CleanupDT(dt2)
        GoTo Tidy
    End Function

#End Region

#End Region

End Module
