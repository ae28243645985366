' Prepares the employee details form and handles its buttons, pickers and callbacks. PrepMe builds
' the grids, then either seeds defaults for a new employee (no valid EmployeeID) or loads that
' employee's leave balances from the Employees table, and ends with pay, label and fund refreshes.
' MyEvent receives results from other forms: APM decides whether a chosen account goes to wages,
' super or the current deduction row. Both the OK button and the contacts button go through
' SaveEmployee, and their flags stop a second click from starting a second save while one is
' running.
Imports TenTec.Windows.iGridLib

Partial Public Class EmployeeDetailsForm
    Inherits MyBaseFormClass

    Public Overrides Sub PrepMe()
        Dim restDS As DataTable = Nothing

        ' FormReady stays False for the whole of PrepMe and is only set True after every field has
        ' been filled.
        FormReady = False
        Call SetupGrids()

        Call LoadItems()

        SickDaysB.Text = ""
        HolDaysB.Text = ""
        RDODaysB.Text = ""
        LSLDaysB.Text = ""
        'Grab the leave hours

        If Not ValidID(EmployeeID.Text) Then
            'new employee
            WagesAccountID.Text = Glob.Acc_Wages.ToString
            Call ResetDeductGrid()
            Monday.Checked = False
            Tuesday.Checked = False
            Wednesday.Checked = False
            Thursday.Checked = False
            Friday.Checked = False
            Saturday.Checked = False
            Sunday.Checked = False
            ' The next employee number is the highest existing number plus one. CONVERT to SIGNED
            ' makes the comparison numeric, so "10" beats "9" (max 41 gives 42). If no numeric
            ' maximum comes back, such as on an empty table, the number is left blank.
            If MySQLModule.MySQLQuickQuery("Select MAX(CONVERT(EmployeeNumber,SIGNED)) as `memp` FROM Employees", restDS, False) Then
                If IsNumeric(restDS.Rows(0)("memp")) Then EmployeeNumber.Text = (restDS.Rows(0)("memp") + 1).ToString
            End If
        Else
            ' Leave balances are shown to three decimals, so 2.5 sick days displays as "2.500".
            If MySQLModule.MySQLQuickQuery("Select SickDays,HolDays,RDODays,LSLDays FROM Employees WHERE EmployeeID = " & GetInteger(EmployeeID.Text).ToString, restDS, False) Then
                Dim r As DataRow = restDS.Rows(0)
                SickDaysB.Text = Format(r("SickDays"), "0.000")
                HolDaysB.Text = Format(r("HolDays"), "0.000")
                RDODaysB.Text = Format(r("RDODays"), "0.000")
                LSLDaysB.Text = Format(r("LSLDays"), "0.000")
            End If
        End If
        ' restDS is released here because either branch above may have filled it.
        CleanupDT(restDS)
        ' When HaveModule6 is set, salary sacrifice is forced on and locked, whatever the employee
        ' record held.
        If Glob.HaveModule6 Then
            SalarySacrifice.Checked = True
            SalarySacrifice.Enabled = False
        End If

        Call ShowAvail()
        ' DH defaults to "days". Changing it later reruns UpdateLabels through
        ' DH_SelectedIndexChanged.
        If DH.Text = "" Then DH.Text = "days"
        Wages.Text = UtilModule.GetAccount(GetInteger(WagesAccountID.Text), False)
        SuperAcc.Text = UtilModule.GetAccount(GetInteger(SuperAccountID.Text), False)
        If Not ValidID(EmployeeID.Text) Then
            IsTech.Checked = True
        End If

        ' False here is the quiet calculation. CalcTaxBut passes True.
        Call DoPayCalc(False)
        Call GetOriginal()
        Call UpdateLabels()
        Call RefreshFunds()
        If IncomeStream.Text = "" Then IncomeStream.SelectedIndex = 0
        If TTC.Text = "" Then TTC.Text = "RTXXXX"
        ' A new employee starts with the first five Avail entries checked, weekly pay and
        ' full-time type.
        If Not ValidID(EmployeeID.Text) Then
            Avail.SetItemChecked(0, True)
            Avail.SetItemChecked(1, True)
            Avail.SetItemChecked(2, True)
            Avail.SetItemChecked(3, True)
            Avail.SetItemChecked(4, True)
            PayFreq.Text = "Weekly"
            EType.Text = "Full-time"
        End If

        FormReady = True
    End Sub
    ''' <summary>
    ''' what names the kind of result and id carries its value. For "Deduction", columns 2 and 3 of
    ''' row RowChosen receive the account ID and its name.
    ''' </summary>
    Public Overrides Sub MyEvent(what As String, id As Object)
        Select Case what
            Case "Account"
                Dim AccountID As Integer = GetInteger(id)
                Select Case APM
                    Case "Wages"
                        WagesAccountID.Text = AccountID.ToString
                        Wages.Text = GetAccount(AccountID, False)
                    Case "Super"
                        SuperAccountID.Text = AccountID.ToString
                        SuperAcc.Text = GetAccount(AccountID, False)
                    Case "Deduction"
                        DeductGrid.Cells(RowChosen, 2).Value = AccountID
                        DeductGrid.Cells(RowChosen, 3).Value = GetAccount(AccountID, False)
                End Select
            Case "Fund Update"
                Call RefreshFunds()
            Case "Address"
                Call PlaceAddress(Me, CStr(id), False)
        End Select
    End Sub
    Private Sub EmployeeDetailsForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Call CalendarActivate(Me)
    End Sub

    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        Me.Close()
    End Sub

    Private isSaving As Boolean

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        ' isSaving is cleared whether or not the save worked, so a failed save can be retried.
        ' Original values are recorded and the form finished only on success.
        If isSaving Then Exit Sub
        isSaving = True
        If SaveEmployee() Then
            Call SaveOriginalValues()
            Call FinishForm(Me, "", 0)
        End If
        isSaving = False
    End Sub

    Private Sub JoinedDateBut_Click(sender As Object, e As EventArgs) Handles JoinedDateBut.Click
        Call CalendarSelector(Me, JoinedDate)
    End Sub

    Private Sub CalcTaxBut_Click(sender As Object, e As EventArgs) Handles CalcTaxBut.Click
        Call DoPayCalc(True)
    End Sub

    Private Sub UnFromBut_Click(sender As Object, e As EventArgs) Handles UnFromBut.Click
        Call CalendarSelector(Me, NAStartDate)
    End Sub

    Private Sub UnToBut_Click(sender As Object, e As EventArgs) Handles UnToBut.Click
        Call CalendarSelector(Me, NAEndDate)
    End Sub

    Private isSettingCont As Boolean
    Private Sub AltContBut_Click(sender As Object, e As EventArgs) Handles AltContBut.Click
        ' Same re-entry guard as OK, so a repeated click cannot save twice.
        If isSettingCont Then Exit Sub
        isSettingCont = True
        Call SetContactsButClick()
        isSettingCont = False
    End Sub

    Private Sub SetContactsButClick()
        ' OrElse means SaveEmployee runs only when the employee has no valid ID yet, so the
        ' contact editor always gets a real ID. If that save fails, the editor is not opened.
        If ValidID(EmployeeID.Text) OrElse SaveEmployee() Then
            Call DoEMS(Me, AltContBut, "C", "E", GetInteger(EmployeeID.Text), Contact.Text)
        End If
    End Sub

    Private Sub DH_SelectedIndexChanged(sender As Object, e As EventArgs) Handles DH.SelectedIndexChanged
        Call UpdateLabels()
    End Sub

    Private Sub LeftDateBut_Click(sender As Object, e As EventArgs) Handles LeftDateBut.Click
        Call CalendarSelector(Me, LeftDate)
    End Sub

    Private Sub DOBBut_Click(sender As Object, e As EventArgs) Handles DOBBut.Click
        Call CalendarSelector(Me, DOB)
    End Sub

    Private Sub DLEBut_Click(sender As Object, e As EventArgs) Handles DLEBut.Click
        Call CalendarSelector(Me, DLEDate)
    End Sub

    Private Sub EditFundBut_Click(sender As Object, e As EventArgs) Handles EditFundBut.Click
        Call DoEditFund()
    End Sub

    Private Sub DoEditFund()
        ' Column 0 of FundGrid holds the fund ID. Nothing opens without a current row or a valid
        ' ID. The button and a double-click share this path.
        If FundGrid.CurRow Is Nothing Then Exit Sub
        Dim ID As Integer = GetInteger(FundGrid.Cells(FundGrid.CurRow.Index, 0).Value)
        If ValidID(ID) Then Call DoFundDetails(ID, 0)
    End Sub

    Private Sub EmployerFundCombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles EmployerFundCombo.SelectedIndexChanged
        ' Each combo item carries an IntValue, which is copied into the matching ID text box.
        EmployerFundID.Text = EmployerFundCombo.Items(EmployerFundCombo.SelectedIndex).IntValue.ToString
    End Sub

    Private Sub EmployeeFundCombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles EmployeeFundCombo.SelectedIndexChanged
        EmployeeFundID.Text = EmployeeFundCombo.Items(EmployeeFundCombo.SelectedIndex).intValue.ToString
    End Sub

    Private Sub FundGrid_Click(sender As Object, e As EventArgs) Handles FundGrid.Click

    End Sub

    Private Sub FundGrid_CellDoubleClick(sender As Object, e As iGCellDoubleClickEventArgs) Handles FundGrid.CellDoubleClick
        Call DoEditFund()
    End Sub

    Private Sub IncomeStream_SelectedIndexChanged(sender As Object, e As EventArgs) Handles IncomeStream.SelectedIndexChanged
        ' The contractor ABN field appears only for "Voluntary agreement" and the country code
        ' only for "Working holiday makers". Hidden fields are blanked so an old value is not kept
        ' after the stream changes.
        If IncomeStream.Text = "Voluntary agreement" Then
            ConABNLabel.Visible = True
            ConABN.Visible = True
        Else
            ConABNLabel.Visible = False
            ConABN.Visible = False
            ConABN.Text = ""
        End If
        If IncomeStream.Text = "Working holiday makers" Then
            CCLabel.Visible = True
            CountryCode.Visible = True
        Else
            CCLabel.Visible = False
            CountryCode.Visible = False
            CountryCode.Text = ""
        End If
    End Sub

    Private Sub GoogleMapsBut_Click(sender As Object, e As EventArgs) Handles GoogleMapsBut.Click
        ' The four address fields are passed as they stand.
        Call GoogleMaps(Address.Text, Suburb.Text, State.Text, PostCode.Text)
    End Sub

    Private Sub LookupBut_Click(sender As Object, e As EventArgs) Handles LookupBut.Click
        Call LookupAddress(Me, False)
    End Sub

End Class
