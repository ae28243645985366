''' <summary>
''' Edits a monthly budget for each income and expense account in a grid, and stores each non-zero
''' figure as a Budget row keyed by account and integer month key. On load, the grid is built with
''' grouped account rows, heading rows, total rows and blank separator rows. The saved start month,
''' year and month count are then restored, which sets the date range and loads the figures. Column
''' 0 holds the account ID, or -1 for headings and blank rows and -2 for computed totals; read-only
''' rules, display text and totals all key on it. Each committed cell edit is written back at once
''' and the totals are recalculated.
''' </summary>
Public Class BudgetForm
    ''' <summary>
    ''' Month key of the first month shown; LoadBudget reads rows with Month at or above this value.
    ''' </summary>
    Dim B_SD As Integer
    ''' <summary>
    ''' Exclusive upper month key: the start plus the month count, so a March start with 12 months
    ''' ends at the following March.
    ''' </summary>
    Dim B_ED As Integer

    Private Sub BudgetForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Keeps the combo change handlers from calling SetStartDate while SetupStartMonth fills
        ' and sets the combos.
        FormReady = False

        BigForm(Me)

        SetupBudgetGrid()

        SetupStartMonth()

        FormReady = True

        LoadBudget()

    End Sub

    Sub SetupBudgetGrid()
        ' Columns 2 to 13 are the month columns; ShowDates sets their header text to "MMM yy", and
        ' LoadBudget and BudgetChange find months by matching that text.
        SetupGridFromArray(BudgetGrid, {"_AccountID", "Account", "Month1", "Month2", "Month3", "Month4", "Month5", "Month6", "Month7", "Month8", "Month9", "Month10", "Month11", "Month12"})

        BlankMonths()

        RefreshBudgetGrid()
    End Sub

    Sub RefreshBudgetGrid()
        Dim DT As DataTable = Nothing
        Dim qy As String = ""
        Dim L1 As String = ""
        Dim L2 As String = ""
        Dim L3Added As Boolean = False

        WaitOn()

        BudgetGrid.BeginUpdate()

        BudgetGrid.Rows.Clear()

        ' The three queries run in this order: income types 8 and 11, then type 9, then types 10
        ' and 12. This puts cost of goods between income and expenses so that Gross profit can be
        ' placed before the expense block, matching the slot order in CalcTotals.
        For M1 As Integer = 1 To 3
            Select Case M1
                Case 1 : qy = "Select Accounts.AccountID,Accounts.SubOfID,Accounts.Account,Accounts.FullAccount,Accounts.AccountTypeID FROM Accounts WHERE (AccountTypeID = 8 OR AccountTypeID = 11) ORDER BY AccountTypeID,FullAccount,Account"
                Case 2 : qy = "Select Accounts.AccountID,Accounts.SubOfID,Accounts.Account,Accounts.FullAccount,Accounts.AccountTypeID FROM Accounts WHERE (AccountTypeID = 9) ORDER BY AccountTypeID,FullAccount,Account"
                Case 3 : qy = "Select Accounts.AccountID,Accounts.SubOfID,Accounts.Account,Accounts.FullAccount,Accounts.AccountTypeID FROM Accounts WHERE (AccountTypeID = 10 OR AccountTypeID = 12) ORDER BY AccountTypeID,FullAccount,Account"
            End Select
            If MySQLQuickQuery(qy, DT, False) Then
                For M2 As Integer = 0 To DT.Rows.Count - 1
                    Dim R As DataRow = DT.Rows(M2)
                    ' These labels must match the strings in TotalSlot, or CalcTotals will not
                    ' move to the right slot.
                    Select Case R("AccountTypeID")
                        Case 8 : L1 = "Sales"
                        Case 11 : L1 = "Other Income"
                        Case 10 : L1 = "Expenses"
                        Case 12 : L1 = "Other Expenses"
                        Case 9 : L1 = "Cost Of Goods Sold"
                    End Select
                    ' A group change closes the previous group with a -2 total row and a -1 blank
                    ' row, then opens a heading. For example, the first cost of goods account
                    ' after Other Income adds "Total Other Income", a blank row and "Cost Of Goods
                    ' Sold".
                    If L1 <> L2 Then
                        If L2 <> "" Then
                            Dim row As TenTec.Windows.iGridLib.iGRow = BudgetGrid.Rows.Add()
                            row.Cells(0).Value = -2
                            row.Cells(1).Value = "Total " & L2
                            row.CellStyle.BackColor = Color.LightGray
                            row.CellStyle.Font = New Font(BudgetGrid.Font, FontStyle.Bold)
                            row = BudgetGrid.Rows.Add()
                            row.Cells(0).Value = -1
                            ' Adds Gross profit only at the first group change inside the third
                            ' query. If there are no type 9 accounts, that change is from income
                            ' to expenses, so Gross profit still appears once.
                            If M1 = 3 And L3Added = False Then
                                L3Added = True
                                row = BudgetGrid.Rows.Add()
                                row.Cells(0).Value = -2
                                row.Cells(1).Value = "Gross profit"
                                row.CellStyle.BackColor = Color.LightGray
                                row.CellStyle.Font = New Font(BudgetGrid.Font, FontStyle.Bold)
                                row = BudgetGrid.Rows.Add()
                                row.Cells(0).Value = -1
                            End If
                        End If
                        With BudgetGrid.Rows.Add()
                            .Cells(0).Value = -1
                            .Cells(1).Value = L1
                            .CellStyle.BackColor = Color.LightGray
                            .CellStyle.Font = New Font(BudgetGrid.Font, FontStyle.Bold)
                        End With
                        L2 = L1
                    End If
                    With BudgetGrid.Rows.Add()
                        .Cells(0).Value = R("AccountID")
                        .Cells(1).Value = R("FullAccount")
                    End With
                Next
            End If
        Next

        ' L1 still holds the last group label here, so the final group gets its total before the
        ' blank row and Net profit.
        With BudgetGrid.Rows.Add()
            .Cells(0).Value = -2
            .Cells(1).Value = "Total " & L1
            .CellStyle.BackColor = Color.LightGray
            .CellStyle.Font = New Font(BudgetGrid.Font, FontStyle.Bold)
        End With

        With BudgetGrid.Rows.Add()
            .Cells(0).Value = -1
        End With

        With BudgetGrid.Rows.Add()
            .Cells(0).Value = -2
            .Cells(1).Value = "Net profit"
            .CellStyle.BackColor = Color.LightGray
            .CellStyle.Font = New Font(BudgetGrid.Font, FontStyle.Bold)
        End With

        BudgetGrid.EndUpdate()

        CleanupDT(DT)

        ' Runs after the rebuild because clearing the rows drops the earlier read-only settings.
        SetupBudgetGridRead()

        WaitOff()
    End Sub

    Private Sub SetupBudgetGridRead()
        For R As Integer = 0 To BudgetGrid.Rows.Count - 1
            For C As Integer = 0 To BudgetGrid.Cols.Count - 1
                ' Account rows lock only the ID and name columns, leaving the months editable;
                ' headings, blanks and totals lock every cell.
                If BudgetGrid.CellValues(R, 0) > 0 Then
                    If C < 2 Then BudgetGrid.Cells(R, C).ReadOnly = TenTec.Windows.iGridLib.iGBool.True
                Else
                    BudgetGrid.Cells(R, C).ReadOnly = TenTec.Windows.iGridLib.iGBool.True
                End If
            Next
        Next
    End Sub

    Sub BudgetChange(R As Integer, C As Integer, newval As Object)
        Dim V As Decimal = GetCurrency(newval)

        Dim D As Integer
        Dim ID As Integer

        ID = GetInteger(BudgetGrid.CellValues(R, 0))
        ' The month comes from the column header: "Mar 24" is parsed as "01 Mar 24", the first day
        ' of that month.
        D = GetMyDateFromDate(CDate("01 " & BudgetGrid.Cols(C).Text))

        ' Deleting first means a re-entered value never leaves two rows for one account and month,
        ' and a zero value just clears the stored figure.
        MySQLExecute("DELETE FROM Budget WHERE AccountID = " & ID & " AND Month = " & D, False, "", False)

        BudgetGrid.CellValues(R, C) = V

        If V <> 0 Then
            ' Invariant culture keeps the decimal separator a point in the SQL text whatever the
            ' user's locale is.
            MySQLExecute("INSERT INTO Budget (AccountID,Month,Budget) VALUES (" & ID & "," & D & "," & V.ToString(Globalization.CultureInfo.InvariantCulture) & ")", False, "", False)
        End If

        CalcTotals()
    End Sub

    Sub ShowDates()
        Dim M As Integer

        M = GetInteger(MonthsCombo.Text)

        ' Column I+1 gets the month I-1 after the start; a January start with 3 months labels
        ' columns 2 to 4 "Jan", "Feb", "Mar". Columns past the count keep their old text but
        ' BlankMonths hides them.
        For I As Integer = 1 To M
            BudgetGrid.Cols(I + 1).Text = DateAdd(DateInterval.Month, I - 1, GetDateFromMyDate(B_SD, "")).ToString("MMM yy")
        Next

        BlankMonths()
    End Sub

    Sub BlankMonths()
        Dim MC As Integer = BudgetGrid.Cols.Count - 1
        For I As Integer = 2 To MC
            If I - 1 <= GetInteger(MonthsCombo.Text) Then
                BudgetGrid.Cols(I).Visible = True
            Else
                BudgetGrid.Cols(I).Visible = False
            End If
        Next
    End Sub

    Private Sub SetupStartMonth()
        MonthCombo.Items.Clear()
        YearCombo.Items.Clear()

        For I As Integer = 1 To 12
            ' Day and month are both I, so the date is the same month whether the culture reads
            ' day or month first; only the month name is kept.
            MonthCombo.Items.Add(CDate(CStr(I) & "/" & CStr(I) & "/2000").ToString("MMMM"))
        Next

        For I As Integer = 1 To 12
            MonthsCombo.Items.Add(I)
        Next

        ' Offers years from 20 before to 20 after the current year.
        For I As Integer = Year(Now) - 20 To Year(Now) + 20
            YearCombo.Items.Add(I)
        Next

        ' Each saved setting is used when present; otherwise the defaults are the current month,
        ' the current year and 12 months.
        If GetIniVal("Budgeting", "Month") = "" Then
            MonthCombo.Text = Now.ToString("MMMM")
        Else
            MonthCombo.Text = GetIniVal("Budgeting", "Month")
        End If

        If GetIniVal("Budgeting", "Year") = "" Then
            YearCombo.Text = Now.ToString("yyyy")
        Else
            YearCombo.Text = GetIniVal("Budgeting", "Year")
        End If

        If GetIniVal("Budgeting", "Months") = "" Then
            MonthsCombo.Text = "12"
        Else
            MonthsCombo.Text = GetIniVal("Budgeting", "Months")
        End If

        SetStartDate()
    End Sub

    Sub SetStartDate()

        ' Builds the first day of the chosen month from the month name and year text.
        B_SD = GetMyDateFromDate(CDate("1/" & MonthCombo.Text & "/" & YearCombo.Text))

        B_ED = GetMyDateFromDate(DateAdd(DateInterval.Month, GetInteger(MonthsCombo.Text), GetDateFromMyDate(B_SD, "")))

        ' Saves the choices so the next opening restores the same range.
        SetIniVal("Budgeting", "Month", MonthCombo.Text)

        SetIniVal("Budgeting", "Year", YearCombo.Text)

        SetIniVal("Budgeting", "Months", MonthsCombo.Text)

        ' Headers must be set before LoadBudget, which places figures by matching header text.
        ShowDates()

        LoadBudget()
    End Sub

    Sub LoadBudget(Optional LastYear As Boolean = False)
        Dim DT As DataTable = Nothing
        Dim D As Date
        Dim M As String
        Dim B1 As Integer = B_SD
        Dim B2 As Integer = B_ED

        WaitOn()

        BudgetGrid.BeginUpdate()

        ' For an import, both bounds move back one year, so the query reads the same months of the
        ' previous year.
        If LastYear Then
            B1 = GetMyDateFromDate(DateAdd(DateInterval.Year, -1, GetDateFromMyDate(B1, "")))
            B2 = GetMyDateFromDate(DateAdd(DateInterval.Year, -1, GetDateFromMyDate(B2, "")))
        End If

        ' Clears all twelve month columns, hidden ones included, so no figures from an earlier
        ' range remain.
        For C As Integer = 2 To 13
            For R As Integer = 0 To BudgetGrid.Rows.Count - 1
                BudgetGrid.CellValues(R, C) = 0
            Next
        Next
        ' An import first removes every stored figure in the current range, so months with nothing
        ' last year end up empty and not left over.
        If LastYear Then MySQLExecute("DELETE FROM Budget WHERE Month >= " & B_SD & " AND Month < " & B_ED, False, "", False)

        ' The range is half-open: Month from B1 up to but not including B2.
        If MySQLQuickQuery("Select * from Budget WHERE Month >= " & B1 & " AND Month < " & B2, DT, False) Then
            For I As Integer = 0 To DT.Rows.Count - 1
                Dim R As DataRow = DT.Rows(I)
                D = GetDateFromMyDate(CInt(R("Month")), "")
                M = D.ToString("MMM yy")
                ' For an import, each record is moved forward a year to land on its current
                ' column, so a "Mar 23" record fills "Mar 24".
                If LastYear Then
                    D = DateAdd(DateInterval.Year, 1, GetDateFromMyDate(CInt(R("Month")), ""))
                    M = D.ToString("MMM yy")
                End If
                ' Finds the column by header text, then the row by account ID. A record whose
                ' month or account is not in the grid is skipped.
                For C As Integer = 2 To 13
                    If BudgetGrid.Cols(C).Text = M Then
                        For R2 As Integer = 0 To BudgetGrid.Rows.Count - 1
                            If GetInteger(BudgetGrid.CellValues(R2, 0)) = R("AccountID") Then
                                BudgetGrid.CellValues(R2, C) = R("Budget")
                                ' Writing each imported cell through BudgetChange stores it under
                                ' the current year's month key.
                                If LastYear Then BudgetChange(R2, C, BudgetGrid.CellValues(R2, C))
                                Exit For
                            End If
                        Next
                        Exit For
                    End If
                Next
            Next
        End If
        CleanupDT(DT)

        CalcTotals()

        BudgetGrid.EndUpdate()

        WaitOff()
    End Sub

    ''' <summary>
    ''' Totals are worked out per visible month column in one pass down the grid. F is the slot of the
    ''' current group, taken from the heading (-1) and total (-2) row labels. The slots are: 1
    ''' Sales, 2 Other Income, 3 Cost Of Goods Sold, 4 Gross profit, 5 Expenses, 6 Other Expenses, 7
    ''' Net profit. This relies on the row order that RefreshBudgetGrid builds.
    ''' </summary>
    Private Sub CalcTotals()
        Dim Val(7) As Decimal

        Dim R As Integer
        Dim C As Integer
        Dim F As Integer

        ' Only the visible month columns, 2 to month count + 1, are totalled; each column is
        ' worked out on its own.
        For C = 2 To GetInteger(MonthsCombo.Text) + 1
            For F = 1 To 6
                Val(F) = 0
            Next
            F = 1
            Val(F) = 0
            For R = 0 To BudgetGrid.Rows.Count - 1
                Dim i1 As Integer = GetInteger(BudgetGrid.CellValues(R, 0))
                Dim v1 As Decimal = 0
                ' Account rows add their value into the current slot.
                If i1 > 0 Then
                    v1 = GetCurrency(BudgetGrid.CellValues(R, C))
                    Val(F) = Val(F) + v1
                ElseIf i1 = -1 Then
                    F = TotalSlot(CStr(BudgetGrid.CellValues(R, 1)), F)
                ElseIf i1 = -2 Then
                    ' On a total row, Gross profit and Net profit are derived from the slots
                    ' rather than summed. For example, Sales 1000, Other Income 200 and cost of
                    ' goods 400 give 800; with Expenses 300 and Other Expenses 50, Net profit is
                    ' 450.
                    F = TotalSlot(CStr(BudgetGrid.CellValues(R, 1)), F)
                    If F = 4 Then Val(4) = (Val(1) + Val(2)) - Val(3)
                    If F = 7 Then Val(7) = (Val(1) + Val(2) - Val(3)) - Val(5) - Val(6)
                    BudgetGrid.CellValues(R, C) = Val(F)
                    ' Moves to the next slot after writing; the next heading sets the slot again
                    ' from its label.
                    F += 1
                End If
            Next
        Next

    End Sub

    ''' <summary>The slot that a heading or total row's label names; any other label keeps Current.</summary>
    Private Function TotalSlot(Label As String, Current As Integer) As Integer
        Select Case Label
            Case "Sales", "Total Sales" : Return 1
            Case "Other Income", "Total Other Income" : Return 2
            Case "Cost Of Goods Sold", "Total Cost Of Goods Sold" : Return 3
            Case "Gross profit" : Return 4
            Case "Expenses", "Total Expenses" : Return 5
            Case "Other Expenses", "Total Other Expenses" : Return 6
            Case "Net profit" : Return 7
        End Select
        Return Current
    End Function

    Private Sub BudgetGrid_Click(sender As Object, e As EventArgs) Handles BudgetGrid.Click

    End Sub


    Private Sub BudgetGrid_CellDynamicContents(sender As Object, e As TenTec.Windows.iGridLib.iGCellDynamicContentsEventArgs) Handles BudgetGrid.CellDynamicContents
        Dim Row As Integer = e.RowIndex
        Dim Col As Integer = e.ColIndex

        ' Only month columns are formatted. Zero account cells show blank, headings and blank rows
        ' show nothing, and totals always show currency, zero included.
        If Col >= 2 Then
            If BudgetGrid.CellValues(Row, 0) > 0 Then
                If GetCurrency(BudgetGrid.CellValues(Row, Col)) = 0 Then
                    e.Text = String.Empty
                Else
                    e.Text = String.Format("{0:C2}", GetCurrency(BudgetGrid.CellValues(Row, Col)))
                End If
            End If
            If BudgetGrid.CellValues(Row, 0) = -1 Then
                e.Text = ""
            End If
            If BudgetGrid.CellValues(Row, 0) = -2 Then
                e.Text = String.Format("{0:C2}", GetCurrency(BudgetGrid.CellValues(Row, Col)))
            End If
        End If
    End Sub

    Private Sub ReportBut_Click(sender As Object, e As EventArgs) Handles ReportBut.Click
        Dim ActualToo As Boolean = YesNo("Do you want to include actual values in the report?", "Include actual?")

        Try
            ' The report start is parsed again from the combos rather than taken from B_SD.
            DoBudgetReport(GetMyDateFromDate(CDate("1/" & MonthCombo.Text & "/" & YearCombo.Text)), GetInteger(MonthsCombo.Text), ActualToo)
        Catch ex As Exception
            HandleException(ex, "while reporting budget", "", "ReportBut_Click")
        End Try
    End Sub

    Private Sub MonthCombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles MonthCombo.SelectedIndexChanged
        ' Ignored until loading finishes, because SetupStartMonth calls SetStartDate itself.
        If FormReady Then SetStartDate()
    End Sub

    Private Sub YearCombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles YearCombo.SelectedIndexChanged
        If FormReady Then SetStartDate()
    End Sub

    Private Sub MonthsCombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles MonthsCombo.SelectedIndexChanged
        If FormReady Then SetStartDate()
    End Sub

    Private Sub ImportBut_Click(sender As Object, e As EventArgs) Handles ImportBut.Click
        If YesNo("Do you want to import the previous year's budgeting figures?" & vbCrLf & vbCrLf & "WARNING - This will overwrite any existing figures you have here.", "Import previous year?") Then
            LoadBudget(True)
        End If
    End Sub

    Private Sub BudgetGrid_BeforeCommitEdit(sender As Object, e As TenTec.Windows.iGridLib.iGBeforeCommitEditEventArgs) Handles BudgetGrid.BeforeCommitEdit
        ' Non-numeric text is refused, but empty text is allowed through to AfterCommitEdit.
        If Not IsNumeric(e.NewValue) AndAlso CStr(e.NewValue) <> "" Then
            e.Result = TenTec.Windows.iGridLib.iGEditResult.Cancel
        End If
    End Sub

    Private Sub BudgetGrid_AfterCommitEdit(sender As Object, e As TenTec.Windows.iGridLib.iGAfterCommitEditEventArgs) Handles BudgetGrid.AfterCommitEdit
        Dim R As Integer = e.RowIndex
        Dim C As Integer = e.ColIndex

        ' Only month columns are saved; edits to the ID and name columns are not written back.
        If C >= 2 Then
            BudgetChange(R, C, e.NewValue)
        End If
    End Sub

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        Me.Close()
    End Sub
End Class
