''' <summary>
''' Shows and edits the notes for one job, kept in Comments with LinkType 'Job' and LinkID equal to
''' JobID. JobID must be set before PrepMe runs, because LoadComments only queries when JobID is a
''' valid ID and otherwise empties the grid. Adding and editing go through DoComment, and removing
''' runs a direct DELETE. After a delete, or when a Comment Update event arrives, the form sends a
''' Comment Update message for the job and reloads the grid.
''' </summary>
Public Class TechNotesForm
    Public JobID As Int32

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        Me.Close()
    End Sub

    Private Sub AddNoteBut_Click(sender As Object, e As EventArgs) Handles AddNoteBut.Click
        If ValidID(JobID) Then
            DoComment(0, "Job", JobID)
        End If
    End Sub

    Private Sub CommentGrid_Click(sender As Object, e As EventArgs) Handles CommentGrid.Click
    End Sub

    Private Sub CommentGrid_CellDoubleClick(sender As Object, e As TenTec.Windows.iGridLib.iGCellDoubleClickEventArgs) Handles CommentGrid.CellDoubleClick
        If CommentGrid.CurRow IsNot Nothing Then
            ' Column 0 holds CommentID, the first field of the query in LoadComments.
            Dim CommentID As Integer = CommentGrid.Cells(CommentGrid.CurRow.Index, 0).Value

            If ValidID(CommentID) Then
                ' Editing passes the existing ID with an empty link type and a 0 link ID. Adding
                ' instead passes ID 0 together with the job link.
                DoComment(CommentID, "", 0)
            End If
        End If
    End Sub

    Private Sub RemoveNoteBut_Click(sender As Object, e As EventArgs) Handles RemoveNoteBut.Click
        If CommentGrid.CurRow IsNot Nothing Then
            Dim CommentID As Integer = CommentGrid.Cells(CommentGrid.CurRow.Index, 0).Value

            If ValidID(CommentID) Then
                If YesNo("Are you sure you want to delete this comment?", "Delete comment?") Then
                    MySQLExecute("DELETE FROM Comments WHERE CommentID = " & CommentID, False, "", False)
                    ' Tells other forms, keyed by JobID, that this job's comments have changed.
                    FormMessage(FormID, "Comment Update", JobID, 0)
                    LoadComments()
                End If
            End If
        End If
    End Sub

    Public Overrides Sub PrepMe()
        LoadComments()
    End Sub

    Public Overrides Sub MyEvent(what As String, id As Object)
        Select Case what
            Case "Comment Update"
                FormMessage(FormID, "Comment Update", JobID, 0)
                LoadComments()
        End Select
    End Sub

    Sub LoadComments()
        Dim DT As DataTable = Nothing

        If ValidID(JobID) Then
            ' Newest notes come first, and CommentID breaks ties between notes that have the same
            ' date.
            MySQLQuickQuery("Select CommentID,CommentDate,Comment FROM Comments WHERE LinkType = 'Job' AND LinkID = " & JobID & " ORDER BY CommentDate DESC,CommentID DESC", DT, False)

            ' The grid layout is rebuilt on every load, before the rows are filled.
            SetupGridFromArray(CommentGrid, {"_ID", "Date", "Notes"})
            PopulateGrid(CommentGrid, DT, False, PickMode.PM_Nothing, False, -1, "", -1, "", False, False)

            For I = 0 To CommentGrid.Rows.Count - 1
                CommentGrid.Rows(I).CellStyle.TextAlign = TenTec.Windows.iGridLib.iGContentAlignment.TopLeft
            Next
        Else
            NothingInGrid(CommentGrid)
        End If
    End Sub
End Class
