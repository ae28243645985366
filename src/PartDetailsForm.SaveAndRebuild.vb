' Maintains a part record on a details form, with most of the logic serving rebuild parts: a
' rebuild's consumed parts and labour live in RebuildGrid, are stored as JobItems rows under a
' Jobs record, and are summed into Cost. FinalisePart validates the form, resolves part-number
' clashes and, for rebuild parts, calls SaveRebuild before UpdateForm writes the part. Whether the
' rebuild job is closed is signalled only by RebuildClosed.Text being non-empty, and ShowRebuild,
' RebuildGridEditable, LoadRebuild, SaveRebuild and CalcRebuild all branch on it. Every grid
' method shares one column layout: 0 service id, 1 part id, 2 item text, 3 quantity, 4 unit cost,
' 5 total, 6 POID.
Imports TenTec.Windows.iGridLib
Imports Automation.Glob
Partial Public Class PartDetailsForm
    Inherits MyBaseFormClass

    ''' <summary>
    ''' Puts back into stock the quantity and value each part row of the job consumed, then takes
    ''' one unit of this rebuild part out at its cost, all inside one transaction. The form and the
    ''' job's ClosedDate are reset only after the commit succeeds. Returns False on a missing job
    ''' id, a failed load or any failed step.
    ''' </summary>
    Public Function ReopenRebuild() As Boolean
        Dim JI As DataTable = Nothing
        Dim RJID As Integer = GetInteger(RebuildJobID.Text)
        If Not ValidID(RJID) Then
            MyMsgBox("No rebuild job id.", "Automation", False, "")
            Return False
        End If
        ' PartID > 0 skips labour rows, which SaveRebuild stores with PartID 0, so only real parts
        ' are adjusted.
        If Not MySQLQuickQuery("Select * from JobItems WHERE PartID > 0 AND JobID = " & RJID, JI, False) Then
            MyMsgBox("Unable to load job items.", "Automation", False, "")
            Return False
        End If
        If Not MyBeginTransaction("ReopenRebuild", False) Then Return False
        ' From here both runtime errors and failed adjustments reach the rollback.
        On Error GoTo error_handler
        For n As Integer = 0 To JI.Rows.Count - 1
            With JI.Rows(n)
                ' The recorded Qty and TV are added back as positive amounts, e.g. a row of Qty 2
                ' and TV 30 returns 2 units worth 30.
                If Not TransactionInvAdjust(.Item("PartID"), .Item("Qty"), .Item("TV"), CurrentUsername, "Rebuild " & RJID & " (reopen)") Then GoTo error_handler
            End With
        Next
        CleanupDT(JI)

        ' Both amounts are negated, e.g. Cost 150 removes 1 unit and 150 of value.
        If Not TransactionInvAdjust(PartID.Text, -1, -GetCurrency(Cost.Text), CurrentUsername, "Rebuild " & RJID & " (reopen)") Then GoTo error_handler 'Takes 1 part out of rebuild inv

        If Not MyCommit("ReopenRebuild") Then GoTo error_handler
        ' Error trapping is switched off so that a failure in the form updates below cannot jump
        ' to the rollback after the commit.
        On Error GoTo 0
        RebuildClosed.Text = ""
        ShowQuantity.Text = "0"
        ' ClosedDate 0 marks the job open; this update runs after the commit and its result is not
        ' checked.
        MySQLExecute("UPDATE Jobs SET ClosedDate = 0 WHERE JobID = " & RJID, False, "", False)
        ' With RebuildClosed now empty, the Close button returns and editing is re-enabled.
        ShowRebuild()
        CalcAllocAvail()
        Return True
error_handler:
        MyRollback("ReopenRebuild")
        Return False

    End Function

    ''' <summary>
    ''' Splits a rebuild part number of the form BASE-N into base and numeric suffix; for any other
    ''' part type, or when no valid suffix is found, PartNo is the whole of PN and RebNo is empty.
    ''' E.g. "ABC-12": the last hyphen is at 4, the suffix is "12", so PartNo is "ABC" and RebNo is
    ''' "12".
    ''' </summary>
    Public Sub GetPartRebNo(pt As String, PN As String, ByRef PartNo As String, ByRef RebNo As String)
        PartNo = PN
        RebNo = ""
        If pt <> "Rebuild" Then Exit Sub
        Dim p As Integer = InStrRev(PN, "-")
        If p = 0 Then Exit Sub
        ' Len(PN) - p is the suffix length, so suffixes longer than four characters are rejected:
        ' "ABC-12345" has p 4 < 9 - 4 and stays whole.
        If p < Len(PN) - 4 Then Exit Sub
        Dim X As String = Strings.Right(PN, Len(PN) - p)
        ' A trailing hyphen leaves an empty suffix, which fails this test as well.
        If Not IsNumeric(X) Then Exit Sub
        PartNo = Strings.Left(PartNo, p - 1)
        RebNo = X
    End Sub

    ''' <summary>
    ''' Runs the checks in order; each failure shows a message, focuses the control and returns
    ''' False. It also returns False when the user picks an existing duplicate part and this form
    ''' closes unsaved. True only when UpdateForm succeeds.
    ''' </summary>
    Private Function FinalisePart() As Boolean
        Dim mtemp As DataTable = Nothing
        Dim pid As Integer = GetInteger(PartID.Text)
        ' A new part uses 0, so the duplicate query below compares the number against every stored
        ' part.
        If Not ValidID(pid) Then pid = 0

        If Part.Text = "" Then
            MyMsgBox("Please enter a description for this item.", "Automation", False, "")
            MyControlFocus(Part)
            Return False
        End If

        If Not ValidID(TaxCodeID.Text) Then
            MyMsgBox("This item must have a tax code.", "Automation", False, "")
            MyControlFocus(TaxCode)
            Return False
        End If

        ' Only inventory parts keep an alternative part link.
        If PartType.Text <> "Inventory" Then AltPartID.Text = ""

        If PartType.Text = "Other" Then
            PartNumber.Text = "" 'Don't displayed a stored part number for a pseudo item
        Else
            If PartNumber.Text = "" Then
                MyMsgBox("Please enter a part number for this item.", "Automation", False, "")
                MyControlFocus(PartNumber)
                Return False
            End If
            Dim dPart As String
            Dim dPartType As String
            Dim ddPartNumber As String
            Dim DupID As Integer = 0
' Jumped back to after renumbering, so the check repeats until the number is free or a non-rebuild
' clash is found.
L2:
            ' The branch reads Rows(0) directly, so it relies on a True result carrying at least
            ' one row.
            If MySQLQuickQuery("Select PartID,Part,PartType,PartNumber from Parts WHERE PartNumber = " & CreateMySQLQueryString(PartNumber.Text) & " AND PartID <> " & pid, mtemp, False) Then
                With mtemp.Rows(0)
                    DupID = .Item("PartID")
                    dPart = .Item("Part")
                    dPartType = .Item("PartType")
                    ddPartNumber = .Item("PartNumber")

                    ' A clash with a rebuild part is resolved silently by bumping the suffix. The
                    ' split uses the duplicate's type, so it is attempted even when this form is
                    ' not a rebuild; a number without a valid suffix keeps its whole text as the
                    ' base.
                    If dPartType = "Rebuild" Then
                        Dim rj As String = ""
                        Dim rn As String = ""
                        Call GetPartRebNo(dPartType, PartNumber.Text, rj, rn)
                        ' + binds tighter than &, so the increment happens first: "ABC-3" becomes
                        ' "ABC-4".
                        PartNumber.Text = rj & "-" & GetInteger(rn) + 1
                        GoTo L2
                    End If

                    Dim Msg As String = "NOTE - The part number you've entered already exists for the following item:" & vbCrLf & vbCrLf &
                                        "Part:        " & dPart & vbCrLf &
                                        "Part No:  " & ddPartNumber & vbCrLf &
                                        "Type:      " & dPartType & vbCrLf & vbCrLf

                    ' Each open PO form that is adding buy-ins or inventory and has a parts pick
                    ' list open is offered the existing part. Accepting unhides it, may copy this
                    ' form's prices onto it, passes it to the PO and closes this form without
                    ' saving.
                    For Each mform As POForm In Application.OpenForms().OfType(Of POForm).ToList
                        If (mform.AddingBuyIns Or mform.AddingInventory) AndAlso FindMPL(PickMode.PM_Parts, mform.FormID) Then
                            If YesNo(Msg & "Do you want to use this item on your " & mform.WhatIsItLabel.Text & "?.", "Duplicate PartNumber") Then
                                CloseMPL(PickMode.PM_Parts, mform.FormID) 'In case is opened
                                MySQLExecute("UPDATE Parts Set Hidden = False WHERE PartID = " & DupID, False, "", False)
                                ' Prices are copied only when Cost or Price1 is non-zero, so a
                                ' blank form does not zero the existing part's prices.
                                If GetCurrency(Cost.Text) <> 0 Or GetCurrency(Price1.Text) <> 0 Then
                                    MySQLExecute("UPDATE Parts SET Cost = " & GetCurrency(Cost.Text) & _
                                                     ",Price1 = " & GetCurrency(Price1.Text) & _
                                                     ",Price2 = " & GetCurrency(Price2.Text) & _
                                                     ",Price3 = " & GetCurrency(Price3.Text) & _
                                                     ",TaxIncluded = " & TaxIncluded.Checked & _
                                                     ",TaxCodeID = " & TaxCodeID.Text & _
                                                     " WHERE PartID = " & DupID, False, "", False)
                                End If
                                mform.GotPartForPO(DupID, dPart, dPartType, False)

                                mform.POFigures()
                                mform.CheckForCategories(False)

                                SaveOriginalValues()
                                Me.Close()
                                Return False
                            End If
                        End If
                    Next

                    ' Only an inventory entry clashing with a catalog part is offered conversion;
                    ' any result other than 1 from the update is treated as failure.
                    If PartType.Text = "Inventory" And dPartType = "Catalog" Then
                        If YesNo(Msg & "Do you want to convert this existing part to inventory?", "Duplicate PartNumber") Then
                            If MySQLExecute("UPDATE Parts SET PartType = 'Inventory' WHERE PartID = " & DupID, False, "", False) <> 1 Then
                                MyMsgBox("Unable to convert item to inventory.", "Automation", False, "")
                                Return False
                            End If
                            DoPartDetails(DupID, "")
                            SaveOriginalValues()
                            Me.Close()
                            Return False
                        End If
                    End If

                    If YesNo(Msg & "Do you want to view/edit this existing part?", "Duplicate PartNumber") Then
                        DoPartDetails(DupID, "")
                        SaveOriginalValues()
                        Me.Close()
                        Return False
                    End If
                    ' Declining every offer leaves the form open with the part number selected for
                    ' changing.
                    MyControlFocus(PartNumber)
                    PartNumber.SelectAll()
                    Return False
                End With
            End If
        End If
        CleanupDT(mtemp)

        Dim HandleBarcode As Boolean
        ' An automatic barcode is planned only for a new part with an empty barcode while
        ' HaveModule1 is set; it is written after the save because the PartID is not known before.
        If pid = 0 AndAlso Barcode.Text = "" And HaveModule1 Then HandleBarcode = True


        If Not ValidID(AccountID.Text) Then
            If PartType.Text = "Other" Then
                MyMsgBox("This item must be linked to an appropriate account.", "Automation", False, "")
            Else
                MyMsgBox("This item must be linked to an income or other income account.", "Automation", False, "")
            End If
            MyControlFocus(FullAccount)
            Return False
        End If

        ' An inventory part holding stock or value may not be hidden.
        If PartType.Text = "Inventory" And (GetDouble(ShowQuantity.Text) <> 0 Or GetCurrency(ShowTotalValue.Text) <> 0) Then
            If IsHidden.Checked Then
                MyMsgBox("You cannot hide this inventory item - it has a non-zero quantity and/or value.", "Automation", False, "")
                Return False
            End If
        End If

        ' A blank or non-numeric cost needs confirmation rather than blocking the save.
        If Not IsNumeric(Cost.Text) Then
            If Not YesNo("You have not entered a cost for this item." & vbCrLf & vbCrLf & "Are you sure you want to continue?", "Continue with no cost?") Then
                MyControlFocus(Cost)
                Return False
            End If
        End If


        ' Category is required for non-Other parts only under this Organisation value.
        If Organisation = "Zalveno" Then
            If PartType.Text <> "Other" And Not ValidID(CategoryID.Text) Then
                MyMsgBox("You must choose a category for this Part.", "Automation", False, "")
                MyControlFocus(FullCategory)
                Return False
            End If
        End If

        ' Tag records which pick list the part belongs to: Other items go to PM_Others, all other
        ' types to PM_Parts.
        Select Case PartType.Text
            Case "Other"
                Tag = PickMode.PM_Others
            Case Else
                Tag = PickMode.PM_Parts
        End Select

        ' HaveComments and HaveAlt are stored as "1"/"0" flags alongside the part; whitespace-only
        ' comments count as none.
        If Trim(Comments.Text) <> "" Then
            HaveComments.Text = "1"
        Else
            HaveComments.Text = "0"
        End If

        If ValidID(AltPartID.Text) Then
            HaveAlt.Text = "1"
        Else
            HaveAlt.Text = "0"
        End If

        ' SaveRebuild copies RebBarcode into Barcode first, so a non-empty rebuild barcode cancels
        ' the automatic one.
        If PartType.Text = "Rebuild" Then
            If Not SaveRebuild() Then Return False
            ' A rebuild barcode now copied into Barcode is kept.
            If Barcode.Text <> "" Then HandleBarcode = False
        End If

        If UpdateForm(Me, True, False) Then
            ' Uses PartID.Text after UpdateForm, e.g. PartID 57 gets barcode PRT57.
            If HandleBarcode Then MySQLExecute("UPDATE Parts SET Barcode = 'PRT" & PartID.Text & "' WHERE PartID = " & PartID.Text, False, "", False)
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Builds a comma-separated list of the names of up to six alternative parts; invalid ids are
    ''' skipped without leaving separators, e.g. ids 5, 0, 9 give "Name5, Name9". Only the part name
    ''' from GetPartDetails is used.
    ''' </summary>
    Private Sub ShowAltParts()
        AltPart.Text = ""
        For n As Integer = 1 To 6
            Dim pid As Integer = 0
            Select Case n
                Case 1
                    pid = GetInteger(AltPartID.Text)
                Case 2
                    pid = GetInteger(AltPartID2.Text)
                Case 3
                    pid = GetInteger(AltPartID3.Text)
                Case 4
                    pid = GetInteger(AltPartID4.Text)
                Case 5
                    pid = GetInteger(AltPartID5.Text)
                Case 6
                    pid = GetInteger(AltPartID6.Text)
            End Select

            If ValidID(pid) Then
                Dim pNumber As String = ""
                Dim PartName As String = ""
                Dim descr As String = ""
                Dim Q As Double
                Dim CBid As Integer
                Call GetPartDetails(pid, pNumber, PartName, descr, Q, CBid)
                If AltPart.Text <> "" Then AltPart.Text = AltPart.Text & ", "
                AltPart.Text = AltPart.Text & PartName
            End If
        Next
    End Sub


    ''' <summary>
    ''' Columns and currency formatting on 4 and 5 are set up once per form via HaveSetupRebuild,
    ''' but editability is applied again on every call because the closed state can change.
    ''' </summary>
    Private Sub SetupRebuildGrid()
        If Not HaveSetupRebuild Then
            SetupGridFromArray(RebuildGrid, New String() {"_ServiceID", "_PartID", "Item", "Quantity", "Cost (Ex.)", "Total (Ex.)", "_POID"})
            GridColumnCurrency(RebuildGrid, 4)
            GridColumnCurrency(RebuildGrid, 5)
            HaveSetupRebuild = True
        End If
        RebuildGridEditable()
    End Sub

    ''' <summary>
    ''' While the job is open, row 0 allows editing of quantity, unit cost and total, and every
    ''' other row allows quantity only; a closed job is fully read-only. For a new job row 0 is the
    ''' labour row AddLabourDefault adds.
    ''' </summary>
    Private Sub RebuildGridEditable()
        Dim Edt As Boolean = False
        If RebuildClosed.Text = "" Then Edt = True

        For r As Integer = 0 To RebuildGrid.Rows.Count - 1
            For c As Integer = 0 To RebuildGrid.Cols.Count - 1
                If Edt And ((r = 0 And c >= 3 And c <= 5) Or (r > 0 And c = 3)) Then
                    RebuildGrid.Cells(r, c).ReadOnly = iGBool.False
                Else
                    RebuildGrid.Cells(r, c).ReadOnly = iGBool.True
                End If
            Next
        Next
    End Sub

    ''' <summary>
    ''' Part id 0 is what marks this row as labour to LoadRebuild, SaveRebuild and ReopenRebuild; it
    ''' starts at quantity 1 with the standard rate as both unit and total.
    ''' </summary>
    Private Sub AddLabourDefault()
        Dim Ro As iGRow = RebuildGrid.Rows.Add
        With Ro
            .Cells(0).Value = LabourServiceID
            .Cells(1).Value = 0
            .Cells(2).Value = "Labour"
            .Cells(3).Value = 1
            .Cells(4).Value = FormatCurrency(GetStandardLabourRate())
            .Cells(5).Value = FormatCurrency(GetStandardLabourRate())
            .Cells(6).Value = 0
        End With
    End Sub

    ''' <summary>
    ''' Acts only on rebuild parts. Without a job id it starts a fresh job opened today with just
    ''' the labour row; otherwise it reads the job's dates and loads its items, then refreshes
    ''' controls and Cost.
    ''' </summary>
    Private Sub CheckRebuild()
        Dim mTemp As DataTable = Nothing
        If PartType.Text = "Rebuild" Then
            Dim rid As Integer = GetInteger(RebuildJobID.Text)
            If Not ValidID(rid) Then
                RebuildOpened.Text = Format(Date.Now(), "dd/MM/yy")
                RebuildClosed.Text = ""
                RebuildGrid.Rows.Count = 0
                Call AddLabourDefault()
            Else
                ' On failure it exits before ShowRebuild and CalcRebuild, so controls and Cost are
                ' left as they were.
                If Not MySQLQuickQuery("Select OpenedDate,ClosedDate from Jobs WHERE JobID = " & rid, mTemp, False) Then
                    MyMsgBox("Unable to find rebuild job details.", "Automation", False, "")
                    Exit Sub
                End If
                RebuildOpened.Text = GetDateStringFromMyDate(mTemp.Rows(0).Item("OpenedDate"))
                RebuildClosed.Text = GetDateStringFromMyDate(mTemp.Rows(0).Item("ClosedDate"))
                LoadRebuild()
            End If
            ShowRebuild()
            CalcRebuild()
        End If
    End Sub

    ''' <summary>
    ''' Swaps Close for Reopen and disables the add, buy-in and remove buttons once the job is
    ''' closed, then reapplies grid editability to match.
    ''' </summary>
    Private Sub ShowRebuild()
        If RebuildClosed.Text = "" Then
            CloseBut.Visible = True
            ReopenBut.Visible = False
            RebuildClosed.Visible = False
            ClosedLabel.Visible = False
            AddPartBut.Enabled = True
            BuyInBut.Enabled = True
            RemoveBut.Enabled = True
            RebuildOpened.Visible = True
            OpenedLabel.Visible = True
        Else
            CloseBut.Visible = False
            ReopenBut.Visible = True
            RebuildClosed.Visible = True
            ClosedLabel.Visible = True
            AddPartBut.Enabled = False
            BuyInBut.Enabled = False
            RemoveBut.Enabled = False
            RebuildOpened.Visible = False
            OpenedLabel.Visible = False
        End If
        RebuildGridEditable()

    End Sub

    ''' <summary>
    ''' Fills the grid from a job's items: with the default -1 this job's own, otherwise another
    ''' job's items are copied in. Part rows are revalued at the current inventory value while the
    ''' job is open and keep the stored TV when closed; rows without a matching part, such as
    ''' labour, always keep TV.
    ''' </summary>
    Private Sub LoadRebuild(Optional ByVal CopyRJID As Integer = -1)

        Dim JI As DataTable = Nothing
        Dim RJID As Integer
        If CopyRJID = -1 Then
            RJID = GetInteger(RebuildJobID.Text)
        Else
            RJID = CopyRJID
        End If

        RebuildGrid.Rows.Clear()

        If MySQLQuickQuery("Select Parts.PartID,Part,PartNumber,JobItems.Qty,JobItems.TV,POID FROM JobItems LEFT JOIN Parts ON JobItems.PartID = Parts.PartID WHERE JobID = " & RJID & " ORDER BY JobItemID", JI, False) Then
            Dim s As String
            Dim c As Decimal
            Dim u As Decimal
            Dim POID As Integer
            For n As Integer = 0 To JI.Rows.Count - 1
                With JI.Rows(n)
                    If Not ValidID(.Item("PartID")) Then
                        s = "Labour"
                        c = .Item("TV")
                    Else
                        s = .Item("PartNumber") & " - " & .Item("Part")
                        If RebuildClosed.Text = "" Then
                            c = CalcCurrentInventoryValue(.Item("Qty"), .Item("PartID"))
                        Else
                            c = .Item("TV")
                        End If
                    End If
                    If .Item("Qty") <> 0 Then
                        ' Unit cost is the total over quantity, rounded: TV 45 at Qty 3 gives 15;
                        ' zero quantity gives 0.
                        u = MyRound(c / .Item("Qty"))
                    Else
                        u = 0
                    End If
                    ' POIDs are kept only when reloading this job's own items. Copying another
                    ' job's items sets them to 0.
                    If CopyRJID = -1 Then
                        POID = .Item("POID")
                    Else
                        POID = 0
                    End If

                    Dim Ro As iGRow = RebuildGrid.Rows.Add
                    With Ro
                        ' Column 0 gets LabourServiceID on every row, the same value SaveRebuild
                        ' writes for all items.
                        .Cells(0).Value = LabourServiceID
                        .Cells(1).Value = JI.Rows(n).Item("PartID")
                        .Cells(2).Value = s
                        .Cells(3).Value = JI.Rows(n).Item("Qty")
                        .Cells(4).Value = FormatCurrency(u)
                        .Cells(5).Value = FormatCurrency(c)
                        .Cells(6).Value = POID
                    End With
                End With
            Next
        End If
        CleanupDT(JI)
    End Sub

    ''' <summary>
    ''' Copies the rebuild barcode even for a closed job, then returns early without writing.
    ''' Otherwise creates the Jobs row if needed and replaces all of its JobItems with the grid
    ''' rows, Sequence being the grid row index. Always returns True; statement results are not
    ''' checked.
    ''' </summary>
    Public Function SaveRebuild() As Boolean
        Dim mRS As New MyRSClass

        Barcode.Text = RebBarcode.Text

        'No new part no for closed rebuild job
        If RebuildClosed.Text <> "" Then Return True

        ' The new Jobs row's id is written back to RebuildJobID so later saves reuse it instead of
        ' creating another job.
        If Not ValidID(RebuildJobID.Text) Then
            mRS.DoQuery("Jobs", "", "", False, True, False)
            mRS.AddNew()
            mRS("OpenedDate") = GetMyDateFromString(RebuildOpened.Text)
            mRS("JobType") = "Rebuild"
            mRS.Update(False, "n/a")
            RebuildJobID.Text = mRS.ID
            CleanupMyRS(mRS)
        End If
        Dim RJID As Integer = GetInteger(RebuildJobID.Text)
        ' The delete and the inserts run without a transaction.
        MySQLExecute("DELETE from JobItems WHERE JobID = " & RJID, False, "", False)
        For n As Integer = 0 To RebuildGrid.Rows.Count - 1
            Dim sid As Integer = LabourServiceID
            Dim pid As Integer = GetInteger(RebuildGrid.Cells(n, 1).Value)
            Dim q As Double = GetDouble(RebuildGrid.Cells(n, 3).Value)
            Dim u As Decimal = GetCurrency(RebuildGrid.Cells(n, 4).Value)
            Dim c As Decimal = GetCurrency(RebuildGrid.Cells(n, 5).Value)
            Dim POID As Integer = GetInteger(RebuildGrid.Cells(n, 6).Value)

            ' Part rows are revalued at save time and the grid is updated, e.g. q 2 valued at 50
            ' gives u 25, so CalcRebuild sums the fresh totals; labour rows keep the values typed
            ' in.
            If ValidID(pid) Then 'Relink the cost
                c = CalcCurrentInventoryValue(q, pid)
                If q <> 0 Then
                    u = MyRound(c / q)
                Else
                    u = 0
                End If
                RebuildGrid.Cells(n, 4).Value = u
                RebuildGrid.Cells(n, 5).Value = c
            End If
            ' TV and ServiceAmt both receive the row total and UnitPrice the unit cost; labour
            ' rows are saved with PartID 0.
            MySQLExecute("INSERT INTO JobItems (JobID,ServiceID,PartID,Qty,TV,POID,UnitPrice,ServiceAmt,Sequence) VALUES (" & RJID & "," & sid & "," & pid & "," & q & "," & c & "," & POID & "," & u & "," & c & "," & n & ")", False, "", False)
        Next
        CalcRebuild()
        CalcAllocAvail()
        Return True
    End Function


    ''' <summary>
    ''' Sets Cost to the sum of column 5, e.g. 100 labour plus 50 of parts gives 150; skipped when
    ''' closed so a closed rebuild's cost is never recalculated.
    ''' </summary>
    Public Sub CalcRebuild()
        If RebuildClosed.Text <> "" Then Exit Sub
        Dim r As Decimal
        For n As Integer = 0 To RebuildGrid.Rows.Count - 1
            r += GetCurrency(RebuildGrid.Cells(n, 5).Value)
        Next
        Cost.Text = FormatCurrency(r)
    End Sub

    ''' <summary>
    ''' Refreshes only the grid on the selected tab, for the StartDate to EndDate range, and does
    ''' nothing until FormReady is set.
    ''' </summary>
    Private Sub RefreshData()
        If Not FormReady Then Exit Sub
        Dim sd As Integer = GetMyDateFromString(StartDate.Text)
        Dim ed As Integer = GetMyDateFromString(EndDate.Text)
        If PartTab.SelectedTab.Name = PurchasingTab.Name Then RefreshPurchases(GetInteger(PartID.Text), PurchaseGrid, sd, ed)
        If PartTab.SelectedTab.Name = SalesTab.Name Then RefreshLastSales(GetInteger(PartID.Text), LastSalesGrid, sd, ed)
        If PartTab.SelectedTab.Name = AdjustmentsTab.Name Then RefreshLastAdj(GetInteger(PartID.Text), AdjGrid, sd, ed)
        If PartTab.SelectedTab.Name = AllocationsTab.Name Then RefreshAllocations(GetInteger(PartID.Text), AllocGrid, sd, ed)
        If PartTab.SelectedTab.Name = OrdersTab.Name Then RefreshOrders(GetInteger(PartID.Text), OrderGrid, sd, ed)
    End Sub

    ''' <summary>
    ''' Appends one part row priced at the current inventory value of Q units, e.g. Q 4 valued at 30
    ''' gives unit 7.5 after MyRound, and 0 for Q 0. An unknown part shows a message and adds
    ''' nothing.
    ''' </summary>
    Private Sub AddPartToRebuild(pid As Integer, Optional Q As Double = 1, Optional POID As Integer = 0)
        Dim MTemp As DataTable = Nothing
        If Not MySQLQuickQuery("Select PartNumber,Part from Parts WHERE PartID = " & pid, MTemp, False) Then
            MyMsgBox("Unable to find part " & pid & ".", "Automation", False, "")
            Exit Sub
        End If
        Dim Cost As Decimal = CalcCurrentInventoryValue(Q, pid)
        Dim Ro As iGRow = RebuildGrid.Rows.Add
        With Ro
            .Cells(0).Value = LabourServiceID
            .Cells(1).Value = pid
            .Cells(2).Value = MTemp.Rows(0).Item("PartNumber") & " - " & MTemp.Rows(0).Item("Part")
            .Cells(3).Value = Q
            .Cells(4).Value = If(Q <> 0, MyRound(Cost / Q), 0D)
            .Cells(5).Value = Cost
            .Cells(6).Value = POID
        End With
        CleanupDT(MTemp)
    End Sub

    ' True when the rebuild grid already holds the part (column 1 is the PartID).
    Private Function FindPid(pid As Integer) As Boolean
        ' Labour rows hold 0 in column 1, so a call with 0 is True whenever a labour row is
        ' present.
        For n As Integer = 0 To RebuildGrid.Rows.Count - 1
            If GetInteger(RebuildGrid.Cells(n, 1).Value) = pid Then Return True
        Next
        Return False
    End Function

End Class
