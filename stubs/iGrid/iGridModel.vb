' Stands in for the iGrid grid control: its rows, columns, cells, header, footer and their collections.
Imports System.Drawing
Imports System.Windows.Forms

Namespace TenTec.Windows.iGridLib

    ''' <summary>What a row holds for one column.</summary>
    Friend Class iGCellData
        Public Value As Object
        Public Style As iGCellStyle
        Public ImageIndex As Integer = -1
        ' Set by MergeCellsInCols: rows covered from here down (>1), or -1 when an upper cell covers this one.
        Public Merge As Integer
    End Class

    Public Class iGCol
        Friend Grid As iGrid
        Friend IndexValue As Integer
        Friend Left As Integer
        Private _text As Object
        Private _width As Integer
        Private _visible As Boolean = True

        Friend Sub New(grid As iGrid, key As String, text As Object, width As Integer)
            Me.Grid = grid
            Me.Key = key
            _text = text
            _width = width
            CellStyle.Owner = grid
            ColHdrStyle.Owner = grid
            AllowSizing = grid.DefaultCol.AllowSizing
            AllowMoving = grid.DefaultCol.AllowMoving
            AllowGrouping = grid.DefaultCol.AllowGrouping
            SortType = grid.DefaultCol.SortType
        End Sub

        Public Property AllowGrouping As Boolean
        Public Property AllowMoving As Boolean
        Public Property AllowSizing As Boolean
        Public Property MaxWidth As Integer
        Public Property MinWidth As Integer
        Public Property SortType As iGSortType
        Public Property Tag As Object
        Public ReadOnly Property CellStyle As New iGCellStyle
        Public ReadOnly Property ColHdrStyle As New iGColHdrStyle
        Public ReadOnly Property Index As Integer
            Get
                Return IndexValue
            End Get
        End Property

        Public ReadOnly Property Key As String

        ''' <summary>The header text (also the value of header row 0 for this column).</summary>
        Public Property Text As Object
            Get
                Return _text
            End Get
            Set(value As Object)
                _text = value
                If Grid IsNot Nothing Then Grid.InvalidateCells()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                If Grid IsNot Nothing Then Grid.MarkDirty()
            End Set
        End Property

        Public Property Width As Integer
            Get
                Return _width
            End Get
            Set(value As Integer)
                _width = Math.Max(0, value)
                If Grid IsNot Nothing Then Grid.MarkDirty()
            End Set
        End Property

        ''' <summary>Sets the width during the grid's own layout.</summary>
        Friend Sub SetWidthQuiet(value As Integer)
            _width = Math.Max(0, value)
        End Sub
    End Class

    Public Class iGRow
        Friend Grid As iGrid
        Friend IndexValue As Integer
        Friend Top As Integer
        Friend VisPos As Integer = -1
        Friend IsSelected As Boolean
        Friend ReadOnly Data As New Dictionary(Of iGCol, iGCellData)
        Private _height As Integer
        Private _level As Integer
        Private _visible As Boolean = True
        Private _expanded As Boolean = True

        Friend Sub New(grid As iGrid)
            Me.Grid = grid
            CellStyle.Owner = grid
            Cells = New iGRowCellCollection(Me)
            Sortable = True
        End Sub

        Public Property Tag As Object
        Public Property TreeButton As iGTreeButtonState
        Public Property Sortable As Boolean
        Public ReadOnly Property CellStyle As New iGCellStyle
        Public ReadOnly Property Cells As iGRowCellCollection

        Friend Function GetData(col As iGCol, create As Boolean) As iGCellData
            Dim d As iGCellData = Nothing
            If Not Data.TryGetValue(col, d) AndAlso create Then
                d = New iGCellData
                Data(col) = d
            End If
            Return d
        End Function

        Public Property Height As Integer
            Get
                If _height > 0 OrElse Grid Is Nothing Then Return _height
                Return Grid.DefaultRowHeight()
            End Get
            Set(value As Integer)
                _height = Math.Max(1, value)
                Changed()
            End Set
        End Property

        ''' <summary>Setting the index moves the row so that it ends up at that position.</summary>
        Public Property Index As Integer
            Get
                Return IndexValue
            End Get
            Set(value As Integer)
                Move(If(value > IndexValue, value + 1, value))
            End Set
        End Property

        Public Property Level As Integer
            Get
                Return _level
            End Get
            Set(value As Integer)
                _level = Math.Max(0, value)
                Changed()
            End Set
        End Property

        Public Property Expanded As Boolean
            Get
                Return _expanded
            End Get
            Set(value As Boolean)
                _expanded = value
                Changed()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                Changed()
            End Set
        End Property

        Public ReadOnly Property Selected As Boolean
            Get
                Return IsSelected
            End Get
        End Property

        ''' <summary>The row that holds this one in the tree: the nearest row above with a lower level.</summary>
        Friend Function Parent() As iGRow
            If Grid Is Nothing Then Return Nothing
            For i As Integer = IndexValue - 1 To 0 Step -1
                If Grid.RowList(i).Level < _level Then Return Grid.RowList(i)
            Next
            Return Nothing
        End Function

        ''' <summary>True when every row above this one in the tree is expanded. Setting False collapses the
        ''' parent; setting True expands all of them.</summary>
        Public Property VisibleParentExpanded As Boolean
            Get
                Dim p As iGRow = Parent()
                While p IsNot Nothing
                    If Not p.Expanded Then Return False
                    p = p.Parent()
                End While
                Return True
            End Get
            Set(value As Boolean)
                Dim p As iGRow = Parent()
                If Not value Then
                    If p IsNot Nothing Then p.Expanded = False
                    Return
                End If
                While p IsNot Nothing
                    p.Expanded = True
                    p = p.Parent()
                End While
            End Set
        End Property

        ''' <summary>The row's top in the grid's client area, or -1 when the row is not shown.</summary>
        Public ReadOnly Property Y As Integer
            Get
                If Grid Is Nothing Then Return -1
                Grid.EnsureLayout()
                If VisPos < 0 Then Return -1
                Return Grid.CellsTop + Top - Grid.VOffset
            End Get
        End Property

        ''' <summary>Moves the row in front of the row now at newIndex (a count moves it to the end).</summary>
        Public Sub Move(newIndex As Integer)
            If Grid IsNot Nothing Then Grid.MoveRow(Me, newIndex)
        End Sub

        ''' <summary>Makes the row as high as its tallest cell text needs at the column widths.</summary>
        Public Sub AutoHeight()
            If Grid IsNot Nothing Then Height = Grid.NeededRowHeight(Me)
        End Sub

        Private Sub Changed()
            If Grid IsNot Nothing Then Grid.MarkDirty()
        End Sub
    End Class

    ''' <summary>A view of one cell; properties that are set go to the cell's own style.</summary>
    Public Class iGCell
        Friend ReadOnly Row As iGRow
        Friend ReadOnly Col As iGCol

        Friend Sub New(row As iGRow, col As iGCol)
            Me.Row = row
            Me.Col = col
        End Sub

        Private ReadOnly Property Grid As iGrid
            Get
                Return Row.Grid
            End Get
        End Property

        Public ReadOnly Property RowIndex As Integer
            Get
                Return Row.Index
            End Get
        End Property

        Public ReadOnly Property ColIndex As Integer
            Get
                Return Col.Index
            End Get
        End Property

        Public Property Value As Object
            Get
                Dim d As iGCellData = Row.GetData(Col, False)
                Return If(d Is Nothing, Nothing, d.Value)
            End Get
            Set(value As Object)
                Grid.SetValue(Row, Col, value)
            End Set
        End Property

        ''' <summary>The cell's own style (created on first use).</summary>
        Public ReadOnly Property Style As iGCellStyle
            Get
                Dim d As iGCellData = Row.GetData(Col, True)
                If d.Style Is Nothing Then d.Style = New iGCellStyle With {.Owner = Grid}
                Return d.Style
            End Get
        End Property

        Public ReadOnly Property Text As String
            Get
                Return Grid.GetCellText(Row, Col)
            End Get
        End Property

        Public Property ImageIndex As Integer
            Get
                Dim d As iGCellData = Row.GetData(Col, False)
                Return If(d Is Nothing, -1, d.ImageIndex)
            End Get
            Set(value As Integer)
                Row.GetData(Col, True).ImageIndex = value
                Grid.InvalidateCells()
            End Set
        End Property

        Public Property BackColor As Color
            Get
                Return CType(Grid.Resolve(Row, Col, "BackColor", Color.Empty), Color)
            End Get
            Set(value As Color)
                Style.BackColor = value
            End Set
        End Property

        Public Property ForeColor As Color
            Get
                Return CType(Grid.Resolve(Row, Col, "ForeColor", Color.Empty), Color)
            End Get
            Set(value As Color)
                Style.ForeColor = value
            End Set
        End Property

        Public Property Font As Font
            Get
                Return CType(Grid.Resolve(Row, Col, "Font", Nothing), Font)
            End Get
            Set(value As Font)
                Style.Font = value
            End Set
        End Property

        Public Property DropDownControl As Object
            Get
                Return Grid.Resolve(Row, Col, "DropDownControl", Nothing)
            End Get
            Set(value As Object)
                Style.DropDownControl = value
            End Set
        End Property

        Public Property [ReadOnly] As iGBool
            Get
                Return CType(Grid.Resolve(Row, Col, "ReadOnly", iGBool.False), iGBool)
            End Get
            Set(value As iGBool)
                Style.ReadOnly = value
            End Set
        End Property

        Public Property TextAlign As iGContentAlignment
            Get
                Return CType(Grid.Resolve(Row, Col, "TextAlign", iGContentAlignment.MiddleLeft), iGContentAlignment)
            End Get
            Set(value As iGContentAlignment)
                Style.TextAlign = value
            End Set
        End Property

        Public Property TextFormatFlags As iGStringFormatFlags
            Get
                Return CType(Grid.Resolve(Row, Col, "TextFormatFlags", CType(0, iGStringFormatFlags)), iGStringFormatFlags)
            End Get
            Set(value As iGStringFormatFlags)
                Style.TextFormatFlags = value
            End Set
        End Property

        Public Property Type As iGCellType
            Get
                Return CType(Grid.Resolve(Row, Col, "Type", iGCellType.Text), iGCellType)
            End Get
            Set(value As iGCellType)
                Style.Type = value
            End Set
        End Property

        ''' <summary>The cell's rectangle in the grid's client area (as scrolled now); empty when not shown.</summary>
        Public Function GetBounds(Optional withinCellsArea As Boolean = False) As Rectangle
            Dim r As Rectangle = Grid.CellRect(Row, Col)
            If withinCellsArea AndAlso Not r.IsEmpty Then r.Offset(Grid.HOffset, Grid.VOffset - Grid.CellsTop)
            Return r
        End Function
    End Class

    Public Class iGRowCollection
        Private ReadOnly _grid As iGrid

        Friend Sub New(grid As iGrid)
            _grid = grid
        End Sub

        ''' <summary>
        ''' Rows are looked up by position only in this stub: CInt turns a numeric string into an
        ''' index and throws for any other string. iGrid also finds a row by its string key.
        ''' </summary>
        Default Public ReadOnly Property Item(index As Object) As iGRow
            Get
                Return _grid.RowList(CInt(index))
            End Get
        End Property

        ''' <summary>Setting the count adds empty rows at the end or removes rows from the end.</summary>
        Public Property Count As Integer
            Get
                Return _grid.RowList.Count
            End Get
            Set(value As Integer)
                While _grid.RowList.Count < value
                    _grid.InsertRowAt(_grid.RowList.Count)
                End While
                While _grid.RowList.Count > Math.Max(0, value)
                    _grid.RemoveRowAt(_grid.RowList.Count - 1)
                End While
            End Set
        End Property

        Public Function Add(ParamArray args() As Object) As iGRow
            Return _grid.InsertRowAt(_grid.RowList.Count)
        End Function

        ''' <summary>Insert(index) adds an empty row at that position.</summary>
        Public Function Insert(ParamArray args() As Object) As iGRow
            Dim index As Integer = If(args.Length > 0, CInt(args(0)), 0)
            Return _grid.InsertRowAt(index)
        End Function

        Public Sub Clear()
            _grid.ClearRows()
        End Sub

        Public Sub RemoveAt(index As Integer)
            _grid.RemoveRowAt(index)
        End Sub
    End Class

    Public Class iGColCollection
        Private ReadOnly _grid As iGrid

        Friend Sub New(grid As iGrid)
            _grid = grid
        End Sub

        ''' <summary>A column by index or by key.</summary>
        Default Public ReadOnly Property Item(key As Object) As iGCol
            Get
                Return _grid.ColFrom(key)
            End Get
        End Property

        ''' <summary>Setting the count adds columns at the end or removes columns from the end.</summary>
        Public Property Count As Integer
            Get
                Return _grid.ColList.Count
            End Get
            Set(value As Integer)
                While _grid.ColList.Count < value
                    Add("")
                End While
                While _grid.ColList.Count > Math.Max(0, value)
                    _grid.RemoveCol(_grid.ColList(_grid.ColList.Count - 1))
                End While
            End Set
        End Property

        ''' <summary>Add(key), Add(key, width) or Add(key, text[, width]); the text defaults to the key.</summary>
        Public Function Add(ParamArray args() As Object) As iGCol
            Dim key As String = If(args.Length > 0, GridUtil.ToText(args(0)), "")
            Dim text As Object = key
            Dim width As Integer = -1
            For i As Integer = 1 To args.Length - 1
                If GridUtil.IsNumber(args(i)) Then width = CInt(args(i)) Else text = args(i)
            Next
            Return _grid.AddCol(key, text, width)
        End Function

        Public Sub Clear()
            _grid.ClearCols()
        End Sub
    End Class

    Public Class iGCellCollection
        Private ReadOnly _grid As iGrid

        Friend Sub New(grid As iGrid)
            _grid = grid
        End Sub

        Default Public ReadOnly Property Item(row As Object, col As Object) As iGCell
            Get
                Return New iGCell(_grid.RowList(CInt(row)), _grid.ColFrom(col))
            End Get
        End Property

        ''' <summary>The cell under a point of the grid's client area, or Nothing.</summary>
        Public Function FromPoint(x As Integer, y As Integer) As iGCell
            Dim h As iGrid.HitInfo = _grid.HitTest(x, y)
            If h.Area <> iGrid.HitArea.Cell Then Return Nothing
            Return New iGCell(h.Row, h.Col)
        End Function
    End Class

    Public Class iGCellValueCollection
        Private ReadOnly _grid As iGrid

        Friend Sub New(grid As iGrid)
            _grid = grid
        End Sub

        Default Public Property Item(row As Object, col As Object) As Object
            Get
                Dim d As iGCellData = _grid.RowList(CInt(row)).GetData(_grid.ColFrom(col), False)
                Return If(d Is Nothing, Nothing, d.Value)
            End Get
            Set(value As Object)
                _grid.SetValue(_grid.RowList(CInt(row)), _grid.ColFrom(col), value)
            End Set
        End Property
    End Class

    Public Class iGRowCellCollection
        Private ReadOnly _row As iGRow

        Friend Sub New(row As iGRow)
            _row = row
        End Sub

        Default Public ReadOnly Property Item(col As Object) As iGCell
            Get
                Return New iGCell(_row, _row.Grid.ColFrom(col))
            End Get
        End Property
    End Class

    Public Class iGRowPattern
        Private _cellStyle As New iGCellStyle
        Private ReadOnly _grid As iGrid

        Friend Sub New(grid As iGrid)
            _grid = grid
            _cellStyle.Owner = grid
        End Sub

        Public Property Height As Integer
        Public Property NormalCellHeight As Integer
        Public Property CellStyle As iGCellStyle
            Get
                Return _cellStyle
            End Get
            Set(value As iGCellStyle)
                _cellStyle = If(value, New iGCellStyle)
                _cellStyle.Owner = _grid
                _grid.InvalidateCells()
            End Set
        End Property
    End Class

    Public Class iGColPattern
        Private _cellStyle As New iGCellStyle
        Private _hdrStyle As New iGColHdrStyle
        Private ReadOnly _grid As iGrid

        Friend Sub New(grid As iGrid)
            _grid = grid
            _cellStyle.Owner = grid
            _hdrStyle.Owner = grid
            AllowSizing = True
            AllowMoving = True
            AllowGrouping = True
        End Sub

        Public Property AllowGrouping As Boolean
        Public Property AllowMoving As Boolean
        Public Property AllowSizing As Boolean
        Public Property SortType As iGSortType
        Public Property CellStyle As iGCellStyle
            Get
                Return _cellStyle
            End Get
            Set(value As iGCellStyle)
                _cellStyle = If(value, New iGCellStyle)
                _cellStyle.Owner = _grid
                _grid.InvalidateCells()
            End Set
        End Property

        Public Property ColHdrStyle As iGColHdrStyle
            Get
                Return _hdrStyle
            End Get
            Set(value As iGColHdrStyle)
                _hdrStyle = If(value, New iGColHdrStyle)
                _hdrStyle.Owner = _grid
                _grid.InvalidateCells()
            End Set
        End Property
    End Class

    ''' <summary>One header cell, with its own style. In header row 0 its value is the column's text.</summary>
    Public Class iGColHdr
        Inherits iGColHdrStyle
        Friend ReadOnly Col As iGCol
        Private ReadOnly _main As Boolean
        Private _value As Object
        Private _spanCols As Integer = 1

        Friend Sub New(col As iGCol, main As Boolean)
            Me.Col = col
            _main = main
            Owner = col.Grid
        End Sub

        Public Property Value As Object
            Get
                Return If(_main, Col.Text, _value)
            End Get
            Set(value As Object)
                If _main Then Col.Text = value Else _value = value
                If Owner IsNot Nothing Then Owner.InvalidateCells()
            End Set
        End Property

        ''' <summary>How many columns, from this one on by index, the cell covers.</summary>
        Public Property SpanCols As Integer
            Get
                Return _spanCols
            End Get
            Set(value As Integer)
                _spanCols = Math.Max(1, value)
                If Owner IsNot Nothing Then Owner.InvalidateCells()
            End Set
        End Property
    End Class

    Public Class iGHeaderRow
        Friend ReadOnly Header As iGHeader
        Friend ReadOnly HdrCells As New Dictionary(Of iGCol, iGColHdr)
        Private _height As Integer

        Friend Sub New(header As iGHeader, height As Integer)
            Me.Header = header
            _height = height
            Cells = New iGHeaderRowCellCollection(Me)
        End Sub

        Friend ReadOnly Property IsMain As Boolean
            Get
                Return Header.RowList.Count > 0 AndAlso Header.RowList(0) Is Me
            End Get
        End Property

        Friend Function CellFor(col As iGCol) As iGColHdr
            Dim h As iGColHdr = Nothing
            If Not HdrCells.TryGetValue(col, h) Then
                h = New iGColHdr(col, IsMain)
                HdrCells(col) = h
            End If
            Return h
        End Function

        Public Property Height As Integer
            Get
                Return If(_height > 0, _height, Header.Grid.Font.Height + 4)
            End Get
            Set(value As Integer)
                _height = Math.Max(0, value)
                Header.Grid.MarkDirty()
            End Set
        End Property

        Public ReadOnly Property Cells As iGHeaderRowCellCollection
    End Class

    Public Class iGHeaderRowCellCollection
        Private ReadOnly _row As iGHeaderRow

        Friend Sub New(row As iGHeaderRow)
            _row = row
        End Sub

        Default Public ReadOnly Property Item(col As Object) As iGColHdr
            Get
                Return _row.CellFor(_row.Header.Grid.ColFrom(col))
            End Get
        End Property
    End Class

    ''' <summary>Header rows; row 0 is the one next to the cells, and later rows stack above it.</summary>
    Public Class iGHeaderRowCollection
        Private ReadOnly _header As iGHeader

        Friend Sub New(header As iGHeader)
            _header = header
        End Sub

        Default Public ReadOnly Property Item(index As Object) As iGHeaderRow
            Get
                Return _header.RowList(CInt(index))
            End Get
        End Property

        Public Property Count As Integer
            Get
                Return _header.RowList.Count
            End Get
            Set(value As Integer)
                While _header.RowList.Count < value
                    Add()
                End While
                While _header.RowList.Count > Math.Max(1, value)
                    _header.RowList.RemoveAt(_header.RowList.Count - 1)
                End While
                _header.Grid.MarkDirty()
            End Set
        End Property

        Public Function Add(ParamArray args() As Object) As iGHeaderRow
            Dim r As New iGHeaderRow(_header, _header.RowList(0).Height)
            _header.RowList.Add(r)
            _header.Grid.MarkDirty()
            Return r
        End Function
    End Class

    Public Class iGColHdrCellCollection
        Private ReadOnly _header As iGHeader

        Friend Sub New(header As iGHeader)
            _header = header
        End Sub

        Default Public ReadOnly Property Item(row As Object, col As Object) As iGColHdr
            Get
                Return _header.RowList(CInt(row)).CellFor(_header.Grid.ColFrom(col))
            End Get
        End Property
    End Class

    Public Class iGHeader
        Friend ReadOnly Grid As iGrid
        Friend ReadOnly RowList As New List(Of iGHeaderRow)
        Private _visible As Boolean = True

        Friend Sub New(grid As iGrid)
            Me.Grid = grid
            RowList.Add(New iGHeaderRow(Me, 0))
            Cells = New iGColHdrCellCollection(Me)
            Rows = New iGHeaderRowCollection(Me)
            BackColor = SystemColors.Control
            ForeColor = SystemColors.ControlText
        End Sub

        Public Property AutoHeightEvents As iGAutoHeightEvents
        Public Property BackColor As Color
        Public Property ForeColor As Color
        Public ReadOnly Property Cells As iGColHdrCellCollection
        Public ReadOnly Property Rows As iGHeaderRowCollection

        ''' <summary>The height of all header rows together; setting it shares it among the rows.</summary>
        Public Property Height As Integer
            Get
                Dim h As Integer = 0
                For Each r As iGHeaderRow In RowList
                    h += r.Height
                Next
                Return h
            End Get
            Set(value As Integer)
                For Each r As iGHeaderRow In RowList
                    r.Height = value \ RowList.Count
                Next
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                Grid.MarkDirty()
            End Set
        End Property
    End Class

    ''' <summary>A footer cell; with an aggregate function its value is worked out from the column.</summary>
    Public Class iGFooterCell
        Private ReadOnly _grid As iGrid
        Friend ReadOnly Col As iGCol
        Private _value As Object
        Private _function As iGAggregateFunction

        Friend Sub New(grid As iGrid, col As iGCol)
            _grid = grid
            Me.Col = col
        End Sub

        Public Property AggregateFunction As iGAggregateFunction
            Get
                Return _function
            End Get
            Set(value As iGAggregateFunction)
                _function = value
                _grid.InvalidateCells()
            End Set
        End Property

        Public Property Value As Object
            Get
                ' Only Sum is worked out in this stub, from the column, and any other aggregate
                ' function returns the stored value. iGrid also computes its other aggregate
                ' functions, such as the average, count, minimum and maximum.
                If _function = iGAggregateFunction.Sum Then Return _grid.ColumnSum(Col)
                Return _value
            End Get
            Set(value As Object)
                _value = value
                _grid.InvalidateCells()
            End Set
        End Property
    End Class

    Public Class iGFooterCellCollection
        Private ReadOnly _footer As iGFooter

        Friend Sub New(footer As iGFooter)
            _footer = footer
        End Sub

        Default Public ReadOnly Property Item(row As Object, col As Object) As iGFooterCell
            Get
                Return _footer.CellFor(CInt(row), _footer.Grid.ColFrom(col))
            End Get
        End Property
    End Class

    Public Class iGFooterRowCollection
        Private ReadOnly _footer As iGFooter

        Friend Sub New(footer As iGFooter)
            _footer = footer
        End Sub

        Public Property Count As Integer
            Get
                Return _footer.RowList.Count
            End Get
            Set(value As Integer)
                While _footer.RowList.Count < value
                    _footer.RowList.Add(New Dictionary(Of iGCol, iGFooterCell))
                End While
                While _footer.RowList.Count > Math.Max(0, value)
                    _footer.RowList.RemoveAt(_footer.RowList.Count - 1)
                End While
                _footer.Grid.MarkDirty()
            End Set
        End Property
    End Class

    Public Class iGFooter
        Friend ReadOnly Grid As iGrid
        Friend ReadOnly RowList As New List(Of Dictionary(Of iGCol, iGFooterCell))
        Private _visible As Boolean

        Friend Sub New(grid As iGrid)
            Me.Grid = grid
            RowList.Add(New Dictionary(Of iGCol, iGFooterCell))
            Cells = New iGFooterCellCollection(Me)
            Rows = New iGFooterRowCollection(Me)
        End Sub

        Friend Function CellFor(row As Integer, col As iGCol) As iGFooterCell
            Dim d As Dictionary(Of iGCol, iGFooterCell) = RowList(row)
            Dim c As iGFooterCell = Nothing
            If Not d.TryGetValue(col, c) Then
                c = New iGFooterCell(Grid, col)
                d(col) = c
            End If
            Return c
        End Function

        Public ReadOnly Property Cells As iGFooterCellCollection
        Public ReadOnly Property Rows As iGFooterRowCollection
        Public Property Visible As Boolean
            Get
                Return _visible
            End Get
            Set(value As Boolean)
                _visible = value
                Grid.MarkDirty()
            End Set
        End Property
    End Class

    Public Class iGSearchAsType
        Public Property LoopSearch As Boolean
        Public Property MatchRule As iGMatchRule
        Public Property Mode As iGSearchAsTypeMode
        Public Property StartFromCurRow As Boolean
    End Class

    Public Class iGScrollBar
        Public Property Enabled As Boolean = True
        Public Property HeightOverride As Object
        Public Property Visibility As iGScrollBarVisibility
        Public Property WidthOverride As Object
    End Class

    Public Class iGTreeLines
        Public Property ShowRootLines As Boolean
        Public Property Visible As Boolean
    End Class

    ''' <summary>The grid's sort order: columns with their directions, first key first.</summary>
    Public Class iGSortObject
        Friend ReadOnly Keys As New List(Of KeyValuePair(Of iGCol, Boolean))
    End Class

End Namespace
