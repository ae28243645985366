' Stand-in for the iGrid grid control.
Namespace TenTec.Windows.iGridLib
    Public Class iGSortObject
    End Class
    Public Class iGrid
        Inherits System.Windows.Forms.Control
        Implements System.ComponentModel.ISupportInitialize
        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub
        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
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
        Public Property Rows As New iGRowCollection
        Public Property Cols As New iGColCollection
        Public Property Cells As New iGCellCollection
        Public Property CellValues As New iGCellValueCollection
        Public Property CurRow As iGRow
        Public Property CurCol As iGCol
        Public Property CurCell As iGCell
        Public Property DefaultRow As New iGRowPattern
        Public Property DefaultAutoGroupRow As New iGRowPattern
        Public Property DefaultCol As New iGColPattern
        Public Property Header As New iGHeader
        Public Property Footer As New iGFooter
        Public Property SearchAsType As New iGSearchAsType
        Public Property VScrollBar As New iGScrollBar
        Public Property HScrollBar As New iGScrollBar
        Public Property TreeLines As New iGTreeLines
        Public Property SortObject As iGSortObject
        Public Property TreeCol As iGCol
        Public Property ImageList As System.Windows.Forms.ImageList
        Public Property [ReadOnly] As Boolean
        Public Property RowMode As Boolean
        Public Property FocusRect As Boolean
        Public Property HighlightSelCells As Boolean
        Public Property HotTracking As Boolean
        Public Property ShowControlsInAllCells As Boolean
        Public Property SingleClickEdit As Boolean
        Public Property SortByLevels As Boolean
        Public Property StretchComboButton As Boolean
        Public Property AutoResizeCols As Boolean
        Public Property DefaultRowHeightAutoSet As Boolean
        Public Property SelCellsBackColor As System.Drawing.Color
        Public Property SelCellsForeColor As System.Drawing.Color
        Public Property RowResizeMode As iGRowResizeMode
        Public Property SelectionMode As iGSelectionMode
        Public Property AutoHeightRowMode As iGAutoHeightRowMode
        Public Function AddRow() As iGRow
            Return Nothing
        End Function
        Public Sub BeginUpdate()
        End Sub
        Public Sub EndUpdate()
        End Sub
        Public Function CommitEditCurCell() As Boolean
            Return Nothing
        End Function
        Public Sub DoAutoResizeCols()
        End Sub
        Public Sub FillWithData(data As Object)
        End Sub
        Public Function InsertRow(ParamArray args() As Object) As iGRow
            Return Nothing
        End Function
        Public Function IsPointOverCellsArea(x As Integer, y As Integer) As Boolean
            Return Nothing
        End Function
        Public Sub MergeCellsInCols(ParamArray args() As Object)
        End Sub
        Public Sub SetCurCell(rowIndex As Object, colIndex As Object)
        End Sub
        Public Sub SetCurRow(rowIndex As Object)
        End Sub
        Public Sub Sort()
        End Sub
        Public Sub UnmergeAllCells()
        End Sub
    End Class
    Public Class iGRowCollection
        Default Public Property Item(index As Object) As iGRow
            Get
                Return Nothing
            End Get
            Set(value As iGRow)
            End Set
        End Property
        Public Property Count As Integer
        Public Function Add(ParamArray args() As Object) As iGRow
            Return Nothing
        End Function
        Public Function Insert(ParamArray args() As Object) As iGRow
            Return Nothing
        End Function
        Public Sub Clear()
        End Sub
        Public Sub RemoveAt(index As Integer)
        End Sub
    End Class
    Public Class iGColCollection
        Default Public Property Item(key As Object) As iGCol
            Get
                Return Nothing
            End Get
            Set(value As iGCol)
            End Set
        End Property
        Public Property Count As Integer
        Public Function Add(ParamArray args() As Object) As iGCol
            Return Nothing
        End Function
        Public Sub Clear()
        End Sub
    End Class
    Public Class iGCellCollection
        Default Public Property Item(row As Object, col As Object) As iGCell
            Get
                Return Nothing
            End Get
            Set(value As iGCell)
            End Set
        End Property
        Public Function FromPoint(x As Integer, y As Integer) As iGCell
            Return Nothing
        End Function
    End Class
    Public Class iGCellValueCollection
        Default Public Property Item(row As Object, col As Object) As Object
            Get
                Return Nothing
            End Get
            Set(value As Object)
            End Set
        End Property
    End Class
    Public Class iGRowCellCollection
        Default Public Property Item(col As Object) As iGCell
            Get
                Return Nothing
            End Get
            Set(value As iGCell)
            End Set
        End Property
    End Class
    Public Class iGDropDownListItem
        Public Property Value As Object
    End Class
    Public Class iGFooterCellCollection
        Default Public Property Item(row As Object, col As Object) As iGFooterCell
            Get
                Return Nothing
            End Get
            Set(value As iGFooterCell)
            End Set
        End Property
    End Class
    Public Class iGFooterCell
        Public Property AggregateFunction As iGAggregateFunction
        Public Property Value As Object
    End Class
    Public Class iGFooterRowCollection
        Public Property Count As Integer
    End Class
    Public Class iGColHdrCellCollection
        Default Public Property Item(row As Object, col As Object) As iGColHdr
            Get
                Return Nothing
            End Get
            Set(value As iGColHdr)
            End Set
        End Property
    End Class
    Public Class iGColHdr
        Public Property BackColor As System.Drawing.Color
        Public Property Font As System.Drawing.Font
        Public Property ForeColor As System.Drawing.Color
        Public Property SpanCols As Integer
        Public Property TextAlign As iGContentAlignment
        Public Property Value As Object
    End Class
    Public Class iGHeaderRowCollection
        Default Public Property Item(index As Object) As iGHeaderRow
            Get
                Return Nothing
            End Get
            Set(value As iGHeaderRow)
            End Set
        End Property
        Public Property Count As Integer
        Public Function Add(ParamArray args() As Object) As iGHeaderRow
            Return Nothing
        End Function
    End Class
    Public Class iGHeaderRow
        Public Property Height As Integer
        Public Property Cells As New iGHeaderRowCellCollection
    End Class
    Public Class iGHeaderRowCellCollection
        Default Public Property Item(col As Object) As iGColHdr
            Get
                Return Nothing
            End Get
            Set(value As iGColHdr)
            End Set
        End Property
    End Class
    Public Class iGRowPattern
        Public Property CellStyle As New iGCellStyle
        Public Property Height As Integer
        Public Property NormalCellHeight As Integer
    End Class
    Public Class iGColPattern
        Public Property AllowGrouping As Boolean
        Public Property AllowMoving As Boolean
        Public Property AllowSizing As Boolean
        Public Property CellStyle As New iGCellStyle
        Public Property ColHdrStyle As New iGColHdrStyle
        Public Property SortType As iGSortType
    End Class
    Public Class iGHeader
        Public Property AutoHeightEvents As iGAutoHeightEvents
        Public Property BackColor As System.Drawing.Color
        Public Property ForeColor As System.Drawing.Color
        Public Property Height As Integer
        Public Property Visible As Boolean
        Public Property Cells As New iGColHdrCellCollection
        Public Property Rows As New iGHeaderRowCollection
    End Class
    Public Class iGFooter
        Public Property Visible As Boolean
        Public Property Cells As New iGFooterCellCollection
        Public Property Rows As New iGFooterRowCollection
    End Class
    Public Class iGSearchAsType
        Public Property LoopSearch As Boolean
        Public Property MatchRule As iGMatchRule
        Public Property Mode As iGSearchAsTypeMode
        Public Property StartFromCurRow As Boolean
    End Class
    Public Class iGScrollBar
        Public Property Enabled As Boolean
        Public Property HeightOverride As Object
        Public Property Visibility As iGScrollBarVisibility
        Public Property WidthOverride As Object
    End Class
    Public Class iGTreeLines
        Public Property ShowRootLines As Boolean
        Public Property Visible As Boolean
    End Class
    Public Class iGCellStyle
        Public Property ImageAlign As iGContentAlignment
        Public Property TextAlign As iGContentAlignment
        Public Property TextFormatFlags As iGStringFormatFlags
        Public Property TypeFlags As iGCellTypeFlags
        Public Property BackColor As System.Drawing.Color
        Public Property DropDownControl As Object
        Public Property Font As System.Drawing.Font
        Public Property ForeColor As System.Drawing.Color
        Public Property FormatProvider As IFormatProvider
        Public Property FormatString As String
        Public Property [ReadOnly] As iGBool
        Public Property Type As iGCellType
        Public Property ValueType As System.Type
    End Class
    Public Class iGColHdrStyle
        Public Property BackColor As System.Drawing.Color
        Public Property Font As System.Drawing.Font
        Public Property ImageAlign As iGContentAlignment
        Public Property ForeColor As System.Drawing.Color
        Public Property TextAlign As iGContentAlignment
    End Class
    Public Class iGColHdrStyleDesign
        Inherits iGColHdrStyle
        Public Property BackColor As System.Drawing.Color
        Public Property Font As System.Drawing.Font
    End Class
    Public Class iGDropDownList
        Public Property AutoWidth As Boolean
        Public Property Items As New iGDropDownListItemCollection
        Public Sub Dispose()
        End Sub
    End Class
    Public Class iGDropDownListItemCollection
        Default Public Property Item(index As Integer) As iGDropDownListItem
            Get
                Return Nothing
            End Get
            Set(value As iGDropDownListItem)
            End Set
        End Property
        Public Function GetEnumerator() As IEnumerator(Of iGDropDownListItem)
            Return Nothing
        End Function
        Public Property Count As Integer
        Public Function Add(ParamArray args() As Object) As iGDropDownListItem
            Return Nothing
        End Function
    End Class
    Public Class iGCell
        Public Property RowIndex As Integer
        Public Property ColIndex As Integer
        Public Property BackColor As System.Drawing.Color
        Public Property DropDownControl As Object
        Public Property Font As System.Drawing.Font
        Public Property ForeColor As System.Drawing.Color
        Public Property ImageIndex As Integer
        Public Property [ReadOnly] As iGBool
        Public Property Style As iGCellStyle
        Public Property Text As String
        Public Property TextAlign As iGContentAlignment
        Public Property TextFormatFlags As iGStringFormatFlags
        Public Property Type As iGCellType
        Public Property Value As Object
        Public Function GetBounds(Optional scrolled As Boolean = False) As System.Drawing.Rectangle
            Return Nothing
        End Function
    End Class
    Public Class iGRow
        Public Property CellStyle As New iGCellStyle
        Public Property Cells As New iGRowCellCollection
        Public Property Expanded As Boolean
        Public Property Height As Integer
        Public Property Index As Integer
        Public Property Level As Integer
        Public Sub Move(newIndex As Integer)
        End Sub
        Public Property Tag As Object
        Public Property TreeButton As iGTreeButtonState
        Public Property VisibleParentExpanded As Boolean
        Public Property Selected As Boolean
        Public Property Sortable As Boolean
        Public Property Visible As Boolean
        Public Property Y As Integer
        Public Sub AutoHeight()
        End Sub
    End Class
    Public Class iGCol
        Public Property AllowGrouping As Boolean
        Public Property AllowMoving As Boolean
        Public Property AllowSizing As Boolean
        Public Property CellStyle As New iGCellStyle
        Public Property ColHdrStyle As New iGColHdrStyle
        Public Property Index As Integer
        Public Property MaxWidth As Integer
        Public Property MinWidth As Integer
        Public Property SortType As iGSortType
        Public Property Tag As Object
        Public Property Visible As Boolean
        Public Property Key As String
        Public Property Text As Object
        Public Property Width As Integer
    End Class
    Public Class iGCellClickEventArgs
        Public Property RowIndex As Integer
        Public Property ColIndex As Integer
    End Class
    Public Class iGCellDoubleClickEventArgs
        Public Property RowIndex As Integer
        Public Property ColIndex As Integer
    End Class
    Public Class iGAfterCommitEditEventArgs
        Public Property RowIndex As Integer
        Public Property ColIndex As Integer
        Public Property NewValue As Object
        Public Property OldValue As Object
    End Class
    Public Class iGBeforeCommitEditEventArgs
        Public Property ColIndex As Integer
        Public Property NewValue As Object
        Public Property Result As iGEditResult
    End Class
    Public Class iGCellDynamicContentsEventArgs
        Public Property RowIndex As Integer
        Public Property ColIndex As Integer
        Public Property Text As String
    End Class
    Public Class iGCellDynamicStringFormatEventArgs
    End Class
    Public Class iGCellMouseDownEventArgs
        Public Property Button As System.Windows.Forms.MouseButtons
        Public Property MousePos As System.Drawing.Point
    End Class
    Public Class iGCellMouseMoveEventArgs
        Public Property Button As System.Windows.Forms.MouseButtons
        Public Property MousePos As System.Drawing.Point
    End Class
    Public Class iGColHdrClickEventArgs
        Public Property RowIndex As Integer
        Public Property ColIndex As Integer
        Public Property DoDefault As Boolean
    End Class
    Public Class iGColHdrDoubleClickEventArgs
        Public Property ColIndex As Integer
    End Class
    Public Class iGEllipsisButtonClickEventArgs
        Public Property RowIndex As Integer
        Public Property ColIndex As Integer
    End Class
    Public Class iGRequestCellToolTipTextEventArgs
        Public Property Text As String
    End Class
    Public Class iGRequestEditEventArgs
        Public Property ColIndex As Integer
        Public Property DoDefault As Boolean
    End Class
    Public Class iGSelectionStartEndChangeEventArgs
    End Class
    Public Class iGStartDragCellEventArgs
        Public Property RowIndex As Integer
    End Class
    Public Class iGTextBoxKeyDownEventArgs
    End Class
    Public Class iGTextBoxKeyUpEventArgs
        Public Property KeyData As System.Windows.Forms.Keys
    End Class
    Public Enum iGContentAlignment
        [TopLeft]
        [MiddleLeft]
        [MiddleCenter]
        [MiddleRight]
    End Enum
    Public Enum iGSortType
        [None]
        [Default]
        [Auto]
    End Enum
    Public Enum iGBool
        [True]
        [False]
    End Enum
    Public Enum iGAggregateFunction
        [Sum]
        [iGafSum]
        [iGAF_Sum]
    End Enum
    Public Enum iGCellType
        [Text]
        [Check]
        [DropDownList]
        [Note]
    End Enum
    Public Enum iGCellTypeFlags
        [None]
        [ReadOnly]
        [NoTextEdit]
        [HasEllipsisButton]
        [ComboKeepDropDown]
        [ComboDisplayText]
    End Enum
    Public Enum iGTreeButtonState
        [Hidden]
        [VisibleCollapsed]
    End Enum
    Public Enum iGStringFormatFlags
        [WordWrap]
        [NoWrap]
    End Enum
    Public Enum iGScrollBarVisibility
        [Automatic]
        [Always]
        [Hide]
    End Enum
    Public Enum iGEditResult
        [Proceed]
        [Cancel]
        [KeepEditing]
    End Enum
    Public Enum iGMatchRule
        [Contains]
    End Enum
    Public Enum iGSearchAsTypeMode
        [Highlight]
        [HighlightMatchCell]
    End Enum
    Public Enum iGSelectionMode
        [One]
    End Enum
    Public Enum iGRowResizeMode
        [Auto]
    End Enum
    Public Enum iGAutoHeightRowMode
        [Cells]
    End Enum
    Public Enum iGAutoHeightEvents
        [None]
    End Enum
End Namespace
