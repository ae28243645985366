' Reconciles one account's accrual transactions against a bank or card statement. Transactions are
' listed in TransGrid with a tick column, and the ticked rows are summed into a cleared total that
' is checked against the opening balance plus the typed closing balance. Earnings and charges
' journal entries can be posted from the form, and a CSV or QIF statement file can be matched
' against the grid to tick rows automatically. Saving either stores the ticks as a hold list in
' ReconcileItems or, inside one database transaction, posts an adjustment for any difference and
' stamps ReconcileID on each ticked transaction. PrepMe must run first, because it sets IsLastRec,
' which gates every editing path, and it builds both grids before RefreshTransGrid fills them.
Imports TenTec.Windows.iGridLib
Imports Automation.Glob
Public Class ReconcileForm

  ''' <summary>
  ''' Set by the two choose-account buttons just before the picklist opens, so that MyEvent knows
  ''' which panel the picked account belongs to: "Credit" means earnings and any other value means
  ''' charges.
  ''' </summary>
  Dim Mode As String
  ''' <summary>
  ''' True when this reconcile's ticks, closing balance, extras and import may still change. PrepMe
  ''' sets it, and a new or held reconcile always counts as last.
  ''' </summary>
  Dim IsLastRec As Boolean
  ''' <summary>
  ''' One candidate pairing made by ProcessImport between an import row (IRow) and a TransGrid row
  ''' (TRow) that share the same date and signed amount. RefMatch marks references that are equal
  ''' ignoring case and outer spaces, and Chosen marks the pairing that was used to tick a row.
  ''' </summary>
  Public Class MatchType
    Public TRow As Integer
    Public IRow As Integer
    Public RefMatch As Boolean
    Public Chosen As Boolean
  End Class
  ''' <summary>
  ''' Cleared at the start of each ProcessImport run. It then holds candidates for every import row
  ''' together, so lookups must filter on IRow.
  ''' </summary>
  Dim Match As New List(Of MatchType)
  ''' <summary>
  ''' TransactionIDs of the ticked rows, captured by RememberReconciled before the grid is emptied,
  ''' so that a refresh can restore the user's ticks.
  ''' </summary>
  Dim RemTrans As New List(Of Integer)

  ''' <summary>
  ''' Passes TransGrid's BaseID, Type and Memo column indexes to InsertMemos. The timer is started
  ''' at one-second intervals at the end of PrepMe.
  ''' </summary>
  Public Overrides Sub DoFormTimer()
    InsertMemos(TransGrid, 2, 4, 6)
  End Sub

  Public Overrides Sub MyEvent(what As String, id As Object)
    Select Case what
      ' Any of these update broadcasts reloads the grid and keeps the current ticks, because
      ' RefreshTransGrid defaults to Remember True.
      Case "Deposit Update", "Receipt Update", "Payroll Update", "Reconciliation Update", "Entry Update", "Bill Payment Update", "Transfer Update"
        RefreshTransGrid(True)
      ' Reply from the account picklist. The ID is routed to the earnings or charges panel by
      ' Mode, and an empty date in that panel defaults to today in dd/MM/yy form.
      Case "Account"
        Dim eid As Integer = GetInteger(id)
        If Mode = "Credit" Then
          EarningsAccountID.Text = eid.ToString
          EarningsAccount.Text = GetAccount(eid, False)
          If EarningsDate.Text = "" Then EarningsDate.Text = Date.Now.ToString("dd/MM/yy")
        Else
          ChargesAccountID.Text = eid.ToString
          ChargesAccount.Text = GetAccount(eid, False)
          If ChargesDate.Text = "" Then ChargesDate.Text = Date.Now.ToString("dd/MM/yy")
        End If
    End Select
  End Sub

  Public Overrides Sub PrepMe()
    Dim DT As DataTable = Nothing

    FormReady = False
    '-----------------------------------------------get type of account----------------------------------------
    If MySQLQuickQuery("Select AccountType,DBCR from Accounts,AccountTypes WHERE AccountID = " & AccountID.Text & " AND Accounts.AccountTypeID = AccountTypes.AccountTypeID", DT, False) Then
      AccountType.Text = DT.Rows(0).Item("AccountType")
      DBCR.Text = DT.Rows(0).Item("DBCR")
    End If
    '-----------------------------------------------find if this reconcile is the last--------------------------
    Dim IsLastRec As Boolean

    ' A saved reconcile that is not on hold asks IsLastReconcile whether it is the latest. A new
    ' or held one is treated as last and keeps the OnHold box visible so it can still be held.
    If ValidID(ReconcileID.Text) And OnHold.Checked = False Then
      IsLastRec = FormUtilModule.IsLastReconcile(CInt(ReconcileID.Text))
      OnHold.Visible = False
    Else
      If ReconcileDate.Text = "" Then ReconcileDate.Text = Date.Now.ToString("dd/MM/yy")
      IsLastRec = True
      OnHold.Visible = True
    End If

    If IsLastRec Then
      OBal.Text = FormatCurrency(0)
      ' The opening balance is the closing balance of this account's most recent non-held
      ' reconcile other than this one, taken by latest date and then highest ID. It is zero when
      ' there is none. For an earlier reconcile OBal is left as loaded.
      If MySQLQuickQuery("Select CBal from Reconciles WHERE OnHold = False AND ReconcileID <> " & GetInteger(ReconcileID.Text) & " AND AccountID = " & AccountID.Text & " ORDER BY ReconcileDate DESC,ReconcileID DESC LIMIT 1", DT, False) Then
        OBal.Text = FormatCurrency(DT.Rows(0).Item("CBal"))
      End If
    End If

    CleanupDT(DT)
    '---------------------------------------------------------------------
    CBal.Enabled = IsLastRec
    ExtrasFrame.Enabled = IsLastRec
    ' The local variable shadows the field until this point, so nothing before this line sees the
    ' new value in Me.IsLastRec.
    Me.IsLastRec = IsLastRec
    ImportFrame.Visible = False 'do this BEFORE setting up the trans grid so BaseID col width is correct
    SetupTransGrid()
    SetupImportGrid()
    ImportBut.Enabled = IsLastRec
    ' Set while FormReady is still False, so the ShowCombo change handler skips CheckFilter on a
    ' grid that is not yet filled.
    ShowCombo.SelectedIndex = 0
    FormReady = True
    ' Remember False makes the ticks come from each transaction's stored ReconcileID rather than
    ' from RemTrans, which is still empty at this point.
    RefreshTransGrid(False)
    ' Must follow the grid fill, because held items are ticked by finding their TransactionID
    ' among the loaded rows.
    If OnHold.Checked Then LoadHold()
    BeginFormTimer(1000)
  End Sub

  Private Sub ReconcileForm_Load(sender As Object, e As EventArgs) Handles Me.Load
    CalendarActivate(Me)

    '-----create image list for checks in import grid-----------
    CreateImageList()
  End Sub

  ''' <summary>
  ''' Image indexes are 0 tick, 1 cross and 2 outstanding. ProcessImport uses them in the import
  ''' status column for a good match, no match and multiple matches.
  ''' </summary>
  Private Sub CreateImageList()
    Dim Imlist As New ImageList

    Imlist.Images.Add(My.Resources.ImageResource.tickpic)
    Imlist.Images.Add(My.Resources.ImageResource.crosspic)
    Imlist.Images.Add(My.Resources.ImageResource.outstanding_small)
    ImportGrid.ImageList = Imlist
  End Sub

  ''' <summary>
  ''' Only resizes TransFrame. It takes the full width less 42 when the import frame is hidden;
  ''' otherwise it leaves 750 pixels of room for the import frame on the right.
  ''' </summary>
  Private Sub ShowImportFrame()
    If ImportFrame.Visible = False Then
      TransFrame.Width = Me.Width - 42
    Else
      TransFrame.Width = Me.Width - 700 - 50
    End If
  End Sub

  Private Sub CBal_TextChanged(sender As Object, e As EventArgs) Handles CBal.TextChanged

  End Sub

  Private Sub CBal_LostFocus(sender As Object, e As EventArgs) Handles CBal.LostFocus
    ' Reformats the typed closing balance and then recomputes Difference from it.
    MakeLikeMoney(CBal)
    UpdateBal()
  End Sub


  Private Sub ChooseEarningsAccount_Click(sender As Object, e As EventArgs) Handles ChooseEarningsAccount.Click
    Mode = "Credit"
    ' Mode must be set before this call, because the picked account arrives later through MyEvent.
    DoPicklist(PickMode.PM_Accounts, False, "", FormID, GetInteger(EarningsAccountID.Text), "", 0, False, False, False, Nothing)
  End Sub

  Private Sub ChooseChargesAccount_Click(sender As Object, e As EventArgs) Handles ChooseChargesAccount.Click
    Mode = "Debit"
    DoPicklist(PickMode.PM_Accounts, False, "", FormID, GetInteger(ChargesAccountID.Text), "", 0, False, False, False, Nothing)
  End Sub


  Private Sub CreateEarnBut_Click(sender As Object, e As EventArgs) Handles CreateEarnBut.Click
    CreateEntry(GetInteger(EarningsAccountID.Text), EarningsAmount.Text, EarningsDate.Text, 1)
  End Sub

  Private Sub CreateChargeBut_Click(sender As Object, e As EventArgs) Handles CreateChargeBut.Click
    CreateEntry(GetInteger(ChargesAccountID.Text), ChargesAmount.Text, ChargesDate.Text, 2)
  End Sub

  ''' <summary>
  ''' which is 1 for earnings and 2 for charges. The amount and date arguments are only validated
  ''' here, because DoEntries reads the panel fields itself. The entry is posted in its own "Entry"
  ''' database transaction and is rolled back if DoEntries fails. On success the panel is cleared
  ''' and an update is broadcast.
  ''' </summary>
  Private Sub CreateEntry(aid As Integer, amt As String, dt As String, which As Integer)
    If Not ValidID(aid) Then
      MyMsgBox("You have not selected an account.", "Automation", False, "")
      Exit Sub
    End If

    If Not IsNumeric(amt) Then
      MyMsgBox("You have not entered a valid amount.", "Automation", False, "")
      Exit Sub
    End If

    ' A result of 0 from GetMyDateFromString is treated as an unparseable date.
    If GetMyDateFromString(dt) = 0 Then
      MyMsgBox("You have not entered a valid date.", "Automation", False, "")
      Exit Sub
    End If

    If Not MyBeginTransaction("Entry", False) Then Exit Sub
    If DoEntries(which) Then
      MyCommit("Entry")
      FormMessage(0, "Entry Update", 0, 0)
      DeleteEarnings()
      DeleteCharges()
    Else
      MyRollback("Entry")
    End If
  End Sub

  ''' <summary>
  ''' The tick column is always the last column (index 10 in the SetupTransGrid layout), and column
  ''' 0 holds the TransactionID.
  ''' </summary>
  Private Sub RememberReconciled()
    RemTrans.Clear()
    For i = 0 To TransGrid.Rows.Count - 1
      Dim tid = GetInteger(TransGrid.Cells(i, 0).Value)
      If TransGrid.Cells(i, TransGrid.Cols.Count - 1).Value = True Then
        RemTrans.Add(tid)
      End If
    Next i
  End Sub

  Private Sub DeleteEarnings()
    EarningsEntryID.Text = ""
    EarningsAccountID.Text = ""
    EarningsAccount.Text = ""
    EarningsDate.Text = ""
    EarningsAmount.Text = ""
  End Sub

  Private Sub DeleteCharges()
    ChargesEntryID.Text = ""
    ChargesAccountID.Text = ""
    ChargesAccount.Text = ""
    ChargesDate.Text = ""
    ChargesAmount.Text = ""
  End Sub

  Private Sub EarningsAmount_TextChanged(sender As Object, e As EventArgs) Handles EarningsAmount.TextChanged

  End Sub

  Private Sub EarningsAmount_LostFocus(sender As Object, e As EventArgs) Handles EarningsAmount.LostFocus
    MakeLikeMoney(EarningsAmount)
  End Sub

  Private Sub ChargesAmount_TextChanged(sender As Object, e As EventArgs) Handles ChargesAmount.TextChanged

  End Sub

  Private Sub ChargesAmount_LostFocus(sender As Object, e As EventArgs) Handles ChargesAmount.LostFocus
    MakeLikeMoney(ChargesAmount)
  End Sub

  Private Sub RWDateBut_Click(sender As Object, e As EventArgs) Handles RWDateBut.Click
    CalendarSelector(Me, ReconcileDate)
  End Sub

  Private Sub EarningsDateBut_Click(sender As Object, e As EventArgs) Handles EarningsDateBut.Click
    CalendarSelector(Me, EarningsDate)
  End Sub

  Private Sub ChargesDateBut_Click(sender As Object, e As EventArgs) Handles ChargesDateBut.Click
    CalendarSelector(Me, ChargesDate)
  End Sub

  Private Sub FindAmtBut_Click(sender As Object, e As EventArgs) Handles FindAmtBut.Click
    If Not IsNumeric(FindAmt.Text) Then
      MyMsgBox("Invalid amount.", "Automation", False, "")
      Exit Sub
    End If
    ' Rewrites the typed amount in currency form before searching, so the field shows the value
    ' that was actually compared.
    FindAmt.Text = FormatCurrency(GetCurrency(FindAmt.Text))
    MyFind(FindAmt.Text, "Amt")
  End Sub

  Private Sub FindRefBut_Click(sender As Object, e As EventArgs) Handles FindRefBut.Click
    MyFind(FindRef.Text, "Ref")
  End Sub

  ''' <summary>
  ''' Searches from the row after the current one and wraps around, stopping at the first hit. For
  ''' example, with 10 rows and row 7 current it checks rows 8, 9, 0 and so on up to 7. "Ref" does a
  ''' case-sensitive substring test on column 5 and silently ignores an empty search text. "Amt"
  ''' compares the value with both the Debit (8) and Credit (9) columns. An empty grid goes straight
  ''' to "Not found".
  ''' </summary>
  Private Sub MyFind(what As String, Typ As String)
    If Typ = "Ref" AndAlso what = "" Then Exit Sub
    Dim x As Integer = 0
    If TransGrid.CurRow IsNot Nothing Then
      x = TransGrid.CurRow.Index + 1
    End If
    For i = 0 To TransGrid.Rows.Count - 1
      Dim j As Integer = (i + x) Mod TransGrid.Rows.Count
      If Typ = "Ref" Then
        If TransGrid.Cells(j, 5).Value.ToString.Contains(what) Then
          TransGrid.CurRow = TransGrid.Rows(j)
          Exit Sub
        End If
      Else
        If GetCurrency(TransGrid.Cells(j, 8).Value) = GetCurrency(what) Or GetCurrency(TransGrid.Cells(j, 9).Value) = GetCurrency(what) Then
          TransGrid.CurRow = TransGrid.Rows(j)
          Exit Sub
        End If
      End If
    Next i
    MyMsgBox("Not found.", "Automation", False, "")
  End Sub

  Private Sub OnHold_CheckedChanged(sender As Object, e As EventArgs) Handles OnHold.CheckedChanged

  End Sub

  Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
    ' A Static flag blocks a second OK from starting while DoOK is still running, for example
    ' while one of its message boxes is open.
    Static oknow As Boolean
    If oknow Then Exit Sub
    oknow = True
    DoOK()
    oknow = False
  End Sub

  Private Sub DoOK()

    ' The form is only closed once FinishReconcile reports success; after a failure the user stays
    ' on the form.
    If FinishReconcile() Then
      SaveOriginalValues()
      FinishForm(Me, "", 0)
    End If
  End Sub

  ''' <summary>
  ''' Has three paths. An earlier, non-last reconcile only has its date updated. A held reconcile
  ''' saves the form and rewrites its hold list with no stamping. A final save checks the closing
  ''' balance, asks before auto-adjusting a non-zero difference, and then does all its work in one
  ''' "Reconcile" database transaction. On any failure it rolls back and restores the ReconcileID
  ''' and CBal text captured before the transaction.
  ''' </summary>
  Private Function FinishReconcile() As Boolean
    Dim DeleteReconcile As Boolean = False

    If GetMyDateFromString(ReconcileDate.Text) = 0 Then
      MyMsgBox("Please enter a valid date for this reconciliation.", "Enter date", False, "")
      Return False
    End If

    If ValidID(ReconcileID.Text) Then
      If IsLastRec = False Then
        MySQLExecute("UPDATE Reconciles SET ReconcileDate = " & GetMyDateFromString(ReconcileDate.Text) & " WHERE ReconcileID = " & ReconcileID.Text, False, "", False)
        Return True
      End If
      ' An existing reconcile that is last gets rebuilt: its old stamps are cleared inside the
      ' transaction, so that only the current ticks end up stamped.
      DeleteReconcile = True
    End If

    ' The held path runs without a database transaction: the form is saved first, and then the
    ' item rows are rewritten.
    If OnHold.Checked Then
      If UpdateForm(Me, False, False) Then
        ' Held ticks are rewritten from scratch on each save, so the existing item rows are removed
        ' first.
        MySQLExecute("DELETE FROM ReconcileItems WHERE ReconcileID = " & GetInteger(ReconcileID.Text), False, "", False)
        HoldReconcile()
        Return True
      End If
      Return False
    End If

    If IsNumeric(CBal.Text) = False Then
      MyMsgBox("Please enter a valid closing balance.", "Automation", False, "")
      Return False
    End If

    ' Difference is CBal minus (OBal plus Cleared), as set by UpdateBal. If the user declines the
    ' adjustment, nothing is saved.
    If GetCurrency(Difference.Text) <> 0 Then
      If YesNo("Your closing balance does not match up with the items you have reconciled." & vbNewLine & vbNewLine & "Do you want to automatically adjust this account?", "Auto-adjust account?") = False Then
        Return False
      End If
    End If

    Dim Reconcile_Save As Integer = GetInteger(ReconcileID.Text)
    Dim CBal_Save As Decimal = GetCurrency(CBal.Text)

    If Not MyBeginTransaction("Reconcile", False) Then
      Return False
    End If

    '-----------------------------------------delete the reconcile if necessary
    If DeleteReconcile And ValidID(ReconcileID.Text) Then
      ' Every transaction that carried this reconcile's ID goes back to 0, so ticks the user
      ' removed are no longer counted as reconciled.
      MySQLExecute("UPDATE Transactions SET ReconcileID = 0 WHERE ReconcileID = " & ReconcileID.Text, False, "", False)
    End If

    ' A final save also drops any hold list.
    MySQLExecute("DELETE FROM ReconcileItems WHERE ReconcileID = " & GetInteger(ReconcileID.Text), False, "", False)

    ' Order matters. The adjustment entry is posted first, so AdjustEntryID is filled when the
    ' form is saved. UpdateForm runs before FinaliseReconcile, which refuses to run without a
    ' valid ReconcileID.
    If DoEntries(3) Then
      If UpdateForm(Me, False, False) Then
        If FinaliseReconcile() Then
          MyCommit("Reconcile")
          ' The card payment is offered only after the commit, so declining it or a failed
          ' transfer leaves the saved reconcile untouched.
          If AccountType.Text = "Credit Card" And GetCurrency(CBal.Text) <> 0 Then
            If YesNo("Closing balance is " & CBal.Text & vbNewLine & vbNewLine & "Do you wish to pay this amount now?", "Pay credit card?") Then
              DoTransfer(0, DAccID(2), GetInteger(AccountID.Text), GetCurrency(CBal.Text), 2)
            End If
          End If
          PickListIsOld(PickMode.PM_Accounts)
          Return True
        End If
      End If
    End If

    ' Reached when the adjustment, the form save or the stamping fails.
    MyRollback("Reconcile")
    ReconcileID.Text = Reconcile_Save.ToString
    CBal.Text = FormatCurrency(CBal_Save)
    Return False
  End Function

  ''' <summary>
  ''' A Static flag drops nested refreshes, such as an update broadcast arriving mid-load. Errors
  ''' are reported rather than thrown, and the flag is reset after the Try block either way.
  ''' </summary>
  Public Sub RefreshTransGrid(Optional Remember As Boolean = True)
    Static RefreshingTransGrid As Boolean
    If RefreshingTransGrid Then Exit Sub
    RefreshingTransGrid = True
    Try
      RefreshTransGrid_(Remember)
    Catch ex As Exception
      HandleException(ex, "while refreshing grid", "", "RefreshTransGrid")
    End Try
    RefreshingTransGrid = False
  End Sub
  Private Sub RefreshTransGrid_(Optional Remember As Boolean = True)
    Dim DT As DataTable = Nothing
    Dim SQL As String = ""
    Dim Where As String = ""
    Dim dr As DataRow
    Dim CurrentTransID As Integer
    Dim Amt, Tot As Decimal
    Dim RC As Boolean

    ' Ticks must be captured before the rows are cleared on the next lines, or they would be lost.
    If Remember Then RememberReconciled()

    WaitOn()

    With TransGrid
      .BeginUpdate()
      .Rows.Count = 0

      Dim aid As Integer = GetInteger(AccountID.Text)

      SQL = "SELECT DISTINCTROW Transactions.*,Clients.ClientID,Clients.Private,Clients.FirstName,Clients.ClientCompany,Suppliers.SupplierID,Suppliers.Supplier,Employees.EmployeeID,EFirstName,ELastName,Accounts.FullAccount FROM "
      SQL = SQL & "(((((Transactions LEFT JOIN Clients ON Clients.ClientID = Transactions.OtherID) LEFT JOIN Suppliers ON Suppliers.SupplierID = Transactions.OtherID) LEFT JOIN Payments ON Transactions.TransLinkID = Payments.PaymentID AND Payments.OnHold = 0)) LEFT JOIN Employees ON Employees.EmployeeID = Payments.EmployeeID) "
      ' The Accounts join takes whichever side of the linked payment is not this account, so
      ' OppositeAccount can label the other account of a transfer-style payment.
      SQL = SQL & "LEFT JOIN Accounts ON (Payments.AccountID = Accounts.AccountID AND Payments.FromAccountID = " & aid & ") OR (Payments.FromAccountID = Accounts.AccountID AND Payments.AccountID = " & aid & ")"
      AddWhereClause(Where, "TransAccID = " & aid)

      ' A new reconcile lists only unreconciled rows (ReconcileID 0). A last or held reconcile
      ' lists its own rows plus unreconciled ones. An earlier reconcile lists only its own rows,
      ' which is why its ticks are read-only.
      If ValidID(ReconcileID.Text) Then
        If IsLastRec Or OnHold.Checked Then
          AddWhereClause(Where, "(ReconcileID = " & ReconcileID.Text & " OR ReconcileID = 0)")
        Else
          AddWhereClause(Where, "ReconcileID = " & ReconcileID.Text)
        End If
      Else
        AddWhereClause(Where, "ReconcileID = 0")
      End If

      AddWhereClause(Where, "IsAccrual = True")

      AddWhereClause(Where, "TransRef <> '-SUMMARY-'")

      SQL = SQL & Where
      SQL = SQL & " ORDER BY TransDate DESC,TransactionID DESC "

      CurrentTransID = 0
      If MySQLQuickQuery(SQL, DT, False) Then
        For Each dr In DT.Rows
          ' The left joins can return several rows for one transaction. Rows of the same
          ' transaction share a date and ID, so the ORDER BY keeps them adjacent and only the
          ' first one adds a grid row.
          If Not CurrentTransID = dr.Item("TransactionID") Then
            CurrentTransID = dr.Item("TransactionID")
            .Rows.Add()
            Dim RowNo As Integer = .Rows.Count - 1
            .Cells(RowNo, 0).Value = dr.Item("TransactionID")
            .Cells(RowNo, 1).Value = dr.Item("TransLinkID")
            .Cells(RowNo, 2).Value = dr.Item("BaseID")
            .Cells(RowNo, 3).Value = dr.Item("TransDate")
            .Cells(RowNo, 4).Value = GetTransactionTypeString(dr.Item("TransType"))
            .Cells(RowNo, 5).Value = dr.Item("TransRef")
            Select Case dr.Item("TransType")
              ' Only these types get the "..." marker in the Memo column; other types leave it
              ' empty.
              Case TransactionType.TT_Entry, TransactionType.TT_Transfer, TransactionType.TT_Payroll, TransactionType.TT_Deposit, TransactionType.TT_Bill
                .Cells(RowNo, 6).Value = "..."
            End Select
            .Cells(RowNo, 7).Value = OppositeAccount(dr, True)
            Amt = dr.Item("TransAmount")
            ' For a "DB" account the sign is flipped, and the result goes to Debit when negative
            ' and to Credit when positive. For example, a TransAmount of 50 shows as Debit 50 on a
            ' DB account and as Credit 50 on any other account. A zero amount shows 0 in both
            ' columns.
            If DBCR.Text = "DB" Then Amt = -Amt
            If Amt < 0 Then
              Tot = -Amt
            Else
              Tot = 0
            End If
            .Cells(RowNo, 8).Value = Tot
            If Amt > 0 Then
              Tot = Amt
            Else
              Tot = 0
            End If
            .Cells(RowNo, 9).Value = Tot
            '---------put tick in check column if already reconciled----------------------------
            RC = False
            ' The tick source depends on Remember: with Remember the captured RemTrans IDs are
            ' used; otherwise a row is ticked when its stored ReconcileID equals this reconcile. A
            ' new reconcile without Remember starts with no ticks.
            If Remember Then
              For Each xtid In RemTrans
                If dr.Item("TransactionID") = xtid Then RC = True : GoTo FoundR
              Next xtid
            ElseIf ValidID(ReconcileID.Text) Then
              If dr.Item("ReconcileID") = GetInteger(ReconcileID.Text) Then RC = True
            End If
' Journal entries created from the earnings and charges panels of this form are always ticked,
' because their TransLinkID equals the entry ID stored in the panel.
FoundR:     If dr.Item("TransType") = TransactionType.TT_Entry And _
                (dr.Item("TransLinkID") = GetInteger(EarningsEntryID.Text) Or dr.Item("TransLinkID") = GetInteger(ChargesEntryID.Text)) Then
              RC = True
            End If
            SetCheck(TransGrid, RowNo, .Cols.Count - 1, RC)
          End If
        Next
      End If

      CleanupDT(DT)
      .EndUpdate()
      ' Recomputed after the fill so that Cleared, Difference and the footer totals match the
      ' restored ticks.
      UpdateBal()
      WaitOff()
    End With
  End Sub

  Public Sub SetupTransGrid()
    ' The column positions are fixed and the other methods rely on them: 0 TransactionID, 1
    ' LinkID, 2 BaseID, 3 Date, 4 Type, 5 Reference, 6 Memo, 7 Account, 8 Debit, 9 Credit, 10
    ' tick. So Cols.Count - 1 is the tick column and Cols.Count - 3 is Debit.
    SetupGridFromArray(TransGrid, {"_TransactionID", "_LinkID", "_BaseID", "Date", "Type", "Reference", "Memo", "Account", "Debit", "Credit", "^"})
    TransGrid.Cols(8).CellStyle.FormatString = "{0:C2}"
    TransGrid.Cols(9).CellStyle.FormatString = "{0:C2}"
    TransGrid.Cols(3).CellStyle.FormatString = "{0:MyDate}"
    TransGrid.Cols(3).CellStyle.FormatProvider = New PicklistModule.MyDateFormatProvider
  End Sub

  Public Sub SetupImportGrid()
    ' Import columns are 0 the matched TransactionID (0 until matched), 1 the date as the integer
    ' from GetMyDateFromString, 2 the signed amount, 3 the reference and 4 the status image.
    SetupGridFromArray(ImportGrid, {"_TransactionID", "Date", "Amount", "Reference", " "})
    ImportGrid.Cols(2).CellStyle.FormatString = "{0:C2}"
    ImportGrid.Cols(1).CellStyle.FormatString = "{0:MyDate}"
    ImportGrid.Cols(1).CellStyle.FormatProvider = New PicklistModule.MyDateFormatProvider
  End Sub

  ''' <summary>
  ''' Cleared is the sum of credit minus debit over ticked rows only, and Difference is CBal minus
  ''' (OBal plus Cleared). For example, OBal 1000 with ticked rows Credit 200 and Debit 50 gives
  ''' Cleared 150, and a CBal of 1200 leaves a Difference of 50. A non-numeric CBal counts as 0. The
  ''' footer shows only the ticked debit and credit totals.
  ''' </summary>
  Public Sub UpdateBal()
    Dim Tot As Decimal = 0
    Dim TotDB, TotCR As Decimal
    For i = 0 To TransGrid.Rows.Count - 1
      If TransGrid.Cells(i, TransGrid.Cols.Count - 1).Value = True Then
        Dim db As Decimal = GetCurrency(TransGrid.Cells(i, 8).Value)
        Dim cr As Decimal = GetCurrency(TransGrid.Cells(i, 9).Value)
        Tot = Tot + (cr - db)
        TotDB = TotDB + db
        TotCR = TotCR + cr
      End If
    Next i

    Cleared.Text = FormatCurrency(Tot)

    With TransGrid
      Dim ob As Decimal = GetCurrency(OBal.Text)
      Dim cb As Decimal
      If IsNumeric(CBal.Text) Then
        cb = GetCurrency(CBal.Text)
      Else
        cb = 0
      End If
      Dim b As Decimal = ob + Tot
      Dim diffb As Decimal = cb - b

      Difference.Text = FormatCurrency(diffb)

      .Footer.Cells(0, 8).Value = TotDB
      .Footer.Cells(0, 9).Value = TotCR
    End With
  End Sub

  Private Sub TransGrid_Click(sender As Object, e As EventArgs) Handles TransGrid.Click

  End Sub

  Private Sub TransGrid_CellDoubleClick(ByVal sender As Object, ByVal e As iGCellDoubleClickEventArgs) Handles TransGrid.CellDoubleClick
    DoEdit()
  End Sub

  ''' <summary>
  ''' Opens the source document named in the Type column, using the link ID in column 1. Types not
  ''' listed here do nothing.
  ''' </summary>
  Private Sub DoEdit()
    If TransGrid.CurRow Is Nothing Then Exit Sub
    Dim TLID As Integer = GetInteger(TransGrid.Cells(TransGrid.CurRow.Index, 1).Value)
    Select Case TransGrid.Cells(TransGrid.CurRow.Index, 4).Value
      Case "Receipt" : DoReceipt(TLID, 0, 0)
      Case "Payroll" : DoPayroll(TLID, 0)
      Case "Bill Payment" : DoBillPayment(TLID, 0, 0)
      Case "Deposit" : DoDeposit(TLID)
      Case "Entry" : DoJournalEntry(TLID)
      Case "Transfer" : DoTransfer(TLID, 0, 0, 0, 0)
    End Select
  End Sub

  ''' <summary>
  ''' Posts a two-line journal entry between this account and another account: curamt goes to this
  ''' account and -curamt to the other. Case 1 negates the earnings amount and case 2 uses the
  ''' charges amount as typed. Case 3 posts Difference against Acc_OBalE and negates it for DB
  ''' accounts. For example, a Difference of 50 posts +50 on a CR account and -50 on a DB account,
  ''' and both show as Credit 50 in the grid, closing the gap.
  ''' </summary>
  Private Function DoEntries(which As Integer) As Boolean
    Dim RS As MyRSClass = New MyRSClass
    Dim Entries As New List(Of TransactionModule.EntryDataType)
    Dim curamt As Decimal
    Dim curdate As Integer
    Dim curacc As Integer
    Dim eid As Integer
    Dim desc As String = ""

    DoEntries = False

    curacc = -1
    Select Case which
      Case 1
        If ValidID(EarningsAccountID.Text) Then
          curacc = GetInteger(EarningsAccountID.Text)
          curamt = -GetCurrency(EarningsAmount.Text)
          curdate = GetMyDateFromString(EarningsDate.Text)
          desc = "Earnings"
        End If
      Case 2
        If ValidID(ChargesAccountID.Text) Then
          curacc = GetInteger(ChargesAccountID.Text)
          curamt = GetCurrency(ChargesAmount.Text)
          curdate = GetMyDateFromString(ChargesDate.Text)
          desc = "Charges"
        End If
      Case 3
        curamt = GetCurrency(Difference.Text)
        If curamt <> 0 Then
          curacc = Acc_OBalE
          curdate = GetMyDateFromString(ReconcileDate.Text)
          desc = "Auto-adjustment"
        End If
        If DBCR.Text = "DB" Then curamt = -curamt
    End Select

    ' curacc stays -1 when no account was chosen or the difference is zero. That case counts as
    ' success with nothing posted.
    If ValidID(curacc) = False Then Return True

    desc = desc & " for reconciliation of " & FullAccount.Text & " on " & ReconcileDate.Text

    '--------------------------------------------create JE----------------------------------------------------------
    RS.DoQuery("Entries", "Entries", "EntryID", False, True, False)

    RS.AddNew()
    RS("EntryDate") = curdate
    RS("EntryMemo") = desc
    RS.Update(False, "n/a")

    eid = RS.ID
    CleanupMyRS(RS)
    '-----------------------------------------enter transaction records---------------------------------------------
    Entries.Add(New TransactionModule.EntryDataType With {.AccountID = GetInteger(AccountID.Text), .Amount = curamt, .OtherID = 0, .OtherType = "", .JEID = 0})
    Entries.Add(New TransactionModule.EntryDataType With {.AccountID = curacc, .Amount = -curamt, .OtherID = 0, .OtherType = "", .JEID = 0})
    ' On failure no entry ID is recorded, and both callers roll back their database transaction.
    If TransactionEntry(eid, Entries) = False Then
      DoEntries = False
      Exit Function
    End If

    ' Storing the ID lets RefreshTransGrid tick the new entry and lets FinaliseReconcile_ stamp
    ' it.
    Select Case which
      Case 1 : EarningsEntryID.Text = eid
      Case 2 : ChargesEntryID.Text = eid
      Case 3 : AdjustEntryID.Text = eid
    End Select

    Return True
  End Function

  ''' <summary>
  ''' Requires a saved ReconcileID. It wraps the worker with the wait cursor and a status window,
  ''' and closes the window whatever the result.
  ''' </summary>
  Public Function FinaliseReconcile() As Boolean
    If ValidID(ReconcileID.Text) = False Then
      MyMsgBox("Invalid reconcile ID.", "Automation", False, "")
      Return False
    End If

    WaitOn()
    Dim SF As StatusForm = CreateStatus("Reconciling...")
    Dim result As Boolean = FinaliseReconcile_(SF)
    NoStatus(SF)
    WaitOff()

    Return result
  End Function

  Private Function FinaliseReconcile_(Optional SF As StatusForm = Nothing) As Boolean
    Dim DT As DataTable = Nothing
    Dim SQL As String = ""
    Dim tid, lid As Integer
    ' The progress total is the ticked row count plus 3 for the auto-entry steps. For example, 5
    ' ticked rows give a maxrec of 8, and crec reaches 8 at the end.
    Dim maxrec As Integer = 3
    Dim crec As Integer = 0
    For i = 0 To TransGrid.Rows.Count - 1
      If TransGrid.Cells(i, TransGrid.Cols.Count - 1).Value = True Then
        maxrec = maxrec + 1
      End If
    Next i

    Dim TransType As String

    For i = 0 To TransGrid.Rows.Count - 1
      tid = GetInteger(TransGrid.Cells(i, 0).Value)
      lid = GetInteger(TransGrid.Cells(i, 1).Value)
      TransType = TransGrid.Cells(i, 4).Value
      If TransGrid.Cells(i, TransGrid.Cols.Count - 1).Value = True Then
        Select Case TransType
          ' Receipts, payrolls and bill payments stamp every transaction of that type sharing the
          ' link ID, so all lines of the document are reconciled together. An invalid link shows a
          ' warning, and the loop carries on.
          Case "Receipt" '----------------receipts are a special case------------------------------
            If Not ValidID(lid) Then
              MyMsgBox("Warning - Invalid LinkID for reconciliation of a receipt.", "Automation", False, "")
            Else
              AddToBatchSQL("UPDATE Transactions SET ReconcileID = " & ReconcileID.Text & " WHERE TransType = " & TransactionType.TT_Receipt & " AND TransLinkID = " & lid, SQL, False, False)
            End If
          Case "Payroll" '---------------payrolls are a special case------------------------------
            If Not ValidID(lid) Then
              MyMsgBox("Warning - Invalid LinkID for reconciliation of a payroll transaction.", "Automation", False, "")
            Else
              AddToBatchSQL("UPDATE Transactions SET ReconcileID = " & ReconcileID.Text & " WHERE TransType = " & TransactionType.TT_Payroll & " AND TransLinkID = " & lid, SQL, False, False)
            End If
          Case "Bill Payment" '---------------------bill payments are a special case-----------------
            If Not ValidID(lid) Then
              MyMsgBox("Warning - Invalid LinkID for reconciliation of a bill payment.", "Automation", False, "")
            Else
              AddToBatchSQL("UPDATE Transactions SET ReconcileID = " & ReconcileID.Text & " WHERE TransType = " & TransactionType.TT_BillPayment & " AND TransLinkID = " & lid, SQL, False, False)
            End If
          Case "Deposit" '----------------------------------------deposits are a special case-------------
            If Not ValidID(lid) Then
              MyMsgBox("Warning - Invalid LinkID for reconciliation of a deposit.", "Automation", False, "")
            Else
              AddToBatchSQL("UPDATE Transactions SET ReconcileID = " & ReconcileID.Text & " WHERE TransType = " & TransactionType.TT_Deposit & " AND TransLinkID = " & lid, SQL, False, False)
              ' A deposit also stamps the receipt, bill payment and payroll transactions of every
              ' payment gathered into that deposit.
              If MySQLQuickQuery("Select PaymentID from Payments WHERE DepositID = " & lid, DT, False) Then
                For j = 0 To DT.Rows.Count - 1
                  AddToBatchSQL("UPDATE Transactions SET ReconcileID = " & ReconcileID.Text & " WHERE (TransType = " & TransactionType.TT_Receipt & " OR TransType = " & TransactionType.TT_BillPayment & " OR TransType = " & TransactionType.TT_Payroll & ") AND TransLinkID = " & DT.Rows(j).Item("PaymentID"), SQL, False, False)
                Next j
              End If
              CleanupDT(DT)
            End If
          ' Entries and transfers stamp only this one transaction, chosen by its own ID rather
          ' than by the link ID.
          Case "Entry" '---------------------entry is a special case----------------------
            If Not ValidID(tid) Then
              MyMsgBox("Warning - Invalid ID for reconciliation of a journal entry.", "Automation", False, "")
            Else
              AddToBatchSQL("UPDATE Transactions SET ReconcileID = " & ReconcileID.Text & " WHERE TransType = " & TransactionType.TT_Entry & " AND TransactionID = " & tid, SQL, False, False)
            End If
          Case "Transfer" '--------------------transfer is a special case---------------------
            If Not ValidID(tid) Then
              MyMsgBox("Warning - Invalid ID for reconciliation of a transfer.", "Automation", False, "")
            Else
              AddToBatchSQL("UPDATE Transactions SET ReconcileID = " & ReconcileID.Text & " WHERE TransType = " & TransactionType.TT_Transfer & " AND TransactionID = " & tid, SQL, False, False)
            End If
        End Select
        crec = crec + 1
        StatusProgressUpdate(SF, crec, maxrec, "records", False)
      End If
    Next i
    '--------------------------------------------reconcile auto entries-----------------------------------------------
    For i = 1 To 3
      Select Case i
        Case 1
          tid = GetInteger(EarningsEntryID.Text)
        Case 2
          tid = GetInteger(ChargesEntryID.Text)
        Case 3
          tid = GetInteger(AdjustEntryID.Text)
      End Select
      If ValidID(tid) Then AddToBatchSQL("UPDATE Transactions SET ReconcileID = " & ReconcileID.Text & " WHERE TransType = " & TransactionType.TT_Entry & " AND TransLinkID = " & tid, SQL, False, False)
      crec = crec + 1
      StatusProgressUpdate(SF, crec, maxrec, "records", False)
    Next i
    '-------------------------------------------------------------------------------------------------------------------------

    If SQL <> "" Then
      If MySQLExecute(SQL, False, "Reconcile", False) = -1 Then Return False
    End If

    Return True

  End Function

  ''' <summary>
  ''' Adds one ReconcileItems row per ticked transaction. Any SQL that RS.Update leaves in SQL is
  ''' executed afterwards. The caller deletes the old items first, so the list ends up matching the
  ''' current ticks exactly.
  ''' </summary>
  Private Sub HoldReconcile()
    Dim RS As MyRSClass = New MyRSClass, SQL As String = ""

    WaitOn()
    '--------------------------insert items in transaction list into reconciled items------------
    RS.DoQuery("ReconcileItems", "", "", False, True, False)
    For i = 0 To TransGrid.Rows.Count - 1
      If TransGrid.Cells(i, TransGrid.Cols.Count - 1).Value = True Then
        RS.AddNew()
        RS("ReconcileID") = GetInteger(ReconcileID.Text)
        RS("TransactionID") = GetInteger(TransGrid.Cells(i, 0).Value)
        RS.Update(False, SQL)
      End If
    Next
    CleanupMyRS(RS)

    If SQL <> "" Then MySQLExecute(SQL, False, "Hold reconcile", False)

    WaitOff()
  End Sub

  ''' <summary>
  ''' Ticks each grid row whose TransactionID is in the hold list. Held items that are no longer
  ''' listed in the grid are ignored.
  ''' </summary>
  Private Sub LoadHold()
    Dim DT As DataTable = Nothing, tid As Integer

    WaitOn()

    If MySQLQuickQuery("Select * from ReconcileItems WHERE ReconcileID = " & GetInteger(ReconcileID.Text), DT, False) Then
      For i = 0 To DT.Rows.Count - 1
        Dim dtid As Integer = DT.Rows(i).Item("TransactionID")
        For j = 0 To TransGrid.Rows.Count - 1
          tid = GetInteger(TransGrid.Cells(j, 0).Value)
          If dtid = tid Then
            SetCheck(TransGrid, j, TransGrid.Cols.Count - 1, True)
          End If
        Next j
      Next i
    End If

    CleanupDT(DT)

    UpdateBal()
    WaitOff()
  End Sub

  Private Sub TransGrid_CellClick(ByVal sender As Object, ByVal e As iGCellClickEventArgs) Handles TransGrid.CellClick
    ' Ticks can be toggled only on a last reconcile and only in the tick column. Each toggle marks
    ' the grid as changed and recomputes the balances.
    If IsLastRec Then
      If e.ColIndex = TransGrid.Cols.Count - 1 Then
        Grid_CheckClick(TransGrid, e.RowIndex, e.ColIndex)
        HaveGridChanges = True
        UpdateBal()
      End If
    End If
  End Sub

  Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
    Me.Close()
  End Sub

  Private Sub ReconcileForm_Activated(sender As Object, e As EventArgs) Handles Me.Activated
    ' Runs on every activation, so the layout is reapplied whenever the form regains focus.
    BigForm(Me)
    ShowImportFrame()
  End Sub

  ''' <summary>
  ''' A Static flag stops the toggle from running again while it is already running.
  ''' </summary>
  Private Sub AllBut_Click(sender As Object, e As EventArgs) Handles AllBut.Click
    Static doalling As Boolean
    If doalling Then Exit Sub
    doalling = True
    DoAll()
    doalling = False
  End Sub

  Private Sub DoAll()
    If Not IsLastRec Then Exit Sub
    Dim makeallticked As Boolean

    ' Tag drives a toggle. When Tag is not "All" every row is ticked and Tag becomes "All"; the
    ' next press clears every tick and sets "None". Rows hidden by the filter are changed too.
    If AllBut.Tag = "All" Then
      makeallticked = False
    Else
      makeallticked = True
    End If

    WaitOn()
    TransGrid.BeginUpdate()

    For i = 0 To TransGrid.Rows.Count - 1
      Call SetCheck(TransGrid, i, TransGrid.Cols.Count - 1, makeallticked)
    Next i
    TransGrid.EndUpdate()
    WaitOff()
    HaveGridChanges = True
    UpdateBal()

    If makeallticked = True Then
      AllBut.Tag = "All"
    Else
      AllBut.Tag = "None"
    End If

  End Sub

  Private Sub ImportBut_Click(sender As Object, e As EventArgs) Handles ImportBut.Click
    Dim InImport As Boolean
    If InImport Then Exit Sub
    InImport = True
    ImportClick()
    InImport = False
  End Sub
  ''' <summary>
  ''' The file dialog opens in the last import folder saved in the ini file, and the chosen folder
  ''' is saved for next time. The whole file is split on CRLF, and the format comes from the last
  ''' three characters of the path. Any extension other than csv or qif yields no rows and the "No
  ''' valid data" message. Rows are cleared before parsing, so a failed import leaves the import
  ''' grid empty.
  ''' </summary>
  Private Sub ImportClick()
    Dim FileSpec As String
    Dim DirName As String
    Dim FileName As String
    Dim AllLines As String
    Dim Lines() As String
    Dim Fields() As String
    Dim ImportType As String
    Dim DateField As String
    Dim AmountField As String
    Dim Ref As String

    '---------------get file name and directory-------
    Dim ImportDir As String = GetIniVal("Config", "LastImportDir")
    If ImportDir = "" Then ImportDir = AppDotPath() & "\"
    FileSpec = FileDLG("Select import file...", "", ImportDir, 1, 10, 1, Me)
    If FileSpec = "" Then Exit Sub
    DirName = IO.Path.GetDirectoryName(FileSpec)
    FileName = IO.Path.GetFileName(FileSpec)

    SetIniVal("Config", "LastImportDir", DirName)


    '---------------read lines from file and make sure there are some------------------------------------------------
    AllLines = MyReadFile(FileSpec)
    If AllLines = "" Then
      MyMsgBox("No file data found.", "Automation", False, "")
      Exit Sub
    End If

    Lines = Split(AllLines, vbNewLine)

    If Not IsArray(Lines) Then
      MyMsgBox("Invalid data in file.", "Automation", False, "")
      Exit Sub
    End If
    '-------------------------------------------read lines from file and convert to proper format------------
    ImportType = LCase(Microsoft.VisualBasic.Right(FileSpec, 3))
    ImportGrid.Rows.Clear()
    For i = LBound(Lines) To UBound(Lines)
      ' CSV fields are taken as date, amount and reference. Lines with fewer than three fields, or
      ' with an empty date or amount, are skipped.
      If ImportType = "csv" Then
        Fields = SplitCSVLineToArray(Lines(i), True)
        If Not IsArray(Fields) Then Continue For
        If Not UBound(Fields) >= 2 Then Continue For
        DateField = Fields(0)
        AmountField = Fields(1)
        Ref = Fields(2)
        If DateField <> "" And AmountField <> "" Then
          Dim NewRow As iGRow = ImportGrid.Rows.Add()
          NewRow.Cells(0).Value = 0
          NewRow.Cells(1).Value = GetMyDateFromString(DateField)
          NewRow.Cells(2).Value = GetCurrency(AmountField)
          NewRow.Cells(3).Value = Ref
        End If
      End If

      ' At each "^" separator it looks back up to three lines for D (date), T (amount) and P
      ' (payee, used as the reference), ignoring letter case. A record is taken only if all three
      ' fall within those three lines. For example, D, T, P, M, ^ finds M, P and T, so the record
      ' is dropped.
      If ImportType = "qif" Then
        If Trim(Lines(i)) = "^" Then '-------transaction separator
          Dim PLine, DLine, TLine As Integer
          PLine = 0 : DLine = 0 : TLine = 0
          ' Math.Min stops the look-back from going before the first line.
          For j = 1 To Math.Min(3, i)
            Select Case LCase(Microsoft.VisualBasic.Left(Lines(i - j), 1))
              Case "d"
                DLine = j
              Case "t"
                TLine = j
              Case "p"
                PLine = j
            End Select
          Next j
          '-------------if got 3 types of lines move in data------------------
          If DLine > 0 And TLine > 0 And PLine > 0 Then
            DateField = Trim(Microsoft.VisualBasic.Right(Lines(i - DLine), Len(Lines(i - DLine)) - 1))
            AmountField = Trim(Microsoft.VisualBasic.Right(Lines(i - TLine), Len(Lines(i - TLine)) - 1))
            Ref = Trim(Microsoft.VisualBasic.Right(Lines(i - PLine), Len(Lines(i - PLine)) - 1))
            If DateField <> "" And AmountField <> "" Then
              Dim NewRow As iGRow = ImportGrid.Rows.Add()
              NewRow.Cells(0).Value = 0
              NewRow.Cells(1).Value = GetMyDateFromString(DateField)
              NewRow.Cells(2).Value = GetCurrency(AmountField)
              NewRow.Cells(3).Value = Ref
            End If
          End If
        End If
      End If
    Next
    '----------------show import grid and show how many lines imported----------------------------
    If ImportGrid.Rows.Count > 0 Then
      ImportFrame.Visible = True
      ShowImportFrame()
    Else
      MyMsgBox("No valid data found in file.", "Automation", False, "")
      Exit Sub
    End If

    ProcessImport()

  End Sub

  ''' <summary>
  ''' For each import row it collects TransGrid rows with equal date and signed amount, where a
  ''' row's amount is -Debit when the debit is positive and the Credit otherwise. So an import
  ''' amount of -25 matches a row showing Debit 25. One candidate gets ticked. Several candidates
  ''' with exactly one reference match tick that one. Otherwise the row shows a cross for none or
  ''' the outstanding image for ambiguous matches.
  ''' </summary>
  Private Sub ProcessImport()
    Dim Date_ As Integer
    Dim Amt As Decimal
    Dim Ref As String
    Dim Date2 As Integer
    Dim Amt2 As Decimal
    Dim Ref2 As String
    Dim TID As Integer
    Dim AC, BC As Integer
    Dim AnyTicked As Boolean

    WaitOn()
    Match.Clear()

    Dim maxrows As Integer = ImportGrid.Rows.Count
    Dim cr, cb As Integer

    AnyTicked = False

    ImportGrid.BeginUpdate()
    TransGrid.BeginUpdate()

    For i = 0 To ImportGrid.Rows.Count - 1

      Date_ = ImportGrid.CellValues(i, 1)
      Amt = ImportGrid.CellValues(i, 2)
      Ref = ImportGrid.CellValues(i, 3)
      AC = 0 : BC = 0

      For j = 0 To TransGrid.Rows.Count - 1

        TID = GetInteger(TransGrid.CellValues(j, 0))
        Date2 = TransGrid.CellValues(j, 3)
        Amt2 = TransGrid.CellValues(j, 8)
        ' Reverses the grid's debit/credit split back into one signed amount, so it can be
        ' compared directly with the imported amount.
        If Amt2 > 0 Then Amt2 = -Amt2 Else Amt2 = TransGrid.CellValues(j, 9)
        Ref2 = TransGrid.CellValues(j, 5)

        If Date_ = Date2 And Amt = Amt2 Then
          AC = AC + 1
          Dim NewMatch As New MatchType
          NewMatch.IRow = i
          NewMatch.TRow = j
          If Ref <> "" And Ref2 <> "" Then
            If LCase(Trim(Ref)) = LCase(Trim(Ref2)) Then
              NewMatch.RefMatch = True
              BC = BC + 1
            End If
          End If
          Match.Add(NewMatch)
        End If
      Next

      If AC = 0 Then
        ImportGrid.Cells(i, ImportGrid.Cols.Count - 1).ImageIndex = 1
      ElseIf AC = 1 Then
        For j = 0 To Match.Count - 1
          If Match(j).IRow = i Then
            Match(j).Chosen = True
            TID = GetInteger(TransGrid.CellValues(Match(j).TRow, 0))
            ImportGrid.CellValues(Match(j).IRow, 0) = TID
            ImportGrid.Cells(Match(j).IRow, ImportGrid.Cols.Count - 1).ImageIndex = 0
            ' The status column's value is set to one space for a good match and to two spaces on
            ' ambiguous rows.
            ImportGrid.CellValues(Match(j).IRow, ImportGrid.Cols.Count - 1) = " "
            If TransGrid.CellValues(Match(j).TRow, TransGrid.Cols.Count - 1) = False Then
              SetCheck(TransGrid, Match(j).TRow, TransGrid.Cols.Count - 1, True)
              AnyTicked = True
            End If
            cr = cr + 1
            Exit For
          End If
        Next
      ElseIf BC = 1 Then
        For j = 0 To Match.Count - 1
          If Match(j).IRow = i And Match(j).RefMatch = True Then
            Match(j).Chosen = True
            TID = GetInteger(TransGrid.CellValues(Match(j).TRow, 0))
            ImportGrid.CellValues(Match(j).IRow, 0) = TID
            ImportGrid.Cells(Match(j).IRow, ImportGrid.Cols.Count - 1).ImageIndex = 0
            ImportGrid.CellValues(Match(j).IRow, ImportGrid.Cols.Count - 1) = " "
            If TransGrid.CellValues(Match(j).TRow, TransGrid.Cols.Count - 1) = False Then
              SetCheck(TransGrid, Match(j).TRow, TransGrid.Cols.Count - 1, True)
              AnyTicked = True
            End If
            cr = cr + 1
            Exit For
          End If
        Next
      Else
        ImportGrid.Cells(i, ImportGrid.Cols.Count - 1).ImageIndex = 2
        For j = 0 To Match.Count - 1
          If Match(j).IRow = i Then ImportGrid.CellValues(Match(j).IRow, ImportGrid.Cols.Count - 1) = "  "
        Next
        cb = cb + 1
      End If

    Next i
    ImportGrid.EndUpdate()
    TransGrid.EndUpdate()

    ' Balances are recomputed only when a previously unticked row was newly ticked.
    If AnyTicked Then UpdateBal()

    Dim result As String = CStr(maxrows) & " records processed."
    If cr > 0 Then result = result & vbNewLine & CStr(cr) & " records with good matches."
    If cb > 0 Then result = result & vbNewLine & CStr(cb) & " records with multiple matches."
    ' The "no match" count is every row that was not a good match, so rows already counted as
    ' multiple matches are included. For example, 10 rows with 6 good and 2 multiple report 4 with
    ' no match.
    If maxrows - cr > 0 Then result = result & vbNewLine & CStr(maxrows - cr) & " records with no match."
    WaitOff()
    MyMsgBox(result, "Automation", False, "")
  End Sub

  Private Sub PrintBut_Click(sender As Object, e As EventArgs) Handles PrintBut.Click

    If OnHold.Checked Then
      MyMsgBox("This reconciliation is on hold.", "Automation", False, "")
      Exit Sub
    End If
    ' Printing runs the full FinishReconcile first, so a successful print also saves and stamps
    ' the reconcile.
    If FinishReconcile() Then DoReconcileReport(GetInteger(ReconcileID.Text))
  End Sub

  Private Sub ShowCombo_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles ShowCombo.SelectedIndexChanged
    If FormReady Then CheckFilter()
  End Sub

  Private Sub CheckFilter()
    With TransGrid
      .BeginUpdate()

      For i = 0 To .Rows.Count - 1

        ' Cols.Count - 3 is the Debit column, so a zero debit marks a credit row. "Debits only"
        ' hides those rows, "Credits only" hides rows that have a debit, and any other choice
        ' shows everything. Hidden rows go through NoCheck, and shown rows have their tick re-set
        ' from their current value.
        If GetCurrency(.CellValues(i, .Cols.Count - 3)) = 0 Then
          If ShowCombo.Text = "Debits only" Then
            Call NoCheck(TransGrid, i, TransGrid.Cols.Count - 1)
            .Rows(i).Visible = False
          Else
            Call SetCheck(TransGrid, i, TransGrid.Cols.Count - 1, .CellValues(i, .Cols.Count - 1) = True)
            .Rows(i).Visible = True
          End If
        Else
          If ShowCombo.Text = "Credits only" Then
            Call NoCheck(TransGrid, i, TransGrid.Cols.Count - 1)
            .Rows(i).Visible = False
          Else
            Call SetCheck(TransGrid, i, TransGrid.Cols.Count - 1, .CellValues(i, .Cols.Count - 1) = True)
            .Rows(i).Visible = True
          End If
        End If
      Next i

      .EndUpdate()

    End With

  End Sub

  Private Sub ReBut_Click(sender As Object, e As EventArgs) Handles ReBut.Click
    Static DoingRe As Boolean
    If DoingRe Then Exit Sub
    DoingRe = True
    DoRe()
    DoingRe = False
  End Sub

  Private Sub DoRe()
    ' Reruns matching of the current import rows against TransGrid without rereading the file, for
    ' example after the grid has been refreshed.
    ProcessImport()
  End Sub

  Private Sub ReconcileForm_Resize(sender As Object, e As EventArgs) Handles Me.Resize
    ' TransFrame fills down to 24 pixels plus the OK button height above the bottom edge. The
    ' import frame takes the same height and stays pinned 12 pixels from the right edge.
    TransFrame.Height = ClientSize.Height - TransFrame.Top - OKBut.Height - 24
    ImportFrame.Height = TransFrame.Height
    ImportFrame.Left = Me.ClientSize.Width - ImportFrame.Width - 12
  End Sub

End Class
