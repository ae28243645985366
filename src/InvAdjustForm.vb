' Lets a user change a part's on-hand quantity and total value, and records the change with a name
' and a reason. PartID must be set before PrepMe runs. PrepMe loads the current figures, shows the
' derived cost each, and copies all three into the editable New fields. Leaving any New field
' recalculates the others through DoInvCalc. OK turns the new figures into deltas against the
' loaded ones and applies them inside a named transaction, committing and finishing the form on
' success or rolling back otherwise.
Imports Automation.Glob

Public Class InvAdjustForm

    ''' <summary>
    ''' Set by the caller before PrepMe; it keys both the lookup and the adjustment.
    ''' </summary>
    Public PartID As Integer

    Private Sub InvAdjustForm_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub

    Public Overrides Sub PrepMe()

        Dim DT As DataTable = Nothing
        ' On failure the form closes and returns before any field is filled, so DT is never read.
        If MySQLQuickQuery("Select Quantity,TotalValue from Parts WHERE PartID = " & PartID, DT, False) = False Then
            MyMsgBox("Unable to find part record.", "Automation", False, "")
            Me.Close()
            Return
        End If

        Quantity.Text = DT.Rows(0).Item("Quantity")
        TotalValue.Text = FormatCurrency(DT.Rows(0).Item("TotalValue"))
        ' Cost each is total value over quantity, e.g. 100.00 over 4 gives 25.00; a zero quantity
        ' leaves it blank instead of dividing by zero.
        If DT.Rows(0).Item("Quantity") <> 0 Then
            CalcCost.Text = FormatCurrency(DT.Rows(0).Item("TotalValue") / DT.Rows(0).Item("Quantity"))
        Else
            CalcCost.Text = ""
        End If
        CleanupDT(DT)

        ' The New fields start equal to the current ones, so pressing OK without edits gives zero
        ' deltas.
        NewQuantity.Text = Quantity.Text
        NewTotalValue.Text = TotalValue.Text
        NewCalcCost.Text = CalcCost.Text

        ' With Security on, the name comes from CurrentUsername and cannot be edited; otherwise
        ' the user types it.
        If Security Then
            Who.Text = CurrentUsername
            Who.ReadOnly = True
        Else
            Who.ReadOnly = False
        End If

    End Sub

    ''' <summary>
    ''' BasedOn is the field just left: 1 quantity, 2 total value, 3 cost each.
    ''' </summary>
    Sub DoInvCalc(ByVal BasedOn As Integer)
        Dim NQ As Double
        Dim NTV As Decimal
        Dim NCC As Decimal

        If NewQuantity.Text = "" Then Return

        NQ = CheckDoubleField(NewQuantity)
        NTV = CheckCurrencyField(NewTotalValue)
        NCC = CheckCurrencyField(NewCalcCost)
        ' A helper returning -1 means the text could not be read; the beep leaves all three fields
        ' as typed.
        If NQ = -1 Or NTV = -1 Or NCC = -1 Then
            Beep()
            Return
        End If

        Select Case BasedOn
            Case 1 ' qty based on cost/each
                ' Total value is cost each times quantity, e.g. 2.50 times 8 gives 20.00.
                NTV = CDbl(NCC) * NQ
            Case 2 ' qty based on total value
                ' A zero quantity cannot yield a cost each, so all fields are left as they are.
                If NQ = 0 Then Exit Sub
                NCC = CDbl(NTV) / NQ
            Case 3 'total value based on cost/each
                NTV = CDbl(NCC) * NQ
        End Select

        NewQuantity.Text = NQ
        NewTotalValue.Text = FormatCurrency(NTV)
        NewCalcCost.Text = FormatCurrency(NCC)
    End Sub

    ''' <summary>
    ''' Set while OKButClick runs, so a second click arriving during it is ignored.
    ''' </summary>
    Private ev As Boolean

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click

        If ev = True Then Return
        ev = True
        OKButClick()
        ev = False
    End Sub
    Private Sub OKButClick()
        Dim NewQ As Double
        Dim NewTV As Decimal
        Dim OldQ As Double
        Dim OldTV As Decimal
        Dim DeltaQ As Double
        Dim DeltaTV As Decimal

        If Not IsNumeric(NewQuantity.Text) Then
            MyMsgBox("Invalid new quantity on hand.", "Automation", False, "")
            MyControlFocus(NewQuantity)
            Return
        End If
        If Not IsNumeric(NewTotalValue.Text) Then
            MyMsgBox("Invalid new total value.", "Automation", False, "")
            MyControlFocus(NewTotalValue)
            Return
        End If
        If Who.Text = "" Then
            MyMsgBox("You must enter your name.", "Automation", False, "")
            MyControlFocus(Who)
            Return
        End If
        If Why.Text = "" Then
            MyMsgBox("You must enter a reason for the adjustment.", "Automation", False, "")
            MyControlFocus(Why)
            Return
        End If

        ' The old figures come from the fields PrepMe filled, not a fresh read, so the delta is
        ' measured against what the user saw; old quantity 10 and new 7 give DeltaQ -3.
        OldQ = GetDouble(Quantity.Text)
        OldTV = GetCurrency(TotalValue.Text)
        NewQ = GetDouble(NewQuantity.Text)
        NewTV = GetCurrency(NewTotalValue.Text)
        DeltaQ = NewQ - OldQ
        DeltaTV = NewTV - OldTV

        ' The same transaction name is passed to commit and rollback below.
        If MyBeginTransaction("InvAdjust", False) = False Then Return

        ' Only the deltas are passed on, along with the name and reason checked above.
        If TransactionInvAdjust(PartID, DeltaQ, DeltaTV, Who.Text, Why.Text) Then
            MyCommit("InvAdjust")
            FinishForm(Me, "Inventory Adjustment", PartID)
        Else
            MyRollback("InvAdjust")
        End If

    End Sub

    Private Sub NewTotalValue_TextChanged(sender As Object, e As EventArgs) Handles NewTotalValue.TextChanged

    End Sub

    Private Sub NewTotalValue_LostFocus(sender As Object, e As EventArgs) Handles NewTotalValue.LostFocus
        If NewTotalValue.Text = "" Then
            Return
        End If
        If Not IsNumeric(NewTotalValue.Text) Then
            MyMsgBox("Invalid new total value.", "Automation", False, "")
            ' The field is cleared and refocused, so the next time it is left its empty text
            ' returns before DoInvCalc.
            NewTotalValue.Text = ""
            NewTotalValue.Focus()
            Return
        End If
        DoInvCalc(2)
    End Sub


    Private Sub NewQuantity_TextChanged(sender As Object, e As EventArgs) Handles NewQuantity.TextChanged

    End Sub

    Private Sub NewQuantity_LostFocus(sender As Object, e As EventArgs) Handles NewQuantity.LostFocus
        If NewQuantity.Text = "" Then
            Return
        End If
        If Not IsNumeric(NewQuantity.Text) Then
            MyMsgBox("Invalid new quantity on hand.", "Automation", False, "")
            NewQuantity.Text = ""
            NewQuantity.Focus()
            Return
        End If
        DoInvCalc(1)
    End Sub


    Private Sub NewCalcCost_TextChanged(sender As Object, e As EventArgs) Handles NewCalcCost.TextChanged

    End Sub

    Private Sub NewCalcCost_LostFocus(sender As Object, e As EventArgs) Handles NewCalcCost.LostFocus
        If NewCalcCost.Text = "" Then
            Return
        End If
        If Not IsNumeric(NewCalcCost.Text) Then
            MyMsgBox("Invalid new calc cost.", "Automation", False, "")
            NewCalcCost.Text = ""
            NewCalcCost.Focus()
            Return
        End If
        DoInvCalc(3)
    End Sub


    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        Me.Close()
    End Sub

End Class
