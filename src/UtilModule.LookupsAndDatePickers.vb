' Gives forms short lookups that turn a numeric ID into a display string or value from the
' database. It also wires a date-range combo, a shared pop-up calendar and a shared time picker
' onto a form. Most lookups follow one pattern: an ID rejected by ValidID yields an empty or zero
' result, and MySQLQuickQuery fills a DataTable whose first row is read. Most string lookups
' return "???" when the query call returns False, and CleanupDT releases the table. The pickers
' are found by control name through FindFormControl, and each picker's Tag holds the name of the
' text box it edits, so handlers can find their target from the sender alone.
Imports System.Web

Partial Module UtilModule

#Region "Account Details"
    ''' <summary>
    ''' Returns the short Account name when abbrev is True, otherwise FullAccount. An invalid ID
    ''' gives "" and a False query result gives "???", so callers can tell "no ID" apart from
    ''' "lookup failed".
    ''' </summary>
    Public Function GetAccount(ByVal aid As Integer, Optional ByVal abbrev As Boolean = False) As String
        Dim Rst As DataTable = Nothing

        If Not ValidID(aid) Then
            GetAccount = ""
            Exit Function
        End If

        ' Only the first returned row is read; AccountID is expected to pick out a single account.
        If MySQLQuickQuery("Select Account,FullAccount from Accounts WHERE AccountID = " & aid.ToString, Rst, False) Then
            If abbrev Then
                GetAccount = Rst.Rows(0).Item("Account")
            Else
                GetAccount = Rst.Rows(0).Item("FullAccount")
            End If
        Else
            GetAccount = "???"
        End If

        CleanupDT(Rst)
    End Function

    ''' <summary>
    ''' Resolves the account's type name through the AccountTypeID join. Returns "" for an invalid
    ''' ID and "???" when the query returns False.
    ''' </summary>
    Function GetAccountType(ByVal aid As Integer) As String
        Dim Rst As DataTable = Nothing

        If Not ValidID(aid) Then Return ""
        If MySQLQuickQuery("Select AccountType from Accounts INNER JOIN AccountTypes ON Accounts.AccountTypeID = AccountTypes.AccountTypeID WHERE AccountID = " & aid.ToString, Rst, False) Then
            GetAccountType = Rst.Rows(0).Item("AccountType")
        Else
            GetAccountType = "???"
        End If

        CleanupDT(Rst)
    End Function

    ''' <summary>
    ''' An invalid ID and a False query both give "", unlike most lookups here, which use "???" for
    ''' a failed query.
    ''' </summary>
    Public Function GetAccountRef(ByVal aid As Integer) As String
        Dim Rst As DataTable = Nothing
        GetAccountRef = ""

        If Not ValidID(aid) Then Return ""

        If MySQLQuickQuery("Select CRef from Accounts WHERE AccountID = " & aid.ToString, Rst, False) Then
            ' The stored CRef plus one is returned as text, e.g. a CRef of 41 yields "42".
            GetAccountRef = Rst.Rows(0).Item("CRef") + 1
        End If

        CleanupDT(Rst)
    End Function

    ''' <summary>
    ''' Returns the balance signed by the account type's DBCR side. A "DB" type negates the stored
    ''' CurrentBalance, so 150.00 stored on a DB account comes back as -150.00, while any other DBCR
    ''' value keeps the sign. An invalid ID or a False query gives 0.
    ''' </summary>
    Public Function GetAccountBalance(ByVal aid As Integer) As Decimal
        Dim Rst As DataTable = Nothing

        If Not ValidID(aid) Then
            GetAccountBalance = 0
            Exit Function
        End If

        If Not MySQLQuickQuery("Select CurrentBalance,DBCR from Accounts INNER JOIN AccountTypes ON Accounts.AccountTypeID = AccountTypes.AccountTypeID WHERE AccountID = " & aid, Rst, False) Then
            GetAccountBalance = 0
            Exit Function
        End If

        GetAccountBalance = CDec(Rst.Rows(0).Item("CurrentBalance"))
        If Rst.Rows(0).Item("DBCR") = "DB" Then GetAccountBalance = -GetAccountBalance

        CleanupDT(Rst)
    End Function

    ''' <summary>
    ''' Fetches name, type, signed balance and DBCR side in one query instead of three lookups. All
    ''' ByRef outputs are reset to "" or 0 first, so an invalid ID or a False query leaves them
    ''' empty rather than holding the caller's old values.
    ''' </summary>
    Public Sub GetAccountDetails(ByVal aid As Integer, ByRef Account As String, ByRef AccountType As String, ByRef AccountBalance As Decimal, ByRef AccountDBCR As String)
        Dim Rst As DataTable = Nothing

        Account = ""
        AccountType = ""
        AccountBalance = 0
        AccountDBCR = ""

        If Not ValidID(aid) Then Exit Sub

        If Not MySQLQuickQuery("Select FullAccount,AccountType,CurrentBalance,DBCR from Accounts INNER JOIN AccountTypes ON Accounts.AccountTypeID = AccountTypes.AccountTypeID WHERE AccountID = " & aid.ToString, Rst, False) Then
            Exit Sub
        End If

        Account = Rst.Rows(0).Item("FullAccount")
        AccountType = Rst.Rows(0).Item("AccountType")
        AccountBalance = CDec(Rst.Rows(0).Item("CurrentBalance"))
        ' Same sign rule as GetAccountBalance; the raw DBCR text is still returned, so the caller
        ' can tell whether the balance was negated.
        If Rst.Rows(0).Item("DBCR") = "DB" Then AccountBalance = -AccountBalance
        AccountDBCR = Rst.Rows(0).Item("DBCR")

        CleanupDT(Rst)
    End Sub

    ''' <summary>
    ''' Picks Category or FullCategory by abbrev, the same way GetAccount picks its name.
    ''' </summary>
    Public Function GetCategory(ByVal cid As Integer, Optional abbrev As Boolean = False) As String
        Dim Rst As DataTable = Nothing
        If Not ValidID(cid) Then Return ""

        If MySQLQuickQuery("Select Category,FullCategory FROM Categories WHERE CategoryID = " & cid.ToString, Rst, False) Then
            If abbrev Then
                GetCategory = Rst.Rows(0).Item("Category")
            Else
                GetCategory = Rst.Rows(0).Item("FullCategory")
            End If
        Else
            GetCategory = "???"
        End If

        CleanupDT(Rst)
    End Function

    Public Function GetLocation(ByVal lid As Integer) As String
        Dim Rst As DataTable = Nothing
        If Not ValidID(lid) Then Return ""

        If MySQLQuickQuery("Select Location FROM Locations WHERE LocationID = " & lid.ToString, Rst, False) Then
            GetLocation = Rst.Rows(0).Item("Location")
        Else
            GetLocation = "???"
        End If

        CleanupDT(Rst)
    End Function

    Public Function GetFund(ByVal fid As Integer) As String
        Dim Rst As DataTable = Nothing
        If Not ValidID(fid) Then Return ""

        If MySQLQuickQuery("Select Fund FROM Funds WHERE FundID = " & fid.ToString, Rst, False) Then
            GetFund = Rst.Rows(0).Item("Fund")
        Else
            GetFund = "???"
        End If

        CleanupDT(Rst)
    End Function

    Public Function GetCentre(ByVal cid As Integer) As String
        Dim Rst As DataTable = Nothing
        If Not ValidID(cid) Then Return ""

        If MySQLQuickQuery("Select Centre FROM Centres WHERE CentreID = " & cid.ToString, Rst, False) Then
            GetCentre = Rst.Rows(0).Item("Centre")
        Else
            GetCentre = "???"
        End If

        CleanupDT(Rst)
    End Function

    ''' <summary>
    ''' IDs -3, -2 and -1 are group placeholders answered without a query. 0 means no user, unless
    ''' AnyUser is True, in which case it reads "Anyone". Other IDs go through ValidID and the Users
    ''' table.
    ''' </summary>
    Public Function GetUser(ByVal uid As Integer, Optional ByVal AnyUser As Boolean = False) As String
        Dim Rst As DataTable = Nothing

        GetUser = ""
        Select Case uid
            Case -3
                Return "Any technician"
            Case -2
                Return "Any office staff"
            Case -1
                Return "Any manager"
            Case 0
                If AnyUser Then Return "Anyone"
                Return ""
        End Select

        If Not ValidID(uid) Then Return ""

        If MySQLQuickQuery("Select Username FROM Users WHERE UserID = " & uid.ToString, Rst, False) Then
            GetUser = Rst.Rows(0).Item("Username")
        Else
            GetUser = "???"
        End If

        CleanupDT(Rst)
    End Function

    ''' <summary>
    ''' These six wrappers fix the TextItems Class code, "A" for attachments, "W" for work done and
    ''' "F" for faults, and pair it with the Title or Description column.
    ''' </summary>
    Public Function GetAttachmentTitle(ByVal id As Integer) As String
        Return GetTextItemTitle(id, "A")
    End Function

    Public Function GetWorkDoneTitle(ByVal id As Integer) As String
        Return GetTextItemTitle(id, "W")
    End Function

    Public Function GetFaultTitle(ByVal id As Integer) As String
        Return GetTextItemTitle(id, "F")
    End Function

    Public Function GetAttachmentDescription(ByVal id As Integer) As String
        Return GetTextItemDescription(id, "A")
    End Function

    Public Function GetWorkDoneDescription(ByVal id As Integer) As String
        Return GetTextItemDescription(id, "W")
    End Function

    Public Function GetFaultDescription(ByVal id As Integer) As String
        Return GetTextItemDescription(id, "F")
    End Function

    ''' <summary>
    ''' Reads one named column from the TextItems row matching both Class and TextItemID. thing is
    ''' used both as the selected column and as the field read back, so it must be a real column
    ''' name of TextItems. No return type is declared, so the result is an Object.
    ''' </summary>
    Public Function GetTextItemThing(ByVal id As Integer, ByVal tclass As String, ByVal thing As String)
        Dim Rst As DataTable = Nothing

        If Not ValidID(id) Then Return ""

        If MySQLQuickQuery("Select " & thing & " FROM TextItems WHERE Class = '" & tclass & "' AND TextItemID = " & id.ToString, Rst, False) Then
            GetTextItemThing = Rst.Rows(0).Item(thing)
        Else
            GetTextItemThing = "???"
        End If

        CleanupDT(Rst)
    End Function

    Public Function GetTextItemTitle(ByVal id As Integer, ByVal tclass As String) As String
        Return GetTextItemThing(id, tclass, "Title")
    End Function

    Public Function GetTextItemDescription(ByVal id As Integer, ByVal tclass As String)
        Return GetTextItemThing(id, tclass, "Description")
    End Function

    Public Function GetService(ByVal id As Integer) As String
        Dim Rst As DataTable = Nothing

        If Not ValidID(id) Then Return ""

        If MySQLQuickQuery("Select Service FROM Services WHERE ServiceID = " & id.ToString, Rst, False) Then
            GetService = Rst.Rows(0).Item("Service")
        Else
            GetService = "???"
        End If

        CleanupDT(Rst)
    End Function

    ''' <summary>
    ''' Turns a database value into display text that hides zero. DBNull, non-numeric values and 0
    ''' all give "", e.g. 0 gives "" and 5 gives "5".
    ''' </summary>
    Public Function GetNonZero(ByVal n) As String
        If IsDBNull(n) Then Return ""
        If Not IsNumeric(n) Then Return ""
        If n = 0 Then Return ""
        Return n.ToString
    End Function

    ''' <summary>
    ''' Fills all five ByRef outputs from one Parts row. Available is computed in SQL as Quantity
    ''' minus Allocated, e.g. 10 in stock with 3 allocated gives 7. Unlike GetAccountDetails, the
    ''' outputs are not reset, so on an invalid ID or a False query they keep whatever the caller
    ''' passed in.
    ''' </summary>
    Public Sub GetPartDetails(ByVal pid As Integer, ByRef ptype As String, ByRef pnum As String, ByRef pdesc As String, ByRef avail As Double, ByRef apid As Integer)
        Dim Rst As DataTable = Nothing

        If Not ValidID(pid) Then Exit Sub

        If MySQLQuickQuery("Select PartType,PartNumber,Part,Quantity-Allocated as `Available`,AltPartID FROM Parts WHERE PartID = " & pid.ToString(), Rst, False) Then
            With Rst.Rows(0)
                ptype = .Item("PartType")
                pnum = .Item("PartNumber")
                pdesc = .Item("Part")
                avail = .Item("Available")
                apid = .Item("AltPartID")
            End With
        End If

        CleanupDT(Rst)
    End Sub

    ''' <summary>
    ''' Returns "" for both an invalid ID and a False query.
    ''' </summary>
    Public Function GetPartType(ByVal pid As Integer) As String
        Dim Rst As DataTable = Nothing
        GetPartType = ""
        If Not ValidID(pid) Then Exit Function

        If MySQLQuickQuery("Select PartType FROM Parts WHERE PartID = " & pid.ToString(), Rst, False) Then
            GetPartType = Rst.Rows(0).Item("PartType")
        End If

        CleanupDT(Rst)
    End Function

    Function GetClientCat(ByVal catid As Integer) As String
        Dim Rst As DataTable = Nothing

        If Not ValidID(catid) Then Return ""

        If MySQLQuickQuery("Select Category FROM ClientCats WHERE ClientCatID = " & catid.ToString, Rst, False) Then
            GetClientCat = Rst.Rows(0).Item("Category")
        Else
            GetClientCat = "???"
        End If

        CleanupDT(Rst)
    End Function

    ''' <summary>
    ''' Returns the SMS Title when GetTitle is True, otherwise the Message body.
    ''' </summary>
    Function GetSMS(ByVal id As Integer, Optional ByVal GetTitle As Boolean = False) As String
        Dim Rst As DataTable = Nothing

        If Not ValidID(id) Then Return ""

        If MySQLQuickQuery("Select Title,Message FROM SMSs WHERE SMSID = " & id.ToString, Rst, False) Then
            If GetTitle Then
                GetSMS = Rst.Rows(0).Item("Title")
            Else
                GetSMS = Rst.Rows(0).Item("Message")
            End If
        Else
            GetSMS = "???"
        End If

        CleanupDT(Rst)
    End Function

    ''' <summary>
    ''' Strips spaces and, when exactly 11 characters remain, regroups them 2-3-3-3, e.g.
    ''' "12345678901" becomes "12 345 678 901". Blank input gives "", and any other length comes
    ''' back without spaces but otherwise unchanged.
    ''' </summary>
    Function FormatABN(ByVal ABN As String) As String
        Dim ReplaceABN As String = ABN.Replace(" ", "")
        Dim Temp As String

        If Trim(ReplaceABN) = "" Then Return ""

        If Len(ReplaceABN) <> 11 Then Return ReplaceABN

        Temp = Mid(ReplaceABN, 1, 2) & " " & Mid(ReplaceABN, 3, 3) & " " & Mid(ReplaceABN, 6, 3) & " " & Mid(ReplaceABN, 9, 3)
        FormatABN = Temp
    End Function

    Function GetSupplier(ByVal sid As Integer, Optional abbrev As Boolean = False) As String
        If Not ValidID(sid) Then Return ""

        Dim Rst As DataTable = Nothing
        GetSupplier = ""
        If MySQLQuickQuery("Select Supplier,FullSupplier from Suppliers WHERE SupplierID = " & sid, Rst, False) Then
            If abbrev Then
                GetSupplier = Rst.Rows(0).Item("Supplier")
            Else
                GetSupplier = Rst.Rows(0).Item("FullSupplier")
            End If
        Else
            GetSupplier = "???"
        End If

        CleanupDT(Rst)
    End Function
#End Region

#Region "Utilities"
    ''' <summary>
    ''' Does nothing when all four parts are empty. Otherwise the parts are joined with commas and
    ''' URL-encoded as the q parameter of a Google Maps search, so spaces and commas survive in the
    ''' query string; empty parts still leave their commas.
    ''' </summary>
    Public Sub GoogleMaps(ByVal Address As String, ByVal Suburb As String, ByVal State As String, ByVal PostCode As String)
        If Address = "" And Suburb = "" And State = "" And PostCode = "" Then Exit Sub
        OpenURL("https://www.google.com/maps/?q=" & HttpUtility.UrlEncode(Address & "," & Suburb & "," & State & "," & PostCode))
    End Sub

    ''' <summary>
    ''' UseShellExecute = True makes the OS open the URL with its default handler; on .NET Core and
    ''' later the default is False, and starting a URL without it throws. Any failure is reported
    ''' through DisplayException instead of propagating to the caller.
    ''' </summary>
    Public Sub OpenURL(ByVal URL As String)
        Try
            Dim ps As ProcessStartInfo = New ProcessStartInfo(URL) With {
                .UseShellExecute = True
            }
            Process.Start(ps)
        Catch ex As Exception
            DisplayException(ex, "while opening an URL", URL, "OpenURL")
        End Try
    End Sub

    ''' <summary>
    ''' These four wrappers pass SetFullThing the name column, ID column and table for accounts,
    ''' categories, clients and suppliers.
    ''' </summary>
    Public Sub SetFullAccount(ByVal aid As Integer)
        SetFullThing("Account", "AccountID", "Accounts", aid)
    End Sub

    Public Sub SetFullCategory(ByVal CID As Integer)
        SetFullThing("Category", "CategoryID", "Categories", CID)
    End Sub

    Public Sub SetFullClient(ByVal CID As Integer)
        SetFullThing("ClientCompany", "ClientID", "Clients", CID)
    End Sub

    Public Sub SetFullSupplier(ByVal sid As Integer)
        SetFullThing("Supplier", "SupplierID", "Suppliers", sid)
    End Sub
#End Region


#Region "MyDateCombo"
    ''' <summary>
    ''' Fills the combo named Prefix &amp; "DateCombo" with the fixed period list and hooks its
    ''' change event. It then creates the shared calendar and wires the StartDate and EndDate boxes
    ''' and their buttons under the same Prefix, which lets one form carry several date ranges. A
    ''' missing or non-ComboBox control makes the call a no-op.
    ''' </summary>
    Public Sub MyDateComboLoad(ByVal F As Form, Optional ByVal DefaultShowAll As Boolean = False, Optional ByVal Prefix As String = "")
        Dim con As Control = FindFormControl(F, Prefix & "DateCombo")
        If con Is Nothing Then Exit Sub
        If Not TypeOf con Is ComboBox Then Exit Sub
        Dim DB As ComboBox = con

        ' The item order is relied on: index 3 is "Month to date" and index 12 is "All dates", the
        ' two defaults chosen below.
        DB.Items.Clear()
        DB.Items.Add("")
        DB.Items.Add("Today")
        DB.Items.Add("Week to date")
        DB.Items.Add("Month to date")
        DB.Items.Add("Quarter to date")
        DB.Items.Add("Year to date")
        DB.Items.Add("Financial year to date")
        DB.Items.Add("Last week")
        DB.Items.Add("Last month")
        DB.Items.Add("Last quarter")
        DB.Items.Add("Last year")
        DB.Items.Add("Last financial year")
        DB.Items.Add("All dates")

        AddHandler DB.SelectedIndexChanged, AddressOf MyDateComboChangeEvent

        CalendarActivate(F)
        DateBoxActivate(F, Prefix & "StartDate", Prefix & "ChangeStartDateBut")
        DateBoxActivate(F, Prefix & "EndDate", Prefix & "ChangeEndDateBut")
        ' SelectedIndex is set only after the handler and date boxes are wired. Setting it raises
        ' SelectedIndexChanged, so MyDateComboClick runs once during load with everything in
        ' place.
        If DefaultShowAll Then
            DB.SelectedIndex = 12
        Else : DB.SelectedIndex = 3
        End If
    End Sub

    ''' <summary>
    ''' Creates one hidden MonthCalendar per form, shared by all date boxes; the name check makes
    ''' repeat calls do nothing. Tag starts empty and later holds the name of the text box the
    ''' calendar is editing.
    ''' </summary>
    Public Sub CalendarActivate(ByVal F As Form)
        If FindFormControl(F, "TheCalendar") IsNot Nothing Then Exit Sub
        Dim Calendar As New MonthCalendar
        Calendar.Name = "TheCalendar"
        Calendar.Visible = False
        Calendar.Tag = ""
        F.Controls.Add(Calendar)
        AddHandler Calendar.DateSelected, AddressOf CalendarSelectionMade
        AddHandler Calendar.LostFocus, AddressOf CalendarLostFocus
    End Sub

    ''' <summary>
    ''' Same single shared-instance pattern as CalendarActivate, here for a spin-style time picker
    ''' named TheTimePicker.
    ''' </summary>
    Public Sub TimePickerActivate(ByVal F As Form)
        If FindFormControl(F, "TheTimePicker") IsNot Nothing Then Exit Sub
        Dim TimePicker As New DateTimePicker()
        TimePicker.Name = "TheTimePicker"
        TimePicker.Format = DateTimePickerFormat.Time
        TimePicker.CustomFormat = "hh:mm"
        TimePicker.ShowUpDown = True
        TimePicker.Visible = False
        TimePicker.Tag = ""
        F.Controls.Add(TimePicker)
        AddHandler TimePicker.ValueChanged, AddressOf TimePickerValueChanged
        AddHandler TimePicker.LostFocus, AddressOf TimePickerLostFocus
    End Sub

    ''' <summary>
    ''' Pressing Enter in the text box asks for a date-range refresh via DateKeyDown. When a button
    ''' is named, its Tag stores the text box name so DateButClick can find which box to open the
    ''' calendar for.
    ''' </summary>
    Public Sub DateBoxActivate(ByVal F As Form, ByVal ControlName As String, Optional ByVal ButName As String = "")
        Dim con As Control = FindFormControl(F, ControlName)

        If con Is Nothing Then Exit Sub
        If Not TypeOf con Is TextBox Then Exit Sub

        AddHandler DirectCast(con, TextBox).KeyDown, AddressOf DateKeyDown

        If ButName = "" Then Exit Sub
        Dim But As Control = FindFormControl(F, ButName)
        If But Is Nothing Then Exit Sub
        If Not TypeOf But Is Button Then Exit Sub
        Dim Btn As Button = CType(But, Button)
        Btn.Tag = ControlName
        AddHandler Btn.Click, AddressOf DateButClick
    End Sub

    ''' <summary>
    ''' Runs when a day is picked: the calendar's Tag names the target box, the calendar hides, and
    ''' the date is written as dd/MM/yy. The form is then sent "DateRangeChange", but only when it
    ''' is a MyBaseFormClass.
    ''' </summary>
    Public Sub CalendarSelectionMade(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not TypeOf sender Is MonthCalendar Then Exit Sub
        Dim DB As MonthCalendar = sender
        If DB.Tag Is Nothing Then Exit Sub
        Dim ControlName As String = DB.Tag.ToString
        Dim F As Form = DB.FindForm
        Dim con As Control = FindFormControl(F, ControlName)
        If con Is Nothing Then Exit Sub
        If Not TypeOf con Is TextBox Then Exit Sub
        Dim TB As TextBox = con
        DB.Visible = False
        If Not IsDate(DB.SelectionStart) Then Exit Sub
        TB.Text = DB.SelectionStart.ToString("dd/MM/yy")
        If TypeOf F Is MyBaseFormClass Then SpecificFormMessage(CType(F, MyBaseFormClass).FormID, "DateRangeChange", 0)
    End Sub

    ''' <summary>
    ''' Hides the shared time picker when it loses focus, so it behaves as a pop-up.
    ''' </summary>
    Public Sub TimePickerLostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not TypeOf sender Is DateTimePicker Then Exit Sub
        Dim DB As DateTimePicker = sender
        DB.Visible = False
    End Sub

    ''' <summary>
    ''' Unlike the calendar, the time picker writes into its target on every value change and stays
    ''' open, and no form message is sent. The text uses "h:mmtt", so five minutes past two in the
    ''' afternoon shows as "2:05PM".
    ''' </summary>
    Public Sub TimePickerValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not TypeOf sender Is DateTimePicker Then Exit Sub
        Dim DB As DateTimePicker = sender
        If DB.Tag Is Nothing Then Exit Sub
        Dim ControlName As String = DB.Tag.ToString
        Dim F As Form = DB.FindForm
        Dim con As Control = FindFormControl(F, ControlName)
        If con Is Nothing Then Exit Sub
        If Not TypeOf con Is TextBox Then Exit Sub
        Dim TB As TextBox = con
        If Not IsDate(DB.Value) Then Exit Sub
        TB.Text = DB.Value.ToString("h:mmtt")
    End Sub

    ''' <summary>
    ''' Hides the shared calendar when it loses focus, matching the time picker's pop-up behaviour.
    ''' </summary>
    Public Sub CalendarLostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not TypeOf sender Is MonthCalendar Then Exit Sub
        Dim DB As MonthCalendar = sender
        DB.Visible = False
    End Sub

    ''' <summary>
    ''' Declared with plain EventArgs so it can be attached to KeyDown, hence the KeyEventArgs
    ''' check. Only Enter proceeds, asking a MyBaseFormClass form to re-apply its date range without
    ''' opening the calendar.
    ''' </summary>
    Public Sub DateKeyDown(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not TypeOf e Is KeyEventArgs Then Exit Sub
        Dim KeyArgs As KeyEventArgs = e
        If KeyArgs.KeyCode <> Keys.Enter Then Exit Sub
        If Not TypeOf sender Is Control Then Exit Sub
        Dim con As Control = sender
        Dim F As Form = con.FindForm
        If TypeOf F Is MyBaseFormClass Then SpecificFormMessage(CType(F, MyBaseFormClass).FormID, "DateRangeChange", 0)
    End Sub

    ''' <summary>
    ''' Follows the button's Tag, set by DateBoxActivate, to its text box and opens the shared
    ''' calendar under it.
    ''' </summary>
    Public Sub DateButClick(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not TypeOf sender Is Control Then Exit Sub
        Dim DB As Control = sender
        Dim F As Form = DB.FindForm
        If F Is Nothing Then Exit Sub
        Dim ControlName As String = GetControlTagString(DB)
        If ControlName = "" Then Exit Sub
        Dim con2 As Control = FindFormControl(F, ControlName)
        If con2 Is Nothing Then Exit Sub
        If Not TypeOf con2 Is TextBox Then Exit Sub
        CalendarSelector(F, con2)
    End Sub

    ''' <summary>
    ''' Toggles the shared calendar: a second click for the box it already serves hides it;
    ''' otherwise it is retargeted to this box and shown.
    ''' </summary>
    Public Sub CalendarSelector(ByVal F As Form, ByVal DB As TextBox)
        Dim con As Control = FindFormControl(F, "TheCalendar")
        If con Is Nothing Then Exit Sub
        If Not TypeOf con Is MonthCalendar Then Exit Sub
        Dim Calendar As MonthCalendar = con
        If Calendar.Visible And GetControlTagString(Calendar) = DB.Name Then
            Calendar.Visible = False
        Else
            Dim Temp As Point
            Calendar.Tag = DB.Name
            ' The box's top-left corner is converted to screen coordinates, moved down by the box
            ' height, and converted back into the form's client coordinates. This puts the
            ' calendar just under the box even when the box sits inside nested containers, and
            ' setting Parent to the form makes those coordinates apply.
            Temp = DB.PointToScreen(Point.Empty)
            Temp.Y += DB.Height
            Calendar.Parent = F
            Calendar.Location = F.PointToClient(Temp)
            Calendar.BringToFront()
            ' Preselects the box's current date when its text parses; otherwise the calendar keeps
            ' its previous selection.
            If IsDate(DB.Text) Then
                Dim NewDate As Date = DB.Text
                Calendar.SetDate(NewDate)
            End If
            ' CheckBounds runs both before and after the calendar is shown and refreshed.
            CheckBounds(Calendar)
            Calendar.Visible = True
            Calendar.Select()
            Calendar.Refresh()
            CheckBounds(Calendar)
        End If
    End Sub

    ''' <summary>
    ''' Time-picker counterpart of CalendarSelector, with the same toggle and the same placement
    ''' under the text box.
    ''' </summary>
    Public Sub TimePicker(ByVal F As Form, ByVal TB As TextBox)
        Dim con As Control = FindFormControl(F, "TheTimePicker")
        If con Is Nothing Then Exit Sub
        If Not TypeOf con Is DateTimePicker Then Exit Sub
        Dim TimePicker As DateTimePicker = con
        If TimePicker.Visible And TimePicker.Tag = TB.Name Then
            TimePicker.Visible = False
        Else
            Dim Temp As Point
            TimePicker.Tag = TB.Name
            Temp = TB.PointToScreen(Point.Empty)
            Temp.Y += TB.Height
            TimePicker.Parent = F
            TimePicker.Location = F.PointToClient(Temp)
            TimePicker.BringToFront()
            If IsDate(TB.Text) Then
                ' The box text is appended to a fixed date, so only its time part matters. A
                ' result at or below Nothing, the minimum Date, falls back to the current time.
                Dim Temp2 As Date = CDate("1/1/2000 " & TB.Text)
                If Temp2 <= Nothing Then Temp2 = Date.Now
                TimePicker.Value = Temp2
            End If
            CheckBounds(TimePicker)
            TimePicker.Visible = True
            TimePicker.Select()
            TimePicker.Refresh()
            CheckBounds(TimePicker)
        End If
    End Sub

    ''' <summary>
    ''' Pulls a pop-up back inside the form's client area by the amount it overhangs the bottom or
    ''' right edge. For example, Top 350 and Height 160 on a 400-high client area overhang by 110,
    ''' so Top becomes 240. The top and left edges are not checked.
    ''' </summary>
    Private Sub CheckBounds(ByVal TheControl As Control)
        Dim F As Form = TheControl.FindForm
        Dim XDiff As Integer
        Dim YDiff As Integer
        If TheControl.Top + TheControl.Height > F.ClientSize.Height Then
            YDiff = (TheControl.Top + TheControl.Height) - F.ClientSize.Height
            TheControl.Top -= YDiff
        End If
        If TheControl.Left + TheControl.Width > F.ClientSize.Width Then
            XDiff = (TheControl.Left + TheControl.Width) - F.ClientSize.Width
            TheControl.Left -= XDiff
        End If
    End Sub

    ''' <summary>
    ''' Passes the combo's form to MyDateComboClick on any date combo change; the type check and
    ''' TryCast drop other senders.
    ''' </summary>
    Public Sub MyDateComboChangeEvent(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not TypeOf sender Is ComboBox Then Exit Sub
        Dim DB As ComboBox = TryCast(sender, ComboBox)
        If DB Is Nothing Then Exit Sub
        MyDateComboClick(DB.FindForm)
    End Sub
#End Region

End Module
