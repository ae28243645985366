' Part of the job card form: it turns service notes into an active checklist, launches vehicle
' inspections, loads EzyParts XML into a part list, lets rows in the job grid be dragged into a
' new order, and lays out the frames and buttons when the form resizes. A drag runs through shared
' state: StartDragCell stores the row in DragRow, each MouseMove asks CheckDrag how many rows may
' move, moves them and finds the dragged row again, and MouseUp or losing focus clears DragRow to
' -1. EzyParts XML is walked depth first, so a detail value always lands on the entry most
' recently added for a tblItems node. Resizing the form sets frame bounds, which in turn fires the
' frame Resize handlers that place the buttons inside each frame.
Option Explicit On

Imports System.Xml
Imports TenTec.Windows.iGridLib
Imports Automation.Glob

Partial Public Class JobCardForm
    Inherits MyBaseFormClass

    ''' <summary>
    ''' The font shared by every button in the parts frame, kept between resizes so it is reused
    ''' while its size stays the same and disposed once a new one replaces it.
    ''' </summary>
    Private PartsFrameButtonFont As Font

    ''' <summary>
    ''' Builds a single SQL batch: the first non-blank line becomes the TextItems title (cut to 50
    ''' characters) and also the first item, and every non-blank line becomes an AAItems row (cut to
    ''' 250). For example "Brakes" then "_check pads" gives the title "Brakes" and the items
    ''' (Brakes, heading 1) and (check pads, heading 0).
    ''' </summary>
    Private Sub CreateActiveChecklist(ServiceNotes As String)

        'Create an active checklist item from the service notes text box
        Dim sql As String
        Dim JobID As Integer
        Dim Lines() As String
        Dim ItemStarted As Boolean
        Dim SplitLine As String
        Dim LineHeading As Integer

        sql = ""
        ' The checklist rows need the job's ID, so an unsaved job is saved first and the ID read
        ' again; if there is still no valid ID nothing is written.
        JobID = GetInteger(Me.JobID.Text)
        If Not ValidID(JobID) Then
            If DoSaveJob("Checklist") Then
                JobID = GetInteger(Me.JobID.Text)
            End If
            If Not ValidID(JobID) Then
                MyMsgBox("Unable to create the checklist - couldn't save job.")
                Exit Sub
            End If
        End If

        ItemStarted = False
        SplitLine = ServiceNotes
        ' CRLF is replaced before lone LF so that each line break becomes exactly one CR and Split
        ' sees every line ending style the same way.
        SplitLine = Replace(SplitLine, vbCrLf, vbCr)
        SplitLine = Replace(SplitLine, vbLf, vbCr)
        Lines = Split(SplitLine, vbCr)
        If IsArray(Lines) Then
            For n = LBound(Lines) To UBound(Lines)
                LineHeading = 1
                SplitLine = Lines(n)
                ' An underscore anywhere in the line marks it as an ordinary item rather than a
                ' heading; the underscores are then removed from the stored text.
                If InStr(SplitLine, "_") <> 0 Then LineHeading = 0
                SplitLine = Replace(SplitLine, "_", "")
                SplitLine = Trim(SplitLine)
                If SplitLine <> "" Then
                    If Not ItemStarted Then
                        ItemStarted = True
                        ' The TextItems row is inserted only once, and @TIID carries its new ID
                        ' into every later AAItems insert in the batch.
                        AddToBatchSQL("SET @TIID = 0", sql)
                        AddToBatchSQL("INSERT INTO TextItems (Title,Class,JobID,Active) VALUES (" & CreateMySQLQueryString(Strings.Left(SplitLine, 50)) & ",'AA'," & JobID & ",1)", sql)
                        AddToBatchSQL("SET @TIID = LAST_INSERT_ID()", sql)
                    End If
                    AddToBatchSQL("INSERT INTO AAItems (TextItemID,Heading,Item) VALUES (@TIID," & LineHeading & "," & CreateMySQLQueryString(Strings.Left(SplitLine, 250)) & ")", sql)
                End If
            Next
        End If

        ' An empty batch means every line was blank after trimming.
        If sql <> "" Then
            If MySQLExecute(sql, , "Create checklist") > 0 Then
                MyMsgBox("Active checklist created.")
            Else
                MyMsgBox("Unable to create active checklist.")
            End If
        Else
            MyMsgBox("No text was found for active checklist.")
        End If

    End Sub

    ''' <summary>
    ''' The gl flag blocks a second click from starting SIButClick while one is still running.
    ''' </summary>
    Private Sub SIBut_Click(sender As Object, e As EventArgs) Handles SIBut.Click
        If Not gl Then
            gl = True
            SIButClick()
            gl = False
        End If
    End Sub

    ''' <summary>
    ''' An existing inspection opens its details; otherwise launch mode 1 is set and the user is
    ''' offered a new inspection.
    ''' </summary>
    Private Sub SIButClick()

        SI_InspectionID = 0
        SI_NavInspectionID = 0
        InspectionUpdated = False
        If ValidID(InspectionID.Text) Then
            DoInspectionDetails(GetInteger(InspectionID.Text), FormID)
        Else
            LaunchMode = 1
            If YesNo("Would you like to create an inspection for this vehicle?", "Create inspection?") Then
                NavLaunch()
            End If
        End If

    End Sub

    Public Sub LaunchInspector(InsID As Integer, NavInsID As Integer, Optional FromControl As Control = Nothing)
        ' Only acts when the inspection ID matches the one on this job card, then launches in mode
        ' 2 with both IDs stored.
        If InsID = GetInteger(InspectionID.Text) Then
            SI_InspectionID = InsID
            SI_NavInspectionID = NavInsID
            LaunchMode = 2
            NavLaunch(FromControl)
        End If
    End Sub

    ''' <summary>
    ''' Only Nav enabled runs ContinueNav, only PRO runs ContinuePRO, both show a menu placed just
    ''' above the given control (or SIBut), and neither does nothing.
    ''' </summary>
    Private Sub NavLaunch(Optional FromControl As Control = Nothing)

        'Start NAV
        If NavEnable And Not PROEnable Then
            ContinueNav()
        ElseIf PROEnable And Not NavEnable Then
            ContinuePRO()
        ElseIf NavEnable And PROEnable Then
            Dim C As Control = SIBut
            If FromControl IsNot Nothing Then C = FromControl
            NavMenu.Show(C, New System.Drawing.Point(0, -NavMenu.Height))
        End If

    End Sub

    Private Sub EzyBut_Click(sender As Object, e As EventArgs) Handles EzyBut.Click

        If EzyEnable Then
            ' All three EzyParts settings are needed; if any is blank the user is told and no link
            ' starts.
            If EzySitecode = "" Or EzyServer = "" Or EzyTerminalID = "" Then
                MyMsgBox("Your EzyParts settings are incomplete.")
                Exit Sub
            End If
            ' A link already in progress is not started again.
            If Not EzyLinking Then DoEzy()
        End If

    End Sub

    ''' <summary>
    ''' Plain text search with no XML parsing: it finds the first exact "&lt;el&gt;" tag, so a tag
    ''' with attributes is not matched. For x = "&lt;a&gt;&lt;Price&gt; 12 &lt;/Price&gt;&lt;/a&gt;"
    ''' and el = "Price" it returns "12"; a missing tag gives an empty string.
    ''' </summary>
    Public Function ExtractXMLElement(x As String, el As String) As String
        Dim SPoi, EPoi As Integer
        ExtractXMLElement = String.Empty
        Try
            SPoi = x.IndexOf("<" & el & ">")
            If SPoi <> -1 Then
                ' Moves past the opening tag: the element name plus its two angle brackets.
                SPoi += el.Length + 2
                EPoi = x.IndexOf("</" & el & ">", SPoi)
                If EPoi <> -1 Then
                    ExtractXMLElement = x.Substring(SPoi, EPoi - SPoi).Trim
                End If
            End If
        Catch ex As Exception
            HandleException(ex, "while extracting XML element", , "ExtractXMLElement")
        End Try
    End Function

    ''' <summary>
    ''' Recursive walk in document order, so each tblItems node adds a new part before the text
    ''' nodes beneath it are read.
    ''' </summary>
    Private Sub EzyCheckNode(ByRef Nodes As XmlNodeList)
        For Each n As XmlNode In Nodes
            If n.Name = "tblItems" Then
                EzyHavePart()
            End If
            ' A text node's value goes to the field named by its parent element.
            If n.NodeType = XmlNodeType.Text Then
                EzyHavePartDetail(n.ParentNode.Name, n.Value)
            End If
            If n.HasChildNodes Then
                EzyCheckNode(n.ChildNodes)
            End If
        Next
    End Sub

    Private Sub EzyPartsInit()
        EzyParts.Clear()
    End Sub

    ''' <summary>
    ''' Each tblItems node starts a new, empty part entry at the end of the list.
    ''' </summary>
    Private Sub EzyHavePart()
        Dim X As New EzyItemDetailsType
        EzyParts.Add(X)
    End Sub

    ''' <summary>
    ''' Always writes into the last entry in EzyParts; detail names not listed below are ignored.
    ''' </summary>
    Private Sub EzyHavePartDetail(DetailName As String, DetailValue As String)
        Dim i As Integer = EzyParts.Count - 1
        Select Case DetailName
            Case "PartNo"
                EzyParts(i).PartNumber = DetailValue
            Case "SKU"
                EzyParts(i).SKU = DetailValue
            Case "Brand"
                EzyParts(i).Brand = DetailValue
            Case "PartDescription"
                EzyParts(i).Part = DetailValue
            Case "RetailPriceEa"
                ' The retail price is stored as the price including tax and the nett price as the
                ' price excluding it.
                EzyParts(i).PriceInc = GetCurrency(DetailValue)
            Case "NettPriceEa"
                EzyParts(i).PriceEx = GetCurrency(DetailValue)
            Case "QtyReqd"
                EzyParts(i).Qty = GetDouble(DetailValue)
            Case "PartGroup"
                EzyParts(i).PartGroup = DetailValue
            Case "ProductCategory"
                EzyParts(i).Category = DetailValue
            Case "Barcode"
                EzyParts(i).Barcode = DetailValue
        End Select
    End Sub

    Private Sub JobGrid_StartDragCell(sender As Object, e As TenTec.Windows.iGridLib.iGStartDragCellEventArgs) Handles JobGrid.StartDragCell
        BeginDrag(e.RowIndex)
    End Sub

    Private Sub JobGrid_MouseMove(sender As Object, e As MouseEventArgs) Handles JobGrid.MouseMove
        Dim c As iGCell
        Dim r As Integer
        Dim m As Integer
        Dim SID As Integer
        Dim PID As Integer
        Dim s As Integer

        ' DragRow is -1 whenever no drag is active.
        If DragRow <> -1 Then
            If JobGrid.IsPointOverCellsArea(e.X, e.Y) Then
                c = JobGrid.Cells.FromPoint(e.X, e.Y)
                If c IsNot Nothing Then
                    r = c.RowIndex
                    If r <> DragRow Then
                        m = 0
                        Try
                            ' An exception leaves m at 0, so the grid is not changed.
                            m = CheckDrag(DragRow, r)
                        Catch ex As Exception
                            HandleException(ex, "while dragging", , "JobGrid_MouseMove")
                        End Try
                        If m > 0 Then

                            ' The service and part IDs are read before any move, because row
                            ' indexes shift and they are needed to find the dragged row
                            ' afterwards.
                            SID = GetInteger(JobGrid.CellValues(DragRow, "_ServiceID"))
                            PID = GetInteger(JobGrid.CellValues(DragRow, "_PartID"))

                            ' Moving up: the m rows from DragRow on are moved to r, r+1 and so on,
                            ' so a dragged block of three at row 5 dropped on row 2 ends at rows 2
                            ' to 4.
                            If DragRow > r Then

                                'Moving up - shift down
                                For s = 0 To m - 1
                                    JobGrid.Rows(DragRow + s).Move(r + s)
                                Next

                            Else

                                'Moving down - shift up
                                For s = 0 To m - 1
                                    ' Moving down: the m rows from the target r are moved up to
                                    ' DragRow, which leaves the dragged rows below them.
                                    JobGrid.Rows(r + s).Move(DragRow + s)
                                Next

                            End If

                            'Update DragRow so it works on redragging without a mouse up/down
                            DragRow = FindSidPid(SID, PID)

                        End If
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Releasing the mouse ends the drag, so further mouse moves do not reorder rows.
    ''' </summary>
    Private Sub JobGrid_MouseUp(sender As Object, e As MouseEventArgs) Handles JobGrid.MouseUp
        CancelDrag()
    End Sub

    Private Sub JobGrid_LostFocus(sender As Object, e As EventArgs) Handles JobGrid.LostFocus
        CancelDrag()
    End Sub

    ''' <summary>
    ''' Only resets the cursors when a drag is active.
    ''' </summary>
    Private Sub CancelDrag()
        If DragRow <> -1 Then
            DragRow = -1
            JobGrid.Cursor = Cursors.Default
            Cursor.Current = Cursors.Default
        End If
    End Sub

    Private Sub BeginDrag(ByVal r As Integer)
        DragRow = r
        JobGrid.Cursor = Cursors.SizeNS
        Cursor.Current = Cursors.SizeNS
    End Sub

    ''' <summary>
    ''' Decides how many rows a drag may move, and when a part moves to another service it also
    ''' applies that change to purchase orders and the grid. A part over another part of its own
    ''' service gives 1, over a service row gives 0; a part moved to another service is checked,
    ''' reassigned and gives 1.
    ''' </summary>
    Private Function CheckDrag(FromRow As Integer, ToRow As Integer) As Integer
        Dim FromSID As Integer
        Dim FromPID As Integer
        Dim ToSID As Integer
        Dim ToPID As Integer
        Dim PartType As String
        Dim OnOrder As Boolean
        Dim sql As String
        Dim DT As DataTable = Nothing

        'Return:
        ' <0  - Error
        ' =0  - Do nothing
        ' >0  - Can move the number of lines returned

        FromSID = GetInteger(JobGrid.CellValues(FromRow, "_ServiceID"))
        FromPID = GetInteger(JobGrid.CellValues(FromRow, "_PartID"))
        ToSID = GetInteger(JobGrid.CellValues(ToRow, "_ServiceID"))
        ToPID = GetInteger(JobGrid.CellValues(ToRow, "_PartID"))

        'Allow moving parts
        If FromPID <> 0 Then

            ' Rows with PartID 0 are service rows, so a part dropped on one of them is not moved.
            If FromSID = ToSID Then
                'Moving parts within the one SID
                If ToPID <> 0 Then

                    'Moving the part (and perhaps others in the group)
                    Return 1

                Else

                    'Moving carried by/over a service - do nothing
                    Return 0

                End If
            Else
                'Moving parts between SIDs

                If ClosedDate.Text <> "" Then
                    ' A job with a closed date keeps its parts on their current services.
                    MyMsgBox("Cannot move parts between services on a closed job.")
                    Return 0
                End If

                'Cannot and should not move a loyalty line separate from the rest of the line group
                If FromPID = LoyaltyPartID Then
                    MyMsgBox("Cannot move loyalty redemption between services.")
                    Return 0
                End If

                ' The target service may not hold the same part twice.
                If FindSidPid(ToSID, FromPID) <> -1 Then
                    MyMsgBox("That part already exists on this service.")
                    Return 0
                End If

                'Get the type (and possible onorder status)
                PartType = JobGrid.CellValues(FromRow, "Type")
                OnOrder = GetBoolean(JobGrid.CellValues(FromRow, "_OnOrder"))
                ' A buy-in or on-order part has its purchase order line moved to the new service
                ' as well; only the first matching POItems row is updated.
                If PartType = "Buy-In" Or OnOrder Then

                    'Part is or might be a buy-in in a PO

                    'POItemID gotten from the POID so that moving within single part multiple order instances is not an issue

                    'Get current POItemID based on job/sid/pid
                    sql = "Select POItemID from POItems WHERE POID = " & GetInteger(JobGrid.CellValues(FromRow, "_POID")) & " AND JobID = " & GetInteger(JobID.Text) & " AND ServiceID = " & FromSID & " AND PartID = " & FromPID
                    If MySQLQuickQuery(sql, DT) Then
                        'We now have the POItemID - change SID - won't happen if OnOrder is true due to field priorities in grid
                        MySQLExecute("UPDATE POItems SET ServiceID = " & ToSID & " WHERE POItemID = " & DT.Rows(0).Item("POItemID"))
                    End If
                    ' The table is cleaned up whether or not the query returned rows.
                    CleanupDT(DT)

                End If

                'Change it on the grid - do this last so that sql's using grid value are correct
                JobGrid.CellValues(FromRow, "_ServiceID") = ToSID

                ' The target service's own row (PartID 0) decides whether the moved part joins its
                ' flat price.
                Dim Row As Integer = FindSidPid(ToSID, 0)

                If GetBoolean(JobGrid.CellValues(Row, "_FPInc")) And Not GetInteger(JobGrid.CellValues(FromRow, "_PartID")) = LoyaltyPartID Then

                    'Reset flat price
                    SetCheck(JobGrid, FromRow, "^FP", GetBoolean(JobGrid.CellValues(Row, "_FPInc")))

                Else

                    ItemCannotBeFPInc(FromRow)

                End If

                Return 1

            End If
        End If

        'Allow ordering of the groups of parts (after checking these rules)

        If ToSID <> FromSID And ToPID = 0 Then

            ' Reached only for service rows, since every part branch above returns. Moving up
            ' moves the dragged service's rows as one group; moving down moves the target
            ' service's rows up past it.
            If FromRow > ToRow Then
                'Moving up
                Return GetSIDItemCount(FromSID)
            Else
                'Moving down
                Return GetSIDItemCount(ToSID)
            End If

        End If

        Return 0 'do nothing for now

    End Function

    ''' <summary>
    ''' Counts every grid row with this ServiceID, including the service row itself, by scanning the
    ''' whole grid.
    ''' </summary>
    Private Function GetSIDItemCount(SID As Integer) As Integer

        Dim n As Integer
        GetSIDItemCount = 0
        For n = 0 To JobGrid.Rows.Count - 1
            If GetInteger(JobGrid.CellValues(n, "_ServiceID")) = SID Then GetSIDItemCount = GetSIDItemCount + 1
        Next

    End Function

    Private Sub JobGrid_Click(sender As Object, e As EventArgs) Handles JobGrid.Click

    End Sub

    Private Sub VehicleSecondLine_Click(sender As Object, e As EventArgs) Handles VehicleSecondLine.Click

    End Sub

    ''' <summary>
    ''' Edits the odometer on double click; a negative or unchanged value is ignored, and the
    ''' vehicle record is updated only while the job is still open.
    ''' </summary>
    Private Sub VehicleSecondLine_DoubleClick(sender As Object, e As EventArgs) Handles VehicleSecondLine.DoubleClick
        Dim Odo, NewOdo As Integer
        Odo = GetInteger(VehicleOdo.Text)
        NewOdo = GetInteger(GetQuantity(GetDouble(Odo), True, 0, True, -1, "Odometer Kms"))
        If NewOdo >= 0 And NewOdo <> Odo Then
            VehicleOdo.Text = NewOdo
            RefreshVehicleSecondLine()
            If ClosedDate.Text = "" Then VehicleOdometerUpdated(GetInteger(VehicleID.Text), NewOdo)
        End If
    End Sub

    ''' <summary>
    ''' Selects the row of the given service and part and returns whether it was found.
    ''' </summary>
    Public Function HighlightItem(sid As Integer, pid As Integer) As Boolean
        Dim r As Integer = FindSidPid(sid, pid)
        If r <> -1 Then
            JobGrid.SetCurRow(r)
            HighlightItem = True
        Else
            HighlightItem = False
        End If
    End Function

    Private Sub JobCardForm_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        ' FormReady keeps layout from running before the form is fully set up.
        If FormReady Then
            DoJobCardResize()
            PositionRounding()
        End If
    End Sub

    Private Sub WorkDoneFixed_CheckedChanged(sender As Object, e As EventArgs) Handles WorkDoneFixed.CheckedChanged
        ' Rebuilds the RTF with the standard font, using the fixed-width setting from the
        ' checkbox.
        If FormReady Then WorkDone.Rtf = GRTBStandardFont(WorkDone.Rtf, WorkDoneFixed.Checked)
    End Sub

    Private Sub FaultsFixed_CheckedChanged(sender As Object, e As EventArgs) Handles FaultsFixed.CheckedChanged
        If FormReady Then Faults.Rtf = GRTBStandardFont(Faults.Rtf, FaultsFixed.Checked)
    End Sub

    ''' <summary>
    ''' Two layouts: by default the summary sits at the bottom right with work done and faults
    ''' beside it; in "Type 2" the summary, work done and faults form a column on the right. The
    ''' bottom band kept clear for the buttons is OKBut's height plus 24.
    ''' </summary>
    Private Sub DoJobCardResize()

        Dim W As Integer
        Dim GridTop As Integer
        Dim TotalHeightOfControls As Integer

        'Ensure buttons/dropdowns are accessible
        TotalHeightOfControls = OKBut.Height + 16 + 8

        'Resize the parts grid (between sections frames) - this is dependent on VehicleFrame being displayed or not
        If JCLayout <> "Type 2" Then

            'Summary frame
            SummaryFrame.Width = 216
            SummaryFrame.Height = 240
            SummaryGrid.SetBounds(8, 21, 200, 100)
            SummaryPanel.SetBounds(8, SummaryGrid.Top + SummaryGrid.Height + 10, 200, 100)
            ' The summary is fixed at 216 by 240 and pinned to the bottom right above the button
            ' band.
            SummaryFrame.Left = ClientSize.Width - SummaryFrame.Width - 16
            SummaryFrame.Top = ClientSize.Height - SummaryFrame.Height - TotalHeightOfControls

            'Work done and faults frames
            W = ClientSize.Width - SummaryFrame.Width - 64
            ' Work done and faults share the width left of the summary; a client width of 1200
            ' gives W = 1200 - 216 - 64 = 920, so each frame is 460 wide.
            WorkDoneFrame.SetBounds(16, SummaryFrame.Top, W \ 2, SummaryFrame.Height)
            FaultsFrame.SetBounds(WorkDoneFrame.Left + WorkDoneFrame.Width + 16, SummaryFrame.Top, W \ 2, SummaryFrame.Height)

            GridTop = 8
            If ClientFrame.Visible Or VehicleFrame.Visible Then

                ' The parts grid starts below the client frame whenever the client or vehicle
                ' frame is shown.
                GridTop = ClientFrame.Height + 16

                'Size and show client and vehicle frames
                If VehicleFrame.Visible Then
                    ' Side by side with 16 pixel margins, each frame takes (width - 48) \ 2.
                    W = (ClientSize.Width - 48) \ 2
                Else
                    W = (ClientSize.Width - 32)
                End If
                ClientFrame.SetBounds(16, 8, W, ClientFrame.Height)

                If VehicleFrame.Visible Then
                    VehicleFrame.SetBounds(ClientFrame.Left + ClientFrame.Width + 16, ClientFrame.Top, W, ClientFrame.Height)
                End If

            End If

            ' The parts frame fills the space between the top frames and the summary.
            PartsFrame.SetBounds(16, GridTop, ClientSize.Width - 32, ClientSize.Height - TotalHeightOfControls - SummaryFrame.Height - 8 - GridTop)

        Else

            Dim MinSummaryFrameWidth As Integer = 437
            ' The summary takes a quarter of the width but never less than 437, so a 1600 wide
            ' client gives 400, raised to 437.
            Dim SummaryFrameWidth As Integer = ClientSize.Width \ 4
            If SummaryFrameWidth < MinSummaryFrameWidth Then SummaryFrameWidth = MinSummaryFrameWidth
            SummaryFrame.Width = SummaryFrameWidth

            'Summary frame
            SummaryFrame.Height = 132
            SummaryGrid.SetBounds(SummaryFrame.Width - SummaryGrid.Width - 8, 21, 200, 100)
            SummaryPanel.SetBounds(8, 21, 200, 100)
            SummaryFrame.Left = ClientSize.Width - SummaryFrame.Width - 16
            SummaryFrame.Top = ClientSize.Height - SummaryFrame.Height - TotalHeightOfControls

            'Work done and faults frames
            Dim WorkDoneFrameHeight As Integer = ClientSize.Height - SummaryFrame.Height - TotalHeightOfControls - 32
            ' The height above the summary is split evenly between work done and faults.
            WorkDoneFrame.SetBounds(SummaryFrame.Left, 8, SummaryFrame.Width, WorkDoneFrameHeight \ 2)
            FaultsFrame.SetBounds(SummaryFrame.Left, WorkDoneFrame.Top + WorkDoneFrame.Height + 16, SummaryFrame.Width, WorkDoneFrameHeight \ 2)

            Dim ClientFrameLeft As Integer = 8
            Dim PartsFrameWidth As Integer = ClientSize.Width - SummaryFrame.Width - 48

            If ClientFrame.Visible Or VehicleFrame.Visible Then

                ' In this layout ClientFrameLeft holds the top of the parts frame, just below the
                ' client frame.
                ClientFrameLeft = ClientFrame.Height + 16

                Dim ClientFrameWidth As Integer = PartsFrameWidth
                If VehicleFrame.Visible Then
                    ClientFrameWidth = ClientFrameWidth - 16
                    ClientFrameWidth = ClientFrameWidth \ 2
                End If
                ClientFrame.SetBounds(16, 8, ClientFrameWidth, ClientFrame.Height)

                If VehicleFrame.Visible Then
                    VehicleFrame.SetBounds(ClientFrame.Left + ClientFrame.Width + 16, ClientFrame.Top, ClientFrameWidth, ClientFrame.Height)
                End If

            End If

            'Size and show parts frame
            Dim PartsFrameHeight As Integer = ClientSize.Height - TotalHeightOfControls - ClientFrameLeft
            PartsFrame.SetBounds(16, ClientFrameLeft, PartsFrameWidth, PartsFrameHeight)

        End If

        ' Shows the form's outer width and height.
        WidthLabel.Text = Width.ToString & ", " & Height.ToString

    End Sub

    Private Sub PartsFrame_Enter(sender As Object, e As EventArgs) Handles PartsFrame.Enter

    End Sub

    Private Sub PartsFrame_Resize(sender As Object, e As EventArgs) Handles PartsFrame.Resize

        Dim Wid As Integer
        Dim Gap As Integer
        Dim Font As Font
        Dim c As Control()
        Dim RightButs As Control()

        ' Button width, gap and font size step down in three tiers as the parts frame narrows.
        If PartsFrame.Width >= 1100 Then
            Wid = 67
            Gap = 8
            Font = New Font("Tahoma", 9)
        ElseIf PartsFrame.Width >= 1000 Then
            Wid = 62
            Gap = 4
            Font = New Font("Tahoma", 8)
        Else
            Wid = 58
            Gap = 2
            Font = New Font("Tahoma", 7)
        End If
        ' When the size is unchanged the new font is discarded and the existing one kept.
        If PartsFrameButtonFont IsNot Nothing AndAlso PartsFrameButtonFont.Size = Font.Size Then
            Font.Dispose()
            Font = PartsFrameButtonFont
        End If
        For Each b As Button In PartsFrame.Controls.OfType(Of Button)()
            b.Width = Wid
            b.Font = Font
        Next
        ' The old font is disposed only after every button has been switched to the new one.
        If PartsFrameButtonFont IsNot Font Then
            If PartsFrameButtonFont IsNot Nothing Then PartsFrameButtonFont.Dispose()
            PartsFrameButtonFont = Font
        End If

        c = {ServiceBut, PartBut, ScanBut, BuyInBut, RemoveBut, DiscountBut}
        For n = 0 To c.Length - 1
            ' Left buttons run from x = 8; with width 67 and gap 8 they sit at 8, 79, 150 and so
            ' on.
            c(n).Left = 8 + n * (c(n).Width + Gap \ 2)
        Next
        ' The grid fills the frame above the button row.
        JobGrid.SetBounds(8, 16, PartsFrame.Width - 16, PartsFrame.Height - PartBut.Height - 30)
        For Each o As Button In PartsFrame.Controls.OfType(Of Button)().ToList
            ' Every button in the frame is aligned 8 pixels above its bottom edge.
            o.Top = PartsFrame.Height - o.Height - 8
        Next

        RightButs = {ReportBut, LabourBut, ClockBut, NavBut, SIBut, EzyBut}
        For n = 0 To RightButs.Length - 1
            ' Right buttons run leftward from the right edge, index 0 outermost; in a 1200 wide
            ' frame with width 67 and gap 8 they start at 1125, 1054 and so on.
            RightButs(n).Left = PartsFrame.Width - (RightButs(n).Width * (n + 1)) - (n * Gap \ 2) - 8
        Next

        c = {CopyBut, PasteBut, FilesBut}
        For n = 0 To c.Length - 1
            ' Copy, paste and files are centred as a group; in a 1200 wide frame with width 67 and
            ' gap 8 they sit at 496, 567 and 638.
            c(n).Left = (PartsFrame.Width \ 2) - (((RightButs(n).Width * 3) + Gap) \ 2) + ((RightButs(n).Width + (Gap \ 2)) * n)
        Next

    End Sub

    Private Sub WorkDoneFrame_Resize(sender As Object, e As EventArgs) Handles WorkDoneFrame.Resize
        ' Both text frames use the same layout helper, each with its own text box and buttons.
        CrushFrame(WorkDoneFrame, WorkDone, WorkBut, {WorkBut, VVBut1, WorkDoneFixed, SP1But})
    End Sub

    Private Sub FaultsFrame_Resize(sender As Object, e As EventArgs) Handles FaultsFrame.Resize
        CrushFrame(FaultsFrame, Faults, FaultsBut, {FaultsBut, VVBut2, FaultsFixed, SP2But})
    End Sub

End Class
