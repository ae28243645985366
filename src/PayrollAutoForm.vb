Imports TenTec.Windows.iGridLib

Public Class PayrollAutoForm
    ''' <summary>
    ''' Grid columns: 0 EmployeeID, 1 name, 2 pay frequency, 3 end of the last pay period, 4 end of
    ''' the next one, 5 that end as a MyDate (0 when unknown), 6 the tick.
    ''' </summary>
    Private Const DueCol = 5
    Private Const CheckCol = 6

    Public Overrides Sub PrepMe()
        FormReady = False

        LoadSubs(Media, "MediaTypes", "MediaTypeID", "MediaType", 0, False, "Payroll = True", True, False, "", "", "")
        Media.SelectedIndex = -1
        ' The payroll defaults from settings, as a new pay starts with them.
        If ValidID(PPMediaTypeID) Then FindComboNumberValue(Media, PPMediaTypeID)
        If ValidID(PPAccountID) Then
            AccountID.Text = PPAccountID.ToString
            FullAccount.Text = GetAccount(PPAccountID, False)
        End If
        PaymentDate.Text = Date.Now.ToString("dd/MM/yy")

        SetupEmpGrid()
        LoadEmployees()
        TickDue()

        FormReady = True
    End Sub

    Private Sub PayrollAutoForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        CalendarActivate(Me)
    End Sub

    Public Overrides Sub MyEvent(what As String, id As Object)
        Select Case what
            Case "DateRangeChange"
                TickDue()
            Case "Account"
                AccountID.Text = GetInteger(id).ToString
                FullAccount.Text = GetAccount(GetInteger(id), False)
        End Select
    End Sub

    Private Sub SetupEmpGrid()
        SetupGridFromArray(EmpGrid, {"_EmployeeID", "Employee", "Frequency", "Last Pay", "Next Pay", "_Due", "^"})
        For c As Integer = 1 To 4
            EmpGrid.Cols(c).CellStyle.ReadOnly = iGBool.True
        Next
    End Sub

    ''' <summary>
    ''' Lists the active employees who have standard pay items (kept in PayrollItems under the
    ''' negated EmployeeID), with the period a new pay would take: the day after the last period
    ''' ends, for one pay frequency, as PayrollForm works it out.
    ''' </summary>
    Private Sub LoadEmployees()
        Dim DT As DataTable = Nothing

        EmpGrid.Rows.Clear()

        If MySQLQuickQuery("Select Employees.EmployeeID,ELastName,EFirstName,PayFreq,Max(PToDate) AS `Last` FROM Employees LEFT JOIN Payments ON Employees.EmployeeID = Payments.EmployeeID AND Payments.IsUpdate = 0 WHERE Employees.Hidden = False AND EXISTS (Select 1 FROM PayrollItems WHERE PayrollItems.PaymentID = -Employees.EmployeeID) GROUP BY Employees.EmployeeID,ELastName,EFirstName,PayFreq ORDER BY ELastName,EFirstName", DT, False) Then
            For I = 0 To DT.Rows.Count - 1
                Dim DR As DataRow = DT.Rows(I)
                Dim LastPay As Integer = 0
                If Not IsDBNull(DR("Last")) Then LastPay = GetInteger(DR("Last"))
                Dim Due As Integer = 0
                If LastPay <> 0 Then
                    Dim FromDate As Date = DateAdd("d", 1, GetDateFromMyDate(LastPay, ""))
                    Select Case CStr(DR("PayFreq"))
                        Case "Daily" : Due = GetMyDateFromDate(FromDate)
                        Case "Weekly" : Due = GetMyDateFromDate(DateAdd("d", 6, FromDate))
                        Case "Fortnightly" : Due = GetMyDateFromDate(DateAdd("d", 13, FromDate))
                        Case "Monthly" : Due = GetMyDateFromDate(DateAdd("d", -1, DateAdd("m", 1, FromDate)))
                    End Select
                End If

                Dim Row = EmpGrid.Rows.Add
                Row.Cells(0).Value = DR("EmployeeID")
                Row.Cells(1).Value = MakeEmployeeName(DR("ELastName"), DR("EFirstName"))
                Row.Cells(2).Value = DR("PayFreq")
                Row.Cells(3).Value = If(LastPay <> 0, GetDateStringFromMyDate(LastPay), "")
                Row.Cells(4).Value = If(Due <> 0, GetDateStringFromMyDate(Due), "")
                Row.Cells(DueCol).Value = Due
                SetCheck(EmpGrid, Row.Index, CheckCol, False)
            Next
        End If
        CleanupDT(DT)
    End Sub

    ''' <summary>
    ''' Ticks the employees whose next period has ended by the payment date. Employees with no
    ''' earlier pay have no period to follow on from and are left for the user to tick.
    ''' </summary>
    Private Sub TickDue()
        Dim PD As Integer = GetMyDateFromString(PaymentDate.Text)
        For R As Integer = 0 To EmpGrid.Rows.Count - 1
            Dim Due As Integer = GetInteger(EmpGrid.CellValues(R, DueCol))
            SetCheck(EmpGrid, R, CheckCol, Due <> 0 And Due <= PD)
        Next
    End Sub

    Private Sub EmpGrid_CellClick(sender As Object, e As iGCellClickEventArgs) Handles EmpGrid.CellClick
        Grid_CheckClick(EmpGrid, e.RowIndex, e.ColIndex)
    End Sub

    Private Sub PaymentDateBut_Click(sender As Object, e As EventArgs) Handles PaymentDateBut.Click
        CalendarSelector(Me, PaymentDate)
    End Sub

    Private Sub AccountBut_Click(sender As Object, e As EventArgs) Handles AccountBut.Click
        DoPicklist(PickMode.PM_Accounts, False, "(AccountType = 'Bank' OR AccountType = 'Credit Card')", FormID, GetInteger(AccountID.Text), "", 0, False, False, False, Nothing)
    End Sub

    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        Me.Close()
    End Sub

    Private InOKBut As Boolean
    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        If Not InOKBut Then
            InOKBut = True
            DoPayRun()
            InOKBut = False
        End If
    End Sub

    ''' <summary>
    ''' Makes each ticked employee's pay in a PayrollForm of its own, filled from the employee's
    ''' standard items and saved by the form itself. A pay that does not save stays open for the
    ''' user to finish.
    ''' </summary>
    Private Sub DoPayRun()
        If Not IsDate(PaymentDate.Text) Then
            MyMsgBox("You must enter a valid date for these payments.", "Automation", False, "")
            Exit Sub
        End If
        If Not ValidID(AccountID.Text) Then
            MyMsgBox("You must select an account for these payments.", "Automation", False, "")
            Exit Sub
        End If
        Dim MTID As Integer = 0
        If Media.SelectedIndex >= 0 Then MTID = CType(Media.Items(Media.SelectedIndex), MyComboItem).IntValue
        If Not ValidID(MTID) Then
            MyMsgBox("You must select a media type for these payments.", "Automation", False, "")
            Exit Sub
        End If

        Dim AID As Integer = GetInteger(AccountID.Text)
        Dim Made As Integer = 0, Open As Integer = 0

        For R As Integer = 0 To EmpGrid.Rows.Count - 1
            If GetBoolean(EmpGrid.CellValues(R, CheckCol)) Then
                Dim PF As PayrollForm = TryCast(GetFormRefFromID(DoPayroll(0, 0)), PayrollForm)
                If PF Is Nothing Then Continue For

                ' A cheque (media type 2) takes the account's next cheque number, as in PayrollForm.
                Dim Rec As String = Record.Text
                If MTID = 2 Then Rec = GetAccountRef(AID)

                PF.SetStuff(GetInteger(EmpGrid.CellValues(R, 0)), AID, Rec, MTID, PaymentDate.Text)
                If PF.TriggerFinalise() Then
                    If PrintCheck.Checked Then PF.TriggerPrint()
                    If EmailCheck.Checked Then PF.TriggerEmail()
                    PF.TriggerDone()
                    Made += 1
                Else
                    Open += 1
                End If
            End If
        Next

        Dim Msg As String = Made & " pay" & If(Made = 1, "", "s") & " created."
        If Open > 0 Then Msg &= vbCrLf & vbCrLf & Open & " pay" & If(Open = 1, " was", "s were") & " not saved and " & If(Open = 1, "is", "are") & " left open to finish."
        MyMsgBox(Msg, "Automation", False, "")
        Me.Close()
    End Sub

End Class
