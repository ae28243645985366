Imports Automation.Glob
Imports TenTec.Windows.iGridLib

''' <summary>
''' A payment received from a client. The Payments row is loaded and saved through DoForm and
''' UpdateForm (PM_Receipts); the grid allocates it to the client's open invoices and journal
''' entries (PayAlloc), and TransactionReceipt posts it. Opened through DoReceipt.
''' </summary>
Public Class PaymentForm
    Inherits MyBaseFormClass

    ' AllocGrid columns. Money columns are signed: credits (credit memos and journal credits)
    ' are negative, so they add to what the payment can pay.
    Private Const IDCol As Integer = 0
    Private Const KindCol As Integer = 1
    Private Const DateCol As Integer = 2
    Private Const RefCol As Integer = 3
    Private Const TypeCol As Integer = 4
    Private Const TotalCol As Integer = 5
    Private Const PaidCol As Integer = 6
    Private Const BalanceCol As Integer = 7
    Private Const PayCol As Integer = 8
    Private Const TickCol As Integer = 9
    Private Const WorthCol As Integer = 10

    ' Media type 3 is a credit card, as on ClientPPForm.
    Private Const CreditCardMedia As Integer = 3

    Private Sub PaymentForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CalendarActivate(Me)
    End Sub

    Public Overrides Sub PrepMe()
        FormReady = False

        LoadSubs(Media, "MediaTypes", "MediaTypeID", "MediaType", 0, False, "Receipt = True", False, False, "", "", "")
        LoadCardTypes(CCType)

        ' A new receipt goes to Undeposited Funds, dated today.
        If Not ValidID(PaymentID.Text) Then
            If Not ValidID(AccountID.Text) Then
                AccountID.Text = Acc_UF.ToString
                FullAccount.Text = GetAccount(Acc_UF, False)
            End If
            Media.SelectedIndex = -1
        End If
        If PaymentDate.Text = "" Then PaymentDate.Text = Date.Now.ToString("dd/MM/yy")
        If GetCurrency(PaymentAmount.Text) = 0 Then PaymentAmount.Text = ""
        FindComboNumberValue(Media, GetInteger(MediaTypeID.Text))
        FindComboNumberValue(CCType, GetInteger(CCT.Text))
        ShowCard()

        SetupGridFromArray(AllocGrid, "_ID", "_Kind", "Date", "Inv#", "Type", "Total", "Paid", "Balance", "Payment", "^Pay", "_Worth")
        For c As Integer = TotalCol To PayCol
            GridColumnCurrency(AllocGrid, c)
        Next
        For c As Integer = 0 To AllocGrid.Cols.Count - 1
            AllocGrid.Cols(c).CellStyle.ReadOnly = If(c = PayCol Or c = TickCol, iGBool.False, iGBool.True)
        Next

        LoadAllocations()
        CalcAlloc()

        PrintBut.Enabled = ValidID(PaymentID.Text)
        FormReady = True
    End Sub

    ''' <summary>
    ''' Lists the client's invoices and journal entries that are still owing, together with any
    ''' this payment is already allocated to, and the job it was taken for (still open while the
    ''' close window takes it). Balance is what is owing apart from this payment.
    ''' </summary>
    Private Sub LoadAllocations()
        Dim DT As DataTable = Nothing
        Dim cid As Integer = GetInteger(ClientID.Text)
        Dim pid As Integer = GetInteger(PaymentID.Text)

        AllocGrid.BeginUpdate()
        AllocGrid.Rows.Count = 0

        If MySQLParamQuery("SELECT Jobs.JobID,JobType,ClosedDate,JobTotalInc,Paid,PA.Amount AS `ThisAmt` FROM Jobs" &
                           " LEFT JOIN (SELECT JobID,Sum(Amount) AS `Amount` FROM PayAlloc WHERE PaymentID = @p1 AND PaymentID > 0 AND JobID > 0 GROUP BY JobID) PA ON PA.JobID = Jobs.JobID" &
                           " WHERE (Jobs.ClientID = @p0 AND Jobs.ClientID > 0 AND JobType <> 'Estimate' AND JobType <> 'Booking' AND JobType <> 'Rebuild'" &
                           " AND (ClosedDate <> 0 OR Jobs.JobID = @p2) AND Jobs.TransactionID <> -1 AND Paid <> JobTotalInc) OR PA.Amount IS NOT NULL" &
                           " ORDER BY ClosedDate, Jobs.JobID", DT, cid, pid, GetInteger(JobID.Text)) Then
            For Each Row As DataRow In DT.Rows
                Dim Sign As Integer = If(Row("JobType") & "" = "Credit", -1, 1)
                Dim ThisAmt As Decimal = GetDecimal(Row("ThisAmt"))
                AddRow(GetInteger(Row("JobID")), "J", GetInteger(Row("ClosedDate")), GetInteger(Row("JobID")).ToString, Row("JobType") & "",
                       Sign, GetDecimal(Row("JobTotalInc")), GetDecimal(Row("Paid")) - ThisAmt, ThisAmt)
            Next
        End If
        CleanupDT(DT)

        If MySQLParamQuery("SELECT JEs.JEID,TransDate,TransRef,TransAmount,Amt,JEs.Paid,PA.Amount AS `ThisAmt`" &
                           " FROM (JEs INNER JOIN Transactions ON JEs.TransactionID = Transactions.TransactionID)" &
                           " LEFT JOIN (SELECT JEID,Sum(Amount) AS `Amount` FROM PayAlloc WHERE PaymentID = @p1 AND PaymentID > 0 AND JEID > 0 GROUP BY JEID) PA ON PA.JEID = JEs.JEID" &
                           " WHERE (OtherType = 'C' AND OtherID = @p0 AND OtherID > 0 AND JEs.Paid <> Amt) OR PA.Amount IS NOT NULL" &
                           " ORDER BY TransDate, JEs.JEID", DT, cid, pid) Then
            For Each Row As DataRow In DT.Rows
                ' A debit to receivables is owed by the client; a credit is owed to the client.
                Dim Sign As Integer = If(GetDecimal(Row("TransAmount")) > 0, -1, 1)
                Dim ThisAmt As Decimal = GetDecimal(Row("ThisAmt"))
                AddRow(GetInteger(Row("JEID")), "E", GetInteger(Row("TransDate")), "Journal " & Row("TransRef"), "Journal",
                       Sign, GetDecimal(Row("Amt")), GetDecimal(Row("Paid")) - ThisAmt, ThisAmt)
            Next
        End If
        CleanupDT(DT)

        AllocGrid.EndUpdate()
    End Sub

    Private Sub AddRow(id As Integer, Kind As String, TheDate As Integer, Ref As String, TheType As String, Sign As Integer,
                       Total As Decimal, PaidByOthers As Decimal, ThisAmt As Decimal)
        Dim r As Integer = AllocGrid.Rows.Add().Index
        AllocGrid.Cells(r, IDCol).Value = id
        AllocGrid.Cells(r, KindCol).Value = Kind
        AllocGrid.Cells(r, DateCol).Value = GetDateStringFromMyDate(TheDate)
        AllocGrid.Cells(r, RefCol).Value = Ref
        AllocGrid.Cells(r, TypeCol).Value = TheType
        AllocGrid.Cells(r, TotalCol).Value = Sign * Total
        AllocGrid.Cells(r, PaidCol).Value = Sign * PaidByOthers
        AllocGrid.Cells(r, BalanceCol).Value = Sign * (Total - PaidByOthers)
        AllocGrid.Cells(r, PayCol).Value = Sign * ThisAmt
        AllocGrid.Cells(r, TickCol).Value = ThisAmt <> 0
        ' The unsigned total, which the cash-basis copy of an invoice is worked out against.
        AllocGrid.Cells(r, WorthCol).Value = Total
    End Sub

    Private Function Allocated() As Decimal
        Dim Total As Decimal = 0
        For r As Integer = 0 To AllocGrid.Rows.Count - 1
            Total += GetDecimal(AllocGrid.Cells(r, PayCol).Value)
        Next
        Return Total
    End Function

    ''' <summary>
    ''' What is left of the payment, less any card surcharge, once its allocations are taken off.
    ''' This is what Payments.Remainder holds.
    ''' </summary>
    Private Function Unallocated() As Decimal
        Return GetCurrency(PaymentAmount.Text) - GetCurrency(PaymentSurcharge.Text) - Allocated()
    End Function

    Private Sub CalcAlloc()
        AllocatedLabel.Text = FormatCurrency(Allocated())
        RemainderLabel.Text = FormatCurrency(Unallocated())
    End Sub

    Private Sub SetPayment(r As Integer, Amt As Decimal)
        AllocGrid.Cells(r, PayCol).Value = Amt
        AllocGrid.Cells(r, TickCol).Value = Amt <> 0
        HaveGridChanges = True
    End Sub

    ''' <summary>
    ''' Allocates what is unallocated of the payment: first to the job it was taken for, then to
    ''' the oldest invoices and debits still owing. Credits are left for the user to apply.
    ''' </summary>
    Public Sub ApplyAutoApply()
        Dim Order As New List(Of Integer)
        For r As Integer = 0 To AllocGrid.Rows.Count - 1
            If AllocGrid.Cells(r, KindCol).Value & "" = "J" AndAlso ValidID(JobID.Text) AndAlso GetInteger(AllocGrid.Cells(r, IDCol).Value) = GetInteger(JobID.Text) Then Order.Insert(0, r) Else Order.Add(r)
        Next
        For Each r As Integer In Order
            Dim Available As Decimal = Unallocated()
            If Available <= 0 Then Exit For
            Dim Owing As Decimal = GetDecimal(AllocGrid.Cells(r, BalanceCol).Value) - GetDecimal(AllocGrid.Cells(r, PayCol).Value)
            If Owing > 0 Then SetPayment(r, GetDecimal(AllocGrid.Cells(r, PayCol).Value) + Math.Min(Owing, Available))
        Next
        CalcAlloc()
    End Sub

    Private Sub AllocGrid_AfterCommitEdit(sender As Object, e As iGAfterCommitEditEventArgs) Handles AllocGrid.AfterCommitEdit
        If Not FormReady Then Exit Sub
        Dim r As Integer = e.RowIndex
        Dim Balance As Decimal = GetDecimal(AllocGrid.Cells(r, BalanceCol).Value)

        Select Case e.ColIndex
            Case TickCol
                If Not GetBoolean(AllocGrid.Cells(r, TickCol).Value) Then
                    SetPayment(r, 0)
                ElseIf Balance < 0 Then
                    ' A credit is applied in full.
                    SetPayment(r, Balance)
                Else
                    SetPayment(r, 0)
                    SetPayment(r, Math.Max(0, Math.Min(Balance, Unallocated())))
                End If
            Case PayCol
                ' The amount takes the sign of the line and is no more than its balance.
                Dim Amt As Decimal = MyRound(Math.Abs(GetCurrency(AllocGrid.Cells(r, PayCol).Value)))
                Amt = Math.Min(Amt, Math.Abs(Balance))
                SetPayment(r, If(Balance < 0, -Amt, Amt))
        End Select
        CalcAlloc()
    End Sub

    Private Sub ShowCard()
        Dim IsCard As Boolean = GetInteger(MediaTypeID.Text) = CreditCardMedia
        SurchargeLabel.Visible = IsCard
        CCType.Visible = IsCard
        Label6.Visible = IsCard
        PaymentSurcharge.Visible = IsCard
        If Not IsCard Then
            CCType.SelectedIndex = -1
            CCT.Text = "0"
            PaymentSurcharge.Text = ""
        End If
    End Sub

    Private Sub Media_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Media.SelectedIndexChanged
        If Not FormReady Then Exit Sub
        If Media.SelectedIndex >= 0 Then MediaTypeID.Text = Media.Items(Media.SelectedIndex).IntValue.ToString
        ' A media type with a default deposit account (MediaTypes.DAccID2) deposits to it.
        If Media.SelectedIndex >= 0 AndAlso ValidID(DAccID2(GetInteger(MediaTypeID.Text))) Then MyEvent("Account", DAccID2(GetInteger(MediaTypeID.Text)))
        ShowCard()
        CalcAlloc()
    End Sub

    Private Sub CCType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles CCType.SelectedIndexChanged
        If Not FormReady Then Exit Sub
        If CCType.SelectedIndex >= 0 Then CCT.Text = CCType.Items(CCType.SelectedIndex).IntValue.ToString
    End Sub

    Private Sub PaymentAmount_LostFocus(sender As Object, e As EventArgs) Handles PaymentAmount.LostFocus
        MakeLikeMoney(PaymentAmount)
        CalcAlloc()
    End Sub

    Private Sub PaymentSurcharge_LostFocus(sender As Object, e As EventArgs) Handles PaymentSurcharge.LostFocus
        MakeLikeMoney(PaymentSurcharge)
        CalcAlloc()
    End Sub

    Public Overrides Sub MyEvent(what As String, id As Object)
        Select Case what
            Case "Client"
                ClientID.Text = GetInteger(id).ToString
                DoSpecials(Me)
                LoadAllocations()
                HaveGridChanges = True
                CalcAlloc()
            Case "Account"
                Dim aid As Integer = GetInteger(id)
                AccountID.Text = aid.ToString
                FullAccount.Text = GetAccount(aid, False)
        End Select
    End Sub

    Private Sub ChooseClientBut_Click(sender As Object, e As EventArgs) Handles ChooseClientBut.Click
        DoPicklist(PickMode.PM_Clients, False, "", FormID, GetInteger(ClientID.Text))
    End Sub

    Private Sub ChooseAccountBut_Click(sender As Object, e As EventArgs) Handles ChooseAccountBut.Click
        DoPicklist(PickMode.PM_Accounts, False, "", FormID, GetInteger(AccountID.Text))
    End Sub

    Private Sub ChangeDateBut_Click(sender As Object, e As EventArgs) Handles ChangeDateBut.Click
        CalendarSelector(Me, PaymentDate)
    End Sub

    Private Sub AutoApplyBut_Click(sender As Object, e As EventArgs) Handles AutoApplyBut.Click
        ApplyAutoApply()
    End Sub

    Private Sub ClearBut_Click(sender As Object, e As EventArgs) Handles ClearBut.Click
        For r As Integer = 0 To AllocGrid.Rows.Count - 1
            SetPayment(r, 0)
        Next
        CalcAlloc()
    End Sub

    Private Sub PrintBut_Click(sender As Object, e As EventArgs) Handles PrintBut.Click
        If ValidID(PaymentID.Text) Then DoReceiptReport(GetInteger(PaymentID.Text))
    End Sub

    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        Me.Close()
    End Sub

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        If FinaliseReceipt(False) Then FinishForm(Me, "Receipt Update", GetInteger(PaymentID.Text))
    End Sub

    ''' <summary>
    ''' Saves and posts the receipt without messages, then closes the form (the integrity check's
    ''' way of re-posting a receipt).
    ''' </summary>
    Public Sub FinishMe()
        FinaliseReceipt(True)
        FinishForm(Me, "Receipt Update", GetInteger(PaymentID.Text))
    End Sub

    ''' <summary>
    ''' In one database transaction: undo the receipt's postings and allocations, save the Payments
    ''' row, write the allocations (PayAlloc and the Paid totals), post the receipt, make the
    ''' cash-basis copies of the invoices it pays, and bring a deposit it belongs to up to date.
    ''' </summary>
    Private Function FinaliseReceipt(quiet As Boolean) As Boolean
        AllocGrid.CommitEditCurCell()
        MakeLikeMoney(PaymentAmount)
        MakeLikeMoney(PaymentSurcharge)

        If Not ValidID(ClientID.Text) Then
            If Not quiet Then MyMsgBox("You must select a client for this payment.")
            Return False
        End If
        If Not ValidID(AccountID.Text) Then
            If Not quiet Then MyMsgBox("You must select an account for this payment.")
            Return False
        End If
        ' A receipt of $0 whose ticked items net to zero applies a credit: media type -1, listed as
        ' "Applied credit", with no media type asked.
        Dim AppliedCredit As Boolean = GetCurrency(PaymentAmount.Text) = 0 AndAlso Allocated() = 0 AndAlso Enumerable.Range(0, AllocGrid.Rows.Count).Any(Function(r) GetDecimal(AllocGrid.Cells(r, PayCol).Value) <> 0)
        If Not ValidID(MediaTypeID.Text) And Not AppliedCredit Then
            If Not quiet Then MyMsgBox("You must select a media type for this payment.")
            Return False
        End If
        If GetInteger(MediaTypeID.Text) = CreditCardMedia And Not ValidID(CCT.Text) Then
            If Not quiet Then MyMsgBox("Please select a credit card type.")
            Return False
        End If
        If GetMyDateFromString(PaymentDate.Text) = 0 Then
            If Not quiet Then MyMsgBox("You must enter a valid date for this payment.")
            Return False
        End If
        If GetCurrency(PaymentAmount.Text) = 0 And Not AppliedCredit Then
            If Not quiet Then MyMsgBox("You must enter the amount of this payment.")
            Return False
        End If
        ' A new receipt taken for a job (the close window's Make payment) is allocated to it.
        If Not ValidID(PaymentID.Text) AndAlso ValidID(JobID.Text) AndAlso Allocated() = 0 Then ApplyAutoApply()
        If Unallocated() < 0 Then
            If Not quiet Then MyMsgBox("More has been allocated than this payment covers.")
            Return False
        End If
        If AppliedCredit Then MediaTypeID.Text = "-1"

        ' Remove from a deposit, if there is one (as PayrollForm does).
        Dim DepID As Integer = 0
        If ValidID(DepositID.Text) Then
            If HaveChanges("AccountID") Then
                If Not quiet Then
                    If Not YesNo("This payment is part of a deposit. Altering this payment will remove it from the deposit record." & vbNewLine & vbNewLine & "Do you wish to continue?", "Remove from deposit?") Then Return False
                End If
                DepID = GetInteger(DepositID.Text)
                DepositID.Text = "0"
            Else
                If Not quiet Then
                    If Not YesNo("This payment is part of a deposit. Altering this payment will change the deposit record." & vbNewLine & vbNewLine & "Do you wish to continue?", "Alter deposit?") Then Return False
                End If
                DepID = GetInteger(DepositID.Text)
            End If
        End If

        Remainder.Text = Unallocated().ToString

        Dim SavePayID As Integer = GetInteger(PaymentID.Text)
        If Not MyBeginTransaction("Receipt") Then Return False

        Dim ok As Boolean = True
        If ValidID(SavePayID) Then ok = TransactionReceiptUndo(SavePayID)
        If ok Then ok = UpdateForm(Me)

        Dim pid As Integer = GetInteger(PaymentID.Text)
        If ok Then ok = SaveAllocations(pid)
        If ok Then ok = TransactionReceipt(pid)
        If ok Then
            For r As Integer = 0 To AllocGrid.Rows.Count - 1
                Dim Amt As Decimal = Math.Abs(GetDecimal(AllocGrid.Cells(r, PayCol).Value))
                Dim Worth As Decimal = GetDecimal(AllocGrid.Cells(r, WorthCol).Value)
                If Amt <> 0 And Worth <> 0 And AllocGrid.Cells(r, KindCol).Value & "" = "J" Then
                    ok = MimicTransaction("Job", GetInteger(AllocGrid.Cells(r, IDCol).Value), pid, GetMyDateFromString(PaymentDate.Text), GetDouble(Amt / Worth))
                    If Not ok Then Exit For
                End If
            Next
        End If
        If ok And ValidID(DepID) Then ok = DepositUpdate(DepID)

        If ok Then
            MyCommit("Receipt")
            PickListIsOld(PickMode.PM_Accounts)
            PickListIsOld(PickMode.PM_Clients)
            PrintBut.Enabled = True
            SaveOriginalValues()
            Return True
        End If

        MyRollback("Receipt")
        PaymentID.Text = SavePayID.ToString
        If ValidID(DepID) Then DepositID.Text = DepID.ToString
        Return False
    End Function

    ''' <summary>
    ''' Writes one PayAlloc row per allocated line and adds it to the Paid total of its job or
    ''' journal entry, the reverse of ReceiptAllocDeletion.
    ''' </summary>
    Private Function SaveAllocations(pid As Integer) As Boolean
        For r As Integer = 0 To AllocGrid.Rows.Count - 1
            Dim Amt As Decimal = Math.Abs(GetDecimal(AllocGrid.Cells(r, PayCol).Value))
            If Amt = 0 Then Continue For
            Dim id As Integer = GetInteger(AllocGrid.Cells(r, IDCol).Value)
            If AllocGrid.Cells(r, KindCol).Value & "" = "J" Then
                If MySQLParamExecute("INSERT INTO PayAlloc (PaymentID,JobID,Amount) VALUES (@p0,@p1,@p2)", pid, id, Amt) = -1 Then Return False
                If MySQLParamExecute("UPDATE Jobs SET Paid = Paid + @p0 WHERE JobID = @p1", Amt, id) = -1 Then Return False
            Else
                If MySQLParamExecute("INSERT INTO PayAlloc (PaymentID,JEID,Amount) VALUES (@p0,@p1,@p2)", pid, id, Amt) = -1 Then Return False
                If MySQLParamExecute("UPDATE JEs SET Paid = Paid + @p0 WHERE JEID = @p1", Amt, id) = -1 Then Return False
            End If
        Next
        Return True
    End Function

End Class
