' Lists the files a web service holds for one job in an iGrid: jpg and png rows get thumbnails,
' other types get stock icons. From there the user can open, download or imprint files, or pick
' attachments for an open MyACMessageForm. PrepMe uses JobID and MyAC, so they must be set before
' it runs; it builds the grid, reads CertNo from JobPics and calls RefreshPicList, which posts to
' fileinfo.php and fills the rows. RefreshingPics and CancelRefresh let OK and closing ask a
' running refresh to stop. Local copies go under AppDotPath, and each path is checked with
' IsInsideFolder first.
Imports TenTec.Windows.iGridLib
Imports System.Drawing
Imports System.Windows.Forms
Imports System.IO
Imports Automation.Glob

Public Class ThumbForm

    ''' <summary>
    ''' Sent in every post to the web app and used to match already open certificate and message
    ''' forms for the same job.
    ''' </summary>
    Public JobID As Integer
    ''' <summary>
    ''' When True the form picks attachments for a MyACMessageForm with the same job ID, and PrepMe
    ''' hides the Download and Certificate buttons.
    ''' </summary>
    Public MyAC As Boolean
    ''' <summary>
    ''' Folder value from the job's non-flagged JobPics row, or empty when there is none; it enables
    ''' imprinting, prefixes the imprint text and names the local files subfolder.
    ''' </summary>
    Dim CertNo As String
    Dim FullPicPath As String
    ''' <summary>
    ''' True only while RefreshPicList_ is running; RefreshPicList uses it to refuse a second
    ''' refresh, and OK and form closing use it to wait for a cancel.
    ''' </summary>
    Dim RefreshingPics As Boolean
    ''' <summary>
    ''' Checked after each file entry in RefreshPicList_ and reset to False when a refresh ends and
    ''' in PrepMe.
    ''' </summary>
    Dim CancelRefresh As Boolean
    ''' <summary>
    ''' Set by RefreshPicList_ whenever at least one row was given a check cell.
    ''' </summary>
    Dim HaveChecks As Boolean
    ''' <summary>
    ''' Column indexes into PicGrid; index 0 is the "_PicID" column from SetupPicGrid, and Col_Check
    ''' is the last of the five columns, the same one reached elsewhere as Cols.Count - 1.
    ''' </summary>
    Const Col_Thumb As Integer = 1
    Const Col_Filename As Integer = 2
    Const Col_Filesize As Integer = 3
    Const Col_Check As Integer = 4

    Private Sub ThumbForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub EditBut_Click(sender As Object, e As EventArgs) Handles EditBut.Click
        ' Busy is a Static local, so it keeps its value between clicks and drops a click that
        ' arrives while DoEdit is still running; the other buttons use the same guard.
        Static Busy As Boolean
        If Busy Then Exit Sub
        Busy = True
        DoEdit()
        Busy = False
    End Sub

    Private Sub DoEdit()
        Dim URL As String
        Dim Result As String
        Dim post_data As Dictionary(Of String, String)

        URL = "https://www.webapp.example/jobcard/token.php"
        post_data = New Dictionary(Of String, String)
        post_data.Add("DBID", RemoteDBID)
        post_data.Add("JobID", JobID)
        post_data.Add("UserID", CurrentUserID)
        ' token.php is expected to reply with a numeric token that launch.php then accepts.
        Result = MyPostURL(URL, post_data)

        ' Accepts only a reply of 1 to 20 characters that is numeric and passes ValidID, so a
        ' token like "48213" launches while an error page or message falls through to the else
        ' branch.
        If Len(Result) >= 1 And Len(Result) <= 20 And IsNumeric(Result) And ValidID(Result) Then
            LaunchURL("https://www.webapp.example/jobcard/launch.php?TokenID=" & System.Web.HttpUtility.UrlEncode(Result))
        Else
            Dim msg As String
            msg = "Unable to launch web app (invalid token)."
            ' Short replies are appended so the server's error text reaches the user; anything 100
            ' characters or longer is left out.
            If Len(Result) < 100 Then msg = msg & vbCrLf & vbCrLf & Result
            MyMsgBox(msg, "Automation", False, "")
        End If

    End Sub

    Private Sub CertBut_Click() Handles CertificateBut.Click
        Static Busy As Boolean
        If Busy Then Exit Sub
        Busy = True
        DoCert()
        Busy = False
    End Sub

    Private Sub DoCert()
        Dim Forms As List(Of Form)
        ' Reuses an already open certificate form for this job instead of opening a second one.
        Forms = GetAllFormsOfType(GetType(CertificateForm))
        For Each MyForm As Form In Forms
            If CType(MyForm, CertificateForm).JobID = JobID Then

                MyForm.Activate()
                Exit Sub
            End If
        Next

        Dim NewForm As CertificateForm
        NewForm = New CertificateForm With {
            .JobID = JobID
        }

        MyShowForm(NewForm)
        ' PrepMe runs after the form is shown.
        NewForm.PrepMe()
    End Sub

    Private Sub DoImprint()
        Dim Filename As String
        Dim post_data As New Dictionary(Of String, String)
        Dim Result As String
        Dim Count As Integer
        Dim ErrorList As String
        Dim i As Integer
        Dim NumDone As Integer
        Dim NumOK As Integer
        Dim Extension As String
        Dim CertText As String
        Dim LocalPath As String
        Dim Msg As String
        Dim MyStatus As StatusForm
        Dim URL As String

        ErrorList = ""

        'Check that all ticked photos are suitable...
        For i = 0 To PicGrid.Rows.Count - 1
            ' First pass only checks the ticked rows and counts them, so one ticked non-jpg/png
            ' file aborts the whole run before anything is posted; Count becomes the progress
            ' total.
            If PicGrid.CellValues(i, Col_Check) = True Then
                'This one is ticked
                Filename = PicGrid.CellValues(i, Col_Filename)
                Extension = GetFileExtension(Filename)
                If Extension <> "jpg" And Extension <> "png" Then
                    MyMsgBox("Only jpg or png image files can be imprinted.", "Automation", False, "")
                    Exit Sub
                End If
                Count = Count + 1
            End If
        Next

        If Count = 0 Then
            'No files selected
            MyMsgBox("You have not selected any images to imprint.", "Automation", False, "")
            Exit Sub
        End If

        URL = "https://www.webapp.example/jobcard/imprint.php"

        WaitOn()
        MyStatus = CreateStatus("Imprinting...")

        For i = 0 To PicGrid.Rows.Count - 1

            If PicGrid.CellValues(i, Col_Check) = True Then
                'This one is ticked
                Filename = PicGrid.CellValues(i, Col_Filename)
                ' One dictionary is reused for every ticked row, so it is cleared before the
                ' fields are added again.
                post_data.Clear()
                post_data.Add("DBID", RemoteDBID.ToString)
                post_data.Add("JobID", JobID.ToString)
                post_data.Add("Filename", Filename)
                ' Text is CertNo, then the date as day/month/two-digit year, then the time as
                ' hour:minute with AM or PM; it is built fresh for each file, so files done across
                ' a minute boundary get different times.
                CertText = CertNo & " " & Date.Now.ToString("dd/MM/yy") & " " & Date.Now.ToString("h:mmtt")
                post_data.Add("text", CertText)

                Result = MyPostURL(URL, post_data)

                ' Only the exact reply "OK" counts as success; any other reply is added to
                ' ErrorList, one per line.
                If Result = "OK" Then
                    NumOK = NumOK + 1
                Else
                    'Import failed
                    If ErrorList <> "" Then ErrorList = ErrorList & vbCrLf
                    ErrorList = ErrorList & Result
                End If

                'Either way delete local file
                LocalPath = AppDotPath() & "files\" & CertNo & "\" & Filename
                ' The cached local copy sits in the same files\CertNo folder DoShow and DoDownload
                ' use, and they only download when no local file exists, so deleting it makes the
                ' next open fetch the imprinted file.
                If IsInsideFolder(AppDotPath() & "files\" & CertNo & "\", LocalPath) AndAlso MyFileExists(LocalPath) Then MyFileDelete(LocalPath, False)

                NumDone = NumDone + 1
                ' Progress goes from 1 to Count, since Count holds only the ticked rows.
                StatusProgressUpdate(MyStatus, NumDone, Count, "records", False)

            End If

        Next

        NoStatus(MyStatus)

        WaitOff()

        Msg = ""
        ' For example 1 success gives "1 successful imprint." and 3 give "3 successful imprints.";
        ' errors follow after a blank line.
        If NumOK <> 0 Then
            Msg = NumOK & " successful imprint"
            If NumOK > 1 Then Msg = Msg & "s"
            Msg = Msg & "."
        End If
        If ErrorList <> "" Then
            If Msg <> "" Then Msg = Msg & vbCrLf & vbCrLf
            Msg = Msg & "Some problems occurred during the imprinting process: " & ErrorList
        End If

        If Msg <> "" Then MyMsgBox(Msg, "Automation", False, "")

        ' Rebuilding the list also clears all ticks, because RefreshPicList_ clears every row.
        If NumOK > 0 Then RefreshPicList()

    End Sub

    Private Sub OKButClick()
        Dim Path As String
        Dim i As Integer

        ' Asks the running refresh to stop, pauses, and checks once more; if it is still running,
        ' the form stays open and the user has to press OK again.
        If IsRefreshingPics() Then

            'Wait until done...
            DoCancelRefresh()
            Pause(2)

            If IsRefreshingPics() Then
                'still cancelling...
                Exit Sub
            End If

        End If

        'Refresh is already cancelled (or has finished)
        If MyAC Then

            ' In attachment mode, every open MyACMessageForm whose JobID text matches this job has
            ' its attachments replaced by the file names of the ticked rows.
            Dim Forms As List(Of Form)
            Forms = GetAllFormsOfType(GetType(MyACMessageForm))
            For Each MyForm As Form In Forms
                If TypeOf MyForm Is MyACMessageForm Then
                    With CType(MyForm, MyACMessageForm)
                        If GetInteger(.JobID.Text) = JobID Then
                            .ClearAttachments()
                            For i = 0 To PicGrid.Rows.Count - 1
                                ' Cols.Count - 1 is the "^" column, which is Col_Check while the
                                ' grid has five columns.
                                If PicGrid.CellValues(i, PicGrid.Cols.Count - 1) = True Then
                                    Path = PicGrid.CellValues(i, Col_Filename)
                                    .AddAttachment(Path)
                                End If
                            Next
                        End If
                    End With
                End If
            Next
        End If

        Me.Close()

    End Sub

    Private Sub SetupPicGrid()
        ' The five headings become columns 0 to 4 in this order, matching the Col_ constants.
        SetupGridFromArray(PicGrid, {"_PicID", "Thumbnail", "File name", "File size", "^"})
    End Sub

    ''' <summary>
    ''' Returning True keeps the form from closing; it uses the same cancel-then-recheck step as
    ''' OKButClick, with a shorter pause.
    ''' </summary>
    Public Overrides Function ExtraCancelReason() As Boolean

        If RefreshingPics Then
            'Grid is currently refreshing - order to cancel refresh
            DoCancelRefresh()
            Pause(1)
            If RefreshingPics Then
                'Cancelling in progress - can't close form
                Return True
            Else
                Return False
            End If
        Else
            Return False
        End If

    End Function

    Public Overrides Sub PrepMe()
        Dim DT As DataTable = Nothing
        SetupPicGrid()

        DownloadBut.Visible = Not MyAC
        CertificateBut.Visible = Not MyAC

        CertNo = ""
        ' Only the first row's Folder is used; when the query reports no row, CertNo stays empty.
        If MySQLQuickQuery("Select Folder FROM JobPics WHERE JobID = " & JobID & " AND NOT Flagged", DT, False) Then
            'Normal picture(s)
            CertNo = DT.Rows(0).Item("Folder")
        End If
        CleanupDT(DT)

        ' Imprinting needs CertNo for both the imprint text and the local folder whose cached
        ' copies it deletes.
        If CertNo = "" Then
            ImprintBut.Enabled = False
        Else
            ImprintBut.Enabled = True
        End If

        CancelRefresh = False
        RefreshPicList()
    End Sub

    Private Sub RefreshPicList()
        ' Drops a refresh request while one is running, so the grid and its ImageList are never
        ' rebuilt twice at once.
        If RefreshingPics Then
            Exit Sub
        End If
        RefreshingPics = True
        RefreshPicList_()
        RefreshingPics = False
    End Sub

    Private Sub RefreshPicList_()
        'Re-populate PicGrid with required details
        Dim i As Integer, Count As Integer
        Dim OK As Boolean
        Dim Index As Integer
        Dim Filename As String
        Dim LocalFolder As String
        Dim LocalPath As String
        Dim WebPath As String
        Dim Extension As String
        Dim ImageIndex As Integer
        Dim Filesize As String
        Dim Result As String
        Dim HaveAttachment As Boolean

        WaitOn()

        HaveChecks = False
        Count = 0
        PicGrid.Rows.Clear()

        ' Each refresh gets a new ImageList; indices 0 to 4 are the stock doc, jpg, pdf, png and
        ' xls icons used by the ImageIndex numbers below, and thumbnails loaded later are added
        ' after them.
        Dim NewImageList As New ImageList
        PicGrid.ImageList = NewImageList
        NewImageList.ImageSize = New Size(100, 120)
        NewImageList.Images.Add(My.Resources.ImageResource.icon_doc)
        NewImageList.Images.Add(My.Resources.ImageResource.icon_jpg)
        NewImageList.Images.Add(My.Resources.ImageResource.icon_pdf)
        NewImageList.Images.Add(My.Resources.ImageResource.icon_png)
        NewImageList.Images.Add(My.Resources.ImageResource.icon_xls)

        ' Thumbnails are cached in temp\ under the plain file name, and one is downloaded only
        ' when no file of that name is there yet.
        LocalFolder = AppDotPath() & "temp\"
        OK = MyDirectoryCreate(LocalFolder)
        ' On failure the grid stays empty.
        If OK = False Then
            MyMsgBox("Unable to create temp folder: " & LocalFolder, "Automation", False, "")
            Exit Sub
        End If
        WebPath = "https://www.webapp.example/jobcard/fileinfo.php"

        Dim PostData As New Dictionary(Of String, String)
        Dim SubmissionMatrix() As String = Nothing

        PostData.Add("DBID", RemoteDBID)
        PostData.Add("JobID", JobID)

        ' The reply is a flat string array in which each file is the marker "FILE" followed by its
        ' name and raw size; for example {"FILE","a.jpg","20480","FILE","b.pdf","900"} gives two
        ' rows, and a triple cut short at the end is skipped by the i + 2 check.
        If GetSubmission(WebPath, PostData, SubmissionMatrix) Then
            For i = LBound(SubmissionMatrix) To UBound(SubmissionMatrix)
                If SubmissionMatrix(i) = "FILE" And i + 2 <= UBound(SubmissionMatrix) Then
                    Filename = SubmissionMatrix(i + 1)
                    Filesize = ShowFileSize(SubmissionMatrix(i + 2))

                    Extension = GetFileExtension(Filename)
                    Count = Count + 1

                    PicGrid.Rows.Add()
                    Index = PicGrid.Rows.Count - 1
                    PicGrid.CellValues(Index, Col_Filename) = Filename
                    PicGrid.CellValues(Index, Col_Filesize) = Filesize
                    ' Known document types get their stock icon and a 120-pixel row; extensions
                    ' not listed here and not jpg or png get no icon.
                    Select Case Extension
                        Case "pdf"
                            PicGrid.Cells(Index, Col_Thumb).ImageIndex = 2
                            PicGrid.Rows(Index).Height = 120
                        Case "xls", "xlsx"
                            PicGrid.Cells(Index, Col_Thumb).ImageIndex = 4
                            PicGrid.Rows(Index).Height = 120
                        Case "doc", "docx"
                            PicGrid.Cells(Index, Col_Thumb).ImageIndex = 0
                            PicGrid.Rows(Index).Height = 120
                    End Select
                    If Extension = "jpg" Or Extension = "png" Then
                        'image

                        'Load thumbnail
                        WebPath = "https://www.webapp.example/jobcard/files/" & RemoteDBID & "/" & JobID & "/thumbnail/" & System.Uri.EscapeDataString(Filename)
                        LocalPath = LocalFolder & Filename
                        Result = ""
                        ' Rejects a name that resolves outside the temp folder, such as one
                        ' containing "..\", before anything is written.
                        If Not IsInsideFolder(LocalFolder, LocalPath) Then
                            Result = "Invalid file name."
                        ElseIf Not MyFileExists(LocalPath) Then
                            Result = MyDownloadFile(WebPath, LocalPath)
                        End If

                        ' An empty Result means the thumbnail was either already cached or has
                        ' just been downloaded; LoadImageToImageList returning -1 leaves the cell
                        ' without an image.
                        If Result = "" Then
                            'Download was successful (or file already exists)
                            ImageIndex = LoadImageToImageList(NewImageList, LocalPath)
                            If ImageIndex <> -1 Then
                                PicGrid.Cells(Index, Col_Thumb).ImageIndex = ImageIndex
                                PicGrid.Rows(Index).Height = NewImageList.ImageSize.Height
                            End If
                        Else
                            ' When the thumbnail can't be fetched, the row falls back to the stock
                            ' png or jpg icon.
                            Select Case Extension
                                Case "png"
                                    PicGrid.Cells(Index, Col_Thumb).ImageIndex = 3
                                    PicGrid.Rows(Index).Height = 120
                                Case "jpg", "jpeg"
                                    PicGrid.Cells(Index, Col_Thumb).ImageIndex = 1
                                    PicGrid.Rows(Index).Height = 120
                            End Select
                        End If
                    End If

                    ' In attachment mode the tick mirrors whether the first matching message form
                    ' already has this file; otherwise, with a CertNo, an unticked box is added
                    ' for imprint selection, and with neither no check is set.
                    HaveAttachment = False
                    If MyAC Then
                        Dim Forms As List(Of Form)
                        Forms = GetAllFormsOfType(GetType(MyACMessageForm))
                        For Each MyForm As Form In Forms
                            If TypeOf MyForm Is MyACMessageForm Then
                                With CType(MyForm, MyACMessageForm)
                                    If GetInteger(.JobID.Text) = JobID Then
                                        SetCheck(PicGrid, Index, PicGrid.Cols.Count - 1, .HaveThisAttachment(Filename))
                                        HaveAttachment = True
                                        HaveChecks = True
                                        Exit For
                                    End If

                                End With
                            End If
                        Next
                    End If

                    If Not HaveAttachment And CertNo <> "" Then
                        SetCheck(PicGrid, Index, PicGrid.Cols.Count - 1, False)
                        HaveChecks = True
                    End If
                End If

                ' Cancel is only checked after a file is fully processed, so at most one more
                ' thumbnail is fetched after a cancel request.
                If CancelRefresh Then Exit For
            Next
        End If

        WaitOff()
        ' Cleared at the end so that a cancel request does not carry over into the next refresh.
        CancelRefresh = False
    End Sub

    Public Function IsRefreshingPics() As Boolean
        Return RefreshingPics
    End Function

    Public Sub DoCancelRefresh()
        CancelRefresh = True
    End Sub

    ''' <summary>
    ''' Both paths are made absolute, and a separator is added to the folder so that "temp2\x" is
    ''' not taken as inside "temp"; the file must also be longer than the folder prefix. For
    ''' example, folder "C:\App\temp\" with "C:\App\temp\..\x.jpg" resolves to "C:\App\x.jpg" and
    ''' gives False, and any path error also gives False.
    ''' </summary>
    Private Function IsInsideFolder(Folder As String, FilePath As String) As Boolean
        Try
            Dim FullFolder As String = Path.GetFullPath(Folder)
            If Not FullFolder.EndsWith(Path.DirectorySeparatorChar) Then FullFolder &= Path.DirectorySeparatorChar
            Dim FullFile As String = Path.GetFullPath(FilePath)
            Return FullFile.Length > FullFolder.Length AndAlso FullFile.StartsWith(FullFolder, StringComparison.OrdinalIgnoreCase)
        Catch
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Opens the current row's file: downloads it into files\CertNo, or files\JobID when there is
    ''' no CertNo, if it is not already cached, then launches the local copy.
    ''' </summary>
    Private Sub DoShow()
        Dim Extension As String
        Dim LocalFolder As String
        Dim LocalPath As String
        Dim Filename As String
        Dim WebPath As String
        Dim Result As String
        If PicGrid.CurRow Is Nothing Then Exit Sub

        Dim Row As Integer
        Row = PicGrid.CurRow.Index

        Filename = PicGrid.CellValues(Row, Col_Filename)
        Extension = GetFileExtension(Filename)

        LocalFolder = AppDotPath() & "files\"
        If Not MyDirectoryCreate(LocalFolder) Then
            MyMsgBox("Unable to create local folder: " & LocalFolder, "Automation", False, "")
            Exit Sub
        End If

        If CertNo <> "" Then
            LocalFolder = LocalFolder & CertNo & "\"
        Else
            LocalFolder = LocalFolder & JobID & "\"
        End If

        If Not MyDirectoryCreate(LocalFolder) Then
            MyMsgBox("Unable to create local folder: " & LocalFolder, "Automation", False, "")
            Exit Sub
        End If

        LocalPath = LocalFolder & Filename

        If Not IsInsideFolder(LocalFolder, LocalPath) Then
            MyMsgBox("Unable to download file." & vbCrLf & vbCrLf & "Invalid file name: " & Filename, "Automation", False, "")
            Exit Sub
        End If

        If Not MyFileExists(LocalPath) Then
            WebPath = "https://www.webapp.example/jobcard/files/" & RemoteDBID & "/" & JobID & "/" & System.Uri.EscapeDataString(Filename)
            Result = MyDownloadFile(WebPath, LocalPath)

            If Result <> "" Then MyMsgBox("Unable to download file." & vbCrLf & vbCrLf & Result, "Automation", False, "")

        End If

        ' Launches whenever a local file exists, even after a failed download message.
        If MyFileExists(LocalPath) Then
            LaunchURL(LocalPath)
        End If

    End Sub


    ''' <summary>
    ''' Replaces the job's non-flagged JobPics row with one whose Folder is NC, which is the value
    ''' PrepMe later reads into CertNo.
    ''' </summary>
    Private Sub QuickSaveCertificate(NC As String)

        MySQLExecute("DELETE FROM JobPics WHERE JobID = " & JobID & " AND NOT Flagged", False, "", False)

        MySQLExecute("INSERT INTO JobPics (JobID,Folder,Flagged) VALUES (" & JobID & "," & CreateMySQLQueryString(NC) & "," & GetSQLBool(False) & ")", False, "", False)

    End Sub

    Private Sub ImprintBut_Click(sender As Object, e As EventArgs) Handles ImprintBut.Click
        Static Busy As Boolean
        If Busy Then Exit Sub
        Busy = True
        DoImprint()
        Busy = False
    End Sub

    Private Sub RefreshBut_Click(sender As Object, e As EventArgs) Handles RefreshBut.Click
        Static Busy As Boolean
        If Busy Then Exit Sub
        Busy = True
        RefreshPicList()
        Busy = False
    End Sub

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        Static Busy As Boolean
        If Busy Then Exit Sub
        Busy = True
        OKButClick()
        Busy = False
    End Sub

    Private Sub PicGrid_Click(sender As Object, e As EventArgs) Handles PicGrid.Click

    End Sub

    Private Sub PicGrid_CellClick(sender As Object, e As iGCellClickEventArgs) Handles PicGrid.CellClick

        ' Grid_CheckClick receives every cell click, with the row and column that were clicked.
        Grid_CheckClick(PicGrid, e.RowIndex, e.ColIndex)
    End Sub

    Private Sub PicGrid_CellDoubleClick(sender As Object, e As iGCellDoubleClickEventArgs) Handles PicGrid.CellDoubleClick
        If PicGrid.CurRow Is Nothing Then Exit Sub
        WaitOn()
        DoShow()
        WaitOff()
    End Sub

    Private Sub DownloadBut_Click(sender As Object, e As EventArgs) Handles DownloadBut.Click
        Static Busy As Boolean
        If Busy Then Exit Sub
        Busy = True
        DoDownload()
        Busy = False
    End Sub

    ''' <summary>
    ''' Downloads every row, ticked or not, into the same folder DoShow uses, skipping files already
    ''' there and counting names that resolve outside it as failures.
    ''' </summary>
    Private Sub DoDownload()
        Dim Filename As String
        Dim LocalFolder As String
        Dim LocalPath As String
        Dim WebPath As String
        Dim Result As String
        Dim i As Integer, Count As Integer
        Dim SkippedCount As Integer
        Dim DownloadCount As Integer
        Dim FailedCount As Integer
        Dim MyStatus As StatusForm

        LocalFolder = AppDotPath() & "files\"
        If Not MyDirectoryCreate(LocalFolder) Then
            MyMsgBox("Unable to create local folder: " & LocalFolder, "Automation", False, "")
            Exit Sub
        End If

        If CertNo <> "" Then
            LocalFolder = LocalFolder & CertNo & "\"
        Else
            LocalFolder = LocalFolder & JobID & "\"
        End If

        If Not MyDirectoryCreate(LocalFolder) Then
            MyMsgBox("Unable to create local folder: " & LocalFolder, "Automation", False, "")
            Exit Sub
        End If

        MyStatus = CreateStatus("Downloading files...")

        ' Count is one less than the row count because progress is reported with i starting at 0;
        ' for 5 rows it goes 0 to 4 of 4.
        Count = PicGrid.Rows.Count - 1
        WaitOn()
        For i = 0 To PicGrid.Rows.Count - 1

            Filename = PicGrid.CellValues(i, Col_Filename)

            LocalPath = LocalFolder & Filename

            If Not IsInsideFolder(LocalFolder, LocalPath) Then
                FailedCount = FailedCount + 1
            ElseIf MyFileExists(LocalPath) Then
                SkippedCount = SkippedCount + 1
            Else
                WebPath = "https://www.webapp.example/jobcard/files/" & RemoteDBID & "/" & JobID & "/" & System.Uri.EscapeDataString(Filename)
                Result = MyDownloadFile(WebPath, LocalPath)

                If Result = "" Then
                    DownloadCount = DownloadCount + 1
                Else
                    ' Each failed download shows its own message box before the summary.
                    MyMsgBox("Unable to download file." & vbCrLf & vbCrLf & Result, "Automation", False, "")
                    FailedCount = FailedCount + 1
                End If

            End If

            StatusProgressUpdate(MyStatus, i, Count, "records", False)
        Next

        WaitOff()
        NoStatus(MyStatus)

        ' The summary reports the three counts and offers to open the folder in the shell.
        If YesNo(DownloadCount & " files downloaded." & vbCrLf & FailedCount & " files failed to download." & vbCrLf & SkippedCount & " files already exist." & vbCrLf & vbCrLf & "Files are located in: " & LocalFolder & vbCrLf & vbCrLf & "Would you like to view the folder now?", "View file folder?") Then
            LaunchURL(LocalFolder)
        End If

    End Sub

End Class
