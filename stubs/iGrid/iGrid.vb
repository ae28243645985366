' Stands in for the iGrid grid control: the control, drawn on a plain Control, with selection, sorting and editing.
Imports System.ComponentModel
Imports System.Data
Imports System.Drawing
Imports System.Globalization
Imports System.Windows.Forms

Namespace TenTec.Windows.iGridLib

    Public Class iGrid
        Inherits Control
        Implements ISupportInitialize

        Public Event CellClick(sender As Object, e As iGCellClickEventArgs)
        Public Event CellDoubleClick(sender As Object, e As iGCellDoubleClickEventArgs)
        Public Event AfterCommitEdit(sender As Object, e As iGAfterCommitEditEventArgs)
        Public Event BeforeCommitEdit(sender As Object, e As iGBeforeCommitEditEventArgs)
        Public Event CellDynamicContents(sender As Object, e As iGCellDynamicContentsEventArgs)
        Public Event CellDynamicStringFormat(sender As Object, e As iGCellDynamicStringFormatEventArgs)
        Public Event CellMouseDown(sender As Object, e As iGCellMouseDownEventArgs)
        Public Event CellMouseMove(sender As Object, e As iGCellMouseMoveEventArgs)
        Public Event ColHdrClick(sender As Object, e As iGColHdrClickEventArgs)
        Public Event ColHdrDoubleClick(sender As Object, e As iGColHdrDoubleClickEventArgs)
        Public Event CellEllipsisButtonClick(sender As Object, e As iGEllipsisButtonClickEventArgs)
        Public Event RequestCellToolTipText(sender As Object, e As iGRequestCellToolTipTextEventArgs)
        Public Event RequestEdit(sender As Object, e As iGRequestEditEventArgs)
        Public Event SelectionEndChange(sender As Object, e As iGSelectionStartEndChangeEventArgs)
        Public Event StartDragCell(sender As Object, e As iGStartDragCellEventArgs)
        Public Event TextBoxKeyDown(sender As Object, e As iGTextBoxKeyDownEventArgs)
        Public Event TextBoxKeyUp(sender As Object, e As iGTextBoxKeyUpEventArgs)
        Public Event SelectionChanged As EventHandler
        Public Event AfterContentsSorted As EventHandler

        Private Const TreeIndent As Integer = 16

        Friend ReadOnly RowList As New List(Of iGRow)
        Friend ReadOnly ColList As New List(Of iGCol)
        Private _readOnly As Boolean
        Private _autoResize As Boolean

        ' layout
        Private _dirty As Boolean = True
        Private _fitPending As Boolean
        Private _updateCount As Integer
        Private ReadOnly _visRows As New List(Of iGRow)
        Private ReadOnly _visCols As New List(Of iGCol)
        Private _contentH, _contentW, _footerH, _viewW, _viewH As Integer
        Friend CellsTop, VOffset, HOffset As Integer
        Private ReadOnly _vbar As New System.Windows.Forms.VScrollBar
        Private ReadOnly _hbar As New System.Windows.Forms.HScrollBar
        Private _syncing As Boolean
        Private ReadOnly _merged As New HashSet(Of iGCol)

        ' current cell and selection
        Private _curRow As iGRow
        Private _curCol As iGCol
        Private _anchor As iGRow
        Private ReadOnly _selected As New HashSet(Of iGRow)

        ' mouse
        Private _down As HitInfo
        Private _downValid, _dragRaised, _skipClick As Boolean
        Private _downPt As Point
        Private _resizeCol As iGCol
        Private _resizeX, _resizeW As Integer
        Private _tip As ToolTip
        Private _tipRow As iGRow
        Private _tipCol As iGCol
        Private _searchText As String = ""
        Private _searchTime As Date

        ' editing
        Private _editor As Control
        Private _editRow As iGRow
        Private _editCol As iGCol
        Private _editList As iGDropDownList
        Private _committing As Boolean
        ' Set when the program's TextBoxKeyUp handler ended the edit on Up or Down: it has sent F2
        ' (HandleGridCursorKeys), which Mono's SendKeys delivers as the key "q" (F2's key code 113).
        Private _sentF2 As Boolean

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or
                     ControlStyles.ResizeRedraw Or ControlStyles.Selectable, True)
            DefaultRow = New iGRowPattern(Me)
            DefaultAutoGroupRow = New iGRowPattern(Me)
            DefaultCol = New iGColPattern(Me)
            Header = New iGHeader(Me)
            Footer = New iGFooter(Me)
            Rows = New iGRowCollection(Me)
            Cols = New iGColCollection(Me)
            Cells = New iGCellCollection(Me)
            CellValues = New iGCellValueCollection(Me)
            BackColor = SystemColors.Window
            ForeColor = SystemColors.WindowText
            FocusRect = True
            HighlightSelCells = True
            ShowControlsInAllCells = True
            _vbar.Visible = False
            _hbar.Visible = False
            AddHandler _vbar.ValueChanged, AddressOf ScrollBar_ValueChanged
            AddHandler _hbar.ValueChanged, AddressOf ScrollBar_ValueChanged
            Controls.Add(_vbar)
            Controls.Add(_hbar)
        End Sub

#Region "Properties"
        Public ReadOnly Property Rows As iGRowCollection
        Public ReadOnly Property Cols As iGColCollection
        Public ReadOnly Property Cells As iGCellCollection
        Public ReadOnly Property CellValues As iGCellValueCollection
        Public ReadOnly Property DefaultRow As iGRowPattern
        Public ReadOnly Property DefaultAutoGroupRow As iGRowPattern
        Public ReadOnly Property DefaultCol As iGColPattern
        Public ReadOnly Property Header As iGHeader
        Public ReadOnly Property Footer As iGFooter
        Public ReadOnly Property SearchAsType As New iGSearchAsType
        Public ReadOnly Property VScrollBar As New iGScrollBar
        Public ReadOnly Property HScrollBar As New iGScrollBar
        Public ReadOnly Property TreeLines As New iGTreeLines
        Public ReadOnly Property SortObject As New iGSortObject
        Public Property ImageList As ImageList
        Public Property FocusRect As Boolean
        Public Property HighlightSelCells As Boolean
        Public Property HotTracking As Boolean
        Public Property ShowControlsInAllCells As Boolean
        Public Property SingleClickEdit As Boolean
        Public Property SortByLevels As Boolean
        Public Property StretchComboButton As Boolean
        Public Property DefaultRowHeightAutoSet As Boolean
        Public Property RowResizeMode As iGRowResizeMode
        Public Property SelectionMode As iGSelectionMode
        Public Property AutoHeightRowMode As iGAutoHeightRowMode
        ''' <summary>
        ''' Read-only in this stub and fixed to the system highlight colours, while iGrid lets the
        ''' selected cells' back and fore colours be set.
        ''' </summary>
        Public ReadOnly Property SelCellsBackColor As Color = SystemColors.Highlight
        Public ReadOnly Property SelCellsForeColor As Color = SystemColors.HighlightText
        Public Property TreeCol As iGCol
        ''' <summary>True selects whole rows; False selects the current cell only.</summary>
        Public Property RowMode As Boolean

        Public Property [ReadOnly] As Boolean
            Get
                Return _readOnly
            End Get
            Set(value As Boolean)
                _readOnly = value
                If value Then EndEdit()
            End Set
        End Property

        ''' <summary>True keeps the sizable columns stretched or shrunk to fill the grid's width.</summary>
        Public Property AutoResizeCols As Boolean
            Get
                Return _autoResize
            End Get
            Set(value As Boolean)
                _autoResize = value
                MarkDirty()
            End Set
        End Property

        Public Property CurRow As iGRow
            Get
                Return _curRow
            End Get
            Set(value As iGRow)
                If value Is Nothing Then SetCurrent(Nothing, Nothing) Else SetCurrent(value, If(_curCol, FirstVisibleCol()))
            End Set
        End Property

        Public ReadOnly Property CurCol As iGCol
            Get
                Return If(_curRow Is Nothing, Nothing, _curCol)
            End Get
        End Property

        Public Property CurCell As iGCell
            Get
                If _curRow Is Nothing OrElse _curCol Is Nothing Then Return Nothing
                Return New iGCell(_curRow, _curCol)
            End Get
            Set(value As iGCell)
                If value Is Nothing Then SetCurrent(Nothing, Nothing) Else SetCurrent(value.Row, value.Col)
            End Set
        End Property
#End Region

#Region "Public methods"
        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            BeginUpdate()
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            EndUpdate()
        End Sub

        Public Sub BeginUpdate()
            _updateCount += 1
        End Sub

        Public Sub EndUpdate()
            _updateCount = Math.Max(0, _updateCount - 1)
            If _updateCount = 0 Then MarkDirty()
        End Sub

        Public Function AddRow() As iGRow
            Return InsertRowAt(RowList.Count)
        End Function

        ''' <summary>InsertRow(index, value0, value1, ...) adds a row at index holding the values in column order.</summary>
        Public Function InsertRow(ParamArray args() As Object) As iGRow
            Dim r As iGRow = InsertRowAt(If(args.Length > 0, CInt(args(0)), RowList.Count))
            For i As Integer = 1 To Math.Min(args.Length - 1, ColList.Count)
                r.GetData(ColList(i - 1), True).Value = args(i)
            Next
            Return r
        End Function

        ''' <summary>Ends the edit in progress, keeping what was typed. False when the edit stays open or is refused.</summary>
        Public Function CommitEditCurCell() As Boolean
            Return CommitEdit()
        End Function

        Public Sub DoAutoResizeCols()
            _fitPending = True
            _dirty = True
            EnsureLayout()
            InvalidateCells()
        End Sub

        ''' <summary>Replaces the columns and rows with those of a DataTable; a column's key and text are its name.</summary>
        Public Sub FillWithData(data As Object)
            Dim dt As DataTable = TryCast(data, DataTable)
            If dt Is Nothing AndAlso TypeOf data Is DataView Then dt = DirectCast(data, DataView).ToTable()
            If dt Is Nothing Then Throw New ArgumentException("FillWithData takes a DataTable.")
            BeginUpdate()
            Try
                ClearRows()
                ClearCols()
                For Each dc As DataColumn In dt.Columns
                    AddCol(dc.ColumnName, dc.ColumnName, -1)
                Next
                For Each dr As DataRow In dt.Rows
                    Dim r As iGRow = InsertRowAt(RowList.Count)
                    For i As Integer = 0 To ColList.Count - 1
                        Dim v As Object = dr(i)
                        If Not TypeOf v Is DBNull Then r.GetData(ColList(i), True).Value = v
                    Next
                Next
            Finally
                EndUpdate()
            End Try
        End Sub

        Public Function IsPointOverCellsArea(x As Integer, y As Integer) As Boolean
            EnsureLayout()
            Return x >= 0 AndAlso x < _viewW AndAlso y >= CellsTop AndAlso y < CellsTop + _viewH
        End Function

        ''' <summary>Joins neighbouring cells with equal values in each given column into one drawn cell.</summary>
        Public Sub MergeCellsInCols(ParamArray args() As Object)
            For Each a As Object In args
                Dim c As iGCol = ColFrom(a)
                _merged.Add(c)
                Dim i As Integer = 0
                While i < RowList.Count
                    Dim v As Object = CellValue(RowList(i), c)
                    Dim j As Integer = i + 1
                    While j < RowList.Count AndAlso GridUtil.ValuesEqual(CellValue(RowList(j), c), v)
                        j += 1
                    End While
                    RowList(i).GetData(c, True).Merge = If(j - i > 1, j - i, 0)
                    For k As Integer = i + 1 To j - 1
                        RowList(k).GetData(c, True).Merge = -1
                    Next
                    i = j
                End While
            Next
            InvalidateCells()
        End Sub

        Public Sub UnmergeAllCells()
            For Each c As iGCol In _merged
                For Each r As iGRow In RowList
                    Dim d As iGCellData = r.GetData(c, False)
                    If d IsNot Nothing Then d.Merge = 0
                Next
            Next
            _merged.Clear()
            InvalidateCells()
        End Sub

        Public Sub SetCurCell(rowIndex As Object, colIndex As Object)
            SetCurrent(RowList(CInt(rowIndex)), ColFrom(colIndex))
        End Sub

        ''' <summary>Makes a row current (keeping the current column); -1 leaves no current row.</summary>
        Public Sub SetCurRow(rowIndex As Object)
            Dim i As Integer = CInt(rowIndex)
            If i < 0 Then SetCurrent(Nothing, Nothing) Else SetCurrent(RowList(i), If(_curCol, FirstVisibleCol()))
        End Sub

        ''' <summary>Sorts the rows by the SortObject's columns. Rows that are not Sortable keep their places; with
        ''' SortByLevels each row keeps the rows of deeper level below it.</summary>
        Public Sub Sort()
            If SortObject.Keys.Count = 0 Then Return
            CommitEdit()
            Dim cmp As Comparison(Of iGRow) =
                Function(a As iGRow, b As iGRow) As Integer
                    For Each k As KeyValuePair(Of iGCol, Boolean) In SortObject.Keys
                        Dim r As Integer = GridUtil.CompareValues(CellValue(a, k.Key), CellValue(b, k.Key))
                        If r <> 0 Then Return If(k.Value, -r, r)
                    Next
                    Return a.IndexValue.CompareTo(b.IndexValue)
                End Function
            Dim result As New List(Of iGRow)(RowList.Count)
            If SortByLevels AndAlso RowList.Exists(Function(r) r.Level > 0) Then
                SortSubtrees(0, RowList.Count, cmp, result)
            Else
                Dim movable As List(Of iGRow) = RowList.Where(Function(r) r.Sortable).ToList()
                movable.Sort(cmp)
                Dim k As Integer = 0
                For Each r As iGRow In RowList
                    If r.Sortable Then
                        result.Add(movable(k))
                        k += 1
                    Else
                        result.Add(r)
                    End If
                Next
            End If
            RowList.Clear()
            RowList.AddRange(result)
            Renumber(0)
            MarkDirty()
            If _curRow IsNot Nothing Then EnsureVisible(_curRow, _curCol)
            RaiseEvent AfterContentsSorted(Me, EventArgs.Empty)
        End Sub
#End Region

#Region "Rows, columns and values"
        Friend Function DefaultRowHeight() As Integer
            Return If(DefaultRow.Height > 0, DefaultRow.Height, Font.Height + 4)
        End Function

        Friend Sub InvalidateCells()
            If _updateCount = 0 AndAlso IsHandleCreated Then Invalidate()
        End Sub

        Friend Sub MarkDirty()
            _dirty = True
            InvalidateCells()
        End Sub

        Private Sub Renumber(from As Integer)
            For i As Integer = Math.Max(0, from) To RowList.Count - 1
                RowList(i).IndexValue = i
            Next
        End Sub

        Friend Function InsertRowAt(index As Integer) As iGRow
            Dim r As New iGRow(Me)
            index = Math.Max(0, Math.Min(index, RowList.Count))
            RowList.Insert(index, r)
            Renumber(index)
            MarkDirty()
            Return r
        End Function

        Private Sub Detach(r As iGRow)
            If _editRow Is r Then EndEdit()
            r.Grid = Nothing
            r.IndexValue = -1
            r.VisPos = -1
            r.IsSelected = False
            _selected.Remove(r)
            If _curRow Is r Then _curRow = Nothing
            If _anchor Is r Then _anchor = Nothing
        End Sub

        Friend Sub RemoveRowAt(index As Integer)
            Dim r As iGRow = RowList(index)
            Detach(r)
            RowList.RemoveAt(index)
            Renumber(index)
            MarkDirty()
        End Sub

        Friend Sub ClearRows()
            EndEdit()
            For Each r As iGRow In RowList.ToArray()
                Detach(r)
            Next
            RowList.Clear()
            MarkDirty()
        End Sub

        Friend Sub MoveRow(r As iGRow, newIndex As Integer)
            Dim old As Integer = r.IndexValue
            Dim target As Integer = If(newIndex > old, newIndex - 1, newIndex)
            target = Math.Max(0, Math.Min(target, RowList.Count - 1))
            If target = old Then Return
            RowList.RemoveAt(old)
            RowList.Insert(target, r)
            Renumber(Math.Min(old, target))
            MarkDirty()
        End Sub

        Friend Function AddCol(key As String, text As Object, width As Integer) As iGCol
            If width < 0 Then width = Math.Max(40, TextRenderer.MeasureText(GridUtil.ToText(text), Font).Width + 12)
            Dim c As New iGCol(Me, key, text, width)
            c.IndexValue = ColList.Count
            ColList.Add(c)
            MarkDirty()
            Return c
        End Function

        Private Sub ForgetCol(c As iGCol)
            If _editCol Is c Then EndEdit()
            If _curCol Is c Then _curCol = Nothing
            If TreeCol Is c Then TreeCol = Nothing
            _merged.Remove(c)
            SortObject.Keys.RemoveAll(Function(k) k.Key Is c)
            c.Grid = Nothing
        End Sub

        Friend Sub RemoveCol(c As iGCol)
            ForgetCol(c)
            ColList.Remove(c)
            For i As Integer = 0 To ColList.Count - 1
                ColList(i).IndexValue = i
            Next
            For Each r As iGRow In RowList
                r.Data.Remove(c)
            Next
            For Each hr As iGHeaderRow In Header.RowList
                hr.HdrCells.Remove(c)
            Next
            For Each fr As Dictionary(Of iGCol, iGFooterCell) In Footer.RowList
                fr.Remove(c)
            Next
            MarkDirty()
        End Sub

        Friend Sub ClearCols()
            For Each c As iGCol In ColList.ToArray()
                ForgetCol(c)
            Next
            ColList.Clear()
            For Each r As iGRow In RowList
                r.Data.Clear()
            Next
            For Each hr As iGHeaderRow In Header.RowList
                hr.HdrCells.Clear()
            Next
            For Each fr As Dictionary(Of iGCol, iGFooterCell) In Footer.RowList
                fr.Clear()
            Next
            MarkDirty()
        End Sub

        ''' <summary>A column by index (any number) or by key (a String; exact case first).</summary>
        Friend Function ColFrom(key As Object) As iGCol
            If TypeOf key Is iGCol Then Return DirectCast(key, iGCol)
            If TypeOf key Is String Then
                Dim s As String = CStr(key)
                For Each c As iGCol In ColList
                    If String.Equals(c.Key, s) Then Return c
                Next
                For Each c As iGCol In ColList
                    If String.Equals(c.Key, s, StringComparison.OrdinalIgnoreCase) Then Return c
                Next
                Throw New ArgumentException("The grid has no column with the key """ & s & """.")
            End If
            Return ColList(CInt(key))
        End Function

        Private Function FirstVisibleCol() As iGCol
            EnsureLayout()
            Return If(_visCols.Count > 0, _visCols(0), If(ColList.Count > 0, ColList(0), Nothing))
        End Function

        Private Shared Function CellValue(r As iGRow, c As iGCol) As Object
            Dim d As iGCellData = r.GetData(c, False)
            Return If(d Is Nothing, Nothing, d.Value)
        End Function

        Friend Sub SetValue(r As iGRow, c As iGCol, value As Object)
            r.GetData(c, True).Value = value
            InvalidateCells()
        End Sub

        ''' <summary>A style property for a cell: the cell's own style, then its row's, its column's, the default
        ''' row's and the default column's.</summary>
        Friend Function Resolve(r As iGRow, c As iGCol, name As String, def As Object) As Object
            Dim o As Object = Nothing
            Dim d As iGCellData = r.GetData(c, False)
            If d IsNot Nothing AndAlso d.Style IsNot Nothing AndAlso d.Style.Values.TryGetValue(name, o) Then Return o
            If r.CellStyle.Values.TryGetValue(name, o) Then Return o
            If c.CellStyle.Values.TryGetValue(name, o) Then Return o
            If DefaultRow.CellStyle.Values.TryGetValue(name, o) Then Return o
            If DefaultCol.CellStyle.Values.TryGetValue(name, o) Then Return o
            Return def
        End Function

        Private Function ResolveColor(r As iGRow, c As iGCol, name As String, def As Color) As Color
            Dim col As Color = CType(Resolve(r, c, name, Color.Empty), Color)
            Return If(col.IsEmpty, def, col)
        End Function

        Private Function CellFont(r As iGRow, c As iGCol) As Font
            Return If(TryCast(Resolve(r, c, "Font", Nothing), Font), Font)
        End Function

        Private Function CellType(r As iGRow, c As iGCol) As iGCellType
            Return CType(Resolve(r, c, "Type", iGCellType.Text), iGCellType)
        End Function

        Private Function CellFlags(r As iGRow, c As iGCol) As iGCellTypeFlags
            Return CType(Resolve(r, c, "TypeFlags", iGCellTypeFlags.None), iGCellTypeFlags)
        End Function

        Private Function CellList(r As iGRow, c As iGCol) As iGDropDownList
            Return TryCast(Resolve(r, c, "DropDownControl", Nothing), iGDropDownList)
        End Function

        Private Function Wraps(r As iGRow, c As iGCol) As Boolean
            Dim f As iGStringFormatFlags = CType(Resolve(r, c, "TextFormatFlags", CType(0, iGStringFormatFlags)), iGStringFormatFlags)
            Return (f And iGStringFormatFlags.WordWrap) <> 0
        End Function

        Private Function CanEdit(r As iGRow, c As iGCol) As Boolean
            If _readOnly OrElse Not Enabled Then Return False
            If CType(Resolve(r, c, "ReadOnly", iGBool.False), iGBool) = iGBool.True Then Return False
            Return (CellFlags(r, c) And iGCellTypeFlags.ReadOnly) = 0
        End Function

        ''' <summary>A value as text, through the format string and provider when there is one.</summary>
        Friend Shared Function FormatValue(v As Object, fmt As String, provider As IFormatProvider) As String
            If GridUtil.IsEmpty(v) Then Return ""
            If Not String.IsNullOrEmpty(fmt) Then
                Try
                    Return String.Format(If(provider, CultureInfo.CurrentCulture), fmt, v)
                Catch ex As Exception
                End Try
            End If
            If TypeOf v Is Date Then
                Dim d As Date = CDate(v)
                Return If(d.TimeOfDay = TimeSpan.Zero, d.ToShortDateString(), d.ToString())
            End If
            Return GridUtil.ToText(v)
        End Function

        ''' <summary>The text a cell shows: the drop-down item's text for its value, or the formatted value, as the
        ''' CellDynamicContents handlers leave it.</summary>
        Friend Function GetCellText(r As iGRow, c As iGCol) As String
            Dim v As Object = CellValue(r, c)
            Dim text As String = ""
            If Not GridUtil.IsEmpty(v) Then
                Dim it As iGDropDownListItem = Nothing
                Dim dd As iGDropDownList = CellList(r, c)
                If dd IsNot Nothing Then it = dd.FindValue(v)
                If it IsNot Nothing Then
                    text = it.Text
                Else
                    text = FormatValue(v, CStr(Resolve(r, c, "FormatString", Nothing)), TryCast(Resolve(r, c, "FormatProvider", Nothing), IFormatProvider))
                End If
            End If
            Dim e As New iGCellDynamicContentsEventArgs With {.RowIndex = r.Index, .ColIndex = c.Index, .Text = text}
            RaiseEvent CellDynamicContents(Me, e)
            Return If(e.Text, "")
        End Function

        ''' <summary>The sum of a column's numeric values over the rows that are not hidden.</summary>
        Friend Function ColumnSum(c As iGCol) As Decimal
            Dim total As Decimal = 0
            For Each r As iGRow In RowList
                If Not r.Visible Then Continue For
                Dim v As Object = CellValue(r, c)
                Try
                    If GridUtil.IsNumber(v) Then
                        total += Convert.ToDecimal(v)
                    ElseIf TypeOf v Is String Then
                        Dim n As Decimal
                        If Decimal.TryParse(CStr(v), NumberStyles.Any, CultureInfo.CurrentCulture, n) Then total += n
                    End If
                Catch ex As OverflowException
                End Try
            Next
            Return total
        End Function

        Friend Function NeededRowHeight(r As iGRow) As Integer
            Dim h As Integer = If(DefaultRow.NormalCellHeight > 0, DefaultRow.NormalCellHeight, DefaultRowHeight())
            For Each c As iGCol In ColList
                If Not c.Visible OrElse c.Width <= 4 Then Continue For
                Dim flags As TextFormatFlags = TextFormatFlags.NoPrefix Or If(Wraps(r, c), TextFormatFlags.WordBreak, TextFormatFlags.SingleLine)
                Dim sz As Size = TextRenderer.MeasureText(GetCellText(r, c), CellFont(r, c), New Size(c.Width - 4, 0), flags)
                h = Math.Max(h, sz.Height + 4)
            Next
            Return h
        End Function

        Private Sub SortSubtrees(from As Integer, upTo As Integer, cmp As Comparison(Of iGRow), result As List(Of iGRow))
            Dim top As Integer = Integer.MaxValue
            For i As Integer = from To upTo - 1
                top = Math.Min(top, RowList(i).Level)
            Next
            Dim starts As New List(Of Integer)
            For i As Integer = from To upTo - 1
                If RowList(i).Level <= top OrElse i = from Then starts.Add(i)
            Next
            Dim order As List(Of Integer) = Enumerable.Range(0, starts.Count).ToList()
            order.Sort(Function(a, b) cmp(RowList(starts(a)), RowList(starts(b))))
            For Each g As Integer In order
                Dim s As Integer = starts(g)
                Dim e As Integer = If(g + 1 < starts.Count, starts(g + 1), upTo)
                result.Add(RowList(s))
                If e > s + 1 Then SortSubtrees(s + 1, e, cmp, result)
            Next
        End Sub

        Private Sub SortByHeader(c As iGCol)
            Dim desc As Boolean = SortObject.Keys.Count > 0 AndAlso SortObject.Keys(0).Key Is c AndAlso Not SortObject.Keys(0).Value
            SortObject.Keys.Clear()
            SortObject.Keys.Add(New KeyValuePair(Of iGCol, Boolean)(c, desc))
            Sort()
        End Sub
#End Region

#Region "Layout"
        Private Function ShowBar(bar As iGScrollBar, needed As Boolean) As Boolean
            If bar.Visibility = iGScrollBarVisibility.Always Then Return True
            If bar.Visibility = iGScrollBarVisibility.Hide Then Return False
            Return needed
        End Function

        Friend Sub EnsureLayout()
            If Not _dirty Then Return
            _dirty = False
            ' Rows in order; a collapsed row hides the rows of deeper level that follow it.
            _visRows.Clear()
            Dim y As Integer = 0
            Dim hideBelow As Integer = -1
            For Each r As iGRow In RowList
                r.VisPos = -1
                If hideBelow >= 0 AndAlso r.Level > hideBelow Then Continue For
                hideBelow = If(r.Expanded, -1, r.Level)
                If Not r.Visible Then Continue For
                r.Top = y
                r.VisPos = _visRows.Count
                _visRows.Add(r)
                y += r.Height
            Next
            _contentH = y
            CellsTop = If(Header.Visible, Header.Height, 0)
            _footerH = If(Footer.Visible, Footer.RowList.Count * DefaultRowHeight(), 0)
            Dim cw As Integer = ClientSize.Width, ch As Integer = ClientSize.Height
            Dim vsw As Integer = SystemInformation.VerticalScrollBarWidth, hsh As Integer = SystemInformation.HorizontalScrollBarHeight
            Dim vShow As Boolean = ShowBar(VScrollBar, _contentH > ch - CellsTop - _footerH)
            If (_fitPending OrElse _autoResize) AndAlso cw > 0 Then FitColumns(cw - If(vShow, vsw, 0))
            _fitPending = False
            _visCols.Clear()
            Dim x As Integer = 0
            For Each c As iGCol In ColList
                If Not c.Visible OrElse c.Width <= 0 Then Continue For
                c.Left = x
                x += c.Width
                _visCols.Add(c)
            Next
            _contentW = x
            Dim hShow As Boolean = ShowBar(HScrollBar, _contentW > cw - If(vShow, vsw, 0))
            If hShow AndAlso Not vShow Then vShow = ShowBar(VScrollBar, _contentH > ch - CellsTop - _footerH - hsh)
            _viewW = Math.Max(0, cw - If(vShow, vsw, 0))
            _viewH = Math.Max(0, ch - CellsTop - _footerH - If(hShow, hsh, 0))
            VOffset = Math.Max(0, Math.Min(VOffset, _contentH - _viewH))
            HOffset = Math.Max(0, Math.Min(HOffset, _contentW - _viewW))
            _syncing = True
            _vbar.Visible = vShow
            _vbar.Enabled = VScrollBar.Enabled
            _vbar.SetBounds(cw - vsw, 0, vsw, Math.Max(0, ch - If(hShow, hsh, 0)))
            SetBar(_vbar, _contentH, _viewH, VOffset, DefaultRowHeight())
            _hbar.Visible = hShow
            _hbar.Enabled = HScrollBar.Enabled
            _hbar.SetBounds(0, ch - hsh, _viewW, hsh)
            SetBar(_hbar, _contentW, _viewW, HOffset, 20)
            _syncing = False
            PositionEditor()
        End Sub

        Private Shared Sub SetBar(bar As ScrollBar, content As Integer, view As Integer, value As Integer, small As Integer)
            bar.Minimum = 0
            bar.Maximum = Math.Max(0, content - 1)
            bar.LargeChange = Math.Max(1, view)
            bar.SmallChange = Math.Max(1, small)
            bar.Value = Math.Max(0, Math.Min(value, bar.Maximum - bar.LargeChange + 1))
        End Sub

        ''' <summary>Stretches or shrinks the visible sizable columns to fill the width, within their limits.</summary>
        Private Sub FitColumns(avail As Integer)
            If avail <= 0 Then Return
            Dim fixedW As Integer = 0
            Dim flex As New List(Of iGCol)
            For Each c As iGCol In ColList
                If Not c.Visible Then Continue For
                If c.AllowSizing AndAlso c.Width > 0 Then flex.Add(c) Else fixedW += c.Width
            Next
            For pass As Integer = 1 To 4
                Dim flexW As Integer = flex.Sum(Function(c) c.Width)
                Dim room As Integer = avail - fixedW
                If flex.Count = 0 OrElse flexW = room OrElse room <= 0 Then Exit For
                Dim f As Double = room / flexW
                Dim still As New List(Of iGCol)
                For Each c As iGCol In flex
                    Dim w As Integer = Math.Max(1, CInt(Math.Floor(c.Width * f)))
                    Dim cl As Integer = Math.Max(w, c.MinWidth)
                    If c.MaxWidth > 0 Then cl = Math.Min(cl, c.MaxWidth)
                    c.SetWidthQuiet(cl)
                    If cl <> w Then fixedW += cl Else still.Add(c)
                Next
                flex = still
            Next
        End Sub

        Private Sub ScrollBar_ValueChanged(sender As Object, e As EventArgs)
            If _syncing Then Return
            VOffset = _vbar.Value
            HOffset = _hbar.Value
            PositionEditor()
            InvalidateCells()
        End Sub

        Private Sub ScrollTo(v As Integer, h As Integer)
            VOffset = v
            HOffset = h
            _dirty = True
            EnsureLayout()
            InvalidateCells()
        End Sub

        Private Sub EnsureVisible(r As iGRow, c As iGCol)
            EnsureLayout()
            If r Is Nothing OrElse r.VisPos < 0 OrElse _viewH <= 0 Then Return
            Dim v As Integer = VOffset, h As Integer = HOffset
            If r.Top < v Then
                v = r.Top
            ElseIf r.Top + r.Height > v + _viewH Then
                v = Math.Min(r.Top, r.Top + r.Height - _viewH)
            End If
            If c IsNot Nothing AndAlso _visCols.Contains(c) Then
                If c.Left < h Then
                    h = c.Left
                ElseIf c.Left + c.Width > h + _viewW Then
                    h = Math.Min(c.Left, c.Left + c.Width - _viewW)
                End If
            End If
            If v <> VOffset OrElse h <> HOffset Then ScrollTo(v, h)
        End Sub

        Friend Function CellRect(r As iGRow, c As iGCol) As Rectangle
            EnsureLayout()
            If r Is Nothing OrElse c Is Nothing OrElse r.VisPos < 0 OrElse Not _visCols.Contains(c) Then Return Rectangle.Empty
            Return New Rectangle(c.Left - HOffset, CellsTop + r.Top - VOffset, c.Width, r.Height)
        End Function

        Private Function RowAt(contentY As Integer) As Integer
            Dim lo As Integer = 0, hi As Integer = _visRows.Count - 1
            While lo <= hi
                Dim m As Integer = (lo + hi) \ 2
                Dim r As iGRow = _visRows(m)
                If contentY < r.Top Then
                    hi = m - 1
                ElseIf contentY >= r.Top + r.Height Then
                    lo = m + 1
                Else
                    Return m
                End If
            End While
            Return -1
        End Function

        Friend Enum HitArea
            None
            Header
            Cell
            Footer
        End Enum

        Friend Structure HitInfo
            Public Area As HitArea
            Public Row As iGRow
            Public Col As iGCol
            Public HdrRow As Integer
            Public Rect As Rectangle
        End Structure

        Friend Function HitTest(x As Integer, y As Integer) As HitInfo
            EnsureLayout()
            Dim h As New HitInfo With {.HdrRow = -1}
            If x < 0 OrElse x >= _viewW OrElse y < 0 Then Return h
            For Each c As iGCol In _visCols
                If x + HOffset >= c.Left AndAlso x + HOffset < c.Left + c.Width Then
                    h.Col = c
                    Exit For
                End If
            Next
            If h.Col Is Nothing Then Return h
            If y < CellsTop Then
                Dim top As Integer = 0
                For hi As Integer = Header.RowList.Count - 1 To 0 Step -1
                    Dim hr As iGHeaderRow = Header.RowList(hi)
                    If y < top + hr.Height Then
                        h.HdrRow = hi
                        h.Col = SpanStart(hr, h.Col)
                        h.Area = HitArea.Header
                        Exit For
                    End If
                    top += hr.Height
                Next
            ElseIf y < CellsTop + _viewH Then
                Dim vi As Integer = RowAt(y - CellsTop + VOffset)
                If vi >= 0 Then
                    h.Row = _visRows(vi)
                    h.Area = HitArea.Cell
                    h.Rect = CellRect(h.Row, h.Col)
                End If
            ElseIf y < CellsTop + _viewH + _footerH Then
                h.Area = HitArea.Footer
            End If
            Return h
        End Function

        ''' <summary>The first column of the header cell (with its span) that covers a column in a header row.</summary>
        Private Function SpanStart(hr As iGHeaderRow, c As iGCol) As iGCol
            Dim i As Integer = 0
            While i < ColList.Count
                Dim hc As iGColHdr = Nothing
                hr.HdrCells.TryGetValue(ColList(i), hc)
                Dim span As Integer = If(hc Is Nothing, 1, hc.SpanCols)
                If c.IndexValue < i + span Then Return ColList(i)
                i += span
            End While
            Return c
        End Function

        Private Function ResizeColAt(x As Integer) As iGCol
            For Each c As iGCol In _visCols
                If c.AllowSizing AndAlso Math.Abs(x - (c.Left + c.Width - HOffset)) <= 3 Then Return c
            Next
            Return Nothing
        End Function

        Private Function ButtonKind(r As iGRow, c As iGCol) As Integer
            If (CellFlags(r, c) And iGCellTypeFlags.HasEllipsisButton) <> 0 Then Return 2
            If CellList(r, c) IsNot Nothing Then Return 1
            Return 0
        End Function

        Private Function ShownButton(r As iGRow, c As iGCol) As Integer
            If Not ShowControlsInAllCells AndAlso Not (r Is _curRow AndAlso c Is _curCol) Then Return 0
            Return ButtonKind(r, c)
        End Function

        Private Function ButtonRect(cell As Rectangle) As Rectangle
            Dim w As Integer = Math.Min(SystemInformation.VerticalScrollBarWidth, cell.Width)
            If StretchComboButton Then Return New Rectangle(cell.Right - w - 1, cell.Top, w, cell.Height - 1)
            Dim h As Integer = Math.Min(cell.Height - 1, Font.Height + 4)
            Return New Rectangle(cell.Right - w - 1, cell.Top + (cell.Height - h) \ 2, w, h)
        End Function

        Private Function TreeOffset(r As iGRow) As Integer
            Return (r.Level + If(TreeLines.ShowRootLines, 1, 0)) * TreeIndent
        End Function

        Private Function TreeButtonHit(h As HitInfo, x As Integer) As Boolean
            If h.Col IsNot TreeCol OrElse h.Row.TreeButton = iGTreeButtonState.Hidden OrElse TreeOffset(h.Row) < TreeIndent Then Return False
            Dim right As Integer = h.Rect.Left + 2 + TreeOffset(h.Row)
            Return x >= right - TreeIndent AndAlso x < right
        End Function

        Private Sub PositionEditor()
            If _editor Is Nothing Then Return
            Dim rc As Rectangle = CellRect(_editRow, _editCol)
            If rc.IsEmpty Then
                _editor.Visible = False
                Return
            End If
            If ShownButton(_editRow, _editCol) = 2 Then rc.Width -= ButtonRect(rc).Width + 1
            If _editCol Is TreeCol Then
                rc.X += TreeOffset(_editRow)
                rc.Width -= TreeOffset(_editRow)
            End If
            rc.Width = Math.Max(8, Math.Min(rc.Width, _viewW - rc.X))
            If TypeOf _editor Is TextBox AndAlso Not DirectCast(_editor, TextBox).Multiline Then
                rc.Y += Math.Max(0, (rc.Height - _editor.Height) \ 2)
                rc.Height = _editor.Height
            End If
            _editor.Bounds = rc
            _editor.Visible = True
        End Sub
#End Region

#Region "Painting"
        Private Shared Function Place(area As Rectangle, size As Size, align As iGContentAlignment) As Rectangle
            Dim x As Integer = area.X
            If align = iGContentAlignment.MiddleCenter Then x = area.X + (area.Width - size.Width) \ 2
            If align = iGContentAlignment.MiddleRight Then x = area.Right - size.Width
            Dim y As Integer = If(align = iGContentAlignment.TopLeft, area.Y + 1, area.Y + (area.Height - size.Height) \ 2)
            Return New Rectangle(x, y, size.Width, size.Height)
        End Function

        Private Shared Function TextFlags(align As iGContentAlignment, wrap As Boolean) As TextFormatFlags
            Dim f As TextFormatFlags = TextFormatFlags.NoPrefix
            Select Case align
                Case iGContentAlignment.MiddleCenter : f = f Or TextFormatFlags.HorizontalCenter
                Case iGContentAlignment.MiddleRight : f = f Or TextFormatFlags.Right
            End Select
            f = f Or If(align = iGContentAlignment.TopLeft, TextFormatFlags.Top, TextFormatFlags.VerticalCenter)
            Return f Or If(wrap, TextFormatFlags.WordBreak, TextFormatFlags.SingleLine Or TextFormatFlags.EndEllipsis)
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            EnsureLayout()
            Dim g As Graphics = e.Graphics
            Using b As New SolidBrush(BackColor)
                g.FillRectangle(b, ClientRectangle)
            End Using
            g.SetClip(New Rectangle(0, CellsTop, _viewW, _viewH))
            Dim drawnMerged As New HashSet(Of iGCellData)
            Dim first As Integer = Math.Max(0, RowAt(VOffset))
            For i As Integer = first To _visRows.Count - 1
                Dim r As iGRow = _visRows(i)
                Dim y As Integer = CellsTop + r.Top - VOffset
                If y > CellsTop + _viewH Then Exit For
                For Each c As iGCol In _visCols
                    Dim x As Integer = c.Left - HOffset
                    If x + c.Width < 0 Then Continue For
                    If x > _viewW Then Exit For
                    Dim rect As New Rectangle(x, y, c.Width, r.Height)
                    Dim d As iGCellData = If(_merged.Contains(c), r.GetData(c, False), Nothing)
                    If d IsNot Nothing AndAlso d.Merge <> 0 Then
                        Dim topRow As iGRow = r
                        Dim k As Integer = r.IndexValue
                        While k > 0 AndAlso topRow.GetData(c, True).Merge = -1
                            k -= 1
                            topRow = RowList(k)
                        End While
                        Dim td As iGCellData = topRow.GetData(c, True)
                        If drawnMerged.Contains(td) Then Continue For
                        drawnMerged.Add(td)
                        Dim span As Integer = Math.Max(1, td.Merge)
                        Dim top As Integer = Integer.MaxValue, h As Integer = 0
                        For m As Integer = topRow.IndexValue To Math.Min(RowList.Count - 1, topRow.IndexValue + span - 1)
                            If RowList(m).VisPos < 0 Then Continue For
                            top = Math.Min(top, RowList(m).Top)
                            h += RowList(m).Height
                        Next
                        rect = New Rectangle(x, CellsTop + top - VOffset, c.Width, h)
                        DrawCell(g, topRow, c, rect)
                    Else
                        DrawCell(g, r, c, rect)
                    End If
                Next
            Next
            g.ResetClip()
            If CellsTop > 0 Then DrawHeader(g)
            If _footerH > 0 Then DrawFooter(g)
            If _vbar.Visible AndAlso _hbar.Visible Then
                Using b As New SolidBrush(SystemColors.Control)
                    g.FillRectangle(b, _vbar.Left, _hbar.Top, _vbar.Width, _hbar.Height)
                End Using
            End If
            MyBase.OnPaint(e)
        End Sub

        Private Sub DrawCell(g As Graphics, r As iGRow, c As iGCol, rect As Rectangle)
            Dim current As Boolean = r Is _curRow AndAlso c Is _curCol
            Dim sel As Boolean = r.IsSelected AndAlso (RowMode OrElse current) AndAlso HighlightSelCells
            Dim back As Color = If(sel, SelCellsBackColor, ResolveColor(r, c, "BackColor", BackColor))
            Dim fore As Color = If(sel, SelCellsForeColor, ResolveColor(r, c, "ForeColor", ForeColor))
            Using b As New SolidBrush(back)
                g.FillRectangle(b, rect)
            End Using
            ' A new args object is raised and then dropped, so nothing a handler sets on it
            ' changes how the cell's text is drawn, unlike iGrid, where this event sets a cell's
            ' string format.
            RaiseEvent CellDynamicStringFormat(Me, New iGCellDynamicStringFormatEventArgs)
            Dim inner As Rectangle = Rectangle.Inflate(rect, -2, 0)
            ' Only the expand and collapse box is drawn for tree rows, while iGrid also draws the
            ' connecting tree lines that its TreeLines settings control.
            If c Is TreeCol Then
                Dim off As Integer = TreeOffset(r)
                If r.TreeButton <> iGTreeButtonState.Hidden AndAlso off >= TreeIndent Then
                    Dim box As New Rectangle(inner.Left + off - TreeIndent + 3, rect.Top + (rect.Height - 9) \ 2, 9, 9)
                    g.DrawRectangle(SystemPens.ControlDark, box)
                    g.DrawLine(SystemPens.ControlText, box.Left + 2, box.Top + 4, box.Right - 2, box.Top + 4)
                    If Not r.Expanded Then g.DrawLine(SystemPens.ControlText, box.Left + 4, box.Top + 2, box.Left + 4, box.Bottom - 2)
                End If
                inner.X += off
                inner.Width -= off
            End If
            Dim btn As Integer = ShownButton(r, c)
            If btn <> 0 Then
                Dim br As Rectangle = ButtonRect(rect)
                If btn = 1 Then
                    ControlPaint.DrawComboButton(g, br, ButtonState.Normal)
                Else
                    ControlPaint.DrawButton(g, br, ButtonState.Normal)
                    TextRenderer.DrawText(g, "...", Font, br, SystemColors.ControlText, TextFlags(iGContentAlignment.MiddleCenter, False))
                End If
                inner.Width -= br.Width + 1
            End If
            Dim d As iGCellData = r.GetData(c, False)
            If d IsNot Nothing AndAlso d.ImageIndex >= 0 AndAlso ImageList IsNot Nothing AndAlso d.ImageIndex < ImageList.Images.Count Then
                Dim img As Image = ImageList.Images(d.ImageIndex)
                Dim ia As iGContentAlignment = CType(Resolve(r, c, "ImageAlign", iGContentAlignment.MiddleLeft), iGContentAlignment)
                g.DrawImage(img, Place(inner, img.Size, ia))
                If ia = iGContentAlignment.MiddleLeft OrElse ia = iGContentAlignment.TopLeft Then
                    inner.X += img.Width + 2
                    inner.Width -= img.Width + 2
                End If
            End If
            Dim ta As iGContentAlignment = CType(Resolve(r, c, "TextAlign", iGContentAlignment.MiddleLeft), iGContentAlignment)
            If CellType(r, c) = iGCellType.Check Then
                Dim st As ButtonState = If(GridUtil.ToBool(CellValue(r, c)), ButtonState.Checked, ButtonState.Normal) Or ButtonState.Flat
                ControlPaint.DrawCheckBox(g, Place(inner, New Size(13, 13), ta), st)
            ElseIf inner.Width > 0 Then
                TextRenderer.DrawText(g, GetCellText(r, c), CellFont(r, c), inner, fore, TextFlags(ta, Wraps(r, c)))
            End If
            g.DrawLine(SystemPens.ControlLight, rect.Left, rect.Bottom - 1, rect.Right - 1, rect.Bottom - 1)
            g.DrawLine(SystemPens.ControlLight, rect.Right - 1, rect.Top, rect.Right - 1, rect.Bottom - 1)
            If current AndAlso FocusRect AndAlso Focused Then ControlPaint.DrawFocusRectangle(g, rect)
        End Sub

        ''' <summary>A header style property: the header cell's own, then its column's, then the default column's.</summary>
        Private Function HdrStyle(hc As iGColHdr, c As iGCol, name As String, def As Object) As Object
            Dim o As Object = Nothing
            If hc IsNot Nothing AndAlso hc.Values.TryGetValue(name, o) Then Return o
            If c.ColHdrStyle.Values.TryGetValue(name, o) Then Return o
            If DefaultCol.ColHdrStyle.Values.TryGetValue(name, o) Then Return o
            Return def
        End Function

        Private Sub DrawHeader(g As Graphics)
            g.SetClip(New Rectangle(0, 0, _viewW, CellsTop))
            Dim top As Integer = 0
            For hi As Integer = Header.RowList.Count - 1 To 0 Step -1
                Dim hr As iGHeaderRow = Header.RowList(hi)
                Dim i As Integer = 0
                While i < ColList.Count
                    Dim c As iGCol = ColList(i)
                    Dim hc As iGColHdr = Nothing
                    hr.HdrCells.TryGetValue(c, hc)
                    Dim span As Integer = If(hc Is Nothing, 1, hc.SpanCols)
                    Dim x0 As Integer = -1, w As Integer = 0
                    For k As Integer = i To Math.Min(i + span, ColList.Count) - 1
                        If Not _visCols.Contains(ColList(k)) Then Continue For
                        If x0 < 0 Then x0 = ColList(k).Left
                        w += ColList(k).Width
                    Next
                    i += span
                    If w = 0 Then Continue While
                    Dim rect As New Rectangle(x0 - HOffset, top, w, hr.Height)
                    If rect.Right < 0 OrElse rect.Left > _viewW Then Continue While
                    Dim back As Color = CType(HdrStyle(hc, c, "BackColor", Color.Empty), Color)
                    If back.IsEmpty Then back = Header.BackColor
                    Dim fore As Color = CType(HdrStyle(hc, c, "ForeColor", Color.Empty), Color)
                    If fore.IsEmpty Then fore = Header.ForeColor
                    Dim fnt As Font = If(TryCast(HdrStyle(hc, c, "Font", Nothing), Font), Font)
                    Dim ta As iGContentAlignment = CType(HdrStyle(hc, c, "TextAlign", iGContentAlignment.MiddleLeft), iGContentAlignment)
                    Dim text As String = GridUtil.ToText(If(hi = 0, c.Text, If(hc IsNot Nothing, hc.Value, Nothing)))
                    Using b As New SolidBrush(back)
                        g.FillRectangle(b, rect)
                    End Using
                    Dim inner As Rectangle = Rectangle.Inflate(rect, -3, 0)
                    If hi = 0 AndAlso SortObject.Keys.Count > 0 AndAlso SortObject.Keys(0).Key Is c AndAlso inner.Width > 20 Then
                        Dim cx As Integer = inner.Right - 5, cy As Integer = rect.Top + rect.Height \ 2
                        Dim pts As Point() = If(SortObject.Keys(0).Value,
                            {New Point(cx - 4, cy - 2), New Point(cx + 4, cy - 2), New Point(cx, cy + 2)},
                            {New Point(cx - 4, cy + 2), New Point(cx + 4, cy + 2), New Point(cx, cy - 2)})
                        g.FillPolygon(SystemBrushes.ControlDark, pts)
                        inner.Width -= 12
                    End If
                    TextRenderer.DrawText(g, text, fnt, inner, fore, TextFlags(ta, False))
                    g.DrawLine(SystemPens.ControlDark, rect.Left, rect.Bottom - 1, rect.Right - 1, rect.Bottom - 1)
                    g.DrawLine(SystemPens.ControlDark, rect.Right - 1, rect.Top, rect.Right - 1, rect.Bottom - 1)
                End While
                top += hr.Height
            Next
            g.ResetClip()
        End Sub

        Private Sub DrawFooter(g As Graphics)
            Dim rh As Integer = DefaultRowHeight()
            Dim top As Integer = CellsTop + _viewH
            g.SetClip(New Rectangle(0, top, _viewW, _footerH))
            Using b As New SolidBrush(SystemColors.Control)
                g.FillRectangle(b, 0, top, _viewW, _footerH)
            End Using
            For fi As Integer = 0 To Footer.RowList.Count - 1
                Dim y As Integer = top + fi * rh
                For Each c As iGCol In _visCols
                    Dim rect As New Rectangle(c.Left - HOffset, y, c.Width, rh)
                    Dim fc As iGFooterCell = Nothing
                    If Footer.RowList(fi).TryGetValue(c, fc) Then
                        Dim o As Object = Nothing
                        Dim fmt As String = If(c.CellStyle.Values.TryGetValue("FormatString", o), CStr(o), DefaultCol.CellStyle.FormatString)
                        Dim prov As IFormatProvider = If(c.CellStyle.Values.TryGetValue("FormatProvider", o), TryCast(o, IFormatProvider), DefaultCol.CellStyle.FormatProvider)
                        Dim ta As iGContentAlignment = If(c.CellStyle.Values.TryGetValue("TextAlign", o), CType(o, iGContentAlignment), DefaultCol.CellStyle.TextAlign)
                        TextRenderer.DrawText(g, FormatValue(fc.Value, fmt, prov), Font, Rectangle.Inflate(rect, -2, 0), ForeColor, TextFlags(ta, False))
                    End If
                    g.DrawLine(SystemPens.ControlDark, rect.Right - 1, rect.Top, rect.Right - 1, rect.Bottom - 1)
                Next
                g.DrawLine(SystemPens.ControlDark, 0, y, _viewW, y)
            Next
            g.ResetClip()
        End Sub
#End Region

#Region "Selection"
        Private Function ClearSelection() As Boolean
            Dim had As Boolean = _selected.Count > 0
            For Each r As iGRow In _selected
                r.IsSelected = False
            Next
            _selected.Clear()
            Return had
        End Function

        Private Sub SelectRow(r As iGRow, value As Boolean)
            r.IsSelected = value
            If value Then _selected.Add(r) Else _selected.Remove(r)
        End Sub

        ''' <summary>Makes a cell current and selects it (its row in RowMode). Ctrl and Shift add to the selection
        ''' when several rows may be selected.</summary>
        Private Sub SetCurrent(r As iGRow, c As iGCol, Optional mods As Keys = Keys.None)
            If _editor IsNot Nothing AndAlso (r IsNot _editRow OrElse c IsNot _editCol) AndAlso Not CommitEdit() Then Return
            Dim changed As Boolean = r IsNot _curRow OrElse c IsNot _curCol
            Dim multi As Boolean = RowMode AndAlso SelectionMode <> iGSelectionMode.One
            If r Is Nothing Then
                changed = ClearSelection() OrElse changed
                _anchor = Nothing
            ElseIf multi AndAlso (mods And Keys.Control) = Keys.Control Then
                SelectRow(r, Not r.IsSelected)
                _anchor = r
                changed = True
            ElseIf multi AndAlso (mods And Keys.Shift) = Keys.Shift AndAlso _anchor IsNot Nothing Then
                ClearSelection()
                For i As Integer = Math.Min(_anchor.IndexValue, r.IndexValue) To Math.Max(_anchor.IndexValue, r.IndexValue)
                    If RowList(i).VisPos >= 0 Then SelectRow(RowList(i), True)
                Next
                changed = True
            Else
                If _selected.Count <> 1 OrElse Not r.IsSelected Then changed = True
                ClearSelection()
                SelectRow(r, True)
                _anchor = r
            End If
            _curRow = r
            _curCol = c
            If r IsNot Nothing Then EnsureVisible(r, c)
            InvalidateCells()
            If changed Then
                RaiseEvent SelectionChanged(Me, EventArgs.Empty)
                RaiseEvent SelectionEndChange(Me, New iGSelectionStartEndChangeEventArgs)
            End If
        End Sub

        Private Sub MoveBy(dr As Integer, dc As Integer, mods As Keys)
            EnsureLayout()
            If _visRows.Count = 0 Then Return
            Dim vi As Integer = If(_curRow IsNot Nothing, _curRow.VisPos, -1)
            vi = If(vi < 0, 0, Math.Max(0, Math.Min(_visRows.Count - 1, vi + dr)))
            Dim ci As Integer = If(_curCol IsNot Nothing, _visCols.IndexOf(_curCol), -1)
            If _visCols.Count > 0 Then ci = If(ci < 0, 0, Math.Max(0, Math.Min(_visCols.Count - 1, ci + dc)))
            SetCurrent(_visRows(vi), If(ci >= 0, _visCols(ci), Nothing), mods And Keys.Shift)
        End Sub

        Private Sub SearchFor(ch As Char)
            If (Date.Now - _searchTime).TotalSeconds > 1.5 Then _searchText = ""
            _searchTime = Date.Now
            _searchText &= ch
            EnsureLayout()
            Dim col As iGCol = If(_curCol, If(TreeCol, FirstVisibleCol()))
            Dim n As Integer = _visRows.Count
            If n = 0 OrElse col Is Nothing Then Return
            Dim start As Integer = If(SearchAsType.StartFromCurRow AndAlso _curRow IsNot Nothing, Math.Max(0, _curRow.VisPos), 0)
            For k As Integer = 0 To n - 1
                Dim i As Integer = start + k
                If i >= n Then
                    If Not SearchAsType.LoopSearch Then Exit For
                    i -= n
                End If
                Dim t As String = GetCellText(_visRows(i), col)
                Dim hit As Boolean = If(SearchAsType.MatchRule = iGMatchRule.Contains,
                    t.IndexOf(_searchText, StringComparison.CurrentCultureIgnoreCase) >= 0,
                    t.StartsWith(_searchText, StringComparison.CurrentCultureIgnoreCase))
                If hit Then
                    SetCurrent(_visRows(i), col)
                    Return
                End If
            Next
        End Sub
#End Region

#Region "Mouse and keyboard"
        Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
            If Not Focused AndAlso CanFocus Then Focus()
            MyBase.OnMouseDown(e)
            Dim h As HitInfo = HitTest(e.X, e.Y)
            _down = h
            _downValid = True
            _dragRaised = False
            _downPt = e.Location
            If h.Area = HitArea.Header Then
                Dim rc As iGCol = If(e.Button = MouseButtons.Left, ResizeColAt(e.X), Nothing)
                If rc IsNot Nothing Then
                    _resizeCol = rc
                    _resizeX = e.X
                    _resizeW = rc.Width
                    _downValid = False
                End If
                Return
            End If
            If h.Area <> HitArea.Cell Then Return
            If _editor IsNot Nothing AndAlso Not CommitEdit() Then
                _downValid = False
                Return
            End If
            If e.Button = MouseButtons.Left AndAlso TreeButtonHit(h, e.X) Then
                h.Row.Expanded = Not h.Row.Expanded
                _downValid = False
                Return
            End If
            Dim btn As Integer = ShownButton(h.Row, h.Col)
            SetCurrent(h.Row, h.Col, ModifierKeys)
            If h.Row.Grid IsNot Me OrElse h.Col.Grid IsNot Me Then Return
            RaiseEvent CellMouseDown(Me, New iGCellMouseDownEventArgs With {.Button = e.Button, .MousePos = e.Location})
            If e.Button <> MouseButtons.Left OrElse h.Row.Grid IsNot Me OrElse h.Col.Grid IsNot Me Then Return
            If btn <> 0 AndAlso ButtonRect(h.Rect).Contains(e.Location) Then
                _downValid = False
                If btn = 2 Then
                    RaiseEvent CellEllipsisButtonClick(Me, New iGEllipsisButtonClickEventArgs With {.RowIndex = h.Row.Index, .ColIndex = h.Col.Index})
                Else
                    StartEdit(h.Row, h.Col, Nothing, True)
                End If
                Return
            End If
            ' In RowMode the program's CellClick handler ticks a check cell itself (Grid_CheckClick).
            If Not RowMode AndAlso CellType(h.Row, h.Col) = iGCellType.Check AndAlso CanEdit(h.Row, h.Col) Then ToggleCheck(h.Row, h.Col)
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            If _resizeCol IsNot Nothing Then
                Dim w As Integer = Math.Max(Math.Max(_resizeCol.MinWidth, 4), _resizeW + e.X - _resizeX)
                If _resizeCol.MaxWidth > 0 Then w = Math.Min(w, _resizeCol.MaxWidth)
                _resizeCol.Width = w
                Return
            End If
            Dim h As HitInfo = HitTest(e.X, e.Y)
            If h.Area <> HitArea.Cell Then Return
            RaiseEvent CellMouseMove(Me, New iGCellMouseMoveEventArgs With {.Button = e.Button, .MousePos = e.Location})
            If _downValid AndAlso Not _dragRaised AndAlso e.Button = MouseButtons.Left AndAlso _down.Area = HitArea.Cell AndAlso
                    (Math.Abs(e.X - _downPt.X) > SystemInformation.DragSize.Width \ 2 OrElse Math.Abs(e.Y - _downPt.Y) > SystemInformation.DragSize.Height \ 2) Then
                _dragRaised = True
                If _down.Row.Grid Is Me Then RaiseEvent StartDragCell(Me, New iGStartDragCellEventArgs With {.RowIndex = _down.Row.Index})
            End If
            If e.Button = MouseButtons.None Then UpdateToolTip(h)
        End Sub

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            If _resizeCol IsNot Nothing Then
                _resizeCol = Nothing
                Return
            End If
            Dim valid As Boolean = _downValid AndAlso Not _skipClick
            _downValid = False
            _skipClick = False
            If Not valid Then Return
            Dim h As HitInfo = HitTest(e.X, e.Y)
            If h.Area = HitArea.Header AndAlso _down.Area = HitArea.Header AndAlso h.Col Is _down.Col AndAlso h.HdrRow = _down.HdrRow Then
                Dim a As New iGColHdrClickEventArgs With {.RowIndex = h.HdrRow, .ColIndex = h.Col.Index}
                RaiseEvent ColHdrClick(Me, a)
                If a.DoDefault AndAlso e.Button = MouseButtons.Left AndAlso h.Col.Grid Is Me AndAlso h.Col.SortType <> iGSortType.None Then SortByHeader(h.Col)
            ElseIf h.Area = HitArea.Cell AndAlso _down.Area = HitArea.Cell AndAlso h.Row Is _down.Row AndAlso h.Col Is _down.Col AndAlso e.Button = MouseButtons.Left Then
                RaiseEvent CellClick(Me, New iGCellClickEventArgs With {.RowIndex = h.Row.Index, .ColIndex = h.Col.Index})
                If SingleClickEdit AndAlso Not _dragRaised AndAlso h.Row.Grid Is Me AndAlso h.Col.Grid Is Me Then StartEdit(h.Row, h.Col)
            End If
        End Sub

        Protected Overrides Sub OnMouseDoubleClick(e As MouseEventArgs)
            MyBase.OnMouseDoubleClick(e)
            _skipClick = True
            Dim h As HitInfo = HitTest(e.X, e.Y)
            If h.Area = HitArea.Header Then
                RaiseEvent ColHdrDoubleClick(Me, New iGColHdrDoubleClickEventArgs With {.ColIndex = h.Col.Index})
            ElseIf h.Area = HitArea.Cell AndAlso e.Button = MouseButtons.Left Then
                RaiseEvent CellDoubleClick(Me, New iGCellDoubleClickEventArgs With {.RowIndex = h.Row.Index, .ColIndex = h.Col.Index})
                If Not SingleClickEdit AndAlso h.Row.Grid Is Me AndAlso h.Col.Grid Is Me Then StartEdit(h.Row, h.Col)
            End If
        End Sub

        Protected Overrides Sub OnMouseWheel(e As MouseEventArgs)
            MyBase.OnMouseWheel(e)
            EnsureLayout()
            ScrollTo(VOffset - Math.Sign(e.Delta) * 3 * DefaultRowHeight(), HOffset)
        End Sub

        Protected Overrides Sub OnMouseLeave(e As EventArgs)
            MyBase.OnMouseLeave(e)
            _tipRow = Nothing
            If _tip IsNot Nothing Then _tip.SetToolTip(Me, "")
        End Sub

        ''' <summary>Asks for the tooltip of the cell under the mouse; by default a cell's text when it does not fit.</summary>
        Private Sub UpdateToolTip(h As HitInfo)
            If h.Row Is _tipRow AndAlso h.Col Is _tipCol Then Return
            _tipRow = h.Row
            _tipCol = h.Col
            Dim text As String = GetCellText(h.Row, h.Col)
            Dim fits As Boolean = TextRenderer.MeasureText(text, CellFont(h.Row, h.Col)).Width <= h.Col.Width - 4
            Dim a As New iGRequestCellToolTipTextEventArgs With {.Text = If(fits, "", text)}
            RaiseEvent RequestCellToolTipText(Me, a)
            If String.IsNullOrEmpty(a.Text) Then
                If _tip IsNot Nothing Then _tip.SetToolTip(Me, "")
            Else
                If _tip Is Nothing Then _tip = New ToolTip
                _tip.SetToolTip(Me, a.Text)
            End If
        End Sub

        Protected Overrides Function IsInputKey(keyData As Keys) As Boolean
            Select Case keyData And Keys.KeyCode
                Case Keys.Up, Keys.Down, Keys.Left, Keys.Right, Keys.PageUp, Keys.PageDown, Keys.Home, Keys.End
                    Return True
            End Select
            Return MyBase.IsInputKey(keyData)
        End Function

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            Dim sentF2 As Boolean = _sentF2
            _sentF2 = False
            MyBase.OnKeyDown(e)
            If e.Handled Then Return
            EnsureLayout()
            Dim page As Integer = Math.Max(1, _viewH \ Math.Max(1, DefaultRowHeight()))
            Select Case e.KeyCode
                Case Keys.Up : MoveBy(-1, 0, e.Modifiers)
                Case Keys.Down : MoveBy(1, 0, e.Modifiers)
                Case Keys.PageUp : MoveBy(-page, 0, e.Modifiers)
                Case Keys.PageDown : MoveBy(page, 0, e.Modifiers)
                Case Keys.Home : MoveBy(-_visRows.Count, 0, e.Modifiers)
                Case Keys.End : MoveBy(_visRows.Count, 0, e.Modifiers)
                Case Keys.Left : MoveBy(0, -1, Keys.None)
                Case Keys.Right : MoveBy(0, 1, Keys.None)
                Case Keys.F2, If(sentF2, Keys.Q, Keys.F2)
                    If _curRow IsNot Nothing AndAlso _curCol IsNot Nothing Then StartEdit(_curRow, _curCol)
                    e.SuppressKeyPress = True
                Case Keys.Space
                    If _curRow Is Nothing OrElse _curCol Is Nothing OrElse CellType(_curRow, _curCol) <> iGCellType.Check OrElse Not CanEdit(_curRow, _curCol) Then Return
                    ToggleCheck(_curRow, _curCol)
                    e.SuppressKeyPress = True
                Case Else
                    Return
            End Select
            e.Handled = True
        End Sub

        Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
            MyBase.OnKeyPress(e)
            If e.Handled OrElse Char.IsControl(e.KeyChar) Then Return
            If _curRow IsNot Nothing AndAlso _curCol IsNot Nothing AndAlso CellType(_curRow, _curCol) <> iGCellType.Check AndAlso
                    StartEdit(_curRow, _curCol, e.KeyChar.ToString()) Then
                e.Handled = True
            ElseIf SearchAsType.Mode <> 0 Then
                SearchFor(e.KeyChar)
                e.Handled = True
            End If
        End Sub

        Protected Overrides Sub OnResize(e As EventArgs)
            _dirty = True
            MyBase.OnResize(e)
        End Sub

        Protected Overrides Sub OnFontChanged(e As EventArgs)
            _dirty = True
            MyBase.OnFontChanged(e)
        End Sub

        Protected Overrides Sub OnGotFocus(e As EventArgs)
            MyBase.OnGotFocus(e)
            InvalidateCells()
        End Sub

        Protected Overrides Sub OnLostFocus(e As EventArgs)
            MyBase.OnLostFocus(e)
            InvalidateCells()
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing AndAlso _tip IsNot Nothing Then _tip.Dispose()
            MyBase.Dispose(disposing)
        End Sub
#End Region

#Region "Editing"
        ''' <summary>The text box that edits a cell; it keeps Enter and Escape from the form.</summary>
        Private Class EditBox
            Inherits TextBox
            Protected Overrides Function IsInputKey(keyData As Keys) As Boolean
                If keyData = Keys.Enter OrElse keyData = Keys.Escape Then Return True
                Return MyBase.IsInputKey(keyData)
            End Function

            ' The second click of a double-click lands on the editor that the first click opened: the text
            ' box puts the caret where it falls and drops the selection that StartEdit made, so typing went
            ' in front of the text (500 into a 0 gave 5000). That click leaves the text selected.
            Private ReadOnly _opened As Integer = Environment.TickCount
            Private _keepSelected As Boolean
            Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
                _keepSelected = SelectionLength = TextLength AndAlso Environment.TickCount - _opened < SystemInformation.DoubleClickTime
                MyBase.OnMouseDown(e)
            End Sub
            Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
                MyBase.OnMouseUp(e)
                If _keepSelected Then SelectAll()
            End Sub
        End Class

        ''' <summary>The list that edits a cell with a drop-down; it keeps Enter and Escape from the form.</summary>
        Private Class EditCombo
            Inherits ComboBox
            Protected Overrides Function IsInputKey(keyData As Keys) As Boolean
                If keyData = Keys.Enter OrElse keyData = Keys.Escape Then Return True
                Return MyBase.IsInputKey(keyData)
            End Function
        End Class

        Private Sub ToggleCheck(r As iGRow, c As iGCol)
            ' Only ColIndex is filled in here, while iGrid's RequestEdit arguments also carry the
            ' row index.
            Dim req As New iGRequestEditEventArgs With {.ColIndex = c.Index}
            RaiseEvent RequestEdit(Me, req)
            If Not req.DoDefault OrElse r.Grid IsNot Me Then Return
            Dim oldValue As Object = CellValue(r, c)
            Commit(r, c, Not GridUtil.ToBool(oldValue), oldValue)
        End Sub

        ''' <summary>Runs BeforeCommitEdit and, if it lets the value through, stores it and runs AfterCommitEdit.</summary>
        Private Function Commit(r As iGRow, c As iGCol, newValue As Object, oldValue As Object) As iGEditResult
            ' Only the column index, new value and result are set here, while iGrid's
            ' BeforeCommitEdit arguments also give the row index.
            Dim b As New iGBeforeCommitEditEventArgs With {.ColIndex = c.Index, .NewValue = newValue, .Result = iGEditResult.Proceed}
            RaiseEvent BeforeCommitEdit(Me, b)
            If b.Result <> iGEditResult.Proceed Then Return b.Result
            SetValue(r, c, newValue)
            Dim ri As Integer = r.Index, ci As Integer = c.Index
            EndEdit()
            RaiseEvent AfterCommitEdit(Me, New iGAfterCommitEditEventArgs With {.RowIndex = ri, .ColIndex = ci, .NewValue = newValue, .OldValue = oldValue})
            Return iGEditResult.Proceed
        End Function

        Private Function EditText(r As iGRow, c As iGCol) As String
            Dim v As Object = CellValue(r, c)
            If GridUtil.IsEmpty(v) Then Return ""
            Dim dd As iGDropDownList = CellList(r, c)
            Dim it As iGDropDownListItem = If(dd Is Nothing, Nothing, dd.FindValue(v))
            If it IsNot Nothing Then Return it.Text
            If TypeOf v Is Date Then Return FormatValue(v, Nothing, Nothing)
            Return GridUtil.ToText(v)
        End Function

        ''' <summary>Opens the editor of a cell: a drop-down list when the cell has one, else a text box.</summary>
        Private Function StartEdit(r As iGRow, c As iGCol, Optional initial As String = Nothing, Optional openList As Boolean = False) As Boolean
            If _editor IsNot Nothing AndAlso Not CommitEdit() Then Return False
            If Not CanEdit(r, c) OrElse CellType(r, c) = iGCellType.Check Then Return False
            ' As in ToggleCheck, only ColIndex is set, while iGrid also passes the row index.
            Dim req As New iGRequestEditEventArgs With {.ColIndex = c.Index}
            RaiseEvent RequestEdit(Me, req)
            If Not req.DoDefault OrElse r.Grid IsNot Me OrElse c.Grid IsNot Me Then Return False
            If r IsNot _curRow OrElse c IsNot _curCol Then SetCurrent(r, c)
            EnsureVisible(r, c)
            Dim dd As iGDropDownList = CellList(r, c)
            Dim ed As Control
            If dd IsNot Nothing Then
                Dim cb As New EditCombo With {.Font = CellFont(r, c), .IntegralHeight = False}
                Dim listOnly As Boolean = CellType(r, c) = iGCellType.DropDownList OrElse (CellFlags(r, c) And iGCellTypeFlags.NoTextEdit) <> 0
                cb.DropDownStyle = If(listOnly, ComboBoxStyle.DropDownList, ComboBoxStyle.DropDown)
                For Each it As iGDropDownListItem In dd.Items
                    cb.Items.Add(it.Text)
                Next
                Dim cur As iGDropDownListItem = dd.FindValue(CellValue(r, c))
                If cur IsNot Nothing Then
                    cb.SelectedIndex = dd.Items.ToList().IndexOf(cur)
                ElseIf Not listOnly Then
                    cb.Text = EditText(r, c)
                End If
                If initial IsNot Nothing AndAlso Not listOnly Then cb.Text = initial
                AddHandler cb.SelectionChangeCommitted, AddressOf Editor_Picked
                ed = cb
            Else
                Dim tb As New EditBox With {.Font = CellFont(r, c), .BorderStyle = BorderStyle.None}
                tb.Multiline = Wraps(r, c)
                tb.WordWrap = tb.Multiline
                tb.Text = If(initial, EditText(r, c))
                Select Case CType(Resolve(r, c, "TextAlign", iGContentAlignment.MiddleLeft), iGContentAlignment)
                    Case iGContentAlignment.MiddleRight : tb.TextAlign = HorizontalAlignment.Right
                    Case iGContentAlignment.MiddleCenter : tb.TextAlign = HorizontalAlignment.Center
                End Select
                AddHandler tb.KeyUp, AddressOf Editor_KeyUp
                ed = tb
            End If
            AddHandler ed.KeyDown, AddressOf Editor_KeyDown
            AddHandler ed.Leave, AddressOf Editor_Leave
            _editor = ed
            _editRow = r
            _editCol = c
            _editList = dd
            Controls.Add(ed)
            PositionEditor()
            ed.Focus()
            If TypeOf ed Is TextBox Then
                Dim tb As TextBox = DirectCast(ed, TextBox)
                If initial Is Nothing Then tb.SelectAll() Else tb.SelectionStart = tb.TextLength
            ElseIf openList Then
                DirectCast(ed, ComboBox).DroppedDown = True
            End If
            InvalidateCells()
            Return True
        End Function

        ''' <summary>The value the editor holds: the picked item's value, or the typed text in the cell's type.</summary>
        Private Function EditorValue() As Object
            Dim text As String = _editor.Text
            Dim cb As ComboBox = TryCast(_editor, ComboBox)
            If cb IsNot Nothing AndAlso cb.SelectedIndex >= 0 AndAlso cb.SelectedIndex < _editList.Items.Count Then
                Dim it As iGDropDownListItem = _editList.Items(cb.SelectedIndex)
                If cb.DropDownStyle = ComboBoxStyle.DropDownList OrElse it.Text = text Then Return it.Value
            End If
            Dim t As System.Type = TryCast(Resolve(_editRow, _editCol, "ValueType", Nothing), System.Type)
            Dim old As Object = CellValue(_editRow, _editCol)
            If t IsNot Nothing Then Return GridUtil.ParseAs(text, t, False)
            If GridUtil.IsNumber(old) OrElse TypeOf old Is Date OrElse TypeOf old Is Boolean Then Return GridUtil.ParseAs(text, old.GetType(), True)
            Return text
        End Function

        Friend Function CommitEdit() As Boolean
            If _editor Is Nothing Then Return True
            If _committing Then Return False
            _committing = True
            Try
                Dim res As iGEditResult = Commit(_editRow, _editCol, EditorValue(), CellValue(_editRow, _editCol))
                If res = iGEditResult.Proceed Then Return True
                If res = iGEditResult.KeepEditing Then
                    If _editor IsNot Nothing AndAlso Not _editor.ContainsFocus AndAlso ContainsFocus Then _editor.Focus()
                Else
                    EndEdit()
                End If
                Return False
            Finally
                _committing = False
            End Try
        End Function

        Private Sub EndEdit()
            Dim ed As Control = _editor
            If ed Is Nothing Then Return
            _editor = Nothing
            _editRow = Nothing
            _editCol = Nothing
            _editList = Nothing
            RemoveHandler ed.Leave, AddressOf Editor_Leave
            If ed.ContainsFocus AndAlso CanFocus Then Focus()
            Controls.Remove(ed)
            If IsHandleCreated Then BeginInvoke(New MethodInvoker(AddressOf ed.Dispose)) Else ed.Dispose()
            InvalidateCells()
        End Sub

        Private Sub Editor_KeyDown(sender As Object, e As KeyEventArgs)
            If sender IsNot _editor Then Return
            If TypeOf sender Is TextBox Then RaiseEvent TextBoxKeyDown(Me, New iGTextBoxKeyDownEventArgs)
            If e.KeyCode = Keys.Enter AndAlso Not (e.Shift AndAlso DirectCast(sender, Control) Is _editor AndAlso TypeOf sender Is TextBox AndAlso DirectCast(sender, TextBox).Multiline) Then
                e.Handled = True
                e.SuppressKeyPress = True
                CommitEdit()
            ElseIf e.KeyCode = Keys.Escape Then
                e.Handled = True
                e.SuppressKeyPress = True
                EndEdit()
            End If
        End Sub

        Private Sub Editor_KeyUp(sender As Object, e As KeyEventArgs)
            If sender IsNot _editor Then Return
            RaiseEvent TextBoxKeyUp(Me, New iGTextBoxKeyUpEventArgs With {.KeyData = e.KeyData})
            _sentF2 = _editor Is Nothing AndAlso (e.KeyCode = Keys.Up OrElse e.KeyCode = Keys.Down)
        End Sub

        Private Sub Editor_Picked(sender As Object, e As EventArgs)
            Dim ed As Object = sender
            If IsHandleCreated Then BeginInvoke(New MethodInvoker(Sub() If ed Is _editor Then CommitEdit())) Else CommitEdit()
        End Sub

        Private Sub Editor_Leave(sender As Object, e As EventArgs)
            Dim ed As Object = sender
            If IsHandleCreated Then BeginInvoke(New MethodInvoker(Sub() If ed Is _editor AndAlso Not _editor.ContainsFocus Then CommitEdit())) Else CommitEdit()
        End Sub
#End Region

    End Class

End Namespace
