Imports TenTec.Windows.iGridLib
Imports Automation.Glob

Partial Public Class POForm
    Inherits MyBaseFormClass

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click

        If CheckPOStatus() Then Exit Sub

        If FinalisePO(False, False) Then FinishForm(Me, "", 0)

    End Sub

    ''' <summary>
    ''' Print, email and payment work from the stored record, so a new or changed one is saved
    ''' first. A saved record with no changes is used as it stands.
    ''' </summary>
    Private Function SavedPO() As Boolean

        If ValidID(POID.Text) AndAlso Not HaveChanges("") Then Return True

        If CheckPOStatus() Then Return False

        Return FinalisePO(False, False)

    End Function

    Private Sub PrintBut_Click(sender As Object, e As EventArgs) Handles PrintBut.Click

        If SavedPO() Then DoPurchaseOrderReport(GetInteger(POID.Text))

    End Sub

    Private Sub EmailBut_Click(sender As Object, e As EventArgs) Handles EmailBut.Click

        Dim SendTo As String = "", SendCC As String = "", Note As String = ""

        If Not SavedPO() Then Exit Sub

        If Not OkToEmail("supplier", WhatIsItLabel.Text, Email.Text, False) Then Exit Sub

        ConfirmEmailAddresses(WhatIsItLabel.Text, GetInteger(SupplierID.Text), "Supplier", SendTo, SendCC, Note)

        ' Nothing is sent unless confirming the addresses leaves a To address.
        If SendTo = "" Then Exit Sub

        If DoEmailPO(GetInteger(POID.Text), WhatIsItLabel.Text, PORef.Text, GetInteger(SupplierID.Text), FullSupplier.Text, SendTo, SendCC, Note) Then
            ' The sent flag and date are stored and the tick shown only once the email has gone.
            Dim SentDateR As Integer = GetMyDateFromDate(Date.Now)
            MySQLExecute("UPDATE POs SET Sent = True, SentDate = @SentDate WHERE POID = @POID", False, "", False,
                         New Dictionary(Of String, Object) From {{"@SentDate", SentDateR}, {"@POID", GetInteger(POID.Text)}})
            Sent.Checked = True
            SentDate.Text = GetDateStringFromMyDate(SentDateR)
            ShowTick()
            SaveOriginalValues()
        End If

    End Sub

    Private Sub PaymentBut_Click(sender As Object, e As EventArgs) Handles PaymentBut.Click

        If SavedPO() Then DoBillPayment(0, GetInteger(SupplierID.Text), GetInteger(POID.Text))

    End Sub

    Private Sub JobCardBut_Click(sender As Object, e As EventArgs) Handles JobCardBut.Click

        If POGrid.CurRow IsNot Nothing Then DoJobCard(GetInteger(POGrid.CurRow.Cells("_JobID").Value))

    End Sub

    Private Sub PrevBut_Click(sender As Object, e As EventArgs) Handles PrevBut.Click

        GONP(-1)

    End Sub

    Private Sub NextBut_Click(sender As Object, e As EventArgs) Handles NextBut.Click

        GONP(1)

    End Sub

    Private Sub NavBut_Click(sender As Object, e As EventArgs) Handles NavBut.Click

        ' The link marks the stored order as sent, so a new or changed one is saved first, as for
        ' email. With both links enabled the choice is offered in a menu above the button.
        If Not SavedPO() Then Exit Sub

        If NavEnable And Not PROEnable Then
            ContinueNav()
        ElseIf PROEnable And Not NavEnable Then
            ContinuePRO()
        ElseIf NavEnable And PROEnable Then
            NavProMenu.Show(NavBut, New Point(0, -NavProMenu.Height))
        End If

    End Sub

    ''' <summary>
    ''' NavigatorLinking blocks a second link while the first is awaiting. Exceptions from DoNav_
    ''' are caught here so the flag and the wait state are always reset. ContinueNav and ContinuePRO
    ''' pass a launch mode as the job card's do; an order has one mode only, so it is not used.
    ''' </summary>
    Private Async Sub DoNav(Optional SIMode As Integer = 0)

        If NavigatorLinking Then Exit Sub
        If Not InitOp(GetNavType() & " link", False, False, False) Then Exit Sub

        NavigatorLinking = True

        WaitOn()
        Try
            Await DoNav_()
        Catch ex As Exception
            HandleException(ex, "while linking to " & GetNavType(), "", "DoNav")
        End Try
        WaitOff()
        NavigatorLinking = False

        EndOp(False)

    End Sub

    ''' <summary>
    ''' The reply lists the order as placed, in the fields DoNav_ sent: each item carries its grid
    ''' row (the data ID), so that row takes the quantity and price it was ordered at. The order is
    ''' then marked as sent through the link.
    ''' </summary>
    Private Sub ProcessNavQuote(data As String)

        Dim Fields As New Dictionary(Of String, String)

        For Each ThisItem As String In Split(data, "<<==::END::==>>")
            Dim ThisBit() As String = Split(ThisItem, "<<==::MID::==>>")
            ' A record must split into exactly a field and a value.
            If UBound(ThisBit) = 1 Then Fields(ThisBit(0)) = ThisBit(1)
        Next

        ' Items are numbered from 1 without gaps, as DoNav_ numbered them.
        Dim i As Integer = 1
        Do While Fields.ContainsKey("NEW_ITEM-CUST_FIELD12[" & i & "]")
            Dim R As Integer = GetInteger(Fields("NEW_ITEM-CUST_FIELD12[" & i & "]"))
            If R >= 0 And R < POGrid.Rows.Count Then
                If Fields.ContainsKey("NEW_ITEM-QUANTITY[" & i & "]") Then POChange(R, "Quantity", Fields("NEW_ITEM-QUANTITY[" & i & "]"))
                If Fields.ContainsKey("NEW_ITEM-PRICE[" & i & "]") Then POChange(R, "Rate", Fields("NEW_ITEM-PRICE[" & i & "]"))
            End If
            i += 1
        Loop

        ' The label is not a saved field, so the sent date is stored here, as EmailBut stores its own.
        Dim SentDateR As Integer = GetMyDateFromDate(Date.Now)
        MySQLExecute("UPDATE POs SET NavSentDate = @NavSentDate WHERE POID = @POID", False, "", False,
                     New Dictionary(Of String, Object) From {{"@NavSentDate", SentDateR}, {"@POID", GetInteger(POID.Text)}})
        NavSentDate.Text = GetDateStringFromMyDate(SentDateR)
        ShowTick()

    End Sub

    Private Sub ScanBut_Click(sender As Object, e As EventArgs) Handles ScanBut.Click

        DoScanMode()

    End Sub

    ''' <summary>
    ''' The three add buttons share the parts pick list. The two flags tell GotPartForPO which
    ''' conversion to offer for the parts picked.
    ''' </summary>
    Private Sub AddPartBut_Click(sender As Object, e As EventArgs) Handles AddPartBut.Click

        AddingInventory = True
        AddingBuyIns = False
        DoPicklist(PickMode.PM_Parts, True, "", FormID, 0, "", 0, False, False, False, Nothing)

    End Sub

    Private Sub AddBuyInBut_Click(sender As Object, e As EventArgs) Handles AddBuyInBut.Click

        AddingInventory = False
        AddingBuyIns = True
        DoPicklist(PickMode.PM_Parts, True, "", FormID, 0, "", PartsType.PT_BuyIn, False, False, False, Nothing)

    End Sub

    Private Sub AddOtherBut_Click(sender As Object, e As EventArgs) Handles AddOtherBut.Click

        AddingInventory = False
        AddingBuyIns = False
        DoPicklist(PickMode.PM_Others, True, "", FormID, 0, "", 0, False, False, False, Nothing)

    End Sub

    Private Sub EditPartBut_Click(sender As Object, e As EventArgs) Handles EditPartBut.Click

        EditPOItem()

    End Sub

    Private Sub EditPOItem()

        If POGrid.Rows.Count = 0 Or POGrid.CurRow Is Nothing Then
            MyMsgBox("Nothing to view/edit.", "Automation", False, "")
            Exit Sub
        End If

        Dim pid As Integer = GetInteger(POGrid.CurRow.Cells("_PartID").Value)

        If ValidID(pid) Then DoPartDetails(pid, "")

    End Sub

    Private Sub RemovePartBut_Click(sender As Object, e As EventArgs) Handles RemovePartBut.Click

        If POGrid.Rows.Count = 0 Then
            MyMsgBox("Nothing to remove.", "Automation", False, "")
            Exit Sub
        End If
        If POGrid.CurRow Is Nothing Then
            MyMsgBox("You have not selected an item to remove.", "Automation", False, "")
            Exit Sub
        End If

        POGrid.Rows.RemoveAt(POGrid.CurRow.Index)

        HaveGridChanges = True
        POFigures()
        CheckCurrentJobLink()

    End Sub

    Private Sub SelectTaxBut_Click(sender As Object, e As EventArgs) Handles SelectTaxBut.Click

        ' This "..." sits beside the supplier box; it picks the supplier.
        ChooseSupplier(0)

    End Sub

    Private Sub ChangeCentreBut_Click(sender As Object, e As EventArgs) Handles ChangeCentreBut.Click

        DoPicklist(PickMode.PM_Centres, False, "", FormID, GetInteger(CentreID.Text), "", 0, False, False, False, Nothing)

    End Sub

    Private Sub ChangeAuthBut_Click(sender As Object, e As EventArgs) Handles ChangeAuthBut.Click

        DoPicklist(PickMode.PM_Users, False, "", FormID, GetInteger(AuthoriseID.Text), "", 0, False, False, False, Nothing)

    End Sub

    Private Sub TypeOption0_CheckedChanged(sender As Object, e As EventArgs) Handles TypeOption0.CheckedChanged

        If TypeOption0.Checked Then SetPOType("B")

    End Sub

    Private Sub TypeOption1_CheckedChanged(sender As Object, e As EventArgs) Handles TypeOption1.CheckedChanged

        If TypeOption1.Checked Then SetPOType("C")

    End Sub

    Private Sub TypeOption2_CheckedChanged(sender As Object, e As EventArgs) Handles TypeOption2.CheckedChanged

        If TypeOption2.Checked Then SetPOType("P")

    End Sub

    ''' <summary>
    ''' A saved record asks before it changes type (CheckPOChange); declining puts the old option
    ''' back, whose own handler then runs with no change. The reference wording suits the article
    ''' the messages put before it: "an" for bills and orders, "a" for credits.
    ''' </summary>
    Private Sub SetPOType(NewType As String)

        If Not CheckPOChange(POType.Text, NewType) Then Exit Sub

        POType.Text = NewType
        WhatIsItLabel.Text = GetPOString(NewType)
        Text = WhatIsItLabel.Text

        Select Case NewType
            Case "B" : RefLabel.Text = "Invoice #"
            Case "C" : RefLabel.Text = "Credit #"
            Case "P" : RefLabel.Text = "Order #"
        End Select

        CheckCentre()
        ShowTick()

    End Sub

    ''' <summary>
    ''' Loading the record sets the terms and the repeat settings before the form is ready, so the
    ''' stored due and repeat dates are kept; only a change by the user works them out again.
    ''' </summary>
    Private Sub POTerms_Changed(sender As Object, e As EventArgs) Handles POTerms.SelectedIndexChanged, POTerms.TextChanged

        If FormReady Then UpdateDueDate()

    End Sub

    Private Sub UpdateDueDate()

        DueDate.Text = GetDateStringFromMyDate(CalcDueDate(GetMyDateFromString(PODate.Text), POTerms.Text))

    End Sub

    Private Sub RepeatCheck_CheckedChanged(sender As Object, e As EventArgs) Handles RepeatCheck.CheckedChanged

        If FormReady AndAlso Not RepeatCheck.Checked Then
            RepeatCombo.SelectedIndex = -1
            RepeatDate.Text = ""
        End If

    End Sub

    Private Sub RepeatCombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles RepeatCombo.SelectedIndexChanged

        If FormReady AndAlso RepeatCombo.SelectedIndex <> -1 Then
            RepeatDate.Text = GetDateStringFromMyDate(GetRepeatDate(RepeatCombo.Items(RepeatCombo.SelectedIndex).IntValue, GetMyDateFromString(PODate.Text)))
        End If

    End Sub

    Private Sub POGrid_BeforeCommitEdit(sender As Object, e As iGBeforeCommitEditEventArgs) Handles POGrid.BeforeCommitEdit

        Dim Key As String = POGrid.Cols(e.ColIndex).Text

        ' A non-numeric entry in an amount column keeps the cell in edit mode instead of
        ' committing.
        If Key = "Quantity" OrElse Key = "Rate" OrElse Key = "Total (Ex.)" OrElse Key = "Tax amt" OrElse Key = "Total (Inc.)" Then
            If Not IsNumeric(e.NewValue) Then e.Result = iGEditResult.KeepEditing
        End If

    End Sub

    Private Sub POGrid_AfterCommitEdit(sender As Object, e As iGAfterCommitEditEventArgs) Handles POGrid.AfterCommitEdit

        Dim Key As String = POGrid.Cols(e.ColIndex).Text

        Select Case Key
            Case "Quantity", "Rate", "Total (Ex.)", "Tax amt", "Tax code", "Total (Inc.)", "Job", "Service"
                POChange(e.RowIndex, Key, POGrid.CellValues(e.RowIndex, e.ColIndex))
        End Select

    End Sub

    ''' <summary>
    ''' The "^" cell links a Buy-In or Inventory line to a job (the form's own job first) or
    ''' unlinks it; other lines cannot be linked.
    ''' </summary>
    Private Sub POGrid_CellClick(sender As Object, e As iGCellClickEventArgs) Handles POGrid.CellClick

        Select Case POGrid.Cols(e.ColIndex).Key
            Case "..."
                GetPOItemText(e.RowIndex)
            Case "^"
                Select Case CStr(POGrid.Cells(e.RowIndex, "Type").Value)
                    Case "Buy-In", "Inventory"
                        If GetBoolean(POGrid.Cells(e.RowIndex, "^").Value) Then
                            SetJobTick(e.RowIndex, 0)
                        Else
                            SetJobTick(e.RowIndex, 1, True)
                        End If
                        HaveGridChanges = True
                        CheckCurrentJobLink()
                End Select
        End Select

    End Sub

    Private Sub POGrid_CellDoubleClick(sender As Object, e As iGCellDoubleClickEventArgs) Handles POGrid.CellDoubleClick

        Select Case POGrid.Cols(e.ColIndex).Text
            Case "Item", "Description" : EditPOItem()
        End Select

    End Sub

    Private Sub POGrid_TextBoxKeyUp(sender As Object, e As iGTextBoxKeyUpEventArgs) Handles POGrid.TextBoxKeyUp

        HandleGridCursorKeys(POGrid, e.KeyData)

    End Sub

    Private Sub GetPOItemText(r As Integer)

        Dim F As New ItemTextForm
        Dim Temp As String

        F.DependencyID = FormID
        F.Text = "Item text"
        F.R = r
        F.ItemBox.Text = Trim(POGrid.CellValues(r, "Description"))
        Temp = CStr(POGrid.CellValues(r, "_POItemText"))
        ' Stored text may be RTF or plain; RTF goes into the Rtf property so its formatting is
        ' kept.
        If IsRTF(Temp) Then
            F.ItemText.Rtf = GetRTF(Temp)
        Else
            F.ItemText.Text = Temp
        End If
        MyShowForm(F)
        MyControlFocus(F.ItemText)

    End Sub

    Public Sub SetPOItemText(r As Integer, T As String)

        Dim TT As String

        ' An index outside the grid is ignored, so text returned for a row that no longer exists
        ' changes nothing.
        If r < 0 Or r > POGrid.Rows.Count - 1 Then Exit Sub
        TT = Tidy(T)
        POGrid.CellValues(r, "_POItemText") = TT
        ShowNote(POGrid, r, "...", TT <> "", 0)
        HaveGridChanges = True

    End Sub

    ''' <summary>
    ''' A quantity between 0 and a part's purchase units is taken as whole purchase units, the rule
    ''' invoice retrieval uses: 2 of a part bought in 12s becomes 24. The lines found are offered in
    ''' NewUnitsForm, where unticking a line keeps its quantity; the rest are changed at the same
    ''' rate. Quiet mode changes nothing.
    ''' </summary>
    Private Sub CheckPurchaseUnits(Optional quiet As Boolean = False)

        If quiet Then Exit Sub

        NUL.Clear()

        Dim F As New NewUnitsForm
        F.DependencyID = FormID
        F.PrepMe()

        For R As Integer = 0 To POGrid.Rows.Count - 1
            Dim PU As Double = GetDouble(POGrid.Cells(R, "Purchase units").Value)
            Dim Q As Double = GetDouble(POGrid.Cells(R, "_Qty").Value)
            If PU > 0 And Q > 0 And Q < PU Then
                NUL.Add(New NewUnitType With {.PartID = GetInteger(POGrid.Cells(R, "_PartID").Value), .Row = R, .NewUnits = Q * PU})
                F.ResultsGrid.Rows.Add()
                Dim FR As Integer = F.ResultsGrid.Rows.Count - 1
                F.ResultsGrid.CellValues(FR, 0) = NUL.Last.PartID
                F.ResultsGrid.CellValues(FR, 1) = POGrid.Cells(R, "Item").Value
                F.ResultsGrid.CellValues(FR, 2) = POGrid.Cells(R, "Description").Value
                F.ResultsGrid.CellValues(FR, 3) = Q
                F.ResultsGrid.CellValues(FR, 4) = PU
                F.ResultsGrid.CellValues(FR, 5) = Q * PU
                SetCheck(F.ResultsGrid, FR, F.ResultsGrid.Cols.Count - 1, True)
            End If
        Next

        If NUL.Count > 0 Then
            F.ShowDialog()
            For Each N As NewUnitType In NUL
                If N.NewUnits <> 0 Then POChange(N.Row, "Quantity", N.NewUnits)
            Next
        End If

        F.Dispose()

    End Sub

    ''' <summary>
    ''' NewUnitsForm sets 0 for the parts whose quantity is to stay as it is.
    ''' </summary>
    Public Sub SetNewUnits(PartID As Integer, NewUnits As Double)

        For Each N As NewUnitType In NUL
            If N.PartID = PartID Then N.NewUnits = NewUnits
        Next

    End Sub

    ''' <summary>
    ''' Only a new purchase order asks this: any of its parts still outstanding on another
    ''' purchase order is listed, and the user may go on or stop.
    ''' </summary>
    Private Function CheckExistingOrders() As Boolean

        Dim dt As DataTable = Nothing
        Dim Items As String = ""

        For R As Integer = 0 To POGrid.Rows.Count - 1
            Dim pid As Integer = GetInteger(POGrid.Cells(R, "_PartID").Value)
            If ValidID(pid) Then
                If MySQLQuickQuery("Select PORef FROM POs INNER JOIN POItems ON POs.POID = POItems.POID WHERE POs.Hidden = False AND POType = 'P' AND POItems.PartID = @PartID AND Qty - Received > 0", dt, False,
                                   New Dictionary(Of String, Object) From {{"@PartID", pid}}) Then
                    Items &= vbCrLf & POGrid.Cells(R, "Item").Value & " - order " & dt.Rows(0)("PORef")
                End If
                CleanupDT(dt)
            End If
        Next

        If Items = "" Then Return True

        Return YesNo("NOTE - The following items are already on order:" & vbCrLf & Items & vbCrLf & vbCrLf &
                     "Do you wish to continue anyway?", "Already on order?")

    End Function

End Class
