' Shared helpers for a WinForms application: permission checks against hashed rows in a
' Permissions table, a counted wait cursor, custom message and question dialogs, lenient
' conversion of database values, checks for tax file numbers, ABNs and state codes, and combo-box
' loading, lookup and locking. Many helpers share the WaitStack counter. Each dialog helper calls
' HoldWait() before ShowDialog and HoldWait(True) after it, so the wait cursor is cleared while
' the user answers and restored to the same depth afterwards. The conversion helpers return 0, ""
' or False on DBNull, non-numeric or failing input instead of throwing.
Imports System.Data.SqlClient
Imports System.IO.Ports.SerialPort
Imports System.Data
Imports System.Data.SqlTypes
Imports Automation.MySQLModule
Imports Automation.PicklistModule
Imports Automation.Glob.GlobModule
Imports System.Net.Mail
Imports Syncfusion.Licensing
Imports Stimulsoft.Report
Imports Stimulsoft.Report.Export
Imports System.Net.Http
Imports System.Text.Json
Imports System.Security.Claims
Imports System.Security.Cryptography
Imports System.Text
Imports System.IO.Compression
Imports System.Environment
Imports System.Globalization

Partial Module UtilModule

    Public Const NavTypeNav As String = "Navigator"
    Public Const NavTypePro As String = "PROLink"
    Public Const FixedWidthFontName As String = "Courier New"
    Public Const StandardFontName As String = "Tahoma"
    Public Const InvoiceFontName As String = "Arial"

    Public Const VVSite As String = "https://au.vehiclevisuals.com"

#Region "New ASQ Interface"

    Declare Function GetHeader Lib "ASQExprt.dll" (ByVal Value As String, ByVal Size As Integer) As Integer

    Declare Function GetData Lib "ASQExprt.dll" (ByVal Value As String, ByVal Size As Integer) As Integer

    ''' <summary>
    ''' The ByVal String parameters of these Declare functions are marshalled as ANSI buffers the
    ''' native code can write into, so the caller must pass strings already sized to hold the
    ''' result; the ByRef lengths and numbers come back filled in.
    ''' </summary>
    Declare Function OpenASQFile Lib "ASQImport.dll" (ByVal apFileName As String) As Boolean
    Declare Function ASQPartsCount Lib "ASQImport.dll" () As Integer
    Declare Function GetASQPart Lib "ASQImport.dll" (ByVal aiPartID As Integer, ByVal apPartNo As String, ByRef aiPartNoLen As Integer, ByVal apDesc As String, ByRef aiDescLen As Integer, ByRef arPrice As Double, ByRef arQty As Double, ByRef arTotal As Double) As Boolean

    Declare Function CloseASQFile Lib "ASQImport.dll" () As Boolean

#End Region

    Dim NavType As String = ""

    Public SourceData As New List(Of GenericDataType)
    Public EmployeeData As New List(Of GenericDataType)
    Public CardTypeData As New List(Of GenericDataType)
    Private LastChanges As New List(Of LastChangeType)
    Public VVData As New List(Of VVCatalogType)

    Private ChecklistCopyID As Integer = 0

    ' Dictionary.TryAdd of newer frameworks: adds the pair unless the key is already there.
    <System.Runtime.CompilerServices.Extension>
    Public Function TryAdd(Of TKey, TValue)(D As Dictionary(Of TKey, TValue), Key As TKey, Value As TValue) As Boolean
        If D.ContainsKey(Key) Then Return False
        D.Add(Key, Value)
        Return True
    End Function

#Region "MD5"

    ''' <summary>
    ''' Salts the input with the first five and last five characters of DBID before hashing, so the
    ''' same input hashes differently for each database; CheckAccess relies on this to verify
    ''' permission rows.
    ''' </summary>
    Public Function MyMD5(inp As String) As String

        Return GetHash(Strings.Left(DBID, 5) & inp & Strings.Right(DBID, 5))

    End Function

    Public Function PlainMD5(inp As String) As String

        Return GetHash(inp)

    End Function

    ''' <summary>
    ''' Returns the MD5 of the UTF-8 bytes as 32 upper-case hex characters, two per byte because of
    ''' the "X2" format.
    ''' </summary>
    Function GetHash(ByVal theInput As String) As String
        Dim hashBytes As Byte()

        hashBytes = MD5.Create().ComputeHash(System.Text.Encoding.UTF8.GetBytes(theInput))

        Dim sb As New System.Text.StringBuilder()

        ' Loop through each byte of the hashed data 
        ' and format each one as a hexadecimal string.
        Dim i As Integer

        For i = 0 To hashBytes.Length - 1

            sb.Append(hashBytes(i).ToString("X2"))

        Next

        Return sb.ToString() ' Return the hexadecimal string.
    End Function

#End Region

#Region "Wait cursor handler"

    ''' <summary>
    ''' Depth of nested WaitOn calls; the cursor is only reset when the count falls back to zero,
    ''' and it is clamped so it never goes negative.
    ''' </summary>
    Dim WaitStack As Integer = 0

    ''' <summary>
    ''' Sets both the application-wide wait cursor, which covers every open form, and
    ''' Cursor.Current, which changes the pointer straight away.
    ''' </summary>
    Private Sub ShowWait(IsOn As Boolean)

        If IsOn Then
            Application.UseWaitCursor = True
            Cursor.Current = Cursors.WaitCursor
        Else
            Application.UseWaitCursor = False
            Cursor.Current = Cursors.Default
        End If

    End Sub

    Public Sub WaitOn()

        WaitStack += 1
        If WaitStack >= 1 Then
            ShowWait(True)
        End If

    End Sub

    Public Sub WaitOff()

        WaitStack -= 1
        If WaitStack < 0 Then WaitStack = 0
        If WaitStack <= 0 Then ShowWait(False)

    End Sub

    ''' <summary>
    ''' Drops every outstanding WaitOn at once; later WaitOff calls are harmless because WaitOff
    ''' clamps the count at zero.
    ''' </summary>
    Public Sub NoWait()

        WaitStack = 0
        WaitOff()

    End Sub

    ''' <summary>
    ''' Wait depth saved by HoldWait() for the matching HoldWait(True).
    ''' </summary>
    Dim mq As Integer

    ''' <summary>
    ''' HoldWait() saves the depth and clears the cursor. HoldWait(True) sets the count to the saved
    ''' depth minus one and lets WaitOn add it back, so a saved depth of 2 returns to 2 with the
    ''' wait cursor shown, while a saved depth of 0 ends at 0 with no wait cursor.
    ''' </summary>
    Public Sub HoldWait(Optional GoOn As Boolean = False)

        If Not GoOn Then
            mq = WaitStack
            NoWait()
        Else
            WaitStack = mq - 1
            WaitOn()
        End If

    End Sub

#End Region

#Region "Exception Handling"

    Public Sub HandleException(ex As Exception, Optional During As String = "", Optional Additional As String = "", <System.Runtime.CompilerServices.CallerMemberName> Optional ByVal memberName As String = Nothing)

        Call DisplayException(ex, During, Additional, memberName)

    End Sub

    ''' <summary>
    ''' Builds a short headline plus a debugging block (version, calling member, exception type, any
    ''' Number property, extra text, full ToString) that MyMsgBox puts behind its details button.
    ''' </summary>
    Public Sub DisplayException(ex As Exception, Optional During As String = "", Optional Additional As String = "", <System.Runtime.CompilerServices.CallerMemberName> Optional ByVal memberName As String = Nothing)

        Dim ErrOutErr As String

        ErrOutErr = "An error has occurred"
        If During <> "" Then ErrOutErr = ErrOutErr & " " & During
        ErrOutErr = ErrOutErr & "."

        Dim msg As String = ex.Message.ToString

        Dim Info As String

        Info = ""

        Info = Info & "--- Begin debugging information ---" & vbCrLf & vbCrLf

        Dim ver As String

        ver = Application.ProductVersion

        Info = Info & "Version: " & ver & vbCrLf & vbCrLf

        If Not IsNothing(memberName) Then Info = Info & "Function: " & memberName & vbCrLf & vbCrLf

        Dim t As Type = ex.GetType
        Dim n As Integer

        Info = Info & "Type: " & t.Name & vbCrLf & vbCrLf

        ' Looked up by reflection because only some exception types, such as SqlException, expose
        ' a Number property.
        Dim prop_number As System.Reflection.PropertyInfo = t.GetProperty("Number")
        If Not prop_number Is Nothing Then
            ' We need to test for this, since Number is not a
            ' property for all types of exceptions.
            n = prop_number.GetValue(ex, Nothing)
            Info = Info & "Number: " & n & vbCrLf & vbCrLf
        End If

        If Additional <> "" Then
            Info = Info & "Extra: " & Additional & vbCrLf & vbCrLf
        End If

        Info = Info & "Details: " & ex.ToString & vbCrLf & vbCrLf

        Info = Info & "--- End debugging information ---"

        ' Clears all nested waits so the error dialog and whatever follows it run with the normal
        ' cursor; the HoldWait inside MyMsgBox then saves and restores a depth of zero.
        Call NoWait()

        Call MyMsgBox(msg, ErrOutErr, True, Info)

    End Sub

#End Region

#Region "Confirm"

    Public Function GetConfirmation(Title As String, MainMsg As String, CheckCaption As String, Optional DialogCaption As String = "Please confirm") As Boolean

        Dim MF As New ConfirmForm()

        MF.MainBox.Text = MainMsg
        MF.TitleLabel.Text = Title
        MF.ConfirmCheck.Text = CheckCaption
        MF.Text = DialogCaption

        Call HoldWait()
        Dim rr As DialogResult = MF.ShowDialog()
        MF.Dispose()
        Call HoldWait(True)

        ' MsgBoxResult.Yes and DialogResult.Yes share the value 6, so this comparison matches a
        ' Yes result from the form.
        If rr = MsgBoxResult.Yes Then
            Return True
        End If

        ' Nothing converts to False for a Boolean, so any result other than Yes reports no
        ' confirmation.
        Return Nothing

    End Function

#End Region

#Region "MsgBox"

    ''' <summary>
    ''' Shows the custom message form with an error or info icon, and the error timer only for
    ''' errors. If building or showing the form throws, it falls back to the standard MsgBox with
    ''' the same text and title.
    ''' </summary>
    Public Sub MyMsgBox(Msg As String, Optional Title As String = "Automation", Optional IsError As Boolean = False, Optional ExtraInfo As String = "")

        Call HoldWait()

        Try

            Dim MF As New MyMsgBoxForm

            MF.TitleLabel.Text = Title
            MF.MainBox.Text = Msg

            If IsError Then
                MF.ErrorPic.Visible = True
                MF.InfoPic.Visible = False
                MF.ErrorTimer.Enabled = True
            Else
                MF.ErrorPic.Visible = False
                MF.InfoPic.Visible = True
            End If

            If ExtraInfo <> "" Then
                MF.ExtraBox.Text = ExtraInfo
                MF.DetailsBut.Visible = True
            End If


            ' The form grows with the message length: under 100 characters it is 500x300, 100 to
            ' 200 characters (for example 150) it is 600x400, and anything longer is 700x500.
            Dim mLen As Integer = Msg.Length

            If mLen < 100 Then
                MF.Width = 500
                MF.Height = 300
            ElseIf mLen >= 100 And mLen <= 200 Then
                MF.Width = 600
                MF.Height = 400
            Else
                MF.Width = 700
                MF.Height = 500
            End If

            MF.TopMost = True
            MF.ShowDialog()
            MF.Dispose()
        Catch ex As Exception
            MsgBox(Msg, MsgBoxStyle.ApplicationModal, Title)
        End Try

        Call HoldWait(True)

    End Sub

#End Region

#Region "New MySQL Functions"

#Region "ID to name"

    ''' <summary>
    ''' Looks up the NC text for an ID and returns "???" when MySQLQuickQuery reports failure; the
    ''' table is cleaned up in both cases.
    ''' </summary>
    Public Function GetNC(NCID As Integer) As String

        Dim dt As DataTable = Nothing
        Dim ret As String

        If MySQLQuickQuery("Select NC from NCs WHERE NCID = " & NCID.ToString, dt, False) Then
            ret = dt.Rows(0)("NC")
        Else
            ret = "???"
        End If

        Call CleanupDT(dt)

        Return ret

    End Function

#End Region

#End Region

    ''' <summary>
    ''' Returns True only for a Yes result. If the form cannot be built or shown, the question is
    ''' shown in a plain MsgBox and the result is False.
    ''' </summary>
    Public Function YesNo(Question As String, Title As String) As Boolean

        Try

            Dim MF As New YesNoForm

            MF.TitleLabel.Text = Title
            MF.MainBox.Text = Question

            Dim mLen As Integer = Question.Length

            If mLen < 100 Then
                MF.Width = 500
                MF.Height = 300
            ElseIf mLen >= 100 And mLen <= 200 Then
                MF.Width = 600
                MF.Height = 400
            Else
                MF.Width = 700
                MF.Height = 500
            End If

            Call HoldWait()
            MF.TopMost = True
            Dim ans As DialogResult = MF.ShowDialog()
            MF.Dispose()
            Call HoldWait(True)

            If ans = MsgBoxResult.Yes Then
                Return True
            End If

            Return False
        Catch ex As Exception
            MsgBox(Question, MsgBoxStyle.ApplicationModal, Title)
        End Try

        Return False

    End Function

    ''' <summary>
    ''' BillCredit selects which pair of buttons is visible, Convert and Copy or Bill and Credit;
    ''' the result codes are mapped the same way for both pairs.
    ''' </summary>
    Public Function Ask123(Question As String, Title As String, Optional BillCredit As Boolean = False) As Integer

        Try

            Dim MF As New Ask123Form
            MF.TitleLabel.Text = Title
            MF.MainBox.Text = Question

            If Not BillCredit Then
                MF.ConvertBut.Visible = True
                MF.CopyBut.Visible = True
                MF.BillBut.Visible = False
                MF.CreditBut.Visible = False
            Else
                MF.ConvertBut.Visible = False
                MF.CopyBut.Visible = False
                MF.BillBut.Visible = True
                MF.CreditBut.Visible = True
            End If

            Call HoldWait()
            Dim ans = MF.ShowDialog
            MF.Dispose()
            Call HoldWait(True)

            ' Continue (Yes) maps to 1 and Ignore to 2. Any other result, including closing the form,
            ' maps to 0, the same value returned when an exception occurs.
            Select Case ans
                Case = DialogResult.Ignore
                    Return 2
                Case = DialogResult.Yes
                    Return 1
            End Select

            Return 0

        Catch ex As Exception
            Return 0
        End Try

    End Function

    ''' <summary>
    ''' Same result mapping as Ask123 but on a different form with no button switching.
    ''' </summary>
    Public Function Ask123B(Question As String, Title As String) As Integer

        Try

            Dim MF As New Ask123FormB
            MF.TitleLabel.Text = Title
            MF.MainBox.Text = Question

            Call HoldWait()
            Dim ans = MF.ShowDialog
            MF.Dispose()
            Call HoldWait(True)

            Select Case ans
                Case = DialogResult.Ignore
                    Return 2
                Case = DialogResult.Yes
                    Return 1
            End Select

            Return 0

        Catch ex As Exception
            Return 0
        End Try

    End Function

    Public Function Ask123C(Question As String, Title As String) As Integer

        Try

            Dim MF As New Ask123FormC
            MF.TitleLabel.Text = Title
            MF.MainBox.Text = Question

            Call HoldWait()
            Dim ans = MF.ShowDialog
            MF.Dispose()
            Call HoldWait(True)

            Select Case ans
                Case = DialogResult.Ignore
                    Return 2
                Case = DialogResult.Yes
                    Return 1
            End Select

            Return 0

        Catch ex As Exception
            Return 0
        End Try

    End Function

    ''' <summary>
    ''' Extends the Ask123 mapping with Retry as 3, so Yes is 1, Ignore is 2, Retry is 3, and
    ''' anything else or an exception is 0.
    ''' </summary>
    Public Function Ask1234(Question As String, Title As String) As Integer

        Try

            Dim MF As New Ask1234Form
            MF.TitleLabel.Text = Title
            MF.MainBox.Text = Question

            Call HoldWait()
            Dim ans = MF.ShowDialog
            MF.Dispose()
            Call HoldWait(True)

            Select Case ans
                Case = DialogResult.Ignore
                    Return 2
                Case = DialogResult.Retry
                    Return 3
                Case = DialogResult.Yes
                    Return 1
            End Select

            Return 0

        Catch ex As Exception
            Return 0
        End Try

    End Function

#Region "Data type handlers"

    ''' <summary>
    ''' True when a debugger is attached to the process, whether or not it was started from the IDE.
    ''' </summary>
    Public Function InIDE() As Boolean

        Return Debugger.IsAttached

    End Function

    ''' <summary>
    ''' Zero, either unlimited sentinel, or a conversion that yields Date.MinValue all give an empty
    ''' string; other values are formatted as day/month/two-digit year.
    ''' </summary>
    Public Function GetDateStringFromMyDate(d As Integer) As String

        If d = 0 Then
            Return ""
        End If

        If d = UnlimitedStartDate Or d = UnlimitedEndDate Then
            Return ""
        End If

        Dim result As Date = GetDateFromMyDate(d, "")

        If result = Date.MinValue Then
            Return ""
        End If

        Return result.ToString("dd/MM/yy")

    End Function

    ''' <summary>
    ''' Returns an empty string for DBNull or any value that is not already a DateTime; strings
    ''' holding dates are not parsed.
    ''' </summary>
    Public Function GetDateTimeString(d As Object) As String

        If IsDBNull(d) Then Return ""

        If Not TypeOf d Is DateTime Then Return ""

        Return DirectCast(d, DateTime).ToString("d MMM yyyy h:mmtt")

    End Function

    ''' <summary>
    ''' Convert.ToBoolean turns numbers into True when non-zero and accepts "True" or "False"
    ''' strings; anything it rejects, such as DBNull or other text, falls to the Catch and yields
    ''' False.
    ''' </summary>
    Public Function GetBoolean(v As Object) As Boolean

        Try
            Return Convert.ToBoolean(v)
        Catch ex As Exception
            Return Nothing
        End Try

    End Function

    ''' <summary>
    ''' DBNull returns Nothing, which is 0 for a Double, and non-numeric or failing input also
    ''' returns 0.
    ''' </summary>
    Public Function GetDouble(v As Object) As Double

        Try

            If IsDBNull(v) Then Return Nothing

            If IsNumeric(v) Then
                Return Convert.ToDouble(v)
            End If

            Return 0
        Catch ex As Exception
            Return 0
        End Try

    End Function

    ''' <summary>
    ''' Rounds to the nearest multiple of 0.05 rather than cutting digits off: 1.23 becomes 24.6,
    ''' Convert.ToInt32 rounds that to 25, and 25 / 20 gives 1.25. Values too large for an Integer
    ''' after scaling overflow inside GetInteger and return 0.
    ''' </summary>
    Public Function DoubleTruncate(dval As Double) As Double

        Return GetDouble(GetInteger(dval * 20)) / 20

    End Function

    ''' <summary>
    ''' Convert.ToInt32 rounds doubles to the nearest even integer on a tie (2.5 gives 2), while a
    ''' string such as "12.7" passes IsNumeric but fails to parse as Int32, so it returns 0.
    ''' </summary>
    Public Function GetInteger(v As Object) As Integer

        Try

            If IsNumeric(v) Then
                Return Convert.ToInt32(v)
            End If

            Return 0
        Catch ex As Exception
            Return 0
        End Try

    End Function

    Public Function GetDecimal(v As Object) As Decimal

        Return GetCurrency(v)

    End Function

    ''' <summary>
    ''' Parses the value's text with NumberStyles.Currency in the current culture, so currency
    ''' symbols and thousands separators are accepted; DBNull, non-numeric and unparsable input all
    ''' give 0.
    ''' </summary>
    Public Function GetCurrency(v As Object) As Decimal

        Try

            If IsDBNull(v) Then Return Nothing

            If IsNumeric(v) Then
                Return Decimal.Parse(v.ToString, NumberStyles.Currency)
            End If

            Return 0

        Catch ex As Exception
            Return 0
        End Try

    End Function

#End Region

#Region "Security Handler"

    '' User Permissions

    ' Names for the PermissionID numbers that UserDetailsForm lists and CheckAccess checks.
    Public Enum AccessFunctions
        AF_Receivables = 4 ' Client credits
        AF_Payments = 5 ' Bill payments
        AF_Inventory = 7 ' Inventory adjustments
        AF_StockTake = 8
        AF_Ledger = 9
        AF_Accounts = 13 ' Chart of accounts
        AF_Reconcile = 14 ' Bank functions
        AF_Incident = 16
        AF_ViewSales = 20 ' Sales information
        AF_Budget = 21
        AF_Till = 25
        AF_Purchasing = 29
        AF_Receipts = 30
        AF_Employees = 31
    End Enum

    ''' <summary>
    ''' Several values equal AccessFunctions members (BillPayments and AF_Payments are both 5,
    ''' StockTake 8, Receipts 30), so either name gives the same PermissionID number.
    ''' </summary>
    Public Enum eForm
        Adjustments = 3 ' Job deletion/re-opening
        BillPayments = 5
        Deposit = 6
        StockTake = 8
        Entries = 15 ' Journals and transfers
        Receipts = 30
    End Enum

    Public Enum AccessLevel
        AL_ReopenJobs = 3 ' Job deletion/re-opening
        AL_Reports = 10 ' Job card financials
    End Enum

    Public Enum UserAccess
        Clocks = 19 ' Adjust clock on/off times
    End Enum

    Public Class Access
        Public Enum Classes
            Admin = 2 ' Settings (admin)
        End Enum
    End Class

    ''' <summary>
    ''' UserID -1 means the current user. With security turned off every check passes. Otherwise a
    ''' Permissions row for the user and permission must exist and its Access column must equal
    ''' MyMD5 of "user-permission-Allow", for example "12-9-Allow" for user 12 and AF_Ledger, so a
    ''' row copied from another user or permission fails to match. Passing an empty Msg suppresses
    ''' the denial box.
    ''' </summary>
    Public Function CheckAccess(w As Integer, Optional UserID As Integer = -1, Optional Msg As String = "Access denied." & vbCrLf & vbCrLf & "The current user does not have permission to use this function.") As Boolean

        '--------------------------------------------------------------------------------------------------
        ' Check if a user has access to a function
        '--------------------------------------------------------------------------------------------------

        Dim dt As DataTable
        Dim usesysid As Integer
        Dim sq As String

        Select Case UserID
            Case -1
                usesysid = CurrentUserID
            Case Else
                usesysid = UserID
        End Select

        If Not Automation.Glob.GlobModule.Security Then Return True

        dt = MySQLGetDataTable("Select * from Permissions WHERE UserID = " & usesysid.ToString & " AND PermissionID = " & w.ToString, False)

        If DTHasResults(dt, False) Then
            sq = usesysid & "-" & w.ToString & "-Allow"
            sq = MyMD5(sq)
            If dt.Rows(0)("Access").ToString = sq Then
                CleanupDT(dt)
                Return True
            End If
        End If

        CleanupDT(dt)

        If Msg <> "" Then MyMsgBox(Msg)

        Return False

    End Function

#End Region

#Region "ID handler"

    ''' <summary>
    ''' True only for values that convert to an Integer greater than zero; Nothing, DBNull, text and
    ''' negatives all give False.
    ''' </summary>
    Public Function ValidID(what As Object) As Boolean

        If GetInteger(what) > 0 Then
            Return True
        End If

        Return False

    End Function

    Public Function NumbersOnly(s As String) As String
        ' Keeps only ASCII digits 0 to 9; Nothing gives an empty string.
        Return New String(If(s, "").Where(Function(c) c >= "0"c AndAlso c <= "9"c).ToArray)
    End Function

    ''' <summary>
    ''' A tax file number has 9 digits (or 8 for an old one), spaces allowed, whose sum weighted by
    ''' 1,4,3,7,5,8,6,9,10 (old: 10,7,8,4,6,3,5,1) is a multiple of 11.
    ''' </summary>
    Public Function ValidTFN(s As String) As Boolean
        ' Eight digits select the old weights, and any other length uses the nine-digit weights
        ' and then fails the length check unless it has exactly nine. For example, 123456782 gives
        ' 1+8+9+28+25+48+42+72+20 = 253, which is 11 x 23, so it is valid.
        Dim d As String = If(s, "").Replace(" ", "")
        Dim W() As Integer = If(Len(d) = 8, {10, 7, 8, 4, 6, 3, 5, 1}, {1, 4, 3, 7, 5, 8, 6, 9, 10})
        ' Comparing with NumbersOnly rejects any character other than a digit, including dashes
        ' and letters.
        If d <> NumbersOnly(d) OrElse d.Length <> W.Length Then Return False
        Dim sum As Integer = 0
        For i As Integer = 0 To W.Length - 1
            sum += (AscW(d(i)) - 48) * W(i)
        Next
        Return sum Mod 11 = 0
    End Function

    ''' <summary>
    ''' An ABN has 11 digits, spaces allowed: less 1 on the first digit, their sum weighted by
    ''' 10,1,3,5,...,19 is a multiple of 89.
    ''' </summary>
    Public Function ValidABN(s As String) As Boolean
        Dim d As String = If(s, "").Replace(" ", "")
        If d <> NumbersOnly(d) OrElse d.Length <> 11 Then Return False
        Dim W() As Integer = {10, 1, 3, 5, 7, 9, 11, 13, 15, 17, 19}
        ' Starting the sum at minus the first weight subtracts 1 from the first digit before
        ' weighting, so a leading 5 contributes (5 - 1) x 10 = 40.
        Dim sum As Integer = -W(0)
        For i As Integer = 0 To 10
            sum += (AscW(d(i)) - 48) * W(i)
        Next
        Return sum Mod 89 = 0
    End Function

    ''' <summary>
    ''' One of the state codes that the address boxes offer.
    ''' </summary>
    Public Function ValidState(s As String) As Boolean
        ' Trims and upper-cases first, so " nsw" is accepted; Nothing trims to an empty string and
        ' is rejected.
        Return {"ACT", "NSW", "NT", "QLD", "SA", "TAS", "VIC", "WA"}.Contains(UCase(Trim(s)))
    End Function

#End Region

#Region "Control Handlers"

    ''' <summary>
    ''' Only text boxes, rich text boxes and combo boxes get the handler, and the colour is only
    ''' updated when the text next changes. Passing False does not remove a handler added earlier.
    ''' </summary>
    Public Sub MakeMandatory(C As Control, Optional mand As Boolean = True)

        If mand And (TypeOf C Is TextBox Or TypeOf C Is RichTextBox Or TypeOf C Is ComboBox) Then
            AddHandler C.TextChanged, AddressOf MandatoryCheck
        End If

    End Sub

    ''' <summary>
    ''' Shared TextChanged handler that shows the mandatory colour while the control is empty and
    ''' the normal window colour once it has text.
    ''' </summary>
    Private Sub MandatoryCheck(sender As Object, e As EventArgs)

        If Not TypeOf sender Is Control Then Exit Sub

        Dim C As Control = sender

        If C.Text = "" Then
            C.BackColor = Glob.GlobModule.MandatoryColour
        Else
            C.BackColor = SystemColors.Window
        End If

    End Sub

    ''' <summary>
    ''' Setting Text moves the caret to the start, so the old SelectionStart is put back after
    ''' upper-casing; the text is only reassigned when it actually changes, which avoids an extra
    ''' TextChanged.
    ''' </summary>
    Public Sub UpperCase(C As Control)

        If TypeOf C Is TextBox Then
            Dim tb As TextBox = C
            Dim p As Integer = tb.SelectionStart
            Dim s1 As String = tb.Text
            Dim s2 As String = s1.ToUpper

            If s1 <> s2 Then tb.Text = s2 : tb.SelectionStart = p

        End If

    End Sub

#End Region

#Region "Combo box loader"

    ''' <summary>
    ''' Fills the combo box from a table, optionally starting with "(None)" and "(All)" (or
    ''' AllTitle) entries, both with ID 0. It leaves out the row whose ID is NoID when NoID is
    ''' positive, keeps only rows with SubOfID = 0 when NoSubs is set, and adds any extra condition.
    ''' Rows are sorted by OrderField or, if that is blank, by the display field.
    ''' </summary>
    Public Sub LoadSubs(c As ComboBox, Tablename As String, IDFieldName As String, DisplayFieldName As String, Optional NoID As Integer = 0, Optional NoSubs As Boolean = True, Optional extra As String = "", Optional AllowNone As Boolean = True, Optional AllowAll As Boolean = False, Optional OrderField As String = "", Optional TheIDField As String = "", Optional AllTitle As String = "")

        Dim dt As DataTable
        Dim s2 As String

        Dim sq = ""

        c.Items.Clear()

        If AllowNone Then
            c.Items.Add(New MyComboItem("(None)", 0))
        End If

        If AllowAll Then
            If AllTitle = "" Then
                c.Items.Add(New MyComboItem("(All)", 0))
            Else
                c.Items.Add(New MyComboItem(AllTitle, 0))
            End If
        End If

        If ValidID(NoID) Then
            AddWhereClause(sq, IDFieldName & " <> " & NoID.ToString)
        End If

        If NoSubs Then
            AddWhereClause(sq, "SubOfID = 0")
        End If

        If extra <> "" Then
            AddWhereClause(sq, extra)
        End If

        s2 = OrderField
        If s2 = "" Then s2 = DisplayFieldName

        dt = MySQLGetDataTable("Select * from " & Tablename & sq & " ORDER BY " & s2, False)
        If MySQLModule.DTHasResults(dt, False) Then

            For i = 0 To dt.Rows.Count - 1
                c.Items.Add(New MyComboItem(dt.Rows(i)(DisplayFieldName), dt.Rows(i)(IDFieldName)))
            Next
            CleanupDT(dt)

        End If


    End Sub

    ''' <summary>
    ''' Swallows any exception from Focus, so a control that cannot take focus is silently ignored.
    ''' </summary>
    Public Sub MyControlFocus(C As Control)

        Try
            C.Focus()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Lists, combos, buttons and check boxes are disabled, while text boxes are made read-only
    ''' with a grey background so their text can still be selected and copied. Other control types
    ''' are left unchanged in both directions.
    ''' </summary>
    Public Sub MyLock(c As Control, locked As Boolean)

        If locked Then

            If TypeOf c Is ListBox Or TypeOf c Is ComboBox Or TypeOf c Is Button Or TypeOf c Is CheckBox Then
                c.Enabled = False
                c.TabStop = False
            End If

            If TypeOf c Is TextBox Or TypeOf c Is RichTextBox Then
                c.BackColor = SystemColors.ButtonFace
                c.TabStop = False
                If TypeOf c Is TextBox Then DirectCast(c, TextBox).ReadOnly = True
                If TypeOf c Is RichTextBox Then DirectCast(c, RichTextBox).ReadOnly = True
            End If

        Else

            If TypeOf c Is ListBox Or TypeOf c Is ComboBox Or TypeOf c Is Button Or TypeOf c Is CheckBox Then
                c.Enabled = True
                c.TabStop = True
            End If

            If TypeOf c Is TextBox Or TypeOf c Is RichTextBox Then
                c.BackColor = SystemColors.Window
                c.TabStop = True
                If TypeOf c Is TextBox Then DirectCast(c, TextBox).ReadOnly = False
                If TypeOf c Is RichTextBox Then DirectCast(c, RichTextBox).ReadOnly = False
            End If

        End If

    End Sub

    ''' <summary>
    ''' Selects the first item whose StringValue, or ToString for plain items, equals v exactly and
    ''' case-sensitively. Setting SelectedIndex raises the selection-changed events, and if nothing
    ''' matches the current selection is kept and False is returned.
    ''' </summary>
    Public Function FindComboStringValue(c As ComboBox, v As String) As Boolean

        Dim n As Integer

        For n = 0 To c.Items.Count - 1
            If TypeOf c.Items(n) Is MyComboItem Then
                If DirectCast(c.Items(n), MyComboItem).StringValue = v Then
                    c.SelectedIndex = n
                    Return True
                End If
            Else
                If c.Items(n).ToString = v Then
                    c.SelectedIndex = n
                    Return True
                End If
            End If
        Next

        Return False

    End Function

    ''' <summary>
    ''' Matches MyComboItem entries by IntValue and plain items by their GetInteger value, so a
    ''' non-numeric plain item counts as 0 and will match v = 0.
    ''' </summary>
    Public Function FindComboNumberValue(c As ComboBox, v As Integer) As Boolean

        Dim n As Integer

        For n = 0 To c.Items.Count - 1
            If TypeOf c.Items(n) Is MyComboItem Then
                If DirectCast(c.Items(n), MyComboItem).IntValue = v Then
                    c.SelectedIndex = n
                    Return True
                End If
            Else
                If GetInteger(c.Items(n)) = v Then
                    c.SelectedIndex = n
                    Return True
                End If
            End If
        Next

        Return False

    End Function

    ''' <summary>
    ''' Same lookup as FindComboNumberValue, applied to a ListBox.
    ''' </summary>
    Public Function FindListNumberValue(c As ListBox, v As Integer) As Boolean

        Dim n As Integer

        For n = 0 To c.Items.Count - 1
            If TypeOf c.Items(n) Is MyComboItem Then
                If DirectCast(c.Items(n), MyComboItem).IntValue = v Then
                    c.SelectedIndex = n
                    Return True
                End If
            Else
                If GetInteger(c.Items(n)) = v Then
                    c.SelectedIndex = n
                    Return True
                End If
            End If
        Next

        Return False

    End Function

#End Region


#Region "References"

    ''' <summary>
    ''' Writes the reference into Accounts.CRef only for a new account with a positive ID whose
    ''' reference is a whole, non-zero number. "0" fails the non-zero test, and "12.7" converts to 0
    ''' through GetInteger and is also skipped.
    ''' </summary>
    Public Sub UpdateRef(Ref As String, aid As Integer, IsNew As Boolean)

        If IsNew Then
            If Ref <> "" Then
                If ValidID(aid) Then
                    If IsNumeric(Ref) Then
                        If GetInteger(Ref) Then
                            Call MySQLExecute("UPDATE Accounts SET CRef = " & GetInteger(Ref) & " WHERE AccountID = " & aid.ToString, False, "", False)
                        End If
                    End If
                End If
            End If
        End If

    End Sub

#End Region

End Module
