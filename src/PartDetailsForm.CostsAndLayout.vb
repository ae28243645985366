' Handles the cost, pricing, stock-value and layout side of the part details form. It copies
' settings and components from an existing rebuild part, shows stock figures and a derived unit
' cost, and rechecks the stored allocated quantity. It also converts prices between tax-inclusive
' and tax-exclusive, and shows or hides panels by part type. Rebuild component rows live in
' RebuildGrid: RebuildChange keeps each row's quantity, cost and price consistent, and
' purchase-order handlers add or remove rows keyed by the PO ID in column 6. ShiftForm clears
' FormReady while it rearranges controls, and CheckIncEx only prompts when FormReady is set.
Imports Automation.Glob.GlobModule

Partial Public Class PartDetailsForm
    Inherits MyBaseFormClass

    ''' <summary>
    ''' Exits with a message if the source part cannot be read or its RebuildJobID is not a valid
    ''' ID; otherwise it copies the part's settings onto this form, loads that rebuild job's
    ''' components and recalculates the totals.
    ''' </summary>
    Private Sub CopyRebuild(PartID As Object)

        Dim dt As DataTable = Nothing
        ' GetInteger forces the concatenated value to a number before it goes into the SQL text.
        If Not MySQLQuickQuery("Select * from Parts WHERE PartID = " & GetInteger(PartID), dt, False) Then
            MyMsgBox("Unable to find part.", "Automation", False, "")
            Exit Sub
        End If

        Dim RebuildID As Integer = CInt(dt.Rows(0)("RebuildJobID"))

        If Not ValidID(RebuildID) Then
            MyMsgBox("Part selected does not have a rebuild job attached.", "Automation", False, "")
            Exit Sub
        End If

        Dim DR As DataRow = dt.Rows(0)

        ' Part name and number are only filled when blank, so text the user already typed survives
        ' the copy; every other field below is overwritten.
        If (Part.Text = "") Then Part.Text = DR("Part")
        If (PartNumber.Text = "") Then PartNumber.Text = DR("PartNumber")
        CategoryID.Text = DR("CategoryID")
        ' Each ID field is followed by its display text looked up from that ID, so the pair must
        ' be set together to stay in step.
        FullCategory.Text = GetCategory(CategoryID.Text, False)
        AccountID.Text = DR("AccountID")
        FullAccount.Text = GetAccount(GetInteger(AccountID.Text), False)
        COGSAccountID.Text = DR("COGSAccountID")
        FullCOGSAccount.Text = GetAccount(GetInteger(COGSAccountID.Text), False)
        TaxCodeID.Text = DR("TaxCodeID")
        TaxCode.Text = GetTaxCode(TaxCodeID.Text, False)
        ' The second argument -1 to FormatCurrency means the number of decimal places comes from
        ' the regional settings.
        Price1.Text = FormatCurrency(DR("Price1"), -1)
        Price2.Text = FormatCurrency(DR("Price2"), -1)
        Price3.Text = FormatCurrency(DR("Price3"), -1)
        Price4.Text = FormatCurrency(DR("Price4"), -1)
        CleanupDT(dt)

        LoadRebuild(RebuildID)

        ' Runs after LoadRebuild so the totals include the copied components.
        CalcRebuild()

    End Sub

    ''' <summary>
    ''' CalcCost reads these Show fields, so this copy must happen first or the unit cost is worked
    ''' from stale figures.
    ''' </summary>
    Private Sub ShowValues()

        ShowQuantity.Text = Quantity.Text
        ShowTotalValue.Text = TotalValue.Text
        ShowAllocated.Text = Allocated.Text
        ShowOnOrder.Text = OnOrder.Text

    End Sub

    ''' <summary>
    ''' Unit cost is total value divided by quantity, e.g. a total of 150.00 over a quantity of 4
    ''' gives 37.50. A zero quantity shows 0 instead of the Infinity or NaN that Double division
    ''' would give.
    ''' </summary>
    Private Sub CalcCost()

        If GetDouble(ShowQuantity.Text) <> 0 Then
            ShowCost.Text = FormatCurrency(Convert.ToDouble(GetCurrency(ShowTotalValue.Text)) / GetDouble(ShowQuantity.Text), -1)
        Else
            ShowCost.Text = FormatCurrency(0, -1)
        End If

    End Sub

    ''' <summary>
    ''' Reads the stored Allocated value, runs CalcAllocAvail and RefreshData, reads it again, and
    ''' reports whether the recalculation changed it. A failed read leaves its value at 0, so a
    ''' failed first read followed by an updated value of 0 is reported as accurate.
    ''' </summary>
    Private Sub DoRecalcAlloc()

        Dim dt As DataTable = Nothing
        Dim PartID As Integer = GetInteger(Me.PartID.Text)
        Dim Alloc1, Alloc2 As Double

        ' A part with no valid ID has no stored allocation to check.
        If Not ValidID(PartID) Then Exit Sub

        If MySQLQuickQuery("Select Allocated FROM Parts WHERE PartID = " & PartID, dt, False) Then
            Alloc1 = GetDouble(dt.Rows(0)("Allocated"))
        Else
            MyMsgBox("Unable to obtain current allocated value.", "Automation", False, "")
        End If

        CalcAllocAvail()
        RefreshData()

        ' The same table variable is reused, and the second query replaces its contents.
        If MySQLQuickQuery("Select Allocated FROM Parts WHERE PartID = " & PartID, dt, False) Then
            Alloc2 = GetDouble(dt.Rows(0)("Allocated"))
        Else
            MyMsgBox("Unable to obtain updated allocated value.", "Automation", False, "")
        End If

        If Alloc1 = Alloc2 Then
            MyMsgBox("Allocated value is accurate, recalc not required.", "Automation", False, "")
            Exit Sub
        End If

        ' The Double is converted implicitly to text and mirrored into the display field.
        Allocated.Text = Alloc2
        ShowAllocated.Text = Allocated.Text
        MyMsgBox("Allocated value has been updated.", "Automation", False, "")

    End Sub

    ''' <summary>
    ''' Only a rebuild whose displayed quantity text is exactly "1" can be reopened.
    ''' </summary>
    Private Sub DoReopen()

        If ShowQuantity.Text <> "1" Then
            MyMsgBox("This rebuild item has been sold, and cannot be reopened.", "Automation", False, "")
            Exit Sub
        End If

        If Not YesNo("Are you sure you want to reopen this rebuild item?", "Reopen rebuild?") Then Exit Sub

        ' The user is asked to confirm before the permission check runs.
        If Not CheckAccess(3, -1, "Access denied." & vbCrLf & vbCrLf & "The current user does not have permission to use this function.") Then Exit Sub

        ' Opens the adjustments form with its arguments passed as name/value pairs in one array:
        ' the rebuild job ID and the adjustment type.
        DoForm(PickMode.PM_Adjustments, 0, {"JobID", GetInteger(RebuildJobID.Text), "AdjType", "Rebuild re-opening"}, FormID)

    End Sub

    ''' <summary>
    ''' Rate stays 0 when the form is not ready, the tax code is invalid or the lookup fails. In
    ''' those cases only the captions change and no conversion is offered.
    ''' </summary>
    Public Sub CheckIncEx()

        Dim Rate As Double
        Dim dt As DataTable = Nothing

        If FormReady AndAlso ValidID(TaxCodeID.Text) Then
            If MySQLQuickQuery("Select Rate FROM TaxCodes WHERE TaxCodeID = " & GetInteger(TaxCodeID.Text), dt, False) Then
                Rate = dt.Rows(0)("Rate")
            End If
            CleanupDT(dt)
        End If

        If TaxIncluded.Checked Then
            PriceFrame.Text = "Price (Inc. Tax)"
            CostLabel.Text = "Cost (Inc. Tax)"
            ' On confirmation, Cost and Price1 to Price4 each get tax added at the rate; direction
            ' 1 adds and -1 removes.
            If FormReady And Not Rate = 0 Then
                If YesNo("Add tax to values?", "Add tax?") Then
                    CalcTax(Me.Cost, Rate, 1)
                    CalcTax(Me.Price1, Rate, 1)
                    CalcTax(Me.Price2, Rate, 1)
                    CalcTax(Me.Price3, Rate, 1)
                    CalcTax(Me.Price4, Rate, 1)
                End If
            End If
        Else
            PriceFrame.Text = "Price (Ex. Tax)"
            CostLabel.Text = "Cost (Ex. Tax)"
            If FormReady And Not Rate = 0 Then
                If YesNo("Remove tax from values?", "Remove tax?") Then
                    CalcTax(Me.Cost, Rate, -1)
                    CalcTax(Me.Price1, Rate, -1)
                    CalcTax(Me.Price2, Rate, -1)
                    CalcTax(Me.Price3, Rate, -1)
                    CalcTax(Me.Price4, Rate, -1)
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Unrecognised part types leave all five flags False. FormReady is cleared for the duration
    ''' and restored only if it had been set, so checks such as the one in CheckIncEx stay quiet
    ''' while controls change.
    ''' </summary>
    Public Sub ShiftForm()

        Dim ShowPrices, ShowStock, ShowLocation, ShowSKUClass, ShowAlt As Boolean

        Dim FormReadyStore As Boolean = FormReady
        If FormReadyStore Then FormReady = False

        ' For example, a Buy-In shows prices, stock, location and SKU class but hides the
        ' alternates frame.
        Select Case PartType.Text
            Case "Catalog"
                ShowPrices = True
                ShowStock = False
                ShowLocation = True
                ShowSKUClass = True
                ShowAlt = False
            Case "Inventory"
                ShowPrices = True
                ShowStock = True
                ShowLocation = True
                ShowSKUClass = True
                ShowAlt = True
            Case "Buy-In"
                ShowPrices = True
                ShowStock = True
                ShowLocation = True
                ShowSKUClass = True
                ShowAlt = False
            Case "Rebuild"
                ShowPrices = True
                ShowStock = False
                ShowLocation = False
                ShowSKUClass = False
                ShowAlt = False
            Case "Other"
                ShowPrices = False
                ShowStock = False
                ShowLocation = False
                ShowSKUClass = False
                ShowAlt = False
        End Select

        If PartType.Text = "Other" Then
            ' The "Other" type uses the shorter height because its stock, location and price
            ' panels are hidden.
            If Me.Height <> 500 Then Me.Height = 500
        Else
            If Me.Height <> 740 Then Me.Height = 740
        End If

        RebBarcodeLabel.Visible = PartType.Text = "Rebuild"
        RebBarcode.Visible = PartType.Text = "Rebuild"

        If PartType.Text = "Inventory" Or PartType.Text = "Buy-In" Then
            ConvertBut.Visible = True
        Else
            ConvertBut.Visible = False
        End If

        CopyBut.Visible = PartType.Text = "Rebuild"

        ' Options hidden for a type are also unticked, so a value set under an earlier type does
        ' not stay ticked.
        If PartType.Text = "Buy-In" Then
            SubContract.Visible = True
        Else
            SubContract.Visible = False
            SubContract.Checked = False
        End If

        If PartType.Text = "Inventory" Then
            Consignment.Visible = True
        Else
            Consignment.Visible = False
            Consignment.Checked = False
        End If

        If PartType.Text = "Inventory" Or PartType.Text = "Catalog" Then
            QBP.Visible = True
        Else
            QBP.Visible = False
            QBP.Checked = False
        End If

        ' Rebuilds force tax-included off and lock it together with Cost. The two rebuild frames
        ' move onto the details tab, into the location and tax panel positions, with the second
        ' frame 60 below the first.
        If PartType.Text = "Rebuild" Then
            TaxIncluded.Checked = False
            MyLock(TaxIncluded, True)
            MyLock(Cost, True)
            RebuildFrame1.Parent = DetailsTab
            RebuildFrame2.Parent = DetailsTab
            RebuildFrame1.Left = LocationPanel.Left
            RebuildFrame1.Top = TaxPanel.Top
            RebuildFrame2.Left = RebuildFrame1.Left
            RebuildFrame2.Top = RebuildFrame1.Top + 60
            RebuildFrame1.Visible = True
            RebuildFrame2.Visible = True
            TaxPanel.Visible = False
            CheckRebuild()
        Else
            MyLock(TaxIncluded, False)
            MyLock(Cost, False)
            RebuildFrame1.Visible = False
            RebuildFrame2.Visible = False
            TaxPanel.Visible = True
        End If

        StockFrame.Visible = ShowStock
        PriceFrame.Visible = ShowPrices
        LocationPanel.Visible = ShowLocation
        SKUClassFrame.Visible = ShowSKUClass
        AltFrame.Visible = ShowAlt

        ' Shown frames are reparented to DetailsTab and given fixed positions each time, whatever
        ' their previous parent was.
        If ShowStock Then
            StockFrame.Parent = DetailsTab
            StockFrame.Location = New Point(75, 295)
        End If

        If ShowAlt Then
            AltFrame.Parent = DetailsTab
            AltFrame.Location = New Point(4, 466)
            AltFrame.BringToFront()
            AltFrame.Refresh()
        End If

        If ShowPrices Then
            ' The fourth price and its label appear only for one specific Organisation value.
            If Organisation = "Zalveno" Then
                Price4.Visible = True
                RRRPLabel.Visible = True
            Else
                Price4.Visible = False
                RRRPLabel.Visible = False
            End If
        End If

        If PartType.Text = "Buy-In" Then
            MaxStockLabel.Visible = False
            MaximumStock.Visible = False
            MinStockLabel.Visible = False
            MinimumStock.Visible = False
        Else
            MaxStockLabel.Visible = True
            MaximumStock.Visible = True
            MinStockLabel.Visible = True
            MinimumStock.Visible = True
        End If

        If PartType.Text = "Other" Then
            AccountLabel.Text = "Other Account"
            PartNumberLabel.Visible = False
            PartNumber.Visible = False
            ' The label swap is guarded by the current caption, so repeated calls do not keep
            ' moving the Part box.
            If PartLabel.Text = "Part" Then
                PartLabel.Text = "Description"
                Part.Left = 86
            End If
            ItemSalesBut.Visible = False
            CategoryLabel.Visible = False
            FullCategory.Visible = False
            ChangeCatBut.Visible = False
            CategoryID.Text = ""
            Text = "Item Form"
            COGSPanel.Visible = False
        Else
            AccountLabel.Text = "Income Account"
            PartNumberLabel.Visible = True
            PartNumber.Visible = True
            If PartLabel.Text = "Description" Then
                PartLabel.Text = "Part"
                Part.Left = 46
            End If
            ItemSalesBut.Visible = True
            CategoryLabel.Visible = True
            FullCategory.Visible = True
            ChangeCatBut.Visible = True
            Text = "Part Form"
            COGSPanel.Visible = True
        End If

        ' FormReady is restored only if it was set on entry.
        If FormReadyStore Then FormReady = True

    End Sub

    ''' <summary>
    ''' The markup button is enabled only when the category has a markup amount above zero. The
    ''' markup is calculated automatically only when Price1 is zero, so a price the user entered is
    ''' not overwritten.
    ''' </summary>
    Private Sub CheckMarkup()

        If MySQLCheckQuery("Select MarkupAmt FROM Categories WHERE CategoryID = " & GetInteger(CategoryID.Text) & " AND MarkupAmt > 0", False) Then
            CalcMarkupBut.Enabled = True
            If GetCurrency(Price1.Text) = 0 Then DoCalcMarkup()
        Else
            CalcMarkupBut.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Columns 3, 4 and 5 hold quantity, cost and price. Quantity or cost edits set price to the
    ''' rounded quantity × cost, e.g. quantity 2.5 at cost 4.00 gives 10.00. A price edit on a row
    ''' with no valid ID in column 1 derives the quantity: it becomes 1 when cost is 0, otherwise
    ''' the truncated price ÷ cost. On an existing row it derives cost instead, e.g. price 12.00
    ''' over quantity 3 gives 4.00, and a zero quantity leaves cost unchanged.
    ''' </summary>
    Public Sub RebuildChange(ByVal R As Integer, ByVal c As Integer, newval As Object)

        ' These locals shadow the form's Quantity and Cost controls within this method.
        Dim Quantity As Double = GetDouble(RebuildGrid.CellValues(R, 3))
        Dim Cost As Decimal = GetCurrency(RebuildGrid.CellValues(R, 4))
        Dim Price As Decimal = GetCurrency(RebuildGrid.CellValues(R, 5))

        Select Case c
            Case 3 'Quantity
                Quantity = DoubleTruncate(GetDouble(newval))
                Price = MyRound(Quantity * Cost)
            Case 4 'Cost
                Cost = GetCurrency(newval)
                Price = MyRound(Quantity * Cost)
            Case 5 'Price
                Price = MyRound(GetCurrency(newval))
                If Not ValidID(RebuildGrid.Cells(R, 1).Value) Then 'This is a new item so calc quantity
                    If Cost = 0 Then
                        Quantity = 1
                    Else
                        Quantity = DoubleTruncate(Price / Cost)
                    End If
                Else 'Calc cost
                    If Not Quantity = 0 Then Cost = MyRound(Price / Quantity)
                End If
        End Select

        ' All three cells are written back whichever one changed, then the totals are
        ' recalculated.
        RebuildGrid.Cells(R, 3).Value = Quantity
        RebuildGrid.Cells(R, 4).Value = Cost
        RebuildGrid.Cells(R, 5).Value = Price

        CalcRebuild()

    End Sub

    ''' <summary>
    ''' Called when a PO is deleted to remove linked buy-ins
    ''' </summary>
    ''' <param name="POID"></param>
    Public Sub PO_RemoveBuyins(ByVal POID As Integer)

        ' Walks backwards so that RemoveAt does not shift rows still to be visited; every row
        ' whose column 6 matches POID is removed.
        For R = RebuildGrid.Rows.Count - 1 To 0 Step -1

            If GetInteger(RebuildGrid.Cells(R, 6).Value) = POID Then
                RebuildGrid.Rows.RemoveAt(R)
            End If

        Next

    End Sub

    Public Sub PO_AddBuyIn(ByVal pid As Integer, ByVal POID As Integer, ByVal Q As Double, ByVal PartType As String)

        ' Does nothing if FindPid reports the part as already present, so the same part is not
        ' added twice.
        If FindPid(pid) Then Exit Sub

        ' Only buy-ins keep the PO link; other types get 0, so PO_RemoveBuyins does not remove
        ' them for a real PO ID.
        If PartType = "Buy-In" Then
            AddPartToRebuild(pid, Q, POID)
        Else
            AddPartToRebuild(pid, Q, 0)
        End If

    End Sub

    ''' <summary>
    ''' Acts on the selected adjustment row. Descriptions starting with "Stock" are refused, and the
    ''' row needs a valid ID and the user needs access before the adjustment is deleted.
    ''' </summary>
    Private Sub DoUndoAdj()

        If AdjGrid.CurRow Is Nothing Then Exit Sub

        ' Strings.Left returns the first five characters, or fewer if the text is shorter.
        If Strings.Left(AdjGrid.CurRow.Cells(2).Value, 5) = "Stock" Then
            MyMsgBox("Stocktakes cannot be undone.", "Automation", False, "")
            Exit Sub
        End If

        Dim AdjID = GetInteger(AdjGrid.CurRow.Cells(0).Value)

        If Not ValidID(AdjID) Then Exit Sub

        If Not CheckAccess(7, -1, "Access denied." & vbCrLf & vbCrLf & "The current user does not have permission to use this function.") Then Exit Sub

        DoDeleteInvAdjust(0, AdjID)

    End Sub

End Class
