' Stands in for the iGrid grid control: its enums, event arguments, cell and header styles and drop-down lists.
Imports System.Drawing
Imports System.Globalization
Imports System.Windows.Forms

Namespace TenTec.Windows.iGridLib

    Public Enum iGContentAlignment
        TopLeft = 1
        MiddleLeft = 16
        MiddleCenter = 32
        MiddleRight = 64
    End Enum

    Public Enum iGSortType
        [Default] = 0
        Auto = 1
        None = 2
    End Enum

    ' The code assigns Booleans to iGBool properties (CellStyle.ReadOnly = True), which convert to -1 and 0.
    Public Enum iGBool
        [True] = -1
        [False] = 0
    End Enum

    ' 0 (the default) is no aggregate; the code names the sum three ways.
    Public Enum iGAggregateFunction
        Sum = 1
        iGafSum = 1
        iGAF_Sum = 1
    End Enum

    ' The code writes CType(1, iGCellType) where a parallel form writes DropDownList.
    Public Enum iGCellType
        Text = 0
        DropDownList = 1
        Check = 2
        Note = 3
    End Enum

    ' The code writes CType(4, ...) where a parallel form writes ComboDisplayText, and CType(16, ...) where it
    ' writes ComboKeepDropDown; both forms handle the ellipsis button of that column, so 16 shows the button.
    <Flags>
    Public Enum iGCellTypeFlags
        None = 0
        NoTextEdit = 1
        ComboDisplayText = 4
        [ReadOnly] = 8
        HasEllipsisButton = 16
        ComboKeepDropDown = 16
    End Enum

    Public Enum iGTreeButtonState
        Hidden = 0
        VisibleCollapsed = 1
    End Enum

    ' The to-do list sets &H1000 on cells whose text it wants wrapped.
    <Flags>
    Public Enum iGStringFormatFlags
        WordWrap = &H1000
        NoWrap = &H2000
    End Enum

    Public Enum iGScrollBarVisibility
        Automatic = 0
        Always = 1
        Hide = 2
    End Enum

    Public Enum iGEditResult
        Proceed = 0
        Cancel = 1
        KeepEditing = 2
        Revert = 3
    End Enum

    ' 0 (the default) matches the start of the text.
    Public Enum iGMatchRule
        Contains = 1
    End Enum

    ' 0 (the default) is no search as you type.
    Public Enum iGSearchAsTypeMode
        Highlight = 1
        HighlightMatchCell = 2
    End Enum

    ' 0 (the default) lets Ctrl and Shift select several rows.
    Public Enum iGSelectionMode
        One = 1
    End Enum

    Public Enum iGRowResizeMode
        Auto = 1
    End Enum

    Public Enum iGAutoHeightRowMode
        Cells = 1
    End Enum

    Public Enum iGAutoHeightEvents
        None = 0
    End Enum

    Public Class iGCellClickEventArgs
        Inherits EventArgs
        Public Property RowIndex As Integer
        Public Property ColIndex As Integer
    End Class

    Public Class iGCellDoubleClickEventArgs
        Inherits EventArgs
        Public Property RowIndex As Integer
        Public Property ColIndex As Integer
    End Class

    Public Class iGAfterCommitEditEventArgs
        Inherits EventArgs
        Public Property RowIndex As Integer
        Public Property ColIndex As Integer
        Public Property NewValue As Object
        Public Property OldValue As Object
    End Class

    Public Class iGBeforeCommitEditEventArgs
        Inherits EventArgs
        Public Property ColIndex As Integer
        Public Property NewValue As Object
        Public Property Result As iGEditResult
    End Class

    Public Class iGCellDynamicContentsEventArgs
        Inherits EventArgs
        Public Property RowIndex As Integer
        Public Property ColIndex As Integer
        Public Property Text As String
    End Class

    Public Class iGCellDynamicStringFormatEventArgs
        Inherits EventArgs
    End Class

    Public Class iGCellMouseDownEventArgs
        Inherits EventArgs
        Public Property Button As MouseButtons
        Public Property MousePos As Point
    End Class

    Public Class iGCellMouseMoveEventArgs
        Inherits EventArgs
        Public Property Button As MouseButtons
        Public Property MousePos As Point
    End Class

    Public Class iGColHdrClickEventArgs
        Inherits EventArgs
        Public Property RowIndex As Integer
        Public Property ColIndex As Integer
        Public Property DoDefault As Boolean = True
    End Class

    Public Class iGColHdrDoubleClickEventArgs
        Inherits EventArgs
        Public Property ColIndex As Integer
    End Class

    Public Class iGEllipsisButtonClickEventArgs
        Inherits EventArgs
        Public Property RowIndex As Integer
        Public Property ColIndex As Integer
    End Class

    Public Class iGRequestCellToolTipTextEventArgs
        Inherits EventArgs
        Public Property Text As String
    End Class

    Public Class iGRequestEditEventArgs
        Inherits EventArgs
        Public Property ColIndex As Integer
        Public Property DoDefault As Boolean = True
    End Class

    Public Class iGSelectionStartEndChangeEventArgs
        Inherits EventArgs
    End Class

    Public Class iGStartDragCellEventArgs
        Inherits EventArgs
        Public Property RowIndex As Integer
    End Class

    Public Class iGTextBoxKeyDownEventArgs
        Inherits EventArgs
    End Class

    Public Class iGTextBoxKeyUpEventArgs
        Inherits EventArgs
        Public Property KeyData As Keys
    End Class

    ''' <summary>Cell appearance. Only the properties that were set count; the rest come from the next style in
    ''' the chain (cell, row, column, default row, default column).</summary>
    Public Class iGCellStyle
        Friend ReadOnly Values As New Dictionary(Of String, Object)
        Friend Owner As iGrid

        Private Function GetV(Of T)(name As String, def As T) As T
            Dim o As Object = Nothing
            If Values.TryGetValue(name, o) Then Return CType(o, T)
            Return def
        End Function

        Private Sub SetV(name As String, value As Object)
            Values(name) = value
            If Owner IsNot Nothing Then Owner.InvalidateCells()
        End Sub

        Public Property ImageAlign As iGContentAlignment
            Get
                Return GetV("ImageAlign", iGContentAlignment.MiddleLeft)
            End Get
            Set(value As iGContentAlignment)
                SetV("ImageAlign", value)
            End Set
        End Property
        Public Property TextAlign As iGContentAlignment
            Get
                Return GetV("TextAlign", iGContentAlignment.MiddleLeft)
            End Get
            Set(value As iGContentAlignment)
                SetV("TextAlign", value)
            End Set
        End Property
        Public Property TextFormatFlags As iGStringFormatFlags
            Get
                Return GetV("TextFormatFlags", CType(0, iGStringFormatFlags))
            End Get
            Set(value As iGStringFormatFlags)
                SetV("TextFormatFlags", value)
            End Set
        End Property
        Public Property TypeFlags As iGCellTypeFlags
            Get
                Return GetV("TypeFlags", iGCellTypeFlags.None)
            End Get
            Set(value As iGCellTypeFlags)
                SetV("TypeFlags", value)
            End Set
        End Property
        Public Property BackColor As Color
            Get
                Return GetV("BackColor", Color.Empty)
            End Get
            Set(value As Color)
                SetV("BackColor", value)
            End Set
        End Property
        Public Property DropDownControl As Object
            Get
                Return GetV(Of Object)("DropDownControl", Nothing)
            End Get
            Set(value As Object)
                SetV("DropDownControl", value)
            End Set
        End Property
        Public Property Font As Font
            Get
                Return GetV(Of Font)("Font", Nothing)
            End Get
            Set(value As Font)
                SetV("Font", value)
            End Set
        End Property
        Public Property ForeColor As Color
            Get
                Return GetV("ForeColor", Color.Empty)
            End Get
            Set(value As Color)
                SetV("ForeColor", value)
            End Set
        End Property
        Public Property FormatProvider As IFormatProvider
            Get
                Return GetV(Of IFormatProvider)("FormatProvider", Nothing)
            End Get
            Set(value As IFormatProvider)
                SetV("FormatProvider", value)
            End Set
        End Property
        Public Property FormatString As String
            Get
                Return GetV(Of String)("FormatString", Nothing)
            End Get
            Set(value As String)
                SetV("FormatString", value)
            End Set
        End Property
        Public Property [ReadOnly] As iGBool
            Get
                Return GetV("ReadOnly", iGBool.False)
            End Get
            Set(value As iGBool)
                SetV("ReadOnly", value)
            End Set
        End Property
        Public Property Type As iGCellType
            Get
                Return GetV("Type", iGCellType.Text)
            End Get
            Set(value As iGCellType)
                SetV("Type", value)
            End Set
        End Property
        Public Property ValueType As System.Type
            Get
                Return GetV(Of System.Type)("ValueType", Nothing)
            End Get
            Set(value As System.Type)
                SetV("ValueType", value)
            End Set
        End Property
    End Class

    ''' <summary>Column header appearance; unset properties come from the grid's default column and header.</summary>
    Public Class iGColHdrStyle
        Friend ReadOnly Values As New Dictionary(Of String, Object)
        Friend Owner As iGrid

        Private Function GetV(Of T)(name As String, def As T) As T
            Dim o As Object = Nothing
            If Values.TryGetValue(name, o) Then Return CType(o, T)
            Return def
        End Function

        Private Sub SetV(name As String, value As Object)
            Values(name) = value
            If Owner IsNot Nothing Then Owner.InvalidateCells()
        End Sub

        Public Property BackColor As Color
            Get
                Return GetV("BackColor", Color.Empty)
            End Get
            Set(value As Color)
                SetV("BackColor", value)
            End Set
        End Property
        Public Property Font As Font
            Get
                Return GetV(Of Font)("Font", Nothing)
            End Get
            Set(value As Font)
                SetV("Font", value)
            End Set
        End Property
        Public Property ImageAlign As iGContentAlignment
            Get
                Return GetV("ImageAlign", iGContentAlignment.MiddleLeft)
            End Get
            Set(value As iGContentAlignment)
                SetV("ImageAlign", value)
            End Set
        End Property
        Public Property ForeColor As Color
            Get
                Return GetV("ForeColor", Color.Empty)
            End Get
            Set(value As Color)
                SetV("ForeColor", value)
            End Set
        End Property
        Public Property TextAlign As iGContentAlignment
            Get
                Return GetV("TextAlign", iGContentAlignment.MiddleLeft)
            End Get
            Set(value As iGContentAlignment)
                SetV("TextAlign", value)
            End Set
        End Property
    End Class

    ''' <summary>The header style object that a form designer creates.</summary>
    Public Class iGColHdrStyleDesign
        Inherits iGColHdrStyle
    End Class

    ''' <summary>A list of values, each with its text, offered by a cell's drop-down.</summary>
    Public Class iGDropDownList
        Public Property AutoWidth As Boolean
        Public ReadOnly Property Items As New iGDropDownListItemCollection

        Public Sub Dispose()
            Items.Clear()
        End Sub

        ''' <summary>The item whose value equals the given one, or Nothing.</summary>
        Friend Function FindValue(value As Object) As iGDropDownListItem
            For Each it As iGDropDownListItem In Items
                If GridUtil.ValuesEqual(it.Value, value) Then Return it
            Next
            Return Nothing
        End Function
    End Class

    Public Class iGDropDownListItem
        Friend ReadOnly Text As String

        Friend Sub New(value As Object, text As String)
            Me.Value = value
            Me.Text = text
        End Sub

        Public ReadOnly Property Value As Object
    End Class

    Public Class iGDropDownListItemCollection
        Implements IEnumerable(Of iGDropDownListItem)
        Private ReadOnly _items As New List(Of iGDropDownListItem)

        Default Public ReadOnly Property Item(index As Integer) As iGDropDownListItem
            Get
                Return _items(index)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return _items.Count
            End Get
        End Property

        ''' <summary>Add(text) makes an item whose value is its text; Add(value, text) gives both.</summary>
        Public Function Add(ParamArray args() As Object) As iGDropDownListItem
            Dim value As Object = If(args.Length > 0, args(0), Nothing)
            Dim text As Object = If(args.Length > 1, args(1), value)
            Dim it As New iGDropDownListItem(value, GridUtil.ToText(text))
            _items.Add(it)
            Return it
        End Function

        Friend Sub Clear()
            _items.Clear()
        End Sub

        Public Function GetEnumerator() As IEnumerator(Of iGDropDownListItem) Implements IEnumerable(Of iGDropDownListItem).GetEnumerator
            Return _items.GetEnumerator()
        End Function

        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _items.GetEnumerator()
        End Function
    End Class

    ''' <summary>Value helpers shared by the grid's parts.</summary>
    Friend Module GridUtil
        Friend Function IsNumber(o As Object) As Boolean
            Return TypeOf o Is Integer OrElse TypeOf o Is Long OrElse TypeOf o Is Short OrElse TypeOf o Is Byte OrElse
                TypeOf o Is Decimal OrElse TypeOf o Is Double OrElse TypeOf o Is Single OrElse TypeOf o Is UInteger OrElse
                TypeOf o Is ULong OrElse TypeOf o Is UShort OrElse TypeOf o Is SByte
        End Function

        Friend Function IsEmpty(o As Object) As Boolean
            Return o Is Nothing OrElse TypeOf o Is DBNull
        End Function

        Friend Function ToText(o As Object) As String
            If IsEmpty(o) Then Return ""
            Return Convert.ToString(o, CultureInfo.CurrentCulture)
        End Function

        Friend Function ValuesEqual(a As Object, b As Object) As Boolean
            If IsEmpty(a) OrElse IsEmpty(b) Then Return IsEmpty(a) AndAlso IsEmpty(b)
            If IsNumber(a) AndAlso IsNumber(b) Then Return Convert.ToDouble(a) = Convert.ToDouble(b)
            Return String.Equals(ToText(a), ToText(b))
        End Function

        Friend Function ToBool(o As Object) As Boolean
            If IsEmpty(o) Then Return False
            If TypeOf o Is Boolean Then Return CBool(o)
            If IsNumber(o) Then Return Convert.ToDouble(o) <> 0
            Dim s As String = ToText(o).Trim()
            Dim b As Boolean
            If Boolean.TryParse(s, b) Then Return b
            Dim d As Double
            If Double.TryParse(s, d) Then Return d <> 0
            Return False
        End Function

        ''' <summary>Orders two cell values: empty first, then numbers, dates and Booleans by value, the rest by text.</summary>
        Friend Function CompareValues(a As Object, b As Object) As Integer
            If IsEmpty(a) OrElse IsEmpty(b) Then Return If(IsEmpty(a), If(IsEmpty(b), 0, -1), 1)
            If IsNumber(a) AndAlso IsNumber(b) Then Return Convert.ToDouble(a).CompareTo(Convert.ToDouble(b))
            If TypeOf a Is Date AndAlso TypeOf b Is Date Then Return CDate(a).CompareTo(CDate(b))
            If TypeOf a Is Boolean AndAlso TypeOf b Is Boolean Then Return CBool(a).CompareTo(CBool(b))
            Return String.Compare(ToText(a), ToText(b), StringComparison.CurrentCultureIgnoreCase)
        End Function

        ''' <summary>Text typed into a cell, turned into the given type where it parses; otherwise the text itself.</summary>
        Friend Function ParseAs(text As String, t As System.Type, wholeOnly As Boolean) As Object
            If t Is Nothing OrElse t Is GetType(String) OrElse t Is GetType(Object) Then Return text
            Dim culture As CultureInfo = CultureInfo.CurrentCulture
            If t Is GetType(Date) Then
                Dim d As Date
                If Date.TryParse(text, culture, DateTimeStyles.None, d) Then Return d
                Return text
            End If
            If t Is GetType(Boolean) Then
                Dim b As Boolean
                If Boolean.TryParse(text, b) Then Return b
                Return text
            End If
            Dim n As Decimal
            If Not Decimal.TryParse(text, NumberStyles.Any, culture, n) Then Return text
            Try
                Select Case Type.GetTypeCode(t)
                    Case TypeCode.Decimal
                        Return n
                    Case TypeCode.Double, TypeCode.Single
                        Return Convert.ChangeType(n, t)
                    Case TypeCode.Int16, TypeCode.Int32, TypeCode.Int64, TypeCode.Byte, TypeCode.SByte, TypeCode.UInt16, TypeCode.UInt32, TypeCode.UInt64
                        If wholeOnly AndAlso Decimal.Truncate(n) <> n Then Return n
                        Return Convert.ChangeType(n, t)
                End Select
            Catch ex As OverflowException
                Return n
            End Try
            Return text
        End Function
    End Module

End Namespace
