' Lists bills, supplier credits and purchase orders from the POs and Suppliers tables in a grid,
' filtered by the type options, supplier, date range, reference text, keyword and outstanding
' flag. CalcPOWhere turns the filter controls into a WHERE string kept in WhereClause. The form
' timer calls it every second and reloads only when that string changes, so edits to the filter
' boxes show up without their own event handlers. RefreshPOGrid guards the reload, and
' RefreshPOGrid_ rebuilds the columns, runs the query and, for purchase orders, fills the
' outstanding quantities with a second query. Most buttons act on the selected row or bulk-remove
' completed purchase orders, and each of those handlers is guarded by a re-entry flag.
Imports System.ComponentModel
Imports Automation.ReportModule
Imports Automation.PicklistModule
Imports Automation.UtilModule
Imports Automation.MySQLModule
Imports TenTec.Windows.iGridLib

Public Class POListForm

    ''' <summary>
    ''' Holds the last filter string built by CalcPOWhere. It is appended directly after "from
    ''' POs,Suppliers" with no separator.
    ''' </summary>
    Private WhereClause As String = ""

    ''' <summary>
    ''' Runs on the one-second timer started in Load, so filter edits take effect at most about a
    ''' second later.
    ''' </summary>
    Public Overrides Sub DoFormTimer()

        If CalcPOWhere() Then RefreshPOGrid()

    End Sub

    Private Sub OKBut_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OKBut.Click

        Close()

    End Sub

    Private Sub SelectSupplierBut_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SelectSupplierBut.Click

        ' The current SupplierID is passed so the picklist can start on that supplier. The chosen
        ' supplier is written back in MyEvent's "Supplier" case.
        DoPicklist(PickMode.PM_Suppliers, False, "", FormID, GetInteger(SupplierID.Text), "", 0, False, False, False, Nothing)

    End Sub

    ''' <summary>
    ''' Dispatches notifications by name. Date changes first sync the date controls through
    ''' MyDateUpdate and then reload. Update notifications for bills, credits, purchase orders and
    ''' payments reload so totals stay current.
    ''' </summary>
    Public Overrides Sub MyEvent(ByVal what As String, ByVal id As Object)

        Select Case what
            Case "StartDate", "EndDate"

                MyDateUpdate(Me)
                RefreshPOGrid()

            Case "DateRangeChange"

                RefreshPOGrid()

            Case "Bill Update", "Supplier Credit Update", "Purchase Order Update", "Bill Payment Update"

                RefreshPOGrid()

            Case "Supplier"

                ' This case sets the supplier fields but does not reload. If RestrictSupplier is
                ' checked, the next timer tick sees the changed SupplierID and refreshes.
                Dim s = GetInteger(id)
                SupplierID.Text = s.ToString
                Supplier.Text = GetSupplier(s, False)

        End Select

    End Sub

    Private Sub POListForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' FormReady stays False during setup so RefreshPOGrid returns early, including from any
        ' CheckedChanged handlers that fire while controls are prepared. Once setup is done, one
        ' explicit refresh loads the grid.
        FormReady = False
        MyDateComboLoad(Me, False, "")
        BigForm(Me)
        SetupPOGrid()
        FormReady = True

        RefreshPOGrid()
        BeginFormTimer(1000)

    End Sub

    ''' <summary>
    ''' Rebuilds the filter from the controls and stores it in WhereClause. Returns True only when
    ''' it differs from the previous string, which is how DoFormTimer avoids needless reloads.
    ''' </summary>
    Private Function CalcPOWhere() As Boolean

        Dim Where As String = ""
        Dim DateField As String = ""

        ' When no type option is checked, no POType condition is added and all types match.
        If TypeOption1.Checked Then
            AddWhereClause(Where, "POType = 'B'")
        ElseIf TypeOption2.Checked Then
            AddWhereClause(Where, "POType = 'C'")
        ElseIf TypeOption3.Checked Then
            AddWhereClause(Where, "(POType = 'B' OR POType = 'C')")
        ElseIf TypeOption4.Checked Then
            AddWhereClause(Where, "POType = 'P'")
        End If

        ' SubCheck widens the match to child suppliers whose SubOfID equals the chosen id, e.g. id
        ' 12 matches SupplierID 12 or SubOfID 12.
        If RestrictSupplier.Checked And ValidID(SupplierID.Text) Then
            If SubCheck.Checked Then
                AddWhereClause(Where, "(Suppliers.SupplierID = " & SupplierID.Text &
                               " OR Suppliers.SubOfID = " & SupplierID.Text & ")")
            Else
                AddWhereClause(Where, "Suppliers.SupplierID = " & SupplierID.Text)
            End If
        End If

        Dim d1 = GetMyDateFromString(StartDate.Text)
        Dim d2 = GetMyDateFromString(EndDate.Text)

        ' DueDate filtering applies only when bills alone are shown (TypeOption1) with
        ' DueDateCheck set. Every other combination filters on PODate.
        If TypeOption1.Checked And DueDateCheck.Checked Then
            DateField = "DueDate"
        Else
            DateField = "PODate"
        End If

        ' A date value of zero or less adds no bound, so an empty or unparsed date leaves that
        ' side of the range open.
        If d1 > 0 Then
            AddWhereClause(Where, DateField & " >= " & d1)
        End If

        If d2 > 0 Then
            AddWhereClause(Where, DateField & " <= " & d2)
        End If

        If RestrictInv.Checked And InvNo.Text <> "" Then
            ' The text is wrapped in % for a substring match, e.g. "123" becomes like '%123%'
            ' after quoting by CreateMySQLQueryString.
            AddWhereClause(Where, "PORef like " & CreateMySQLQueryString("%" & InvNo.Text & "%"))
        End If

        If RestrictKey.Checked And Keyword.Text <> "" Then
            AddWhereClause(Where, "POs.Comments like " & CreateMySQLQueryString("%" & Keyword.Text & "%"))
        End If

        ' The money balance test is skipped in purchase order mode. There, outstanding means
        ' unreceived quantity, which is computed later in RefreshPOGrid_.
        If OutstandingCheck.Checked And TypeOption4.Checked = False Then
            AddWhereClause(Where, "POTotalInc <> Paid")
        End If

        ' Hidden rows are always excluded, whatever the other filters are.
        AddWhereClause(Where, "POs.Hidden = False")

        ' This joins the comma-listed POs and Suppliers tables. Without it every PO would pair
        ' with every supplier.
        AddWhereClause(Where, "POs.SupplierID = Suppliers.SupplierID")

        If WhereClause <> Where Then
            WhereClause = Where
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Set while a refresh is running so nested calls, e.g. from events raised during the reload,
    ''' return immediately.
    ''' </summary>
    Private InRefreshPOGrid As Boolean

    Public Sub RefreshPOGrid()

        If FormReady = False Then Return
        If InRefreshPOGrid Then Return

        InRefreshPOGrid = True

        Try

            RefreshPOGrid_()

        Catch ex As Exception

            ' Errors are shown only while the form is still ready, so failures during setup pass
            ' silently.
            If FormReady Then DisplayException(ex, "while refreshing grid", "", "RefreshPOGrid")

        End Try

        ' Reset after the Try so a failed refresh does not block later ones.
        InRefreshPOGrid = False

    End Sub

    ''' <summary>
    ''' Both arrays keep the same twelve column positions, which RefreshPOGrid_ writes by index 0 to
    ''' 11. They differ only in which of Due Date, Outstanding, Paid and Balance carry a leading
    ''' underscore.
    ''' </summary>
    Private Sub SetupPOGrid()

        If TypeOption4.Checked = False Then

            SetupGridFromArray(POGrid, {"_POID", "_SupplierID", "_POType", "Date", "Inv/Ref#", _
                                    "Supplier", "Due Date", "_Outstanding", _
                                    "Total (Inc.)", "Paid", "Balance", _
                                    "Comments"})

        Else

            SetupGridFromArray(POGrid, {"_POID", "_SupplierID", "_POType", "Date", "Inv/Ref#", _
                                    "Supplier", "_Due Date", "Outstanding", _
                                    "Total (Inc.)", "_Paid", "_Balance", _
                                    "Comments"})

        End If

    End Sub

    Private Sub RefreshPOGrid_()

        If Not FormReady Then Return

        Dim dt As DataTable = Nothing
        Dim SQLcmd As String
        Dim POOuts As New List(Of Integer)

        ' Recomputed here so refreshes triggered by events use the current filters. This also
        ' syncs WhereClause, so the next timer tick does not reload again.
        CalcPOWhere()

        WaitOn()

        POGrid.BeginUpdate()

        Try

        ' Called on every refresh so that switching the type option switches the column set.
        SetupPOGrid()

        ' Balance is computed in SQL as POTotalInc-Paid. The constant 0.0 + 0E0 fills the eighth
        ' position, since the grid's Outstanding cell is set separately. RIT is selected only to
        ' colour the reference cell.
        SQLcmd = "SELECT POID,POs.SupplierID,POType,PODate,PORef," _
                 & "FullSupplier,DueDate,0.0 + 0E0," _
                 & "POTotalInc,Paid,POTotalInc-Paid AS `Balance`,POs.Comments,RIT" _
                 & " from POs,Suppliers" _
                 & WhereClause & " ORDER BY PODate DESC,POID DESC"

        If MySQLQuickQuery(SQLcmd, dt, False) Then

            Grid_SetColTypes(PickMode.PM_Nothing, dt, POGrid, False)

            For a = 0 To dt.Rows.Count - 1

                With dt.Rows(a)

                    POGrid.Rows.Add()

                    Dim r = POGrid.Rows.Count - 1

                    POGrid.Cells(r, 0).Value = .Item("POID")
                    POGrid.Cells(r, 1).Value = .Item("SupplierID")
                    POGrid.Cells(r, 2).Value = .Item("POType")
                    POGrid.Cells(r, 3).Value = .Item("PODate")
                    POGrid.Cells(r, 4).Value = .Item("PORef")
                    POGrid.Cells(r, 5).Value = .Item("FullSupplier")
                    POGrid.Cells(r, 6).Value = .Item("DueDate")
                    POGrid.Cells(r, 7).Value = GetDouble(0)
                    POGrid.Cells(r, 8).Value = .Item("POTotalInc")
                    POGrid.Cells(r, 9).Value = .Item("Paid")
                    POGrid.Cells(r, 10).Value = .Item("Balance")

                    ' Credits are shown negated so footer sums net bills against credits. For
                    ' example, a credit with total 50 and paid 20 shows -50, -20 and -30.
                    If TypeOption4.Checked = False Then
                        If .Item("POType") = "C" Then
                            POGrid.Cells(r, 8).Value = -POGrid.Cells(r, 8).Value
                            POGrid.Cells(r, 9).Value = -POGrid.Cells(r, 9).Value
                            POGrid.Cells(r, 10).Value = -POGrid.Cells(r, 10).Value
                        End If
                    End If

                    POGrid.Cells(r, 11).Value = .Item("Comments")

                    If TypeOption4.Checked = False Then
                        If .Item("POType") = "C" Then POGrid.Cells(r, 4).ForeColor = Color.Red
                        ' Reads Balance from the query result, not the negated cell, so only a
                        ' nonzero amount matters here and its sign does not.
                        If .Item("Balance") <> 0 Then
                            POGrid.Cells(r, 10).ForeColor = Color.Red
                        End If
                    Else
                        ' In purchase order mode, row ids are collected for the
                        ' outstanding-quantity query below.
                        POOuts.Add(.Item("POID"))
                    End If

                    ' Applied after the credit colouring, so a flagged credit's reference shows
                    ' blue rather than red.
                    If GetBoolean(.Item("RIT")) Then
                        POGrid.Cells(r, 4).ForeColor = Color.Blue
                    End If

                End With

            Next

        End If

        CleanupDT(dt)

        If TypeOption4.Checked And POOuts.Count > 0 Then

            ' The ids are joined with OR, e.g. ids 5 and 9 give "WHERE POID = 5 OR POID = 9 GROUP
            ' BY POID".
            SQLcmd = "Select POID,Sum(Qty-Received) AS `Outstanding` FROM POItems WHERE "

            Dim p_inlist As String

            p_inlist = ""

            For Each POID In POOuts
                If p_inlist <> "" Then p_inlist = p_inlist & " OR "
                p_inlist = p_inlist & "POID = " & POID.ToString
            Next

            SQLcmd = SQLcmd & p_inlist & " GROUP BY POID"

            If MySQLQuickQuery(SQLcmd, dt, False) Then

                For a = 0 To dt.Rows.Count - 1

                    Dim POID As Integer = dt.Rows(a).Item("POID")
                    Dim out As Double = dt.Rows(a).Item("Outstanding")

                    ' Every grid row is scanned for each result row, so the work grows with rows
                    ' times results.
                    For b = 0 To POGrid.Rows.Count - 1

                        If POGrid.Cells(b, 0).Value = POID Then

                            POGrid.Cells(b, 7).Value = out

                            If out <> 0 Then
                                POGrid.Cells(b, 7).ForeColor = Color.Red
                            End If

                        End If

                    Next

                Next

            End If

        End If

        ' The footer sums columns 8 to 10. For credits these are the negated values set above.
        POGrid.Footer.Cells(0, 8).AggregateFunction = iGAggregateFunction.Sum
        POGrid.Footer.Cells(0, 9).AggregateFunction = iGAggregateFunction.Sum
        POGrid.Footer.Cells(0, 10).AggregateFunction = iGAggregateFunction.Sum

        Finally

        ' Runs even when the query or fill throws, so the grid and wait cursor are restored before
        ' RefreshPOGrid's catch reports the error.
        POGrid.EndUpdate()

        WaitOff()

        End Try

    End Sub

    ''' <summary>
    ''' Enables the controls that apply to the chosen type. DueDateCheck is meaningful only for
    ''' bills, and OutstandingCheck is disabled for purchase orders because CalcPOWhere ignores it
    ''' in that mode.
    ''' </summary>
    Private Sub ShowType(ByVal t As Integer)

        Select Case t

            Case 1

                DueDateCheck.Enabled = True
                OutstandingCheck.Enabled = True

            Case 2

                DueDateCheck.Enabled = False
                OutstandingCheck.Enabled = True

            Case 3

                DueDateCheck.Enabled = False
                OutstandingCheck.Enabled = True

            Case 4

                DueDateCheck.Enabled = False
                OutstandingCheck.Enabled = False

        End Select

        ' Bulk removal applies only to purchase orders, so its button follows TypeOption4.
        RemoveBut.Enabled = TypeOption4.Checked

        RefreshPOGrid()

    End Sub

    Private Sub TypeOption1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TypeOption1.CheckedChanged

        ShowType(1)

    End Sub

    Private Sub TypeOption2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TypeOption2.CheckedChanged

        ShowType(2)

    End Sub

    Private Sub TypeOption3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TypeOption3.CheckedChanged

        ShowType(3)

    End Sub

    Private Sub TypeOption4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TypeOption4.CheckedChanged

        ShowType(4)

    End Sub

    Private Sub POGrid_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles POGrid.Click

    End Sub

    Private Sub POGrid_CellDoubleClick(ByVal sender As System.Object, ByVal e As TenTec.Windows.iGridLib.iGCellDoubleClickEventArgs) Handles POGrid.CellDoubleClick

        ShowCurrentItem()

    End Sub

    ''' <summary>
    ''' Opens the editor that matches the row's POType in hidden column 2. The static flag blocks a
    ''' second open while one is still being handled, and it is set only after the empty-selection
    ''' check so an early return cannot leave it stuck.
    ''' </summary>
    Private Sub ShowCurrentItem()

        If POGrid.CurRow Is Nothing Then Return

        Static InEditBut As Boolean
        If InEditBut Then Return
        InEditBut = True

        Dim POID As Integer = GetInteger(POGrid.CurRow.Cells(0).Value)

        Select Case CStr(POGrid.CurRow.Cells(2).Value)

            Case "B"
                DoBill(POID, 0, 0, 0, False)
            Case "C"
                DoCredit(POID, 0, 0, 0, 0, False)
            Case "P"
                DoPurchaseOrder(POID, 0, 0, False, 0)

        End Select

        InEditBut = False

    End Sub

    Private Sub EditBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditBut.Click

        ShowCurrentItem()

    End Sub

    Private Sub NewBut_Click(sender As Object, e As EventArgs) Handles NewBut.Click

        DoNewThing()

    End Sub

    ''' <summary>
    ''' The new document type follows the type option. For the combined bills-and-credits view, the
    ''' user is asked: an answer of 1 creates a bill, 2 a credit, and anything else creates nothing.
    ''' </summary>
    Private Sub DoNewThing()

        Static InNewThing As Boolean
        If InNewThing Then Return
        InNewThing = True

        If TypeOption1.Checked = True Then

            DoBill(0, 0, 0, 0, False)

        End If

        If TypeOption2.Checked = True Then

            DoCredit(0, 0, 0, 0, 0, False)

        End If

        If TypeOption3.Checked = True Then

            Dim x = Ask123("Would you like to create a bill or a credit?", "Bill or credit?", True)

            If x = 1 Then

                DoBill(0, 0, 0, 0, False)

            ElseIf x = 2 Then

                DoCredit(0, 0, 0, 0, 0, False)

            End If

        End If

        If TypeOption4.Checked = True Then

            DoPurchaseOrder(0, 0, 0, False, 0)

        End If

        InNewThing = False

    End Sub

    Private Sub DeleteBut_Click(sender As Object, e As EventArgs) Handles DeleteBut.Click

        DoDeleteThing()

    End Sub

    ''' <summary>
    ''' Builds the label passed to DoDeletePO. In the combined view, the label comes from the row's
    ''' own POType. If no option is checked, the label stays empty.
    ''' </summary>
    Private Sub DoDeleteThing()

        If POGrid.CurRow Is Nothing Then Return

        Static InDeleteThing As Boolean
        If InDeleteThing Then Return
        InDeleteThing = True

        Dim Description As String = ""
        Dim POID As Integer = POGrid.CurRow.Cells(0).Value
        Dim POType As String = POGrid.CurRow.Cells(2).Value

        If TypeOption1.Checked = True Then

            Description = "Bill"

        End If

        If TypeOption2.Checked = True Then

            Description = "Supplier Credit"

        End If

        If TypeOption3.Checked = True Then

            If POType = "B" Then

                Description = "Bill"

            End If

            If POType = "C" Then

                Description = "Supplier Credit"

            End If

        End If

        If TypeOption4.Checked = True Then

            Description = "Purchase Order"

        End If

        DoDeletePO(POID, Description, False)

        InDeleteThing = False

    End Sub

    Private Sub LocateBut_Click(sender As Object, e As EventArgs) Handles LocateBut.Click

        If InLocateBut Then Return
        InLocateBut = True

        LocateButClick()

        InLocateBut = False

    End Sub

    Private InLocateBut As Boolean

    ''' <summary>
    ''' Reads the supplier id, reference and supplier name from the selected row before the access
    ''' check. It then opens or focuses the single BillPayListForm and filters it to these values.
    ''' The TypeOf test skips filtering if the returned reference is not that form.
    ''' </summary>
    Private Sub LocateButClick()

        If POGrid.CurRow Is Nothing Then Return

        Dim s1 = GetInteger(POGrid.CellValues(POGrid.CurRow.Index, 1))
        Dim PORef As String = POGrid.CellValues(POGrid.CurRow.Index, 4)
        Dim SName As String = POGrid.CellValues(POGrid.CurRow.Index, 5)

        If CheckAccess(5, -1, "Access denied." & vbCrLf & vbCrLf & "The current user does not have permission to use this function.") = False Then Return

        Dim f = GoToUniqueForm(GetType(BillPayListForm), False, 0)
        Dim ff = GetFormRefFromID(f)
        If TypeOf ff Is BillPayListForm Then CType(ff, BillPayListForm).SetFilters(s1, SName, PORef)

    End Sub

    Private Sub PaymentBut_Click(sender As Object, e As EventArgs) Handles PaymentBut.Click

        If InPayButClick Then Return
        InPayButClick = True

        PaymentButClick()

        InPayButClick = False

    End Sub

    Private InPayButClick As Boolean

    ''' <summary>
    ''' Passes the row's supplier id and PO id to start a payment against that document.
    ''' </summary>
    Private Sub PaymentButClick()

        If POGrid.CurRow Is Nothing Then Return

        Dim pID = GetInteger(POGrid.CellValues(POGrid.CurRow.Index, 0))
        Dim sID = GetInteger(POGrid.CellValues(POGrid.CurRow.Index, 1))

        DoBillPayment(0, sID, pID)

    End Sub

    Private InRemoveCompleted As Boolean

    Private Sub RemoveBut_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RemoveBut.Click

        If InRemoveCompleted Then Return
        InRemoveCompleted = True

        RemoveCompleted()

        InRemoveCompleted = False

    End Sub

    ''' <summary>
    ''' Prompts for a cutoff date that defaults to today, and cancelling the prompt returns before
    ''' anything is changed. Only purchase orders dated on or before the cutoff whose item
    ''' quantities are fully received are deleted, together with their items, in a single batch.
    ''' </summary>
    Private Sub RemoveCompleted()

        Dim cutoff As Integer
        Dim RetDate As Integer = GetMyDateFromDate(Date.Now)

        If GetSingleDate(RetDate) = False Then Return

        cutoff = RetDate

        If YesNo("Are you sure you want to remove all completed purchase orders " &
               "that fall on or before the cutoff date of: " & GetDateStringFromMyDate(cutoff) &
               "?" & vbCrLf & vbCrLf & "Warning - this action cannot be undone!",
               "Remove POs?") = False Then Return

        If InitOp("Removing completed POs", False, False, False) = False Then Return

        Dim dt1 As DataTable = Nothing
        Dim dt2 As DataTable = Nothing
        Dim SQLcmd As String = ""
        Dim batchcount As Integer = 0

        If MySQLQuickQuery("Select POID FROM POs WHERE POType = 'P'" _
                           & " AND PODate <= " & cutoff, dt1, False) Then

            For a = 0 To dt1.Rows.Count - 1

                With dt1.Rows(a)

                    ' A PO with no item rows gives a NULL sum and is kept. A PO is removed only
                    ' when SUM(qty-received) is exactly zero.
                    If MySQLQuickQuery("select SUM(qty-received) AS `out`" _
                                       & " FROM POItems WHERE POID = " & .Item("POID"), dt2, False) = True AndAlso
                        IsDBNull(dt2.Rows(0).Item("out")) = False AndAlso
                        dt2.Rows(0).Item("out") = 0 Then

                        AddToBatchSQL("DELETE FROM POs WHERE POID = " & .Item("POID"), SQLcmd, False, False)
                        AddToBatchSQL("DELETE FROM POItems WHERE POID = " & .Item("POID"), SQLcmd, False, False)
                        batchcount = batchcount + 1

                    End If

                End With

                ' Progress is reported for every candidate, whether or not it was queued for
                ' deletion.
                OpStatusProgressUpdate(a, dt1.Rows.Count, "records")

            Next

        End If

        If SQLcmd <> "" Then

            OpStatusUpdate("Removing POs...", False)

            ' A return value of -1 signals failure. The grid is reloaded only after a successful
            ' delete.
            If MySQLExecute(SQLcmd, False, "Removing POs", True) = -1 Then

                MyMsgBox("Unable to remove POs.", "Automation", False, "")

            Else

                MyMsgBox("Successfully removed " & batchcount.ToString & " POs.", "Automation", False, "")
                RefreshPOGrid()

            End If

        Else

            MyMsgBox("No eligible POs to remove.", "Automation", False, "")

        End If

        ' Pairs with the successful InitOp above. No path after that call returns before reaching
        ' this line.
        EndOp(False)

    End Sub

    Private Sub StockBut_Click(sender As Object, e As EventArgs) Handles StockBut.Click

        If InStockRequired Then Return
        InStockRequired = True

        StockButClick()

        InStockRequired = False

    End Sub

    Private InStockRequired As Boolean

    ''' <summary>
    ''' Runs the "Stock required" report with argument 1.
    ''' </summary>
    Private Sub StockButClick()

        DoReport("Stock required", 1)

    End Sub

End Class
