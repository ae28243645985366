Imports Automation.Glob
Imports TenTec.Windows.iGridLib

''' <summary>
''' A deposit of undeposited payments into an account. The Deposits row is loaded and saved through
''' DoForm and UpdateForm (PM_Deposits); the ticked payments get the deposit's ID, and DepositUpdate
''' totals them and posts the deposit through TransactionDeposit. Opened through DoDeposit.
''' </summary>
Public Class DepositForm
    Inherits MyBaseFormClass

    ' PayGrid columns.
    Private Const IDCol As Integer = 0
    ''' <summary>
    ''' Only this column is editable; the loop in PrepMe sets every other PayGrid column to
    ''' read-only.
    ''' </summary>
    Private Const TickCol As Integer = 1
    Private Const AmountCol As Integer = 6
    ''' <summary>
    ''' The hidden flag marks rows with no client, supplier or employee but a from-account.
    ''' SaveDeposit uses it to leave those payments' AccountID alone.
    ''' </summary>
    Private Const TransferCol As Integer = 7

    Private Sub DepositForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CalendarActivate(Me)
    End Sub

    Public Overrides Sub PrepMe()
        ' Stays False while the grid is filled, so PayGrid_AfterCommitEdit does not flag changes
        ' or recalculate during the load.
        FormReady = False

        ' Money is always deposited out of Undeposited Funds.
        FromAccountID.Text = Acc_UF.ToString
        ' The date defaults to today only when the field is empty, so a loaded deposit keeps its
        ' stored date.
        If DepositDate.Text = "" Then DepositDate.Text = Date.Now.ToString("dd/MM/yy")
        If FullAccount.Text = "" Then FullAccount.Text = GetAccount(GetInteger(AccountID.Text), False)
        MakeLikeMoney(Adjustment)

        SetupGridFromArray(PayGrid, "_PaymentID", "^Deposit", "Date", "Client/supplier/employee", "Media", "Record", "Amount", "_Transfer")
        GridColumnCurrency(PayGrid, AmountCol)
        For c As Integer = 0 To PayGrid.Cols.Count - 1
            PayGrid.Cols(c).CellStyle.ReadOnly = If(c = TickCol, iGBool.False, iGBool.True)
        Next

        ' The grid must be filled before CalcTotal, which reads its ticks and amounts.
        LoadPayments()
        CalcTotal()

        ' Printing needs a saved DepositID, so a new deposit cannot print until it has been saved.
        PrintBut.Enabled = ValidID(DepositID.Text)
        FormReady = True
    End Sub

    ''' <summary>
    ''' Lists the undeposited payments (those DoDeposit looks for) and the payments already in this
    ''' deposit, which come ticked. Amounts carry the sign DepositUpdate gives them.
    ''' </summary>
    Private Sub LoadPayments()
        Dim DT As DataTable = Nothing

        PayGrid.BeginUpdate()
        PayGrid.Rows.Count = 0

        ' The first branch takes payments on either side of Undeposited Funds that have no deposit
        ' yet, excluding MediaTypeID 8. The second takes this deposit's own payments. Its
        ' DepositID > 0 guard stops a new deposit, with ID 0, from matching every unassigned
        ' payment. The Accounts join picks the account on the side that is not Undeposited Funds,
        ' which gives the name shown for transfers.
        If MySQLParamQuery("SELECT Payments.PaymentID,Payments.ClientID,Payments.SupplierID,Payments.EmployeeID,Payments.FromAccountID," &
                           "Payments.MediaTypeID,Payments.DepositID,PaymentDate,PaymentAmount,Record,MediaType,ClientCompany,Supplier,ELastName,FullAccount" &
                           " FROM ((((Payments LEFT JOIN Clients ON Payments.ClientID = Clients.ClientID)" &
                           " LEFT JOIN Suppliers ON Payments.SupplierID = Suppliers.SupplierID)" &
                           " LEFT JOIN Employees ON Payments.EmployeeID = Employees.EmployeeID)" &
                           " LEFT JOIN MediaTypes ON Payments.MediaTypeID = MediaTypes.MediaTypeID)" &
                           " LEFT JOIN Accounts ON ((Payments.FromAccountID <> @p0 AND Accounts.AccountID = Payments.FromAccountID)" &
                           " OR (Payments.AccountID <> @p0 AND Accounts.AccountID = Payments.AccountID))" &
                           " WHERE ((Payments.AccountID = @p0 OR Payments.FromAccountID = @p0) AND Payments.DepositID = 0 AND Payments.MediaTypeID <> 8)" &
                           " OR (Payments.DepositID > 0 AND Payments.DepositID = @p1)" &
                           " ORDER BY PaymentDate, Payments.PaymentID", DT, Acc_UF, GetInteger(DepositID.Text)) Then

            For Each Row As DataRow In DT.Rows
                Dim Amt As Decimal = 0
                Dim Who As String = ""
                Dim IsTransfer As Boolean = False

                ' The branches are tried in order, so a row with both a ClientID and a SupplierID
                ' is treated as a client payment.
                If ValidID(Row("ClientID")) Then
                    ' A client payment with MediaTypeID -1 keeps Amt at 0, so it adds nothing to
                    ' the total when ticked.
                    If GetInteger(Row("MediaTypeID")) <> -1 Then Amt = GetDecimal(Row("PaymentAmount"))
                    Who = Row("ClientCompany") & ""
                ElseIf ValidID(Row("SupplierID")) Then
                    Amt = -GetDecimal(Row("PaymentAmount"))
                    Who = Row("Supplier") & ""
                ElseIf ValidID(Row("EmployeeID")) Then
                    Amt = -GetDecimal(Row("PaymentAmount"))
                    Who = Row("ELastName") & ""
                ElseIf GetInteger(Row("FromAccountID")) > 0 Then
                    IsTransfer = True
                    ' Money leaving Undeposited Funds is negative. A 50.00 transfer out of it
                    ' shows as -50.00, and one coming in shows as 50.00.
                    If GetInteger(Row("FromAccountID")) = Acc_UF Then
                        Amt = -GetDecimal(Row("PaymentAmount"))
                    Else
                        Amt = GetDecimal(Row("PaymentAmount"))
                    End If
                    Who = Row("FullAccount") & ""
                End If

                Dim r As Integer = PayGrid.Rows.Add().Index
                PayGrid.Cells(r, IDCol).Value = Row("PaymentID")
                ' Undeposited rows carry DepositID 0 and come unticked. Rows already in this
                ' deposit come ticked.
                PayGrid.Cells(r, TickCol).Value = ValidID(Row("DepositID"))
                ' PaymentDate is stored as an integer and converted for display.
                PayGrid.Cells(r, 2).Value = GetDateStringFromMyDate(GetInteger(Row("PaymentDate")))
                PayGrid.Cells(r, 3).Value = Who
                PayGrid.Cells(r, 4).Value = Row("MediaType") & ""
                PayGrid.Cells(r, 5).Value = Row("Record") & ""
                PayGrid.Cells(r, AmountCol).Value = Amt
                PayGrid.Cells(r, TransferCol).Value = IsTransfer
            Next
        End If
        CleanupDT(DT)

        PayGrid.EndUpdate()
    End Sub

    ''' <summary>
    ''' The deposit total is the ticked payments plus the adjustment, as DepositUpdate works it out.
    ''' </summary>
    Private Sub CalcTotal()
        ' The total starts from the adjustment. With an adjustment of 5.00, a ticked client
        ' payment of 100.00 and a ticked supplier payment of -30.00, it comes to 75.00.
        Dim Total As Decimal = GetCurrency(Adjustment.Text)
        For r As Integer = 0 To PayGrid.Rows.Count - 1
            If GetBoolean(PayGrid.Cells(r, TickCol).Value) Then Total += GetDecimal(PayGrid.Cells(r, AmountCol).Value)
        Next
        DepositAmount.Text = FormatCurrency(Total)
    End Sub

    Private Sub TickAll(onoff As Boolean)
        For r As Integer = 0 To PayGrid.Rows.Count - 1
            PayGrid.Cells(r, TickCol).Value = onoff
        Next
        ' The ticks are written directly rather than through a cell edit, so the change flag and
        ' the total are updated here.
        HaveGridChanges = True
        CalcTotal()
    End Sub

    Public Overrides Sub MyEvent(what As String, id As Object)
        ' Any other value of what is ignored.
        Select Case what
            Case "Account"
                Dim aid As Integer = GetInteger(id)
                AccountID.Text = aid.ToString
                FullAccount.Text = GetAccount(aid, False)
        End Select
    End Sub

    Private Sub PayGrid_AfterCommitEdit(sender As Object, e As iGAfterCommitEditEventArgs) Handles PayGrid.AfterCommitEdit
        ' Ignores commits that happen while PrepMe is still loading the grid.
        If Not FormReady Then Exit Sub
        HaveGridChanges = True
        CalcTotal()
    End Sub

    Private Sub Adjustment_LostFocus(sender As Object, e As EventArgs) Handles Adjustment.LostFocus
        ' Reformats the adjustment before CalcTotal reads it, so the total follows every edit of
        ' the field.
        MakeLikeMoney(Adjustment)
        CalcTotal()
    End Sub

    Private Sub ChooseAccountBut_Click(sender As Object, e As EventArgs) Handles ChooseAccountBut.Click
        DoPicklist(PickMode.PM_Accounts, False, "", FormID, GetInteger(AccountID.Text))
    End Sub

    Private Sub ChangeDateBut_Click(sender As Object, e As EventArgs) Handles ChangeDateBut.Click
        CalendarSelector(Me, DepositDate)
    End Sub

    Private Sub SelectAllBut_Click(sender As Object, e As EventArgs) Handles SelectAllBut.Click
        TickAll(True)
    End Sub

    Private Sub ClearBut_Click(sender As Object, e As EventArgs) Handles ClearBut.Click
        TickAll(False)
    End Sub

    Private Sub PrintBut_Click(sender As Object, e As EventArgs) Handles PrintBut.Click
        If ValidID(DepositID.Text) Then DoDepositReport(GetInteger(DepositID.Text))
    End Sub

    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        Me.Close()
    End Sub

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        ' FinishForm runs only after a successful save, and it gets the DepositID that the save
        ' left in place.
        If SaveDeposit() Then FinishForm(Me, "Deposit Update", GetInteger(DepositID.Text))
    End Sub

    ''' <summary>
    ''' In one database transaction: undo the deposit's old postings (which also releases its
    ''' payments), save the Deposits row, mark the ticked payments as deposited into the chosen
    ''' account, then let DepositUpdate total and post the deposit.
    ''' </summary>
    Private Function SaveDeposit() As Boolean
        MakeLikeMoney(Adjustment)
        ' Recomputes the total before anything is saved, so DepositAmount matches the current
        ' ticks and adjustment.
        CalcTotal()

        If Not ValidID(AccountID.Text) Then
            MyMsgBox("You must select the account to deposit into.")
            Return False
        End If
        ' The payments come out of Undeposited Funds, so depositing them back into it is refused.
        If GetInteger(AccountID.Text) = Acc_UF Then
            MyMsgBox("Funds cannot be deposited into Undeposited Funds.")
            Return False
        End If
        ' A date string that cannot be read gives 0.
        If GetMyDateFromString(DepositDate.Text) = 0 Then
            MyMsgBox("You must enter a valid date.")
            MyControlFocus(DepositDate)
            Return False
        End If

        ' Row indices are kept rather than payment IDs. The grid is not changed before the loop
        ' that reads them.
        Dim Ticked As New List(Of Integer)
        For r As Integer = 0 To PayGrid.Rows.Count - 1
            If GetBoolean(PayGrid.Cells(r, TickCol).Value) Then Ticked.Add(r)
        Next
        If Ticked.Count = 0 Then
            MyMsgBox("You must select the payments to deposit.")
            Return False
        End If

        ' For a new deposit SaveID is 0. If UpdateForm assigns, say, 42 and a later step fails,
        ' the rollback discards row 42 and DepositID goes back to "0", so a retry inserts again.
        Dim SaveID As Integer = GetInteger(DepositID.Text)

        ' If no transaction can be started, nothing is written and the form stays open.
        If Not MyBeginTransaction("Deposit") Then Return False

        Dim ok As Boolean = True
        ' Only an already saved deposit has postings to undo.
        If ValidID(SaveID) Then ok = TransactionDepositUndo(SaveID)
        If ok Then
            ' Reset before UpdateForm, so the saved row always draws from Undeposited Funds.
            FromAccountID.Text = Acc_UF.ToString
            ok = UpdateForm(Me)
        End If

        ' Read after UpdateForm, so a new deposit uses its newly assigned ID.
        Dim depid As Integer = GetInteger(DepositID.Text)
        If ok Then
            For Each r As Integer In Ticked
                Dim pid As Integer = GetInteger(PayGrid.Cells(r, IDCol).Value)
                ' A transfer keeps its accounts; any other payment now sits in the deposit account
                ' (UndepositPayment puts it back to Undeposited Funds).
                If GetBoolean(PayGrid.Cells(r, TransferCol).Value) Then
                    ' A return of -1 is treated as failure.
                    ok = MySQLParamExecute("UPDATE Payments SET DepositID = @p0 WHERE PaymentID = @p1", depid, pid) <> -1
                Else
                    ok = MySQLParamExecute("UPDATE Payments SET DepositID = @p0, AccountID = @p1 WHERE PaymentID = @p2", depid, GetInteger(AccountID.Text), pid) <> -1
                End If
                ' Stops at the first failed update and leaves the earlier ones to the rollback.
                If Not ok Then Exit For
            Next
        End If
        If ok Then ok = DepositUpdate(depid)

        If ok Then
            MyCommit("Deposit")
            ' Marked only after the commit, so the account pick list reloads after the change.
            PickListIsOld(PickMode.PM_Accounts)
            SaveOriginalValues()
            Return True
        End If

        ' Every failed step reaches this point, so nothing from this save stays in the database.
        MyRollback("Deposit")
        DepositID.Text = SaveID.ToString
        Return False
    End Function

End Class
