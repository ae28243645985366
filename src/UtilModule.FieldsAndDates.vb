' Recomputes a deposit's total from its linked payments, keeps a hierarchical "Full" name column
' in step with parent rows, moves values between tagged form controls and a record object, and
' converts between dates, times and compact integer forms. Dates are held as yyyymmdd integers,
' times as quarter-hour slots of the day, and financial years as the 1 July date that starts them.
' A control's Tag picks its field type: ValidityCheck reads the part after any underscore, while
' UpdateFromControl matches the whole tag. Field names pass through GetFormFieldConversion before
' a value is written.
Imports System.Data.SqlClient
Imports System.Diagnostics.Eventing
Imports System.Web.HttpUtility
Imports Automation.FormUtilModule
Imports Automation.MySQLModule
Imports Automation.ReportUtilModule
Imports Automation.TransactionModule
Imports Automation.Glob
Imports Stimulsoft
Imports Stimulsoft.Base
Imports Stimulsoft.Report
Imports Syncfusion.Tools.Windows.GridCalculator

Partial Module UtilModule

    ''' <summary>
    ''' Adds up the signed amounts of every payment on the deposit. A zero total removes the
    ''' deposit. Otherwise the deposit amount is written and a transaction is built. It shows a
    ''' message and returns False on any failed step.
    ''' </summary>
    Public Function DepositUpdate(ByVal did As Integer) As Boolean

        ' Running signed total. It stays 0 when the query fails or finds no rows, which leads to
        ' the undo path below.
        Dim dadd As Decimal = 0D

        If Not ValidID(did) Then
            MyMsgBox("Invalid Deposit ID to update.", "Automation", False, "")
            Return False
        Else

            Dim DT As DataTable = Nothing

            If MySQLQuickQuery("Select * from Payments WHERE DepositID = " & did, DT, False) Then
                For i As Integer = 0 To DT.Rows.Count - 1
                    Dim DR As DataRow = DT.Rows(i)
                    Dim a As Decimal = 0D
                    ' Branch order matters. A client row whose MediaTypeID is -1 falls through to
                    ' the supplier, employee and account tests. Example: a client payment of 100
                    ' and a supplier payment of 30 give a total of 70.
                    If ValidID(DR("ClientID")) And GetInteger(DR("MediaTypeID")) <> -1 Then
                        a = GetDecimal(DR("PaymentAmount"))
                    ElseIf ValidID(DR("SupplierID")) Then
                        a = -GetDecimal(DR("PaymentAmount"))
                    ElseIf ValidID(DR("EmployeeID")) Then
                        a = -GetDecimal(DR("PaymentAmount"))
                    ElseIf GetInteger(DR("FromAccountID")) > 0 Then
                        If GetInteger(DR("FromAccountID")) = Acc_UF Then
                            a = -GetDecimal(DR("PaymentAmount"))
                        Else
                            a = GetDecimal(DR("PaymentAmount"))
                        End If
                    End If
                    dadd = dadd + a
                Next

            End If

            CleanupDT(DT)

            ' Only the payment sum is tested here. The Adjustment column is not part of this zero
            ' check.
            If dadd = 0D Then

                If TransactionDepositUndo(did, True) Then
                    'do nothing - no need to make a transaction for nothing
                Else
                    MyMsgBox("Unable to remove zero deposit.", "Automation", False, "")
                    Return False
                End If

            Else
                ' The stored amount is the payment sum plus the row's existing Adjustment, added
                ' in SQL. A result of -1 from MySQLExecute is treated as failure, and the deposit
                ' transaction is built only after this update succeeds.
                If MySQLExecute("UPDATE Deposits SET DepositAmount = " & dadd.ToString() & " + Adjustment WHERE DepositID = " & did.ToString(), False, "", False) = -1 Then
                    MyMsgBox("Unable to update deposit amount.", "Automation", False, "")
                    Return False
                Else
                    If TransactionDeposit(did) = False Then
                        MyMsgBox("Unable to create deposit transaction.", "Automation", False, "")
                        Return False
                    End If
                End If
            End If


        End If

        ' Reached on both success paths, including after a zero deposit was undone.
        FormMessage(0, "Deposit Update", 0, 0)

        Return True

    End Function

    ''' <summary>
    ''' Sets the row's Full&lt;fieldname&gt; column to its parent's full name, " - ", then its own
    ''' name. Its direct children are then renamed from that result. The table needs fieldname,
    ''' Full&lt;fieldname&gt; and SubOfID columns. Example: parent full name "Vehicles" and name
    ''' "Cars" give "Vehicles - Cars", and a child "Sedan" becomes "Vehicles - Cars - Sedan".
    ''' </summary>
    Private Sub SetFullThing(ByVal fieldname As String, ByVal idfieldname As String, ByVal Tablename As String, ByVal id As Integer)

        Dim DT As DataTable
        Dim oldname As String
        Dim newname As String
        Dim parid As Integer

        If ValidID(id) Then
            Dim fullfield As String = "Full" & fieldname
            DT = MySQLGetDataTable("SELECT " & fieldname & "," & fullfield & ",SubOfID" & " FROM " & Tablename & " WHERE " & idfieldname & " = " & id.ToString(), False)
            If Not DTHasResults(DT, False) Then
                CleanupDT(DT)
                Exit Sub
            End If

            oldname = DT.Rows(0)(fullfield)
            newname = DT.Rows(0)(fieldname)
            parid = DT.Rows(0)("SubOfID")
            CleanupDT(DT)

            ' Without a valid parent, the full name is just the row's own name.
            If ValidID(parid) Then
                DT = MySQLGetDataTable("SELECT " & fullfield & " FROM " & Tablename & " WHERE " & idfieldname & " = " & parid.ToString(), False)
                If DTHasResults(DT, False) Then
                    newname = DT.Rows(0)(fullfield) + " - " + newname
                Else 'parent deleted???
                    ' A SubOfID pointing at no row still produces a name, marked with a "???"
                    ' prefix.
                    newname = "??? - " & newname
                End If
                CleanupDT(DT)
            End If

            ' Writes only when the value changed. The text is quoted through
            ' CreateMySQLQueryString.
            If oldname <> newname Then
                MySQLExecute("UPDATE " & Tablename & " SET " & fullfield & " = " & CreateMySQLQueryString(newname) & " WHERE " & idfieldname & " = " & id, False, "", False)
            End If

            ' Keeps this row's new full name, because newname is reused for each child in the
            ' loop.
            Dim thename As String = newname

            'do the kids (recursion not required as only done on parents)
            DT = MySQLGetDataTable("SELECT " & idfieldname & "," & fieldname & "," & fullfield & " FROM " & Tablename & " WHERE SubOfID = " & id, False)
            If DTHasResults(DT, False) Then
                For n As Integer = 0 To DT.Rows.Count - 1
                    newname = thename & " - " & DT.Rows(n)(fieldname)
                    ' Children whose stored full name already matches are not written.
                    If DT.Rows(n)(fullfield) <> newname Then
                        MySQLExecute("UPDATE " & Tablename & " SET " & fullfield & " = " & CreateMySQLQueryString(newname) & " WHERE " & idfieldname & " = " & DT.Rows(n)(idfieldname), False, "", False)
                    End If
                Next n
            End If

            CleanupDT(DT)

        End If

    End Sub

    ''' <summary>
    ''' Returns the text after the first underscore. With no underscore, InStr gives 0 and the whole
    ''' tag comes back. Example: "X_MoneyField" gives "MoneyField".
    ''' </summary>
    Public Function GetFieldType(ByVal T As String) As String

        Dim p As Integer = InStr(T, "_")
        Return Right(T, Len(T) - p)

    End Function

    ''' <summary>
    ''' Returns the text before the first underscore, or "" when there is none. An underscore in the
    ''' first position also gives "".
    ''' </summary>
    Public Function GetSpecialPart(ByVal T As String) As String

        Dim p As Integer = InStr(T, "_")
        If p Then
            Return Left(T, p - 1)
        Else
            Return ""
        End If

    End Function

    ''' <summary>
    ''' Only text boxes, rich text boxes, check boxes and combo boxes are read. The whole Tag string
    ''' selects how the text becomes a typed value. An empty tag, an unknown tag or a tag with an
    ''' underscore prefix leaves MyRS untouched. Empty text in numeric, date, time and money fields
    ''' is stored as 0.
    ''' </summary>
    Public Sub UpdateFromControl(ByVal c As Control, ByVal MyRS As MyRSClass)

        If TypeOf c Is TextBox Or TypeOf c Is RichTextBox Or TypeOf c Is CheckBox Or TypeOf c Is ComboBox Then

            Dim t As Object
            Dim fieldname As String = c.Name
            fieldname = GetFormFieldConversion(fieldname)
            Dim s As String = GetControlTagString(c)
            Select Case s
                Case "TextField"
                    If TypeOf c Is RichTextBox Then
                        ' Rich text boxes store their RTF markup, not plain text.
                        t = CType(c, RichTextBox).Rtf()
                    Else
                        t = c.Text
                    End If
                Case "NumberField", "ZNumberField"
                    If c.Text = "" Then
                        t = 0
                    Else
                        t = GetInteger(c.Text)
                    End If
                Case "SingleField", "ZSingleField"
                    If c.Text = "" Then
                        t = 0
                    Else
                        t = GetDouble(c.Text)
                    End If
                Case "DateField"
                    If c.Text = "" Then
                        t = 0
                    Else
                        ' Stored as a yyyymmdd integer. Unparsable text becomes 0 through
                        ' GetMyDateFromString.
                        t = GetMyDateFromString(c.Text)
                    End If
                Case "TimeField"
                    If c.Text = "" Then
                        t = 0
                    Else
                        ' Relies on c.Text converting implicitly to a Date. The value is stored as
                        ' a quarter-hour slot.
                        t = GetMyTimeFromDate(c.Text)
                    End If
                Case "DateTimeField"
                    ' Unlike the other types, this tests IsDate rather than emptiness and stores a
                    ' real Date value.
                    If Not IsDate(c.Text) Then
                        t = 0
                    Else
                        t = CDate(c.Text)
                    End If
                Case "MoneyField"
                    If c.Text = "" Then
                        t = 0
                    Else
                        t = GetCurrency(c.Text)
                    End If
                ' Writes the Boolean and returns at once, skipping the shared assignment below.
                Case "CheckField"
                    If CType(c, CheckBox).Checked Then
                        MyRS(fieldname) = True
                    Else
                        MyRS(fieldname) = False
                    End If
                    Exit Sub
                Case Else
                    Exit Sub
            End Select

            MyRS(fieldname) = t

        End If

    End Sub

    ''' <summary>
    ''' Maps a control name to its column name, for example "IsActive" to "Active". Any other name
    ''' is returned unchanged.
    ''' </summary>
    Public Function GetFormFieldConversion(fname As String) As String

        'adjust for fieldnames that are different to tblname

        If fname = "IsPrivate" Then
            Return "Private"
        ElseIf fname = "IsBusiness" Then
            Return "Business"
        ElseIf fname = "IsAuto" Then
            Return "Auto"
        ElseIf fname = "IsSystem" Then
            Return "System"
        ElseIf fname = "IsActive" Then
            Return "Active"
        ElseIf fname = "IsHidden" Then
            Return "Hidden"
        ElseIf fname = "TheLocation" Then
            Return "Location"
        ElseIf fname = "TheClass" Then
            Return "Class"
        ElseIf fname = "TheCType" Then
            Return "CType"
        End If

        Return fname

    End Function

    ''' <summary>
    ''' A missing Tag gives "", which matches no field type in the callers.
    ''' </summary>
    Public Function GetControlTagString(C As Control) As String

        If C.Tag IsNot Nothing Then
            Return C.Tag.ToString()
        End If
        Return ""

    End Function

    ''' <summary>
    ''' Checks only text boxes and rich text boxes. On bad input it shows a message, selects the
    ''' text, focuses the control and returns False. In every other case it returns True. Text
    ''' fields may also be rewritten here through Capitalise when DoCapitalise is set.
    ''' </summary>
    Public Function ValidityCheck(ByVal c As Control) As Boolean

        If TypeOf c Is TextBox Or TypeOf c Is RichTextBox Then

            Dim s As String = GetControlTagString(c)

            'if it has an underscore, it may have special codes in
            If GetSpecialPart(s) <> "" Then
                Return True
            End If

            ' Because prefixed tags returned above, this sees a tag with no underscore or one in
            ' the first position.
            Select Case GetFieldType(s)
                Case "DateField"
                    If c.Text <> "" Then
                        If GetMyDateFromString(c.Text) = 0 Then
                            MyMsgBox(c.Name & " is not a valid d/m/y date.", "Automation", False, "")
                            CType(c, TextBox).SelectionStart = 0
                            CType(c, TextBox).SelectionLength = 20
                            c.Focus()
                            Return False
                        End If
                    End If
                Case "TimeField"
                    If c.Text <> "" Then
                        ' Time text is accepted if IsDate accepts it, the same test
                        ' GetMyTimeFromString uses.
                        If Not IsDate(c.Text) Then
                            MyMsgBox(c.Name & " is not a valid time.", "Automation", False, "")
                            CType(c, TextBox).SelectionStart = 0
                            CType(c, TextBox).SelectionLength = 20
                            c.Focus()
                            Return False
                        End If
                    End If
                Case "MoneyField"
                    If c.Text <> "" Then
                        If Not IsNumeric(c.Text) Then
                            MyMsgBox(c.Name & " is not a valid amount.", "Automation", False, "")
                            CType(c, TextBox).SelectionStart = 0
                            CType(c, TextBox).SelectionLength = 20
                            c.Focus()
                            Return False
                        End If
                    End If
                Case "NumberField", "ZNumberField", "SingleField", "ZSingleField"
                    If c.Text <> "" Then
                        If Not IsNumeric(c.Text) Then
                            MyMsgBox(c.Name & " is not a valid number.", "Automation", False, "")
                            CType(c, TextBox).SelectionStart = 0
                            CType(c, TextBox).SelectionLength = 20
                            c.Focus()
                            Return False
                        End If
                    End If
                Case "TextField"
                    If DoCapitalise Then
                        If TypeOf c Is RichTextBox Then
                            CType(c, RichTextBox).Rtf() = Capitalise(CType(c, RichTextBox).Rtf(), False, True)
                        Else
                            ' These code-like fields are upper-cased rather than capitalised.
                            If LCase(c.Name) = "partnumber" Or
                                LCase(c.Name) = "make" Or
                                LCase(c.Name) = "model" Or
                                LCase(c.Name) = "series" Or
                                LCase(c.Name) = "enginetype" Or
                                LCase(c.Name) = "taxcode" Or
                                LCase(c.Name) = "bcode" Then
                                c.Text = UCase(c.Text)
                            Else
                                ' Masked password boxes and disabled boxes are left as typed. So
                                ' are the names, prefixes and suffixes listed below.
                                If CType(c, TextBox).PasswordChar = vbNullChar And c.Enabled = True Then
                                    If LCase(c.Name) <> "state" And
                                        LCase(c.Name) <> "regstate" And
                                        LCase(c.Name) <> "billingstate" And
                                        LCase(c.Name) <> "account" And
                                        LCase(c.Name) <> "category" And
                                        LCase(c.Name) <> "code" And
                                        LCase(c.Name) <> "website" And
                                        LCase(Left(c.Name, 5)) <> "email" And
                                        LCase(c.Name) <> "web" And
                                        LCase(c.Name) <> "tradingname" And
                                        LCase(Right(c.Name, 4)) <> "user" And
                                        LCase(Right(c.Name, 4)) <> "pass" And
                                        LCase(Right(c.Name, 8)) <> "username" And
                                        LCase(Right(c.Name, 8)) <> "password" And
                                        LCase(Right(c.Name, 4)) <> "code" And
                                        LCase(c.Name) <> "accountname" And
                                        LCase(c.Name) <> "accountnumber" And
                                        LCase(c.Name) <> "body" And
                                        LCase(c.Name) <> "url" And
                                        LCase(c.Name) <> "vvkey" And
                                        LCase(c.Name) <> "ttc" Then
                                        c.Text = Capitalise(c.Text, False, False)
                                    End If
                                End If
                            End If
                        End If
                    End If
            End Select

        End If

        Return True

    End Function


    ''' <summary>
    ''' Splits day/month/year at the first two slashes and returns yyyymmdd, or 0 for anything
    ''' invalid. Two-digit years below 50 become 20xx, and 50 to 99 become 19xx. Example: "5/3/24"
    ''' gives 20240305 and "7/1/85" gives 19850107. Extra slashes leave a non-numeric year, so 0 is
    ''' returned.
    ''' </summary>
    Public Function GetMyDateFromString(ByVal DateString As String) As Integer

        If DateString Like "*/*/*" Then
            Dim p As Integer = InStr(DateString, "/")
            Dim p2 As Integer = InStr(p + 1, DateString, "/")
            Dim y As String = Mid(DateString, p2 + 1, Len(DateString) - p2)
            Dim m As String = Mid(DateString, p + 1, p2 - p - 1)
            Dim d As String = Mid(DateString, 1, p - 1)

            If Not IsNumeric(y) Or Not IsNumeric(m) Or Not IsNumeric(d) Then
                Return 0
            Else

                Dim Y1 As Integer = GetInteger(y)
                Dim m1 As Integer = GetInteger(m)
                Dim d1 As Integer = GetInteger(d)

                If Y1 < 50 Then
                    Y1 = Y1 + 2000
                ElseIf Y1 < 100 Then
                    Y1 = Y1 + 1900
                End If

                If Y1 < 1900 Then
                    Return 0
                ElseIf d1 < 1 Or d1 > 31 Then
                    Return 0
                ElseIf m1 < 1 Or m1 > 12 Then
                    Return 0
                ElseIf Not IsDate(d1 & "/" & CDate("1/" & m1 & "/2000").ToString("MMM") & "/" & Y1) Then
                    Return 0
                Else
                    Return (Y1 * 10000) + (m1 * 100) + d1
                End If
            End If

        Else
            Return 0
        End If

    End Function

    ''' <summary>
    ''' Returns the quarter-hour slot, or -1 when the text is not a date or time. Slot 0 (12:00am to
    ''' 12:14am) is a valid result here.
    ''' </summary>
    Public Function GetMyTimeFromString(ByVal ds As String) As Integer

        If IsDate(ds) Then
            Return GetMyTimeFromDate(ds)
        Else
            Return -1
        End If

    End Function

    Public Function GetMyTimeFromDate(ByVal d As System.DateTime) As Integer
        ' Slot = hour × 4 + whole quarters of the minute, giving 0 to 95. Example: 14:40 gives 56
        ' + 2 = 58.
        Return (Hour(d) * 4) + Int(Minute(d) / 15)
    End Function

    ''' <summary>
    ''' Slot 0 is treated as "no time" and returns "". Example: 58 gives 14 hours plus 2 × 15
    ''' minutes, so 2:30 in the afternoon.
    ''' </summary>
    Public Function GetTimeStringFromMyTime(ByVal d As Integer) As String

        If d = 0 Then
            Return ""
        Else
            Dim t As Date = DateAdd("h", Int(d / 4), "12:00am")
            t = DateAdd("n", (d Mod 4) * 15, t)
            Return t.ToString("h:mmtt")
        End If

    End Function

    Public Function GetMyDateFromDate(ByVal d As System.DateTime) As Integer

        ' Example: 5 March 2024 gives 20240305.
        Return (Year(d) * 10000) + (Month(d) * 100) + DateAndTime.Day(d)

    End Function

    ''' <summary>
    ''' The financial year (1 July to 30 June) holding a yyyymmdd date is named by its first day:
    ''' 20200315 gives 20190701.
    ''' </summary>
    Public Function GetFinancialYear(ByVal mydate As Integer) As Integer
        Dim y As Integer = mydate \ 10000
        ' January to June belong to the year that started the previous July. 20200715 gives
        ' 20200701.
        If (mydate \ 100) Mod 100 < 7 Then y -= 1
        Return y * 10000 + 701
    End Function

    ''' <summary>
    ''' Same value as GetFinancialYear, the 1 July start date.
    ''' </summary>
    Public Function GetSOFinancialYear(ByVal mydate As Integer) As Integer
        Return GetFinancialYear(mydate)
    End Function

    ''' <summary>
    ''' Accepts any date within the year, not only its start. 20200315 first gives 20190701, and 701
    ''' − 71 = 630 then gives 20200630.
    ''' </summary>
    Public Function GetEOFinancialYear(ByVal mydate As Integer) As Integer
        ' 30 June of the next calendar year, e.g. 20190701 gives 20200630.
        Return GetFinancialYear(mydate) + 10000 - 71
    End Function

    Public Function GetLastDayOfMonthFromMyDate(ByVal mydate As Integer) As Date
        ' Rebuilds the first of the month, adds one month and steps back one day. Example:
        ' 20240215 gives 1 Mar 2024 minus a day, which is 29 Feb 2024.
        Return DateAdd("d", -1, DateAdd("m", 1, CDate(Format(GetDateFromMyDate(mydate, ""), "1 MMMM yyyy"))))
    End Function

    Public Function GetDateFromMyDate(ByVal mydate As Integer, Optional extra As String = "") As Date

        ' Zero and the two unlimited-range values all map to Date.MinValue, as does any result
        ' IsDate rejects.
        If mydate = 0 Or mydate = UnlimitedStartDate Or mydate = UnlimitedEndDate Then
            Return Date.MinValue
        Else
            ' Example: 20240305 splits into day 5, month 3 and year 2024.
            Dim day As Integer = mydate Mod 10000 Mod 100
            Dim month As Integer = Int((mydate Mod 10000) \ 100)
            Dim year As Integer = Int(mydate \ 10000)
            ' The month name comes from a date whose day and month are both the month number, so
            ' either day/month order reads the same. The optional extra text, such as a time, is
            ' appended after the year.
            Dim datestring As String = day & " " & CDate(month & "/" & month & "/1900").ToString("MMMM") & " " & Format(year, "0000") & " " & extra
            If Not IsDate(datestring) Then
                Return Date.MinValue
            Else
                Return CDate(datestring)
            End If
        End If

    End Function

End Module
