''' <summary>
''' Lists parts and services in a grid with their current category and lets the user reassign one.
''' UpdateThing fills a row from the Parts or Services table joined with Categories, and is driven
''' by "Part Update" and "Service Update" events in MyEvent. Clicking a row's ellipsis stores that
''' row's type and id in CurrentWhat and CurrentID, then opens the category picklist. A later
''' "Category" event writes the chosen CategoryID for that stored row, refreshes the row and clears
''' the stored selection, so the ellipsis click must come first.
''' </summary>
Public Class AssignCategoriesForm

    ''' <summary>
    ''' CurrentID 0 and CurrentWhat "" mean no row is waiting for a category choice.
    ''' </summary>
    Dim CurrentID As Integer = 0
    Dim CurrentWhat As String = ""

    Private Sub AssignCategoriesForm_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub

    Public Sub SetupCatGrid()

        ' Static keeps its value across calls, so the columns are built only on the first
        ' UpdateThing call rather than on every refresh.
        Static SetupDone As Boolean = False

        If Not SetupDone Then
            SetupGridFromArray(CatGrid, {"_id", "Type", "Code/PartNo", "Description", "Assign category"})
            ' Only the category column gets an ellipsis button; the other four columns are made
            ' read-only below.
            CatGrid.Cols(4).CellStyle.TypeFlags = TenTec.Windows.iGridLib.iGCellTypeFlags.HasEllipsisButton
            CatGrid.Cols(0).CellStyle.ReadOnly = TenTec.Windows.iGridLib.iGBool.True
            CatGrid.Cols(1).CellStyle.ReadOnly = TenTec.Windows.iGridLib.iGBool.True
            CatGrid.Cols(2).CellStyle.ReadOnly = TenTec.Windows.iGridLib.iGBool.True
            CatGrid.Cols(3).CellStyle.ReadOnly = TenTec.Windows.iGridLib.iGBool.True
            SetupDone = True
        End If

    End Sub

    Public Sub UpdateThing(what As String, id As Integer, Optional CanAdd As Boolean = False)

        Dim DT As DataTable = Nothing
        Dim CurrentRow As Integer = -1, RowToUpdate As Integer

        ' Only "Part" and "Service" pass, because the type picks both the table and the column
        ' names used below.
        If Not ValidID(id) OrElse (what <> "Part" And what <> "Service") Then
            Exit Sub
        End If

        SetupCatGrid()

        ' Rows match on the id and type pair, since a part and a service can have the same id.
        For I As Integer = 0 To CatGrid.Rows.Count - 1
            If CatGrid.CellValues(I, 0) = id And CatGrid.CellValues(I, 1) = what Then
                CurrentRow = I
                Exit For
            End If
        Next

        ' Without CanAdd an item not already listed is ignored, and MyEvent never passes CanAdd,
        ' so its update events only refresh existing rows.
        If CurrentRow = -1 And Not CanAdd Then
            Exit Sub
        End If

        CatGrid.BeginUpdate()

        If CurrentRow <> -1 Then
            RowToUpdate = CurrentRow
        Else
            CatGrid.Rows.Add()
            RowToUpdate = CatGrid.Rows.Count - 1
        End If

        If what = "Part" Then
            If MySQLQuickQuery("Select * from Parts LEFT JOIN Categories ON Parts.CategoryID = Categories.CategoryID " +
                                   "WHERE PartID = " & id, DT, False) Then
                With DT.Rows(0)
                    CatGrid.CellValues(RowToUpdate, 0) = id
                    CatGrid.CellValues(RowToUpdate, 1) = what
                    CatGrid.CellValues(RowToUpdate, 2) = .Item("PartNumber")
                    CatGrid.CellValues(RowToUpdate, 3) = .Item("Part")
                    ' Concatenating with "" turns a missing category from the LEFT JOIN into empty
                    ' text.
                    CatGrid.CellValues(RowToUpdate, 4) = "" & .Item("FullCategory")
                End With
            End If
        Else
            If MySQLQuickQuery("Select * from Services LEFT JOIN Categories ON Services.CategoryID = Categories.CategoryID " +
                               "WHERE ServiceID = " & id, DT, False) Then
                With DT.Rows(0)
                    CatGrid.CellValues(RowToUpdate, 0) = id
                    CatGrid.CellValues(RowToUpdate, 1) = what
                    CatGrid.CellValues(RowToUpdate, 2) = .Item("Code")
                    CatGrid.CellValues(RowToUpdate, 3) = .Item("Service")
                    CatGrid.CellValues(RowToUpdate, 4) = "" & .Item("FullCategory")
                End With
            End If
        End If

        CleanupDT(DT)

        CatGrid.EndUpdate()

    End Sub

    Public Overrides Sub MyEvent(what As String, id As Object)
        Select Case what
            Case "Part Update"
                UpdateThing("Part", GetInteger(id))
            Case "Service Update"
                UpdateThing("Service", GetInteger(id))
            Case "Category"
                If ValidID(CurrentID) And CurrentWhat <> "" Then
                    ' Table and key names are built from the type, so "Part" with id 7 updates
                    ' Parts where PartID = 7.
                    MySQLExecute("UPDATE " & CurrentWhat & "s SET CategoryID = " & GetInteger(id) & " WHERE " & CurrentWhat & "ID = " & CurrentID, False, "", False)
                    UpdateThing(CurrentWhat, CurrentID)
                End If
                ' The stored row is cleared even when nothing was written, so a second "Category"
                ' event needs a fresh ellipsis click.
                CurrentWhat = ""
                CurrentID = 0
            Case Else
                Exit Sub
        End Select
    End Sub

    Private Sub CatGrid_Click(sender As Object, e As EventArgs) Handles CatGrid.Click


    End Sub

    Private Sub CatGrid_CellEllipsisButtonClick(sender As Object, e As TenTec.Windows.iGridLib.iGEllipsisButtonClickEventArgs) Handles CatGrid.CellEllipsisButtonClick

        CurrentID = GetInteger(CatGrid.CellValues(e.RowIndex, 0))
        CurrentWhat = CatGrid.CellValues(e.RowIndex, 1)

        If Not ValidID(CurrentID) Or CurrentWhat = "" Then Exit Sub

        ' The picklist is filtered by AppliesTo, so a Part row offers only categories marked
        ' "Parts".
        DoPicklist(PickMode.PM_Categories, False, "AppliesTo = '" & CurrentWhat & "s'", FormID, 0, "", 0, False, False, False, Nothing)

    End Sub

    ''' <summary>
    ''' Each category choice is already written when it is made, so closing saves nothing further.
    ''' </summary>
    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        Me.Close()
    End Sub
End Class
