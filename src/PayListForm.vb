' Shows a filterable list of payments (receipts, bill payments, payroll, transfers and applied
' credits) in PayGrid and opens the matching editor, deleter, deposit or report for them. Each
' filter control feeds CalcWhereClause, which rebuilds the filter text and reports whether it
' changed, and only then is RefreshPayGrid called. RefreshPayGrid guards against re-entry and
' calls RefreshPayGrid_, which queries Payments with its lookup tables, works out each row's kind
' and signed amount, and fills the grid. The one-letter kind code written into column 9 is what
' DoEdit and DoDelete later dispatch on. Events from other forms arrive through MyEvent, and a
' form timer picks up typed amount changes.
Imports Automation.Glob

Public Class PayListForm
    Inherits MyBaseFormClass


    ''' <summary>
    ''' Last filter text used for the query; comparing a fresh one against it is how CalcWhereClause
    ''' detects a change.
    ''' </summary>
    Private WhereClause As String = ""

    ''' <summary>
    ''' Set while RefreshPayGrid runs so a nested call is ignored.
    ''' </summary>
    Private re_entrant As Boolean


    ''' <summary>
    ''' Runs on each form timer tick; the query only reruns when the filters actually changed, so
    ''' idle ticks cost nothing.
    ''' </summary>
    Public Overrides Sub DoFormTimer()
        If CalcWhereClause() Then
            RefreshPayGrid()
        End If
    End Sub

    ''' <summary>
    ''' Image order matters: index 0 (tick) and index 1 (cross) are the ImageIndex values used for
    ''' the Allocated column.
    ''' </summary>
    Private Sub CreateImageList()
        Dim il As New ImageList
        il.Images.Add(My.Resources.ImageResource.tickpic)
        il.Images.Add(My.Resources.ImageResource.crosspic)
        PayGrid.ImageList = il
    End Sub

    Private Sub PayListForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' While FormReady is False, RefreshPayGrid exits at once, so control events raised during
        ' setup run no queries.
        FormReady = False

        CreateImageList()

        MyDateComboLoad(Me, False, "")
        BigForm(Me)
        SetupPayGrid()

        FormReady = True

        RefreshPayGrid()
        BeginFormTimer(1000)
    End Sub

    Public Overrides Sub MyEvent(what As String, id As Object)
        Select Case what
            ' A date edit goes through MyDateUpdate first, then refreshes only if the resulting
            ' filter differs.
            Case "StartDate", "EndDate"
                MyDateUpdate(Me)
                If CalcWhereClause() Then
                    RefreshPayGrid()
                End If

            Case "DateRangeChange"
                If CalcWhereClause() Then
                    RefreshPayGrid()
                End If

            ' These come from other forms after data changed; the filter is the same, so the grid
            ' is refreshed without checking CalcWhereClause.
            Case "Receipt Update", "Deposit Update", "Bill Payment Update", "Payroll Update", "Transfer Update"
                RefreshPayGrid()

            ' Reply from the client picklist opened by SelectClientBut; the grid only changes if
            ' RestrictClient is checked, since otherwise the clause stays the same.
            Case "Client"
                Dim iid As Integer
                iid = GetInteger(id)
                ClientID.Text = iid.ToString
                Client.Text = GetClient(iid)

                If CalcWhereClause() Then
                    RefreshPayGrid()
                End If
        End Select
    End Sub

    Public Sub SetupPayGrid()
        ' Column positions are used by index throughout: 0 PaymentID, 2 amount (footer sum), 3
        ' allocation icon, 8 account, 9 kind letter, 10 DepositID; reordering breaks them.
        Dim headers() As String = {"_PaymentID", "Date", "Amount", "Allocated", "Entity", "First Name", "Media", "Record", "Account", "_What", "_DepositID"}
        SetupGridFromArray(PayGrid, headers)

        PayGrid.Cols(3).ColHdrStyle.TextAlign = TenTec.Windows.iGridLib.iGContentAlignment.MiddleCenter
        PayGrid.Cols(1).CellStyle.FormatString = "{0:MyDate}"
        PayGrid.Cols(1).CellStyle.FormatProvider = New MyDateFormatProvider
        PayGrid.Cols(2).CellStyle.FormatString = "{0:C2}"
    End Sub

    Public Sub RefreshPayGrid()
        ' re_entrant is cleared after the Try, so an exception does not leave refreshes blocked.
        If Not FormReady Then Exit Sub
        If re_entrant Then Exit Sub
        re_entrant = True


        Try
            RefreshPayGrid_()
        Catch ex As Exception
            If FormReady Then
                DisplayException(ex, "refreshing pay grid", "", "RefreshPayGrid")
            End If
        End Try

        re_entrant = False
    End Sub


    Private Sub RefreshPayGrid_()
        If Not FormReady Then Exit Sub

        ' Recomputed here so refreshes that skip CalcWhereClause (load, update events) still use
        ' current filters; the return value is not needed.
        CalcWhereClause()

        WaitOn()

        PayGrid.BeginUpdate()
        PayGrid.Rows.Count = 0

        ' The Accounts join picks whichever of FromAccountID or AccountID is not Acc_UF, so
        ' FullAccount names the other side of the movement.
        Dim SQLstring1 As String = "Select Payments.*,Supplier,FullAccount,ClientCompany,FirstName,MediaType,ELastName,EFirstName FROM ((((Payments" _
            & " LEFT JOIN Clients ON Payments.ClientID = Clients.ClientID)" _
            & " LEFT JOIN Suppliers ON Payments.SupplierID = Suppliers.SupplierID)" _
            & " LEFT JOIN Employees ON Payments.EmployeeID = Employees.EmployeeID)" _
            & " LEFT JOIN MediaTypes ON Payments.MediaTypeID = MediaTypes.MediaTypeID)" _
            & " LEFT JOIN Accounts ON ((Payments.FromAccountID <> " & Acc_UF _
            & " AND Accounts.AccountID = Payments.FromAccountID)" _
            & " OR (Payments.AccountID <> " & Acc_UF _
            & " AND Accounts.AccountID = Payments.AccountID))"

        Dim SQLstring2 As String = WhereClause
        ' Keeps all client payments, supplier and employee payments whose AccountID is Acc_UF, and
        ' undeposited (DepositID 0) account movements with Acc_UF on either side.
        AddWhereClause(SQLstring2, "(Payments.ClientID > 0" _
                      & " OR (Payments.SupplierID > 0 AND Payments.AccountID = " & Acc_UF & ")" _
                      & " OR (Payments.EmployeeID > 0 AND Payments.AccountID = " & Acc_UF & ")" _
                      & " OR (Payments.FromAccountID > 0 AND DepositID = 0" _
                             & " AND (Payments.FromAccountID = " & Acc_UF _
                                   & " OR Payments.AccountID = " & Acc_UF & ")))")


        ' Newest first; PaymentID breaks ties between payments on the same date.
        Dim SQLstring As String = SQLstring1 & SQLstring2 & " ORDER BY PaymentDate DESC, PaymentID DESC"


        Dim dt As DataTable = Nothing
        Dim row As DataRow
        Dim n As Integer
        Try
        ' On query failure control jumps to finished, leaving the grid empty (rows were cleared
        ' above) while Finally still restores it.
        If Not MySQLQuickQuery(SQLstring, dt, False) Then GoTo finished
        For n = 0 To dt.Rows.Count - 1
            row = dt.Rows(n)

            Dim What As Integer
            Dim AmtSigned As Decimal
            Dim Account As String
            What = 0
            AmtSigned = 0
            Account = ""

            ' which payment type is it
            If ValidID(row("ClientID")) Then
                ' Kind is decided in order ClientID, SupplierID, EmployeeID, FromAccountID; a row
                ' matching none keeps What = 0 and is skipped below. MediaTypeID -1 marks an
                ' applied credit, which carries no cash amount.
                If row("MediaTypeID") = -1 Then ' covers UA and Deduction applied
                    What = 5
                    AmtSigned = 0
                Else
                    What = 1 ' receipt
                    AmtSigned = row("PaymentAmount")
                End If

            ElseIf ValidID(row("SupplierID")) Then
                What = 2 ' bill payment
                AmtSigned = -row("PaymentAmount")

            ElseIf ValidID(row("EmployeeID")) Then
                What = 3 ' employee payment
                AmtSigned = -row("PaymentAmount")
            ElseIf row("FromAccountID") > 0 Then
                What = 4 ' transfer tfr
                ' Transfers are signed by direction: 50.00 moved out of Acc_UF shows as -50.00,
                ' moved into it as 50.00.
                If row("FromAccountID") = Acc_UF Then
                    AmtSigned = -row("PaymentAmount")
                Else
                    AmtSigned = row("PaymentAmount")
                End If
            End If


            ' A payment into Acc_UF is labelled "Undeposited Funds" instead of its joined account
            ' name.
            If row("AccountID") = Acc_UF Then
                Account = "Undeposited Funds"
            ElseIf Not IsDBNull(row("FullAccount")) Then
                Account = row("FullAccount")
            End If

            If What > 0 Then
                PayGrid.Rows.Add()

                Dim r As Integer = PayGrid.Rows.Count - 1
                PayGrid.Cells(r, 0).Value = row("PaymentID")
                PayGrid.Cells(r, 1).Value = row("PaymentDate")
                ' Applied credits show 0, so they do not change the footer total.
                If What = 5 Then
                    PayGrid.Cells(r, 2).Value = 0
                Else
                    PayGrid.Cells(r, 2).Value = AmtSigned
                    If AmtSigned < 0 Then
                        PayGrid.Cells(r, 2).ForeColor = Color.Red
                    End If
                End If
                ' Only receipts, bill payments and applied credits get an allocation icon: a cross
                ' when Remainder is non-zero, a tick when fully allocated.
                If Not What = 3 And Not What = 4 Then
                    If row("Remainder") <> 0 Then
                        PayGrid.Cells(r, 3).ImageIndex = 1
                    Else
                        PayGrid.Cells(r, 3).ImageIndex = 0
                    End If
                End If

                Select Case What
                    Case 1 ' receipt
                        PayGrid.Cells(r, 4).Value = row("ClientCompany")
                        PayGrid.Cells(r, 5).Value = row("FirstName")
                        PayGrid.Cells(r, 6).Value = row("MediaType")
                        PayGrid.Cells(r, 7).Value = row("Record")
                        PayGrid.Cells(r, 8).Value = Account
                        ' These letters R, B, P, T, U are read back by DoEdit and DoDelete to pick
                        ' the handler.
                        PayGrid.Cells(r, 9).Value = "R"
                    Case 2 ' bill payment
                        PayGrid.Cells(r, 4).Value = row("Supplier")
                        PayGrid.Cells(r, 5).Value = ""
                        PayGrid.Cells(r, 6).Value = row("MediaType")
                        PayGrid.Cells(r, 7).Value = row("Record")
                        PayGrid.Cells(r, 8).Value = Account
                        PayGrid.Cells(r, 9).Value = "B"
                    Case 3 ' employee pay
                        PayGrid.Cells(r, 4).Value = row("ELastName")
                        PayGrid.Cells(r, 5).Value = row("EFirstName")
                        PayGrid.Cells(r, 6).Value = row("MediaType")
                        PayGrid.Cells(r, 7).Value = row("Record")
                        PayGrid.Cells(r, 8).Value = Account
                        PayGrid.Cells(r, 9).Value = "P"
                    Case 4 ' tfr
                        ' For a transfer the Entity column shows the other account, and the
                        ' Account column is always the undeposited side.
                        PayGrid.Cells(r, 4).Value = row("FullAccount")
                        PayGrid.Cells(r, 5).Value = ""
                        PayGrid.Cells(r, 6).Value = row("MediaType")
                        PayGrid.Cells(r, 7).Value = row("Record")
                        PayGrid.Cells(r, 8).Value = "Undeposited funds"
                        PayGrid.Cells(r, 9).Value = "T"
                    Case 5 ' applied credit
                        PayGrid.Cells(r, 4).Value = row("ClientCompany")
                        PayGrid.Cells(r, 5).Value = row("FirstName")
                        PayGrid.Cells(r, 6).Value = "Applied credit"
                        PayGrid.Cells(r, 7).Value = row("Record")
                        PayGrid.Cells(r, 8).Value = "n/a"
                        PayGrid.Cells(r, 9).Value = "U"
                End Select
                PayGrid.Cells(r, 10).Value = row("DepositID")

                ' Red account text flags money still sitting in Acc_UF; transfers always involve
                ' it, so they are always red.
                If What <> 5 Then
                    If row("AccountID") = Acc_UF Or What = 4 Then
                        PayGrid.Cells(r, 8).ForeColor = Color.Red
                    End If
                End If
            End If
        Next n
finished:
        Finally
        CleanupDT(dt)


        ' Footer sums column 2, giving a net total because outgoing amounts are negative.
        PayGrid.Footer.Cells(0, 2).AggregateFunction = TenTec.Windows.iGridLib.iGAggregateFunction.Sum

        ' In Finally so BeginUpdate is always paired and the wait cursor cleared, even after an
        ' error.
        PayGrid.EndUpdate()
        WaitOff()
        End Try
    End Sub

    ''' <summary>
    ''' Builds the filter from the checkboxes, amount and dates, stores it and returns True only
    ''' when it differs. Checking Unallocated adds "Remainder &lt;&gt; 0", so the first call returns
    ''' True and an immediate second call returns False.
    ''' </summary>
    Private Function CalcWhereClause() As Boolean
        Dim NewWhereClause As String = ""

        If RestrictClient.Checked And ValidID(ClientID.Text) Then AddWhereClause(NewWhereClause, "Payments.ClientID = " & ClientID.Text)
        ' Exact match on the amount as parsed by GetCurrency.
        If RestrictAmount.Checked Then AddWhereClause(NewWhereClause, "PaymentAmount = " & GetCurrency(Amount.Text))

        If Unallocated.Checked Then AddWhereClause(NewWhereClause, "Remainder <> 0")

        If Undeposited.Checked Then
            ' Undeposited means Acc_UF on either side, and applied credits (MediaTypeID -1) are
            ' excluded because they hold no money.
            AddWhereClause(NewWhereClause, "(Payments.AccountID = " & Acc_UF & " OR Payments.FromAccountID = " & Acc_UF & ")")
            AddWhereClause(NewWhereClause, "Payments.MediaTypeID <> -1")
        End If

        ' limiting date range
        Dim FromDate As Integer = GetMyDateFromString(StartDate.Text)
        Dim ToDate As Integer = GetMyDateFromString(EndDate.Text)
        ' A date that parses to 0 adds no bound, so a blank box leaves that end of the range open.
        If FromDate > 0 Then AddWhereClause(NewWhereClause, "PaymentDate >= " & FromDate)
        If ToDate > 0 Then AddWhereClause(NewWhereClause, "PaymentDate <= " & ToDate)

        If WhereClause <> NewWhereClause Then
            WhereClause = NewWhereClause
            Return True
        Else
            Return False
        End If
    End Function

    ' closes the form
    Private Sub OKBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKBut.Click
        Me.Close()
    End Sub

    Private Sub SelectClientBut_Click(sender As Object, e As EventArgs) Handles SelectClientBut.Click
        ' The chosen client comes back later through MyEvent "Client", addressed by FormID.
        DoPicklist(PickMode.PM_Clients, False, "", FormID, GetInteger(ClientID.Text), "", 0, False, False, False, Nothing)
    End Sub

    Private Sub Amount_TextChanged(sender As Object, e As EventArgs) Handles Amount.TextChanged
        ' Typing does not refresh directly; the new amount is applied by a later DoFormTimer tick.
        ResetFormTimer()
    End Sub

    ''' <summary>
    ''' Each button has its own flag so a repeated click while its action is still running is
    ''' ignored.
    ''' </summary>
    Private re_entrant_deposit As Boolean


    Private Sub DepositBut_Click(sender As Object, e As EventArgs) Handles DepositBut.Click
        If re_entrant_deposit Then Exit Sub
        re_entrant_deposit = True
        DoDeposit(0)
        re_entrant_deposit = False
    End Sub

    Private re_entrant_edit As Boolean


    Private Sub EditBut_Click(sender As Object, e As EventArgs) Handles EditBut.Click
        If re_entrant_edit Then Exit Sub
        re_entrant_edit = True
        DoEdit()
        re_entrant_edit = False
    End Sub

    ''' <summary>
    ''' The current row's kind letter and PaymentID select the editor; applied credits ("U") open in
    ''' the receipt editor, and an unknown letter does nothing.
    ''' </summary>
    Private Sub DoEdit()
        If PayGrid.CurRow Is Nothing Then Exit Sub

        Dim what As String = PayGrid.Cells(PayGrid.CurRow.Index, 9).Value
        Dim id As Integer = GetInteger(PayGrid.Cells(PayGrid.CurRow.Index, 0).Value)

        Select Case what
            Case "R" ' receipt
                DoReceipt(id, 0, 0)
            Case "B" ' bill payment
                DoBillPayment(id, 0, 0)
            Case "P" ' payroll
                DoPayroll(id, 0)
            Case "T" ' tfr
                DoTransfer(id, 0, 0, 0D, 0)
            Case "U" ' UC applied
                DoReceipt(id, 0, 0)
        End Select
    End Sub

    Private re_entrant_new As Boolean


    Private Sub NewBut_Click(sender As Object, e As EventArgs) Handles NewBut.Click
        If re_entrant_new Then Exit Sub
        re_entrant_new = True
        DoReceipt(0, 0, 0)
        re_entrant_new = False
    End Sub

    Private re_entrant_delete As Boolean


    Private Sub DeleteBut_Click(sender As Object, e As EventArgs) Handles DeleteBut.Click
        If re_entrant_delete Then Exit Sub
        re_entrant_delete = True
        DoDelete(False)
        re_entrant_delete = False
    End Sub


    ''' <summary>
    ''' The letter maps to a readable noun that both selects the delete routine and names the item
    ''' in any error message.
    ''' </summary>
    Private Sub DoDelete(Optional quiet As Boolean = False)
        If PayGrid.CurRow Is Nothing Then Exit Sub

        Dim what As String = PayGrid.Cells(PayGrid.CurRow.Index, 9).Value
        Dim id As Integer = GetInteger(PayGrid.Cells(PayGrid.CurRow.Index, 0).Value)

        Dim type As String ' name of whatever we are deleting
        type = ""
        Select Case what
            Case "R"
                type = "receipt"
            Case "B"
                type = "bill payment"
            Case "P"
                type = "payroll transaction"
            Case "T"
                type = "transfer"
            Case "U"
                type = "applied credit"
        End Select

        If type = "" Then Exit Sub ' shouldn't happen

        Try
            Select Case type
                Case "receipt"
                    DoDeleteReceipt(id, quiet)
                Case "bill payment"
                    DoDeleteBillPayment(id, quiet)
                Case "payroll transaction"
                    DoDeletePayroll(id, quiet)
                Case "transfer"
                    DoDeleteTransfer(id, quiet)
                Case "applied credit"
                    DoDeleteUC(id, quiet)
            End Select

        Catch ex As Exception
            HandleException(ex, "while deleting " & type, "", "DoDelete")
        End Try
    End Sub

    Private Sub PayGrid_Click(sender As Object, e As EventArgs) Handles PayGrid.Click

    End Sub

    ' dbl click on payment line means edit it
    Private Sub PayGrid_CellDoubleClick(sender As Object, e As TenTec.Windows.iGridLib.iGCellDoubleClickEventArgs) Handles PayGrid.CellDoubleClick
        ' Calls DoEdit directly, without the re_entrant_edit flag used by EditBut.
        DoEdit()
    End Sub

    Private Sub Amount_LostFocus(sender As Object, e As EventArgs) Handles Amount.LostFocus
        ' Reformats the typed amount through MakeLikeMoney when the box loses focus.
        MakeLikeMoney(Amount)
    End Sub

    ''' <summary>
    ''' Each filter checkbox recomputes the clause and refreshes only when it changed.
    ''' </summary>
    Private Sub RestrictClient_CheckedChanged(sender As Object, e As EventArgs) Handles RestrictClient.CheckedChanged
        If CalcWhereClause() Then
            RefreshPayGrid()
        End If
    End Sub

    Private Sub RestrictAmount_CheckedChanged(sender As Object, e As EventArgs) Handles RestrictAmount.CheckedChanged
        If CalcWhereClause() Then
            RefreshPayGrid()
        End If
    End Sub

    Private Sub Unallocated_CheckedChanged(sender As Object, e As EventArgs) Handles Unallocated.CheckedChanged
        If CalcWhereClause() Then
            RefreshPayGrid()
        End If
    End Sub

    Private Sub Undeposited_CheckedChanged(sender As Object, e As EventArgs) Handles Undeposited.CheckedChanged
        If CalcWhereClause() Then
            RefreshPayGrid()
        End If
    End Sub

    Private re_entrant_print As Boolean


    Private Sub PrintBut_Click(sender As Object, e As EventArgs) Handles PrintBut.Click
        If re_entrant_print Then Exit Sub
        re_entrant_print = True
        DoPrint()
        re_entrant_print = False
    End Sub

    ''' <summary>
    ''' Blank dates become UnlimitedStartDate or UnlimitedEndDate, and client 0 means all clients.
    ''' The amount, unallocated and undeposited filters are not passed to the report.
    ''' </summary>
    Private Sub DoPrint()
        Dim fd As Integer = GetMyDateFromString(StartDate.Text)
        Dim td As Integer = GetMyDateFromString(EndDate.Text)
        If fd = 0 Then fd = UnlimitedStartDate
        If td = 0 Then td = UnlimitedEndDate
        Dim selClientID As Integer
        selClientID = 0 ' ALL
        If RestrictClient.Checked And ValidID(ClientID.Text) Then
            selClientID = GetInteger(ClientID.Text)
        End If
        DoReceiptsReport(RptMode.Preview, fd, td, selClientID)
    End Sub

    Private Sub TransferBut_Click(sender As Object, e As EventArgs) Handles TransferBut.Click
        If re_entrant_tfr Then Exit Sub
        re_entrant_tfr = True

        ' Opens a new transfer; all arguments are zero, as in DoEdit's "T" case apart from the id.
        DoTransfer(0, 0, 0, 0D, 0)

        re_entrant_tfr = False
    End Sub


    Private re_entrant_tfr As Boolean

End Class
