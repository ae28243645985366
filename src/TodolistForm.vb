''' <summary>
''' Edits a to-do list's name and its ordered items in a grid whose columns hold two sequence
''' copies, the item text and a UID. PrepMe loads the items for the ChecklistID on the form. The
''' Add, Remove, Up and Down buttons change grid rows, and Renumber then rewrites the sequence
''' columns from the row positions. OK checks the name, saves the form through UpdateForm, and then
''' SaveItems writes the grid to ChecklistItems in one batch. Every method uses column indexes 0 to
''' 3, so the SELECT order and the header array must stay aligned.
''' </summary>
Public Class TodolistForm


    Private Sub TodolistForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub


    Private Sub SetupItemGrid()

        Dim SQL As String

        Dim DT As DataTable = Nothing

        ' Sequence is selected twice so that both leading grid columns get it.
        SQL = "Select Sequence,Sequence,Item,UID from CheckListItems WHERE ChecklistID = " & GetInteger(ChecklistID.Text) & " ORDER BY Sequence"
        MySQLQuickQuery(SQL, DT, False)

        SetupGridFromArray(ItemGrid, New String() {"_#", "#", "Item", "_UID"})

        PopulateGrid(ItemGrid, DT, False, PickMode.PM_Nothing, False, -1, "", -1, "", False, False)

        ItemGrid.Cols(0).CellStyle.ReadOnly = True
        ItemGrid.Cols(1).CellStyle.ReadOnly = True
        ItemGrid.Cols(2).CellStyle.ReadOnly = False
        ItemGrid.Cols(3).CellStyle.ReadOnly = True

        ItemGrid.Cols(0).SortType = TenTec.Windows.iGridLib.iGSortType.[Default]
        ItemGrid.Cols(1).SortType = TenTec.Windows.iGridLib.iGSortType.[Default]
        ItemGrid.Cols(2).SortType = TenTec.Windows.iGridLib.iGSortType.[Default]
        ItemGrid.Cols(3).SortType = TenTec.Windows.iGridLib.iGSortType.[Default]

        ItemGrid.AutoHeightRowMode = TenTec.Windows.iGridLib.iGAutoHeightRowMode.Cells

        ' Each loaded row gets a Note cell for its item text, and its height is fitted to that
        ' text.
        For I = 0 To ItemGrid.Rows.Count - 1
            ItemGrid.Cells(I, 2).Type = TenTec.Windows.iGridLib.iGCellType.Note
            ItemGrid.Cells(I, 2).TextFormatFlags = CType(&H1000, TenTec.Windows.iGridLib.iGStringFormatFlags)
            ItemGrid.Rows(I).AutoHeight()
        Next

    End Sub

    Public Overrides Sub PrepMe()

        SetupItemGrid()

    End Sub

    ''' <summary>
    ''' Writes 1-based positions into both sequence columns, so after the third row moves up it
    ''' reads 2 and the old second row reads 3.
    ''' </summary>
    Private Sub Renumber()

        For I = 0 To ItemGrid.Rows.Count - 1
            ItemGrid.Cells(I, 0).Value = I + 1
            ItemGrid.Cells(I, 1).Value = I + 1
        Next

    End Sub

    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        Me.Close()
    End Sub

    Private Function RecordOK() As Boolean

        If Checklist.Text = "" Then
            MyMsgBox("You must give this to-do list a name.", "Automation", False, "")

            MyControlFocus(Checklist)
            Return False
        End If

        Return True

    End Function

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click

        If RecordOK() = False Then Exit Sub

        If UpdateForm(Me, False, False) = False Then Exit Sub

        SaveOriginalValues()

        ' SaveItems reads ChecklistID.Text, so it runs only after the name check and UpdateForm
        ' have both succeeded.
        SaveItems()

        FinishForm(Me, "", 0)

    End Sub

    Private Sub SaveItems()


        Dim ChecklistID As Integer
        Dim UID As Integer
        Dim Item As String

        Dim SQL As String = ""


        ChecklistID = GetInteger(Me.ChecklistID.Text)

        ' Rows with UID 0 are cleared first and then re-inserted from the grid below; rows with a
        ' nonzero UID are neither deleted nor rewritten here.
        AddToBatchSQL("DELETE FROM ChecklistItems WHERE CheckListID = " & ChecklistID & " AND UID = 0", SQL, False, False)

        For I = 0 To ItemGrid.Rows.Count - 1

            UID = GetInteger(ItemGrid.Cells(I, 3).Value)
            Item = Tidy(ItemGrid.Cells(I, 2).Value)

            ' Only rows whose UID cell reads as 0, such as rows made by AddBut, are inserted, with
            ' Sequence set to their 1-based grid position.
            If UID = 0 Then
                AddToBatchSQL("INSERT INTO ChecklistItems (CheckListID,Item,Sequence) VALUES (" & ChecklistID & "," & CreateMySQLQueryString(Item) & "," & I + 1 & ")", SQL, False, False)
            End If

        Next

        ' The batch runs once, and only when SQL text has built up.
        If SQL <> "" Then
            MySQLExecute(SQL, False, "To-do list", False)
        End If

    End Sub

    Private Sub AddBut_Click(sender As Object, e As EventArgs) Handles AddBut.Click

        ItemGrid.Rows.Count += 1

        ' The new row becomes current and gets the same Note type and format flags as loaded rows.
        ItemGrid.SetCurRow(ItemGrid.Rows.Count - 1)

        ItemGrid.CurRow.Cells(2).Type = TenTec.Windows.iGridLib.iGCellType.Note
        ItemGrid.CurRow.Cells(2).TextFormatFlags = CType(&H1000, TenTec.Windows.iGridLib.iGStringFormatFlags)

        Renumber()

    End Sub

    Private Sub ItemGrid_Click(sender As Object, e As EventArgs) Handles ItemGrid.Click

    End Sub

    Private Sub ItemGrid_AfterCommitEdit(sender As Object, e As TenTec.Windows.iGridLib.iGAfterCommitEditEventArgs) Handles ItemGrid.AfterCommitEdit

        If ItemGrid.CurRow IsNot Nothing Then
            ItemGrid.CurRow.AutoHeight()
        End If

    End Sub

    Private Sub RemoveBut_Click(sender As Object, e As EventArgs) Handles RemoveBut.Click
        If ItemGrid.CurRow IsNot Nothing Then
            ItemGrid.Rows.RemoveAt(ItemGrid.CurRow.Index)
            Renumber()
        End If

    End Sub

    Private Sub DownBut_Click(sender As Object, e As EventArgs) Handles DownBut.Click
        If ItemGrid.CurRow IsNot Nothing Then
            ' With 3 rows and the current row at index 1, NewRow is 3 and the move goes ahead; at
            ' index 2, NewRow is 4 and nothing happens.
            Dim NewRow As Integer = ItemGrid.CurRow.Index + 2
            If NewRow <= ItemGrid.Rows.Count Then
                ItemGrid.CurRow.Move(NewRow)
                Renumber()
            End If
        End If
    End Sub

    Private Sub UpBut_Click(sender As Object, e As EventArgs) Handles UpBut.Click
        If ItemGrid.CurRow IsNot Nothing Then
            ' The first row cannot move up.
            If ItemGrid.CurRow.Index > 0 Then
                ItemGrid.CurRow.Move(ItemGrid.CurRow.Index - 1)
                Renumber()
            End If
        End If
    End Sub
End Class
