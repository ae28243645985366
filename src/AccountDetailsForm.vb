' Maintains one row of the Accounts table through this form. PrepMe loads the combos and sets
' which controls can be edited. Events stay inert until PrepMe sets Prepped. The OK path checks
' the name, the account type and that the name is unique under the same parent, then saves through
' UpdateForm. After saving it may post an opening balance as a balanced two-line entry inside a
' database transaction. The ledger button opens a LedgerForm filtered to this account, or a
' SalesForm when the account is Acc_WIP.
Imports Automation.Glob

Public Class AccountDetailsForm
    Inherits MyBaseFormClass

    Dim IsNew As Boolean
    Dim Prepped As Boolean = False

    Private Sub DoLedgerButClick()

        If CheckAccess(9, -1, "Access denied." & vbCrLf & vbCrLf & "The current user does not have permission to use this function.") = False Then Exit Sub

        ' The Acc_WIP account has no ledger view here. It needs a second access check and then
        ' shows the sales form set to open invoices.
        If GetInteger(AccountID.Text) = Acc_WIP Then
            'Jobs In Progress

            If CheckAccess(20, -1, "Access denied." & vbCrLf & vbCrLf & "The current user does not have permission to use this function.") = False Then Exit Sub

            ' GoToUniqueForm returns a form ID that is resolved to an instance. The type test
            ' guards the cast if another form type comes back.
            Dim F As MyBaseFormClass = GetFormRefFromID(GoToUniqueForm(GetType(SalesForm), False, 0))
            If TypeOf F Is SalesForm Then
                DirectCast(F, SalesForm).TypeCombo.Text = "Open invoices"
            End If

        Else
            Dim F As MyBaseFormClass = GetFormRefFromID(GoToUniqueForm(GetType(LedgerForm), False, 0))
            If TypeOf F Is LedgerForm Then
                Dim l As LedgerForm = DirectCast(F, LedgerForm)
                l.AccountID.Text = AccountID.Text
                l.Account.Text = Account.Text
                ' Fills in this account's ID and name and sets RestrictAccount, so the ledger
                ' opens showing only this account.
                l.TypeCombo.SelectedIndex = 0
                l.RestrictAccount.Checked = True
            End If
        End If

    End Sub

    Private Function DoOKButClick() As Boolean

        If Account.Text = "" Then
            MyMsgBox("The account must have a name.", "Automation", False, "")
            Account.Focus()

            Return False
        End If

        If ValidID(AccountTypeID.Text) = False Then
            MyMsgBox("You must select an account type.", "Automation", False, "")
            AccCombo.Focus()
            Return False
        End If

        ' The name only has to be unique among siblings with the same SubOfID. The account's own
        ' ID is excluded, so re-saving an unchanged record does not count as a duplicate.
        Dim q As String = "Select Account from Accounts WHERE Account = " & CreateMySQLQueryString(Account.Text) & " AND AccountID <> " & GetInteger(AccountID.Text).ToString() & " AND SubOfID = " & GetInteger(SubOfID.Text).ToString()

        If MySQLCheckQuery(q, False) Then
            MyMsgBox("That account name has already been used." & vbCrLf & vbCrLf & q, "Duplicate Account Name", False, "")
            Account.Focus()

            Return False
        End If

        ' The record is saved first, so SetFullAccount and AccountOpeningBalance work on the
        ' stored row.
        If UpdateForm(Me, True, False) = False Then Return False

        SetFullAccount(GetInteger(AccountID.Text))
        AccountOpeningBalance()

        If IsNew = True Then
            ' The Equipment Register offer only applies to brand-new Fixed Asset accounts, never
            ' to edits.
            If AccCombo.Text = "Fixed Asset" Then
                If YesNo("Would you like to add this item to the Equipment Register?", "Add to Equipment Register?") Then
                    DoEquipment(0, Account.Text)
                End If
            End If
        End If

        SaveOriginalValues()

        FinishForm(Me, "", 0)

        Return True

    End Function

    Private Sub AccountOpeningBalance()

        ' Exits before posting when the box is disabled, the signed amount is zero, or the account
        ' already has transactions. This matches PrepMe, which only unlocks the box in that last
        ' case.
        Dim Entries As New List(Of EntryDataType)

        If CBBox.Enabled = False Then Exit Sub

        Dim amt As Decimal = GetCurrency(CBBox.Text)
        ' Debit balances are stored negative. For example, 500 with DB gives amt = -500, so the
        ' account line is -500 and the Acc_OBalE line is +500, which sums to zero.
        If DBCR.Text = "DB" Then amt = -amt

        If amt = 0 Then Exit Sub

        If HaveTransactions() = True Then Exit Sub

        ' Every failure after this point calls MyRollback with the same name, so a half-written
        ' entry is never committed.
        If MyBeginTransaction("Opening Balance", False) = False Then Exit Sub

        Dim rs As New MyRSClass

        If rs.DoQuery("Entries", "Entries", "EntryID", False, True, False) = False Then
            MyRollback("Opening Balance")
            Exit Sub
        End If

        If rs.AddNew = False Then
            MyRollback("Opening Balance")
            Exit Sub
        End If

        rs("EntryDate") = GetMyDateFromDate(Now)
        rs("EntryMemo") = "Opening balance entry for " & Account.Text
        rs.Update()

        ' rs.ID, read after Update, is the new EntryID. It links both entry lines to the header
        ' row.
        Dim EntryID As Integer = rs.ID
        Dim ed As EntryDataType
        ed = New EntryDataType With {
            .AccountID = GetInteger(AccountID.Text),
            .Amount = amt,
            .OtherID = CStr(0),
            .OtherType = "",
            .JEID = 0
        }
        Entries.Add(ed)

        ed = New EntryDataType With {
            .AccountID = Acc_OBalE,
            .Amount = -amt,
            .OtherID = CStr(0),
            .OtherType = "",
            .JEID = 0
        }
        Entries.Add(ed)

        If TransactionEntry(EntryID, Entries) = False Then
            MyRollback("Opening Balance")
            Exit Sub
        End If

        MyCommit("Opening Balance")
        Entries.Clear()
        PickListIsOld(PicklistModule.PickMode.PM_Accounts)

    End Sub

    ''' <summary>
    ''' The type filter on parent candidates is only applied when both the account and its type are
    ''' valid. A new account therefore sees all accounts that are not hidden.
    ''' </summary>
    Public Overrides Sub PrepMe()

        Dim q As String = ""
        q = "Hidden = False"

        If ValidID(AccountID.Text) And ValidID(AccountTypeID.Text) = True Then
            q &= " AND AccountTypeID = " & AccountTypeID.Text

        End If

        LoadSubs(SubCombo, "Accounts", "AccountID", "FullAccount", CInt(AccountID.Text), True, q, True, False, "", "AccountID", "")
        q = ""
        LoadSubs(AccCombo, "AccountTypes", "AccountTypeID", "AccountType", 0, False, q, True, False, "", "", "")
        ' Selecting items here fires the SelectedIndexChanged handlers. They return early because
        ' Prepped is still False, so they cannot overwrite SubOfID or AccountTypeID.
        FindComboNumberValue(SubCombo, GetInteger(SubOfID.Text))
        FindComboNumberValue(AccCombo, GetInteger(AccountTypeID.Text))
        SubCombo.Enabled = True

        CBBox.Text = CurrentBalance.Text

        If ValidID(AccountID.Text) = True Then
            IsNew = False

            LedgerBut.Visible = True

            ' When another account names this one as its parent, the parent choice is disabled, so
            ' an account that has children cannot be moved.
            If MySQLCheckQuery("Select * from Accounts WHERE SubOfID = " & AccountID.Text, False) Then
                SubCombo.Enabled = False
            End If

            If DBCR.Text = "DB" Then

                ' The stored balance is negative for debits, so it is negated for display. For
                ' example, -250 is shown as 250 with DB.
                CBBox.Text = FormatCurrency(-GetCurrency(CurrentBalance.Text))

            End If

            ' The type is locked for existing accounts and left open for new ones.
            MyLock(AccCombo, True)

        Else
            IsNew = True

            MyLock(AccCombo, False)

            LedgerBut.Visible = False

        End If

        MyLock(CBBox, True)

        ' Only a zero balance with no posted transactions is unlocked, so an opening balance can
        ' be entered just once.
        If GetCurrency(CBBox.Text) = 0 Then
            If HaveTransactions() = False Then
                MyLock(CBBox, False)
            End If
        End If

        ' System accounts keep their name, parent and hidden flag fixed.
        MyLock(Account, IsSystem.Checked)
        MyLock(SubCombo, IsSystem.Checked)
        MyLock(IsHidden, IsSystem.Checked)
        CheckTax()

        Prepped = True

    End Sub

    ''' <summary>
    ''' A new account with no valid ID reports False without running a query.
    ''' </summary>
    Private Function HaveTransactions() As Boolean

        If ValidID(AccountID.Text) Then
            If MySQLCheckQuery("Select TransactionID from Transactions WHERE TransAccID = " & AccountID.Text & " LIMIT 1", False) Then
                Return True
            End If
        End If

        Return False

    End Function

    Private Sub SelectTaxBut_Click()

        DoPicklist(PicklistModule.PickMode.PM_TaxCodes, False, "", FormID, GetInteger(UTaxCodeID.Text), "", 0, False, False, False, Nothing)

    End Sub

    ''' <summary>
    ''' Receives the picklist result sent back to this FormID. It stores the ID and shows the
    ''' looked-up code.
    ''' </summary>
    Public Overrides Sub MyEvent(what As String, id As Object)

        Select Case what
            Case "Tax Code"
                UTaxCodeID.Text = id.ToString
                TaxCode.Text = GetTaxCode(GetInteger(id), False)

        End Select

    End Sub

    Private Sub CheckTax()

        ' Tax fields apply only to these three types. For any other type they are hidden and
        ' cleared, so no stale tax code is saved.
        If AccCombo.Text = "Expense" Or AccCombo.Text = "Other Expense" Or AccCombo.Text = "Fixed Asset" Then

            TaxLabel.Visible = True
            TaxCode.Visible = True
            SelectTaxBut.Visible = True

            If ValidID(UTaxCodeID.Text) Then
                TaxCode.Text = GetTaxCode(GetInteger(UTaxCodeID.Text), False)
            Else
                UTaxCodeID.Text = ""
                TaxCode.Text = ""
            End If

        Else

            TaxLabel.Visible = False
            TaxCode.Visible = False
            SelectTaxBut.Visible = False
            UTaxCodeID.Text = ""
            TaxCode.Text = ""

        End If

    End Sub

    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click

        Me.Close()

    End Sub

    Private Sub Label6_Click(sender As Object, e As EventArgs) Handles TaxLabel.Click

    End Sub

    Private Sub AccCombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles AccCombo.SelectedIndexChanged

        If Prepped = False Then Exit Sub

        ' Copies the chosen item's IntValue into the bound ID field, then reapplies DoSpecials and
        ' the tax rule for the new type.
        AccountTypeID.Text = AccCombo.Items(AccCombo.SelectedIndex).IntValue.ToString
        DoSpecials(Me)
        CheckTax()

    End Sub

    Private Sub Account_KeyPress(sender As Object, e As KeyPressEventArgs) Handles Account.KeyPress

        If Prepped = False Then Exit Sub

        ' A colon is swallowed by setting the key to a null char, and the user is told to use the
        ' sub-account button instead.
        If e.KeyChar = ":" Then
            e.KeyChar = vbNullChar
            MyMsgBox("To add a sub-account, click on the Sub-Account button.", "Automation", False, "")
        End If

    End Sub

    Private Sub LedgerBut_Click(sender As Object, e As EventArgs) Handles LedgerBut.Click
        ' The Static flag persists across calls and blocks a second click while the first is still
        ' running.
        Static doingFormButton As Boolean
        If doingFormButton Then Exit Sub
        doingFormButton = True
        DoLedgerButClick()
        doingFormButton = False
    End Sub

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        Static clickIsDoing As Boolean
        If clickIsDoing Then Exit Sub
        clickIsDoing = True
        Dim x As Boolean = DoOKButClick()
        clickIsDoing = False
        ' The form only closes when validation and saving succeeded. On failure it stays open with
        ' focus on the offending field.
        If x = True Then Me.Close()
    End Sub

    Private Sub SubCombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles SubCombo.SelectedIndexChanged

        If Prepped = False Then Exit Sub

        DoSubComboClick()

    End Sub

    Private Sub DoSubComboClick()

        ' A sub-account takes its parent's type from the database, and the type combo is locked to
        ' match.
        SubOfID.Text = SubCombo.Items(SubCombo.SelectedIndex).IntValue.ToString

        If ValidID(SubOfID.Text) Then

            MyLock(AccCombo, True)

            Dim dt As DataTable = MySQLGetDataTable("Select AccountTypeID from Accounts WHERE AccountID = " & SubOfID.Text, False)

            If DTHasResults(dt, False) = True Then

                AccountTypeID.Text = CStr(dt.Rows(0)("AccountTypeID"))
                FindComboNumberValue(AccCombo, GetInteger(AccountTypeID.Text))
                MySQLModule.CleanupDT(dt)

            End If

        Else

            ' With no parent, the type is unlocked only for a new account, matching the lock rule
            ' in PrepMe.
            MyLock(AccCombo, ValidID(AccountID.Text))

        End If

    End Sub

    Private Sub AccountDetailsForm_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub

    Private Sub SelectTaxBut_Click(sender As Object, e As EventArgs) Handles SelectTaxBut.Click

        DoPicklist(PicklistModule.PickMode.PM_TaxCodes, False, "", FormID, GetInteger(UTaxCodeID.Text), "", 0, False, False, False, Nothing)

    End Sub


    Private Sub AccountDetailsForm_Activated(sender As Object, e As EventArgs) Handles Me.Activated

    End Sub

End Class
