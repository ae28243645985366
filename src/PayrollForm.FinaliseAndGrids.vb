' Validates and saves a payroll payment, and handles edits in its pay and deduction grids.
' FinalisePayroll_ runs its checks in a fixed order, and some of them can end the save or ask the
' user. It then undoes and re-posts the payment inside one database transaction, and rolls back on
' any failure. The grid edit handlers turn each cell edit into a call to GridChange. GridChange
' keeps quantity, multiplier and total in step, flags HaveGridChanges and re-runs DoPayCalc. The
' Trigger and SetStuff methods let other code drive this form, to finalise, print, email a payslip
' or preset its header fields.
Imports VB = Microsoft.VisualBasic
Imports Automation.Glob
Imports TenTec.Windows.iGridLib
Imports Syncfusion.Windows.Forms.Tools
Imports System.Net.Mail
Imports System.Net.NetworkInformation
Imports Microsoft.Win32
Imports Syncfusion.Windows.Forms
Imports System.Drawing.Drawing2D
Imports System.ComponentModel

Partial Public Class PayrollForm
    Inherits MyBaseFormClass

    Private Function FinalisePayroll_(Optional quiet As Boolean = False, Optional IgnoreDuplicate As Boolean = False) As Boolean
        Dim mrec As DataTable = Nothing
        Dim paylevel As String
        Dim FromDate As Integer, ToDate As Integer
        Dim SavePayID As Integer
        Dim DepID As Integer

        ' Each stage sets paylevel first, so the error handler can report which stage raised the
        ' error.
        On Error GoTo DoDamage
        paylevel = "Employee check"
        If Not ValidID(EmployeeID.Text) Then
            If Not quiet Then MyMsgBox("You must select an employee for this payment.")
            Return False
        End If

        paylevel = "Account check"
        If Not ValidID(AccountID.Text) Then
            If Not quiet Then MyMsgBox("You must select an account for this payment.")
            Return False
        End If

        paylevel = "Media check"
        If Not ValidID(MediaTypeID.Text) Then
            If Not quiet Then MyMsgBox("You must select a media type for this payment.")
            Return False
        End If

        paylevel = "Update check"
        ' An update run works against a chosen financial year, so one must be selected before
        ' anything else is checked.
        If GetInteger(IsUpdate.Text) = 1 And FinYearCombo.SelectedIndex = -1 Then
            If Not quiet Then MyMsgBox("You must select a financial year for this update.")
            Return False
        End If

        paylevel = "Date check"
        If Not IsDate(PaymentDate.Text) Then
            If Not quiet Then MyMsgBox("You must enter a valid date for this payment.")
            Return False
        End If

        paylevel = "Period check"
        If Not IsDate(PFromDate.Text) Or Not IsDate(PToDate.Text) Then
            If Not quiet Then MyMsgBox("You must enter a period for this payment.")
            Return False
        End If

        paylevel = "Overlap check"
        If GetInteger(IsUpdate.Text) = 1 Then
            ' This is an update trial run
            ' So check for transactions only in the selected financial year
            FromDate = GetMyDateFromString(PFromDate.Text)
            ToDate = GetMyDateFromString(PToDate.Text)

            ' Look for any transactions in the current financial year
            Dim FinYear As Integer = FinYearCombo.Items(FinYearCombo.SelectedIndex).IntValue
            Dim EndOfYear As Integer = GetEOFinancialYear(FinYear)
            Dim StartOfYear As Integer = GetSOFinancialYear(FinYear)
            ' This looks for any other payment for the same employee dated inside the chosen
            ' financial year. This message is shown even when quiet is set.
            Dim sql As String = "Select 1 FROM Payments WHERE EmployeeID = " & GetInteger(EmployeeID.Text) & " AND PaymentID <> " & GetInteger(PaymentID.Text) & " AND PaymentDate >= " & StartOfYear & " AND PaymentDate <= " & EndOfYear
            If Not MySQLCheckQuery(sql) Then
                ' If we don't find one then this run will be a waste of time
                ' So error out and stop here
                MyMsgBox("Unable to update - there are no payroll transactions for this employee in the " & FinYearCombo.Text & " financial year.", "Unable to update")
                Return False
            End If
            ' If we do then carry on and try to calculate
        Else
            ' This is a regular run - so look for overlaps as usual
            FromDate = GetMyDateFromString(PFromDate.Text)
            ToDate = GetMyDateFromString(PToDate.Text)
            ' This matches another regular (non-update) payment for the same employee whose period
            ' contains either FromDate or ToDate, or lies wholly within them. Excluding PaymentID
            ' stops a re-save from matching its own record. Only the first match is shown.
            If MySQLQuickQuery("Select * from Payments WHERE IsUpdate = 0 AND EmployeeID = " & GetInteger(EmployeeID.Text) & " AND PaymentID <> " & GetInteger(PaymentID.Text) & " AND ((PFromDate <= " & FromDate & " AND PToDate >= " & FromDate & ") OR (PFromDate <= " & ToDate & " AND PToDate >= " & ToDate & ") OR (PFromDate >= " & FromDate & " AND PToDate <= " & ToDate & "))", mrec) Then
                ' In quiet mode an overlap is accepted without asking. Only an interactive refusal
                ' stops the save.
                If Not quiet Then
                    If Not GetConfirmation("Pay period overlap:", "The specified period overlaps another existing payroll period: " & GetDateStringFromMyDate(mrec.Rows(0).Item("PFromDate")) & " - " & GetDateStringFromMyDate(mrec.Rows(0).Item("PToDate")) & vbNewLine & "Are you sure you want this overlap?", "Yes, I'm sure I want this overlap", "Confirm payroll overlap") Then Return False
                End If
                CleanupDT(mrec)
            End If
        End If

        paylevel = "Account validity"
        ' Check that everything has an account against it
        For i As Integer = 0 To DeductGrid.Rows.Count - 1
            ' A row fails when it has a valid pay type and either a numeric total or is one of the
            ' first two rows, yet has no valid account ID in column 2.
            If (ValidID(DeductGrid.Cells(i, 0).Value) And (IsNumeric(DeductGrid.Cells(i, 6).Value) Or i <= 1) And Not ValidID(DeductGrid.Cells(i, 2).Value)) Then
                If Not quiet Then MyMsgBox("Account not specified for deduction.")
                Return False
            End If
        Next

        paylevel = "Check days"
        CheckDays()

        paylevel = "Duplicate check"
        ' Make sure the reference is not a duplicate
        If Not IgnoreDuplicate Then If FindRef(Record.Text, AccountID.Text, TransactionType.TT_Payroll, PaymentID.Text) Then If Not quiet Then If Not YesNo("There is already a transaction with the reference " & Record.Text & "." & vbNewLine & vbNewLine & "Do you want to continue?", "Duplicate Record") Then Return False

        paylevel = "UF"
        ' Check the account is allowed
        If GetInteger(AccountID.Text) = Acc_UF And Media.SelectedIndex = 2 Then
            If Not quiet Then MyMsgBox("Cheque payments cannot be made from Undeposited Funds.")
            Return False
        End If

        paylevel = "Days"
        ' Check for special case where only the Days field was changed
        ' In this case just update the Days and Info fields to save time and effort
        If ValidID(PaymentID.Text) And HaveTheseChangesOnly("PFromDate", "PToDate") Then
            If DaysAreTheSame() Then
                Dim ok As Boolean = True
                ' With module 6, a payment whose status is nonzero always takes the full path.
                If HaveModule6 Then If GetInteger(STPStatus.Text) <> 0 Then ok = False
                If ok Then
                    If PayrollSpecialPeriodChange(GetInteger(PaymentID.Text), FromDate, ToDate) Then
                        ' That's the end - we're done
                        SaveOriginalValues()
                        Return True
                    End If
                End If
            End If
        End If

        paylevel = "STP1"
        If HaveModule6 Then
            JobMaker_LocalConfirm()
            If GetInteger(IsUpdate.Text) = 1 Then
                ' For an update run, a payment date after the period end is pulled back to the
                ' period end date.
                If GetMyDateFromString(PaymentDate.Text) > GetMyDateFromString(PToDate.Text) Then PaymentDate.Text = PToDate.Text
            End If

            If ValidID(PaymentID.Text) Then
                Dim nonzero As Boolean = (GetInteger(IsUpdate.Text) = 1 And GetInteger(STPStatus.Text) <> 0)
                ' An unchanged saved payment that already has a nonzero status counts as a success
                ' without being rewritten.
                If Not HaveChanges() And GetInteger(STPStatus.Text) <> 0 Then Return True
            End If
        End If

        paylevel = "Deposit"
        ' Remove from a deposit, if there is one
        If ValidID(DepositID.Text) Then
            ' If the account changed, the payment leaves its deposit and DepositID becomes 0.
            ' DepID keeps the old ID, so that deposit is still recalculated by DepositUpdate after
            ' the save. In quiet mode this happens without asking.
            If HaveChanges("AccountID") Then
                If Not quiet Then
                    If YesNo("This payment is part of a deposit. Altering this payment will remove it from the deposit record." & vbNewLine & vbNewLine & "Do you wish to continue?", "Remove from deposit?") Then
                        DepID = GetInteger(DepositID.Text)
                        DepositID.Text = "0"
                    Else
                        Return False
                    End If
                Else
                    DepID = GetInteger(DepositID.Text)
                    DepositID.Text = "0"
                End If
            Else
                If Not quiet Then
                    If YesNo("This payment is part of a deposit. Altering this payment will change the deposit record." & vbNewLine & vbNewLine & "Do you wish to continue?", "Alter deposit?") Then
                        DepID = GetInteger(DepositID.Text)
                    Else
                        Return False
                    End If
                Else
                    DepID = GetInteger(DepositID.Text)
                End If
            End If
        End If

        paylevel = "STP2"
        If HaveModule6 Then
            ' Check if an update is required
            If ValidID(PaymentID.Text) Then
                ' Status 2 blocks any change. Any other nonzero status needs confirmation, and
                ' then it is reset to 0 so the edited payment is treated as unsent.
                If HaveChanges() And GetInteger(STPStatus.Text) <> 0 Then
                    If GetInteger(STPStatus.Text) = 2 Then
                        MyMsgBox("This payroll transaction has already been sent to the ATO and is currenly pending. Please wait until the status is resolved before resending.")
                        Return False
                    Else
                        If GetConfirmation("Modify STP record:", "This payroll transaction has already been sent to the ATO and is currently " & STPStatusString(GetInteger(STPStatus.Text)) & "." & vbNewLine & vbNewLine & "Modifying it now will require that it be resent to the ATO. Are you sure you want to do this?", "Yes I'm sure.", "Confirm STP modification") Then
                            STPStatus.Text = "0"
                            ShowSTPStatus()
                        Else
                            Return False
                        End If
                    End If
                End If
            End If
        End If

        If Not quiet Then OpStatusUpdate("Saving payroll...")

        paylevel = "BeginTrans"
        ' SavePayID holds the ID from before the save. Rollback restores it, and UpdateRef uses it
        ' to tell a new payment from an existing one.
        SavePayID = GetInteger(PaymentID.Text)
        ' If the transaction cannot start, the function returns here, before InT is set and before
        ' any rollback path exists.
        If Not MyBeginTransaction("Payroll") Then Return False

        Dim InT As Boolean = True
        Dim gotname As Boolean

        paylevel = "TransactionPayrollUndo"
        ' The payment's existing postings are undone first, then the form row and grid items are
        ' written, then the payment is posted again. Any step that returns False skips to NoGood.
        gotname = TransactionPayrollUndo(GetInteger(PaymentID.Text))
        If gotname Then
            paylevel = "Update form"
            gotname = UpdateForm(Me)
            If gotname Then

                paylevel = "Save items"
                ' SaveItems must run after UpdateForm, so the items are written against the
                ' payment row's ID.
                SaveItems()

                paylevel = "Transaction payroll"
                gotname = TransactionPayroll(GetInteger(PaymentID.Text))
                If gotname Then

                    paylevel = "Deposit update"
                    gotname = True
                    ' DepID is only nonzero when the deposit handling above kept one, so
                    ' DepositUpdate runs only for payments that were in a deposit.
                    If ValidID(DepID) Then gotname = DepositUpdate(DepID)
                    If gotname Then

                        paylevel = "CommitTrans"
                        MyCommit("Payroll")
                        ' Clearing InT after commit means an error in the finishing steps reports
                        ' the failure but does not try to roll back committed work.
                        InT = False

                        paylevel = "Finishing"
                        UpdateRef(Record.Text, AccountID.Text, Not ValidID(SavePayID))
                        PickListIsOld(PickMode.PM_Accounts)
                        SaveOriginalValues()
                        Return True
                    End If
                End If
            End If
        End If

NoGood:
        paylevel = "NoGood"
        If InT Then
            MyRollback("Payroll")
            InT = False
            ' On rollback, PaymentID goes back to the pre-save value, so the form does not show an
            ' ID written by the undone save.
            PaymentID.Text = SavePayID.ToString
        End If
        ' The deposit link cleared earlier is put back, so the form still matches the database
        ' after a failed save.
        If ValidID(DepID) Then DepositID.Text = DepID.ToString
        Return False

DoDamage:
        MyMsgBox("Error while finalising payroll transaction [Status = " & paylevel & "]" & vbNewLine & vbNewLine & "Error " & VB.Err.Number & " : " & VB.Err.Description, "Payroll error", True)
        ' After the error is shown, control joins the normal failure path, so the transaction is
        ' rolled back and the form fields restored.
        GoTo NoGood
    End Function

    Private Sub PayGrid_Click(sender As Object, e As EventArgs) Handles PayGrid.Click
    End Sub

    Private Sub PayGrid_AfterCommitEdit(sender As Object, e As TenTec.Windows.iGridLib.iGAfterCommitEditEventArgs) Handles PayGrid.AfterCommitEdit
        ' Column 1 holds the pay type name. Columns 4 to 6 hold quantity, multiplier and total.
        Dim ColName As String = PayGrid.Cols(e.ColIndex).Text
        Dim R As Integer = e.RowIndex
        Dim c As Integer = e.ColIndex
        Select Case c
            Case 1
                Dim p As String = PayGrid.Cells(R, c).Value
                Dim id As Integer = 0
                ' The typed name is matched against PayTypeInfo, and the last match wins. Text
                ' that matches no pay type leaves id at 0, so the edit is ignored.
                For Each Pay As PayTypeInfoClass In PayTypeInfo
                    If Pay.PayType = p Then id = Pay.PayTypeID
                Next
                If ValidID(id) Then GridChange(PayGrid, R, c, id)
            Case 4 To 6
                GridChange(PayGrid, R, c, PayGrid.Cells(R, c).Value)
        End Select
    End Sub

    Private Sub DeductGrid_CellEllipsisButtonClick(sender As Object, e As iGEllipsisButtonClickEventArgs) Handles DeductGrid.CellEllipsisButtonClick
        Select Case e.ColIndex
            Case 3
                PM = PickMode.PM_Accounts
                RowChosen = e.RowIndex
                ' PM and RowChosen record which picker and which row started this pick. The picker
                ' opens on the row's current account ID and is limited to liability and other
                ' current asset accounts.
                Dim id As Integer = GetInteger(DeductGrid.Cells(RowChosen, 2).Value)
                DoPicklist(PickMode.PM_Accounts, False, "(AccountType = 'Long Term Liability' OR AccountType = 'Other Current Liability' OR AccountType = 'Other Current Asset')", FormID, id)
        End Select
    End Sub

    Private Sub DeductGrid_RequestEdit(sender As Object, e As iGRequestEditEventArgs) Handles DeductGrid.RequestEdit
        Dim ColName As String = DeductGrid.Cols(e.ColIndex).Text
        ' The Account column cannot be typed into, so account names only come through the ellipsis
        ' picker.
        If ColName = "Account" Then e.DoDefault = False
    End Sub

    Private Sub DeductGrid_AfterCommitEdit(sender As Object, e As iGAfterCommitEditEventArgs) Handles DeductGrid.AfterCommitEdit
        Dim ColName As String = DeductGrid.Cols(e.ColIndex).Text
        Dim R As Integer = e.RowIndex
        Dim c As Integer = e.ColIndex
        Select Case c
            Case 1
                Dim p As String = DeductGrid.Cells(R, c).Value
                Dim id As Integer = 0
                ' This matches the pay grid handler: the pay type name is mapped to its ID by
                ' scanning PayTypeInfo before GridChange is called.
                For Each Pay As PayTypeInfoClass In PayTypeInfo
                    If Pay.PayType = p Then id = Pay.PayTypeID
                Next
                If ValidID(id) Then GridChange(DeductGrid, R, c, id)
            Case 4 To 6
                GridChange(DeductGrid, R, c, DeductGrid.Cells(R, c).Value)
        End Select
    End Sub

    ''' <summary>
    ''' Columns 0 to 6 are pay type ID, pay type name, account ID, account name, quantity,
    ''' multiplier and total. The current row values are read first, so each branch can recalculate
    ''' using the columns that were not edited.
    ''' </summary>
    Sub GridChange(G As TenTec.Windows.iGridLib.iGrid, R As Integer, c As Integer, newval As Object)
        Dim ptid As Integer = GetInteger(G.Cells(R, 0).Value)
        Dim q As Double = GetDouble(G.Cells(R, 4).Value)
        Dim m As Decimal = GetCurrency(G.Cells(R, 5).Value)
        Dim t As Decimal = GetCurrency(G.Cells(R, 6).Value)
        Select Case c
            Case 1
                ptid = GetInteger(newval)
                G.Cells(R, 0).Value = ptid
                G.Cells(R, 1).Value = GetPayType(ptid)
                ' Clearing a row's pay type also zeroes its quantity, multiplier and total.
                If Not ValidID(ptid) Then
                    G.Cells(R, 4).Value = 0
                    G.Cells(R, 5).Value = 0
                    G.Cells(R, 6).Value = 0
                End If
                If G.Name = "DeductGrid" Then
                    ' On the deduction grid, choosing the tax pay type fills in the PAYG
                    ' withholding account and its name.
                    If ptid = PR_Tax Then
                        G.Cells(R, 2).Value = Acc_PAYGWith
                        G.Cells(R, 3).Value = GetAccount(Acc_PAYGWith, True)
                    End If
                End If
                CheckLastRow(G)
            Case 4 ' Qty
                q = GetDouble(newval)
                ' A zero quantity clears the whole row. Otherwise the total becomes quantity times
                ' multiplier, for example 3 times 25.50 gives 76.50. The total is left alone while
                ' the multiplier is 0.
                If q = 0 Then
                    G.Cells(R, 4).Value = 0
                    G.Cells(R, 5).Value = 0
                    G.Cells(R, 6).Value = 0
                Else
                    G.Cells(R, 4).Value = q
                    If q <> 0 And m <> 0 Then G.Cells(R, 6).Value = MyRound(GetCurrency(q * m))
                End If
            Case 5 ' Mult
                m = GetCurrency(newval)
                ' A zero multiplier clears the row, except for the PR_RDO pay type, which may keep
                ' a zero multiplier. A nonzero multiplier with no quantity assumes a quantity of
                ' 1, so a multiplier of 40 gives a total of 40.
                If m = 0 And ptid <> PR_RDO Then
                    G.Cells(R, 4).Value = 0
                    G.Cells(R, 5).Value = 0
                    G.Cells(R, 6).Value = 0
                Else
                    G.Cells(R, 5).Value = m
                    If q = 0 Then
                        G.Cells(R, 4).Value = 1
                        q = 1
                    End If
                    If q <> 0 And m <> 0 Then G.Cells(R, 6).Value = MyRound(GetCurrency(q * m))
                End If
            Case 6 ' Total
                t = GetCurrency(newval)
                ' Entering a total works backwards to the multiplier. For example, a total of 100
                ' with quantity 4 gives a multiplier of 25. With no quantity, q is treated as 1,
                ' so the multiplier equals the total and the quantity cell stays 0.
                If t = 0 And ptid <> PR_RDO Then
                    G.Cells(R, 4).Value = 0
                    G.Cells(R, 5).Value = 0
                    G.Cells(R, 6).Value = 0
                Else
                    G.Cells(R, 6).Value = t
                    If q = 0 Then
                        G.Cells(R, 5).Value = 1
                        q = 1
                    End If
                    If q <> 0 Then G.Cells(R, 5).Value = GetCurrency(t / q)
                End If
        End Select

        ' Every edit marks the grids as changed, checks the last row and re-runs DoPayCalc, so
        ' totals stay current.
        HaveGridChanges = True
        CheckLastRow(G)
        DoPayCalc()
    End Sub

    Private Sub DeductGrid_Click(sender As Object, e As EventArgs) Handles DeductGrid.Click

    End Sub


    Public Sub FinishMe()
        ' The result of finalising is not checked, so the form closes whether or not the save
        ' succeeded.
        FinalisePayroll(True, True)
        FinishForm(Me)
    End Sub

    Public Function TriggerFinalise() As Boolean
        ' This finalises with prompts shown but the duplicate-reference check skipped, and returns
        ' whether the save succeeded.
        TriggerFinalise = FinalisePayroll(False, True)
    End Function

    Public Sub TriggerPrint()
        DoPayAdviceReport(GetInteger(PaymentID.Text))
    End Sub

    Public Sub TriggerEmail()
        Dim PaymentDateR As Integer
        Dim PayDate As String
        If OkToEmail("employee", "payslip", Email.Text) Then
            PaymentDateR = GetMyDateFromString(PaymentDate.Text)
            ' The payment date is turned into day-month-two-digit-year text and passed to
            ' EmailPayslip with the employee's full name and address.
            PayDate = GetDateFromMyDate(PaymentDateR, "").ToString("dd-MM-yy")
            Dim result As Boolean = EmailPayslip(GetInteger(PaymentID.Text), PayDate, EFirstName.Text & " " & ELastName.Text, Email.Text, True)
            If result Then
                ' Only a successful send stamps today's date into the payment's SentDate column
                ' and the form, and shows the tick image.
                Dim sentdateR As Integer = GetMyDateFromDate(Date.Now)
                MySQLExecute("UPDATE " & "Payments" & " SET " & "SentDate" & " = " & sentdateR & " WHERE " & "PaymentID" & " = " & GetInteger(PaymentID.Text))
                SentDate.Text = GetDateStringFromMyDate(sentdateR)
                TickPic.Visible = True
            End If
        End If
    End Sub

    Public Sub TriggerDone()
        FinishForm(Me)
    End Sub

    ''' <summary>
    ''' SetEmployee runs before the other fields are set. AccountID and MediaTypeID are stored as
    ''' text, as the checks in FinalisePayroll_ expect, and pd must be a date string.
    ''' </summary>
    Public Sub SetStuff(eid As Integer, aid As Integer, rec As String, mtid As Integer, pd As String)
        SetEmployee(eid)
        AccountID.Text = aid.ToString
        Record.Text = rec
        MediaTypeID.Text = mtid.ToString
        PaymentDate.Text = pd
    End Sub

    Private Sub PayGrid_TextBoxKeyUp(sender As Object, e As iGTextBoxKeyUpEventArgs) Handles PayGrid.TextBoxKeyUp
        ' Keys pressed in a grid cell's edit box go to HandleGridCursorKeys, which receives both
        ' the grid and the key data.
        HandleGridCursorKeys(PayGrid, e.KeyData)
    End Sub

    Private Sub DeductGrid_TextBoxKeyUp(sender As Object, e As iGTextBoxKeyUpEventArgs) Handles DeductGrid.TextBoxKeyUp
        HandleGridCursorKeys(DeductGrid, e.KeyData)
    End Sub

End Class
