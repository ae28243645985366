' Stand-in for the account's database list (www.dbhost.example/databases/dblist.php): lists the adb_ databases of the local MariaDB with their trading names.
Imports System.IO
Imports MySql.Data.MySqlClient

Namespace StubServer

    Module DBList
        Sub Register()
            HttpHost.Add("www.dbhost.example", "/databases/dblist.php", AddressOf List)
        End Sub

        ''' <summary>
        ''' One "{database}\t{title}" per database, joined by "\n" (the two-character texts, not control
        ''' codes). The title is the database's Control.TradingName, or its name without "adb_" when it
        ''' has none. The connection string is in dblist/connection.txt (written by scripts/server.sh).
        ''' </summary>
        Private Function List(R As StubRequest) As Object
            Dim Lines As New List(Of String)
            Try
                Using C As New MySqlConnection(File.ReadAllText(Path.Combine(Folder("dblist"), "connection.txt")).Trim)
                    C.Open()
                    Dim Names As New List(Of String)
                    Using Cmd As New MySqlCommand("SHOW DATABASES LIKE 'adb\_%'", C), Rd = Cmd.ExecuteReader
                        While Rd.Read
                            Names.Add(Rd.GetString(0))
                        End While
                    End Using
                    For Each N In Names
                        Dim Title As String = ""
                        Try
                            Using Cmd As New MySqlCommand("SELECT TradingName FROM `" & N.Replace("`", "``") & "`.Control LIMIT 1", C)
                                Title = If(TryCast(Cmd.ExecuteScalar, String), "").Trim
                            End Using
                        Catch ex As MySqlException
                            ' No Control table (yet): the name stands as the title.
                        End Try
                        If Title = "" Then Title = N.Substring(4)
                        Lines.Add(N & "\t" & Title)
                    Next
                End Using
            Catch ex As Exception
                Return "Error: database list unavailable: " & ex.Message
            End Try
            Return String.Join("\n", Lines)
        End Function
    End Module

End Namespace
