' Validates and saves the employee details form, logs leave-accrual adjustments, and keeps the pay
' and deduction grids and their pay summary up to date. SaveEmployee runs the save in order: field
' checks, confirmation of any accrual changes, UpdateForm, a batched SQL run for the adjustments,
' then GetOriginal, SaveOriginalValues and SaveItems. The OSickDays, OHolDays, ORDODays and
' OLSLDays fields are shared state: GetOriginal fills them from the accrual boxes, and
' SaveEmployee measures each change against them. ResetDeductGrid puts super in deduction row 0
' and tax in row 1, and DoPayCalc and SaveItems depend on those fixed positions.
Imports TenTec.Windows
Imports Automation.Glob

Partial Public Class EmployeeDetailsForm
    Inherits MyBaseFormClass

    ''' <summary>
    ''' Returns False when a required field is missing, the user declines the accrual change,
    ''' UpdateForm fails or the entitlement SQL returns -1. The STP checks further down only show
    ''' warnings and never stop the save.
    ''' </summary>
    Private Function SaveEmployee() As Boolean

        ' Notes made only of spaces count as no notes, because of the Trim.
        If Trim(Notes.Text) <> "" Then
            HaveComments.Text = "1"
        Else
            HaveComments.Text = "0"
        End If

        'Check that all data is valid. Return False if it isn't.
        If ELastName.Text = "" Then
            MyMsgBox("You must enter a last name for this employee.", "Automation", False, "")
            Return False
        End If

        If EFirstName.Text = "" Then
            MyMsgBox("You must enter a first name for this employee.", "Automation", False, "")
            Return False
        End If

        If EType.Text = "" Then
            MyMsgBox("You must select the employment type.", "Automation", False, "")
            Return False
        End If

        If Not ValidID(SuperAccountID.Text) Then
            MyMsgBox("Please select an account for employer super contribution.", "Automation", False, "")
            Return False
        End If

        If Email.Text <> "" Then
            If Not ValidEmail(Email.Text) Then
                MyMsgBox("Invalid email address.", "Automation", False, "")
                Return False
            End If
        End If

        'Check that the STP aspects of the data is correct.
        If HaveModule6 Then

            If Not ValidTFN(TFN.Text) Then
                MyMsgBox("Note: You have not entered a valid Tax File Number. You will not be able to process STP transactions for this employee until you do.", "Automation", False, "")
            End If

            If Not ValidState(State.Text) Then
                MyMsgBox("Note: You have not entered a valid state. You will not be able to process STP transactions for this employee until you do.", "Automation", False, "")
            End If

            If IncomeStream.Text = "Voluntary agreement" Then
                If Not ValidABN(ConABN.Text) Then
                    MyMsgBox("Note: You have not entered a valid contractor ABN. You will not be able to process STP transactions for this employee until you do.", "Automation", False, "")
                Else
                    ' Both ABNs go through NumbersOnly before they are compared. A match only
                    ' shows a warning, and the save still goes ahead.
                    If NumbersOnly(ConABN.Text) = NumbersOnly(SiteABN) Then
                        MyMsgBox("Note: Contractor ABN can't be the same as your site ABN.", "Automation", False, "")
                    End If
                End If
            End If

            If IncomeStream.Text = "Working holiday makers" Then

                ' A country code must be exactly two characters long. The 'au' test ignores case
                ' because of LCase, so 'AU' is also caught.
                If Len(CountryCode.Text) <> 2 Then
                    MyMsgBox("Note: You have not entered a valid country code for this employee. You will not be able to process STP transactions for this employee until you do.", "Automation", False, "")
                ElseIf LCase(CountryCode.Text) = "au" Then
                    MyMsgBox("Note: Country code cannot be 'au' (australia), it must be the code for the employee's home country.", "Automation", False, "")
                End If

            End If

        End If

        'Leave Accruals are a bit more complicated.
        'We'll check if the accrued days have changed. If they have, we'll display a message
        'and make sure the user wants to change them.
        'How many days have they accrued the days?

        Dim SickDels As Double, HolDels As Double, RDODels As Double, LsLDels As Double, Changes As String = ""

        'First sick days
        SickDels = GetDouble(SickDaysB.Text) - OSickDays

        ' Example: OSickDays is 5 and the box reads 7.5, so SickDels is 2.5 and Changes gets "Sick
        ' days by: 2.5". A vbLf is added only when Changes already holds text, so the list never
        ' starts with a blank line.
        If SickDels <> 0 Then

            If Changes <> "" Then Changes &= vbLf
            Changes &= "Sick days by: " & SickDels

        End If

        'then Holiday days.
        HolDels = GetDouble(HolDaysB.Text) - OHolDays

        If HolDels <> 0 Then

            If Changes <> "" Then Changes &= vbLf
            Changes &= "Holiday days by: " & HolDels

        End If

        'Now RDO days.
        RDODels = GetDouble(RDODaysB.Text) - ORDODays

        If RDODels <> 0 Then

            If Changes <> "" Then Changes &= vbLf
            Changes &= "RDO days by: " & RDODels

        End If

        'Now LSL days.
        LsLDels = GetDouble(LSLDaysB.Text) - OLSLDays

        If LsLDels <> 0 Then

            If Changes <> "" Then Changes &= vbLf
            Changes &= "LSL days by: " & LsLDels

        End If

        If Changes <> "" Then

            ' If the user declines, the save ends here, before any data is written.
            If Not YesNo("Are you sure you want to adjust: " & vbLf & Changes, "Adjust days accrued?") Then Return False

        End If

        ' Copies the Avail checklist into the day check boxes before UpdateForm is called with the
        ' form.
        UpdateAvail()

        If UpdateForm(Me, False, False) Then

            'See if we're getting leave adjustments, and if so, record them in the EAL.
            Dim LSql As String = "", EID As Integer = GetInteger(EmployeeID.Text)

            If SickDels <> 0 Then

                ' Adds the same change to both the adjustment column and the balance column, so a
                ' negative change lowers both. Statements are only collected in LSql here and are
                ' run together later.
                AddToBatchSQL("UPDATE Employees SET SickAdj = SickAdj + " & SickDels & ", SickDays = SickDays + " &
                            SickDels & " WHERE EmployeeID = " & EID, LSql, False, False)

            End If

            If HolDels <> 0 Then

                AddToBatchSQL("UPDATE Employees SET HolAdj = HolAdj + " & HolDels & ", HolDays = HolDays + " &
                            HolDels & " WHERE EmployeeID = " & EID, LSql, False, False)

            End If

            If RDODels <> 0 Then

                AddToBatchSQL("UPDATE Employees SET RDOAdj = RDOAdj + " & RDODels & ", RDODays = RDODays + " &
                            RDODels & " WHERE EmployeeID = " & EID, LSql, False, False)

            End If

            If LsLDels <> 0 Then

                AddToBatchSQL("UPDATE Employees SET LSLAdj = LSLAdj + " & LsLDels & ", LSLDays = LSLDays + " &
                            LsLDels & " WHERE EmployeeID = " & EID, LSql, False, False)

            End If

            'Record the changes in the EAL.
            If SickDels <> 0 Or HolDels <> 0 Or RDODels <> 0 Or LsLDels <> 0 Then

                ' The EAL row stores each original balance next to its change. For example,
                ' OHolDays 10 and HolDels -2 are logged as 10 and -2. The date comes from
                ' GetMyDateFromDate(Now) and the user from CurrentUserID.
                AddToBatchSQL("INSERT INTO EAL (EALDate,WhoID,EmployeeID,SickDays,SickAdj,HolDays,HolAdj,RDODays,RDOAdj,LSLDays,LSLAdj) VALUES (" &
                              "" & GetMyDateFromDate(Now) & "," & CurrentUserID & "," & EID & "," &
                         "" & OSickDays & "," & SickDels & "," & OHolDays & "," & HolDels & "," &
                         "" & ORDODays & "," & RDODels & "," & OLSLDays & "," & LsLDels & ")", LSql, False, False)

            End If

            If LSql <> "" Then

                ' A -1 result ends the save before the originals are captured again or the pay
                ' items are saved.
                If MySQLExecute(LSql, False, "Employee entitlements", False) = -1 Then Return False

            End If

            'Retrieve original values once more, in case there were errors on last save.
            GetOriginal()

            'Get original values for later checking.
            SaveOriginalValues()

            'Save items.
            SaveItems()


            ' Reached only after GetOriginal has reset the O fields to the saved balances. A
            ' second save with no edits therefore finds zero changes and writes no further
            ' adjustments.
            Return True

        End If

        ' UpdateForm returned False, so nothing after it ran.
        Return False

    End Function

    ''' <summary>
    ''' In both grids, column 0 holds the pay type ID, column 1 the type chosen from a drop-down,
    ''' and columns 5 and 6 rate and total, shown as currency with two decimals.
    ''' </summary>
    Private Sub SetupGrids()

        SetupGridFromArray(PayGrid, {"_PayTypeID", "Type ", " Tax ", " Super ", "Quantity", "Rate", "Total"})

        PayGrid.Cols(5).CellStyle.FormatString = "{0:C2}"
        PayGrid.Cols(6).CellStyle.FormatString = "{0:C2}"

        Dim Drop As New iGridLib.iGDropDownList

        ' The pay grid's drop-down lists only pay types whose Deduction flag is False.
        For Each I In PayTypeInfo

            If Not I.Deduction Then Drop.Items.Add(I.PayType)

        Next

        PayGrid.Cols(1).CellStyle.Type = CType(1, iGridLib.iGCellType)
        PayGrid.Cols(1).CellStyle.DropDownControl = Drop
        PayGrid.Cols(1).CellStyle.TypeFlags = CType(4, iGridLib.iGCellTypeFlags)

        SetupGridFromArray(DeductGrid, {"_PayTypeID", "Type ", "_AccountID", "Account", "Quantity", "Rate", "Total"})

        DeductGrid.Cols(5).CellStyle.FormatString = "{0:C2}"
        DeductGrid.Cols(6).CellStyle.FormatString = "{0:C2}"

        ' A new list instance, so the deduction grid does not share the pay grid's drop-down.
        Drop = New iGridLib.iGDropDownList

        For Each I In PayTypeInfo

            If I.Deduction Then Drop.Items.Add(I.PayType)

        Next

        DeductGrid.Cols(1).CellStyle.Type = CType(1, iGridLib.iGCellType)
        DeductGrid.Cols(1).CellStyle.DropDownControl = Drop
        DeductGrid.Cols(1).CellStyle.TypeFlags = CType(4, iGridLib.iGCellTypeFlags)
        DeductGrid.Cols(3).CellStyle.TypeFlags = CType(16, iGridLib.iGCellTypeFlags)

    End Sub

    ''' <summary>
    ''' Rebuilds the grid with exactly two fixed rows: super (PR_Super, Acc_Super, shown in blue) in
    ''' row 0 and tax (PR_Tax, Acc_PAYGWith) in row 1. All amounts start at zero. DoPayCalc writes
    ''' into these rows by index.
    ''' </summary>
    Private Sub ResetDeductGrid()

        DeductGrid.Rows.Count = 2

        DeductGrid.Cells(0, 0).Value = PR_Super
        DeductGrid.Cells(0, 1).Value = GetPayType(PR_Super)
        DeductGrid.Cells(0, 2).Value = Acc_Super
        DeductGrid.Cells(0, 3).Value = GetAccount(Acc_Super, False)
        DeductGrid.Cells(0, 4).Value = 0
        DeductGrid.Cells(0, 5).Value = 0
        DeductGrid.Cells(0, 6).Value = 0
        DeductGrid.Rows(0).CellStyle.ForeColor = Color.Blue

        DeductGrid.Cells(1, 0).Value = PR_Tax
        DeductGrid.Cells(1, 1).Value = GetPayType(PR_Tax)
        DeductGrid.Cells(1, 2).Value = Acc_PAYGWith
        DeductGrid.Cells(1, 3).Value = GetAccount(Acc_PAYGWith, False)
        DeductGrid.Cells(1, 4).Value = 0
        DeductGrid.Cells(1, 5).Value = 0
        DeductGrid.Cells(1, 6).Value = 0

        CheckLastRow(DeductGrid)

    End Sub

    ''' <summary>
    ''' Records the accrual balances as they stand in the boxes. SaveEmployee subtracts these values
    ''' from the box contents to find what the user changed.
    ''' </summary>
    Private Sub GetOriginal()

        'Work out what the last entitlement dates are, calculate days accrued,
        'and make sure the last entitlement columns come from the employee entitlement
        'calculations.

        OSickDays = GetDouble(SickDaysB.Text)

        OHolDays = GetDouble(HolDaysB.Text)

        ORDODays = GetDouble(RDODaysB.Text)

        OLSLDays = GetDouble(LSLDaysB.Text)

    End Sub

    ''' <summary>
    ''' Loads this employee's funds into FundGrid and rebuilds both fund combos. Each combo gets
    ''' "(none)" with value 0 at index 0, followed by one item per fund.
    ''' </summary>
    Private Sub RefreshFunds()

        Dim FundRS As DataTable = Nothing

        MySQLQuickQuery("Select FundID,Fund,MemberNo,JoinedDate,ABN FROM Funds WHERE EmployeeID = " & GetInteger(EmployeeID.Text), FundRS, False)

        'Set up grid and populate it from database.
        SetupGridFromArray(FundGrid, {"_FundID", "Fund", "Member No.", "Joined Date", "ABN"})
        PopulateGrid(FundGrid, FundRS, False, PickMode.PM_Nothing, False, -1, "", -1, "", False, False)

        'Fill in employee fund combo.
        EmployerFundCombo.Items.Clear()
        EmployeeFundCombo.Items.Clear()
        EmployerFundCombo.Items.Add(New MyComboItem("(none)", 0))
        EmployeeFundCombo.Items.Add(New MyComboItem("(none)", 0))

        ' Each fund row adds its name and FundID to both combos, so both offer the same choices.
        For I = 0 To FundRS.Rows.Count - 1

            Dim FRow As DataRow = FundRS.Rows(I)

            EmployerFundCombo.Items.Add(New MyComboItem(CStr(FRow("Fund")), CInt(FRow("FundID"))))
            EmployeeFundCombo.Items.Add(New MyComboItem(CStr(FRow("Fund")), CInt(FRow("FundID"))))

        Next

        ' Selects the stored employer and employee fund IDs. If no item ends up selected, the next
        ' lines fall back to "(none)".
        FindComboNumberValue(EmployerFundCombo, GetInteger(EmployerFundID.Text))
        FindComboNumberValue(EmployeeFundCombo, GetInteger(EmployeeFundID.Text))

        If EmployerFundCombo.SelectedIndex = -1 Then EmployerFundCombo.SelectedIndex = 0
        If EmployeeFundCombo.SelectedIndex = -1 Then EmployeeFundCombo.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Puts the days/hours wording from DH into every accrual label. The cost label drops the last
    ''' character, so "Days" becomes "Cost per Day".
    ''' </summary>
    Private Sub UpdateLabels()

        SickDPYLabel.Text = DH.Text & " per year"
        SickDALabel.Text = DH.Text & " accrued"
        HolDPYLabel.Text = DH.Text & " per year"
        HolDALabel.Text = DH.Text & " accrued"
        LSLDPYLabel.Text = DH.Text & " per year"
        LSLDALabel.Text = DH.Text & " accrued"
        RDODPYLabel.Text = DH.Text & " per year"
        RDODALabel.Text = DH.Text & " accrued"
        CPHLabel.Text = "Cost per " & Strings.Left(DH.Text, DH.Text.Length - 1)

    End Sub

    ''' <summary>
    ''' Copies the weekday check boxes into the Avail checklist. Index 0 is Monday and index 6 is
    ''' Sunday; UpdateAvail does the reverse copy.
    ''' </summary>
    Private Sub ShowAvail()

        Avail.SetItemChecked(0, Monday.Checked)
        Avail.SetItemChecked(1, Tuesday.Checked)
        Avail.SetItemChecked(2, Wednesday.Checked)
        Avail.SetItemChecked(3, Thursday.Checked)
        Avail.SetItemChecked(4, Friday.Checked)
        Avail.SetItemChecked(5, Saturday.Checked)
        Avail.SetItemChecked(6, Sunday.Checked)

    End Sub

    ''' <summary>
    ''' The reverse of ShowAvail: it writes the checklist back to the weekday check boxes, using the
    ''' same index order.
    ''' </summary>
    Private Sub UpdateAvail()

        Monday.Checked = Avail.GetItemChecked(0)
        Tuesday.Checked = Avail.GetItemChecked(1)
        Wednesday.Checked = Avail.GetItemChecked(2)
        Thursday.Checked = Avail.GetItemChecked(3)
        Friday.Checked = Avail.GetItemChecked(4)
        Saturday.Checked = Avail.GetItemChecked(5)
        Sunday.Checked = Avail.GetItemChecked(6)

    End Sub

    ''' <summary>
    ''' A leaving reason can only be chosen while LeftDate holds a date that parses to a value other
    ''' than zero. Clearing the date also clears the chosen reason.
    ''' </summary>
    Private Sub LeftDate_TextChanged(sender As Object, e As EventArgs) Handles LeftDate.TextChanged

        If GetMyDateFromString(LeftDate.Text) <> 0 Then

            LeftReason.Enabled = True

        Else

            LeftReason.Enabled = False
            LeftReason.SelectedIndex = -1

        End If

    End Sub

    ''' <summary>
    ''' Adds up the pay rows that have a valid pay type. Gross takes every total, Pretax takes rows
    ''' whose Tax column is unticked, and Supered takes rows whose Super column is ticked. It then
    ''' optionally fills in tax, fills in super, and totals the deductions into the summary boxes.
    ''' </summary>
    Public Sub DoPayCalc(Optional CalcTax As Boolean = False)

        Dim Gross As Decimal, Pretax As Decimal, Supered As Decimal, SalSac As Decimal, Tax As Decimal = 0, Super As Decimal, Other As Decimal, Deducted As Decimal

        For I2 = 0 To PayGrid.Rows.Count - 1

            'First we'll do entitlements (Holiday, sick, etc)

            If ValidID(GetInteger(PayGrid.Cells(I2, 0).Value)) Then

                Dim Total As Decimal = GetCurrency(PayGrid.Cells(I2, 6).Value)

                Gross += Total

                If PayGrid.Cells(I2, 2).Value = False Then Pretax += Total

                If PayGrid.Cells(I2, 3).Value = True Then Supered += Total

            End If

        Next

        'If salary sacrifice has been done, only total up the salary sacrifice deduction.

        If SalarySacrifice.Checked Then

            For I2 = 0 To DeductGrid.Rows.Count - 1

                Dim DTID As Integer = GetInteger(DeductGrid.Cells(I2, 0).Value), Total As Decimal = GetCurrency(DeductGrid.Cells(I2, 6).Value)

                ' Only the deduction row with pay type ID 24 counts as salary sacrifice. If
                ' several rows match, the last one wins.
                If DTID = 24 Then

                    SalSac = Total

                End If

            Next

        End If

        'Our tax is now worked out (unless we've been told not to)
        If CalcTax Then

            ' Example: Gross 1000, one untaxed row of 200 and SalSac 100 give CalcPAYG(700,
            ' PayFreq.Text). The result replaces the total in tax row 1.
            Tax = CalcPAYG(Gross - Deducted - SalSac - Pretax, PayFreq.Text)

            ' A -1 leaves the tax row as it was. Tax is set back to 0 afterwards so the final loop
            ' counts the grid's tax row only once.
            If Tax <> -1 Then

                DeductGrid.Cells(1, 4).Value = 0
                DeductGrid.Cells(1, 5).Value = 0
                DeductGrid.Cells(1, 6).Value = Tax

            End If

            'Don't add tax to the running totals. It'll be collected later.
            Tax = 0

        End If

        'Now the only thing left to do is work out the super if it's set up.

        If IsNumeric(SuperPercent.Text) Then

            DeductGrid.Cells(0, 4).Value = 0
            DeductGrid.Cells(0, 5).Value = 0
            ' Example: Supered 1500 at 11.5 percent puts 172.5 in super row 0.
            DeductGrid.Cells(0, 6).Value = CDbl(Supered) * GetDouble(SuperPercent.Text) / 100

        End If

        'Finally, calculate the totals.
        For I2 = 0 To DeductGrid.Rows.Count - 1

            Dim DPTID As Integer = GetInteger(DeductGrid.Cells(I2, 0).Value), Total As Decimal = GetCurrency(DeductGrid.Cells(I2, 6).Value)

            If ValidID(DPTID) Then

                ' Sorts the deduction totals by pay type ID: PR_Super goes to Super, PR_Tax goes
                ' to Tax, and everything else goes to Other. Net is Gross less Tax and Other, so
                ' super does not reduce net pay.
                Select Case DPTID

                    Case PR_Super

                        Super += Total

                    Case PR_Tax

                        Tax += Total

                    Case Else

                        Other += Total

                End Select

            End If

        Next

        EGross.Text = FormatCurrency(Gross)
        ETax.Text = FormatCurrency(Tax)
        EOther.Text = FormatCurrency(Other)
        ENet.Text = FormatCurrency(Gross - Tax - Other)
        ESuper.Text = FormatCurrency(Super)

    End Sub

    Private Sub LogBut_Click(sender As Object, e As EventArgs) Handles LogBut.Click

        ' The log opens only for an employee that has a valid ID.
        If ValidID(EmployeeID.Text) Then

            EALForm.EmployeeID = GetInteger(EmployeeID.Text)
            EALForm.PrepMe()
            MyShowForm(EALForm)

        End If

    End Sub

    Private Sub RemoveFundBut_Click(sender As Object, e As EventArgs) Handles RemoveFundBut.Click

        If FundGrid.CurRow Is Nothing Then Exit Sub

        Dim FID As Integer = GetInteger(FundGrid.Cells(FundGrid.CurRow.Index, 0).Value)

        'We are deleting a fund. First, check to see that it isn't a part of any payments.
        If ValidID(FID) Then

            ' A fund cannot be deleted while any payment uses it as either the employee fund or
            ' the employer fund.
            If MySQLCheckQuery("Select PaymentID FROM Payments WHERE EmployeeFundID = " & FID &
                           " OR EmployerFundID = " & FID, False) Then

                MyMsgBox("This fund has been referenced elsewhere in the system." & vbNewLine & "It cannot be deleted.", "Automation", False, "")

            Else

                If YesNo("Are you sure you want to delete this fund?", "Delete fund?") Then

                    MySQLExecute("DELETE FROM Funds WHERE FundID = " & FID, False, "", False)

                    ' Reloads the grid and both combos so the deleted fund no longer appears.
                    RefreshFunds()

                End If

            End If

        End If

    End Sub

    'Saves the payroll items associated with the current employee. Replace completely each time.
    Public Sub SaveItems()

        'First save the pay items.

        Dim EmployeeRS As New MyRSClass, LSql As String = "", EID As Integer = GetInteger(EmployeeID.Text)

        ' Pay items are stored under PaymentID equal to minus the employee ID; employee 42, for
        ' example, uses -42. The DELETE at the start of the batch clears the old set before the
        ' grid rows are inserted again.
        If ValidID(EID) Then

            'First, delete the current grid items from the PayrollItems table.

            AddToBatchSQL("DELETE FROM PayrollItems WHERE PaymentID = " & 0 - EID, LSql, False, False)

            ' Opens PayrollItems for adding rows. Each Update is given the same LSql batch that
            ' starts with the DELETE, and the batch runs once at the end.
            EmployeeRS.DoQuery("PayrollItems", "", "", False, True, False)

            For I2 = 0 To PayGrid.Rows.Count - 1

                'First we'll do entitlements (Holiday, sick, etc)

                Dim PTID As Integer = GetInteger(PayGrid.Cells(I2, 0).Value)

                'If this line is not blank and has a total, it's recorded.

                If ValidID(PTID) And
                        (GetCurrency(PayGrid.Cells(I2, 6).Value) <> 0 Or PTID = PR_RDO) Then

                    ' Pay rows with a zero total are skipped, except rows of type PR_RDO, which
                    ' are always kept.
                    EmployeeRS.AddNew()
                    EmployeeRS("PaymentID") = (0 - EID)
                    EmployeeRS("PayTypeID") = PTID
                    EmployeeRS("IsTax") = GetBoolean(PayGrid.Cells(I2, 2).Value)
                    EmployeeRS("IsSuper") = GetBoolean(PayGrid.Cells(I2, 3).Value)
                    EmployeeRS("Quantity") = GetDouble(PayGrid.Cells(I2, 4).Value)
                    EmployeeRS("Rate") = GetCurrency(PayGrid.Cells(I2, 5).Value)
                    EmployeeRS("Total") = GetCurrency(PayGrid.Cells(I2, 6).Value)
                    EmployeeRS.Update(False, LSql)

                End If

            Next

            'Now for the deductions.

            For I2 = 0 To DeductGrid.Rows.Count - 1

                Dim DTID As Integer = GetInteger(DeductGrid.Cells(I2, 0).Value)

                'If this line is not blank and has a total, it's recorded.

                If ValidID(DTID) And (GetCurrency(DeductGrid.Cells(I2, 6).Value) <> 0 Or I2 <= 1) Then

                    ' Rows 0 and 1, the fixed super and tax rows, are saved even when their totals
                    ' are zero. Other deduction rows need a total other than zero.
                    EmployeeRS.AddNew()
                    EmployeeRS("PaymentID") = (0 - EID)
                    EmployeeRS("PayTypeID") = DTID
                    EmployeeRS("AccountID") = GetInteger(DeductGrid.Cells(I2, 2).Value)
                    EmployeeRS("Quantity") = GetDouble(DeductGrid.Cells(I2, 4).Value)
                    EmployeeRS("Rate") = GetCurrency(DeductGrid.Cells(I2, 5).Value)
                    EmployeeRS("Total") = GetCurrency(DeductGrid.Cells(I2, 6).Value)
                    EmployeeRS.Update(False, LSql)

                End If

            Next

            ' SQL runs only when at least one statement was queued, which cannot happen for an
            ' employee with an invalid ID.
            If LSql <> "" Then MySQLExecute(LSql, False, "Payroll items", False)

            CleanupMyRS(EmployeeRS)

        End If

    End Sub

End Class
