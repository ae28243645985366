' Shows hover popups on the diary form's three grids: a services list for a job, a
' vehicle-collection time, and an NC note for a shaded clock cell. NewPopCheck runs PopCheck_ with
' the grid name and point held in PopGridName, PopX and PopY. PopCheck_ finds the cell under that
' point, hides the panels it won't use, places the chosen panel near the cursor, and has
' ShowServices, ShowCol or ShowNC fill it before ShowPop shows it over ShadowBox. Any failure, and
' leaving any grid, runs NoPops, which hides every panel and clears PopGridName.
Imports TenTec.Windows.iGridLib
Imports Automation.DiaryModule
Imports Syncfusion.Windows.Forms.Tools
Imports System.Math
Imports bv = Automation.BookingValidationModule
Imports ci = Automation.CustomerInfoModule
Imports cr = Automation.ConstantsRoutinesModule

Partial Public Class DiaryForm
    Inherits MyBaseFormClass

    ''' <summary>
    ''' The static flag makes a nested call return at once. If PopCheck_ throws, the error is
    ''' handled, the flag is still reset, and FoundPop stays False, so all popups are hidden.
    ''' </summary>
    Private Sub NewPopCheck()
        Static ShowingPop As Boolean
        Dim FoundPop As Boolean

        If ShowingPop Then
            Exit Sub
        End If

        ShowingPop = True
        FoundPop = False
        Try
            FoundPop = PopCheck_(PopGridName, PopX, PopY)
        Catch ex As Exception
            HandleException(ex, "while checking popup", "", "NewPopCheck")
        End Try
        ShowingPop = False
        ' Because NoPops clears PopGridName, later checks return False at the grid selection until
        ' a grid name is stored again.
        If FoundPop = False Then
            NoPops()
        End If

    End Sub

    Sub NoPops()
        'no popups
        NoServicePanel()
        NoNCPanel()
        NoColPanel()
        PopGridName = ""
    End Sub

    ''' <summary>
    ''' NoNCPanel, NoColPanel and NoServicePanel each also hide the shared ShadowBox, since only one
    ''' popup is shown at a time.
    ''' </summary>
    Sub NoNCPanel()
        NCPanel.Visible = False
        ShadowBox.Visible = False
    End Sub

    Sub NoColPanel()
        ColPanel.Visible = False
        ShadowBox.Visible = False
    End Sub

    Sub NoServicePanel()
        ServicePanel.Visible = False
        ShadowBox.Visible = False
    End Sub

    ''' <summary>
    ''' Returns True only when a panel was filled and shown. The x and y are used only to find the
    ''' cell. Placement uses the live cursor position.
    ''' </summary>
    Private Function PopCheck_(GridName As String, x As Single, y As Single) As Boolean
        Dim Ev As String = "", jid, eid, Tim As Integer
        Dim ThisGrid As iGrid, ThePop As Control = Nothing
        Dim gx, gy As Integer, RowInd As Integer, ColInd As Integer
        Dim pp As System.Drawing.Point

        Select Case PopGridName
            Case "JobGrid"
                ThisGrid = JobGrid
                gx = JobGrid.Left : gy = JobGrid.Top
            Case "TechGrid"
                ThisGrid = TechGrid
                gx = TechGrid.Left + TechPanel.Left + TechTimePanel.Left : gy = TechGrid.Top + TechPanel.Top + TechTimePanel.Top
            Case "ClockGrid"
                ThisGrid = ClockGrid
                gx = ClockGrid.Left + ClockPanel.Left + TechTimePanel.Left : gy = ClockGrid.Top + ClockPanel.Top + TechTimePanel.Top
            Case Else
                Return False
        End Select

        ' Popups appear only while this form is the active child form.
        If Not GetActiveChildFormID() = FormID Then
            Return False
        End If


        If ThisGrid.Rows.Count = 0 Then
            Return False
        End If

        RowInd = -1
        ColInd = -1
        ' A point outside the cell area, or one with no cell under it, gives no popup.
        If ThisGrid.IsPointOverCellsArea(x, y) Then
            Dim xc As iGCell
            xc = ThisGrid.Cells.FromPoint(x, y)
            If xc Is Nothing Then
                Return False
            Else
                RowInd = xc.RowIndex
                ColInd = xc.ColIndex
            End If
        Else
            Return False
        End If

        ' On JobGrid, only the service column and the collection column react.
        If GridName = "JobGrid" Then
            If Not ColInd = JobGridCol_Service And Not ColInd = JobGridCol_Col Then
                Return False
            End If
        End If

        ' On TechGrid, only column indexes 4 and 5 react.
        If GridName = "TechGrid" Then
            If Not ColInd = 4 And Not ColInd = 5 Then
                Return False
            End If
        End If

        If GridName = "ClockGrid" Then
        End If

        If GridName = "JobGrid" Then
            If ColInd = JobGridCol_Col Then
                ' The collection popup takes its text from the JobGridCol_ColDT cell in the same
                ' row. An empty value means no popup.
                Ev = ThisGrid.CellValues(RowInd, JobGridCol_ColDT)
                If Ev = "" Then
                    Return False
                End If
            Else
                ' The job ID is read from column 0 of the hovered row. For JobGrid and TechGrid
                ' alike, it must pass ValidID.
                jid = GetInteger(ThisGrid.CellValues(RowInd, 0))
                If Not ValidID(jid) Then
                    Return False
                End If
            End If
        End If

        If GridName = "TechGrid" Then
            jid = GetInteger(ThisGrid.CellValues(RowInd, 0))
            If Not ValidID(jid) Then
                Return False
            End If
        End If


        If GridName = "ClockGrid" Then
            ' A ClockGrid cell qualifies only if its back colour is exactly RGB(200,200,200). The
            ' employee ID comes from column 0, and the time comes from the column's Tag.
            If ThisGrid.Cells(RowInd, ColInd).BackColor = Color.FromArgb(200, 200, 200) Then
                eid = GetInteger(ThisGrid.CellValues(RowInd, 0))
                Tim = GetInteger(ThisGrid.Cols(ColInd).Tag)
            Else
                Return False
            End If
        End If

        ' The two unused panels are hidden before the chosen panel is positioned.
        If GridName = "JobGrid" Then
            NoNCPanel()
            If ColInd = JobGridCol_Col Then
                NoServicePanel()
                ThePop = ColPanel
            Else
                NoColPanel()
                ThePop = ServicePanel
            End If
        End If

        If GridName = "TechGrid" Then
            NoNCPanel()
            NoColPanel()
            ThePop = ServicePanel
        End If

        If GridName = "ClockGrid" Then
            NoServicePanel()
            NoColPanel()
            ThePop = NCPanel
        End If

        ' Cursor.Position is in screen coordinates, so it is converted to form client coordinates.
        ' The popup is then offset 15 px right and down.
        pp = PointToClient(Cursor.Position)
        Dim NewX As Integer = pp.X + 15
        Dim NewY As Integer = pp.Y + 15

        ' Only vertical overflow is corrected. For example, with a client height of 600, a popup
        ' 100 high and the cursor at y 550, NewY is 565. Since 665 exceeds 600, NewY becomes 565 −
        ' 80 = 485, which moves the popup above the cursor.
        If NewY + ThePop.Height > ClientSize.Height Then
            NewY -= (ThePop.Height - 20)
        End If

        ThePop.Location = New Point(NewX, NewY)


        ' If the filler returns False, this function returns False, and NewPopCheck then hides all
        ' popups.
        If GridName = "JobGrid" Then
            If ColInd = JobGridCol_Col Then
                If Not ShowCol(Ev) Then Return False
                ShowPop(ThePop)
                Return True
            Else
                If Not ShowServices(jid) Then Return False
                ShowPop(ThePop)
                Return True
            End If
        End If

        If GridName = "TechGrid" Then
            If Not ShowServices(jid) Then Return False
            ShowPop(ThePop)
            Return True
        End If

        If GridName = "ClockGrid" Then
            If ShowNC(eid, Tim) Then
                ShowPop(ThePop)
                Return True
            End If
        End If
        Return False

    End Function

    ''' <summary>
    ''' The shadow is the panel's size, offset 6 px right and down. It is brought to the front first
    ''' so the panel ends up above it.
    ''' </summary>
    Private Sub ShowPop(ThePop As Control)
        ShadowBox.SetBounds(ThePop.Left + 6, ThePop.Top + 6, ThePop.Width, ThePop.Height)
        ShadowBox.Visible = True : ShadowBox.BringToFront()
        ThePop.Visible = True : ThePop.BringToFront()
    End Sub

    ''' <summary>
    ''' A static flag blocks re-entry. A nested call returns False instead of running the query
    ''' again.
    ''' </summary>
    Public Function ShowServices(jid As Integer) As Boolean
        Static InShowServices As Boolean
        If InShowServices Then
            Return False
        End If
        InShowServices = True
        Dim Result As Boolean = ShowServices_(jid)
        InShowServices = False
        Return Result
    End Function

    Private Function ShowServices_(jid As Integer) As Boolean
        Dim dt As DataTable = Nothing
        Dim TotalEst As Double = 0
        Dim GridHeight As Integer = 0

        ' ServicePanel.Tag holds the last job shown. Hovering over the same job again returns True
        ' without querying.
        If GetInteger(ServicePanel.Tag) = jid Then
            Return True
        End If
        ' The query is skipped unless this form is active, the database is connected, and no
        ' operation, transaction, diary refresh or logging is under way. Refusing returns False,
        ' which hides the popups.
        If Not GetActiveChildFormID() = FormID Then
            Return False
        End If
        If Not MySQLIsConnected() Then
            Return False
        End If
        If CurrentlyPerformingOperation() Then
            Return False
        End If
        If HaveTransaction() Then
            Return False
        End If
        If DiaryIsRefreshing Or IsLogging Then
            Return False
        End If

        ' The Tag is set before the query runs. A failed query therefore also leaves this job
        ' cached, along with the empty grid.
        ServicePanel.Tag = CStr(jid)
        ' Loads the job's service lines (those with PartID = 0) in Sequence order. jid is an
        ' Integer, so only a number goes into the SQL text.
        If MySQLQuickQuery("Select Services.ServiceID,Service,Est from Services,JobItems WHERE Services.ServiceID = JobItems.ServiceID AND PartID = 0 AND JobID = " & CStr(jid) & " ORDER BY Sequence", dt, False) Then
            SetupServiceGrid()
            ServiceGrid.Rows.Clear()
            ' The height starts at two header-row heights and grows by each added row's height.
            ' For example, with a header of 20 and three rows of 18, GridHeight is 94 and the
            ' panel is 99 high.
            GridHeight = ServiceGrid.Header.Rows(0).Height * 2
            For i As Integer = 0 To dt.Rows.Count - 1
                Dim dr As DataRow = dt.Rows(i)
                Dim Est As Double = GetDouble(dr("Est"))
                ServiceGrid.Rows.Add()
                Dim RowIdx As Integer = ServiceGrid.Rows.Count - 1
                ServiceGrid.CellValues(RowIdx, 0) = dr("ServiceID")
                ServiceGrid.CellValues(RowIdx, 1) = dr("Service")
                ServiceGrid.CellValues(RowIdx, 2) = Est
                TotalEst += Est
                GridHeight += ServiceGrid.Rows(RowIdx).Height
            Next
            ' The footer cell under the Est column shows the sum of the estimates.
            ServiceGrid.Footer.Cells(0, 2).AggregateFunction = iGAggregateFunction.Sum
        Else
            NothingInGrid(ServiceGrid)
        End If
        CleanupDT(dt)
        ' The panel width is fixed at 500. The grid is inset 1 px on every side to leave a border.
        ' When the query fails, GridHeight stays 0 and the panel is 5 px high.
        ServicePanel.Size = New Size(500, GridHeight + 5)
        ServiceGrid.SetBounds(1, 1, ServicePanel.Width - 2, ServicePanel.Height - 2)
        Return True
    End Function

    Sub SetupServiceGrid()
        SetupGridFromArray(ServiceGrid, New String() {"_ServiceID", "Service", "Est. hours"})
    End Sub

    ''' <summary>
    ''' Uses the same static re-entry guard as ShowServices.
    ''' </summary>
    Public Function ShowNC(eid As Integer, Tim As Integer) As Boolean
        Static InShowNC As Boolean
        If InShowNC Then
            Return False
        End If
        InShowNC = True
        Dim Result As Boolean = ShowNC_(eid, Tim)
        InShowNC = False
        Return Result
    End Function

    Private Function ShowNC_(eid As Integer, Tim As Integer) As Boolean
        Dim NCText As String = GetNCData(eid, Tim)
        ' Text equal to what the label already shows counts as success with no resizing. This
        ' check runs before the empty-text check.
        If NCLabel.Text = NCText Then
            Return True
        End If
        If NCText = "" Then
            Return False
        End If
        NCLabel.Text = NCText
        ' Only the label width is fitted to the measured text plus 5 px, and the height is kept.
        ' The panel adds 1 px on each side.
        Dim sz As Size = TextRenderer.MeasureText(NCText, NCLabel.Font)
        NCLabel.SetBounds(1, 1, sz.Width + 5, NCLabel.Height)
        NCPanel.Width = NCLabel.Width + 2
        NCPanel.Height = NCLabel.Height + 2
        Return True
    End Function

    Public Function ShowCol(ColTime As String) As Boolean
        Static InShowCol As Boolean
        If InShowCol Then
            Return False
        End If
        InShowCol = True
        Dim Result As Boolean = ShowCol_(ColTime)
        InShowCol = False
        Return Result
    End Function

    Private Function ShowCol_(ColTime As String) As Boolean
        ' The collection text is compared with the label's current text, so an unchanged time
        ' skips re-measuring.
        Dim ColText As String = "Vehicle collected " & ColTime
        If ColLabel.Text = ColText Then
            Return True
        End If
        If ColTime = "" Then
            Return False
        End If
        ColLabel.Text = ColText
        Dim sz As Size = TextRenderer.MeasureText(ColText, ColLabel.Font)
        ColLabel.SetBounds(1, 1, sz.Width + 5, ColLabel.Height)
        ColPanel.Width = ColLabel.Width + 2
        ColPanel.Height = ColLabel.Height + 2
        Return True
    End Function

    ''' <summary>
    ''' Mouse positions over TechGrid and ClockGrid go to PopSave in grid-relative coordinates.
    ''' </summary>
    Private Sub TechGrid_MouseMove(sender As Object, e As MouseEventArgs) Handles TechGrid.MouseMove
        PopSave(TechGrid, e.X, e.Y)
    End Sub

    Private Sub ClockGrid_MouseMove(sender As Object, e As MouseEventArgs) Handles ClockGrid.MouseMove
        PopSave(ClockGrid, e.X, e.Y)
    End Sub

    Private Sub ServiceGrid_Click(sender As Object, e As EventArgs) Handles ServiceGrid.Click
    End Sub

    ''' <summary>
    ''' Leaving JobGrid, TechGrid or ClockGrid hides every popup.
    ''' </summary>
    Private Sub JobGrid_MouseLeave(sender As Object, e As EventArgs) Handles JobGrid.MouseLeave
        NoPops()
    End Sub

    Private Sub ClockGrid_RequestCellToolTipText(sender As Object, e As iGRequestCellToolTipTextEventArgs) Handles ClockGrid.RequestCellToolTipText
        ' Every ClockGrid cell gets empty tooltip text, so the NC panel is the only hover text
        ' shown there.
        e.Text = String.Empty
    End Sub

    Private Sub TechGrid_MouseLeave(sender As Object, e As EventArgs) Handles TechGrid.MouseLeave
        NoPops()
    End Sub

    Private Sub ClockGrid_MouseLeave(sender As Object, e As EventArgs) Handles ClockGrid.MouseLeave
        NoPops()
    End Sub

    Class TechLogType
        Public jid As Integer
        Public TechID As Integer
        Public dt As Integer
        Public tm As Integer
        Public add As Boolean
    End Class

End Class
