' Stand-in for the DAO (Access database) COM library: keeps the database in an SQLite file (Mono.Data.Sqlite); files made by Access itself cannot be read.
Imports System.Data
Imports System.IO
Imports Mono.Data.Sqlite

Namespace DAO
    Public Class TableDefs
        Inherits List(Of TableDef)
    End Class

    Public Class DBEngine
        ''' <summary>Opens the SQLite database in the file at name, which must exist (a path with backslashes
        ''' is taken as on Windows).</summary>
        Public Function OpenDatabase(name As String, Optional options As Object = Nothing, Optional [readOnly] As Object = Nothing, Optional connect As Object = Nothing) As Database
            Dim p As String = name.Replace("\"c, Path.DirectorySeparatorChar)
            If Not File.Exists(p) Then Throw New FileNotFoundException("Could not find file '" & name & "'.", name)
            Dim conn As New SqliteConnection(New SqliteConnectionStringBuilder With {.DataSource = p}.ToString())
            conn.Open()
            Return New Database(conn)
        End Function
    End Class

    Public Class Database
        Private ReadOnly Conn As SqliteConnection

        Friend Sub New(conn As SqliteConnection)
            Me.Conn = conn
        End Sub

        ''' <summary>The tables in the file.</summary>
        Public ReadOnly Property TableDefs As TableDefs
            Get
                Dim t As New TableDefs
                Using cmd As New SqliteCommand("SELECT name FROM sqlite_master WHERE type = 'table'", Conn), r As SqliteDataReader = cmd.ExecuteReader()
                    While r.Read()
                        t.Add(New TableDef With {.Name = r.GetString(0)})
                    End While
                End Using
                Return t
            End Get
        End Property

        ''' <summary>name is a table name (rows can then be added) or a SELECT statement.</summary>
        Public Function OpenRecordset(name As String, Optional type As Object = Nothing, Optional options As Object = Nothing, Optional lockEdit As Object = Nothing) As Recordset
            ' The type, options and lockEdit arguments are ignored in this stub, so any recordset
            ' opened on a table name accepts AddNew. DAO honours them and, for example, refuses
            ' additions on a snapshot or read-only recordset.
            Return New Recordset(Conn, name)
        End Function

        Public Sub Close()
            Conn.Close()
        End Sub
    End Class

    Public Class TableDef
        Public Property Name As String
    End Class

    ''' <summary>The rows are read when the recordset opens; rows added later are written to the file at once
    ''' and are not among them.</summary>
    Public Class Recordset
        Private ReadOnly Conn As SqliteConnection
        Private ReadOnly TableName As String
        Friend ReadOnly Table As New DataTable
        Private Position As Integer
        Private NewValues As Object()   ' the row being added; Nothing when not adding
        Private Assigned As Boolean()

        Friend Sub New(conn As SqliteConnection, source As String)
            Me.Conn = conn
            Dim sql As String = source
            If Not source.TrimStart().StartsWith("select", StringComparison.OrdinalIgnoreCase) Then
                TableName = source
                sql = "SELECT * FROM [" & source & "]"
            End If
            Using da As New SqliteDataAdapter(sql, conn)
                da.Fill(Table)
            End Using
            Fields = New Fields(Me)
        End Sub

        Public ReadOnly Property Fields As Fields

        Public ReadOnly Property EOF As Boolean
            Get
                Return Position >= Table.Rows.Count
            End Get
        End Property

        Public ReadOnly Property RecordCount As Integer
            Get
                ' Gives every row read at open at once. In DAO, a dynaset or snapshot counts only
                ' the rows reached so far until MoveLast is called.
                Return Table.Rows.Count
            End Get
        End Property

        Public Sub MoveFirst()
            Position = 0
        End Sub

        Public Sub MoveLast(Optional options As Integer = 0)
            ' On an empty recordset this raises no error and leaves the position at -1, unlike
            ' DAO, which raises No current record.
            Position = Table.Rows.Count - 1
        End Sub

        Public Sub MoveNext()
            ' No check is made when EOF is already true, unlike DAO, which raises No current
            ' record in that case.
            Position += 1
        End Sub

        ''' <summary>Starts a new row: its fields are Null until set, and Update writes it.</summary>
        Public Sub AddNew()
            ' Until set, a field reads as Null in this stub, whereas DAO shows the field's default
            ' value right after AddNew.
            NewValues = Enumerable.Repeat(Of Object)(DBNull.Value, Table.Columns.Count).ToArray()
            Assigned = New Boolean(Table.Columns.Count - 1) {}
        End Sub

        ''' <summary>Writes the row begun by AddNew to the table, with the fields that were set (the others
        ''' take the table's defaults).</summary>
        Public Sub Update(Optional updateType As Integer = 1, Optional force As Boolean = False)
            If NewValues Is Nothing Then Throw New InvalidOperationException("Update or CancelUpdate without AddNew or Edit.")
            Using cmd As New SqliteCommand(Conn)
                Dim cols As New List(Of String), vals As New List(Of String)
                For i As Integer = 0 To NewValues.Length - 1
                    If Assigned(i) Then
                        cols.Add("[" & Table.Columns(i).ColumnName & "]")
                        vals.Add("@p" & i)
                        cmd.Parameters.AddWithValue("@p" & i, NewValues(i))
                    End If
                Next
                cmd.CommandText = "INSERT INTO [" & TableName & "] " &
                    If(cols.Count = 0, "DEFAULT VALUES", "(" & String.Join(",", cols) & ") VALUES (" & String.Join(",", vals) & ")")
                cmd.ExecuteNonQuery()
            End Using
            NewValues = Nothing
        End Sub

        Friend Function GetValue(i As Integer) As Object
            If NewValues IsNot Nothing Then Return NewValues(i)
            If EOF Then Throw New InvalidOperationException("No current record.")
            Return Table.Rows(Position)(i)
        End Function

        Friend Sub SetValue(i As Integer, value As Object)
            If NewValues Is Nothing Then Throw New InvalidOperationException("Update or CancelUpdate without AddNew or Edit.")
            NewValues(i) = If(value, DBNull.Value)
            Assigned(i) = True
        End Sub
    End Class

    Public Class Fields
        Private ReadOnly Owner As Recordset

        Friend Sub New(owner As Recordset)
            Me.Owner = owner
        End Sub

        ''' <summary>A field by position or by name (any case).</summary>
        Default Public ReadOnly Property Item(index As Object) As Field
            Get
                Dim i As Integer = If(TypeOf index Is String, Owner.Table.Columns.IndexOf(CStr(index)), CInt(index))
                If i < 0 OrElse i >= Count Then Throw New IndexOutOfRangeException("Item not found in this collection: " & CStr(index))
                Return New Field(Owner, i)
            End Get
        End Property

        Public ReadOnly Property Count As Integer
            Get
                Return Owner.Table.Columns.Count
            End Get
        End Property
    End Class

    ''' <summary>A field of the recordset's current row (or of the row being added). The program also uses a
    ''' Field where its value is meant (DAO's default member): IConvertible and ToString hand such uses on to
    ''' Value.</summary>
    Public Class Field
        Implements IConvertible
        Private ReadOnly Owner As Recordset
        Private ReadOnly Index As Integer

        Friend Sub New(owner As Recordset, index As Integer)
            Me.Owner = owner
            Me.Index = index
        End Sub

        Public ReadOnly Property Name As String
            Get
                Return Owner.Table.Columns(Index).ColumnName
            End Get
        End Property

        Public Property Value As Object
            Get
                Return Owner.GetValue(Index)
            End Get
            Set(value As Object)
                Owner.SetValue(Index, value)
            End Set
        End Property

        Public Overrides Function ToString() As String
            Return Convert.ToString(Value)
        End Function

        ''' <summary>A Field compared with a value compares its Value (the program compares the Fields it copied
        ''' into a MyRSClass row with 0 and "").</summary>
        Public Shared Operator =(a As Field, b As Object) As Boolean
            Return Microsoft.VisualBasic.CompilerServices.Operators.ConditionalCompareObjectEqual(a.Value, b, False)
        End Operator
        Public Shared Operator <>(a As Field, b As Object) As Boolean
            Return Not a = b
        End Operator

        Public Function GetTypeCode() As TypeCode Implements IConvertible.GetTypeCode
            Return Convert.GetTypeCode(Value)
        End Function
        Public Function ToBoolean(provider As IFormatProvider) As Boolean Implements IConvertible.ToBoolean
            Return Convert.ToBoolean(Value, provider)
        End Function
        Public Function ToChar(provider As IFormatProvider) As Char Implements IConvertible.ToChar
            Return Convert.ToChar(Value, provider)
        End Function
        Public Function ToSByte(provider As IFormatProvider) As SByte Implements IConvertible.ToSByte
            Return Convert.ToSByte(Value, provider)
        End Function
        Public Function ToByte(provider As IFormatProvider) As Byte Implements IConvertible.ToByte
            Return Convert.ToByte(Value, provider)
        End Function
        Public Function ToInt16(provider As IFormatProvider) As Short Implements IConvertible.ToInt16
            Return Convert.ToInt16(Value, provider)
        End Function
        Public Function ToUInt16(provider As IFormatProvider) As UShort Implements IConvertible.ToUInt16
            Return Convert.ToUInt16(Value, provider)
        End Function
        Public Function ToInt32(provider As IFormatProvider) As Integer Implements IConvertible.ToInt32
            Return Convert.ToInt32(Value, provider)
        End Function
        Public Function ToUInt32(provider As IFormatProvider) As UInteger Implements IConvertible.ToUInt32
            Return Convert.ToUInt32(Value, provider)
        End Function
        Public Function ToInt64(provider As IFormatProvider) As Long Implements IConvertible.ToInt64
            Return Convert.ToInt64(Value, provider)
        End Function
        Public Function ToUInt64(provider As IFormatProvider) As ULong Implements IConvertible.ToUInt64
            Return Convert.ToUInt64(Value, provider)
        End Function
        Public Function ToSingle(provider As IFormatProvider) As Single Implements IConvertible.ToSingle
            Return Convert.ToSingle(Value, provider)
        End Function
        Public Function ToDouble(provider As IFormatProvider) As Double Implements IConvertible.ToDouble
            Return Convert.ToDouble(Value, provider)
        End Function
        Public Function ToDecimal(provider As IFormatProvider) As Decimal Implements IConvertible.ToDecimal
            Return Convert.ToDecimal(Value, provider)
        End Function
        Public Function ToDateTime(provider As IFormatProvider) As Date Implements IConvertible.ToDateTime
            Return Convert.ToDateTime(Value, provider)
        End Function
        Public Overloads Function ToString(provider As IFormatProvider) As String Implements IConvertible.ToString
            Return Convert.ToString(Value, provider)
        End Function
        Public Function ToType(conversionType As Type, provider As IFormatProvider) As Object Implements IConvertible.ToType
            Return Convert.ChangeType(Value, conversionType, provider)
        End Function
    End Class
End Namespace
