''' <summary>
''' Lists stocktakes in a grid, newest start date first, and lets a user who passes access check 8
''' create, open or delete them. Creation takes two steps. NewST opens a separate form, and the work
''' is done only when a "New Stocktake" event reaches MyEvent with a dictionary of filter settings.
''' NewStocktake then inserts a StockTakes row and one STInventory row per matching part. Deleting
''' and creating both rebuild the grid, and opening a stocktake passes the ID from grid column 0 to
''' DoStockTake.
''' </summary>
Public Class StockTakeForm

    Private Sub StockTakeForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        RefreshStockGrid()
    End Sub

    ''' <summary>
    ''' Events other than the two named here are ignored; for "New Stocktake" the id argument
    ''' carries the parameter dictionary, not an ID.
    ''' </summary>
    Public Overrides Sub MyEvent(what As String, id As Object)
        Select Case what
            Case "Stocktake Update"
                RefreshStockGrid()

            Case "New Stocktake"
                NewStocktake(id)

        End Select
    End Sub

    Private Sub EditBut_Click(sender As Object, e As EventArgs) Handles EditBut.Click
        EditST()
    End Sub

    Private Sub NewBut_Click(sender As Object, e As EventArgs) Handles NewBut.Click
        NewST()
    End Sub

    Private Sub NewST()

        If Not CheckAccess(8, -1, "Access denied." & vbCrLf & vbCrLf & "The current user does not have permission to use this function.") Then
            Exit Sub
        End If

        Dim frm As New NewStockTakeForm
        ' The new form receives this form's FormID as OrigID; no stocktake is created here.
        frm.OrigID = FormID

        MyShowForm(frm)

    End Sub

    Private Sub DeleteBut_Click(sender As Object, e As EventArgs) Handles DeleteBut.Click
        DeleteST()
    End Sub

    Private Sub EditST()
        Dim STID As Integer

        If Not CheckAccess(8, -1, "Access denied." & vbCrLf & vbCrLf & "The current user does not have permission to use this function.") Then
            Exit Sub
        End If

        If StockGrid.CurRow Is Nothing Then Exit Sub
        ' Column 0 holds StockTakeID because RefreshStockGrid selects it first.
        STID = GetInteger(StockGrid.Cells(StockGrid.CurRow.Index, 0).Value)
        DoStockTake(STID)
    End Sub


    Private Sub StockGrid_Click(sender As Object, e As EventArgs) Handles StockGrid.Click

    End Sub

    Private Sub StockGrid_CellDoubleClick(sender As Object, e As TenTec.Windows.iGridLib.iGCellDoubleClickEventArgs) Handles StockGrid.CellDoubleClick
        EditST()
    End Sub

    Private Sub DeleteST()
        Dim STID As Integer

        If Not CheckAccess(8, -1, "Access denied." & vbCrLf & vbCrLf & "The current user does not have permission to use this function.") Then
            Exit Sub
        End If

        If StockGrid.CurRow Is Nothing Then Exit Sub
        STID = GetInteger(StockGrid.Cells(StockGrid.CurRow.Index, 0).Value)

        ' Column 3 is EndDate, so any non-empty end date marks the stocktake as finalised and
        ' blocks deletion.
        If StockGrid.Cells(StockGrid.CurRow.Index, 3).Value <> "" Then
            MyMsgBox("This stocktake has been finalised and cannot be deleted.", "Automation", False, "")
            Exit Sub
        End If

        If YesNo("Are you sure you want to delete this StockTake?", "Delete StockTake?") Then
            DeleteStockTake(STID)
            RefreshStockGrid()
        End If
    End Sub

    Private Sub RefreshStockGrid()
        Dim dt As DataTable = Nothing

        MySQLQuickQuery("Select StockTakeID,Description,StartDate,EndDate,Variation from StockTakes ORDER BY StartDate DESC", dt, False)

        ' Header order must follow the SELECT column order, since EditST and DeleteST read cells 0
        ' and 3 by position.
        SetupGridFromArray(StockGrid, {"_StockTakeID", "Description", "Start Date", "End Date", "Variation"})
        PopulateGrid(StockGrid, dt, False, PickMode.PM_Nothing, False, -1, "", -1, "", False, False)

        CleanupDT(dt)
    End Sub

    Private Sub DeleteStockTake(STID As Integer)
        ' Child STInventory rows are removed before their StockTakes header row.
        MySQLExecute("DELETE FROM STInventory WHERE StockTakeID = " & STID, False, "", False)
        MySQLExecute("DELETE FROM StockTakes WHERE StockTakeID = " & STID, False, "", False)
    End Sub

    Private Sub NewStocktake(params As Object)
        Dim s As StatusForm
        Dim STID As Integer
        Dim cnt As Integer = 0
        Dim inst As Integer = 0
        Dim n As Integer
        Dim i As Integer

        If Not CheckAccess(8, -1, "Access denied." & vbCrLf & vbCrLf & "The current user does not have permission to use this function.") Then
            Exit Sub
        End If

        ' Keys read later are SelectedPartTypes, AllowZeroOnHand, SelectedCatIDs and
        ' SelectedLocIDs, all compared as strings.
        If params Is Nothing OrElse TypeOf params IsNot Dictionary(Of String, String) Then
            MyMsgBox("Invalid parameters for new stocktake.", "Automation", False, "")
            Exit Sub
        End If

        Dim dt As DataTable = Nothing
        Dim rs As New MyRSClass
        Dim batchsql As String = ""

        s = CreateStatus("Creating stocktake...")
        WaitOn()

        Dim pq As String = ""
        Dim pt() As String = {"Inventory", "Buy-In", "Rebuild"}
        ' Builds an OR clause by substring match, e.g. "Inventory, Rebuild" gives "PartType =
        ' 'Inventory' OR PartType = 'Rebuild'".
        For i = LBound(pt) To UBound(pt)
            ' Add part type
            If InStr(params("SelectedPartTypes"), pt(i)) <> 0 Then
                If pq <> "" Then
                    pq &= " OR "
                End If
                pq &= "PartType = '" & pt(i) & "'"
            End If
        Next

        ' Add stocktake
        rs.DoQuery("StockTakes", "", "", False, True, False)
        ' The header row is inserted before any parts are scanned, so every failure path below
        ' must delete it again.
        rs.AddNew()
        rs.Item("StartDate") = GetMyDateFromDate(Date.Now)
        rs.Update(False, "n/a")
        STID = rs.ID

        CleanupMyRS(rs)

        ' Now loop through parts adding each part to the st
        pq = "Select * from Parts WHERE (" & pq & ") AND Hidden = False"

        cnt = 0
        inst = 0
        If MySQLQuickQuery(pq, dt, False) Then
            With dt
                For n = 0 To .Rows.Count - 1
                    With .Rows(n)
                        Dim qty As Double
                        Dim cost As Decimal = 0

                        qty = GetDouble(.Item("Quantity"))

                        qty = MyQRound(qty)

                        ' Zero stock uses the part's Cost and is skipped when AllowZeroOnHand is
                        ' "False"; otherwise unit cost is TotalValue / qty, e.g. 25 / 4 = 6.25
                        ' before MyRound.
                        If qty = 0 Then
                            cost = CDec(.Item("Cost"))
                            If params("AllowZeroOnHand") = False.ToString() Then GoTo NEXTPART
                        Else
                            cost = .Item("TotalValue") / qty
                            cost = MyRound(cost)
                        End If

                        Dim cat As Integer = .Item("CategoryID")
                        Dim loc As Integer = .Item("LocationID")

                        ' Filter values: "-" requires a valid ID, "*" accepts any, anything else
                        ' is a list searched for " id ", so 12 cannot match 112 provided the list
                        ' has surrounding spaces.
                        If params("SelectedCatIDs") = "-" Then
                            If Not ValidID(.Item("CategoryID")) Then GoTo NEXTPART
                        ElseIf params("SelectedCatIDs") <> "*" Then
                            If InStr(params("SelectedCatIDs"), " " & cat & " ") = 0 Then GoTo NEXTPART
                        End If
                        If params("SelectedLocIDs") = "-" Then
                            If Not ValidID(.Item("LocationID")) Then GoTo NEXTPART
                        ElseIf params("SelectedLocIDs") <> "*" Then
                            If InStr(params("SelectedLocIDs"), " " & loc & " ") = 0 Then GoTo NEXTPART
                        End If

                        ' inst counts inserted rows, while cnt counts every scanned row, skipped
                        ' or not.
                        inst += 1
                        AddToBatchSQL("INSERT INTO STInventory (StockTakeID,PartID,STAllocated,STQuantity,STCost) VALUES (" & STID & "," & .Item("PartID") & "," & .Item("Allocated") & "," & qty & "," & cost & ")", batchsql, False, False)
                    End With
' Skipped parts jump here so they still advance the batch and progress counters.
NEXTPART:
                    cnt += 1
                    ' Every 100 scanned rows the pending inserts run; a result of -1 deletes the
                    ' stocktake and clears STID so no editor opens.
                    If cnt Mod 100 = 0 Then
                        If batchsql <> "" Then
                            If MySQLExecute(batchsql, False, "New stocktake", False) = -1 Then
                                DeleteStockTake(STID)
                                STID = 0
                                GoTo DONE
                            End If
                        End If
                        batchsql = ""
                        StatusProgressUpdate(s, cnt, dt.Rows.Count, "records", False)
                    End If
                Next
            End With
        Else
            ' A failed query is treated the same as an empty result.
            MyMsgBox("You have no parts matching that criteria.", "Automation", False, "")
            DeleteStockTake(STID)
            STID = 0
            GoTo DONE
        End If

        ' With nothing inserted, the empty header is removed; otherwise the remainder since the
        ' last multiple of 100 is flushed, e.g. the last 50 of 250 rows.
        If inst = 0 Then
            MyMsgBox("You have no parts matching that criteria.", "Automation", False, "")
            DeleteStockTake(STID)
            STID = 0
        Else
            If batchsql <> "" Then
                If MySQLExecute(batchsql, False, "New stocktake", False) = -1 Then
                    DeleteStockTake(STID)
                    STID = 0
                End If
            End If
        End If
' Every path ends here so the wait state and status window are always cleared and the grid
' reflects any insert or delete.
DONE:
        WaitOff()
        NoStatus(s)

        CleanupDT(dt)

        RefreshStockGrid()

        ' STID is zero after any failure, so only a successful creation opens the new stocktake.
        If ValidID(STID) Then
            DoStockTake(STID)
        End If
    End Sub

    ''' <summary>
    ''' Closes the form without further checks.
    ''' </summary>
    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        Close()
    End Sub

End Class
