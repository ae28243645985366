' Manages the pay and deduction item grids and the period, leave and fund fields of the payroll
' form. LoadItems fills PayGrid and DeductGrid from PayrollItems joined to PayTypes. It forces the
' first two deduction rows to be the super and tax rows and keeps one blank entry row at the
' bottom of each grid. SaveItems writes the grids back row by row. UpdatePeriod, CheckDays and
' InitFinal chain from the period dates to the end date, the accrued leave figures and the
' final-pay flag.
#Region "Imports..."
Imports Automation.Glob.GlobModule
Imports Automation.TaskModule
Imports Automation.UtilModule
#End Region

Partial Public Class PayrollForm
    Inherits MyBaseFormClass

    Private Sub SetupGrids()
#Region "PayGrid..."

        ' Column 0 holds the pay type ID that SaveItems and CheckLastRow read. Columns 2 and 3 are
        ' the tax and super flags, and columns 4 to 6 are quantity, rate and total.
        Call SetupGridFromArray(PayGrid, {"_PayTypeID", "Type ", " Tax ", " Super ", "Quantity", "Rate", "Total"})
        PayGrid.Cols(5).CellStyle.FormatString = "{0:C2}"
        PayGrid.Cols(6).CellStyle.FormatString = "{0:C2}"

        Dim DD As New TenTec.Windows.iGridLib.iGDropDownList
        ' The PayGrid type drop-down lists only non-deduction pay types. DeductGrid below gets the
        ' complementary list, so a pay type is offered in one grid or the other.
        For Each M As PayTypeInfoClass In PayTypeInfo
            If Not M.Deduction Then
                DD.Items.Add(M.PayType)
            End If
        Next
        PayGrid.Cols(1).CellStyle.Type = TenTec.Windows.iGridLib.iGCellType.DropDownList
        PayGrid.Cols(1).CellStyle.DropDownControl = DD
        PayGrid.Cols(1).CellStyle.TypeFlags = TenTec.Windows.iGridLib.iGCellTypeFlags.ComboDisplayText

#End Region
#Region "DeductGrid..."

        ' DeductGrid swaps the tax and super columns of PayGrid for an account ID in column 2 and
        ' its name in column 3.
        Call SetupGridFromArray(DeductGrid, {"_PayTypeID", "Type ", "_AccountID", "Account", "Quantity", "Rate", "Total"})
        GridColumnCurrency(DeductGrid, 5)
        GridColumnCurrency(DeductGrid, 6)

        Dim DD2 As New TenTec.Windows.iGridLib.iGDropDownList
        For Each M As PayTypeInfoClass In PayTypeInfo
            If M.Deduction Then
                DD2.Items.Add(M.PayType)
            End If
        Next
        DeductGrid.Cols(1).CellStyle.Type = TenTec.Windows.iGridLib.iGCellType.DropDownList
        DeductGrid.Cols(1).CellStyle.DropDownControl = DD2
        DeductGrid.Cols(1).CellStyle.TypeFlags = TenTec.Windows.iGridLib.iGCellTypeFlags.ComboDisplayText
        ' Column 3 keeps its drop-down flag, but no drop-down control is attached to it here.
        DeductGrid.Cols(3).CellStyle.TypeFlags = TenTec.Windows.iGridLib.iGCellTypeFlags.ComboKeepDropDown

#End Region

    End Sub
    Public Sub ShowEmployee()
#Region "ShowEmployee..."

        EmployeeName.Text = MakeEmployeeName(ELastName.Text, EFirstName.Text)
        ' The heading is built from the DH text, capitalised and followed by " accrued".
        AccruedFrame.Text = Capitalise(DH.Text, False, False) + " accrued"

#End Region
    End Sub
    Public Sub SaveItems()
#Region "SaveItems..."

        Dim MyP As New MyRSClass
        Dim Tmp As String = ""

        ' Both loops append to the same PayrollItems record set and pass the same Tmp to each
        ' Update. Whatever Tmp holds afterwards is run once as SQL at the end.
        MyP.DoQuery("PayrollItems")

#Region "Pay..."

        For I As Integer = 0 To PayGrid.Rows.Count - 1
            Dim TID As Integer = GetInteger(PayGrid.Cells(I, 0).Value)

            ' A pay row is saved only when it has a valid type and a nonzero total. RDO rows are
            ' the exception and are saved even at zero. Blank entry rows have ID 0 and are
            ' therefore skipped.
            If ValidID(TID) And (GetCurrency(PayGrid.Cells(I, 6).Value) <> 0 Or TID = PR_RDO) Then  'Allow RDO to have 0 value
                MyP.AddNew()
                MyP("PaymentID") = GetInteger(PaymentID.Text)
                MyP("PayTypeID") = TID
                MyP("IsTax") = PayGrid.Cells(I, 2).Value
                MyP("IsSuper") = PayGrid.Cells(I, 3).Value
                MyP("Quantity") = GetDouble(PayGrid.Cells(I, 4).Value)
                MyP("Rate") = GetCurrency(PayGrid.Cells(I, 5).Value)
                MyP("Total") = GetCurrency(PayGrid.Cells(I, 6).Value)
                MyP.Update(False, Tmp)
            End If
        Next

#End Region
#Region "Deduct..."

        For I As Integer = 0 To DeductGrid.Rows.Count - 1
            Dim TID As Integer = GetInteger(DeductGrid.Cells(I, 0).Value)
            ' A deduction row is saved when its total is nonzero, or when it is one of the first
            ' two rows. Those are the mandatory super and tax rows, so they are always stored even
            ' at zero as long as their type ID is valid.
            If (ValidID(TID) AndAlso (GetCurrency(DeductGrid.Cells(I, 6).Value) OrElse (I <= 1))) Then
                MyP.AddNew()
                MyP("PaymentID") = GetInteger(PaymentID.Text)
                MyP("PayTypeID") = TID
                MyP("AccountID") = GetInteger(DeductGrid.Cells(I, 2).Value)
                MyP("Quantity") = GetDouble(DeductGrid.Cells(I, 4).Value)
                MyP("Rate") = GetCurrency(DeductGrid.Cells(I, 5).Value)
                MyP("Total") = GetCurrency(DeductGrid.Cells(I, 6).Value)
                MyP.Update(False, Tmp)
            End If
        Next


#End Region
        If Tmp <> "" Then MySQLExecute(Tmp)

        MySQLModule.CleanupMyRS(MyP)

#End Region
    End Sub
    ''' <summary>
    ''' A nonzero empid is used as the payment ID to load in place of PaymentID.Text. With
    ''' BasicsOnly, only the two pay type IDs tested below are copied, and their quantity, rate and
    ''' total are zeroed.
    ''' </summary>
    Public Sub LoadItems(Optional empid As Integer = 0, Optional BasicsOnly As Boolean = False)
#Region "LoadItems..."

        Dim DT As DataTable = Nothing
        Dim Q As Double
        Dim R, T As Decimal
        Dim IsT, IsS As Boolean
        Dim pid As Integer
        If empid = 0 Then pid = GetInteger(PaymentID.Text) Else pid = empid

        ' Both grids are emptied first, so the rows come only from the query. Ordering by
        ' PayrollItemID keeps the saved row order, which matters because DeductGrid rows 0 and 1
        ' must be super then tax.
        PayGrid.Rows.Count = 0
        DeductGrid.Rows.Count = 0
        If MySQLQuickQuery("Select PayrollItems.*,PayType,Deduction,Account " +
                            "FROM (PayrollItems INNER JOIN PayTypes ON PayrollItems.PayTypeID = PayTypes.PayTypeID) " +
                            "LEFT JOIN Accounts ON PayrollItems.AccountID = Accounts.AccountID " +
                            "WHERE PaymentID = " & pid & " ORDER BY PayrollItemID", DT, False) Then
            For I As Integer = 0 To DT.Rows.Count - 1
                With DT.Rows(I)
                    If (BasicsOnly = False) OrElse (.Item("PayTypeID") = 22 Or .Item("PayTypeID") = 23) Then
                        If .Item("Quantity") = 0 Then Q = 0 Else Q = .Item("Quantity")
                        If .Item("Rate") = 0 Then R = 0 Else R = .Item("Rate")
                        If .Item("Total") = 0 Then T = 0 Else T = .Item("Total")
                        If BasicsOnly = True Then
                            Q = 0
                            R = 0
                            T = 0
                        End If

                        ' The Deduction flag of the joined pay type decides the grid. Only pay
                        ' rows carry the IsTax and IsSuper check values.
                        If GetBoolean(.Item("Deduction")) Then
                            DeductGrid.Rows.Add()
                            Dim X As Integer = DeductGrid.Rows.Count - 1
                            DeductGrid.Cells(X, 0).Value = .Item("PayTypeID")
                            DeductGrid.Cells(X, 1).Value = .Item("PayType")
                            DeductGrid.Cells(X, 2).Value = .Item("AccountID")
                            DeductGrid.Cells(X, 3).Value = .Item("Account")
                            DeductGrid.Cells(X, 4).Value = Q
                            DeductGrid.Cells(X, 5).Value = R
                            DeductGrid.Cells(X, 6).Value = T
                        Else
                            IsT = GetBoolean(.Item("IsTax"))
                            IsS = GetBoolean(.Item("IsSuper"))
                            PayGrid.Rows.Add()
                            Dim X As Integer = PayGrid.Rows.Count - 1
                            PayGrid.Cells(X, 0).Value = .Item("PayTypeID")
                            PayGrid.Cells(X, 1).Value = .Item("PayType")
                            PayGrid.Cells(X, 2).Value = IsT
                            PayGrid.Cells(X, 3).Value = IsS
                            PayGrid.Cells(X, 4).Value = Q
                            PayGrid.Cells(X, 5).Value = R
                            PayGrid.Cells(X, 6).Value = T
                        End If
                    End If
                End With
            Next
        End If
        CleanupDT(DT)

        ' The loaded deductions are kept only if row 0 is the super type and row 1 is the tax
        ' type. Otherwise ResetDeductGrid cuts the grid to two rows and rewrites them. For
        ' example, loaded rows Tax, Super and another deduction fail the check, and only fresh
        ' Super and Tax rows remain.
        Dim S As Boolean = True
        If DeductGrid.Rows.Count < 2 Then
            S = False
        Else
            If GetInteger(DeductGrid.Cells(0, 0).Value) <> PR_Super Then S = False
            If GetInteger(DeductGrid.Cells(1, 0).Value) <> PR_Tax Then S = False
        End If
        If Not S Then Call ResetDeductGrid()
        ' The locking must run after any reset, because it assumes rows 0 and 1 exist. Both rows
        ' are guaranteed by either the check above or ResetDeductGrid.
        MandatoryRows()

        ' A blank trailing row is added only when the last row has a valid ID. Calling this again
        ' after ResetDeductGrid already added one therefore adds nothing.
        CheckLastRow(PayGrid)
        CheckLastRow(DeductGrid)

#End Region
    End Sub
    Private Sub MandatoryRows()
#Region "MandatoryRows..."

        With DeductGrid
            ' In the super row, type, quantity, rate and total are locked. The account columns are
            ' left editable.
            .Cells(0, 1).ReadOnly = TenTec.Windows.iGridLib.iGBool.True
            .Cells(0, 4).ReadOnly = TenTec.Windows.iGridLib.iGBool.True
            .Cells(0, 5).ReadOnly = TenTec.Windows.iGridLib.iGBool.True
            .Cells(0, 6).ReadOnly = TenTec.Windows.iGridLib.iGBool.True
            .Rows(0).CellStyle.ForeColor = Color.Blue

            ' The whole tax row is read-only with its combo flags removed, and then the total cell
            ' alone is reopened for editing.
            .Rows(1).CellStyle.ReadOnly = TenTec.Windows.iGridLib.iGBool.True
            .Rows(1).CellStyle.TypeFlags = 0
            .Cells(1, 6).ReadOnly = TenTec.Windows.iGridLib.iGBool.False
        End With

#End Region
    End Sub
    ''' <summary>
    ''' Appends an empty row when the grid is empty or its last row already has a valid type ID.
    ''' This keeps exactly one blank entry row at the bottom. The grid is identified by its control
    ''' name.
    ''' </summary>
    Private Sub CheckLastRow(G As TenTec.Windows.iGridLib.iGrid)
#Region "CheckLastRow..."

        Dim R As Integer = G.Rows.Count - 1
        Dim N As Integer = 0

        If R >= 0 Then N = GetInteger(G.Cells(R, 0).Value)
        If ValidID(N) Or G.Rows.Count = 0 Then
            G.Rows.Add()
            R = G.Rows.Count - 1
            If G.Name = "PayGrid" Then
                ' New pay rows start with both the tax and super boxes ticked.
                SetCheck(PayGrid, R, 2, True)
                SetCheck(PayGrid, R, 3, True)
            End If
        End If

#End Region
    End Sub
    Private Sub ResetDeductGrid()
#Region "ResetDeductGrid..."

        ' Setting the count to 2 drops any further rows and adds missing ones. Both rows are then
        ' fully overwritten with zero amounts and their default accounts.
        DeductGrid.Rows.Count = 2
        DeductGrid.Cells(0, 0).Value = PR_Super
        DeductGrid.Cells(0, 1).Value = GetPayType(PR_Super)
        DeductGrid.Cells(0, 2).Value = Acc_Super
        DeductGrid.Cells(0, 3).Value = GetAccount(Acc_Super, False)
        DeductGrid.Cells(0, 4).Value = 0
        DeductGrid.Cells(0, 5).Value = 0
        DeductGrid.Cells(0, 6).Value = 0

        DeductGrid.Cells(1, 0).Value = PR_Tax
        DeductGrid.Cells(1, 1).Value = GetPayType(PR_Tax)
        DeductGrid.Cells(1, 2).Value = Acc_PAYGWith
        DeductGrid.Cells(1, 3).Value = GetAccount(Acc_PAYGWith, False)
        DeductGrid.Cells(1, 4).Value = 0
        DeductGrid.Cells(1, 5).Value = 0
        DeductGrid.Cells(1, 6).Value = 0

        CheckLastRow(DeductGrid)

#End Region
    End Sub
    Private Sub UpdatePeriod()
#Region "UpdatePeriod..."

        ' While IsUpdate is 1 the period fields are left as they are.
        If GetInteger(IsUpdate.Text) = 1 Then Exit Sub

        If IsDate(PFromDate.Text) Then
            Select Case PayFreq.Text
                Case "Daily"
                    PToDate.Text = PFromDate.Text
                Case "Weekly"
                    ' Weekly and fortnightly periods add 6 and 13 days, so each covers 7 or 14
                    ' days inclusive of the start.
                    PToDate.Text = DateAdd("d", 6, GetDateFromMyDate(GetMyDateFromString(PFromDate.Text), "")).ToString("dd/MM/yy")
                Case "Fortnightly"
                    PToDate.Text = DateAdd("d", 13, GetDateFromMyDate(GetMyDateFromString(PFromDate.Text), "")).ToString("dd/MM/yy")
                Case "Monthly"
                    ' A monthly period adds one month and steps back a day. A start on the 15th
                    ' therefore ends on the 14th of the following month.
                    PToDate.Text = DateAdd("d", -1, DateAdd("m", 1, GetDateFromMyDate(GetMyDateFromString(PFromDate.Text), ""))).ToString("dd/MM/yy")
                Case Else
                    'We don't do Financial Year and Adhoc
                    PToDate.Text = ""
            End Select
        End If

        ' Only an unsaved payment on a ready form has its payment date defaulted to the period
        ' end.
        If FormReady And Not ValidID(PaymentID.Text) And PToDate.Text <> "" Then
            PaymentDate.Text = PToDate.Text
        End If

#End Region
    End Sub
    Private Sub ClearDays()
#Region "ClearDays..."

        SDPy.Text = ""
        SDCu.Text = ""
        SDTP.Text = ""

        HDPy.Text = ""
        HDCu.Text = ""
        HDTP.Text = ""

        RDPy.Text = ""
        RDCu.Text = ""
        RDTP.Text = ""

        LDPy.Text = ""
        LDCu.Text = ""
        LDTP.Text = ""

        ' Clearing the day fields also unticks every custom override and restores the normal text
        ' colour.
        NoCust()

#End Region
    End Sub
    Private Sub NoCust()
#Region "NoCust..."

        CustSick.Checked = False
        CustHol.Checked = False
        CustRDO.Checked = False
        CustLSL.Checked = False

        SDTP.ForeColor = SystemColors.WindowText
        HDTP.ForeColor = SystemColors.WindowText
        RDTP.ForeColor = SystemColors.WindowText
        LDTP.ForeColor = SystemColors.WindowText

#End Region
    End Sub
    Private Sub CheckDays()
#Region "CheckDays..."

        Dim DaysBetween As Integer
        Dim WeeksBetween, SD, HD, RD, LD As Double

        If Not ValidID(EmployeeID.Text) Then
            Call ClearDays()
        Else
            ' The Py fields show the yearly entitlement and the Cu fields the current balance,
            ' formatted to three decimals.
            SDPy.Text = PSDPY.Text
            HDPy.Text = PHDPY.Text
            RDPy.Text = PRDPY.Text
            LDPy.Text = PLDPY.Text
            SDCu.Text = Format(GetDouble(SickDays.Text), "0.000")
            HDCu.Text = Format(GetDouble(HolDays.Text), "0.000")
            RDCu.Text = Format(GetDouble(RDODays.Text), "0.000")
            LDCu.Text = Format(GetDouble(LSLDays.Text), "0.000")

            If IsDate(PFromDate.Text) And IsDate(PToDate.Text) Then
                ' With EntitleCalculation 1 the yearly figure is prorated by weeks over 52,
                ' otherwise by days over 365. For a 14-day period and 10 days a year this gives 10
                ' × 2 / 52 = 0.385 by weeks, or 10 × 14 / 365 = 0.384 by days.
                If EntitleCalculation = 1 Then
                    DaysBetween = DateDiff(DateInterval.Day, GetDateFromMyDate(GetMyDateFromString(PFromDate.Text), ""), GetDateFromMyDate(GetMyDateFromString(PToDate.Text), "")) + 1
                    WeeksBetween = DaysBetween / 7
                    SD = GetDouble(PSDPY.Text) * GetDouble(WeeksBetween) / 52
                    HD = GetDouble(PHDPY.Text) * GetDouble(WeeksBetween) / 52
                    RD = GetDouble(PRDPY.Text) * GetDouble(WeeksBetween) / 52
                    LD = GetDouble(PLDPY.Text) * GetDouble(WeeksBetween) / 52
                Else
                    DaysBetween = DateDiff(DateInterval.Day, GetDateFromMyDate(GetMyDateFromString(PFromDate.Text), ""), GetDateFromMyDate(GetMyDateFromString(PToDate.Text), "")) + 1
                    SD = GetDouble(PSDPY.Text) * GetDouble(DaysBetween) / 365
                    HD = GetDouble(PHDPY.Text) * GetDouble(DaysBetween) / 365
                    RD = GetDouble(PRDPY.Text) * GetDouble(DaysBetween) / 365
                    LD = GetDouble(PLDPY.Text) * GetDouble(DaysBetween) / 365
                End If


                ' Excluding days zeroes all four amounts and unticks the custom boxes. The
                ' override checks below then leave these zeros in place.
                If ExcludeDays.Checked Then
                    SD = 0
                    HD = 0
                    RD = 0
                    LD = 0
                    NoCust()
                End If

                ' A ticked custom box replaces the computed amount with the value already in the
                ' matching Acc field. The result is shown in red.
                If CustSick.Checked Then
                    SD = GetDouble(SickAcc.Text)
                    SDTP.ForeColor = Color.Red
                Else
                    SDTP.ForeColor = SystemColors.WindowText
                End If

                If CustHol.Checked Then
                    HD = GetDouble(HolAcc.Text)
                    HDTP.ForeColor = Color.Red
                Else
                    HDTP.ForeColor = SystemColors.WindowText
                End If

                If CustRDO.Checked Then
                    RD = GetDouble(RDOAcc.Text)
                    RDTP.ForeColor = Color.Red
                Else
                    RDTP.ForeColor = SystemColors.WindowText
                End If

                If CustLSL.Checked Then
                    LD = GetDouble(LSLAcc.Text)
                    LDTP.ForeColor = Color.Red
                Else
                    LDTP.ForeColor = SystemColors.WindowText
                End If

                SDTP.Text = Format(SD, "0.000")
                HDTP.Text = Format(HD, "0.000")
                RDTP.Text = Format(RD, "0.000")
                LDTP.Text = Format(LD, "0.000")
            Else
                SDTP.Text = ""
                HDTP.Text = ""
                RDTP.Text = ""
                LDTP.Text = ""
                NoCust()
            End If

            ' The period amounts are copied back into the Acc fields. A custom override therefore
            ' keeps its value on the next recalculation, and non-custom fields always show the
            ' computed figure.
            SickAcc.Text = SDTP.Text
            HolAcc.Text = HDTP.Text
            RDOAcc.Text = RDTP.Text
            LSLAcc.Text = LDTP.Text
        End If

        Call InitFinal()

#End Region
    End Sub
    Private Sub InitFinal()
#Region "InitFinal..."

        ' FormReady is cleared only while IsFinal is set, and restored only if it was set before.
        ' Code gated on FormReady, such as UpdatePeriod, therefore does not treat this change as a
        ' user edit.
        Dim X As Boolean = FormReady

        ' The final flag is derived from the period dates only for an unsaved payment outside an
        ' update.
        If Not ValidID(PaymentID.Text) AndAlso GetInteger(IsUpdate.Text) <> 1 Then
            If X Then FormReady = False
            If GetFinalStatus(GetMyDateFromString(PFromDate.Text), GetMyDateFromString(PToDate.Text)) = "Y" Then
                IsFinal.Checked = True
            Else
                IsFinal.Checked = False
            End If
            If X Then FormReady = True
        End If

#End Region
    End Sub
    Private Sub InitFinYear()
#Region "InitFinYear..."

        FinYearCombo.Items.Clear()

        ' The list starts from the financial year returned for the fixed starting value. It steps
        ' forward one year at a time, so at least one year is always added. Each label reads
        ' "Y/Y+1", where Y is the year of the financial-year start value.
        Dim D = GetFinancialYear(20190701)
        Dim Y As Integer
        Dim C As Integer

        Do
            Y = Year(GetDateFromMyDate(D, ""))
            FinYearCombo.Items.Add(New MyComboItem(CStr(Y) & "/" & CStr(Y + 1), D))
            D = GetFinancialYear(GetMyDateFromDate(DateAdd("yyyy", 1, GetDateFromMyDate(D, ""))))
            C += 1
        Loop Until D > GetFinancialYear(GetMyDateFromDate(Now))
        ' The year containing the period start is then selected.
        Call FindComboNumberValue(FinYearCombo, GetFinancialYear(GetMyDateFromString(PFromDate.Text)))

#End Region
    End Sub
    Private Sub ShowSTPStatus()
#Region "ShowSTPStatus..."

        STPStatusLabel.Text = STPStatusString(GetInteger(STPStatus.Text))
        ' Each status code shown maps to one image. Any other value leaves the previous picture in
        ' place, while the label still takes the string from STPStatusString.
        Select Case GetInteger(STPStatus.Text)
            Case 6
                STPStatusPic.Image = My.Resources.ImageResource.tickpic
            Case 1
                STPStatusPic.Image = My.Resources.ImageResource.failed_small
            Case 0
                STPStatusPic.Image = My.Resources.ImageResource.outstanding_small
            Case 4
                STPStatusPic.Image = My.Resources.ImageResource.partial_small
            Case 2
                STPStatusPic.Image = My.Resources.ImageResource.pending_small
            Case 3
                STPStatusPic.Image = My.Resources.ImageResource.crosspic
            Case 5
                STPStatusPic.Image = My.Resources.ImageResource.warnings_small
        End Select

#End Region
    End Sub
    Private Sub RefreshFunds()
#Region "RefreshFunds..."

        Dim DT As DataTable = Nothing

        EmployerFundCombo.Items.Clear()
        EmployeeFundCombo.Items.Clear()
        ' Both combos always begin with "(none)" at value 0. An employee without a valid ID gets
        ' only that item, and no selection is made.
        EmployerFundCombo.Items.Add(New MyComboItem("(none)", 0))
        EmployeeFundCombo.Items.Add(New MyComboItem("(none)", 0))

        If ValidID(EmployeeID.Text) Then
            If MySQLQuickQuery("Select FundID,Fund,MemberNo,JoinedDate FROM Funds WHERE EmployeeID = " & GetInteger(EmployeeID.Text), DT, False) Then

                For I As Integer = 0 To DT.Rows.Count - 1
                    With DT.Rows(I)
                        ' Each of the employee's funds is offered in both the employer and the
                        ' employee combo.
                        EmployerFundCombo.Items.Add(New MyComboItem(CStr(.Item("Fund")), CInt(.Item("FundID"))))
                        EmployeeFundCombo.Items.Add(New MyComboItem(CStr(.Item("Fund")), CInt(.Item("FundID"))))
                    End With
                Next

            End If

            CleanupDT(DT)

            ' The stored fund IDs are selected. When an ID is not found, the combo falls back to
            ' "(none)".
            FindComboNumberValue(EmployerFundCombo, GetInteger(EmployerFundID.Text))
            FindComboNumberValue(EmployeeFundCombo, GetInteger(EmployeeFundID.Text))
            If EmployerFundCombo.SelectedIndex = -1 Then EmployerFundCombo.SelectedIndex = 0
            If EmployeeFundCombo.SelectedIndex = -1 Then EmployeeFundCombo.SelectedIndex = 0
        End If

#End Region
    End Sub

End Class
