Imports TenTec.Windows.iGridLib
Imports Automation.Glob

Partial Public Class BillPaymentForm
    Inherits MyBaseFormClass

#Region "Loading"

    Private Sub BillPaymentForm_Load(sender As Object, e As EventArgs) Handles Me.Load

        FormReady = False

        ' A POID of -2 (tax) or -1 (other payroll liability) pays liability accounts instead of
        ' bills. Each accounts control takes the place of its bills twin, and only one set shows.
        CutoffFrame.Location = BillShowFrame.Location
        A_AllocGrid.Bounds = AllocGrid.Bounds
        AccountBotPanel.Location = BillBotPanel.Location
        CutoffFrame.Visible = IsLiabilityPayment()
        A_AllocGrid.Visible = IsLiabilityPayment()
        AccountBotPanel.Visible = IsLiabilityPayment()
        BillShowFrame.Visible = Not IsLiabilityPayment()
        AllocGrid.Visible = Not IsLiabilityPayment()
        BillBotPanel.Visible = Not IsLiabilityPayment()
        TaxCheck.Checked = GetInteger(POID.Text) = -2
        SuperCheck.Checked = GetInteger(POID.Text) = -1

        LoadSubs(Media, "MediaTypes", "MediaTypeID", "MediaType", 0, False, "BillPayment = True", False, False, "", "", "")
        FindComboNumberValue(Media, GetInteger(MediaTypeID.Text))

        If PaymentDate.Text = "" Then PaymentDate.Text = Date.Now.ToString("dd/MM/yy")

        ' The tick is shown only once the remittance has been emailed.
        TickPic.Visible = SentDate.Text <> ""

        MyDateComboLoad(Me, True, "")

        If IsLiabilityPayment() Then
            SetupGridFromArray(A_AllocGrid, {"_AccountID", "Account", "Opening", "Payment", "Ending", "^"})
            For Each c As Integer In {A_OpeningCol, A_PaymentCol, A_EndingCol}
                A_AllocGrid.Cols(c).CellStyle.FormatString = "{0:C2}"
            Next
        Else
            ' The order must match the column constants: IDCol 0, TypeCol 1, RefCol 4, ValCol 7
            ' to TickBoxCol 11.
            SetupGridFromArray(AllocGrid, {"_POID", "Type", "Date", "Due date", "Ref", "Supplier", "Comments", "Value", "Paid", "Balance", "Payment", "^"})
            For Each c As Integer In {2, 3}
                AllocGrid.Cols(c).CellStyle.FormatString = "{0:MyDate}"
                AllocGrid.Cols(c).CellStyle.FormatProvider = New MyDateFormatProvider
            Next
            For Each c As Integer In {ValCol, PaidCol, BalanceCol, ThisBillCol}
                AllocGrid.Cols(c).CellStyle.FormatString = "{0:C2}"
            Next
        End If

        ShowSupplier()

        FormReady = True

        If IsLiabilityPayment() Then
            RefreshAccountGrid()
        Else
            RefreshAllocGrid(False)
            ' A new payment started from a bill (the purchasing list's Payment button) pays that
            ' bill in full.
            If Not ValidID(PaymentID.Text) AndAlso ValidID(POID.Text) Then
                For i As Integer = 0 To AllocGrid.Rows.Count - 1
                    If GetInteger(AllocGrid.Cells(i, IDCol).Value) = GetInteger(POID.Text) Then
                        PayBill(i, True)
                        UpdateAllocStats()
                    End If
                Next
            End If
        End If

    End Sub

    Private Function IsLiabilityPayment() As Boolean
        Return GetInteger(POID.Text) < 0
    End Function

    ''' <summary>
    ''' The bills grid and the accounts grid hold their amounts in different columns; these give
    ''' the grid and columns of the kind of payment on show.
    ''' </summary>
    Private Function AllocGridNow() As iGrid
        Return If(IsLiabilityPayment(), A_AllocGrid, AllocGrid)
    End Function

    Private Function OwedCol() As Integer
        Return If(IsLiabilityPayment(), A_OpeningCol, BalanceCol)
    End Function

    Private Function PayCol() As Integer
        Return If(IsLiabilityPayment(), A_PaymentCol, ThisBillCol)
    End Function

    Private Function TickCol() As Integer
        Return If(IsLiabilityPayment(), A_TickBoxCol, TickBoxCol)
    End Function

    Private Sub ShowSupplier()
        Dim DT As DataTable = Nothing

        CurrentBalance.Text = ""
        Unallocated.Text = ""
        ' Unallocated is what the supplier's payments still have left over after their
        ' allocations.
        If MySQLQuickQuery("Select CurrentBalance,(Select IFNULL(Sum(Remainder), 0) FROM Payments WHERE SupplierID = @SupplierID) AS `Unalloc`" &
                           " FROM Suppliers WHERE SupplierID = @SupplierID", DT, False,
                           New Dictionary(Of String, Object) From {{"@SupplierID", GetInteger(SupplierID.Text)}}) Then
            CurrentBalance.Text = FormatCurrency(DT.Rows(0)("CurrentBalance"))
            Unallocated.Text = FormatCurrency(DT.Rows(0)("Unalloc"))
        End If
        CleanupDT(DT)
    End Sub

    ''' <summary>
    ''' Lists the supplier's open bills and credits, and every one this payment is allocated to.
    ''' With KeepAllocs, rows that hold an allocation stay as they are and only the others are
    ''' reloaded; otherwise the grid is rebuilt and the saved allocations are shown again.
    ''' </summary>
    Private Sub RefreshAllocGrid(ByVal KeepAllocs As Boolean)
        Dim DT As DataTable = Nothing

        If Not FormReady Then Exit Sub

        AllocGrid.BeginUpdate()

        If KeepAllocs Then
            For i As Integer = AllocGrid.Rows.Count - 1 To 0 Step -1
                If GetCurrency(AllocGrid.Cells(i, ThisBillCol).Value) = 0 Then AllocGrid.Rows.RemoveAt(i)
            Next
        Else
            AllocGrid.Rows.Clear()
        End If

        Dim P As New Dictionary(Of String, Object) From {{"@PaymentID", GetInteger(PaymentID.Text)}, {"@SupplierID", GetInteger(SupplierID.Text)},
                                                          {"@Start", GetMyDateFromString(StartDate.Text)}, {"@End", GetMyDateFromString(EndDate.Text)}}
        Dim DateField As String = If(DueDateCheck.Checked, "POs.DueDate", "POs.PODate")
        Dim OpenOnes As String = "POs.Hidden = False AND POs.POTotalInc <> POs.Paid AND (POs.SupplierID = @SupplierID" &
                                 If(IncSub.Checked, " OR Suppliers.SubOfID = @SupplierID", "") & ")"
        If P("@Start") > 0 Then OpenOnes &= " AND " & DateField & " >= @Start"
        If P("@End") > 0 Then OpenOnes &= " AND " & DateField & " <= @End"

        ' ThisAmt is what this payment has allocated to the bill. ThisPaid is the part of it in the
        ' bill's Paid, which an on-hold payment has not added.
        If MySQLQuickQuery("Select POs.POID,POs.POType,POs.PODate,POs.DueDate,POs.PORef,Suppliers.Supplier,POs.Comments,POs.POTotalInc,POs.Paid," &
                           "IFNULL(PA.ThisAmt, 0) AS `ThisAmt`,IFNULL(PA.ThisPaid, 0) AS `ThisPaid`" &
                           " FROM (POs INNER JOIN Suppliers ON POs.SupplierID = Suppliers.SupplierID)" &
                           " LEFT JOIN (Select PayAlloc.POID,Sum(PayAlloc.Amount) AS `ThisAmt`,Sum(IF(Payments.OnHold = 0, PayAlloc.Amount, 0)) AS `ThisPaid`" &
                           " FROM PayAlloc INNER JOIN Payments ON PayAlloc.PaymentID = Payments.PaymentID" &
                           " WHERE PayAlloc.PaymentID = @PaymentID GROUP BY PayAlloc.POID) AS PA ON POs.POID = PA.POID" &
                           " WHERE (POs.POType = 'B' OR POs.POType = 'C') AND (PA.POID IS NOT NULL OR (" & OpenOnes & "))" &
                           " ORDER BY POs.PODate,POs.POID", DT, False, P) Then

            For Each R As DataRow In DT.Rows

                Dim Have As Boolean = False
                For i As Integer = 0 To AllocGrid.Rows.Count - 1
                    If GetInteger(AllocGrid.Cells(i, IDCol).Value) = R("POID") Then Have = True
                Next
                If Have Then Continue For

                ' Credits are held negative, so the allocated total is bills less credits.
                Dim Sign As Integer = If(R("POType") = "C", -1, 1)
                Dim Val As Decimal = Sign * CDec(R("POTotalInc"))
                Dim PaidBefore As Decimal = Sign * (CDec(R("Paid")) - CDec(R("ThisPaid")))

                AllocGrid.Rows.Add()
                Dim Row As Integer = AllocGrid.Rows.Count - 1
                AllocGrid.Cells(Row, IDCol).Value = R("POID")
                AllocGrid.Cells(Row, TypeCol).Value = If(Sign = -1, "Credit", "Bill")
                AllocGrid.Cells(Row, 2).Value = R("PODate")
                AllocGrid.Cells(Row, 3).Value = R("DueDate")
                AllocGrid.Cells(Row, RefCol).Value = R("PORef")
                AllocGrid.Cells(Row, 5).Value = R("Supplier")
                AllocGrid.Cells(Row, 6).Value = R("Comments")
                AllocGrid.Cells(Row, ValCol).Value = Val
                AllocGrid.Cells(Row, PaidCol).Value = PaidBefore
                AllocGrid.Cells(Row, BalanceCol).Value = Val - PaidBefore
                SetPay(AllocGrid, Row, If(KeepAllocs, 0, Sign * CDec(R("ThisAmt"))))

            Next
        End If
        CleanupDT(DT)

        AllocGrid.EndUpdate()

        UpdateAllocStats()

    End Sub

    ''' <summary>
    ''' Lists the tax accounts (POID -2) or the payroll liability accounts (POID -1) with what this
    ''' payment pays into each.
    ''' </summary>
    Private Sub RefreshAccountGrid()
        Dim DT As DataTable = Nothing
        Dim P As New Dictionary(Of String, Object) From {{"@PaymentID", GetInteger(PaymentID.Text)}, {"@Top", If(GetInteger(POID.Text) = -2, Acc_TP, Acc_PL)}}

        A_AllocGrid.Rows.Clear()
        If MySQLQuickQuery("Select Accounts.AccountID,Accounts.FullAccount,IFNULL(PA.ThisAmt, 0) AS `ThisAmt` FROM Accounts" &
                           " LEFT JOIN (Select AccountID,Sum(Amount) AS `ThisAmt` FROM PayAlloc WHERE PaymentID = @PaymentID GROUP BY AccountID) AS PA" &
                           " ON Accounts.AccountID = PA.AccountID" &
                           " WHERE Accounts.AccountID = @Top OR Accounts.SubOfID = @Top ORDER BY Accounts.FullAccount", DT, False, P) Then
            For Each R As DataRow In DT.Rows
                A_AllocGrid.Rows.Add()
                Dim Row As Integer = A_AllocGrid.Rows.Count - 1
                A_AllocGrid.Cells(Row, A_IDCol).Value = R("AccountID")
                A_AllocGrid.Cells(Row, 1).Value = R("FullAccount")
                ' A saved payment has already been taken off the account, so it is added back to
                ' give the balance before it.
                A_AllocGrid.Cells(Row, A_OpeningCol).Value = GetAccountBalance(R("AccountID")) + CDec(R("ThisAmt"))
                SetPay(A_AllocGrid, Row, CDec(R("ThisAmt")))
            Next
        End If
        CleanupDT(DT)

        UpdateAllocStats()
    End Sub

    Public Overrides Sub MyEvent(what As String, id As Object)

        Select Case what

            Case "Supplier"
                SupplierID.Text = GetInteger(id).ToString
                DoSpecials(Me)
                ShowSupplier()
                ' Another supplier's bills replace the list, with no allocations carried over.
                If Not IsLiabilityPayment() Then RefreshAllocGrid(False)

            Case "Account"
                AccountID.Text = GetInteger(id).ToString
                FullAccount.Text = GetAccount(GetInteger(id), False)
                ' A cheque (media type 2) takes the account's next cheque number.
                If GetInteger(MediaTypeID.Text) = 2 Then Record.Text = GetAccountRef(GetInteger(AccountID.Text))

            Case "StartDate", "EndDate"
                MyDateUpdate(Me)

            Case "DateRangeChange", "Bill Update", "Supplier Credit Update"
                If Not IsLiabilityPayment() Then RefreshAllocGrid(True)

        End Select

    End Sub

#End Region

#Region "Allocation"

    ''' <summary>
    ''' Pays row i of the grid on show. With AddToAmount the whole balance is paid and added to the
    ''' payment amount; otherwise the balance is paid out of the remainder, in part when the
    ''' remainder is smaller. The caller then runs UpdateAllocStats.
    ''' </summary>
    Public Sub PayBill(ByVal i As Integer, ByVal AddToAmount As Boolean)
        Dim G As iGrid = AllocGridNow()
        Dim Owed As Decimal = GetCurrency(G.Cells(i, OwedCol()).Value)
        Dim Pay As Decimal = Owed

        If AddToAmount Then
            PaymentAmount.Text = FormatCurrency(GetCurrency(PaymentAmount.Text) + Owed)
        ElseIf Owed > RemVar Then
            Pay = RemVar
        End If

        SetPay(G, i, Pay)
        HaveGridChanges = True
    End Sub

    Private Sub SetPay(ByVal G As iGrid, ByVal i As Integer, ByVal Pay As Decimal)
        G.Cells(i, PayCol()).Value = Pay
        SetCheck(G, i, TickCol(), Pay <> 0)
        If G Is A_AllocGrid Then G.Cells(i, A_EndingCol).Value = GetCurrency(G.Cells(i, A_OpeningCol).Value) - Pay
    End Sub

    ''' <summary>
    ''' Totals the allocations. The remainder is the part of the payment not allocated, and is
    ''' saved with the payment.
    ''' </summary>
    Public Sub UpdateAllocStats()
        Dim G As iGrid = AllocGridNow()

        AllocVar = 0
        For i As Integer = 0 To G.Rows.Count - 1
            AllocVar += GetCurrency(G.Cells(i, PayCol()).Value)
        Next
        RemVar = GetCurrency(PaymentAmount.Text) - AllocVar

        AllocatedLabel.Text = FormatCurrency(AllocVar)
        RemainderLabel.Text = FormatCurrency(RemVar)
        A_AllocatedLabel.Text = AllocatedLabel.Text
        A_RemainderLabel.Text = RemainderLabel.Text
        Remainder.Text = RemainderLabel.Text
    End Sub

    Private Sub AllocGrid_CellClick(sender As Object, e As iGCellClickEventArgs) Handles AllocGrid.CellClick, A_AllocGrid.CellClick

        If e.ColIndex <> TickCol() Then Exit Sub

        ' A tick pays the row, adding to the amount once nothing of it remains; a second click
        ' takes the allocation off again.
        If GetCurrency(AllocGridNow().Cells(e.RowIndex, PayCol()).Value) = 0 Then
            PayBill(e.RowIndex, RemVar <= 0)
        Else
            SetPay(AllocGridNow(), e.RowIndex, 0)
            HaveGridChanges = True
        End If
        UpdateAllocStats()

    End Sub

    Private Sub AllocGrid_CellDoubleClick(sender As Object, e As iGCellDoubleClickEventArgs) Handles AllocGrid.CellDoubleClick
        OpenBill(e.RowIndex)
    End Sub

    Private Sub AllocGrid_Click(sender As Object, e As EventArgs) Handles AllocGrid.Click

    End Sub

    Private Sub BillBut_Click(sender As Object, e As EventArgs) Handles BillBut.Click
        If AllocGrid.CurRow IsNot Nothing Then OpenBill(AllocGrid.CurRow.Index)
    End Sub

    Private Sub OpenBill(ByVal i As Integer)
        If CStr(AllocGrid.Cells(i, TypeCol).Value) = "Credit" Then
            DoCredit(GetInteger(AllocGrid.Cells(i, IDCol).Value))
        Else
            DoBill(GetInteger(AllocGrid.Cells(i, IDCol).Value))
        End If
    End Sub

    Private Sub AllocRemainderBut_Click(sender As Object, e As EventArgs) Handles AllocRemainderBut.Click, A_AllocRemainderBut.Click
        Dim G As iGrid = AllocGridNow()

        ' With no amount entered every row is paid in full and the amount becomes their total.
        ' Otherwise the remainder goes to the unpaid rows in order until none is left.
        Dim AddOn As Boolean = GetCurrency(PaymentAmount.Text) = 0
        For i As Integer = 0 To G.Rows.Count - 1
            If GetCurrency(G.Cells(i, PayCol()).Value) = 0 AndAlso (AddOn OrElse RemVar > 0) Then
                PayBill(i, AddOn)
                UpdateAllocStats()
            End If
        Next
    End Sub

    Private Sub ClearBut_Click(sender As Object, e As EventArgs) Handles ClearBut.Click, A_ClearBut.Click
        Dim G As iGrid = AllocGridNow()

        For i As Integer = 0 To G.Rows.Count - 1
            SetPay(G, i, 0)
        Next
        HaveGridChanges = True
        UpdateAllocStats()
    End Sub

    Private Sub FindRefBox_TextChanged(sender As Object, e As EventArgs) Handles FindRefBox.TextChanged
        FindRef(0, True)
    End Sub

    Private Sub FindRefBut_Click(sender As Object, e As EventArgs) Handles FindRefBut.Click
        FindRef(If(AllocGrid.CurRow Is Nothing, 0, AllocGrid.CurRow.Index + 1), False)
    End Sub

    ''' <summary>
    ''' Moves to the first bill from row FromRow on (wrapping round) whose reference contains the
    ''' text in FindRefBox.
    ''' </summary>
    Private Sub FindRef(ByVal FromRow As Integer, ByVal quiet As Boolean)
        If FindRefBox.Text = "" Then Exit Sub
        For i As Integer = 0 To AllocGrid.Rows.Count - 1
            Dim r As Integer = (FromRow + i) Mod AllocGrid.Rows.Count
            If InStr(LCase(CStr(AllocGrid.Cells(r, RefCol).Value)), LCase(FindRefBox.Text)) > 0 Then
                AllocGrid.SetCurRow(r)
                Exit Sub
            End If
        Next
        If Not quiet Then MyMsgBox("No bill has the reference " & FindRefBox.Text & ".")
    End Sub

    Private Sub PaymentAmount_TextChanged(sender As Object, e As EventArgs) Handles PaymentAmount.TextChanged
        UpdateAllocStats()
    End Sub

    Private Sub PaymentAmount_LostFocus(sender As Object, e As EventArgs) Handles PaymentAmount.LostFocus
        If IsNumeric(PaymentAmount.Text) Then PaymentAmount.Text = FormatCurrency(GetCurrency(PaymentAmount.Text))
    End Sub

    Private Sub IncSub_CheckedChanged(sender As Object, e As EventArgs) Handles IncSub.CheckedChanged
        If Not IsLiabilityPayment() Then RefreshAllocGrid(True)
    End Sub

#End Region

#Region "Payment details"

    Private Sub ChooseSupplierBut_Click(sender As Object, e As EventArgs) Handles ChooseSupplierBut.Click
        DoPicklist(PickMode.PM_Suppliers, False, "", FormID, GetInteger(SupplierID.Text), "", 0, False, False, False, Nothing)
    End Sub

    Private Sub ChooseAccountBut_Click(sender As Object, e As EventArgs) Handles ChooseAccountBut.Click
        DoPicklist(PickMode.PM_Accounts, False, "(AccountType = 'Bank' OR AccountType = 'Credit Card')", FormID, GetInteger(AccountID.Text), "", 0, False, False, False, Nothing)
    End Sub

    Private Sub ChangeDateBut_Click(sender As Object, e As EventArgs) Handles ChangeDateBut.Click
        CalendarSelector(Me, PaymentDate)
    End Sub

    Private Sub Media_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Media.SelectedIndexChanged
        If Media.SelectedIndex = -1 Then Exit Sub
        MediaTypeID.Text = Media.Items(Media.SelectedIndex).IntValue.ToString
        ' A media type with a default bill payment account (MediaTypes.DAccID) pays from it. The
        ' saved account of a payment being loaded is kept.
        If FormReady AndAlso ValidID(DAccID(GetInteger(MediaTypeID.Text))) Then MyEvent("Account", DAccID(GetInteger(MediaTypeID.Text)))
    End Sub

    Private Sub PrevBut_Click(sender As Object, e As EventArgs) Handles PrevBut.Click
        ChangePayment(False)
    End Sub

    Private Sub NextBut_Click(sender As Object, e As EventArgs) Handles NextBut.Click
        ChangePayment(True)
    End Sub

    ''' <summary>
    ''' Opens the bill payment before or after this one (by PaymentID) and closes this one. A new
    ''' payment counts as coming after every saved one.
    ''' </summary>
    Private Sub ChangePayment(ByVal Forward As Boolean)
        Dim DT As DataTable = Nothing
        Dim NewID As Integer = 0

        If MySQLQuickQuery(If(Forward, "Select PaymentID FROM Payments WHERE SupplierID > 0 AND @PaymentID > 0 AND PaymentID > @PaymentID ORDER BY PaymentID LIMIT 1",
                                       "Select PaymentID FROM Payments WHERE SupplierID > 0 AND (@PaymentID = 0 OR PaymentID < @PaymentID) ORDER BY PaymentID DESC LIMIT 1"),
                           DT, False, New Dictionary(Of String, Object) From {{"@PaymentID", GetInteger(PaymentID.Text)}}) Then
            NewID = GetInteger(DT.Rows(0)("PaymentID"))
        End If
        CleanupDT(DT)

        If ValidID(NewID) Then
            DoBillPayment(NewID)
            Close()
        End If
    End Sub

#End Region

#Region "Save, print and email"

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        If FinaliseBillPayment(False) Then FinishForm(Me)
    End Sub

    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        Me.Close()
    End Sub

    Public Sub FinishMe()
        ' Saves without messages. The form is finished whether or not the save succeeds.
        FinaliseBillPayment(True)
        FinishForm(Me)
    End Sub

    Private Sub PrintBut_Click(sender As Object, e As EventArgs) Handles PrintBut.Click
        ' The remittance is printed from the saved payment, so unsaved changes are saved first.
        If (Not ValidID(PaymentID.Text) Or HaveChanges()) AndAlso Not FinaliseBillPayment(False) Then Exit Sub
        DoSupplierRemittance(GetInteger(PaymentID.Text))
    End Sub

    Private Sub EmailBut_Click(sender As Object, e As EventArgs) Handles EmailBut.Click
        If (Not ValidID(PaymentID.Text) Or HaveChanges()) AndAlso Not FinaliseBillPayment(False) Then Exit Sub
        If Not OkToEmail("supplier", "remittance", Email.Text) Then Exit Sub

        Dim TempFolder As String = CreateTempFolder("PDF")
        If TempFolder = "" Then Exit Sub
        Dim FileName As String = TempFolder & "Remittance " & PaymentID.Text & ".pdf"
        If Not ClearPDF(FileName) Then Exit Sub
        DoSupplierRemittance(GetInteger(PaymentID.Text), FileName, True)
        If Not ValidPDF(FileName) Then Exit Sub

        If MySendEmail(Supplier.Text, Email.Text, Sitename & ": Remittance advice", "Remittance advice attached." & vbNewLine & vbNewLine &
                       "This email and attachment were automatically generated by Automation.", FileName) = "" Then
            ' The sent date is stored and the tick shown only when the email went.
            Dim Sent As Integer = GetMyDateFromDate(Date.Now)
            MySQLExecute("UPDATE Payments SET SentDate = @SentDate WHERE PaymentID = @PaymentID", False, "", False,
                         New Dictionary(Of String, Object) From {{"@SentDate", Sent}, {"@PaymentID", GetInteger(PaymentID.Text)}})
            SentDate.Text = GetDateStringFromMyDate(Sent)
            TickPic.Visible = True
            MyMsgBox("Remittance emailed successfully.")
        Else
            MyMsgBox("Failed to email remittance.")
        End If
    End Sub

    ''' <summary>
    ''' Saves the payment in one database transaction: the old postings and allocations are
    ''' undone, then the payment, its allocations and its postings are written again.
    ''' </summary>
    Private Function FinaliseBillPayment(Optional quiet As Boolean = False) As Boolean
        Dim SaveID As Integer = GetInteger(PaymentID.Text)
        Dim Done As Boolean

        UpdateAllocStats()

        If Not ValidID(SupplierID.Text) Then
            If Not quiet Then MyMsgBox("You must select a supplier for this payment.")
            Return False
        End If
        If Not ValidID(AccountID.Text) Then
            If Not quiet Then MyMsgBox("You must select an account for this payment.")
            Return False
        End If
        If Not ValidID(MediaTypeID.Text) Then
            If Not quiet Then MyMsgBox("You must select a media type for this payment.")
            Return False
        End If
        If GetMyDateFromString(PaymentDate.Text) = 0 Then
            If Not quiet Then MyMsgBox("You must enter a valid date for this payment.")
            Return False
        End If
        If GetCurrency(PaymentAmount.Text) = 0 And AllocVar = 0 Then
            If Not quiet Then MyMsgBox("You must enter the amount of this payment.")
            Return False
        End If
        ' A tax or payroll liability payment posts nothing but its allocations, so they must make
        ' up the whole amount. A bill payment may leave some over for the supplier.
        If IsLiabilityPayment() And RemVar <> 0 Then
            If Not quiet Then MyMsgBox("The allocations must add up to the payment amount.")
            Return False
        End If
        If RemVar < 0 Then
            If Not quiet Then MyMsgBox("The allocations are more than the payment amount.")
            Return False
        End If

        If Not MyBeginTransaction("BillPayment") Then Return False

        Done = True
        If ValidID(SaveID) Then Done = TransactionBillPaymentUndo(SaveID)
        If Done Then Done = UpdateForm(Me)
        If Done Then Done = SaveAllocations()
        If Done Then Done = TransactionBillPayment(GetInteger(PaymentID.Text))

        If Not Done Then
            MyRollback("BillPayment")
            ' The form keeps pointing at the payment it had before this attempt.
            PaymentID.Text = SaveID.ToString
            Return False
        End If

        MyCommit("BillPayment")

        UpdateRef(Record.Text, GetInteger(AccountID.Text), Not ValidID(SaveID))
        PickListIsOld(PickMode.PM_Accounts)
        SaveOriginalValues()
        Return True
    End Function

    ''' <summary>
    ''' Writes a PayAlloc row for each allocation. Unless the payment is on hold, a bill's Paid
    ''' goes up by it and its cash postings are made, as the undo (BillPaymentAllocDeletion)
    ''' expects.
    ''' </summary>
    Private Function SaveAllocations() As Boolean
        Dim G As iGrid = AllocGridNow()
        Dim pid As Integer = GetInteger(PaymentID.Text)

        For i As Integer = 0 To G.Rows.Count - 1
            Dim Amt As Decimal = GetCurrency(G.Cells(i, PayCol()).Value)
            If Amt = 0 Then Continue For

            If IsLiabilityPayment() Then
                If MySQLExecute("INSERT INTO PayAlloc (PaymentID,AccountID,Amount) VALUES (@PaymentID,@ID,@Amount)", False, "", False,
                                New Dictionary(Of String, Object) From {{"@PaymentID", pid}, {"@ID", GetInteger(G.Cells(i, A_IDCol).Value)}, {"@Amount", Amt}}) = -1 Then Return False
                Continue For
            End If

            Dim id As Integer = GetInteger(G.Cells(i, IDCol).Value)

            ' PayAlloc and Paid hold a credit's amount positive, as the grid does not.
            Dim Val As Decimal = GetCurrency(G.Cells(i, ValCol).Value)
            If CStr(G.Cells(i, TypeCol).Value) = "Credit" Then
                Amt = -Amt
                Val = -Val
            End If
            Dim P As New Dictionary(Of String, Object) From {{"@PaymentID", pid}, {"@ID", id}, {"@Amount", Amt}}

            If MySQLExecute("INSERT INTO PayAlloc (PaymentID,POID,Amount) VALUES (@PaymentID,@ID,@Amount)", False, "", False, P) = -1 Then Return False
            If Not OnHold.Checked Then
                If MySQLExecute("UPDATE POs SET Paid = Paid + @Amount WHERE POID = @ID", False, "", False, P) = -1 Then Return False
                If Val <> 0 AndAlso Not MimicTransaction("PO", id, pid, GetMyDateFromString(PaymentDate.Text), CDbl(Amt / Val)) Then Return False
            End If
        Next

        Return True
    End Function

#End Region

End Class
