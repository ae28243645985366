' Loads the parts of one stock take into a grid, grouped by location or by category. While the
' stock take has no end date, the user can enter counted quantities, and these are written back to
' STInventory in batches. On Update, the counts are applied to Parts inside a transaction, and the
' stock take is stamped with an end date and a variation value. A read-only stock take gets a
' locked grid and buttons, and shows its variation instead. The Processing flag blocks re-entry
' while an action runs, and FormReady stops the grouping handlers from rebuilding the grid before
' PrepMe has run once.
Imports TenTec.Windows.iGridLib

Public Class StockTakeDetailsForm
    ''' <summary>
    ''' Set to True for the duration of the OK, Update, Worksheet and Variation actions, so a second
    ''' click during a long save is ignored.
    ''' </summary>
    Dim Processing As Boolean = False
    ''' <summary>
    ''' Both header arrays keep Count at index 7 and the hidden cost at 8, whichever grouping is
    ''' chosen; On Hand is index 6 and PartID index 0, which other methods use as literal numbers.
    ''' </summary>
    Private Const Col_Count As Integer = 7
    Private Const Col_Cost As Integer = 8

    ''' <summary>
    ''' True only while one of the guarded button actions is running.
    ''' </summary>
    Public Overrides Function ExtraCancelReason() As Boolean
        Return Processing
    End Function
    Public Overrides Sub PrepMe()
        Dim Query As String
        Dim TempTable As DataTable = Nothing

        ' Nothing is loaded and FormReady stays unchanged unless the text holds a valid stock take
        ' id.
        If ValidID(StockTakeID.Text) Then
            ' The two queries differ only in the order of the Location and Category columns and in
            ' the sort, and the header arrays follow the same order, so every column index used
            ' elsewhere stays valid.
            If GroupOpt0.Checked = True Then
                Query = "Select Parts.PartID,Location,FullCategory,PartNumber,Part,STAllocated,STQuantity,Counted,STCost FROM ((STInventory INNER JOIN Parts ON STInventory.PartID = Parts.PartID) " _
                        & "LEFT JOIN Locations ON Parts.LocationID = Locations.LocationID) LEFT JOIN Categories ON Parts.CategoryID = Categories.CategoryID " _
                        & "WHERE StockTakeID = " & GetInteger(StockTakeID.Text) & " ORDER BY Location,PartNumber,Part"
                SetupGridFromArray(STGrid, {"_PartID", "Location", "Category", "Part Number", "Part", "Allocated", "On Hand", "Count", "_Cost"})
            Else
                Query = "Select Parts.PartID,FullCategory,Location,PartNumber,Part,STAllocated,STQuantity,Counted,STCost FROM ((STInventory INNER JOIN Parts ON STInventory.PartID = Parts.PartID) " _
                        & "LEFT JOIN Locations ON Parts.LocationID = Locations.LocationID) LEFT JOIN Categories ON Parts.CategoryID = Categories.CategoryID " _
                        & "WHERE StockTakeID = " & GetInteger(StockTakeID.Text) & " ORDER BY FullCategory,PartNumber,Part"
                SetupGridFromArray(STGrid, {"_PartID", "Category", "Location", "Part Number", "Part", "Allocated", "On Hand", "Count", "_Cost"})
            End If
            MySQLQuickQuery(Query, TempTable, False)

            'If Count Complete set readonly else readwrite
            For col As Integer = 0 To STGrid.Cols.Count - 1
                ' A column is read-only unless it is the Count column and the end date is zero;
                ' for column 7 on an open stock take this is False Or False, so it is editable,
                ' while once an end date exists every column is locked.
                STGrid.Cols(col).CellStyle.ReadOnly = CType((col <> Col_Count Or GetMyDateFromString(EndDate.Text) <> 0), iGBool)
            Next
            PopulateGrid(STGrid, TempTable, False, PickMode.PM_Nothing, False, -1, "", -1, "", False, False)
            CleanupDT(TempTable)
            CheckStatus()
            ' Set only after the grid is filled, so the group option handlers do nothing during
            ' the initial load.
            FormReady = True
        End If
    End Sub
    Private Sub CheckStatus()
        ' A zero result from EndDate means the stock take is still open: the editing buttons are
        ' enabled and the variation fields stay hidden until it is closed.
        Dim CanEdit As Boolean = (GetMyDateFromString(EndDate.Text) = 0)

        ResetBut.Enabled = CanEdit
        SameBut.Enabled = CanEdit
        WorksheetBut.Enabled = CanEdit
        UpdateBut.Enabled = CanEdit
        VarLabel.Visible = Not CanEdit
        Variation.Visible = Not CanEdit
    End Sub
    Private Sub StockTakeDetailsForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        BigForm(Me)
    End Sub
    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        Me.Close()
    End Sub
    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        If Not Processing Then
            Processing = True
            DoOK()
            Processing = False
        End If
    End Sub
    ''' <summary>
    ''' Counts are saved before the form's other fields via UpdateForm, and the form is finished
    ''' only when both succeed; otherwise it stays open. Processing is cleared before FinishForm
    ''' runs.
    ''' </summary>
    Private Sub DoOK()
        If SaveStockTakeValues(False) Then
            If UpdateForm(Me, False, False) Then
                Processing = False
                SaveOriginalValues()
                FinishForm(Me, "", 0)
            End If
        End If
    End Sub

    Private Sub ResetBut_Click(sender As Object, e As EventArgs) Handles ResetBut.Click
        STGrid.BeginUpdate()
        For row As Integer = 0 To STGrid.Rows.Count - 1
            ' Clears every count to zero; the change is not saved until OK, Update, a report or a
            ' regroup calls SaveStockTakeValues.
            STGrid.Cells(row, Col_Count).Value = 0
        Next
        STGrid.EndUpdate()
    End Sub
    Private Sub SameBut_Click(sender As Object, e As EventArgs) Handles SameBut.Click
        STGrid.BeginUpdate()
        For row As Integer = 0 To STGrid.Rows.Count - 1
            ' Copies the On Hand value (column 6) into Count for every row, so rows the user
            ' leaves alone show no variation.
            STGrid.Cells(row, Col_Count).Value = STGrid.Cells(row, 6).Value
        Next
        STGrid.EndUpdate()
    End Sub
    Private Sub STGrid_Click(sender As Object, e As EventArgs) Handles STGrid.Click
    End Sub
    Private Sub STGrid_BeforeCommitEdit(sender As Object, e As iGBeforeCommitEditEventArgs) Handles STGrid.BeforeCommitEdit
        ' Rejects any non-numeric entry, so an edited Count cell never holds text; cells loaded
        ' without a value are caught later by CheckCountValues.
        If IsNumeric(e.NewValue) = False Then
            e.Result = iGEditResult.Cancel
        End If
    End Sub
    Private Sub STGrid_AfterCommitEdit(sender As Object, e As iGAfterCommitEditEventArgs) Handles STGrid.AfterCommitEdit
        HaveGridChanges = True
    End Sub
    ''' <summary>
    ''' Returns True without writing anything once the stock take has an end date. Otherwise every
    ''' count must be numeric; then one UPDATE per row with a valid PartID is collected into batch
    ''' strings and executed one batch at a time. With MustHave set, the variation label is
    ''' recalculated afterwards.
    ''' </summary>
    Public Function SaveStockTakeValues(MustHave As Boolean) As Boolean
        Dim Command As String = ""
        Dim Batch As New List(Of String)
        Dim StockTakeIDVal As Integer
        Dim Status As StatusForm
        Dim BatchCount As Integer
        Dim PartVal As Integer
        Dim CountVal As Double
        Dim SaveFailed As Boolean = False

        If GetMyDateFromString(EndDate.Text) = 0 Then
            If CheckCountValues(MustHave) Then
                StockTakeIDVal = GetInteger(StockTakeID.Text)
                WaitOn()
                Status = CreateStatus("Calculating...")
                Batch.Clear()
                'Cycle through the array
                For i As Integer = 0 To STGrid.Rows.Count - 1
                    PartVal = GetInteger(STGrid.Cells(i, 0).Value)
                    CountVal = GetDouble(STGrid.Cells(i, Col_Count).Value)
                    If ValidID(PartVal) Then
                        AddToBatchSQL("UPDATE STInventory SET Counted = " & CountVal & " WHERE PartID = " & PartVal & " AND StockTakeID = " & StockTakeIDVal, Command, False, False)
                    End If

                    ' A batch is closed when i is a multiple of 100, so 250 rows give batches
                    ' holding row 0, rows 1–100, rows 101–200, and finally rows 201–249 after the
                    ' loop.
                    If i Mod 100 = 0 Then
                        If Command <> "" Then Batch.Add(Command)
                        Command = ""
                        StatusProgressUpdate(Status, i, STGrid.Rows.Count, "records", False)
                    End If
                Next
                If Command <> "" Then Batch.Add(Command)
                StatusUpdate(Status, "Saving...", False)
                BatchCount = 0
                For Each Command In Batch
                    ' Execution stops at the first batch that returns -1; this method opens no
                    ' transaction, so batches already run stay written.
                    If MySQLExecute(Command, False, "Stocktake update", False) = -1 Then
                        SaveFailed = True
                        Exit For
                    End If
                    BatchCount += 1
                    StatusProgressUpdate(Status, BatchCount, Batch.Count, " batch records", False)
                Next
                NoStatus(Status)
                WaitOff()
                If SaveFailed Then
                    MyMsgBox("Stock take save failed.", "Automation", False, "")
                    Return False
                End If

                If MustHave Then CalcVariation()
                Return True
            Else
                Return False
            End If
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Sums (Count − On Hand) × cost over all rows; for example, a count of 8 against 10 on hand at
    ''' a cost of 2.50 adds −5.00 to the total.
    ''' </summary>
    Public Sub CalcVariation()
        If CheckCountValues(True) Then
            Dim Counted, InDB, Var As Double
            Dim Total As Decimal = 0

            For row As Integer = 0 To STGrid.Rows.Count - 1
                Counted = GetDouble(STGrid.Cells(row, Col_Count).Value)
                InDB = GetDouble(STGrid.Cells(row, 6).Value)
                Var = Counted - InDB
                Total += Var * GetCurrency(STGrid.Cells(row, Col_Cost).Value)
            Next
            Variation.Text = FormatCurrency(Total)
        End If
    End Sub
    ''' <summary>
    ''' Stops at the first row whose count is not numeric, shows the message and moves the current
    ''' row there. An empty grid passes.
    ''' </summary>
    Public Function CheckCountValues(MustHave As Boolean) As Boolean
        For i As Integer = 0 To STGrid.Rows.Count - 1
            If IsNumeric(STGrid.Cells(i, Col_Count).Value) = False Then
                MyMsgBox("You must enter a value for the count.", "Automation", False, "")

                STGrid.CurRow.Index = i
                Return False
            End If
        Next
        Return True
    End Function

    Private Sub UpdateBut_Click(sender As Object, e As EventArgs) Handles UpdateBut.Click
        If Not Processing Then
            Processing = True
            DoUpdate()
            Processing = False
        End If
    End Sub
    ''' <summary>
    ''' Saves the counts (every one required), asks for confirmation, then reads the stored
    ''' STInventory rows joined to Parts. From these it builds the Parts and STInventory changes
    ''' plus the StockTakes close-off. All batches run in one transaction, followed by
    ''' TransactionStockTake, and the transaction is committed only if every step succeeds.
    ''' </summary>
    Private Sub DoUpdate()
        Dim Status As StatusForm
        Dim TempTable As DataTable = Nothing
        Dim Command As String = ""
        Dim Batch As New List(Of String)
        Dim ErrorFound, Fail As Boolean
        Dim StockTakeIDVal, BatchCount, i As Integer
        Dim QueryStr As String
        Dim VarTotal, VarDiff As Decimal
        Dim QtyDiff, QtyVal As Double
        Dim VDiff As Decimal
        Dim CurrVar As Decimal


        If SaveStockTakeValues(True) Then
            If YesNo("Are you sure you want to adjust your current inventory to reflect the count entered for this StockTake?", "Update Inventory?") Then
                WaitOn()
                Status = CreateStatus("Calculating...")
                StockTakeIDVal = GetInteger(StockTakeID.Text)
                VarTotal = 0
                Batch.Clear()
                'read all the rows
                QueryStr = "Select *,STInventory.PartID AS `STPartID` FROM STInventory LEFT JOIN Parts ON STInventory.PartID = Parts.PartID WHERE StockTakeID = " & StockTakeIDVal
                If MySQLQuickQuery(QueryStr, TempTable, False) Then
                    For i = 0 To TempTable.Rows.Count - 1
                        With TempTable.Rows(i)
                            ' The LEFT JOIN leaves PartNumber null when the part no longer exists;
                            ' such a row gets no stock changes, and its STInventory entry is
                            ' deleted when it still carries a valid part id.
                            If IsDBNull(.Item("PartNumber")) Or Not ValidID(.Item("PartID")) Then
                                'V3.1.11 Added, check to see if the STInventory row does have a partID
                                If ValidID(.Item("STPartID")) Then
                                    'If not, and PartID exists (e.g. someone has edited the DB) then remove the rogue STInventory entry
                                    AddToBatchSQL("DELETE FROM STInventory WHERE StockTakeID = " & StockTakeIDVal & " AND PartID = " & .Item("STPartID"), Command, False, False)
                                End If
                            Else
                                'All is well find the rows diff and check to see if diff
                                VDiff = 0
                                QtyDiff = 0
                                CurrVar = 0
                                QtyVal = .Item("Quantity")
                                VarDiff = .Item("TotalValue")
                                ' Unit cost comes from the part's stored value per unit, or from
                                ' Parts.Cost when the quantity is zero. For example, Quantity 10
                                ' and TotalValue 25 give CurrVar 2.5; a count of 8 then gives
                                ' VDiff = 20 − 25 = −5 and QtyDiff = −2.
                                If QtyVal = 0 Then
                                    CurrVar = .Item("Cost")
                                Else
                                    CurrVar = MyRound(VarDiff / QtyVal)
                                End If
                                ' Parts is changed only when the count differs from the stored
                                ' quantity. The STInventory row is updated in every case,
                                ' recording the differences (zero when unchanged), the quantity
                                ' and the unit cost used.
                                If .Item("Counted") <> QtyVal Then
                                    VDiff = MyRound(.Item("Counted") * CurrVar) - VarDiff
                                    QtyDiff = .Item("Counted") - QtyVal
                                    'Calc the variation value
                                    VarTotal += VDiff
                                    'Update Parts
                                    AddToBatchSQL("UPDATE Parts SET TotalValue = TotalValue + " & VDiff & ", Quantity = Quantity + " & QtyDiff & " WHERE PartID = " & .Item("PartID"), Command, False, False)
                                End If
                                'V3.1.11 Moved out of the above loop so that Value variation can change even of quantities haven't
                                'Update STInventory where All ok even if item in stocktake has been deleted from DB
                                AddToBatchSQL("UPDATE STInventory SET VDiff = " & VDiff & ", QDiff = " & QtyDiff & ", STQuantity = " & QtyVal & ", STCost = " & CurrVar _
                                    & " WHERE StockTakeID = " & StockTakeIDVal & " AND PartID = " & .Item("PartID"), Command, False, False)
                            End If
                        End With
                        ' Batches are closed on the same 100-row rhythm as in SaveStockTakeValues.
                        If i Mod 100 = 0 Then
                            If Command <> "" Then
                                Batch.Add(Command)
                                Command = ""
                            End If
                            StatusProgressUpdate(Status, i, TempTable.Rows.Count, "records", False)
                        End If
                    Next
                Else
                    ' A failed read returns before any write has been queued or executed.
                    CleanupDT(TempTable)
                    NoStatus(Status)
                    WaitOff()
                    MyMsgBox("Stock take update failed.", "Automation", False, "")
                    Return
                End If

                CleanupDT(TempTable)
                'Update StockTakes
                AddToBatchSQL("UPDATE StockTakes SET EndDate = " & GetMyDateFromDate(Now) & ", Variation = " & VarTotal & " WHERE StockTakeID = " & StockTakeIDVal, Command, False, False)
                If Command <> "" Then
                    Batch.Add(Command)
                    Command = ""
                End If
                StatusUpdate(Status, "Applying...", False)
                'Save to DB
                ErrorFound = False
                Fail = False
                ' Fail marks an open transaction that must be rolled back on error; if the
                ' transaction cannot begin, ErrorFound is set and no batch runs.
                If MyBeginTransaction("StockTake", False) Then
                    Fail = True
                Else
                    ErrorFound = True
                End If
                If Not ErrorFound Then
                    BatchCount = 0
                    For Each Command In Batch
                        If MySQLExecute(Command, False, "Stocktake update", False) = -1 Then
                            ErrorFound = True
                            Exit For
                        End If
                        BatchCount += 1
                        StatusProgressUpdate(Status, BatchCount, Batch.Count, " batch records", False)
                    Next
                End If
                If Not ErrorFound Then
                    'Update Parts
                    If TransactionStockTake(StockTakeIDVal) Then
                        MyCommit("StockTake")
                        Fail = False
                    Else
                        ErrorFound = True
                    End If
                End If
                NoStatus(Status)
                WaitOff()
                If ErrorFound Then
                    If Fail Then MyRollback("StockTake")
                    MyMsgBox("Stock take update failed.", "Automation", False, "")
                Else
                    ' On success the form's own fields are set to today and the total, so
                    ' CheckStatus locks the buttons without reloading.
                    EndDate.Text = Date.Now.ToString("dd/MM/yy")
                    Variation.Text = FormatCurrency(VarTotal)
                    CheckStatus()
                    MyMsgBox("Your Inventory has been updated successfully.", "Inventory Updated", False, "")
                    ' Marks the accounts pick list as out of date after the change.
                    PickListIsOld(PickMode.PM_Accounts)
                End If
            End If
        End If
    End Sub
    Private Sub WorksheetBut_Click(sender As Object, e As EventArgs) Handles WorksheetBut.Click
        If Not Processing Then
            Processing = True
            PrintWorksheet()
            Processing = False
        End If
    End Sub
    Private Sub PrintWorksheet()
        Dim GroupField As String = ""

        ' The report is grouped the same way as the grid, and the user chooses whether On Hand
        ' values are printed.
        If GroupOpt0.Checked Then
            GroupField = "Location"
        Else
            GroupField = "Category"
        End If
        Dim Ans As Boolean = YesNo("Do you want to show the current On-Hand values?", "Show On-Hand?")
        DoWorksheetReport(GetInteger(StockTakeID.Text), Ans, GroupField, Description.Text)
    End Sub
    Private Sub VariationBut_Click(sender As Object, e As EventArgs) Handles VariationBut.Click
        If Not Processing Then
            Processing = True
            PrintVariation()
            Processing = False
        End If
    End Sub
    Private Sub PrintVariation()
        Dim GroupField As String = ""

        If GroupOpt0.Checked Then
            GroupField = "Location"
        Else
            GroupField = "Category"
        End If
        ' The variation report is built only after every count is saved and the form's own fields
        ' are stored.
        If SaveStockTakeValues(True) Then
            If UpdateForm(Me, False, False) Then
                DoVariationReport(GetInteger(StockTakeID.Text), GroupField, Description.Text)
            End If
        End If
    End Sub
    Private Sub STGrid_TextBoxKeyUp(sender As Object, e As iGTextBoxKeyUpEventArgs) Handles STGrid.TextBoxKeyUp
        HandleGridCursorKeys(STGrid, e.KeyData)
    End Sub

    Private Sub GroupOpt1_CheckedChanged(sender As Object, e As EventArgs) Handles GroupOpt1.CheckedChanged
        ' Only the option that becomes checked acts, so one switch rebuilds the grid once; the
        ' counts are saved first, and the grid is not rebuilt if saving fails.
        If FormReady AndAlso GroupOpt1.Checked = True AndAlso SaveStockTakeValues(False) Then PrepMe()
    End Sub

    Private Sub GroupOpt0_CheckedChanged(sender As Object, e As EventArgs) Handles GroupOpt0.CheckedChanged
        If FormReady AndAlso GroupOpt0.Checked = True AndAlso SaveStockTakeValues(False) Then PrepMe()
    End Sub
End Class
