''' <summary>
''' Adjusts up to three price columns in bulk across the Parts and Services tables, with row Z of
''' the form driving column Price(Z+1). Each row is a set of controls named with the suffix 0, 1 or
''' 2 (AdjustCheck, ThanWhat, PerDol, LessMore, AmountBox), and the methods find them by name with
''' Controls.Find, so every such control must exist. Selection handlers keep the layout and the
''' services option consistent as rows change, and MyEvent fills CategoryID. DoAdjust validates the
''' rows, builds one UPDATE per ticked row and table, runs them, then refreshes cached lists and
''' reports the summed results.
''' </summary>
Public Class PricingForm
    Private Sub PricingForm_Load(sender As Object, e As EventArgs) Handles Me.Load

        ' Resets all three rows; setting SelectedIndex raises that combo's SelectedIndexChanged
        ' handler when the index actually changes, so the layout and services rules are applied to
        ' these defaults.
        For Z = 0 To 2
            CType(Controls.Find("PerDol" & Z, True).FirstOrDefault, ComboBox).SelectedIndex = 0
            Controls.Find("AmountBox" & Z, True).FirstOrDefault.Text = ""
            CType(Controls.Find("LessMore" & Z, True).FirstOrDefault, ComboBox).SelectedIndex = 0
            CType(Controls.Find("ThanWhat" & Z, True).FirstOrDefault, ComboBox).SelectedIndex = 0
        Next

    End Sub

    Private Sub ApplyServices_Check()
        ' The check runs only when services gets ticked: the tick is undone if any row, ticked or
        ' not, takes its base from Cost price or the Price4 option, the same rule ThanWhat_Check
        ' enforces.
        If ApplyServices.Checked Then
            For Z = 0 To 2
                With Controls.Find("ThanWhat" & Z, True).FirstOrDefault
                    If .Text = "Cost price" Or .Text = "Repco RRP" Then
                        ApplyServices.Checked = False
                        Exit For
                    End If
                End With
            Next
        End If
    End Sub

    Private Sub PerDol_Check()
        For Z = 0 To 2
            Dim PerDol = Controls.Find("PerDol" & Z, True).FirstOrDefault
            Dim Amount = Controls.Find("AmountBox" & Z, True).FirstOrDefault
            ' Index 0 is the percent option (see DoAdjust): the amount box moves to the Pos1 slot
            ' and the unit combo to Pos2, and the slots swap for a dollar amount; Pos1 and Pos2
            ' serve only as horizontal markers.
            If CType(PerDol, ComboBox).SelectedIndex = 0 Then
                PerDol.Left = Pos2.Left
                Amount.Left = Pos1.Left
            Else
                PerDol.Left = Pos1.Left
                Amount.Left = Pos2.Left
            End If
        Next
    End Sub

    Public Overrides Sub MyEvent(what As String,
                                 id As Object)

        ' Only the "Category" notification is handled; id goes through GetInteger, and the result
        ' is stored in CategoryID, which DoAdjust reads for its WHERE filter, and shown as the
        ' category name.
        Select Case what

            Case "Category"
                Dim CatID = GetInteger(id)
                CategoryID.Text = CatID.ToString
                Category.Text = GetCategory(CatID, False)
        End Select

    End Sub

    ''' <summary>
    ''' Clears and disables the services option while any of the three rows bases on Cost price or
    ''' the Price4 option; the first match exits, so the re-enable at the end is reached only when
    ''' no row matches.
    ''' </summary>
    Private Sub ThanWhat_Check()

        For Z = 0 To 2
            With Controls.Find("ThanWhat" & Z, True).FirstOrDefault
                If .Text = "Cost price" Or .Text = "Repco RRP" Then
                    ApplyServices.Checked = False
                    ApplyServices.Enabled = False
                    Exit Sub
                End If
            End With
        Next
        ApplyServices.Enabled = True

    End Sub

    Private Sub ChangeCatBut_Click(sender As Object, e As EventArgs) Handles ChangeCatBut.Click

        ' The current CategoryID text is passed as an integer, together with this form's FormID.
        DoPicklist(PickMode.PM_Categories, False, "", FormID, GetInteger(CategoryID.Text), "", 0, False, False, False, Nothing)

    End Sub

    ''' <summary>
    ''' All three ThanWhat combos share ThanWhat_Check because its rule spans every row at once.
    ''' </summary>
    Private Sub ThanWhat2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ThanWhat2.SelectedIndexChanged

        ThanWhat_Check()

    End Sub

    Private Sub ThanWhat1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ThanWhat1.SelectedIndexChanged

        ThanWhat_Check()

    End Sub

    Private Sub ThanWhat0_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ThanWhat0.SelectedIndexChanged

        ThanWhat_Check()

    End Sub

    ''' <summary>
    ''' All three PerDol combos share PerDol_Check, which repositions every row, not just the one
    ''' that changed.
    ''' </summary>
    Private Sub PerDol0_SelectedIndexChanged(sender As Object, e As EventArgs) Handles PerDol0.SelectedIndexChanged

        PerDol_Check()

    End Sub

    Private Sub PerDol1_SelectedIndexChanged(sender As Object, e As EventArgs) Handles PerDol1.SelectedIndexChanged

        PerDol_Check()

    End Sub

    Private Sub PerDol2_SelectedIndexChanged(sender As Object, e As EventArgs) Handles PerDol2.SelectedIndexChanged

        PerDol_Check()

    End Sub

    Private Sub AdjustBut_Click(sender As Object, e As EventArgs) Handles AdjustBut.Click

        ' Adjusts prices in Parts and/or Services tables
        '
        AdjustBut.Enabled = False
        ' The button stays disabled while DoAdjust runs, so a second click can't start another
        ' batch of updates; the Boolean result is ignored.
        DoAdjust()
        AdjustBut.Enabled = True

    End Sub

    Private Function DoAdjust() As Boolean

        Dim Cc As Integer
        Dim CurrentBox As Control

        ' Checks - at least one checkbox ticked, and each numbox contains a
        ' valid numeric value
        '
        If Not ApplyParts.Checked And Not ApplyServices.Checked Then
            MyMsgBox("Nothing to adjust.", "Automation", False, "")
            Exit Function
        End If

        If Not AdjustCheck0.Checked And
           Not AdjustCheck1.Checked And
           Not AdjustCheck2.Checked Then
            MyMsgBox("Nothing to adjust.", "Automation", False, "")
            Exit Function
        End If

        ' Only ticked rows need a numeric amount; a bad one is cleared and focused, and the whole
        ' run stops before WaitOn, so no WaitOff is owed.
        For Z = 0 To 2
            If CType(Controls.Find("AdjustCheck" & Z, True).FirstOrDefault,
                     CheckBox).Checked Then
                CurrentBox = Controls.Find("AmountBox" & Z, True).FirstOrDefault
                If Not IsNumeric(CurrentBox.Text) Then
                    MyMsgBox("Invalid value.", "Automation", False, "")
                    CurrentBox.Text = ""
                    CurrentBox.Focus()
                    Exit Function
                End If
            End If
        Next

        WaitOn()

        ' Cc sums the values MySQLExecute returns over every statement run.
        Cc = 0
        For Z = 0 To 2

            With CType(Controls.Find("AdjustCheck" & Z, True).FirstOrDefault,
                       CheckBox)

                Dim ThanWhat = Controls.Find("ThanWhat" & Z, True).FirstOrDefault
                Dim PercDol = CType(Controls.Find("PerDol" & Z, True).FirstOrDefault,
                                    ComboBox)
                Dim LessMore = CType(Controls.Find("LessMore" & Z, True).FirstOrDefault,
                                     ComboBox)
                Dim Amount = Controls.Find("AmountBox" & Z, True).FirstOrDefault

                If .Checked Then

                    Dim Col As String
                    Dim From As String = ""
                    Dim SqlStr As String
                    Dim Where As String = ""

                    Col = ""

                    ' Figure out which column we're updating
                    '
                    Select Case Z
                        Case 0
                            Col = "Price1"
                        Case 1
                            Col = "Price2"
                        Case 2
                            Col = "Price3"
                    End Select

                    ' Figure out what we're adjusting from, and where
                    '
                    Select Case ThanWhat.Text

                        ' "Current value" bases the row on its own column, e.g. row 1 gives Price2
                        ' = Price2 ...; unrecognised text leaves From empty, and only this row is
                        ' skipped.
                        Case "Current value"
                            From = Col
                        Case "Cost price"
                            From = "Cost"
                        Case "Standard price"
                            From = "Price1"
                        Case "Wholesale price"
                            From = "Price2"
                        Case "Repco RRP"
                            From = "Price4"
                    End Select

                    If From = "" Then
                        MyMsgBox("Invalid selection.", "Automation", False, "")
                        Continue For
                    End If

                    Select Case PercDol.SelectedIndex

                        Case 0  '  % adjustment

                            Select Case LessMore.SelectedIndex

                                ' Arithmetic binds tighter than &, so the factor is computed
                                ' before joining: an amount of 10 on base Price1 gives "Price1 *
                                ' 0.9", and as an increase "Price1 * 1.1".
                                Case 0  '  Decrease
                                    From &= " * " & 1 - GetDouble(Amount.Text) / 100

                                Case 1  '  Increase
                                    From &= " * " & 1 + GetDouble(Amount.Text) / 100

                            End Select

                        ' A dollar amount is subtracted from or added to the base as converted by
                        ' GetCurrency, e.g. "Cost + " followed by that value.
                        Case 1  '  $ adjustment

                            Select Case LessMore.SelectedIndex

                                Case 0  '  Decrease
                                    From &= " - " & GetCurrency(Amount.Text)

                                Case 1  '  Increase
                                    From &= " + " & GetCurrency(Amount.Text)

                            End Select

                    End Select

                    ' The category filter applies only when ApplyCat is ticked and ValidID accepts
                    ' the ID; otherwise every row of the table is updated.
                    If ApplyCat.Checked And ValidID(CategoryID.Text) Then
                        Where = " WHERE CategoryID = " & CategoryID.Text
                    End If

                    ' Each ticked row yields up to two statements, one per ticked table, e.g. row
                    ' 1, a 15% increase on Standard price, category 7: UPDATE Parts SET Price2 =
                    ' Price1 * 1.15 WHERE CategoryID = 7.
                    For X = 1 To 2

                        ' 1 = Parts 2 = Services
                        '
                        If X = 1 And ApplyParts.Checked = False Then Continue For
                        If X = 2 And ApplyServices.Checked = False Then Continue For
                        Dim Table = ""
                        Select Case X
                            Case 1
                                Table = "Parts"
                            Case 2
                                Table = "Services"
                        End Select

                        SqlStr = "UPDATE " & Table & " SET " & Col & " = " & From & Where
                        Cc += MySQLExecute(SqlStr, False, "", False)
                    Next

                End If

            End With
        Next

        ' Update list of parts and/or labour rates
        '
        If ApplyParts.Checked And AdjustCheck0.Checked Then
            ' Only a change to Price1 (row 0) marks the parts picklist as old.
            PickListIsOld(PickMode.PM_Parts)
        End If

        ' The services picklist follows the same Price1 rule, while labour rates are reloaded
        ' whenever services were chosen, whichever rows ran.
        If ApplyServices.Checked Then
            If AdjustCheck0.Checked Then PickListIsOld(PickMode.PM_Services)
            GetLabourRates()
        End If

        WaitOff()

        ' The count covers only statements actually run; rows skipped for an invalid base add
        ' nothing.
        MyMsgBox(Cc & " price fields updated.", "Automation", False, "")
        Return True

    End Function

    ''' <summary>
    ''' Ticking services re-applies the base rule, so if any row already uses Cost price or the
    ''' Price4 option, the tick is undone at once.
    ''' </summary>
    Private Sub ApplyServices_CheckedChanged(sender As Object, e As EventArgs) Handles ApplyServices.CheckedChanged

        ApplyServices_Check()

    End Sub
End Class
