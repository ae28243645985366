' Lists the files stored for the current remote profile in a grid, with thumbnails for jpg and png
' entries, and lets the user upload, delete, open or insert them. PrepMe builds the grid and fills
' it through RefreshPicList, which upload, delete and the refresh button call again.
' RefreshingPics and CancelRefresh are shared between the fill loop and the closing paths: closing
' sets the cancel flag, pauses once and stays open if the fill is still running. Thumbnails are
' cached under temp and opened files under files, both beside the application path.
Imports System.IO
Imports TenTec.Windows.iGridLib
Imports Automation.Glob

Public Class RemotePicForm

    ''' <summary>
    ''' Read after each token in the fill loop to stop it early; the fill sets it back to False when
    ''' it ends or fails, and PrepMe clears it before the first fill.
    ''' </summary>
    Dim CancelRefresh As Boolean = False
    ''' <summary>
    ''' True only while RefreshPicList_ runs; it blocks a second fill and tells the closing paths to
    ''' wait.
    ''' </summary>
    Dim RefreshingPics As Boolean = False

    ''' <summary>
    ''' Grid column indexes matching positions in the header array passed to SetupGridFromArray;
    ''' column 0 is the _ID column, which nothing here fills.
    ''' </summary>
    Const Col_Thumb As Integer = 1
    Const Col_Filename As Integer = 2
    Const Col_Filesize As Integer = 3
    Const Col_Check As Integer = 4

    Private Sub RemotePicForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        ' A per-handler static flag ignores clicks that arrive while the previous click is still
        ' being handled; every button handler below uses the same guard.
        Static Busy As Boolean
        If Busy Then Exit Sub
        Busy = True
        OKButClick()
        Busy = False
    End Sub

    Private Sub OKButClick()
        ' Setting the flag first lets a running fill stop at its next token; if it is still
        ' running after the pause, the form stays open and the user must click again.
        CancelRefresh = True
        If RefreshingPics Then
            Pause(1)
            If RefreshingPics Then
                Exit Sub
            End If
        End If
        Close()
    End Sub

    Private Sub DeleteBut_Click(sender As Object, e As EventArgs) Handles DeleteBut.Click
        Static Busy As Boolean
        If Busy Then Exit Sub
        Busy = True
        DelClick()
        Busy = False
    End Sub

    Private Sub DelClick()
        If PicGrid.CurRow Is Nothing Then Exit Sub
        If Not YesNo("Are you sure you want to delete the selected remote image?", "Delete remote image?") Then Exit Sub

        Dim URL As String = "https://www.sitestore.example/databases/remove.php"

        Dim VarList As Dictionary(Of String, String) = New Dictionary(Of String, String)
        VarList.Add("ProfileID", RemoteDBID)
        VarList.Add("Key", "YOUR_API_KEY")
        VarList.Add("File", PicGrid.CellValues(PicGrid.CurRow.Index, Col_Filename))

        Dim Result As String = MyPostURL(URL, VarList)

        ' The server reply is plain text: exactly OK means deleted, and any other reply is shown
        ' as the error.
        If Result = "OK" Then

            MyMsgBox("Remote file deleted.", "Automation", False, "")
            RefreshPicList()
            Exit Sub

        End If

        MyMsgBox("Error while deleting remote file: " & Result, "Automation", False, "")

    End Sub

    Private Sub InsertBut_Click(sender As Object, e As EventArgs) Handles InsertBut.Click
        Static Busy As Boolean
        If Busy Then Exit Sub
        Busy = True
        InsertClick()
        Busy = False
    End Sub

    Private Sub InsertClick()
        If PicGrid.CurRow Is Nothing Then Exit Sub
        ' Uses the full-size file address, not the thumbnail one; the name is escaped so spaces
        ' and symbols survive in the path.
        Dim URL As String = "https://www.sitestore.example/databases/files/" & RemoteDBID & "/" & System.Uri.EscapeDataString(PicGrid.CellValues(PicGrid.CurRow.Index, Col_Filename))
        Dim Frm As System.Windows.Forms.Form = GetFormRefFromID(DependencyID)
        ' Only an EEEForm found by DependencyID receives the picture; any other form, or none,
        ' leaves this form open and nothing happens.
        If TypeOf (Frm) Is EEEForm Then
            Dim F As EEEForm = DirectCast(Frm, EEEForm)
            F.InsertPic(URL)
            Close()
        End If
    End Sub

    Public Overrides Sub PrepMe()
        ' Cleared before filling so a cancel left from an earlier use of the form cannot stop the
        ' new list at its first token.
        CancelRefresh = False
        SetupPicGrid()
        RefreshPicList()
    End Sub

    Private Sub SetupPicGrid()
        SetupGridFromArray(PicGrid, {"_ID", "Thumbnail", "File name", "File size", "^"})
    End Sub

    Private Sub UploadBut_Click(sender As Object, e As EventArgs) Handles UploadBut.Click
        Static Busy As Boolean
        If Busy Then Exit Sub
        Busy = True
        ' The list is refreshed only when the server accepted the upload.
        If UploadClick() Then
            RefreshPicList()
        End If
        Busy = False
    End Sub

    Private Function UploadClick() As Boolean
        UploadClick = False
        Dim Filename As String = FileDLG("Select image for upload...", "", "", 1, 5, 1, Me)
        ' An empty result ends the upload with no message.
        If Filename = "" Then Return False

        If Not MyFileExists(Filename) Then
            MyMsgBox("File not found: " & Filename, "Automation", False, "")
            Return False
        End If

        If FileLen(Filename) = 0 Then
            MyMsgBox("File is zero length: " & Filename, "Automation", False, "")
            Return False
        End If

        WaitOn()

        Dim S As StatusForm = CreateStatus("Transferring " & Filename)

        Dim URL As String = "https://www.sitestore.example/databases/upload.php"

        Dim VarList As Dictionary(Of String, String) = New Dictionary(Of String, String)
        VarList.Add("Key", "YOUR_API_KEY")
        VarList.Add("ProfileID", RemoteDBID)
        Dim Result As String = MyPostURL(URL, VarList, "TheFile", Filename)

        ' Both are undone before the reply is checked, so they clear on success and failure alike.
        WaitOff()
        NoStatus(S)

        If Result <> "OK" Then
            MyMsgBox("File upload failed:" & Result, "Automation", False, "")
            Return False
        End If
        Return True
    End Function
    Private Sub RefreshPicList()
        ' A call while a fill is under way returns at once rather than queueing another fill.
        If RefreshingPics Then Exit Sub
        RefreshingPics = True
        RefreshPicList_()
        RefreshingPics = False
    End Sub

    Private Sub RefreshPicList_()

        WaitOn()

        Dim LocalFilename As String
        Dim Ext As String
        Dim FileSize As String
        Dim Count As Integer = 0

        PicGrid.Rows.Clear()

        ' A fresh image list per fill stops thumbnails piling up across refreshes; the old list is
        ' disposed only after the grid points at the new one.
        Dim IL As New ImageList
        Dim OldIL As ImageList = PicGrid.ImageList
        PicGrid.ImageList = IL
        If OldIL IsNot Nothing Then OldIL.Dispose()
        IL.ImageSize = New Size(100, 120)

        ' Indexes 0 to 4 are fixed icons in the order doc, jpg, pdf, png, xls; the fallback below
        ' uses 3 for png and 1 for jpg, and loaded thumbnails are added after these.
        IL.Images.Add(My.Resources.ImageResource.icon_doc)
        IL.Images.Add(My.Resources.ImageResource.icon_jpg)
        IL.Images.Add(My.Resources.ImageResource.icon_pdf)
        IL.Images.Add(My.Resources.ImageResource.icon_png)
        IL.Images.Add(My.Resources.ImageResource.icon_xls)

        Dim TempFolder As String = AppDotPath() & "temp\"

        If Not MyDirectoryCreate(TempFolder) Then
            MyMsgBox("Unable to create temp folder: " & TempFolder, "Automation", False, "")
            WaitOff()
            CancelRefresh = False
            Exit Sub
        End If

        Dim URL As String = "https://www.sitestore.example/databases/fileinfo.php"

        Dim VarList As Dictionary(Of String, String) = New Dictionary(Of String, String)

        Dim Result() As String = Nothing
        VarList.Add("DBID", RemoteDBID)

        ' The reply is a flat token list, three entries per file: FILE, name, size. For example
        ' FILE, a.jpg, 2048, FILE, b.pdf, 10 gives two rows; the I + 2 bound check skips a
        ' trailing record missing its name or size, and other tokens are passed over.
        If GetSubmission(URL, VarList, Result) Then
            For I As Integer = LBound(Result) To UBound(Result)
                If Result(I) = "FILE" And I + 2 <= UBound(Result) Then
                    Dim Filename As String = Result(I + 1)
                    FileSize = ShowFileSize(Result(I + 2))
                    Ext = GetFileExtension(Filename)
                    Count += 1
                    Dim R As iGRow = PicGrid.Rows.Add()
                    R.Cells(Col_Filename).Value = Filename
                    R.Cells(Col_Filesize).Value = FileSize
                    ' Only jpg and png names get a thumbnail; other types get a row with no image.
                    If Ext = "jpg" Or Ext = "png" Then
                        URL = "https://www.sitestore.example/databases/files/" & RemoteDBID & "/thumbnail/" & System.Uri.EscapeDataString(Filename)
                        LocalFilename = TempFolder & Filename
                        Dim Status As String = ""
                        ' The name comes from the server, so it must resolve inside the temp
                        ' folder before use as a local path; a thumbnail already in temp is reused
                        ' rather than downloaded again.
                        If Not IsInsideFolder(TempFolder, LocalFilename) Then
                            Status = "Invalid file name: " & Filename
                        ElseIf Not MyFileExists(LocalFilename) Then
                            Status = MyDownloadFile(URL, LocalFilename)
                        End If
                        ' An empty status means the file was cached or downloaded; if loading then
                        ' returns -1 the row keeps no image and default height, while any status
                        ' text falls back to the type icon.
                        If Status = "" Then
                            Dim ImageIndex As Integer = LoadImageToImageList(IL, LocalFilename)
                            If ImageIndex <> -1 Then
                                R.Cells(Col_Thumb).ImageIndex = ImageIndex
                                R.Height = IL.ImageSize.Height
                            End If
                        Else
                            Select Case Ext
                                Case "png"
                                    R.Cells(Col_Thumb).ImageIndex = 3
                                    R.Height = 120
                                Case "jpg", "jpeg"
                                    R.Cells(Col_Thumb).ImageIndex = 1
                                    R.Height = 120
                            End Select
                        End If
                    End If
                End If
                ' Checked once per token, so a cancel stops at the next token and keeps the rows
                ' already added.
                If CancelRefresh Then
                    Exit For
                End If
            Next
        End If

        WaitOff()
        ' Cleared on both exit paths so one cancel affects only the fill it interrupted.
        CancelRefresh = False

    End Sub

    Public Function IsRefreshingPics() As Boolean
        Return RefreshingPics
    End Function

    Private Shared Function IsInsideFolder(Folder As String, FilePath As String) As Boolean
        Try
            ' An empty folder means the current directory; GetFullPath resolves .. segments, so a
            ' name like ..\x.jpg lands outside the base and fails the test.
            Dim BasePath As String = Path.GetFullPath(If(Folder = "", ".", Folder))
            ' The trailing separator stops a sibling folder such as temp2 from passing as inside
            ' temp.
            If Not BasePath.EndsWith(Path.DirectorySeparatorChar) Then BasePath &= Path.DirectorySeparatorChar
            Dim FullPath As String = Path.GetFullPath(FilePath)
            ' The length test rejects the folder itself; any exception from an unusable path gives
            ' False.
            Return FullPath.StartsWith(BasePath, StringComparison.OrdinalIgnoreCase) AndAlso FullPath.Length > BasePath.Length
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Sub DoCancelRefresh()
        CancelRefresh = True
    End Sub

    Private Sub DoShow()
        If PicGrid.CurRow Is Nothing Then Exit Sub
        Dim Row As Integer = PicGrid.CurRow.Index
        Dim Filename As String = PicGrid.CellValues(Row, Col_Filename)
        Dim Ext As String = GetFileExtension(Filename)
        Dim LocalFolder As String = AppDotPath() & "files\"

        If Not MyDirectoryCreate(LocalFolder) Then
            MyMsgBox("Unable to create local folder: " & LocalFolder, "Automation", False, "")
            Exit Sub
        End If

        Dim LocalFilename As String = LocalFolder & Filename

        ' Same containment check as the thumbnail cache, applied to the folder for full-size
        ' files.
        If Not IsInsideFolder(LocalFolder, LocalFilename) Then
            MyMsgBox("Invalid file name: " & Filename, "Automation", False, "")
            Exit Sub
        End If

        ' A file already present locally is opened as is, without checking the server copy.
        If Not MyFileExists(LocalFilename) Then
            Dim Status As String = MyDownloadFile("https://www.sitestore.example/databases/files/" & RemoteDBID & "/" & System.Uri.EscapeDataString(Filename), LocalFilename)
            If Status <> "" Then
                MyMsgBox("Unable to download file." & vbCrLf & vbCrLf & Status, "Automation", False, "")
            End If
        End If

        ' Checked again because a failed download leaves nothing to open.
        If MyFileExists(LocalFilename) Then
            LaunchURL(LocalFilename)
        End If


    End Sub

    Private Sub PicGrid_Click(sender As Object, e As EventArgs) Handles PicGrid.Click
    End Sub

    Private Sub PicGrid_CellDoubleClick(sender As Object, e As iGCellDoubleClickEventArgs) Handles PicGrid.CellDoubleClick
        If Not PicGrid.CurRow Is Nothing Then
            WaitOn()
            DoShow()
            WaitOff()
        End If
    End Sub

    ''' <summary>
    ''' Asks the fill to cancel and pauses once; returns True only if it is still running, and False
    ''' when nothing was running or it stopped in time.
    ''' </summary>
    Public Overrides Function ExtraCancelReason() As Boolean
        If RefreshingPics Then
            DoCancelRefresh()
            Pause(1)
            If RefreshingPics Then Return True
        End If
        Return False
    End Function

    Private Sub RefreshBut_Click(sender As Object, e As EventArgs) Handles RefreshBut.Click
        Static Busy As Boolean
        If Busy Then Exit Sub
        Busy = True
        RefreshPicList()
        Busy = False
    End Sub
End Class
