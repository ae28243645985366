' Sets up the payroll form, loads a chosen employee into it, and maps the combo of special codes
' to and from the ExtraCodes text. PrepMe runs the full setup: it resets or restores the media and
' account, recalculates, records the starting accrual balances and shows either the normal date
' and accrual frames or the update frames. SetEmployee and the account picklist reach the form
' through MyEvent. SetEmployee reloads items, suggests a period start after the last real payment,
' recalculates and fetches the fund IDs. JobMaker_LocalInit reads ExtraCodes into JMCombo, and
' JobMaker_LocalConfirm writes the selected entry back.
#Disable Warning IDE1006 ' Naming Styles
Imports TenTec.Windows.iGridLib
Imports Automation.Glob

Partial Public Class PayrollForm
    Inherits MyBaseFormClass

    ''' <summary>
    ''' Each pair of frames shares a location: DateFrame and UpdateFrame at (13,119), AccruedFrame
    ''' and UpdateFrame2 at (499,119). PrepMe shows only one frame of each pair.
    ''' </summary>
    Private Sub PayrollForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        DateFrame.Location = New Point(13, 119)
        UpdateFrame.Location = New Point(13, 119)
        AccruedFrame.Location = New Point(499, 119)
        UpdateFrame2.Location = New Point(499, 119)
        CalendarActivate(Me)
    End Sub

    Private Sub SetEmployee(ByVal id As Integer)
        Dim Rst As DataTable = Nothing

        EmployeeID.Text = id.ToString
        DateFrame.Enabled = ValidID(EmployeeID.Text)

        ' Passes the employee ID negated, where PrepMe passes 0, with a flag for update payments.
        LoadItems(-GetInteger(EmployeeID.Text), GetInteger(IsUpdate.Text) = 1)
        DoSpecials(Me)

        ShowEmployee()

        ' Runs after ShowEmployee so the payment fields take the values it has just shown.
        PSDPY.Text = SickDPY.Text
        PHDPY.Text = HolDPY.Text
        PRDPY.Text = RDODPY.Text
        PLDPY.Text = LSLDPY.Text
        PSP.Text = SuperPercent.Text

        ' A start date is suggested only when there is an employee and the payment does not
        ' already have both an ID and two valid dates; the non-short-circuit And evaluates all
        ' three parts.
        If ValidID(EmployeeID.Text) AndAlso Not (ValidID(PaymentID.Text) And GetMyDateFromString(PFromDate.Text) <> 0 And GetMyDateFromString(PToDate.Text) <> 0) Then
            ' Update rows (IsUpdate = 1) are skipped. Max returns one row even when there are no
            ' payments, holding NULL, hence the IsDBNull check. Example: a last PToDate of
            ' 30/06/24 gives a PFromDate of 01/07/24.
            If MySQLQuickQuery("Select Max(PToDate) AS `Last` FROM Payments WHERE IsUpdate = 0 AND EmployeeID = " & GetInteger(EmployeeID.Text), Rst, False) Then
                If Not IsDBNull(Rst.Rows(0).Item("Last")) Then
                    PFromDate.Text = DateAdd("d", 1, GetDateFromMyDate(CInt(Rst.Rows(0).Item("Last")), "")).ToString("dd/MM/yy")
                    UpdatePeriod()
                End If
            End If
            ' Runs whether or not the query succeeded.
            CleanupDT(Rst)
        End If

        CheckDays()
        DoPayCalc(False)

        ' Cleared first, so an invalid ID or a failed lookup leaves both fields empty before
        ' RefreshFunds.
        EmployerFundID.Text = ""
        EmployeeFundID.Text = ""

        If ValidID(EmployeeID.Text) Then
            If MySQLQuickQuery("Select EmployerFundID,EmployeeFundID FROM Employees WHERE EmployeeID = " & GetInteger(EmployeeID.Text), Rst, False) Then
                EmployerFundID.Text = CStr(Rst.Rows(0).Item("EmployerFundID"))
                EmployeeFundID.Text = CStr(Rst.Rows(0).Item("EmployeeFundID"))
            End If
            CleanupDT(Rst)
        End If

        RefreshFunds()
    End Sub

    Public Overrides Sub MyEvent(what As String, id As Object)

        'This is the callback routine from the picklists that we called.
        'id will be either the ID (for employees/accounts) or the Date (for the date selection routine)

        Select Case what

            Case "StartDate", "EndDate"
                MyDateUpdate(Me)

            Case "DateRangeChange"
                'Do nothing

            Case "Employee"

                SetEmployee(GetInteger(id))

            Case "Account"

                Dim AccNum As Integer, AccName As String

                AccNum = GetInteger(id)
                AccName = GetAccount(AccNum, False)

                ' PM decides the target. PM_Nothing means the payment's own account; any other
                ' mode writes the account number and name into columns 2 and 3 of the DeductGrid
                ' row RowChosen.
                If PM = PicklistModule.PickMode.PM_Nothing Then

                    ' Undeposited Funds is refused when Media is at index 2, the case the message
                    ' calls cheque payments, and the current account is kept.
                    If AccNum = Acc_UF And Media.SelectedIndex = 2 Then
                        MyMsgBox("Cheque payments cannot be made from Undeposited Funds.", "Automation", False, "")
                        Exit Sub
                    End If

                    AccountID.Text = AccNum.ToString
                    FullAccount.Text = AccName
                    ' Only media type 2 fills Record from the account's reference.
                    If GetInteger(MediaTypeID.Text) = 2 Then
                        Record.Text = GetAccountRef(GetInteger(AccountID.Text))
                    End If
                Else
                    DeductGrid.Cells(RowChosen, 2).Value = AccNum
                    DeductGrid.Cells(RowChosen, 3).Value = AccName
                End If

        End Select

    End Sub

    Public Overrides Sub PrepMe()

        ' FormReady stays False for the whole setup and is set True only as the last step.
        FormReady = False

        LoadSubs(Media, "MediaTypes", "MediaTypeID", "MediaType", 0, False, "Payroll = True", True, False, "", "", "")

        InitJMCombo()

        STPTestLabel.Visible = False

        SetupGrids()

        ' A new payment clears media, frequency and dates, then takes PPMediaTypeID and
        ' PPAccountID as defaults where they are valid IDs. A saved payment only reselects its
        ' stored media type.
        If ValidID(PaymentID.Text) = False Then
            Media.SelectedIndex = -1
            PayFreq.SelectedIndex = -1
            PFromDate.Text = ""
            PToDate.Text = ""
            If ValidID(PPMediaTypeID) Then
                MediaTypeID.Text = PPMediaTypeID.ToString
                FindComboNumberValue(Media, GetInteger(MediaTypeID.Text))
            End If
            If ValidID(PPAccountID) Then
                AccountID.Text = PPAccountID.ToString
                FullAccount.Text = GetAccount(PPAccountID, False)
                If GetInteger(MediaTypeID.Text) = 2 Then
                    Record.Text = GetAccountRef(GetInteger(AccountID.Text))
                End If
            End If
        Else
            FindComboNumberValue(Media, GetInteger(MediaTypeID.Text))
        End If

        If PaymentDate.Text = "" Then
            PaymentDate.Text = Date.Now.ToString("dd/MM/yy")
        End If

        DateFrame.Enabled = ValidID(EmployeeID.Text)

        ShowEmployee()
        LoadItems(0, False)
        CheckDays()
        DoPayCalc(False)

        PM = PicklistModule.PickMode.PM_Nothing

        RefreshFunds()

        TickPic.Visible = SentDate.Text <> ""

        ' These are captured after DoPayCalc, so DaysAreTheSame compares later edits against the
        ' balances the form opened with.
        OrigSickAcc = GetDouble(SickAcc.Text)
        OrigHolAcc = GetDouble(HolAcc.Text)
        OrigRDOAcc = GetDouble(RDOAcc.Text)
        OrigLSLAcc = GetDouble(LSLAcc.Text)

        If HaveModule6 Then
            STPFrame.Visible = True
            ShowSTPStatus()
            InitFinal()
        Else
            STPFrame.Visible = False
        End If

        'Are we in / out of live?
        DoLockDate(False)

        'Update things
        If GetInteger(IsUpdate.Text) = 1 Then
            ' Update mode swaps in the update frames, ticks ExcludeDays and loads the combo from
            ' ExtraCodes.
            UpdateFrame.Visible = True
            UpdateFrame2.Visible = True
            DateFrame.Visible = False
            AccruedFrame.Visible = False
            ExcludeDays.Checked = True
            InitFinYear()
            JobMaker_LocalInit()
        Else
            UpdateFrame.Visible = False
            UpdateFrame2.Visible = False
            DateFrame.Visible = True
            AccruedFrame.Visible = True
        End If

        FormReady = True
    End Sub

    ''' <summary>
    ''' Returns True only when MySQLExecute reports exactly 1. The dates are integers in the same
    ''' form GetMyDateFromString produces.
    ''' </summary>
    Private Function PayrollSpecialPeriodChange(ByVal pid As Integer, ByVal fdate As Integer, ByVal tdate As Integer) As Boolean

        PayrollSpecialPeriodChange = False

        If MySQLExecute("UPDATE Payments SET PFromDate = " & fdate & ", PToDate = " & tdate & " WHERE PaymentID = " & pid, False, "", False) = 1 Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' True only when all four accrual fields exactly equal the values PrepMe stored.
    ''' </summary>
    Private Function DaysAreTheSame() As Boolean
        DaysAreTheSame = GetDouble(SickAcc.Text) = OrigSickAcc And GetDouble(HolAcc.Text) = OrigHolAcc And
                                  GetDouble(RDOAcc.Text) = OrigRDOAcc And GetDouble(LSLAcc.Text) = OrigLSLAcc
    End Function

    ''' <summary>
    ''' Gives 21 entries: a blank, four nomination entries, then eight declarations and eight
    ''' cancellations. JobMaker_LocalInit and JobMaker_LocalConfirm match these by exact text, so
    ''' any wording change must be made in all three places.
    ''' </summary>
    Private Sub InitJMCombo()

        Dim I As Integer

        JMCombo.Items.Clear()
        JMCombo.Items.Add("")
        JMCombo.Items.Add("Nominate eligible employee")
        JMCombo.Items.Add("Cancel nomination")
        JMCombo.Items.Add("Re-nominate eligible employee")
        JMCombo.Items.Add("Cancel re-nomination")

        For I = 1 To 8
            JMCombo.Items.Add("Declare minimum hours for period " & I)
        Next

        For I = 1 To 8
            JMCombo.Items.Add("Cancel declaration for period " & I)
        Next

    End Sub

    Private Sub JobMaker_LocalInit()

        'Initialise all special conditions

        JMCombo.SelectedIndex = -1
        ' Fills JM from the existing ExtraCodes text, then selects the combo entry for each flag
        ' that is set.
        JobMaker_Init(JM, ExtraCodes.Text)

        If JM.NOMA Then FindComboStringValue(JMCombo, "Nominate eligible employee")
        If JM.NOMX Then FindComboStringValue(JMCombo, "Cancel nomination")
        If JM.RENA Then FindComboStringValue(JMCombo, "Re-nominate eligible employee")
        If JM.RENX Then FindComboStringValue(JMCombo, "Cancel re-nomination")

        ' Periods 1 to 8 match the numbered entries built in InitJMCombo.
        For I As Integer = 1 To 8
            If JM.MINA(I) Then FindComboStringValue(JMCombo, "Declare minimum hours for period " & I)
            If JM.MINX(I) Then FindComboStringValue(JMCombo, "Cancel declaration for period " & I)
        Next

    End Sub

    ''' <summary>
    ''' ExtraCodes is blanked first, so non-update payments end with no codes. For update payments
    ''' JobMaker_Init then starts JM from that empty text, so only the single combo selection
    ''' becomes a flag before JobMaker_CalcCodes writes the result back.
    ''' </summary>
    Private Sub JobMaker_LocalConfirm()

        Dim I As Integer

        'Fill in values

        ExtraCodes.Text = ""

        If GetInteger(IsUpdate.Text) = 1 Then

            JobMaker_Init(JM, ExtraCodes.Text)

            Select Case JMCombo.Text
                Case "Nominate eligible employee" : JM.NOMA = True
                Case "Cancel nomination" : JM.NOMX = True
                Case "Re-nominate eligible employee" : JM.RENA = True
                Case "Cancel re-nomination" : JM.RENX = True
            End Select

            For I = 1 To 8
                If JMCombo.Text = "Declare minimum hours for period " & I Then JM.MINA(I) = True
                If JMCombo.Text = "Cancel declaration for period " & I Then JM.MINX(I) = True
            Next

            ExtraCodes.Text = JobMaker_CalcCodes(JM)

        End If

    End Sub

End Class
