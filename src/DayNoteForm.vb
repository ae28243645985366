''' <summary>
''' Edits the note and blocked flag for the day in DiaryDayBox. PrepMe loads the stored row, and OK
''' rewrites it as one batch (a delete, then an optional insert), then sends a "DayNote Update"
''' message.
''' </summary>
Public Class DayNoteForm
    Private Sub DayNoteForm_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub

    Public Overrides Sub PrepMe()
        Dim MyRS As DataTable = Nothing
        Dim myDate As Integer = GetMyDateFromString(DiaryDayBox.Text)
        Dim myNote As String = ""
        Dim myBlocked As Boolean = False

        ' A successful query fills the controls from the first returned row; otherwise they are
        ' left empty and unchecked.
        If MySQLQuickQuery("Select * from DayNotes WHERE DayDate = " & myDate, MyRS, False) Then
            myNote = MyRS.Rows(0)("DayNote")
            myBlocked = MyRS.Rows(0)("Blocked")
        End If
        CleanupDT(MyRS)
        DayNote.Text = myNote
        Blocked.Checked = myBlocked
    End Sub

    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        Me.Close()
    End Sub

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        Dim SQLQuery As String = ""
        Dim myDate As Long = GetMyDateFromString(DiaryDayBox.Text)
        Dim myBlocked As Boolean = Blocked.Checked
        Dim myNote As String = Trim(DayNote.Text)

        AddToBatchSQL("DELETE FROM DayNotes WHERE DayDate = " & myDate, SQLQuery, False, False)
        ' A blank note with Blocked unchecked runs only the delete, removing the day's row.
        If myBlocked Or myNote <> "" Then
            AddToBatchSQL("INSERT INTO DayNotes (DayNote,DayDate,Blocked) VALUES (" & CreateMySQLQueryString(myNote) & "," & myDate & "," & myBlocked & ")", SQLQuery, False, False)
        End If
        MySQLExecute(SQLQuery, False, "", False)
        FormMessage(FormID, "DayNote Update", 0, 0)
        Me.Close()
    End Sub
End Class
