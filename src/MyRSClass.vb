''' <summary>
''' Wraps one table's query result and turns pending field values into a single INSERT or UPDATE
''' statement. DoQuery loads DT from SQL or from a bare table name, and Edit or AddNew then clears
''' pending values and sets the mode. Values set through Item or SetField wait in a dictionary until
''' Update formats each one by the matching DT column's type. Update then runs the statement or adds
''' it to a batch, and after a direct insert it stores the new ID. DT must be loaded before Edit or
''' Update, because both read it.
''' </summary>
Public Class MyRSClass

    Private Querying, AllowStatusUpdate As Boolean
    Private OpCancelled As Boolean
    'manage sql query action and result DataTable
    Public DT As DataTable
    ''' <summary>
    ''' Pending values keyed by lower-cased field name; Update writes only these fields, not the
    ''' whole row.
    ''' </summary>
    Private Fields As New Dictionary(Of String, Object)
    Public SourceSQL As String
    Public Tablename As String
    Public IDField As String
    Public ID As Integer

    ''' <summary>
    ''' Stays 0 until Edit or AddNew is called; Update treats 0 the same as AddNew and inserts.
    ''' </summary>
    Private mode As Integer
    Private Const ModeEdit As Integer = 1
    Private Const ModeAddNew As Integer = 2

    Public Function FieldExists(Fieldname As String)
        Return DT.Columns.Contains(Fieldname)
    End Function

    Default Public Property Item(fld As String)
        Get
            Dim result As Object = Nothing
            ' Keys are lower-cased on both read and write, so field names ignore case; an unset
            ' field reads the loaded row's value, or Nothing when no row was loaded.
            If Fields.TryGetValue(LCase(fld), result) Then
                Return result
            ElseIf DT IsNot Nothing AndAlso DT.Rows.Count > 0 Then
                ' Only the first row is read, so a result with several rows acts as a single
                ' record here.
                Return DT.Rows(0)(fld)
            Else
                Return Nothing
            End If
        End Get

        Set(ByVal Value)
            Fields(LCase(fld)) = Value
        End Set

    End Property

    Public Sub SetField(fld As String, Value As Object)
        Item(fld) = Value
    End Sub

    Public Function Edit() As Boolean
        If Tablename = "" Then
            MyMsgBox("No tablename specified for Edit.", "Automation", False, "")
            Return False
        End If

        If IDField = "" Then
            MyMsgBox("No ID field specified for Edit.", "Automation", False, "")
            Return False
        End If

        ' TypeOf is False for Nothing, so this also rejects a DT that was never loaded.
        If Not TypeOf DT Is DataTable Then
            MyMsgBox("No DataTable available for Edit. Typename(DT) = " & TypeName(DT), "Automation", False, "")
            Return False
        End If

        mode = ModeEdit
        CleanupDictionary()

        Try
            ' An empty result makes Rows(0) throw; that is caught here and Edit returns False.
            ID = DT.Rows(0).Item(IDField)
        Catch ex As Exception
            MyMsgBox("Unable to obtain record ID from edit", "Automation", False, "")
            Return False
        End Try
        Return True
    End Function

    Public Function AddNew() As Boolean
        If Tablename = "" Then
            MsgBox("No tablename specified for Edit.")
            Return False
        End If

        If IDField = "" Then
            MyMsgBox("No ID field specified for AddNew.", "Automation", False, "")
            Return False

        End If

        mode = ModeAddNew
        CleanupDictionary()
        ' ID stays 0 until a direct Update reads the new row's ID.
        ID = 0

        Return True
    End Function

    Public Function DoQuery(TheSQL As String, Optional TheTablename As String = "", Optional TheIDField As String = "", _
                            Optional quiet As Boolean = False, Optional monitor As Boolean = True, _
                            Optional UseTransactionTemplate As Boolean = False) As Boolean
        SourceSQL = TheSQL
        Tablename = TheTablename
        IDField = TheIDField

        Dim AllowEmptySet As Boolean = False

        If SourceSQL = "" Then
            If Not quiet Then
                MyMsgBox("Unable to query - no source sql.", "Automation", False, "")
            End If
            DoQuery = False
            Exit Function
        End If

        ' SQL with no space is taken as a bare table name, and only column layout is fetched. For
        ' "Orders" with no table or ID field given, IDField becomes "OrderID" and the query is
        ' "SELECT * FROM Orders LIMIT 0". That returns columns but no rows, so an empty set is
        ' allowed. If only one of the two names is passed, nothing is derived.
        If InStr(SourceSQL, " ") = 0 Then
            If Tablename = "" And IDField = "" Then
                Tablename = SourceSQL
                ' Drops the last character before adding "ID".
                IDField = Left(Tablename, Len(Tablename) - 1) & "ID"
            End If
            SourceSQL = "SELECT * FROM " & Tablename & " LIMIT 0"
            AllowEmptySet = True
        End If

        DoQuery = DoQuery_(quiet, monitor, AllowEmptySet)

    End Function

    Private Function DoQuery_(Optional quiet As Boolean = False, Optional monitor As Boolean = True, Optional AllowEmptySet As Boolean = False) As Boolean
        ' The previous table is cleaned up before the new result replaces it. A result that
        ' DTHasResults rejects is cleaned up too, and False is returned.
        CleanupDT(DT)
        DT = MySQLGetDataTable(SourceSQL, False)
        If DTHasResults(DT, AllowEmptySet) Then
            Return True
        Else
            CleanupDT(DT)
            Return False
        End If
    End Function

    Private Sub CleanupDictionary()
        Fields.Clear()
    End Sub

    Public Sub Cleanup()
        CleanupDT(DT)
        CleanupDictionary()
    End Sub

    ''' <summary>
    ''' ApplySQL left at "n/a" runs the statement at once. Any other value gets the statement added
    ''' through AddToBatchSQL and returns True without running it or reading a new ID.
    ''' </summary>
    Public Function Update(Optional quiet As Boolean = False, Optional ByRef ApplySQL As String = "n/a") As Boolean
        'apply edits or add
        Dim sql As String = ""
        Dim l As String = ""
        Dim f As String = ""
        Dim v As String = ""
        If Not TypeOf DT Is DataTable Then
            If Not quiet Then
                MyMsgBox("Can't update - no recordset. Typename(DT) = " & TypeName(DT), "Automation", False, "")
            End If
            ' Exit Function here returns the Boolean default, False.
            Exit Function
        End If

        If Fields.Count = 0 Then
            If Not quiet Then
                MyMsgBox("Can't update - no fields data.", "Automation", False, "")
            End If
            Exit Function
        End If


        ' Mode 0 means neither Edit nor AddNew was called, and it still produces an INSERT.
        If mode = 0 Or mode = ModeAddNew Then
            'insert command
            Dim k As String
            For Each k In Fields.Keys
                Dim msg = "Insert: " & k
                If l <> "" Then l = l & ","
                l = l & "`" & k & "`"
                Dim value = Fields(k)
                msg = "Insert: " & k & " = " & value
                'find target field type
                Dim ft As String = DT.Columns(k).ColumnName
                ' The DT column's data type, not the value's own type, decides how each value is
                ' written.
                Dim datatypename As String = DT.Columns(k).DataType.Name

                Select Case datatypename
                    Case "String"
                        value = CreateMySQLQueryString(value)
                    Case "DateTime"
                        If IsDate(value) Then
                            ' Date.MinValue and values that are not dates are written as Null;
                            ' other dates become a quoted yyyy-MM-dd HH:mm:ss literal.
                            If value = Date.MinValue Then
                                value = "Null"
                            Else
                                value = CDate(value).ToString("\'yyyy-MM-dd HH:mm:ss\'")
                            End If
                        Else
                            value = "Null"
                        End If
                    Case Else
                        ' Non-numeric values become 0, so "abc" is written as 0. The text @MainID
                        ' and @SubID is kept as written.
                        If Not (Convert.ToString(value) = "@MainID" Or Convert.ToString(value) = "@SubID") AndAlso Not IsNumeric(value) Then
                            value = 0
                        ElseIf TypeOf value Is Decimal OrElse TypeOf value Is Double OrElse TypeOf value Is Single Then
                            ' Written with a point, whatever the machine's culture.
                            value = Convert.ToString(value, Globalization.CultureInfo.InvariantCulture)
                        End If
                End Select
                If v <> "" Then v = v & ","
                v = v & value
            Next
            ' With pending name and qty this gives "INSERT INTO T(`name`,`qty`) VALUES (...)", in
            ' the dictionary's key order.
            sql = "INSERT INTO " & Tablename & "(" _
                    & l _
                    & ") " & "VALUES (" _
                    & v _
                    & ")"
        Else
            'update existing record
            sql = "UPDATE " & Tablename & " SET "
            Dim k As String
            For Each k In Fields.Keys
                Dim msg = "Update: " & k
                Dim value = Fields(k)
                msg = "Update: " & k & " = " & value
                'find target field type
                Dim ft As String = DT.Columns(k).ColumnName
                Dim datatypename As String = DT.Columns(k).DataType.Name

                ' Formats values by the same rules as the insert branch.
                Select Case datatypename
                    Case "String"
                        value = CreateMySQLQueryString(value)
                    Case "DateTime"
                        If IsDate(value) Then
                            If value = Date.MinValue Then
                                value = "Null"
                            Else
                                value = CDate(value).ToString("\'yyyy-MM-dd HH:mm:ss\'")
                            End If
                        Else
                            value = "Null"
                        End If
                    Case Else
                        If Not (Convert.ToString(value) = "@MainID" Or Convert.ToString(value) = "@SubID") AndAlso Not IsNumeric(value) Then
                            value = 0
                        ElseIf TypeOf value Is Decimal OrElse TypeOf value Is Double OrElse TypeOf value Is Single Then
                            ' Written with a point, whatever the machine's culture.
                            value = Convert.ToString(value, Globalization.CultureInfo.InvariantCulture)
                        End If
                End Select
                If f <> "" Then f = f & ","
                f = f & "`" & k & "` = " & value
            Next
            sql = sql & f
            ' Targets the row whose ID Edit read from DT, using IDField as the key column.
            sql = sql & " WHERE " & IDField & " = " & ID
        End If


        If ApplySQL <> "n/a" Then
            AddToBatchSQL(sql, ApplySQL, False, False)
            Return True
        End If

        ' A return of -1 from MySQLExecute counts as failure.
        If MySQLExecute(sql, quiet, "", False) = -1 Then
            Return False
        End If

        'get last ID
        If mode = 0 Or mode = ModeAddNew Then
            ' Reads the new row's ID after a direct insert, so later calls can refer to it.
            ID = MySQLGetLastID()
        End If

        Return True
    End Function
End Class
