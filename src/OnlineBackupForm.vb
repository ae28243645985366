''' <summary>
''' Lists the current database's online backups in a grid and downloads the checked ones into an
''' "Online backups" folder under the application path. PrepMe fills the grid from a server response
''' that is split on "[BACK]" markers into tab-separated filename, size and timestamp rows. Each row
''' gets an unchecked box in the last column. Cell clicks and the All button toggle those boxes.
''' DownloadBack reads the checked rows and builds each remote address and local path from the
''' filename column. It gathers per-file failures into one summary message shown after the loop.
''' </summary>
Public Class OnlineBackupForm
  Private Sub OnlineBackupForm_Load(sender As Object, e As EventArgs) Handles Me.Load
  End Sub

  Private Sub AllBut_Click(sender As Object, e As EventArgs) Handles AllBut.Click
    Dim Setting As Boolean

    ' The button's Tag holds the toggle state: an empty tag means this click checks every row and
    ' sets the tag to "All", and the next click clears every row and empties the tag again.
    If GetControlTagString(AllBut) = "" Then
      Setting = True
      AllBut.Tag = "All"
    Else
      Setting = False
      AllBut.Tag = ""
    End If

    ' The checkbox column is always the last one, the "^" column set up in PrepMe.
    For i = 0 To OBGrid.Rows.Count - 1
      SetCheck(OBGrid, i, OBGrid.Cols.Count - 1, Setting)
    Next
  End Sub

  Private Sub DownloadBut_Click(sender As Object, e As EventArgs) Handles DownloadBut.Click
    ' The Static flag survives between clicks, so a click arriving while DownloadBack is still
    ' running is ignored.
    Static InProgress As Boolean

    If Not InProgress Then
      InProgress = True
      DownloadBack()
      InProgress = False
    End If
  End Sub

  Private Sub DownloadBack()
    Dim DLURL As String
    Dim LocalFilename As String
    Dim BackupsDirectory As String
    Dim FileURL As String
    Dim ErrorString As String
    Dim ProblemString As String = ""
    Dim Cnt As Integer = 0
    Dim CntDone As Integer = 0

    ' Selected rows are counted first, so nothing is created and no wait cursor is shown when
    ' nothing is checked.
    For i = 0 To OBGrid.Rows.Count - 1
      If OBGrid.CellValues(i, OBGrid.Cols.Count - 1) = True Then Cnt += 1
    Next

    If Cnt = 0 Then
      MyMsgBox("You have not selected any files to download.", "Automation", False, "")
      Exit Sub
    End If

    BackupsDirectory = AppDotPath() & "Online backups\"
    If Not MyDirectoryCreate(BackupsDirectory) Then
      MyMsgBox("Unable to create directory " & BackupsDirectory, "Automation", False, "")
      Exit Sub
    End If

    WaitOn()
    Dim S = CreateStatus("Downloading...")
    For i = 0 To OBGrid.Rows.Count - 1
      If OBGrid.CellValues(i, OBGrid.Cols.Count - 1) = True Then
        ' Column 1 holds the filename taken from the first tab field of each server row.
        DLURL = CStr(OBGrid.CellValues(i, 1))
        FileURL = "https://www.backupcloud.example/databases/backups/" & DLURL
        LocalFilename = BackupsDirectory & DLURL

        ' Server-supplied names such as "..\x.db" would resolve outside the backups folder, so
        ' these are rejected and reported in the summary rather than written.
        If Not IsInsideDirectory(LocalFilename, BackupsDirectory) Then
          If ProblemString <> "" Then ProblemString += vbNewLine
          ProblemString += "Invalid file name: " & DLURL
          Continue For
        End If

        If MyFileExists(LocalFilename) Then
          ' A file that cannot be deleted gets its own message box and is skipped without being
          ' added to the summary problems.
          If Not MyFileDelete(LocalFilename, False) Then
            MyMsgBox("Unable to delete existing local file.", "Automation", False, "")
            Continue For
          End If
        End If

        StatusUpdate(S, "Downloading " & DLURL & "...", False)
        ErrorString = MyDownloadFile(FileURL, LocalFilename)
        ' An empty string from MyDownloadFile means success; any other text is appended as a
        ' problem line.
        If ErrorString <> "" Then
          If ProblemString <> "" Then ProblemString += vbNewLine
          ProblemString += ErrorString
        Else
          CntDone += 1
        End If
      End If
    Next

    NoStatus(S)
    WaitOff()

    ' With 2 files done and 1 failed, the message gives the count and folder, a blank line, then
    ' the problem list; if neither part has text, no message appears.
    Dim MsgString As String = ""
    If CntDone > 0 Then
      MsgString = CntDone & " backup files downloaded successfully to:" & vbNewLine & vbNewLine & BackupsDirectory
    End If

    If ProblemString <> "" Then
      If MsgString <> "" Then MsgString += vbNewLine & vbNewLine
      MsgString += "Problems during download: " & vbNewLine & ProblemString
    End If

    If MsgString <> "" Then MyMsgBox(MsgString, "Automation", False, "")
  End Sub

  ''' <summary>
  ''' Both paths are made absolute and the base gets a trailing separator, so a sibling folder such
  ''' as "Online backups2" does not pass the prefix test. The length test rejects the folder itself.
  ''' Comparison ignores case, and any exception from GetFullPath counts as outside.
  ''' </summary>
  Private Shared Function IsInsideDirectory(FilePath As String, BaseDirectory As String) As Boolean
    Try
      Dim BaseFull As String = System.IO.Path.GetFullPath(BaseDirectory)
      If Not BaseFull.EndsWith(System.IO.Path.DirectorySeparatorChar) Then BaseFull &= System.IO.Path.DirectorySeparatorChar
      Dim FileFull As String = System.IO.Path.GetFullPath(FilePath)
      Return FileFull.Length > BaseFull.Length AndAlso FileFull.StartsWith(BaseFull, StringComparison.OrdinalIgnoreCase)
    Catch ex As Exception
      Return False
    End Try
  End Function

  Public Overrides Sub PrepMe()
    Dim Response As String
    Dim sl() As String
    Dim s() As String
    Dim i As Integer

    SetupGridFromArray(OBGrid, {"_OBID", "Filename", "File size", "Timestamp", "^"})
    OBGrid.Rows.Clear()

    Response = MyGetURL("https://www.backupcloud.example/databases/backuplist.php?DBName=" & MySQLGetCurrentDatabaseName())

    ' A response without any "[BACK]" marker is treated as a failed fetch, leaving the grid with
    ' headers only.
    If InStr(Response, "[BACK]") = 0 Then
      MyMsgBox("Unable to download list of backups.", "Automation", False, "")
      Exit Sub
    End If

    sl = Split(Response, "[BACK]")
    If IsArray(sl) Then
      For i = LBound(sl) To UBound(sl)
        ' Blank segments, such as any text before the first marker, are skipped. Segments with
        ' fewer than three tab fields are dropped, extra fields are ignored, and column 0 is left
        ' unset.
        If Trim(sl(i)) <> "" Then
          s = Split(sl(i), vbTab)
          If s.Length >= 3 Then
            With OBGrid.Rows.Add()
              .Cells(1).Value = s(0)
              .Cells(2).Value = s(1)
              .Cells(3).Value = s(2)
            End With
          End If
        End If
      Next
    End If

    For i = 0 To OBGrid.Rows.Count - 1
      SetCheck(OBGrid, i, OBGrid.Cols.Count - 1, False)
    Next
  End Sub

  Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
    Close()
  End Sub

  Private Sub OBGrid_Click(sender As Object, e As EventArgs) Handles OBGrid.Click
  End Sub

  Private Sub OBGrid_CellClick(sender As Object, e As TenTec.Windows.iGridLib.iGCellClickEventArgs) Handles OBGrid.CellClick
    Grid_CheckClick(OBGrid, e.RowIndex, e.ColIndex)
  End Sub
End Class
