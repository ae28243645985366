' Edits an attachment that is either free text or an ordered checklist of headings and numbered
' items, kept in an iGrid and saved as AAItems rows keyed by TextItemID. PrepMe fills the form,
' and FormReady stays False until loading ends so the type radio buttons can be set without their
' handlers firing. Every edit, delete, drag or heading toggle ends in Renumber, which renumbers
' item rows and keeps one blank row at the end for typing. On OK the form fields save first, then
' SaveActive replaces all the checklist rows for this TextItemID in one batch.
Imports TenTec.Windows.iGridLib

Public Class AttachmentForm
    Inherits MyBaseFormClass

    Private Sub AttachmentForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Description is laid exactly over the grid, and CheckTheType shows only one of them at a
        ' time, so switching type swaps views in the same space.
        Description.Location = ActiveGrid.Location
        Description.Size = ActiveGrid.Size
    End Sub

    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        Me.Close()
    End Sub

    Public Overrides Sub PrepMe()
        ' FormReady stays False until the grid is filled, so CheckTheType sets the radio buttons
        ' from IsActive rather than the reverse, and the CheckedChanged handlers do nothing.
        FormReady = False
        SetupActiveGrid()
        CheckTheType()
        If ValidID(TextItemID.Text) Then
            ' this is an existing attachment
            LoadActiveGrid()
        Else
            ' this is a new attachment
            ClearActiveGrid()
        End If
        FormReady = True
        ' Runs after FormReady is set so the numbers and the trailing blank row reflect the loaded
        ' data.
        Renumber()
    End Sub

    Private Sub SetupActiveGrid()
        ' Column 0 holds the AAItemID, column 1 the heading flag shown as a check, column 2 the
        ' item number and column 3 the editable text; later code addresses them by these indexes.
        SetupGridFromArray(ActiveGrid, {"_ItemID", "^Heading", "#", "Item"})
        ActiveGrid.Cols(0).CellStyle.ReadOnly = iGBool.True
        ActiveGrid.Cols(1).CellStyle.ReadOnly = iGBool.True
        ActiveGrid.Cols(2).CellStyle.ReadOnly = iGBool.True
        ActiveGrid.Cols(3).CellStyle.ReadOnly = iGBool.False
    End Sub

    Private Sub ClearActiveGrid()
        ActiveGrid.Rows.Clear()
    End Sub

    Private Sub LoadActiveGrid()
        Dim DT As DataTable = Nothing
        Dim TheHeading As Boolean
        Dim TheNumber As String
        Dim Counter As Integer = 0

        ClearActiveGrid()

        ' Rows come back in AAItemID order, which SaveActive relies on by inserting in grid order.
        If MySQLQuickQuery("Select * from AAItems WHERE TextItemID = " & GetInteger(TextItemID.Text) & " ORDER BY AAItemID", DT, False) Then
            For Each DR As DataRow In DT.Rows
                If GetBoolean(DR.Item("Heading")) Then
                    ' this is a heading
                    TheHeading = True
                    TheNumber = ""
                Else
                    ' this is an itemised line
                    TheHeading = False
                    ' Only non-heading rows count, so heading, item, item, heading, item gives
                    ' numbers "", 1, 2, "", 3.
                    Counter += 1
                    TheNumber = Counter
                End If

                ActiveGrid.Rows.Add()
                Dim NewRow As Integer = ActiveGrid.Rows.Count - 1
                ActiveGrid.CellValues(NewRow, 0) = DR.Item("AAItemID")
                ActiveGrid.CellValues(NewRow, 1) = TheHeading
                ActiveGrid.CellValues(NewRow, 2) = TheNumber
                ActiveGrid.CellValues(NewRow, 3) = DR.Item("Item")
            Next
        End If
        CleanupDT(DT)

        For R As Integer = 0 To ActiveGrid.Rows.Count - 1
            ' The heading flag is stored first as a raw value and then turned into a check and
            ' bold style per row, once all rows exist.
            SetCheck(ActiveGrid, R, 1, CType(ActiveGrid.CellValues(R, 1), Boolean))
            CheckHeading(R)
        Next
    End Sub

    Private Sub TypeOption0_CheckedChanged(sender As Object, e As EventArgs) Handles TypeOption0.CheckedChanged
        If FormReady Then CheckTheType()
    End Sub

    Private Sub TypeOption1_CheckedChanged(sender As Object, e As EventArgs) Handles TypeOption1.CheckedChanged
        If FormReady Then CheckTheType()
    End Sub

    Private Sub CheckTheType()
        If FormReady Then
            ' we are checking which has just been selected
            IsActive.Checked = TypeOption1.Checked
        Else
            ' need to set one of them
            If IsActive.Checked Then
                TypeOption1.Checked = True
            Else
                TypeOption0.Checked = True
            End If
        End If

        If TypeOption0.Checked Then
            ' show text
            Description.Visible = True
            ActiveGrid.Visible = False
        Else
            ' show checklist
            Description.Visible = False
            ActiveGrid.Visible = True
            ' The conversion offer is made only for a user change, not during loading, and only
            ' when the grid has no rows at all.
            If FormReady AndAlso ((Description.Text <> "") And (ActiveGrid.Rows.Count = 0)) Then
                ' there is text but no entries yet - offer to import it ..
                If YesNo("Would you like to convert the text into an active checklist?", "Convert text?") Then
                    DoConvert()
                End If
            End If
            If FormReady Then AlwaysHaveBlank()
        End If

    End Sub

    Private Sub AlwaysHaveBlank()
        Dim AddBlank As Boolean
        If ActiveGrid.Rows.Count > 0 Then
            ' there is at least one row - see if the last row has an entry
            AddBlank = ActiveGrid.CellValues(ActiveGrid.Rows.Count - 1, 3) <> ""
        Else
            ' An empty grid gets its first blank row only when the attachment is marked active.
            AddBlank = IsActive.Checked
        End If
        If AddBlank Then
            ActiveGrid.Rows.Add()
            Dim NewRow As Integer = ActiveGrid.Rows.Count - 1
            SetCheck(ActiveGrid, NewRow, 1, False)
        End If
    End Sub

    Private Sub Renumber()

        Dim counter As Integer

        counter = 0
        For R As Integer = 0 To ActiveGrid.Rows.Count - 1
            ' A row is numbered only if it is not a heading and has text, so a blank row between
            ' items keeps the sequence unbroken: item, blank, item gives 1, "", 2.
            If ActiveGrid.CellValues(R, 1) = False And ActiveGrid.CellValues(R, 3) <> "" Then
                counter = counter + 1
                ActiveGrid.CellValues(R, 2) = counter.ToString
            Else
                ActiveGrid.CellValues(R, 2) = ""
            End If
        Next

        ' Every caller that reorders or edits rows relies on this to restore the trailing blank
        ' row.
        AlwaysHaveBlank()
    End Sub

    Private Sub CheckHeading(R As Integer)
        If CType(ActiveGrid.CellValues(R, 1), Boolean) Then
            ' this is a heading
            ActiveGrid.Rows(R).CellStyle.Font = New Font(ActiveGrid.Font, FontStyle.Bold)
        Else
            ' this is itemised
            ActiveGrid.Rows(R).CellStyle.Font = New Font(ActiveGrid.Font, FontStyle.Regular)
        End If
    End Sub

    Private Sub DoConvert()

        ' CRLF and lone LF are both folded to CR first so text with any mix of line endings splits
        ' into one line per line break.
        Dim Lines() As String = Split(Description.Text.Replace(vbCrLf, vbCr).Replace(vbLf, vbCr), vbCr)
        Dim ln As String
        Dim R As Integer

        If IsArray(Lines) Then

            ' Conversion replaces any existing rows; every line becomes an item, never a heading.
            ClearActiveGrid()

            For Each ln In Lines
                ln = Trim(ln)
                If ln <> "" Then
                    ActiveGrid.Rows.Add()
                    R = ActiveGrid.Rows.Count - 1
                    ' Strips an existing manual numbering: "  12. Check oil " trims to "12. Check
                    ' oil", loses "12" and the full stop, and becomes "Check oil".
                    ln = RemoveLeadingNumbers(ln)
                    ln = RemoveLeadingFullStop(ln)
                    ln = Trim(ln)
                    ActiveGrid.CellValues(R, 3) = ln
                    SetCheck(ActiveGrid, R, 1, False)
                End If
            Next

            Renumber()

        End If
    End Sub

    ''' <summary>
    ''' Skips only leading digits, so "3a" becomes "a", an all-digit line becomes "" and an empty
    ''' string is returned unchanged.
    ''' </summary>
    Function RemoveLeadingNumbers(input As String) As String
        Dim index As Integer = 0
        While index < input.Length AndAlso Char.IsDigit(input(index))
            index += 1
        End While
        Return input.Substring(index)
    End Function

    ''' <summary>
    ''' Removes at most one full stop, so "..x" becomes ".x".
    ''' </summary>
    Function RemoveLeadingFullStop(input As String) As String
        If Not String.IsNullOrEmpty(input) AndAlso input(0) = "."c Then
            Return input.Substring(1)
        Else
            Return input
        End If
    End Function

    Private Sub ActiveGrid_Click(sender As Object, e As EventArgs) Handles ActiveGrid.Click
    End Sub

    Private Sub ActiveGrid_CellClick(sender As Object, e As iGCellClickEventArgs) Handles ActiveGrid.CellClick
        ' Only clicks on the heading column toggle the flag; the row is then restyled and the
        ' numbers recomputed because a heading takes no number.
        If e.ColIndex = 1 Then
            Grid_CheckClick(ActiveGrid, e.RowIndex, e.ColIndex)
            CheckHeading(e.RowIndex)
            Renumber()
        End If
    End Sub

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        ' The Static flag keeps its value between clicks, so a second OK click arriving while the
        ' save is still running, for example while a confirmation dialog is open, is ignored.
        Static WorkingOnSave As Boolean
        If Not WorkingOnSave Then
            WorkingOnSave = True
            OKButClick()
            WorkingOnSave = False
        End If
    End Sub

    Private Sub OKButClick()
        Dim TheID As Integer = GetInteger(TextItemID.Text)
        If ValidID(TheID) Then
            Dim DT As DataTable = Nothing
            ' Counts distinct jobs that have stored values for this checklist, since grouping by
            ' JobID leaves one row per job.
            If MySQLQuickQuery("Select COUNT(*) as `jbs` FROM (Select JobID FROM AAValues WHERE TextItemID = " & TheID & " GROUP BY JobID) tb1", DT, False) Then
                If Not IsDBNull(DT.Rows(0).Item("jbs")) AndAlso DT.Rows(0).Item("jbs") > 0 Then
                    ' Declining leaves the method before anything is written, so the form stays
                    ' open and unchanged.
                    If Not YesNo("Results have been saved for this checklist on " & DT.Rows(0).Item("jbs") & " job(s). If you alter this checklist you will lose those results." & vbCrLf & vbCrLf & "Are you sure you want to continue?", "Alter checklist, lose previous results?") Then Exit Sub
                End If
                CleanupDT(DT)
            End If
        End If
        If UpdateForm(Me, True, False) Then
            ' Runs only after UpdateForm succeeds, so the checklist rows are written after the
            ' form's own fields are saved.
            SaveActive()
            SaveOriginalValues()
            FinishForm(Me, "", 0)
        End If
    End Sub

    Private Sub SaveActive()
        Dim SQLQuery As String = ""
        Dim IsHeading As Boolean
        Dim ItemDesc As String
        Dim R As Integer
        Dim TheID As Integer

        TheID = GetInteger(TextItemID.Text)
        If ValidID(TheID) Then
            ' Old rows are deleted and the current grid rows reinserted in the same batch, so the
            ' stored order follows the grid order.
            AddToBatchSQL("DELETE FROM AAItems WHERE TextItemID = " & TheID, SQLQuery, False, False)
            For R = 0 To ActiveGrid.Rows.Count - 1
                IsHeading = ActiveGrid.CellValues(R, 1) = True
                ItemDesc = ActiveGrid.CellValues(R, 3)
                ' Blank rows, including the trailing one kept by AlwaysHaveBlank, are not saved.
                If Trim(ItemDesc) <> "" Then
                    AddToBatchSQL("INSERT INTO AAItems (TextItemID,Item,Heading) VALUES (" & TheID & "," & CreateMySQLQueryString(ItemDesc) & "," & IsHeading & ")", SQLQuery, False, False)
                End If
            Next
            If SQLQuery <> "" Then
                MySQLExecute(SQLQuery, False, "Save Active Attachment", False)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Holds the row being dragged, and -1 when no drag is in progress; the mouse handlers act only
    ''' when it is set.
    ''' </summary>
    Private DragRow As Integer = -1

    Private Sub ActiveGrid_StartDragCell(sender As Object, e As iGStartDragCellEventArgs) Handles ActiveGrid.StartDragCell
        BeginDrag(e.RowIndex)
    End Sub

    Private Sub ActiveGrid_MouseMove(sender As Object, e As MouseEventArgs) Handles ActiveGrid.MouseMove
        If DragRow <> -1 Then
            If ActiveGrid.IsPointOverCellsArea(e.X, e.Y) Then
                Dim C As iGCell = ActiveGrid.Cells.FromPoint(e.X, e.Y)
                If Not C Is Nothing Then
                    Dim R As Integer = C.RowIndex
                    ' The dragged row moves one step at a time as the pointer crosses rows, and
                    ' DragRow then follows it to its new index.
                    If R <> DragRow Then
                        ' we have moved to a new row - move down if dragging down, and move up if dragging up
                        If DragRow > R Then
                            ' moving up
                            ActiveGrid.Rows(DragRow).Move(R)
                        Else
                            ' moving down
                            ActiveGrid.Rows(R).Move(DragRow)
                        End If
                        DragRow = R
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub ActiveGrid_MouseUp(sender As Object, e As MouseEventArgs) Handles ActiveGrid.MouseUp
        CancelDrag()
    End Sub

    Private Sub ActiveGrid_LostFocus(sender As Object, e As EventArgs) Handles ActiveGrid.LostFocus
        CancelDrag()
    End Sub

    Private Sub CancelDrag()
        If DragRow <> -1 Then
            DragRow = -1
            ActiveGrid.Cursor = Cursors.Default
            Cursor.Current = Cursors.Default
            ' Numbers are not updated while rows are moved, so they are recomputed once the drag
            ' ends on mouse up or loss of focus.
            Renumber()
        End If
    End Sub

    Private Sub BeginDrag(r As Integer)
        DragRow = r
        ActiveGrid.Cursor = Cursors.SizeNS
        Cursor.Current = Cursors.SizeNS
    End Sub

    Private Sub ActiveGrid_KeyDown(sender As Object, e As KeyEventArgs) Handles ActiveGrid.KeyDown
        If Not ActiveGrid.CurRow Is Nothing Then
            If e.KeyCode = Keys.Delete Then
                ActiveGrid.Rows.RemoveAt(ActiveGrid.CurRow.Index)
                ' Deleting the blank row or the last filled row is followed by Renumber, which
                ' adds a new blank row if one is needed.
                Renumber()
            End If
        End If
    End Sub

    Private Sub ActiveGrid_AfterCommitEdit(sender As Object, e As iGAfterCommitEditEventArgs) Handles ActiveGrid.AfterCommitEdit
        Renumber()
    End Sub

    Private Sub Description_TextChanged(sender As Object, e As EventArgs) Handles Description.TextChanged
    End Sub

    Private Sub CopyBut_Click(sender As Object, e As EventArgs) Handles CopyBut.Click
        If Not ValidID(GetInteger(TextItemID.Text)) Then
            MyMsgBox("This checklist has not been saved, unable to copy.", "Automation", False, "")
        Else
            CopyChecklist(GetInteger(TextItemID.Text))
        End If
    End Sub

    Private Sub PasteBut_Click(sender As Object, e As EventArgs) Handles PasteBut.Click

        Dim ID As Integer = GetInteger(TextItemID.Text)
        ' A valid ID is needed before the user is warned, and pasting a checklist onto itself is
        ' refused.
        Dim NewID As Integer = PasteChecklist()
        If ValidID(NewID) Then
            If NewID = ID Then
                MyMsgBox("Cannot paste the same checklist to itself.", "Automation", False, "")
            Else
                If YesNo("Warning - Pasting a checklist will overwrite the current checklist." & vbCrLf & vbCrLf & "Are you sure you want to do this?", "Overwrite checklist?") Then
                    ' no need to do this .. just pull it back up ..
                    Dim F As Form = GetFormRefFromID(DoAttachmentDetails(NewID))
                    If TypeOf F Is AttachmentForm Then
                        Dim TheForm As AttachmentForm = CType(F, AttachmentForm)
                        ' need to alter the ID
                        TheForm.TextItemID.Text = ID.ToString
                        TheForm.Title.Text &= "(2)"

                        TheForm.Activate()
                        MyMsgBox("Checklist pasted.", "Automation", False, "")
                        ' Called before closing this form, which is replaced by the opened one.
                        SaveOriginalValues()
                        Me.Close()
                    End If
                End If
            End If
        End If
    End Sub

End Class
