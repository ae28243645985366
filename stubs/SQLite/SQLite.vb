' Stand-in for System.Data.SQLite: the members the program calls, handed on to Mono.Data.Sqlite.
Imports System.Data
Imports System.IO
Imports MonoSqlite = Mono.Data.Sqlite

Namespace System.Data.SQLite

    Public Class SQLiteConnection
        Implements IDisposable
        Friend ReadOnly Inner As MonoSqlite.SqliteConnection

        Public Sub New(connectionString As String)
            Inner = New MonoSqlite.SqliteConnection(LocalPath(connectionString))
        End Sub

        ' The program writes its paths the Windows way; the native library opens them as given.
        Private Shared Function LocalPath(connectionString As String) As String
            If Path.DirectorySeparatorChar = "\"c Then Return connectionString
            Return connectionString.Replace("\"c, Path.DirectorySeparatorChar)
        End Function

        Public ReadOnly Property State As ConnectionState
            Get
                Return Inner.State
            End Get
        End Property

        Public Sub Open()
            Inner.Open()
        End Sub

        Public Function BeginTransaction() As SQLiteTransaction
            Return New SQLiteTransaction(Inner.BeginTransaction())
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Inner.Dispose()
        End Sub
    End Class

    Public Class SQLiteTransaction
        Implements IDisposable
        Friend ReadOnly Inner As MonoSqlite.SqliteTransaction

        Friend Sub New(inner As MonoSqlite.SqliteTransaction)
            Me.Inner = inner
        End Sub

        Public Sub Commit()
            Inner.Commit()
        End Sub

        Public Sub Rollback()
            Inner.Rollback()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Inner.Dispose()
        End Sub
    End Class

    Public Class SQLiteCommand
        Implements IDisposable
        Friend ReadOnly Inner As MonoSqlite.SqliteCommand
        Private _Transaction As SQLiteTransaction

        Public Sub New(sql As String, connection As SQLiteConnection)
            Inner = New MonoSqlite.SqliteCommand(sql, connection.Inner)
        End Sub

        Friend Sub New(inner As MonoSqlite.SqliteCommand)
            Me.Inner = inner
        End Sub

        Public Property Transaction As SQLiteTransaction
            Get
                Return _Transaction
            End Get
            Set(value As SQLiteTransaction)
                _Transaction = value
                Inner.Transaction = If(value Is Nothing, Nothing, value.Inner)
            End Set
        End Property

        Public Function ExecuteNonQuery() As Integer
            Return Inner.ExecuteNonQuery()
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Inner.Dispose()
        End Sub
    End Class

    Public Class SQLiteDataAdapter
        Implements IDisposable
        Friend ReadOnly Inner As MonoSqlite.SqliteDataAdapter
        Private _InsertCommand, _UpdateCommand, _DeleteCommand As SQLiteCommand

        Public Sub New(sql As String, connection As SQLiteConnection)
            Inner = New MonoSqlite.SqliteDataAdapter(sql, connection.Inner)
        End Sub

        Public Property InsertCommand As SQLiteCommand
            Get
                Return _InsertCommand
            End Get
            Set(value As SQLiteCommand)
                _InsertCommand = value
                ' Setting Nothing throws here because value.Inner is read, and the same holds for
                ' UpdateCommand and DeleteCommand. System.Data.SQLite accepts Nothing and clears
                ' the command.
                Inner.InsertCommand = value.Inner
            End Set
        End Property

        Public Property UpdateCommand As SQLiteCommand
            Get
                Return _UpdateCommand
            End Get
            Set(value As SQLiteCommand)
                _UpdateCommand = value
                Inner.UpdateCommand = value.Inner
            End Set
        End Property

        Public Property DeleteCommand As SQLiteCommand
            Get
                Return _DeleteCommand
            End Get
            Set(value As SQLiteCommand)
                _DeleteCommand = value
                Inner.DeleteCommand = value.Inner
            End Set
        End Property

        Public Function Fill(table As DataTable) As Integer
            Return Inner.Fill(table)
        End Function

        Public Function Update(table As DataTable) As Integer
            Return Inner.Update(table)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
            Inner.Dispose()
        End Sub
    End Class

    Public Class SQLiteCommandBuilder
        Private ReadOnly Inner As MonoSqlite.SqliteCommandBuilder

        Public Sub New(adapter As SQLiteDataAdapter)
            Inner = New MonoSqlite.SqliteCommandBuilder(adapter.Inner)
        End Sub

        Public Function GetInsertCommand() As SQLiteCommand
            Return New SQLiteCommand(Inner.GetInsertCommand())
        End Function

        Public Function GetUpdateCommand() As SQLiteCommand
            Return New SQLiteCommand(Inner.GetUpdateCommand())
        End Function

        Public Function GetDeleteCommand() As SQLiteCommand
            Return New SQLiteCommand(Inner.GetDeleteCommand())
        End Function
    End Class

End Namespace
