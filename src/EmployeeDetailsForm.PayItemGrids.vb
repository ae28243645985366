' Loads the pay lines of one payment into two grids, PayGrid for earnings and DeductGrid for
' deductions, and keeps each row's quantity, rate and total consistent as the user edits. Both
' grids share a column layout: 0 pay type ID, 1 pay type name, 4 quantity, 5 rate, 6 total;
' columns 2 and 3 hold tax and super ticks in PayGrid but account ID and name in DeductGrid.
' Commit events on either grid pass the edited value to GridChange, which recomputes the row, sets
' HaveGridChanges and calls DoPayCalc. CheckLastRow keeps a blank row at the end of each grid for
' new entries. Account picker buttons set APM to a label before calling DoPicklist.
Imports Microsoft.VisualBasic.ApplicationServices
Imports System.Reflection.Emit
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ToolBar
Imports TenTec.Windows.iGridLib
Imports System.Net.Mail
Imports System.Runtime.InteropServices
Imports Automation.Glob

Partial Public Class EmployeeDetailsForm
    Inherits MyBaseFormClass

    Public Sub LoadItems()
        'Set up table part of form.
        Dim dt As DataTable = Nothing
        Dim tmpqty As Double
        Dim tmprate As Decimal
        Dim tmptotal As Decimal
        Dim tax As Boolean, super As Boolean
        Dim SQLText As String
        Dim foundsuper As Boolean

        ' PaymentID is matched against the negated employee ID, so employee 42 loads the rows
        ' stored under PaymentID -42.
        Dim pid As Integer = -GetInteger(EmployeeID.Text)

        ' Both grids are emptied first so that a reload replaces rows instead of appending to
        ' them.
        PayGrid.Rows.Count = 0
        DeductGrid.Rows.Count = 0

        SQLText = "Select PayrollItems.*,PayType,Deduction,Account " &
                "FROM (PayrollItems INNER JOIN PayTypes ON PayrollItems.PayTypeID = PayTypes.PayTypeID) LEFT JOIN Accounts ON PayrollItems.AccountID = Accounts.AccountID " &
                "WHERE PaymentID = " & pid & " " &
                "ORDER BY PayrollItemID"

        ' If the query fails, both grids stay empty and the code below still rebuilds the
        ' mandatory deduction rows.
        If MySQLQuickQuery(SQLText, dt, False) Then
            For Each dr As DataRow In dt.Rows
                ' Quantity, Rate and Total are copied into typed locals, so the grid cells get a
                ' Double and Decimals, with a literal 0 for any zero value.
                If dr("Quantity") = 0 Then
                    tmpqty = 0
                Else
                    tmpqty = dr("Quantity")
                End If
                If dr("Rate") = 0 Then
                    tmprate = 0
                Else
                    tmprate = dr("Rate")
                End If
                If dr("Total") = 0 Then
                    tmptotal = 0
                Else
                    tmptotal = dr("Total")
                End If
                ' The Deduction flag of the row's pay type decides the grid; only deduction rows
                ' carry an account, and only pay rows carry the tax and super ticks.
                If GetBoolean(dr("Deduction")) Then
                    DeductGrid.Rows.Add()
                    Dim i As Integer = DeductGrid.Rows.Count - 1
                    DeductGrid.Cells(i, 0).Value = dr("PayTypeID")
                    DeductGrid.Cells(i, 1).Value = dr("PayType")
                    DeductGrid.Cells(i, 2).Value = dr("AccountID")
                    DeductGrid.Cells(i, 3).Value = dr("Account")
                    DeductGrid.Cells(i, 4).Value = tmpqty
                    DeductGrid.Cells(i, 5).Value = tmprate
                    DeductGrid.Cells(i, 6).Value = tmptotal
                Else
                    tax = GetBoolean(dr("IsTax"))
                    super = GetBoolean(dr("IsSuper"))
                    PayGrid.Rows.Add()
                    Dim i As Integer = PayGrid.Rows.Count - 1
                    PayGrid.Cells(i, 0).Value = dr("PayTypeID")
                    PayGrid.Cells(i, 1).Value = dr("PayType")
                    PayGrid.Cells(i, 2).Value = tax
                    PayGrid.Cells(i, 3).Value = super
                    PayGrid.Cells(i, 4).Value = tmpqty
                    PayGrid.Cells(i, 5).Value = tmprate
                    PayGrid.Cells(i, 6).Value = tmptotal
                End If
            Next
        End If
        CleanupDT(dt)
        'Check if Deductions are correct

        foundsuper = False
        ' The deduction grid must start with a super row followed by a tax row; when it has fewer
        ' than two rows or a different order, ResetDeductGrid rebuilds it, and MandatoryRows then
        ' relies on rows 0 and 1 existing.
        If DeductGrid.Rows.Count >= 2 Then
            If (GetInteger(DeductGrid.Cells(0, 0).Value) = PR_Super) And (GetInteger(DeductGrid.Cells(1, 0).Value) = PR_Tax) Then foundsuper = True
        End If
        If Not foundsuper Then ResetDeductGrid()
        MandatoryRows()
        CheckLastRow(PayGrid)
        CheckLastRow(DeductGrid)
    End Sub

    ''' <summary>
    ''' Locks the name and amount cells of deduction row 0, and all of deduction row 1 except its
    ''' total in column 6. It needs at least two rows in DeductGrid.
    ''' </summary>
    Private Sub MandatoryRows()
        DeductGrid.Cells(0, 1).ReadOnly = iGBool.True
        DeductGrid.Cells(0, 4).ReadOnly = iGBool.True
        DeductGrid.Cells(0, 5).ReadOnly = iGBool.True
        DeductGrid.Cells(0, 6).ReadOnly = iGBool.True
        'Make tax row total editable
        DeductGrid.Rows(1).CellStyle.ReadOnly = iGBool.True
        DeductGrid.Rows(1).CellStyle.TypeFlags = iGCellTypeFlags.None
        DeductGrid.Cells(1, 6).ReadOnly = iGBool.False
    End Sub

    Private Sub WagesBut_Click(sender As Object, e As EventArgs) Handles WagesBut.Click
        APM = "Wages"
        ' The current wages account ID is passed so the picker can start from it; the filter
        ' allows only expense and cost of goods sold accounts.
        DoPicklist(PickMode.PM_Accounts, False, "(AccountType = 'Expense' OR AccountType = 'Other Expense' OR AccountType = 'Cost Of Goods Sold')", FormID, GetInteger(WagesAccountID.Text), "", 0, False, False, False, Nothing)
    End Sub

    Private Sub SuperAccBut_Click(sender As Object, e As EventArgs) Handles SuperAccBut.Click
        APM = "Super"
        DoPicklist(PickMode.PM_Accounts, False, "(AccountType = 'Expense' OR AccountType = 'Cost Of Goods Sold')", FormID, GetInteger(SuperAccountID.Text), "", 0, False, False, False, Nothing)
    End Sub
    ''' <summary>
    ''' Applies an edit of column c in row R of either grid. Current quantity, rate and total are
    ''' read first, and the edited column is replaced by newval. For example, quantity 7.5 at rate
    ''' 30 gives total 225, and a total of 100 with quantity 4 gives rate 25.
    ''' </summary>
    Public Sub GridChange(ByVal G As iGrid, ByVal R As Integer, ByVal c As Integer, ByVal newval As Object)
        Dim tmptype As Integer = GetInteger(G.Cells(R, 0).Value)
        Dim tmpqty As Double = GetDouble(G.Cells(R, 4).Value)
        Dim tmprate As Decimal = GetCurrency(G.Cells(R, 5).Value)
        Dim tmptotal As Decimal = GetCurrency(G.Cells(R, 6).Value)
        Select Case c
            Case 1
                tmptype = GetInteger(newval)
                G.Cells(R, 0).Value = tmptype
                G.Cells(R, 1).Value = GetPayType(tmptype)
                ' A pay type that ValidID rejects clears the row's amounts.
                If Not ValidID(tmptype) Then
                    G.Cells(R, 4).Value = 0
                    G.Cells(R, 5).Value = 0
                    G.Cells(R, 6).Value = 0
                End If
                If G.Name = "DeductGrid" Then
                    ' A tax row in DeductGrid is given the PAYG withholding account automatically,
                    ' so the user need not pick it.
                    If tmptype = PR_Tax Then
                        G.Cells(R, 2).Value = Acc_PAYGWith
                        G.Cells(R, 3).Value = GetAccount(Acc_PAYGWith, True)
                    End If
                End If
                CheckLastRow(G)
            Case 4
                tmpqty = GetDouble(newval)
                ' A quantity of zero clears quantity, rate and total together. The total is only
                ' recomputed when the rate is also nonzero.
                If tmpqty = 0.0 Then
                    G.Cells(R, 4).Value = 0
                    G.Cells(R, 5).Value = 0
                    G.Cells(R, 6).Value = 0
                Else
                    G.Cells(R, 4).Value = tmpqty
                    If Not tmpqty = 0 And Not tmprate = 0 Then G.Cells(R, 6).Value = MyRound(GetCurrency(tmpqty * tmprate))
                End If
            Case 5
                tmprate = GetCurrency(newval)
                ' A zero rate clears the row except for PR_RDO rows, which may keep a zero rate.
                If tmprate = 0 And Not tmptype = PR_RDO Then
                    G.Cells(R, 4).Value = 0
                    G.Cells(R, 5).Value = 0
                    G.Cells(R, 6).Value = 0
                Else
                    G.Cells(R, 5).Value = tmprate
                    ' With no quantity yet, quantity defaults to 1, so entering rate 30 gives
                    ' total 30.
                    If tmpqty = 0.0 Then
                        G.Cells(R, 4).Value = 1
                        tmpqty = 1
                    End If
                    If Not tmpqty = 0 And Not tmprate = 0 Then G.Cells(R, 6).Value = MyRound(GetCurrency(tmpqty * tmprate))
                End If
            Case 6
                tmptotal = GetCurrency(newval)
                If tmptotal = 0 And Not tmptype = PR_RDO Then
                    G.Cells(R, 4).Value = 0
                    G.Cells(R, 5).Value = 0
                    G.Cells(R, 6).Value = 0
                Else
                    G.Cells(R, 6).Value = tmptotal
                    ' The rate is derived from the total as total divided by quantity, using
                    ' GetCurrency without MyRound.
                    If tmpqty = 0.0 Then
                        G.Cells(R, 4).Value = 1
                        tmpqty = 1
                    End If
                    If Not tmpqty = 0.0 Then
                        G.Cells(R, 5).Value = GetCurrency(tmptotal / tmpqty)
                    End If
                End If
        End Select
        ' Every handled edit flags unsaved grid changes, tops up the trailing blank row and
        ' recalculates pay.
        HaveGridChanges = True
        CheckLastRow(G)
        DoPayCalc(False)
    End Sub

    ''' <summary>
    ''' Adds a row when the grid is empty or its last row has a valid pay type, so there is always
    ''' one blank row for entry. New PayGrid rows start with tax and super ticked.
    ''' </summary>
    Private Sub CheckLastRow(ByVal G As iGrid)
        Dim lastrow As Integer = G.Rows.Count - 1
        Dim lasttype As Integer = 0
        If lastrow >= 0 Then lasttype = GetInteger(G.Cells(lastrow, 0).Value)
        If ValidID(lasttype) Or G.Rows.Count = 0 Then
            G.Rows.Add()
            lastrow = G.Rows.Count - 1
            If G.Name = "PayGrid" Then
                SetCheck(PayGrid, lastrow, 2, True)
                SetCheck(PayGrid, lastrow, 3, True)
            End If
        End If
    End Sub

    Private Sub DeductGrid_Click(sender As Object, e As EventArgs) Handles DeductGrid.Click

    End Sub

    ''' <summary>
    ''' Only the Account column opens a picker. RowChosen stores the row, and the current account ID
    ''' from column 2 is passed so the picker can start from it.
    ''' </summary>
    Private Sub DeductGrid_CellEllipsisButtonClick(sender As Object, e As iGEllipsisButtonClickEventArgs) Handles DeductGrid.CellEllipsisButtonClick
        Dim ColChosen As Integer = e.ColIndex
        Select Case ColChosen
            Case 3
                APM = "Deduction"
                RowChosen = e.RowIndex
                Dim tid As Integer = GetInteger(DeductGrid.Cells(RowChosen, 2).Value)
                DoPicklist(PickMode.PM_Accounts, False, "(AccountType = 'Long Term Liability' OR AccountType = 'Other Current Liability' OR AccountType = 'Other Current Asset')", FormID, tid, "", 0, False, False, False, Nothing)
        End Select
    End Sub

    ''' <summary>
    ''' Account names cannot be typed; they change only through the ellipsis picker.
    ''' </summary>
    Private Sub DeductGrid_RequestEdit(sender As Object, e As iGRequestEditEventArgs) Handles DeductGrid.RequestEdit
        Dim s As String = DeductGrid.Cols(e.ColIndex).Text

        If s = "Account" Then e.DoDefault = False

    End Sub

    ''' <summary>
    ''' Column 1 holds the chosen pay type name, which is mapped back to its ID by scanning
    ''' PayTypeInfo. With duplicate names the last match wins, and a name with no match leaves 0.
    ''' The edit goes to GridChange only if ValidID accepts the ID.
    ''' </summary>
    Private Sub DeductGrid_AfterCommitEdit(sender As Object, e As iGAfterCommitEditEventArgs) Handles DeductGrid.AfterCommitEdit
        Dim s As String = DeductGrid.Cols(e.ColIndex).Text
        Dim r As Integer = e.RowIndex
        Dim c As Integer = e.ColIndex
        Dim n As String
        Dim i As Integer
        Select Case c
            Case 1
                n = DeductGrid.Cells(r, c).Value
                i = 0
                For Each k In PayTypeInfo
                    If k.PayType = n Then i = k.PayTypeID
                Next
                If ValidID(i) Then GridChange(DeductGrid, r, c, i)
            Case 4, 5, 6
                GridChange(DeductGrid, r, c, DeductGrid.Cells(r, c).Value)
        End Select
    End Sub

    Private Sub PayGrid_Click(sender As Object, e As EventArgs) Handles PayGrid.Click

    End Sub

    ''' <summary>
    ''' Same mapping as the deduction grid: column 1 names become pay type IDs, and quantity, rate
    ''' or total edits go straight to GridChange.
    ''' </summary>
    Private Sub PayGrid_AfterCommitEdit(sender As Object, e As iGAfterCommitEditEventArgs) Handles PayGrid.AfterCommitEdit
        Dim s As String = PayGrid.Cols(e.ColIndex).Text
        Dim r As Integer = e.RowIndex
        Dim c As Integer = e.ColIndex
        Dim n As String
        Dim i As Integer
        Select Case c
            Case 1
                n = PayGrid.Cells(r, c).Value
                i = 0
                For Each k In PayTypeInfo
                    If k.PayType = n Then i = k.PayTypeID
                Next
                If ValidID(i) Then GridChange(PayGrid, r, c, i)
            Case 4, 5, 6
                GridChange(PayGrid, r, c, PayGrid.Cells(r, c).Value)
        End Select
    End Sub

    Private Sub SuperPercent_TextChanged(sender As Object, e As EventArgs) Handles SuperPercent.TextChanged

    End Sub

    ''' <summary>
    ''' Pay is recalculated when the field loses focus rather than on every keystroke, since the
    ''' text change handler is empty.
    ''' </summary>
    Private Sub SuperPercent_LostFocus(sender As Object, e As EventArgs) Handles SuperPercent.LostFocus
        DoPayCalc(False)
    End Sub

    Private Sub TTCBut_Click(sender As Object, e As EventArgs) Handles TTCBut.Click
        TTCForm.ShowTTC(FormID, TTC.Text)
        MyShowForm(TTCForm)
    End Sub

    Private Sub AddFundBut_Click(sender As Object, e As EventArgs) Handles AddFundBut.Click
        ' The employee is saved first, and fund details open only if the save succeeds, with 0 and
        ' the employee ID.
        If SaveEmployee() Then DoFundDetails(0, GetInteger(EmployeeID.Text))
    End Sub

    Private Sub PayGrid_TextBoxKeyUp(ByVal sender As Object, ByVal e As iGTextBoxKeyUpEventArgs) Handles PayGrid.TextBoxKeyUp
        ' Passes key presses from the grid's edit box to HandleGridCursorKeys, the same call
        ' DeductGrid uses.
        HandleGridCursorKeys(PayGrid, e.KeyData)
    End Sub

    Private Sub DeductGrid_TextBoxKeyUp(ByVal sender As Object, ByVal e As iGTextBoxKeyUpEventArgs) Handles DeductGrid.TextBoxKeyUp
        HandleGridCursorKeys(DeductGrid, e.KeyData)
    End Sub
End Class
