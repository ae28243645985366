' Holds the part details form's recalculation routine and its button and grid handlers.
' DoBigPartsRecalc rebuilds a part's expected quantity and value from job items, supplier bills
' and credits, adjustments not tied to a job, and finished stocktakes. It compares that result
' with the stored Parts row and rewrites the row only when the value is off by more than five
' percent. The remaining handlers pass the form's ID fields to picklists, document forms and
' report routines. Many of them use a Static Busy flag so that a second click cannot start the
' same action while the first is still running.
#Region "Part Details"

Imports System.DateTime
Imports System.Math
Imports TenTec.Windows.iGridLib
Imports Stimulsoft.Report
Imports Automation.Glob

Partial Public Class PartDetailsForm
    Inherits MyBaseFormClass

    ''' <summary>
    ''' Rejects invalid IDs and Catalog or Other parts, then sums four sources of movement for the
    ''' part and compares the result with the stored row. One DataTable is refilled by each query in
    ''' turn and released once after the last query.
    ''' </summary>
    Public Sub DoBigPartsRecalc()

        Dim PartsTable As DataTable = Nothing

        Dim PartID As Integer = GetInteger(Me.PartID.Text)
        If Not ValidID(PartID) Then Exit Sub

        If Me.PartType.Text = "Catalog" Or Me.PartType.Text = "Other" Then
            MyMsgBox("Invalid part type for recalc.", "Automation", False, "")
            Exit Sub
        End If

        WaitOn()

        Dim PartTV As Decimal = 0
        Dim PartQty As Double = 0
        Dim AJI_Val As Decimal = 0
        Dim AJI_Qty As Double = 0
        Dim AMI_Val As Decimal = 0
        Dim AMI_Qty As Double = 0
        Dim SIO_Val As Decimal = 0
        Dim SIO_Qty As Double = 0
        Dim STT_Val As Decimal = 0
        Dim STT_Qty As Double = 0
        Dim PT_Val As Decimal
        Dim PT_Qty As Double

        Dim BSP As StatusForm = CreateStatus("Recalculating...")

        ' Assumes the part row exists, since row 0 is read without a count check. A failed query
        ' undoes the wait cursor and the status form before leaving.
        If Not MySQLQuickQuery("Select * from Parts WHERE PartID = " & PartID, PartsTable, False) Then
            WaitOff()
            NoStatus(BSP)
            Exit Sub
        End If

        PartTV = PartsTable.Rows(0).Item("TotalValue")
        PartQty = PartsTable.Rows(0).Item("Quantity")


        'get invoice adds & changes
        If MySQLQuickQuery("Select Sum(TV) AS `STV`,Sum(Qty) AS `SQty`,JobType FROM (Jobs INNER JOIN JobItems ON Jobs.JobID = JobItems.JobID) INNER JOIN Transactions ON JobItems.TransID4 = Transactions.TransactionID WHERE JobItems.PartID = " & PartID & " AND TransAccID = " & Acc_IA & " GROUP BY JobType", PartsTable, False) Then
            ' Grouped by JobType, so each job type gives one row. Credit jobs count against the
            ' total and every other type counts toward it. Quantities are rounded once after the
            ' loop.
            For Each PartRow As DataRow In PartsTable.Rows
                If PartRow.Item("JobType") = "Credit" Then
                    AJI_Val -= PartRow.Item("STV")
                    AJI_Qty -= PartRow.Item("SQty")
                Else
                    AJI_Val += PartRow.Item("STV")
                    AJI_Qty += PartRow.Item("SQty")
                End If
            Next
        End If

        AJI_Qty = MyQRound(AJI_Qty)

        'get supplier invoices & credits
        If MySQLQuickQuery("Select Sum(TV) AS `STV`,Sum(Qty) AS `SQty`,POType FROM (POs INNER JOIN POItems ON POs.POID = POItems.POID) INNER JOIN Transactions ON POItems.TransID1 = Transactions.TransactionID WHERE POType <> 'P' AND POItems.PartID = " & PartID & " AND TransAccID = " & Acc_IA & " GROUP BY POType", PartsTable, False) Then
            ' Purchase orders of type P are filtered out in the query. Type C rows subtract and
            ' the other remaining types add, the same pattern as the job loop above.
            For Each PartRow As DataRow In PartsTable.Rows
                If PartRow.Item("POType") = "C" Then
                    AMI_Val -= PartRow.Item("STV")
                    AMI_Qty -= PartRow.Item("SQty")
                Else
                    AMI_Val += PartRow.Item("STV")
                    AMI_Qty += PartRow.Item("SQty")
                End If
            Next
        End If

        AMI_Qty = MyQRound(AMI_Qty)

        'get adjustments not to jobcards
        If MySQLQuickQuery("Select Sum(Value) AS `Amt`,Sum(Qty) AS `SQty` FROM Adjustments WHERE JobID = 0 AND PartID <> 0 AND PartID = " & PartID, PartsTable, False) Then
            ' SUM over no matching rows returns NULL, so each DBNull check keeps the zero default
            ' instead of failing on assignment.
            If Not IsDBNull(PartsTable.Rows(0).Item("Amt")) Then SIO_Val = PartsTable.Rows(0).Item("Amt")
            If Not IsDBNull(PartsTable.Rows(0).Item("SQty")) Then SIO_Qty = PartsTable.Rows(0).Item("SQty")
        End If

        SIO_Qty = MyQRound(SIO_Qty)

        'get stocktakes
        If MySQLQuickQuery("Select Sum(VDiff) as `Amt`, Sum(QDiff) As `Qty` FROM StockTakes INNER JOIN STInventory ON StockTakes.StockTakeID = STInventory.StockTakeID WHERE EndDate <> 0 AND (QDiff <> 0 OR VDiff <> 0) AND PartID <> 0 AND PartID = " & PartID, PartsTable, False) Then
            If Not IsDBNull(PartsTable.Rows(0).Item("Amt")) Then STT_Val = PartsTable.Rows(0).Item("Amt")
            If Not IsDBNull(PartsTable.Rows(0).Item("Qty")) Then STT_Qty = PartsTable.Rows(0).Item("Qty")
        End If

        CleanupDT(PartsTable)

        STT_Qty = MyQRound(STT_Qty)

        ' The expected holding is everything received or adjusted minus what went out on jobs. For
        ' example, AMI 10 units, AJI 4 units and no adjustments or stocktakes gives PT_Qty 6.
        PT_Val = -AJI_Val + AMI_Val + SIO_Val + STT_Val

        PT_Qty = -AJI_Qty + AMI_Qty + SIO_Qty + STT_Qty

        PT_Qty = MyQRound(PT_Qty)

        Dim NewUPC As Decimal
        Dim NewTVTest As Decimal

        Dim NewTVC As Decimal

        Dim NewQtyTest As Double

        'main test for value and Qty
        If Not (PT_Val = PartTV And PT_Qty = PartQty) AndAlso Not (PartQty = PT_Qty And PartQty = 0) Then

            'test for rough change in value
            If PartTV = 0 OrElse Abs(PartTV - PT_Val) * 100 / Abs(PartTV) > 5 Then

                'now we know we need to do the bigger recalc
                NewTVC = AMI_Val + SIO_Val + STT_Val

                NewQtyTest = AMI_Qty + SIO_Qty + STT_Qty

                ' With zero inbound quantity no unit cost can be derived, so neither ApplyMod nor
                ' the Parts update runs.
                If NewQtyTest <> 0 Then

                    ' For example, AMI_Val 200 over AMI_Qty 10 gives NewUPC 20. With PT_Qty 6 the
                    ' new total value is 120.
                    NewUPC = NewTVC / NewQtyTest

                    NewTVTest = NewUPC * PT_Qty

                    NewTVTest = MyRound(NewTVTest)

                    ' A second 5% check against the cost-based total. Stored 118 against a new 120
                    ' is about 1.7% off, so nothing is written.
                    If PartTV <> 0 AndAlso Abs(PartTV - NewTVTest) * 100 / Abs(PartTV) <= 5 Then
                        NoStatus(BSP)
                        WaitOff()
                        MyMsgBox("Part values are accurate, recalc not required.", "Automation", False, "")
                        Exit Sub
                    End If

                    WaitOn()
                    ' ApplyMod receives the job-side quantity valued at the new unit cost. It runs
                    ' before the Parts row is overwritten with the rebuilt quantity and value.
                    ApplyMod(PartID, NewUPC * AJI_Qty, AJI_Qty, 0, 0, True, "n/a", 0)
                    WaitOff()
                    MySQLExecute("UPDATE Parts SET Quantity = " & PT_Qty & ", TotalValue = " & NewTVTest & " WHERE PartID = " & PartID, False, "", False)
                End If

                NoStatus(BSP)
                WaitOff()
                MyMsgBox("Part recalc complete.", "Automation", False, "")
                ' The Adjustment event fires only on this path, after the part may have been
                ' rewritten.
                MyEvent("Adjustment", PartID)
                Exit Sub
            End If
        End If

        NoStatus(BSP)
        WaitOff()
        MyMsgBox("Part values are accurate, recalc not required.", "Automation", False, "")

    End Sub
    Public Sub NotReady()
        FormReady = False
    End Sub

    Private Sub AllocGrid_Click(sender As Object, e As EventArgs) Handles AllocGrid.Click

    End Sub

    Private Sub AllocGrid_CellDoubleClick(sender As Object, e As iGCellDoubleClickEventArgs) Handles AllocGrid.CellDoubleClick
        ' A Static local keeps its value between calls for this form instance. That blocks a
        ' second job card from opening while DoJobCard is still running.
        Static JCBusy As Boolean
        Dim JID As Integer
        If Not AllocGrid.CurRow Is Nothing Then
            ' Column 0 of the allocation grid holds the job ID.
            JID = GetInteger(AllocGrid.CurRow.Cells(0).Value)
            If ValidID(JID) Then
                If Not JCBusy Then
                    JCBusy = True
                    DoJobCard(JID, "", 0, 0, False)
                    JCBusy = False
                End If
            End If
        End If
    End Sub

    Private Sub AdjGrid_CellDoubleClick(sender As Object, e As iGCellDoubleClickEventArgs) Handles AdjGrid.CellDoubleClick
        DoUndoAdj()
    End Sub

    Private Sub AltPart_TextChanged(sender As Object, e As EventArgs) Handles AltPart.TextChanged

    End Sub

    Private Sub AltPart_KeyDown(sender As Object, e As KeyEventArgs) Handles AltPart.KeyDown
        ' Delete clears all six alternate part ID fields together with the displayed alternate
        ' part name.
        If e.KeyCode = Keys.Delete Then
            AltPartID.Text = ""
            AltPartID2.Text = ""
            AltPartID3.Text = ""
            AltPartID4.Text = ""
            AltPartID5.Text = ""
            AltPartID6.Text = ""
            AltPart.Text = ""
        End If
    End Sub

    ''' <summary>
    ''' Sets Price1 from the category's markup rules. MarkupTW picks the base: 1 uses Cost and 2
    ''' uses Price4. Any other value leaves the base at zero.
    ''' </summary>
    Private Sub DoCalcMarkup()
        Dim PartsTable As DataTable = Nothing
        Dim Cost As Decimal
        Dim CatID As Integer = GetInteger(Me.CategoryID.Text)
        Dim MCheck As Object

        If ValidID(CatID) = False Then Exit Sub

        If MySQLQuickQuery("Select * from Categories WHERE CategoryID = " & CatID, PartsTable, False) Then
            MCheck = PartsTable.Rows(0).Item("MarkupTW")
            If MCheck = 1 Then
                Cost = GetCurrency(Me.Cost.Text)
            ElseIf MCheck = 2 Then
                Cost = GetCurrency(Me.Price4.Text)
            End If
            ' MarkupDP 1 means a percentage markup: base 50 with amount 20 and LM 1 gives 50 + 1 ×
            ' 10 = 60. Any other value adds a flat amount: 50 + 1 × 5 = 55. FormatCurrency with -1
            ' digits uses the regional default number of decimal places.
            If PartsTable.Rows(0).Item("MarkupDP") = 1 Then
                Me.Price1.Text = FormatCurrency(Cost + PartsTable.Rows(0).Item("MarkupLM") * (Cost * (PartsTable.Rows(0).Item("MarkupAmt") / 100)), -1,)
            Else
                Me.Price1.Text = FormatCurrency(Cost + PartsTable.Rows(0).Item("MarkupLM") * PartsTable.Rows(0).Item("MarkupAmt"), -1,)
            End If
        End If

        CleanupDT(PartsTable)

    End Sub

    Private Sub CalcMarkupBut_Click(sender As Object, e As EventArgs) Handles CalcMarkupBut.Click
        DoCalcMarkup()
    End Sub

    Private Sub CalcPricesBut_Click(sender As Object, e As EventArgs) Handles CalcPricesBut.Click
        ' If a price calculator is already open for this part, it is brought to the front instead
        ' of opening a second one.
        For Each PMF As PriceCalcForm In Application.OpenForms.OfType(Of PriceCalcForm)().ToList
            If PMF.PartID = GetInteger(Me.PartID.Text) Then PMF.Activate() : Exit Sub
        Next
        ' FormReady stays False while the new form is filled from this form's fields. It is set to
        ' True only just before the form is shown.
        Dim PCF As New PriceCalcForm With {.DependencyID = Me.FormID, .FormReady = False}
        PCF.DoClear()
        PCF.PartID = GetInteger(Me.PartID.Text)
        PCF.TaxCodeID = GetInteger(Me.TaxCodeID.Text)
        PCF.TaxRate = GetTaxRate(PCF.TaxCodeID)
        PCF.Part.Text = Me.Part.Text
        PCF.Cost.Text = Me.Cost.Text
        PCF.Price1.Text = Me.Price1.Text
        PCF.Price2.Text = Me.Price2.Text
        PCF.Price3.Text = Me.Price3.Text
        PCF.Price4.Text = Me.Price4.Text
        PCF.DoCalc(PCF.Cost)
        PCF.TaxIncluded.Checked = Me.TaxIncluded.Checked
        PCF.FormReady = True
        MyShowForm(PCF)
    End Sub

    Private Sub ChooseAltPartBut_Click(sender As Object, e As EventArgs) Handles ChooseAltPartBut.Click
        Dim PartsArray As New List(Of Integer)
        Dim AltArray As Integer

        ' PartMode is set before the picklist opens. The same picklist mode is used here for
        ' alternates and below for rebuild and copy.
        PartMode = "Alt"
        For Z = 1 To 6
            AltArray = 0
            Select Case Z
                Case 1
                    AltArray = GetInteger(Me.AltPartID.Text)
                Case 2
                    AltArray = GetInteger(Me.AltPartID2.Text)
                Case 3
                    AltArray = GetInteger(Me.AltPartID3.Text)
                Case 4
                    AltArray = GetInteger(Me.AltPartID4.Text)
                Case 5
                    AltArray = GetInteger(Me.AltPartID5.Text)
                Case 6
                    AltArray = GetInteger(Me.AltPartID6.Text)
            End Select
            ' Blank or zero IDs are skipped, so only alternates that are actually set are passed
            ' to the picklist.
            If AltArray <> 0 Then PartsArray.Add(AltArray)
        Next

        ' The first alternate is passed as the current selection, and the list of all set
        ' alternates goes as the last argument.
        DoPicklist(PicklistModule.PickMode.PM_Parts, True, "", Me.FormID, GetInteger(Me.AltPartID.Text), "", 2, False, False, True, PartsArray)

    End Sub

    Private Sub ChangeCatBut_Click(sender As Object, e As EventArgs) Handles ChangeCatBut.Click
        ' The filter limits the list to categories whose AppliesTo is Parts.
        DoPicklist(PicklistModule.PickMode.PM_Categories, False, "AppliesTo = 'Parts'", Me.FormID, GetInteger(Me.CategoryID.Text), "", 0, True, False, False, Nothing)
    End Sub

    Private Sub ChoosePrefSupplierBut_Click(sender As Object, e As EventArgs) Handles ChoosePrefSupplierBut.Click
        DoPicklist(PicklistModule.PickMode.PM_Suppliers, False, "", Me.FormID, GetInteger(PrefSupplierID.Text), "", 0, True, False, False, Nothing)
    End Sub

    Private Sub AddPartBut_Click(sender As Object, e As EventArgs) Handles AddPartBut.Click

        PartMode = "Rebuild"
        DoPicklist(PicklistModule.PickMode.PM_Parts, True, "", Me.FormID, 0, "", 3, False, False, True, Nothing)

    End Sub

    Private Sub CloseBut_Click(sender As Object, e As EventArgs) Handles CloseBut.Click
        Static Busy As Boolean
        If Busy = False Then
            Busy = True
            CloseRebuild()
            Busy = False
        End If
    End Sub

    Private Sub ConvertBut_Click(sender As Object, e As EventArgs) Handles ConvertBut.Click
        ' Only Inventory and Buy-In swap with each other. Any other type is left as it is and
        ' ShiftForm is not called.
        Select Case Me.PartType.Text
            Case "Inventory"
                Me.PartType.Text = "Buy-In"
                ShiftForm()
            Case "Buy-In"
                Me.PartType.Text = "Inventory"
                ShiftForm()
        End Select
    End Sub

    Private Sub CopyBut_Click(sender As Object, e As EventArgs) Handles CopyBut.Click
        PartMode = "Rebuild"
        ' The current part is left out of the list so it cannot be copied onto itself.
        DoPicklist(PicklistModule.PickMode.PM_Parts, False, "PartID <> " & GetInteger(Me.PartID.Text), Me.FormID, 0, "", 8, False, False, True, Nothing)
    End Sub

    Private Sub Cost_TextChanged(sender As Object, e As EventArgs) Handles Cost.TextChanged
    End Sub

    Private Sub Cost_LostFocus(sender As Object, e As EventArgs) Handles Cost.LostFocus
        MakeLikeMoney(Cost)
    End Sub

    Private Sub ItemSalesBut_Click(sender As Object, e As EventArgs) Handles ItemSalesBut.Click
        If ValidID(PartID.Text) Then DoItemSalesReport("Part", PartID.Text)
    End Sub

    Private Sub LabourBut_Click(sender As Object, e As EventArgs) Handles LabourBut.Click

        ' OrElse means FinalisePart runs only when there is no valid rebuild job yet. If
        ' finalising fails, labour allocation is not opened.
        If ValidID(Me.RebuildJobID.Text) OrElse FinalisePart() Then
            DoLabourAllocation(GetInteger(Me.RebuildJobID.Text), 0)
        End If

    End Sub

    Private Sub OrderGrid_Click(sender As Object, e As EventArgs) Handles OrderGrid.Click

    End Sub

    Private Sub OrderGrid_CellDoubleClick(sender As Object, e As iGCellDoubleClickEventArgs) Handles OrderGrid.CellDoubleClick
        Static POBusy As Boolean
        Dim ID As Integer
        If Not OrderGrid.CurRow Is Nothing Then
            ' Column 0 holds the purchase order ID. The Static flag blocks reentry, as in the
            ' allocation grid handler.
            ID = GetInteger(OrderGrid.CurRow.Cells(0).Value)
            If ValidID(ID) Then
                If Not POBusy Then
                    POBusy = True
                    DoPurchaseOrder(ID, 0, 0, False, 0)
                    POBusy = False
                End If
            End If
        End If
    End Sub

    Private Sub PurchaseGrid_Click(sender As Object, e As EventArgs) Handles PurchaseGrid.Click

    End Sub

    Private Sub PurchaseGrid_CellDoubleClick(sender As Object, e As iGCellDoubleClickEventArgs) Handles PurchaseGrid.CellDoubleClick

        Static TBusy As Boolean
        Dim TID As Integer

        If Not PurchaseGrid.CurRow Is Nothing Then
            TID = GetInteger(PurchaseGrid.CurRow.Cells(0).Value)
            If ValidID(TID) Then
                If Not TBusy Then
                    TBusy = True
                    ' Column 6 marks the transaction kind: C opens it as a supplier credit and
                    ' anything else opens it as a bill.
                    If PurchaseGrid.CurRow.Cells(6).Value = "C" Then
                        DoCredit(TID, 0, 0, 0, 0, False)
                    Else
                        DoBill(TID, 0, 0, 0, False)
                    End If
                    TBusy = False
                End If
            End If
        End If

    End Sub

    Private Sub LastSalesGrid_Click(sender As Object, e As EventArgs) Handles LastSalesGrid.Click

    End Sub

    Private Sub LastSalesGrid_CellDoubleClick(sender As Object, e As iGCellDoubleClickEventArgs) Handles LastSalesGrid.CellDoubleClick
        Static JCBusy As Boolean
        Dim ID As Integer
        If Not LastSalesGrid.CurRow Is Nothing Then
            ID = GetInteger(LastSalesGrid.CurRow.Cells(0).Value)
            If ValidID(ID) Then
                If Not JCBusy Then
                    JCBusy = True
                    DoJobCard(ID, "", 0, 0, False)
                    JCBusy = False
                End If
            End If
        End If
    End Sub

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        Static Busy As Boolean
        If Busy = False Then
            Busy = True
            DoOKButClick()
            Busy = False
        End If
    End Sub

    ''' <summary>
    ''' The part must finalise successfully before its current values are saved as the new originals
    ''' and the form is finished. The saved values are taken after finalising, not before.
    ''' </summary>
    Private Sub DoOKButClick()

        If FinalisePart() = False Then Exit Sub
        SaveOriginalValues()
        FinishForm(Me, "", 0)

    End Sub

    Private Sub PartNumber_LostFocus(sender As Object, e As EventArgs) Handles PartNumber.LostFocus
        ' Part numbers are kept trimmed and upper case whenever the field loses focus.
        PartNumber.Text = Trim(UCase(PartNumber.Text))
    End Sub

    Private Sub PartType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles PartType.SelectedIndexChanged
        ' The FormReady check stops layout changes from running while the form is still being
        ' filled.
        If Me.FormReady Then
            ShiftForm()
        End If
    End Sub

    Private Sub Price1_TextChanged(sender As Object, e As EventArgs) Handles Price1.TextChanged
    End Sub

    Private Sub Price1_LostFocus(sender As Object, e As EventArgs) Handles Price1.LostFocus
        MakeLikeMoney(Price1)
    End Sub

    Private Sub Price2_LostFocus(sender As Object, e As EventArgs) Handles Price2.LostFocus
        MakeLikeMoney(Price2)
    End Sub

    Private Sub Price3_LostFocus(sender As Object, e As EventArgs) Handles Price3.LostFocus
        MakeLikeMoney(Price3)
    End Sub

    Private Sub Price4_LostFocus(sender As Object, e As EventArgs) Handles Price4.LostFocus
        MakeLikeMoney(Price4)
    End Sub

    Private Sub RecalcBut_Click(sender As Object, e As EventArgs) Handles RecalcBut.Click
        Static Busy As Boolean
        If Busy = False Then
            Busy = True
            ' Both recalc buttons run the same routine, and each has its own reentry flag.
            DoBigPartsRecalc()
            Busy = False
        End If
    End Sub

    Private Sub RebRecBut_Click(sender As Object, e As EventArgs) Handles RebRecBut.Click
        Static Busy As Boolean
        If Busy = False Then
            Busy = True
            DoBigPartsRecalc()
            Busy = False
        End If
    End Sub

    Private Sub RecalcAllocBut_Click(sender As Object, e As EventArgs) Handles RecalcAllocBut.Click

        Static Busy As Boolean
        If Busy = True Then Exit Sub
        Busy = True

        Busy = False

    End Sub

    Private Sub RemoveBut_Click(sender As Object, e As EventArgs) Handles RemoveBut.Click
        If Not RebuildGrid.CurRow Is Nothing Then
            ' The rebuild totals are recalculated right after the row is removed, so they match
            ' the remaining rows.
            RebuildGrid.Rows.RemoveAt(RebuildGrid.CurRow.Index)
            CalcRebuild()
        End If
    End Sub

    Private Sub SelectAccountBut_Click(sender As Object, e As EventArgs) Handles SelectAccountBut.Click
        Dim Options As String
        ' Other parts may pick asset, liability, equity and expense accounts. All other part types
        ' are limited to income accounts.
        If Me.PartType.Text = "Other" Then
            Options = "(AccountType = 'Other Current Asset' OR AccountType = 'Fixed Asset' OR AccountType = 'Other Current Liability' OR AccountType = 'Equity' OR AccountType = 'Cost Of Goods Sold' OR AccountType = 'Expense' OR AccountType = 'Other Expense' OR AccountType = 'Long Term Liability')"
        Else
            Options = "(AccountType = 'Income' OR AccountType = 'Other Income')"
        End If
        ' mode is cleared here and set to COGS in the COGS account handler. It is the only
        ' difference between the two account picks in this file.
        Me.mode = ""
        DoPicklist(PicklistModule.PickMode.PM_Accounts, False, Options, Me.FormID, GetInteger(Me.AccountID.Text), "", 0, False, False, False, Nothing)
    End Sub

    Private Sub SelectLocationBut_Click(sender As Object, e As EventArgs) Handles SelectLocationBut.Click
        DoPicklist(PicklistModule.PickMode.PM_Locations, False, "", Me.FormID, GetInteger(Me.LocationID.Text), "", 0, False, False, False, Nothing)
    End Sub

    Private Sub PartTab_SelectedIndexChanged(sender As Object, e As EventArgs) Handles PartTab.SelectedIndexChanged

        'reparent the date panel
        If Me.PartTab.SelectedIndex > 0 And Me.PartTab.SelectedIndex < 6 Then
            Me.DatePanel.Parent = Me.PartTab.SelectedTab
            Me.DatePanel.BringToFront()
            Me.DatePanel.Visible = True
        Else
            Me.DatePanel.Visible = False
        End If

        Me.RefreshData()

    End Sub
    Private Sub TaxIncluded_CheckedChanged(sender As Object, e As EventArgs) Handles TaxIncluded.CheckedChanged
        CheckIncEx()
    End Sub

    Private Sub AdjustBut_Click(sender As Object, e As EventArgs) Handles AdjustBut.Click
        ' The part is finalised before the permission check for function 7. Only if both pass is
        ' the inventory adjustment opened for this form and part.
        If Not FinalisePart() Then Exit Sub
        If CheckAccess(7, -1, "Access denied." & vbCrLf & vbCrLf & "The current user does not have permission to use this function.") = False Then Exit Sub 'check to see if user has permission for this function
        DoInvAdjustment(Me.FormID, GetInteger(Me.PartID.Text))
    End Sub

    Private Sub BuyInBut_Click(sender As Object, e As EventArgs) Handles BuyInBut.Click
        ' PartMode is set before finalising. The bill is created against the rebuild job using
        ' LabourServiceID.
        PartMode = "Rebuild"
        If FinalisePart() = False Then Exit Sub
        DoBill(0, GetInteger(RebuildJobID.Text), LabourServiceID, 0, False)
    End Sub

    Private Sub ReopenBut_Click(sender As Object, e As EventArgs) Handles ReopenBut.Click
        Static Busy As Boolean
        If Busy = False Then
            Busy = True
            DoReopen()
            Busy = False
        End If
    End Sub

    Private Sub SelectCOGSAccountBut_Click(sender As Object, e As EventArgs) Handles SelectCOGSAccountBut.Click
        Me.mode = "COGS"
        DoPicklist(PicklistModule.PickMode.PM_Accounts, False, "(AccountType = 'Cost Of Goods Sold')", Me.FormID, GetInteger(Me.COGSAccountID.Text), "", 0, False, False, False, Nothing)
    End Sub

    Private Sub ChangeTaxBut_Click(sender As Object, e As EventArgs) Handles ChangeTaxBut.Click
        DoPicklist(PicklistModule.PickMode.PM_TaxCodes, False, "", Me.FormID, GetInteger(Me.TaxCodeID.Text), "", 0, False, False, False, Nothing)
    End Sub

    Private Sub ThisBut_Click(sender As Object, e As EventArgs) Handles ThisBut.Click
        Static Busy As Boolean
        If Busy Then Exit Sub
        Busy = True
        DoRecalcAlloc()
        Busy = False
    End Sub

    Private Sub RebuildGrid_Click(sender As Object, e As EventArgs) Handles RebuildGrid.Click

    End Sub

    Private Sub RebuildGrid_BeforeCommitEdit(sender As Object, e As iGBeforeCommitEditEventArgs) Handles RebuildGrid.BeforeCommitEdit
        ' Non-numeric input is cancelled here, so AfterCommitEdit and RebuildChange only see
        ' numeric values.
        If Not IsNumeric(e.NewValue) Then e.Result = iGEditResult.Cancel
    End Sub

    Private Sub RebuildGrid_AfterCommitEdit(sender As Object, e As iGAfterCommitEditEventArgs) Handles RebuildGrid.AfterCommitEdit
        ' The change is flagged before RebuildChange gets the edited cell's row, column and new
        ' value.
        HaveGridChanges = True
        RebuildChange(e.RowIndex, e.ColIndex, e.NewValue)
    End Sub

End Class

#End Region
