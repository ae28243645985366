Imports Automation.Glob

Partial Public Class PayrollForm
    Inherits MyBaseFormClass

    Private InFinalise As Boolean

    Public Function FinalisePayroll(Optional quiet As Boolean = False, Optional IgnoreDuplicate As Boolean = False) As Boolean
        FinalisePayroll = False
        ' A nested call during a save returns False without saving again.
        If Not InFinalise Then
            InFinalise = True
            FinalisePayroll = FinalisePayroll_(quiet, IgnoreDuplicate)
            InFinalise = False
        End If
    End Function

    ''' <summary>
    ''' Totals the pay as EmployeeDetailsForm's tax calculator does, but with this payment's own
    ''' super percentage (PSP). With CalcTax the tax row is worked out by CalcPAYG from the taxable
    ''' pay and the pay frequency. The leave paid is the quantity of the leave pay lines.
    ''' </summary>
    Public Sub DoPayCalc(Optional CalcTax As Boolean = False)

        Dim GrossAmt As Decimal, Pretax As Decimal, Supered As Decimal, SalSac As Decimal, TaxAmt As Decimal = 0, SuperAmt As Decimal, OtherAmt As Decimal
        Dim SP As Double, HP As Double, RP As Double, LP As Double

        For I2 = 0 To PayGrid.Rows.Count - 1

            Dim PTID As Integer = GetInteger(PayGrid.Cells(I2, 0).Value)

            If ValidID(PTID) Then

                Dim Total As Decimal = GetCurrency(PayGrid.Cells(I2, 6).Value)

                GrossAmt += Total

                If PayGrid.Cells(I2, 2).Value = False Then Pretax += Total

                If PayGrid.Cells(I2, 3).Value = True Then Supered += Total

                Select Case PTID
                    Case PR_Sick : SP += GetDouble(PayGrid.Cells(I2, 4).Value)
                    Case PR_Hol : HP += GetDouble(PayGrid.Cells(I2, 4).Value)
                    Case PR_RDO : RP += GetDouble(PayGrid.Cells(I2, 4).Value)
                    Case PR_LSL : LP += GetDouble(PayGrid.Cells(I2, 4).Value)
                End Select

            End If

        Next

        'If salary sacrifice has been done, only total up the salary sacrifice deduction.

        If SalarySacrifice.Checked Then

            For I2 = 0 To DeductGrid.Rows.Count - 1

                If GetInteger(DeductGrid.Cells(I2, 0).Value) = 24 Then SalSac = GetCurrency(DeductGrid.Cells(I2, 6).Value)

            Next

        End If

        If CalcTax Then

            TaxAmt = CalcPAYG(GrossAmt - SalSac - Pretax, PayFreq.Text)

            ' A result of -1 (no valid pay frequency) leaves the existing tax row unchanged.
            If TaxAmt <> -1 Then

                DeductGrid.Cells(1, 4).Value = 0
                DeductGrid.Cells(1, 5).Value = 0
                DeductGrid.Cells(1, 6).Value = TaxAmt

            End If

            'Don't add tax to the running totals. It'll be collected later.
            TaxAmt = 0

        End If

        If IsNumeric(PSP.Text) Then

            DeductGrid.Cells(0, 4).Value = 0
            DeductGrid.Cells(0, 5).Value = 0
            DeductGrid.Cells(0, 6).Value = CDbl(Supered) * GetDouble(PSP.Text) / 100

        End If

        For I2 = 0 To DeductGrid.Rows.Count - 1

            Dim DPTID As Integer = GetInteger(DeductGrid.Cells(I2, 0).Value), Total As Decimal = GetCurrency(DeductGrid.Cells(I2, 6).Value)

            If ValidID(DPTID) Then

                Select Case DPTID
                    Case PR_Super : SuperAmt += Total
                    Case PR_Tax : TaxAmt += Total
                    Case Else : OtherAmt += Total
                End Select

            End If

        Next

        ' Net is what TransactionPayroll posts to the paying account: gross less tax and the other
        ' deductions. Super is paid on top, so it is not taken from net.
        Gross.Text = FormatCurrency(GrossAmt)
        Tax.Text = FormatCurrency(TaxAmt)
        Other.Text = FormatCurrency(OtherAmt)
        PaymentAmount.Text = FormatCurrency(GrossAmt - TaxAmt - OtherAmt)
        Super.Text = FormatCurrency(SuperAmt)

        SickPaid.Text = SP.ToString
        HolPaid.Text = HP.ToString
        RDOPaid.Text = RP.ToString
        LSLPaid.Text = LP.ToString

    End Sub

    ''' <summary>
    ''' A saved payment dated on or before the lock date is sealed: RecordTransaction refuses to
    ''' undo or post it, so OK is locked.
    ''' </summary>
    Private Sub DoLockDate(ByVal quiet As Boolean)
        Dim Locked As Boolean = LockDate <> 0 And ValidID(PaymentID.Text) And GetMyDateFromString(PaymentDate.Text) <= LockDate
        MyLock(OKBut, Locked)
        If Locked And Not quiet Then MyMsgBox("This payment is dated on or before the lock date, so it cannot be changed.", "Automation", False, "")
    End Sub

    ''' <summary>
    ''' "Y" when the period takes in the end of a financial year (30 June), which makes this the
    ''' final pay of that year for STP; otherwise "N".
    ''' </summary>
    Private Function GetFinalStatus(ByVal FromDate As Integer, ByVal ToDate As Integer) As String
        If FromDate = 0 Or ToDate = 0 Then Return "N"
        If GetEOFinancialYear(FromDate) <= ToDate Then Return "Y"
        Return "N"
    End Function

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        If FinalisePayroll(False, False) Then FinishForm(Me)
    End Sub

    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' The payslip is made from the saved payment, so printing and emailing save it first.
    ''' </summary>
    Private Sub PrintBut_Click(sender As Object, e As EventArgs) Handles PrintBut.Click
        If FinalisePayroll(False, False) Then TriggerPrint()
    End Sub

    Private Sub EmailBut_Click(sender As Object, e As EventArgs) Handles EmailBut.Click
        If FinalisePayroll(False, False) Then TriggerEmail()
    End Sub

    Private Sub CalcTaxBut_Click(sender As Object, e As EventArgs) Handles CalcTaxBut.Click
        DoPayCalc(True)
    End Sub

    Private Sub ChooseEmployeeBut_Click(sender As Object, e As EventArgs) Handles ChooseEmployeeBut.Click
        DoPicklist(PickMode.PM_Employees, False, "", FormID, GetInteger(EmployeeID.Text), "", 0, False, False, False, Nothing)
    End Sub

    Private Sub ChooseAccountBut_Click(sender As Object, e As EventArgs) Handles ChooseAccountBut.Click
        ' PM_Nothing sends the picked account to the payment's own account, not a deduction row.
        PM = PickMode.PM_Nothing
        DoPicklist(PickMode.PM_Accounts, False, "(AccountType = 'Bank' OR AccountType = 'Credit Card')", FormID, GetInteger(AccountID.Text), "", 0, False, False, False, Nothing)
    End Sub

    Private Sub ChangeDateBut_Click(sender As Object, e As EventArgs) Handles ChangeDateBut.Click
        CalendarSelector(Me, PaymentDate)
    End Sub

    Private Sub ChangeStartDateBut_Click(sender As Object, e As EventArgs) Handles ChangeStartDateBut.Click
        CalendarSelector(Me, PFromDate)
    End Sub

    Private Sub ChangeEndDateBut_Click(sender As Object, e As EventArgs) Handles ChangeEndDateBut.Click
        CalendarSelector(Me, PToDate)
    End Sub

    Private Sub PFromDate_TextChanged(sender As Object, e As EventArgs) Handles PFromDate.TextChanged
        ' A loaded payment keeps its own period; only a change made on the ready form moves the end.
        If Not FormReady Then Exit Sub
        UpdatePeriod()
        CheckDays()
    End Sub

    Private Sub ExcludeDays_CheckedChanged(sender As Object, e As EventArgs) Handles ExcludeDays.CheckedChanged
        If FormReady Then CheckDays()
    End Sub

    Private Sub Media_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Media.SelectedIndexChanged
        ' FinalisePayroll checks MediaTypeID, so the chosen media type is copied there.
        If FormReady And Media.SelectedIndex >= 0 Then MediaTypeID.Text = Media.Items(Media.SelectedIndex).IntValue.ToString
    End Sub

    Private Sub FinYearCombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles FinYearCombo.SelectedIndexChanged
        ' An update covers the whole financial year chosen, 1 July to 30 June.
        If Not FormReady Or FinYearCombo.SelectedIndex = -1 Then Exit Sub
        Dim FY As Integer = FinYearCombo.Items(FinYearCombo.SelectedIndex).IntValue
        PFromDate.Text = GetDateStringFromMyDate(GetSOFinancialYear(FY))
        PToDate.Text = GetDateStringFromMyDate(GetEOFinancialYear(FY))
    End Sub

    Private Sub EmployerFundCombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles EmployerFundCombo.SelectedIndexChanged
        ' The chosen fund's IntValue is copied into the ID box beside the combo.
        If EmployerFundCombo.SelectedIndex >= 0 Then EmployerFundID.Text = EmployerFundCombo.Items(EmployerFundCombo.SelectedIndex).IntValue.ToString
    End Sub

    Private Sub EmployeeFundCombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles EmployeeFundCombo.SelectedIndexChanged
        If EmployeeFundCombo.SelectedIndex >= 0 Then EmployeeFundID.Text = EmployeeFundCombo.Items(EmployeeFundCombo.SelectedIndex).IntValue.ToString
    End Sub

    ''' <summary>
    ''' A double-click on an accrued figure asks for this pay's own accrual, which CheckDays then
    ''' shows in red; a double-click on a red figure goes back to the calculated one.
    ''' </summary>
    Private Sub CustomDays(C As CheckBox, Acc As TextBox, What As String)
        If C.Checked Then
            C.Checked = False
        Else
            Dim S As String = MyGetInput(What & " " & LCase(DH.Text) & " accrued for this pay:", False, Acc.Text)
            If Not IsNumeric(S) Then Exit Sub
            Acc.Text = S
            C.Checked = True
        End If
        CheckDays()
    End Sub

    Private Sub SDTP_DoubleClick(sender As Object, e As EventArgs) Handles SDTP.DoubleClick
        CustomDays(CustSick, SickAcc, "Sick")
    End Sub

    Private Sub HDTP_DoubleClick(sender As Object, e As EventArgs) Handles HDTP.DoubleClick
        CustomDays(CustHol, HolAcc, "Holiday")
    End Sub

    Private Sub RDTP_DoubleClick(sender As Object, e As EventArgs) Handles RDTP.DoubleClick
        CustomDays(CustRDO, RDOAcc, "RDO")
    End Sub

    Private Sub LDTP_DoubleClick(sender As Object, e As EventArgs) Handles LDTP.DoubleClick
        CustomDays(CustLSL, LSLAcc, "LSL")
    End Sub

    ''' <summary>
    ''' STP works on the saved payment, so Check and Send save it first. STP_Send and STP_Check
    ''' store the new status in the record, which is then shown and taken as the saved state.
    ''' </summary>
    Private Sub CheckBut_Click(sender As Object, e As EventArgs) Handles CheckBut.Click
        If HaveModule6 Then
            If FinalisePayroll(False, False) Then
                If STP_Check(GetInteger(PaymentID.Text), "") Then ReloadSTPStatus()
            End If
        End If
    End Sub

    Private Sub SendBut_Click(sender As Object, e As EventArgs) Handles SendBut.Click
        If HaveModule6 Then
            If FinalisePayroll(False, False) Then
                STP_Send(GetInteger(PaymentID.Text), True, False)
                ReloadSTPStatus()
            End If
        End If
    End Sub

    Private Sub ReloadSTPStatus()
        Dim DT As DataTable = Nothing
        If MySQLQuickQuery("Select STPStatus FROM Payments WHERE PaymentID = @PaymentID", DT, False, New Dictionary(Of String, Object) From {{"@PaymentID", GetInteger(PaymentID.Text)}}) Then
            STPStatus.Text = CStr(DT.Rows(0)("STPStatus"))
        End If
        CleanupDT(DT)
        ShowSTPStatus()
        SaveOriginalValues()
    End Sub

End Class
