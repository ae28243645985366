''' <summary>
''' Works out up to four selling prices from one cost, keeping each row's price, gross profit,
''' gross-profit percentage and markup consistent. On load every editable text box gets focus,
''' change and lost-focus handlers, and leaving a box recalculates its own row, or all four rows
''' when it is Cost. Switching tax inclusion can add or remove tax from the cost and prices after
''' the user confirms, then recalculates. OK copies the tax flag, cost and prices into the
''' PartDetailsForm returned for DependencyID, then closes.
''' </summary>
Public Class PriceCalcForm
    Public PartID As Integer
    Public TaxCodeID As Integer
    Public TaxRate As Double

    Private GotChange As Boolean = False

    Private Sub PriceCalcForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        For Each C As TextBox In Controls.OfType(Of TextBox)
            If Not C.ReadOnly Then
                AddHandler C.TextChanged, AddressOf TextChangedHandler
                AddHandler C.LostFocus, AddressOf LostFocusHandler
                AddHandler C.GotFocus, AddressOf GotFocusHandler
            End If
        Next
    End Sub

    Private Sub TextChangedHandler(sender As Object, e As EventArgs)
        ' Edits only count once FormReady is true, so text set while the form is being filled does
        ' not mark a change.
        GotChange = FormReady
    End Sub

    Private Sub LostFocusHandler(sender As Object, e As EventArgs)
        DoCalc(CType(sender, Control))
    End Sub

    Private Sub GotFocusHandler(sender As Object, e As EventArgs)
        ' Selecting the whole value on entry lets typing replace it rather than append to it.
        sender.SelectAll()
    End Sub
    Private Sub FormatAll()
        For Each C As TextBox In Controls.OfType(Of TextBox)
            If Not C.ReadOnly Then
                If Not IsNumeric(C.Text) Then
                    C.Text = ""
                Else
                    ' Numeric boxes are reformatted as currency, including the percentage and
                    ' markup boxes.
                    C.Text = FormatCurrency(GetCurrency(C.Text))
                End If
            End If
        Next
    End Sub

    Public Sub DoClear()
        For Each C As TextBox In Controls.OfType(Of TextBox)
            If Not C.ReadOnly Then
                C.Text = ""
            End If
        Next
    End Sub

    Public Sub DoCalc(c As Control)
        If c.Name = "Cost" Then
            DoPriceCalc("Cost", 1)
            DoPriceCalc("Cost", 2)
            DoPriceCalc("Cost", 3)
            DoPriceCalc("Cost", 4)
            Return
        End If

        ' Row boxes are named field plus one digit, so "GPPer3" gives "GPPer" and row 3; a
        ' two-digit suffix would not parse.
        Dim fromwhat = Strings.Left(c.Name, c.Name.Length - 1)
        Dim ind = GetInteger(Strings.Right(c.Name, 1))
        DoPriceCalc(fromwhat, ind)
    End Sub

    Private Sub DoPriceCalc(fromwhat As String, ind As Integer)
        Dim Co As Decimal, Pr As Decimal, GP As Decimal, GPPer As Double, MU As Double

        Co = GetCurrency(Cost.Text)

        Pr = GetCurrency(CType(Controls("Price" & ind), TextBox).Text)
        GP = GetCurrency(CType(Controls("GP" & ind), TextBox).Text)
        GPPer = GetDouble(CType(Controls("GPPer" & ind), TextBox).Text)
        MU = GetDouble(CType(Controls("Markup" & ind), TextBox).Text)

        ' A zero cost leaves the row unchanged, because the percentage and markup formulas divide
        ' by Co.
        If Co = 0 Then Return

        Select Case fromwhat
            Case "Cost", "Price"
                ' Leaving Cost recalculates from each row's existing price: Co 80, Pr 100 gives GP
                ' 20, GPPer 20 and MU 25.
                If Pr = 0 Then Return
                GP = Pr - Co
                GPPer = GP / Pr * 100
                MU = (CDbl(Pr / Co) - 1) * 100
            Case "GP"
                If GP = 0 Then Return
                Pr = Co + GP
                GPPer = GP / Pr * 100
                MU = (CDbl(Pr / Co) - 1) * 100
            Case "GPPer"
                ' At 100 percent or more the divisor 100 - GPPer is zero or negative. With Co 80
                ' and GPPer 20, GP is 80*20/80 = 20 and Pr is 100.
                If (GPPer = 0) OrElse (GPPer >= 100) Then Return
                GP = Co * GPPer / (100 - GPPer)
                Pr = Co + GP
                MU = (CDbl(Pr / Co) - 1) * 100
            Case "Markup"
                If MU = 0 Then Return
                ' Co 80 with MU 25 gives Pr 100, GP 20 and GPPer 20.
                Pr = Co * (1 + MU / 100)
                GP = Pr - Co
                GPPer = GP / Pr * 100
        End Select


        Cost.Text = FormatCurrency(Co)
        CType(Controls("Price" & ind), TextBox).Text = FormatCurrency(Pr)
        CType(Controls("GP" & ind), TextBox).Text = FormatCurrency(GP)
        ' Percentages are stored rounded to whole numbers (half to even by default), and the
        ' rounded value is what a later GPPer or Markup recalculation reads back.
        CType(Controls("GPPer" & ind), TextBox).Text = CStr(Math.Round(GPPer, 0))
        CType(Controls("Markup" & ind), TextBox).Text = CStr(Math.Round(MU, 0))
    End Sub

    Private Sub TaxIncluded_CheckedChanged(sender As Object, e As EventArgs) Handles TaxIncluded.CheckedChanged
        TaxChange()
    End Sub

    Private Sub TaxChange()
        If FormReady AndAlso TaxRate <> 0 Then
            If TaxIncluded.Checked Then
                If FormReady And (TaxRate <> 0) AndAlso YesNo("Add tax to values?", "Add tax?") Then
                    CalcTax(Cost, TaxRate, 1)
                    CalcTax(Price1, TaxRate, 1)
                    CalcTax(Price2, TaxRate, 1)
                    CalcTax(Price3, TaxRate, 1)
                    CalcTax(Price4, TaxRate, 1)
                End If
            Else
                If FormReady And (TaxRate <> 0) AndAlso YesNo("Remove tax from values?", "Remove tax?") Then
                    CalcTax(Cost, TaxRate, -1)
                    CalcTax(Price1, TaxRate, -1)
                    CalcTax(Price2, TaxRate, -1)
                    CalcTax(Price3, TaxRate, -1)
                    CalcTax(Price4, TaxRate, -1)
                End If
            End If
            ' Recalculation runs even when the user declines, so rows are refreshed either way;
            ' the Cost pass covers all four rows before each price row is recalculated again.
            DoCalc(Cost)
            DoCalc(Price1)
            DoCalc(Price2)
            DoCalc(Price3)
            DoCalc(Price4)
        End If
    End Sub

    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        Close()
    End Sub

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        ' If no PartDetailsForm is found, nothing is copied but the form still closes.
        Dim F = GetFormRefFromID(DependencyID)
        If TypeOf F Is PartDetailsForm Then
            With CType(F, PartDetailsForm)
                .TaxIncluded.Checked = TaxIncluded.Checked
                .Cost.Text = Cost.Text
                .Price1.Text = Price1.Text
                .Price2.Text = Price2.Text
                .Price3.Text = Price3.Text
                .Price4.Text = Price4.Text
            End With
        End If
        Close()
    End Sub

End Class
