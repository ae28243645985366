' Fetches a date-bounded log from a web endpoint, shows it in a grid, exports the grid to CSV, and
' shows a row's details on double-click. PrepMe loads the date combos and builds the grid columns,
' and only then sets FormReady, so MyEvent begins refreshing on date changes. A refresh posts the
' dates and time-zone offset, checks for a leading "*" in the reply, and fills rows from
' tab-separated lines. Busy flags stop export and refresh from re-entering themselves.
Imports System.ComponentModel
Imports TenTec.Windows
Imports Automation.Glob
Public Class STPLogForm
    Inherits MyBaseFormClass

    Private Sub STPLogForm_Load(sender As Object, e As EventArgs) Handles Me.Load
    End Sub

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Set only while an export runs, so a repeated click during export does nothing.
    ''' </summary>
    Private ExportBusy As Boolean
    Private Sub ExportBut_Click(sender As Object, e As EventArgs) Handles ExportBut.Click
        If Not ExportBusy Then
            ExportBusy = True
            ExportButClick()
            ExportBusy = False
        End If
    End Sub

    Private Sub ExportButClick()
        'Export grid
        Dim fname As String
        Dim Line As String

        If LogGrid.Rows.Count = 0 Then Exit Sub

        fname = FileDLG("Select folder for export file...", "stplog.csv", AppDotPath(), 2, 11, 2, Me)
        ' An empty name means no file was chosen, so nothing is written.
        If fname = "" Then Exit Sub

        Line = ""
        ' These 15 header names follow the same order as the 15 grid columns in SetupLogGrid, so
        ' each CSV column lines up with its header.
        Line += "Log ID,Timestamp,Application,AppID,Computer,User,From,Role,Action,Conversation ID,Message ID,Result,Code,Description,Details"

        Dim R As Integer
        For R = 0 To LogGrid.Rows.Count - 1
            ' Each row is preceded by CRLF, so the text has no trailing line break.
            Line = Line & vbCrLf & GetCSVLine(LogGrid, R)
        Next R

        ' The success message appears only when MyWriteFile returns True.
        If MyWriteFile(fname, Line, False) Then
            MyMsgBox("Export successful to: " & fname, "Automation", False, "")
        End If
    End Sub

    Private Function GetCSVLine(ByVal G As iGridLib.iGrid, ByVal r As Integer) As String
        Dim S As String
        S = ""
        For c As Integer = 0 To G.Cols.Count - 1
            Dim V As String
            V = CStr(G.CellValues(r, c))
            V = DoubleQuotesOut(V)
            ' A value is quoted only if it contains a comma, e.g. a,b becomes "a,b". InStr returns
            ' a position, and any non-zero position counts as True.
            If InStr(V, ",") Then V = """" & V & """"
            If S <> "" Then S += ","
            S += V
        Next c
        Return S
    End Function

    Private RefreshBusy As Boolean

    Public Sub RefreshLogGrid()
        ' This guard stops a second refresh, for example one triggered by MyEvent, from starting
        ' while one is running. WaitOn and WaitOff bracket the work.
        If Not RefreshBusy Then
            RefreshBusy = True
            WaitOn()
            RefreshLogGrid_()
            WaitOff()
            RefreshBusy = False
        End If
    End Sub

    Public Sub RefreshLogGrid_()
        Dim PostVars As New Dictionary(Of String, String)
        Dim SD As Integer
        Dim ED As Integer
        Dim Response As String

        SD = GetMyDateFromString(StartDate.Text)
        ED = GetMyDateFromString(EndDate.Text)
        ' A zero from either date is treated as unparseable, and the refresh stops before anything
        ' is sent.
        If SD = 0 Or ED = 0 Then
            MyMsgBox("Invalid date range for STP log.", "Automation", False, "")
            Exit Sub
        End If

        Dim sMy As String
        sMy = GetDateFromMyDate(SD, "").ToString("yyyy-MM-dd")

        Dim eMy As String
        eMy = GetDateFromMyDate(ED, "").ToString("yyyy-MM-dd")

        Dim H As Double
        H = GetTimeZoneHourDiff()

        Dim URL As String
        URL = "https://www.vendorcloud.example/stp/log.php"

        PostVars.Add("MBOID", CStr(MBOID))
        PostVars.Add("sd", sMy)
        PostVars.Add("ed", eMy)
        ' Invariant culture keeps the decimal point a period, so 5.5 is sent as "5.5", never
        ' "5,5".
        PostVars.Add("tzd", H.ToString(System.Globalization.CultureInfo.InvariantCulture))
        Response = MyPostURL(URL, PostVars)

        ' A leading "*" marks success. Anything else is shown whole as the error text, and the
        ' grid is left unchanged.
        If Strings.Left(Response, 1) <> "*" Then
            MyMsgBox("Unable to obtain log details: " & Response, "Automation", False, "")
            Exit Sub
        End If

        Dim Lines() As String
        Lines = Split(Response, vbLf)
        If IsArray(Lines) Then
            LogGrid.BeginUpdate()
            LogGrid.Rows.Clear()
            For i As Integer = LBound(Lines) To UBound(Lines)
                ' Lines that are blank or hold only "*" are skipped. Field j of each other line
                ' goes into cell j.
                If Not (Trim(Lines(i)) = "" Or Trim(Lines(i)) = "*") Then
                    Dim R As iGridLib.iGRow = LogGrid.Rows.Add
                    Dim CS As String()
                    CS = Split(Lines(i), vbTab)
                    If IsArray(CS) Then
                        For j As Integer = 0 To CS.Length - 1
                            R.Cells(j).Value = CS(j)
                        Next j
                    End If
                End If
            Next i
            LogGrid.EndUpdate()
        End If

    End Sub

    Public Sub SetupLogGrid()
        ' The order of this array sets the column indexes. Refresh fills cells by tab position,
        ' export writes columns in order, and double-click reads the last column.
        SetupGridFromArray(LogGrid,
                           {"_LogID", "Timestamp", "_Application", "_AppID", "_Computer", "_User", "_From", "_Role", "_Action",
                                  "Conversation ID", "Message ID", "Result", "Code", "Description ", "Details"})

    End Sub

    Public Overrides Sub MyEvent(ByVal what As String, ByVal id As Object)
        If FormReady Then
            Select Case what
                ' Edited date boxes go through MyDateUpdate before the refresh. A range change
                ' refreshes directly.
                Case "StartDate", "EndDate"
                    MyDateUpdate(Me)
                    RefreshLogGrid()
                Case "DateRangeChange"
                    RefreshLogGrid()
            End Select
        End If
    End Sub

    Private Sub LogGrid_Click(sender As Object, e As EventArgs) Handles LogGrid.Click

    End Sub

    Private Sub LogGrid_CellDoubleClick(sender As Object, e As iGridLib.iGCellDoubleClickEventArgs) Handles LogGrid.CellDoubleClick
        Dim DetailsCol As Integer
        If LogGrid.CurRow Is Nothing Then Exit Sub
        DetailsCol = LogGrid.Cols.Count - 1
        Dim ss As String
        ss = LogGrid.CellValues(LogGrid.CurRow.Index, DetailsCol).ToString
        If Trim(ss) <> "" Then
            MyMsgBox(ss, "STP log details", False, "")
        End If
    End Sub

    Public Overrides Sub PrepMe()
        ' FormReady stays false while the combos load, so events raised during setup do not start
        ' a refresh.
        FormReady = False
        MyDateComboLoad(Me, True, "")
        SetupLogGrid()
        FormReady = True
    End Sub

    Public Sub DoRefresh()
        ' Goes through RefreshLogGrid, so the busy guard and wait cursor still apply.
        RefreshLogGrid()
    End Sub

End Class
