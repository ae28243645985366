''' <summary>The rows the tests make for themselves, each test with names of its own; values go in as parameters.</summary>
Friend Module TestData
    ''' <summary>
    ''' An end-of-day clock check time that has passed today: the latest quarter hour (the program's
    ''' time unit). Midnight itself turns the check off, so before 00:15 this waits for 00:15.
    ''' </summary>
    Public Function PassedClockCheckTime() As String
        While Now.TimeOfDay < TimeSpan.FromMinutes(15)
            Threading.Thread.Sleep(1000)
        End While
        Dim Q = Now.Date.AddMinutes(Math.Floor(Now.TimeOfDay.TotalMinutes / 15) * 15)
        Return Q.ToString("h:mmtt", Globalization.CultureInfo.InvariantCulture)
    End Function

    ''' <summary>Inserts a row (column, value, column, value, ...; a column named again takes its last value) and returns its new ID.</summary>
    Public Function Add(Table As String, ParamArray CV() As Object) As Integer
        Dim Pairs = Enumerable.Range(0, CV.Length \ 2).GroupBy(Function(i) CStr(CV(2 * i))).Select(Function(g) g.Last()).ToList()
        Execute("INSERT INTO " & Table & " (" & String.Join(",", Pairs.Select(Function(i) "`" & CStr(CV(2 * i)) & "`")) & ") VALUES (" & String.Join(",", Pairs.Select(Function(i, n) "@p" & n)) & ")", Pairs.Select(Function(i) CV(2 * i + 1)).ToArray())
        Return CInt(Scalar("SELECT LAST_INSERT_ID()"))
    End Function

    ''' <summary>A client of this name (ClientCompany and FullClientCompany) with these other columns and values.</summary>
    Public Function NewClient(Name As String, ParamArray More() As Object) As Integer
        Return Add("Clients", New Object() {"ClientCompany", Name, "FullClientCompany", Name}.Concat(More).ToArray())
    End Function

    ''' <summary>A vehicle of the client with this registration and these other columns and values.</summary>
    Public Function NewVehicle(ClientID As Integer, Rego As String, ParamArray More() As Object) As Integer
        Return Add("Vehicles", New Object() {"ClientID", ClientID, "Registration", Rego}.Concat(More).ToArray())
    End Function

    ''' <summary>A supplier of this name (Supplier and FullSupplier) with these other columns and values.</summary>
    Public Function NewSupplier(Name As String, ParamArray More() As Object) As Integer
        Return Add("Suppliers", New Object() {"Supplier", Name, "FullSupplier", Name}.Concat(More).ToArray())
    End Function

    ''' <summary>
    ''' A part that the job card and purchasing can sell and buy (tax code 1, income account 9, cost of
    ''' sales 12), its stock at cost. Its name is "Part " and its number, its price twice its cost,
    ''' unless given.
    ''' </summary>
    Public Function NewPart(PartNumber As String, Optional PartType As String = "Inventory", Optional Qty As Double = 0, Optional Cost As Decimal = 0,
                            Optional Price As Decimal? = Nothing, Optional Part As String = Nothing, Optional Units As String = "each") As Integer
        Return Add("Parts", "Part", If(Part, "Part " & PartNumber), "PartNumber", PartNumber, "PartType", PartType, "Quantity", Qty, "Cost", Cost, "TotalValue", Cost * CDec(Qty),
                   "Price1", If(Price, Cost * 2), "TaxCodeID", 1, "AccountID", 9, "COGSAccountID", 12, "Units", Units)
    End Function

    ''' <summary>A new account of the named type (AccountTypes).</summary>
    Public Function NewAccount(Name As String, AccType As String) As Integer
        Return Add("Accounts", "Account", Name, "FullAccount", Name, "AccountTypeID", CInt(Scalar("SELECT AccountTypeID FROM AccountTypes WHERE AccountType = @p0", AccType)))
    End Function

    Public Function AccountBalance(AccountID As Integer) As Decimal
        Return CDec(Scalar("SELECT CurrentBalance FROM Accounts WHERE AccountID = @p0", AccountID))
    End Function

    ''' <summary>Sets these site settings (columns of Control: column, value, ...), as site settings save them, and has the program read them again.</summary>
    Public Sub SetSiteSettings(ParamArray CV() As Object)
        Execute("UPDATE Control SET " & String.Join(", ", Enumerable.Range(0, CV.Length \ 2).Select(Function(i) CStr(CV(2 * i)) & " = @p" & i)), Enumerable.Range(0, CV.Length \ 2).Select(Function(i) CV(2 * i + 1)).ToArray())
        Ui(Sub() GetControlVariables())
    End Sub

    ''' <summary>Sets these INI settings (section, key, value, ...) and has the program read its settings again.</summary>
    Public Sub SetIniSettings(ParamArray SKV() As String)
        Ui(Sub()
               For i = 0 To SKV.Length \ 3 - 1
                   SetIniVal(SKV(3 * i), SKV(3 * i + 1), SKV(3 * i + 2))
               Next
               GetControlVariables()
           End Sub)
    End Sub

    ''' <summary>Puts this address in the address service stand-in's book, once.</summary>
    Public Sub KnownAddress(Line As String)
        StubLine(IO.Path.Combine(StubFolder("addressify"), "addresses.txt"), Line)
    End Sub

    ''' <summary>Adds a line to a stand-in server's data file, once.</summary>
    Public Sub StubLine(FileName As String, Line As String)
        If Not IO.File.Exists(FileName) OrElse Not IO.File.ReadAllLines(FileName).Contains(Line) Then IO.File.AppendAllText(FileName, vbLf & Line & vbLf)
    End Sub
End Module
