' Prepares and drives a part details form. The load handler sets up the date combos and the form
' width. PrepMe fills and locks the controls from hidden ID fields and keeps FormReady False until
' every step has run. MyEvent takes selections made elsewhere (parts, categories, suppliers,
' accounts, tax codes, locations, dates) and writes their IDs and names back into those fields,
' reading PartMode and mode to decide what a selection means. CloseRebuild saves and finalises a
' rebuild, then in one transaction takes the job's parts out of inventory and adds one rebuilt
' unit at the current cost.
Partial Public Class PartDetailsForm

    Inherits MyBaseFormClass

    Private Sub PartDetailsForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        MyDateComboLoad(Me, True, "")
        Me.Width = 645
    End Sub
    Public Overrides Sub PrepMe()

        FormReady = False
        SetupRebuildGrid()

        ' An existing part (valid PartID) has its type locked. A new part leaves the type
        ' editable, starts with "each" as units, and ticks tax included only when a tax code is
        ' set and DefaultTaxInc is on.
        If ValidID(PartID.Text) Then
            MyLock(PartType, True)
        Else
            MyLock(PartType, False)
            Units.Text = "each"
            If ValidID(TaxCodeID.Text) Then
                If DefaultTaxInc Then TaxIncluded.Checked = True
            End If
        End If

        ' Values are shown and cost worked out before the data, layout and include/exclude checks.
        ' The COGS account, markup, alternate parts and supplier names are then looked up from
        ' their hidden ID fields.
        ShowValues()
        CalcCost()
        RefreshData()
        ShiftForm()
        CheckIncEx()
        ' System parts get name, number, category and the category button locked. The category
        ' text is read-only for every part; in this code it is filled by the Category event.
        MyLock(Part, IsSystem.Checked)
        MyLock(PartNumber, IsSystem.Checked)
        MyLock(FullCategory, IsSystem.Checked)
        MyLock(ChangeCatBut, IsSystem.Checked)
        FullCategory.ReadOnly = True

        FullCOGSAccount.Text = GetAccount(GetInteger(COGSAccountID.Text), False)
        CheckMarkup()
        ShowAltParts()
        PrefSupplier.Text = GetSupplier(GetInteger(PrefSupplierID.Text), False)

        ' A rebuild shows its own barcode in the rebuild barcode box.
        If PartType.Text = "Rebuild" Then RebBarcode.Text = Barcode.Text

        ShowHaveComments(Me)

        FormReady = True

    End Sub
    Public Overrides Sub MyEvent(what As String, id As Object)

        Select Case what

            Case "Part"
                ' A single Part selection is acted on only in Rebuild mode, as a rebuild to copy;
                ' in any other mode it does nothing here.
                If PartMode = "Rebuild" Then

                    'copy the selected rebuild
                    Dim pid As Integer = GetInteger(id)

                    If GetPartType(pid) <> "Rebuild" Then
                        MyMsgBox("You must select a rebuild to copy.", "Automation", False, "")
                        Exit Sub
                    End If

                    CopyRebuild(pid)

                End If

            Case "Parts"

                If PartMode = "Rebuild" Then

                    Dim ptype As String

                    ' Here id is enumerated as a collection of part IDs, unlike the single-ID
                    ' cases. Each rejected part is skipped with a message while the rest are added
                    ' with quantity 1. The rebuild is recalculated once after the loop, even if
                    ' nothing was added.
                    For Each pid As Integer In id

                        ptype = GetPartType(pid)

                        If ptype <> "Catalog" And ptype <> "Inventory" And ptype <> "Buy-In" Then
                            MyMsgBox("Only catalog, inventory or buy-in parts can be added to a rebuild.", "Automation", False, "")
                            Continue For
                        End If

                        'check part isn't on rebuild list already
                        If FindPid(pid) Then
                            MyMsgBox("Part already on this rebuild.", "Automation", False, "")
                            Continue For
                        End If

                        'if here OK to add part
                        AddPartToRebuild(pid, 1, 0)

                    Next

                    CalcRebuild()

                End If

                ' Alt mode fills up to six alternate slots in the order picked, and a seventh or
                ' later pick matches no case and is dropped. Slots beyond the number picked keep
                ' their old values. A pick that is this part or not Inventory ends the whole loop
                ' and skips ShowAltParts, leaving slots set before it. Example: picking A, B, then
                ' this part sets AltPartID and AltPartID2, then exits.
                If PartMode = "Alt" Then

                    Dim count As Integer

                    For Each pid As Integer In id
                        If GetInteger(pid) = GetInteger(PartID.Text) Then
                            MyMsgBox("You must choose parts other than this one to be alternative parts.", "Automation", False, "")
                            Exit Sub
                        End If
                        If GetPartType(pid) <> "Inventory" Then
                            MyMsgBox("You must choose inventory items to be alternative parts.", "Automation", False, "")
                            Exit Sub
                        End If
                        count += 1
                        Select Case count
                            Case 1
                                AltPartID.Text = pid.ToString
                            Case 2
                                AltPartID2.Text = pid.ToString
                            Case 3
                                AltPartID3.Text = pid.ToString
                            Case 4
                                AltPartID4.Text = pid.ToString
                            Case 5
                                AltPartID5.Text = pid.ToString
                            Case 6
                                AltPartID6.Text = pid.ToString
                        End Select

                    Next

                    ShowAltParts()

                End If

            Case "Category"

                Dim cid As Integer = GetInteger(id)
                CategoryID.Text = cid
                FullCategory.Text = GetCategory(cid, False)
                CheckMarkup()

            Case "Supplier"

                Dim sid As Integer = GetInteger(id)
                PrefSupplierID.Text = sid
                PrefSupplier.Text = GetSupplier(sid, False)

            Case "Location"

                Dim loc As Integer = GetInteger(id)
                LocationID.Text = loc
                TheLocation.Text = GetLocation(loc)

            ' After an adjustment elsewhere, the form is reloaded and its values, data and cost
            ' are redone.
            Case "Adjustment", "Inventory Adjustment"

                RefreshForm(Me)
                ShowValues()
                RefreshData()
                CalcCost()

            Case "Tax Code"

                Dim tid As Integer = GetInteger(id)
                TaxCodeID.Text = tid
                TaxCode.Text = GetTaxCode(tid, False)

            Case "Account"

                Dim aid As Integer = GetInteger(id)

                Dim atype As String = GetAccountType(aid)


                ' mode picks the target field. COGS needs a Cost Of Goods Sold account. Otherwise
                ' an "Other" part accepts only the listed asset, liability, equity, cost and
                ' expense types, and any other part type needs Income or Other Income. A rejected
                ' account leaves both ID and name unchanged.
                If mode = "COGS" Then
                    If atype <> "Cost Of Goods Sold" Then
                        MyMsgBox("You must select a COGS account.", "Automation", False, "")
                        Exit Sub
                    End If
                Else
                    If PartType.Text = "Other" Then
                        Select Case atype
                            Case "Other Current Asset", "Fixed Asset", "Other Current Liability", "Equity", "Cost Of Goods Sold", "Expense", "Other Expense", "Long Term Liability" 'it's OK
                            Case Else
                                MyMsgBox("This item must be linked to an appropriate account.", "Automation", False, "")
                                Exit Sub
                        End Select
                    Else
                        If atype <> "Income" And atype <> "Other Income" Then
                            MyMsgBox("This item must be linked to an income or other income account.", "Automation", False, "")
                            Exit Sub
                        End If
                    End If
                End If


                If mode = "COGS" Then
                    COGSAccountID.Text = aid
                    FullCOGSAccount.Text = GetAccount(aid, False)
                Else
                    AccountID.Text = aid
                    FullAccount.Text = GetAccount(aid, False)
                End If


            ' A date change updates the date range before the data is reloaded.
            Case "StartDate", "EndDate"

                MyDateUpdate(Me)
                RefreshData()

            Case "DateRangeChange"

                RefreshData()

        End Select

    End Sub
    Private Sub CancelBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelBut.Click

        Me.Close()

    End Sub

    ''' <summary>
    ''' Any of these can stop the close before a transaction is opened: a No answer, a failed save
    ''' or finalise, a missing job ID, or a failed part query on the job.
    ''' </summary>
    Private Sub CloseRebuild()

        Dim dt As DataTable = Nothing

        If Not YesNo("Are you sure you want to close this rebuild item?", "Close rebuild?") Then Exit Sub

        If Not SaveRebuild() Then Exit Sub

        If Not FinalisePart() Then Exit Sub

        Dim uid As Integer = GetInteger(RebuildJobID.Text)
        If Not ValidID(uid) Then
            MyMsgBox("No rebuild job id.", "Automation", False, "")
            Exit Sub
        End If

        If Not MySQLQuickQuery("Select * from JobItems WHERE PartID > 0 AND JobID = " & uid, dt, False) Then
            MyMsgBox("No parts found on this job.", "Automation", False, "")
            Exit Sub
        End If

        If Not MyBeginTransaction("Rebuild", False) Then Exit Sub

        On Error GoTo Failure

        ' Each job part leaves inventory with negated Qty and TV. For example, a row with Qty 2
        ' and TV 40 is adjusted by -2 and -40. Any failed adjustment jumps to Failure, which rolls
        ' the whole rebuild back.
        For Each row As DataRow In dt.Rows
            If Not TransactionModule.TransactionInvAdjust(row("PartID"), -row("Qty"), -row("TV"), CurrentUsername, "Rebuild " & uid) Then GoTo Failure
        Next
        CleanupDt(dt)

        'make inventory adjustment to add rebuilt part to inventory with cost equal to current cost
        Dim rc As Decimal = GetCurrency(Cost.Text)
        If Not TransactionModule.TransactionInvAdjust(PartID.Text, 1, rc, CurrentUsername, "Rebuild " & uid) Then GoTo Failure

        'update job closed date
        If Not MyCommit("Rebuild") Then GoTo Failure
        ' Error trapping ends only after the commit. The screen updates and the ClosedDate update
        ' below therefore run outside the transaction and are not rolled back.
        On Error GoTo 0

        RebuildClosed.Text = Format(Date.Now, "dd/MM/yy")
        ' The rebuilt item now stands as a single unit, shown with today's date in dd/MM/yy form.
        ShowQuantity.Text = 1
        MySQLExecute("UPDATE Jobs SET ClosedDate = " & GetMyDateFromDate(Date.Now) & " WHERE JobID = " & uid, False, "", False)
        ShowRebuild()
        CalcAllocAvail()

        ' Leaving here keeps the success path from falling into the rollback label.
        Exit Sub

Failure:
        MyRollback("Rebuild")

    End Sub

End Class
