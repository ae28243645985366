''' <summary>
''' Wraps one shared MySQL connection for the program. Credentials are loaded from or saved to an
''' ini section and turned into a connection string, and the connection is opened on demand after a
''' two-phase HTTP gateway handshake that runs once per process. Reads go through MySQLGetDataTable
''' and writes through MySQLExecute: both reconnect, bind named parameters, make up to three
''' attempts and keep the last error message in module state. Transactions are tracked by a
''' caller-supplied ID, with one real outer transaction and at most one nested ID that only changes
''' bookkeeping, and MySQLExecute attaches the open transaction to each command. Batch helpers join
''' statements with semicolons and read back session variables to report a check flag or an
''' affected-row total.
''' </summary>
Module MySQLModule

    ''' <summary>
    ''' The host is a constant, so changing credentials changes the database and user but never the
    ''' server, and MySQLGetCurrentServer returns this value.
    ''' </summary>
    Public Const MySQL_DBHost = "cloudhost.example"

    ''' <summary>
    ''' These stay empty until MySQLSetCredentials or MySQLLoadCredentials fills them, and
    ''' MySQLConnect_ treats an empty MySQL_ConStr as having no credentials.
    ''' </summary>
    Private MySQL_DBTitle, MySQL_DBName, MySQL_DBUser, MySQL_DBPass, MySQL_ConStr As String

    ''' <summary>
    ''' When True, the text of each query is shown in a message box before it runs.
    ''' </summary>
    Private DisplayingQueries As Boolean = False

    ''' <summary>
    ''' The one connection used by every query, statement and transaction here; MySQLConnect_
    ''' creates it, and MySQLDisconnect sets it back to Nothing.
    ''' </summary>
    Private MyConnection As MySql.Data.MySqlClient.MySqlConnection = Nothing

    ''' <summary>
    ''' CurrentTID names the open outer transaction and is empty when there is none; NestedTID names
    ''' a single inner transaction that has no database transaction of its own.
    ''' </summary>
    Private CurrentTID As String = "", NestedTID As String = ""
    ''' <summary>
    ''' Set by MyBeginTransaction and attached to MySQLExecute commands while CurrentTID is
    ''' non-empty.
    ''' </summary>
    Private MyTransaction As MySql.Data.MySqlClient.MySqlTransaction = Nothing

    ''' <summary>
    ''' Cleared at the start of each attempt in the query, execute and begin-transaction loops, and
    ''' set only when attempts run out, so an empty value after such a call means its final attempt
    ''' raised no exception.
    ''' </summary>
    Private LastMySQLError As String = ""

    Public Sub DisplayQueries(onoff As Boolean)
        DisplayingQueries = onoff
    End Sub

    Public Function GetLastMySQLError() As String
        Return LastMySQLError
    End Function

    Public Sub SetLastMySQLError(what As String)
        LastMySQLError = what
    End Sub

    '------------Database functions-----------
    Public Function MySQLEmptyQuery(TheSQL As String, ByRef DT As DataTable, Optional quiet As Boolean = False) As Boolean
        ' Fetches only the column schema: success means a table with at least one column, even
        ' with no rows.
        Dim sql As String = TheSQL

        ' The test compares the last seven characters without regard to case, so "select a from t
        ' limit 0" is kept as it is, while "SELECT a FROM t" becomes "SELECT a FROM t LIMIT 0".
        If Not LCase(Right(sql, 7)) = LCase("LIMIT 0") Then
            sql &= " LIMIT 0"
        End If
        DT = MySQLGetDataTable(sql, quiet)
        ' AllowEmptySet makes success depend on columns rather than rows, which suits a LIMIT 0
        ' result.
        Return DTHasResults(DT, True)
    End Function

    Public Function MySQLQuickQuery(sql As String, ByRef DT As DataTable, Optional quiet As Boolean = False, Optional Params As Dictionary(Of String, Object) = Nothing) As Boolean
        ' True only when at least one row came back. DT is still assigned, and is Nothing on
        ' failure, so the caller can read it and later pass it to CleanupDT.
        DT = MySQLGetDataTable(sql, quiet, Params)
        Return DTHasResults(DT)
    End Function

    ' Params gives the values of the @names in sql.
    Public Function MySQLGetDataTable(sql As String, Optional quiet As Boolean = False, Optional Params As Dictionary(Of String, Object) = Nothing) As DataTable
        ' The result goes to the function name rather than through Return, so WaitOff still runs
        ' after the worker finishes.
        WaitOn()
        MySQLGetDataTable = MySQLGetDataTable_(sql, quiet, Params)
        WaitOff()
    End Function

    Private Function MySQLGetDataTable_(sql As String, Optional quiet As Boolean = False, Optional Params As Dictionary(Of String, Object) = Nothing) As DataTable
        MySQLGetDataTable_ = Nothing

        ' An empty string shows a warning even when quiet is True and returns Nothing without
        ' connecting.
        If sql = "" Then
            MyMsgBox("Warning - empty sql string found in MySQLGetDataTable.", "Automation", False, "")
            MySQLGetDataTable_ = Nothing
            Exit Function
        End If
        Dim status As String = ""

        ' An exception inside the Try can lead to another attempt, but a failed connect ends the
        ' loop at once, because MySQLConnect_ has already reported it.
        Dim retries As Integer = 0
        While retries < 3
            SetLastMySQLError("")
            ' status names the stage in progress so that the final error message says where the
            ' failure happened.
            status = " [connecting]"
            If MySQLConnect(True) Then
                Try
                    If DisplayingQueries Then
                        MyMsgBox(sql, "Automation", False, "")
                    End If

                    ' DateAndTime.Timer counts seconds since midnight; starttime is passed ByRef
                    ' so each CheckElapsed call moves it forward to the current stage.
                    Dim starttime As Single = CSng(DateAndTime.Timer)

                    status = " [MySqlCommand]"
                    Dim MyCommand As MySql.Data.MySqlClient.MySqlCommand = New MySql.Data.MySqlClient.MySqlCommand(sql, MyConnection)
                    ' Keys are bound exactly as given, so they must match the @names in sql, such
                    ' as "@id". A Nothing Params binds nothing.
                    For Each P In If(Params, New Dictionary(Of String, Object)) : MyCommand.Parameters.AddWithValue(P.Key, P.Value) : Next
                    CheckElapsed(starttime, status, sql)

                    status = " [MySqlDataAdapter]"
                    Dim MyAdapter As MySql.Data.MySqlClient.MySqlDataAdapter = New MySql.Data.MySqlClient.MySqlDataAdapter(MyCommand)
                    CheckElapsed(starttime, status, sql)

                    status = " [DataTable]"
                    Dim DT As New DataTable
                    CheckElapsed(starttime, status, sql)

                    status = " [Fill]"
                    ' The connection is already open, so the adapter leaves it open after loading
                    ' all rows into DT.
                    MyAdapter.Fill(DT)
                    CheckElapsed(starttime, status, sql)

                    MySQLGetDataTable_ = DT
                    Exit Function

                Catch ex As Exception
                    retries += 1
                    ' Error numbers 1051, 1054 and 1064 push the count straight to 3, so they are
                    ' reported on the first failure; any other error is retried.
                    If TypeOf (ex) Is MySql.Data.MySqlClient.MySqlException Then
                        Dim errnum As Integer = DirectCast(ex, MySql.Data.MySqlClient.MySqlException).Number
                        Select Case errnum
                            Case 1051, 1054, 1064
                                retries = 3
                        End Select
                    End If
                    ' Only the final failure is stored and reported. quiet hides the dialog, but
                    ' LastMySQLError is still set.
                    If retries >= 3 Then
                        SetLastMySQLError(ex.Message)
                        If Not quiet Then
                            DisplayException(ex, "while getting data table" & status, sql, "MySQLGetDataTable_")
                        End If
                        MySQLGetDataTable_ = Nothing
                        Exit Function
                    End If
                    ' Trace: the first failure retries at once, the second waits one second, and
                    ' the third is reported, so there are at most three attempts and one sleep.
                    If retries > 1 Then
                        Threading.Thread.Sleep(1000)
                    End If
                End Try

            Else
                ' A failed connection is not retried here, and the loop ends with Nothing.
                retries = 3
            End If
        End While
        Return Nothing
    End Function

    Public Sub CheckElapsed(ByRef start As Single, Status As String, sql As String)
        ' Measures the time since start and then resets start, so successive calls time
        ' consecutive stages.
        Dim elapsed As Single = CSng(DateAndTime.Timer - start)
        start = CSng(DateAndTime.Timer)
    End Sub

    Public Function MySQLCheckQuery(sql As String, Optional quiet As Boolean = False) As Boolean
        ' True only when rows come back; the table is disposed straight away, so only the
        ' existence of rows is reported.
        Try
            Dim DT As DataTable = MySQLGetDataTable(sql, quiet)
            MySQLCheckQuery = DTHasResults(DT)
            CleanupDT(DT)
        Catch ex As Exception
            MySQLCheckQuery = False
        End Try
    End Function

    ''' <summary>
    ''' As MySQLQuickQuery and MySQLExecute, with the values passed as parameters: @p0, @p1, ... in
    ''' the SQL stand for Values(0), Values(1), ...
    ''' </summary>
    Public Function MySQLParamQuery(sql As String, ByRef DT As DataTable, ParamArray Values() As Object) As Boolean
        ' quiet is passed as False, so failures always show a dialog.
        Return MySQLQuickQuery(sql, DT, False, NumberedParams(Values))
    End Function

    Public Function MySQLParamExecute(sql As String, ParamArray Values() As Object) As Integer
        Return MySQLExecute(sql, False, "", False, NumberedParams(Values))
    End Function

    Private Function NumberedParams(Values() As Object) As Dictionary(Of String, Object)
        Dim P As New Dictionary(Of String, Object)
        ' Names follow array positions: ("x", 5) gives @p0="x" and @p1=5. With no values, UBound
        ' is -1 and the dictionary stays empty.
        For i As Integer = 0 To UBound(Values)
            P.Add("@p" & i, Values(i))
        Next
        Return P
    End Function

    'Doesn't actually close the connection, since it may run pooled.
    Public Sub MySQLDisconnect()
        ' TypeOf is False for Nothing, so with no connection nothing is closed. MyConnection is
        ' cleared either way, so the next MySQLConnect_ builds a new object.
        If TypeOf (MyConnection) Is MySql.Data.MySqlClient.MySqlConnection Then
            Try
                MyConnection.Close()
                MyConnection.Dispose()
            Catch ex As Exception
                DisplayException(ex, "while disconnecting", "", "MySQLDisconnect")
            End Try
        End If
        MyConnection = Nothing
    End Sub

    Public Sub MySQLSetCredentials(New_DBTitle As String, New_DBName As String, New_DBPass As String)
        MySQL_DBTitle = New_DBTitle
        MySQL_DBName = New_DBName
        MySQL_DBPass = New_DBPass
        ' The user name is derived from the database name and is never stored; see GetDBUser.
        MySQL_DBUser = GetDBUser(MySQL_DBName)
        ' AllowUserVariables lets batches use @CHECK and @AFFECTED next to bound parameters, and
        ' Convert Zero Datetime returns zero dates as DateTime.MinValue instead of throwing.
        MySQL_ConStr = "Server=" & MySQL_DBHost & "; Port=3306; Database=" & MySQL_DBName & "; Uid=" & MySQL_DBUser & "; Pwd=" & MySQL_DBPass & "; ConnectionTimeout=30; AllowUserVariables=True; Keepalive=30; Convert Zero Datetime=True"
    End Sub

    Public Sub MySQLSaveCredentials()
        ' The user and connection string are not saved, because MySQLLoadCredentials rebuilds them
        ' from these three values.
        SetIniVal("Credentials", "DBTitle", MySQL_DBTitle)
        SetIniVal("Credentials", "DBName", MySQL_DBName)
        SetIniVal("Credentials", "DBPass", MySQL_DBPass)
    End Sub

    Public Function MySQLLoadCredentials() As Boolean
        ' Clearing first means a failed load leaves no earlier credentials in memory, so
        ' MySQLConnect_ will refuse to connect.
        MySQL_DBTitle = ""
        MySQL_DBName = ""
        MySQL_DBPass = ""
        MySQL_DBUser = ""
        MySQL_ConStr = ""
        Dim New_DBTitle As String = GetIniVal("Credentials", "DBTitle"),
            New_DBName As String = GetIniVal("Credentials", "DBName"),
            New_DBPass As String = GetIniVal("Credentials", "DBPass")

        ' All three values are required. If any is blank, nothing is set and False is returned
        ' with the credentials left empty.
        If New_DBTitle <> "" And New_DBName <> "" And New_DBPass <> "" Then
            MySQLSetCredentials(New_DBTitle, New_DBName, New_DBPass)
            Return True
        End If
        Return False
    End Function
    Public Sub MySQLForgetCredentials()
        'Overwrite all credentials and clear the in-memory version
        MySQL_DBTitle = ""
        MySQL_DBName = ""
        MySQL_DBPass = ""
        MySQL_DBUser = ""
        MySQL_ConStr = ""
        ' With empty values saved, later MySQLLoadCredentials calls return False until new
        ' credentials are saved.
        SetIniVal("Credentials", "DBTitle", "")
        SetIniVal("Credentials", "DBName", "")
        SetIniVal("Credentials", "DBPass", "")
    End Sub
    Public Function MySQLConnect(Optional Noisy As Boolean = False) As Boolean
        WaitOn()
        MySQLConnect = MySQLConnect_(Noisy)
        WaitOff()
    End Function
    Private Function MySQLConnect_(Optional Noisy As Boolean = False) As Boolean
        ' First check if the remote firewall gateway is open - only does this once per program run
        CheckRemoteFirewall()

        ' An existing connection in any usable state is reused; only a missing, closed or broken
        ' one leads to a new connection.
        If MySQLIsConnected() Then
            Return True
        ElseIf MySQL_ConStr = "" Then
            'Shouldn't happen - already checked this before calling connect.
            MsgBox("No connection credentials.")
            MySQLDisconnect()
            Return False
        Else
            Dim st As StatusForm = Nothing
            Try
                'We want to see the status if it takes a while to connect.
                If Noisy Then
                    ' st stays Nothing unless Noisy is set, and is passed to NoStatus as it is on
                    ' both paths.
                    st = CreateStatus("Connecting to " & MySQL_DBTitle & "...")
                End If

                ' Each attempt makes a new connection object. On failure MySQLDisconnect clears
                ' it, so MySQLIsConnected stays False.
                MyConnection = New MySql.Data.MySqlClient.MySqlConnection
                MyConnection.ConnectionString = MySQL_ConStr
                MyConnection.Open()
                NoStatus(st)
                Return True
            Catch ex As Exception
                NoStatus(st)
                ' The error is shown whatever the caller's quiet flag was, since that flag is not
                ' passed down here.
                DisplayException(ex, "while connecting", "Unable to connect to " & MySQL_DBTitle & ".", "MySQLConnect_")
                MySQLDisconnect()
                Return False
            End Try
        End If
    End Function

    Public Function CheckRemoteFirewall() As Boolean
        WaitOn()
        CheckRemoteFirewall = CheckRemoteFirewall_()
        WaitOff()
    End Function

    Private Function CheckRemoteFirewall_() As Boolean
        ' Static keeps Checked for the life of the process: after one success, later calls return
        ' True without network traffic, while a failure leaves it False so the next connect
        ' repeats both phases.
        Static Checked As Boolean = False
        If Checked Then
            Return True
        End If

        'This is all the stuff we need to do to open the remote firewall. Doing it this way
        'makes it harder for hackers.
        Dim Password1 As String = "<gateway-password-1>"
        Dim Password2 As String = "<gateway-password-2>"

        'Phase1: Get a challenge token from the server.
        Dim PostURL As String = "https://www.cloudhost.example/server/remoteip.php"

        Dim hash As New Dictionary(Of String, String)
        hash.Add("Code", "<gateway-open-code>")

        Dim Reply As String = MyPostURL(PostURL, hash)

        Dim Token As String = ""
        ' The phase 1 reply must start with "ok:", and the rest is the challenge; "ok:abc" gives
        ' the token "abc".
        If Left(Reply, 3) = "ok:" Then
            Token = Reply.Substring(3)
        Else
            MsgBox("A problem occurred while checking the remote gateway (phase 1): " & Reply)
            Return False
        End If

        'Phase2: return a hash of (Password1 + token + Password 2) and we will be allowed onto the remote database again.
        PostURL = "https://www.cloudhost.example/server/gateway.php"
        ' The dictionary is reused, so it is cleared so that the second post carries only the new
        ' Code field.
        hash.Clear()

        ' The token sits between the two fixed strings, so the hashed code changes with each
        ' challenge.
        Dim ToHash As String = Password1 & Token & Password2

        Dim ID As String = GetHash(ToHash)
        hash.Add("Code", ID)

        Reply = MyPostURL(PostURL, hash)
        ' Only an exact "ok" reply sets Checked; any other reply is shown and the handshake runs
        ' again on the next call.
        If Reply = "ok" Then
            Checked = True
            Return True
        Else
            MsgBox("A problem occurred while checking the remote gateway (phase 2): " & Reply)
            Return False
        End If
    End Function

    Public Function GetDBUser(DBName As String) As String
        'Relies on everything being called adb_something, otherwise username is blank
        If Left(DBName, 4) <> "adb_" Then
            ' A name without the "adb_" prefix gives an empty user name.
            Return ""
        Else
            ' The user is the text after the prefix, cut to 16 characters:
            ' "adb_inventory_warehouse" gives "inventory_wareho".
            Dim ShortName As String = DBName.Substring(4)
            If ShortName.Length > 16 Then
                ShortName = ShortName.Substring(0, 16)
            End If
            Return ShortName
        End If
    End Function

    Public Function MySQLIsConnected() As Boolean
        If TypeOf (MyConnection) Is MySql.Data.MySqlClient.MySqlConnection Then
            Try
                ' State 0 is ConnectionState.Closed, so any other state except Broken counts as
                ' connected, including Connecting.
                If MyConnection.State <> 0 And MyConnection.State <> ConnectionState.Broken Then
                    Return True
                End If
            Catch ex As Exception
                Return False
            End Try
        End If
        Return False
    End Function

    Public Sub CleanupDT(ByRef DT As DataTable)
        Try
            ' The null-conditional skips a Nothing table, and the ByRef argument clears the
            ' caller's variable.
            DT?.Dispose()
        Catch ex As Exception
        End Try
        DT = Nothing
    End Sub

    ''' <summary>
    ''' AllowEmptySet switches the test from rows to columns, so a LIMIT 0 schema query counts as
    ''' success. Nothing and any exception give False.
    ''' </summary>
    Public Function DTHasResults(DT As DataTable, Optional AllowEmptySet As Boolean = False) As Boolean
        Try
            If DT IsNot Nothing Then
                If AllowEmptySet Then
                    If DT.Columns.Count > 0 Then
                        Return True
                    End If
                Else
                    If DT.Rows.Count > 0 Then
                        Return True
                    End If
                End If
            End If
        Catch ex As Exception
        End Try
        Return False
    End Function

    Public Function DTRecordCount(DT As DataTable) As Integer
        Try
            ' DTHasResults already handles Nothing, so a missing or empty table gives 0.
            If DTHasResults(DT) Then
                Return DT.Rows.Count
            End If
        Catch ex As Exception
        End Try
        Return 0
    End Function

    Public Function CreateMySQLQueryString(FromThis As Object) As String
        Dim Temp As String
        ' Nothing and DBNull both become the quoted empty string "".
        If FromThis Is Nothing OrElse IsDBNull(FromThis) Then
            Temp = ""
        Else
            Temp = FromThis.ToString
            ' Backslashes are doubled before quotes are escaped, so the backslashes added for
            ' quotes are not doubled again: a"b\c becomes a"b\\c, then a\"b\\c, then "a\"b\\c".
            Temp = Replace(Temp, "\", "\\")
            Temp = Replace(Temp, """", "\""")
        End If
        Temp = """" & Temp & """"
        Return Temp
    End Function

    Public Function MySQLExecute(sql As String, Optional quiet As Boolean = False, Optional batchname As String = "", Optional affected As Boolean = False, Optional Params As Dictionary(Of String, Object) = Nothing) As Integer
        WaitOn()
        MySQLExecute = MySQLExecute_(sql, quiet, batchname, affected, Params)
        WaitOff()
    End Function

    Private Function MySQLExecute_(sql As String, Optional quiet As Boolean = False, Optional batchname As String = "", Optional affected As Boolean = False, Optional Params As Dictionary(Of String, Object) = Nothing) As Integer

        ' Return value is the number of rows affected, or -1 on failure.

        Dim rowcount As Integer = -1
        ' sqlplus holds the statement together with any batch variable statements, and it is what
        ' an error dialog shows.
        Dim sqlplus As String = sql

        If batchname <> "" Then
            If affected Then
                ' With affected set, @AFFECTED is zeroed at the front; the total comes from
                ' statements added through AddToBatchSQL with affected True.
                AddToBatchSQL("SET @AFFECTED = 0", sqlplus, True)
            Else
                ' Otherwise @CHECK is 0 at the start and set to 1 only after the last statement:
                ' "A" becomes "SET @CHECK = 0;" + vbCrLf + "A;" + vbCrLf + "SET @CHECK = 1".
                AddToBatchSQL("SET @CHECK = 0", sqlplus, True)
                AddToBatchSQL("SET @CHECK = 1", sqlplus)
            End If
        End If

        Dim status As String = ""
        Dim retries As Integer = 0
        While retries < 3
            SetLastMySQLError("")
            status = " [connecting]"
            If MySQLConnect(True) Then
                Try
                    status = " [command]"
                    Dim mc As New MySql.Data.MySqlClient.MySqlCommand(sqlplus, MyConnection)
                    For Each P In If(Params, New Dictionary(Of String, Object)) : mc.Parameters.AddWithValue(P.Key, P.Value) : Next

                    ' The command joins the transaction only when both the ID and the transaction
                    ' object exist; otherwise it runs without one.
                    If CurrentTID <> "" And TypeOf (MyTransaction) Is MySql.Data.MySqlClient.MySqlTransaction Then
                        status = " [transaction]"
                        mc.Transaction = MyTransaction
                    End If

                    status = " [executing]"
                    ' This count is returned as is for a plain statement, and is replaced by the
                    ' variable read below for a batch.
                    rowcount = mc.ExecuteNonQuery

                    If batchname <> "" Then
                        status = " [batch]"
                        If affected Then
                            ' The variable is read with a separate SELECT on the same shared
                            ' connection, where the session value set by the batch is still
                            ' visible.
                            rowcount = MySQLGetVar("@AFFECTED", quiet)
                        Else
                            rowcount = MySQLGetCheck(batchname, quiet)
                        End If
                    End If

                    Return rowcount

                Catch ex As Exception
                    retries += 1
                    ' A batch is never retried, so a batch that failed midway is not run again.
                    If batchname <> "" Then
                        retries = 3
                    End If
                    If TypeOf (ex) Is MySql.Data.MySqlClient.MySqlException Then
                        Dim errnum As Integer = DirectCast(ex, MySql.Data.MySqlClient.MySqlException).Number
                        Select Case errnum
                            Case 1051, 1054, 1064
                                retries = 3
                        End Select
                    End If
                    If retries >= 3 Then
                        SetLastMySQLError(ex.Message)
                        If Not quiet Then
                            DisplayException(ex, "while executing statement" & status, sqlplus, "MySQLExecute_")
                        End If
                        ' -1 means failure, and LastMySQLError then holds the message.
                        Return -1
                    End If
                    If retries > 1 Then
                        Threading.Thread.Sleep(1000)
                    End If
                End Try
            Else
                retries = 3
            End If
        End While
        ' Reached only when connecting failed, so rowcount is still -1.
        Return rowcount
    End Function

    Public Sub AddToBatchSQL(this As String, ByRef that As String, Optional ToFront As Boolean = False, Optional affected As Boolean = False)
        ' An empty this leaves that unchanged, although the affected suffix is still appended.
        If this <> "" Then
            If that <> "" Then
                If ToFront Then
                    ' The separator goes only between two non-empty parts, so adding to an empty
                    ' string gives just this.
                    that = ";" & vbCrLf & that
                Else
                    that = that & ";" & vbCrLf
                End If
            End If
            If ToFront Then
                that = this & that
            Else
                that = that & this
            End If
        End If
        If affected Then
            ' The recursive call always appends at the end, even with ToFront. Adding "UPDATE t
            ' SET x=1" gives that statement, then ";" + vbCrLf, then the @AFFECTED increment that
            ' reads its ROW_COUNT.
            AddToBatchSQL("SET @AFFECTED = @AFFECTED + (SELECT ROW_COUNT())", that)
        End If
    End Sub

    Private Function MySQLGetCheck(batchname As String, Optional quiet As Boolean = False) As Integer
        MySQLGetCheck = MySQLGetVar("@CHECK", quiet)
        ' 1 means the final SET ran, and -1 means the read failed. Any other value, such as 0, is
        ' reported and turned into -1.
        If Not {1, -1}.Contains(MySQLGetCheck) Then
            If Not quiet Then
                MyMsgBox("Batch check failed for " & batchname, "Automation", False, "")
            End If
            MySQLGetCheck = -1
        End If
    End Function

    Public Function MySQLGetVar(varname As String, Optional quiet As Boolean = False) As Integer
        Try
            ' varname is pasted into the SQL text, so any expression works, for example
            ' LAST_INSERT_ID() in MySQLGetLastID.
            Dim dt As DataTable = MySQLGetDataTable("SELECT " & varname, quiet)
            If DTHasResults(dt) Then
                MySQLGetVar = GetInteger(dt.Rows(0).Item(0))
            Else
                MySQLGetVar = -1
            End If
            CleanupDT(dt)
        Catch ex As Exception
            If Not quiet Then
                DisplayException(ex, "while getting MySQL var " & varname, "", "MySQLGetVar")
            End If
            MySQLGetVar = -1
        End Try
    End Function

    Public Function MySQLGetLastID() As Integer
        ' Runs on the shared connection, so it reports the last insert made on that connection.
        MySQLGetLastID = MySQLGetVar("LAST_INSERT_ID()")
    End Function

    Public Sub CleanupMyRS(ByRef MyRS As MyRSClass)
        ' TypeOf is False for Nothing, so Cleanup is skipped for a missing object, and the
        ' caller's variable is cleared either way.
        If TypeOf MyRS Is MyRSClass Then
            MyRS.Cleanup()
        End If
        MyRS = Nothing
    End Sub

    Public Function HaveTransaction() As Boolean
        Return (CurrentTID <> "")
    End Function
    Public Function MyBeginTransaction(NewTID As String, Optional AllowNesting As Boolean = False) As Boolean

        'We only allow one pending transaction at a time, mainly to reduce the chance of DB lockout. but
        'we will allow subsequent transactions if they are nested within the first, and we don't want to
        'nest multiple transactions.

        If AllowNesting And CurrentTID <> "" And CurrentTID <> NewTID And NestedTID = "" Then
            ' A different ID becomes the nested ID only when nesting is allowed and the nested
            ' slot is free. No database transaction starts, so its statements run inside the outer
            ' one.
            NestedTID = NewTID
            Return True
        ElseIf CurrentTID <> "" Then
            ' Reusing the current ID, nesting not allowed, or a nested slot already taken all end
            ' here. With CurrentTID "A" and NestedTID "B", a request for "C" is refused.
            MyMsgBox("Cannot start new " & NewTID & " transaction while " & CurrentTID & " transaction is pending.", "Automation", False, "")
            Return False
        End If

        Dim retries As Integer = 0
        While retries < 3
            SetLastMySQLError("")
            If MySQLConnect(True) Then
                Try
                    ' CurrentTID is set only after BeginTransaction succeeds, so a failure never
                    ' leaves a half-recorded transaction.
                    MyTransaction = MyConnection.BeginTransaction
                    CurrentTID = NewTID
                    Return True
                Catch ex As Exception
                    retries += 1
                    If TypeOf (ex) Is MySql.Data.MySqlClient.MySqlException Then
                        Dim errnum As Integer = DirectCast(ex, MySql.Data.MySqlClient.MySqlException).Number
                        Select Case errnum
                            Case 1051, 1054, 1064
                                retries = 3
                        End Select
                    End If
                    If retries >= 3 Then
                        SetLastMySQLError(ex.Message)
                        ' The error is reported and both fields are reset, so HaveTransaction
                        ' returns False afterwards.
                        HandleException(ex, "while beginning transaction " & NewTID, "", "MyBeginTransaction")
                        CurrentTID = ""
                        MyTransaction = Nothing
                        Return False
                    End If
                    If retries > 1 Then
                        Threading.Thread.Sleep(1000)
                    End If
                End Try
            Else
                retries = 3
            End If
        End While
        Return False
    End Function

    Public Function MyCommit(TheTID As String) As Boolean
        ' Committing the nested ID only frees the slot. Any other ID, including an empty one,
        ' commits the outer transaction.
        If NestedTID <> "" And TheTID <> "" And NestedTID = TheTID Then
            NestedTID = ""
            Return True
        ElseIf MySQLConnect() Then
            Try
                MyTransaction.Commit()
                ' CurrentTID is cleared on every path, so even a failed commit ends tracking.
                ' MySQLExecute checks CurrentTID before using MyTransaction.
                CurrentTID = ""
                MyTransaction?.Dispose()
                Return True
            Catch ex As Exception
                HandleException(ex, "while committing transaction " & CurrentTID, "", "MyCommit")
                CurrentTID = ""
                MyTransaction?.Dispose()
                Return False
            End Try
        Else
            MyMsgBox("Unable to commit transaction " & CurrentTID & " - not connected.", "Automation", False, "")
            CurrentTID = ""
            MyTransaction?.Dispose()
            Return False
        End If
    End Function

    Public Function MyRollback(TheTID As String) As Boolean
        ' Mirrors MyCommit: rolling back the nested ID only frees the slot, and any other ID rolls
        ' back the whole outer transaction.
        If NestedTID <> "" And TheTID <> "" And NestedTID = TheTID Then
            NestedTID = ""
            Return True
        ElseIf MySQLConnect() Then
            Try
                MyTransaction.Rollback()
                CurrentTID = ""
                MyTransaction?.Dispose()
                Return True
            Catch ex As Exception
                HandleException(ex, "while rolling back transaction " & CurrentTID, "", "MyRollback")
                CurrentTID = ""
                MyTransaction?.Dispose()
                Return False
            End Try
        Else
            MyMsgBox("Unable to rollback transaction " & CurrentTID & " - not connected.", "Automation", False, "")
            CurrentTID = ""
            MyTransaction?.Dispose()
            Return False
        End If
    End Function

    Public Function MySQLGetCurrentServer() As String
        Return MySQL_DBHost
    End Function
    Public Function MySQLGetCurrentDatabaseTitle() As String
        Return MySQL_DBTitle
    End Function
    Public Function MySQLGetCurrentDatabaseName() As String
        Return MySQL_DBName
    End Function

    ''' <summary>
    ''' Turns a Boolean into 1 or 0 for use in SQL text or as a parameter value.
    ''' </summary>
    Public Function GetSQLBool(b As Boolean) As Integer
        If b Then
            Return 1
        Else
            Return 0
        End If
    End Function

End Module
