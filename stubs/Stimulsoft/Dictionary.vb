' Stand-in for the Stimulsoft report engine: the report dictionary (databases and data sources).
Imports System.Data
Imports System.Data.SQLite

Namespace Stimulsoft.Report.Dictionary

    Public Class StiDictionary
        Public ReadOnly Property Databases As New StiDatabases
        Friend ReadOnly DataSources As New List(Of StiDataSource)
    End Class

    Public Class StiDatabase
        Friend Name As String = ""
    End Class

    Public Class StiDatabases
        Inherits List(Of StiDatabase)
    End Class

    Public Class StiSqlDatabase
        Inherits StiDatabase
        Public Property ConnectionString As String = ""
    End Class

    ''' <summary> A table of a database that the template names, with the columns it shows. </summary>
    Friend Class StiDataSource
        Friend Name As String = ""
        Friend Database As String = ""
        Friend Table As String = ""
        Friend Columns As New List(Of String)
        Friend Data As DataTable

        ''' <summary> Reads the rows of the table, in the order they were written. </summary>
        Friend Sub Fill(db As StiSqlDatabase)
            Dim cols As String = If(Columns.Count = 0, "*", String.Join(",", Columns.Select(Function(c) "[" & c & "]")))
            Data = New DataTable(Name)
            ' The table's columns have no declared type, so each keeps what each row holds (0 in
            ' one row and 42.5 in the next) instead of taking the type of the first value read.
            For Each c As String In Columns
                Data.Columns.Add(c, GetType(Object))
            Next
            Dim conn As New SQLiteConnection(db.ConnectionString)
            Try
                conn.Open()
                Using da As New SQLiteDataAdapter("SELECT " & cols & " FROM [" & Table & "] ORDER BY rowid;", conn)
                    da.Fill(Data)
                End Using
            Finally
                conn.Dispose()
            End Try
        End Sub
    End Class

End Namespace
