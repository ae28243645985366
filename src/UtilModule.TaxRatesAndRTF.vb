' Helpers used by forms and invoicing code for date ranges, tax and labour pricing, service parts,
' rich text and field tidying. The date-range code finds the "DateCombo", "StartDate" and
' "EndDate" controls by name on a form. It fills the two text boxes from the combo's preset and
' then notifies forms derived from MyBaseFormClass, while manual date edits put the combo back to
' its first item. Tax, job and part helpers go through MySQLCheckQuery, MySQLQuickQuery and
' MySQLExecute, and labour rates come from the in-memory LabourRate list. The RTF helpers convert
' through a throwaway RichTextBox, and the Nav getters choose between two credential sets using
' the shared NavType value.
Imports System.Runtime.InteropServices
Imports Automation.Glob
Imports System.ComponentModel
Imports System.Data.Common
Imports System.Data.SQLite
Imports System.Drawing.Drawing2D
Imports System.Media
Imports System.Windows.Forms

Partial Module UtilModule

    ''' <summary>
    ''' Each of the three controls must exist under its exact name and be of the expected type,
    ''' otherwise the sub exits without changing anything; every date is written back as dd/MM/yy
    ''' text.
    ''' </summary>
    Private Sub MyDateComboClick(F As Form)
        Dim LF As Control = FindFormControl(F, "DateCombo")
        If LF Is Nothing Then
            GoTo Exit_Sub
        ElseIf Not TypeOf LF Is ComboBox Then
            GoTo Exit_Sub
        End If
        Dim DC As ComboBox = LF

        Dim TF As Control = FindFormControl(F, "StartDate")
        If TF Is Nothing Then
            GoTo Exit_Sub
        ElseIf Not TypeOf TF Is TextBox Then
            GoTo Exit_Sub
        End If
        Dim StartDate As TextBox = TF

        TF = FindFormControl(F, "EndDate")
        If TF Is Nothing Then
            GoTo Exit_Sub
        ElseIf Not TypeOf TF Is TextBox Then
            GoTo Exit_Sub
        End If
        Dim EndDate As TextBox = TF

        Dim I As Integer
        Dim D As Date
        Dim D2 As Date

        Select Case DC.Text
            Case "Today"
                StartDate.Text = Now.ToString("dd/MM/yy")
                EndDate.Text = Now.ToString("dd/MM/yy")
            Case "Week to date"
                ' Weekday with Monday first gives Monday=1 through Sunday=7, so on a Wednesday 1-3
                ' = -2 days lands on this week's Monday; the "Last week" case subtracts 7 more for
                ' the previous Monday and subtracts the weekday itself for the Sunday just gone.
                StartDate.Text = DateAdd("d", 1 - Weekday(Now, FirstDayOfWeek.Monday), Now).ToString("dd/MM/yy")
                EndDate.Text = Now.ToString("dd/MM/yy")
            Case "Month to date"
                ' Parsing "MMMM yyyy" text back with CDate yields the first day of that month, a
                ' step the quarter and month cases below reuse.
                StartDate.Text = CDate(Now.ToString("MMMM yyyy")).ToString("dd/MM/yy")
                EndDate.Text = Now.ToString("dd/MM/yy")
            Case "Quarter to date"
                I = (Month(Now) - 1) Mod 3
                StartDate.Text = DateAdd("m", -I, CDate(Format(Now, "MMMM yyyy"))).ToString("dd/MM/yy")
                EndDate.Text = Now.ToString("dd/MM/yy")
            Case "Year to date"
                StartDate.Text = Format(CDate(Format(Now, "1/1/yyyy")), "dd/MM/yy")
                EndDate.Text = Now.ToString("dd/MM/yy")
            Case "Financial year to date"
                ' Only the day and month of the tax year date are used; if the current month is
                ' earlier than its month, the financial year began in the previous calendar year,
                ' so a 6 April start seen in February 2024 gives 06/04/23.
                D = GetDateFromMyDate(TaxYearDate, "")
                If Month(Now) < Month(D) Then
                    D2 = DateAdd("yyyy", -1, Now)
                Else
                    D2 = Now
                End If
                StartDate.Text = CDate(Format(D, "dd/MMMM") & "/" & Format(D2, "yyyy")).ToString("dd/MM/yy")
                EndDate.Text = Now.ToString("dd/MM/yy")
            Case "Last week"
                StartDate.Text = DateAdd("d", 1 - Weekday(Now, FirstDayOfWeek.Monday) - 7, Now).ToString("dd/MM/yy")
                EndDate.Text = DateAdd("d", -Weekday(Now, FirstDayOfWeek.Monday), Now).ToString("dd/MM/yy")
            Case "Last month"
                StartDate.Text = DateAdd("m", -1, CDate(Format(Now, "MMMM yyyy"))).ToString("dd/MM/yy")
                EndDate.Text = DateAdd("d", -1, CDate(Format(Now, "MMMM yyyy"))).ToString("dd/MM/yy")
            Case "Last quarter"
                I = (Month(Now) - 1) Mod 3
                ' Continuing the May example, the last quarter runs from 1 May minus 4 months, 1
                ' January, to 1 April minus one day, 31 March.
                StartDate.Text = DateAdd("m", -I - 3, CDate(Format(Now, "MMMM yyyy"))).ToString("dd/MM/yy")
                EndDate.Text = DateAdd("d", -1, DateAdd("m", -I, CDate(Now.ToString("MMMM yyyy")))).ToString("dd/MM/yy")
            Case "Last year"
                StartDate.Text = DateAdd("yyyy", -1, CDate(Format(Now, "1/1/yyyy"))).ToString("dd/MM/yy")
                EndDate.Text = DateAdd("d", -1, CDate(Format(Now, "1/1/yyyy"))).ToString("dd/MM/yy")
            Case "Last financial year"
                D = GetDateFromMyDate(TaxYearDate, "")
                If Month(Now) < Month(D) Then
                    D2 = DateAdd("yyyy", -1, Now)
                Else
                    D2 = Now
                End If
                ' The current financial year's start is found as in the case above, then moved
                ' back one year for the start and one day for the end, so a 6 April 2023 start
                ' gives 06/04/22 to 05/04/23.
                StartDate.Text = DateAdd("yyyy", -1, CDate(D.ToString("dd MMMM") & " " & Format(D2, "yyyy"))).ToString("dd/MM/yy")
                EndDate.Text = DateAdd("d", -1, CDate(D.ToString("dd MMMM") & " " & Format(D2, "yyyy"))).ToString("dd/MM/yy")
            Case "All", "All dates"
                ' Clearing both boxes stands for an unbounded range.
                StartDate.Text = ""
                EndDate.Text = ""
            Case Else
                ' An unrecognised preset leaves both boxes as they are and also skips the
                ' notification below.
                GoTo Exit_Sub
        End Select

        ' Only forms derived from MyBaseFormClass receive the "DateRangeChange" message; other
        ' forms just get the new text.
        If TypeOf F Is MyBaseFormClass Then
            ThisFormMessage(F, "DateRangeChange", 0)
        End If

Exit_Sub:
    End Sub


    Sub MyDateEdit(F As Form, c As Control, Key As Integer)
        GetMyDateFromString(c.Text)

        Dim LF As Control = FindFormControl(F, "DateCombo")
        If LF Is Nothing Then
            GoTo Exit_Sub
        ElseIf Not TypeOf LF Is ComboBox Then
            GoTo Exit_Sub
        End If
        Dim DC As ComboBox = LF

        ' After a manual edit the combo returns to its first item, so it no longer shows the
        ' preset that filled the dates; changing SelectedIndex can raise the combo's own selection
        ' events.
        DC.SelectedIndex = 0

Exit_Sub:
    End Sub

    Sub MyDateUpdate(F As Form)
        'This function called if any change made to a date picker relating
        'to 1 or more control fields

        Dim LF As Control = FindFormControl(F, "DateCombo")
        If LF Is Nothing Then
            GoTo Exit_Sub
        ElseIf Not TypeOf LF Is ComboBox Then
            GoTo Exit_Sub
        End If
        Dim DC As ComboBox = LF

        DC.SelectedIndex = 0

Exit_Sub:
    End Sub

    Function VehicleHasComments(VID As Integer) As Boolean
        If Not ValidID(VID) Then Return False

        ' True when at least one Comments row is linked to this vehicle; an invalid ID returns
        ' False without querying.
        Dim ok As Boolean = MySQLCheckQuery("Select True FROM Comments WHERE LinkType = 'Vehicle' AND LinkID = " & VID.ToString, False)

        Return ok
    End Function

    Public Function GetTaxRate(tcid As Integer) As Double
        Dim DT As DataTable = Nothing
        Dim TaxRate As Double = 0

        If Not ValidID(tcid) Then Return TaxRate

        ' A failed query leaves the rate at 0; a successful one is taken to have at least one row,
        ' and only the first row's Rate is read.
        If MySQLQuickQuery("Select Rate FROM TaxCodes WHERE TaxCodeID = " & tcid, DT, False) Then
            TaxRate = DT.Rows(0)("Rate")
        End If

        ' CleanupDT runs on both paths, so DT is released whether or not a rate was found.
        CleanupDT(DT)

        Return TaxRate
    End Function

    Public Sub CalcTax(c As Control, TaxRate As Double, addtax As Integer)
        Dim amt As Decimal = GetCurrency(c.Text)

        ' addtax 1 grosses a net amount up (100 at 0.2 becomes 120), -1 strips tax from a gross
        ' amount (120 becomes 120 - 20 = 100), and any other value leaves the text unchanged; a
        ' zero amount is never rewritten.
        If addtax = 1 Then
            If amt <> 0 Then
                c.Text = FormatCurrency(amt + amt * TaxRate)
            End If
        ElseIf addtax = -1 Then
            If amt <> 0 Then
                c.Text = FormatCurrency(amt - CalcTaxAmt(amt, TaxRate))
            End If
        End If
    End Sub

    Public Function CalcTaxAmt(amt As Decimal, TaxRate As Double) As Decimal
        'VB round uses "bankers rounding" and need round away from zero.
        Try
            ' Treats amt as tax-inclusive: the tax part is amt minus amt/(1+rate), so 120 at 0.2
            ' gives 120 - 100 = 20 before MyRound; any exception yields 0 tax.
            Return MyRound(GetDecimal(amt - amt / (TaxRate + 1)))
        Catch ex As Exception
            'this can happen if the net amount reduced to -0.01 before being rounded to 0.00
            'when calculating tax elements of an invoice.
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' LRSID is looked up in LabourRate first; if it is missing, a second pass uses
    ''' LabourServiceID, and if that is also missing the result stays 0. The Temp check ends the
    ''' loop after that second pass, and when LRSID already equals LabourServiceID only one pass
    ''' runs. PriceType indexes RateInc or RateEx, chosen by Inc.
    ''' </summary>
    Public Function GetLabourRate(LRSID As Integer, PriceType As Integer, Optional Inc As Boolean = False) As Decimal
        Dim I As Integer

        Dim Temp As Integer = LRSID

        GetLabourRate = 0
        Do
            For I = 0 To LabourRate.Count - 1
                If LabourRate(I).ServiceID = Temp Then
                    If Inc Then
                        GetLabourRate = LabourRate(I).RateInc(PriceType)
                    Else
                        GetLabourRate = LabourRate(I).RateEx(PriceType)
                    End If
                    Exit Function
                End If
            Next
            If Temp = LabourServiceID Then Exit Function

            Temp = LabourServiceID
        Loop
    End Function

    Public Function GetStandardLabourRate() As Decimal
        Dim Price As Decimal

        ' Price type 1 of the default labour service, excluding tax.
        Price = GetLabourRate(LabourServiceID, 1, False)

        Return Price
    End Function

    Public Function IsLabourService(Code As String) As Boolean
        ' Case-insensitive test of the first three characters; codes shorter than three characters
        ' are compared whole and so never match.
        IsLabourService = (LCase(Left(Code, 3)) = "lab")
    End Function

    Public Function FixedPriceService(jid As Integer, sid As Integer) As Boolean
        ' True only when the job has an item for this service with FixedPrice set.
        FixedPriceService = MySQLCheckQuery("Select FixedPrice FROM JobItems WHERE JobID = " & jid & " AND ServiceID = " & sid & " AND FixedPrice = True", False)
    End Function

    Public Sub AddServicePart(sid As Integer, pid As Integer, Q As Double, addto As Boolean)
        Dim Query As String

        Query = "Select * from ServiceParts WHERE ServiceID = " & sid & " AND PartID = " & pid
        ' An existing row is either increased by Q (addto True) or overwritten with Q; a missing
        ' row is inserted with Q whatever addto is.
        If MySQLCheckQuery(Query, False) Then
            If addto Then
                Query = "UPDATE ServiceParts SET Quantity = Quantity + " & Q & " WHERE ServiceID = " & sid & " AND PartID = " & pid
            Else
                Query = "UPDATE ServiceParts SET Quantity = " & Q & " WHERE ServiceID = " & sid & " AND PartID = " & pid
            End If
            MySQLExecute(Query, False, "", False)
        Else
            Query = "INSERT INTO ServiceParts (ServiceID, PartID, Quantity) VALUES (" & sid & "," & pid & "," & Q & ")"
            MySQLExecute(Query, False, "", False)
        End If
    End Sub

    Public Function LineCount(s As String) As Integer
        'No. Lines = No. Line Breaks + 1
        Dim n As Integer = 1
        Dim i As Integer = 1
        ' Counts CRLF pairs: "a" & vbCrLf & "b" & vbCrLf & "c" gives 3 and an empty string gives
        ' 1. Restarting one past the match keeps the same pair from being found again, and a lone
        ' CR or LF is not counted.
        Do While InStr(i, s, vbCrLf) > 0
            i = InStr(i, s, vbCrLf) + 1
            n += 1
        Loop
        Return n
    End Function

    Function ConvertRTFToPlainText(input As String) As String
        ' Input that is not RTF, such as plain text, is returned unchanged.
        If IsRTF(input) Then
            ' Use a temporary RichTextBox to convert RTF to plain text
            Using rtfBox As New RichTextBox()
                rtfBox.Rtf = input
                Return rtfBox.Text
            End Using
        Else
            Return input
        End If
    End Function

    Function ConvertPlainTextToRTF(input As String) As String
        ' Convert plain text to RTF format
        Using rtfBox As New RichTextBox()
            ' Setting Text and reading Rtf lets the RichTextBox build the RTF header and escaping.
            rtfBox.Text = input
            Return rtfBox.Rtf
        End Using
    End Function

    Private Function GetHtmlFromClipboard() As String
        Dim clipboardContent As String = Nothing
        Try
            ' Returns Nothing when the clipboard holds no HTML or cannot be read; errors are only
            ' written to the console.
            Dim dataObject As IDataObject = Clipboard.GetDataObject()
            If dataObject IsNot Nothing AndAlso dataObject.GetDataPresent(DataFormats.Html) Then
                clipboardContent = dataObject.GetData(DataFormats.Html).ToString()
            End If
        Catch ex As Exception
            Console.WriteLine("Error retrieving HTML from clipboard: " & ex.Message)
        End Try
        Return clipboardContent
    End Function

    ''' <summary>
    ''' Anything that is not a string, such as Nothing or a database null, gives ""; plain strings
    ''' come back unchanged rather than as HTML, and a conversion error also gives "".
    ''' </summary>
    Function ConvertRtfToHtml(rtfObject As Object, Optional UseFixedFont As Boolean = False) As String
        'Convert RTF to HTML using RtfPipe

        If Not TypeOf rtfObject Is String Then Return ""

        Dim rtfText As String = rtfObject.ToString()
        If Not IsRTF(rtfText) Then Return rtfText

        Try
            Return RtfPipe.Rtf.ToHtml(rtfText)
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' A value that is not a string is dropped and RegularString alone is returned; a plain string
    ''' simply has RegularString put in front of it.
    ''' </summary>
    Function ConcatStringToRTF(RegularString As String, rtfObject As Object) As String
        'Inserts RegularString at the start of rtfObject as RTF
        'ONLY if rtfObject is RTF!
        If Not TypeOf rtfObject Is String Then Return RegularString

        Dim rtf As String = rtfObject.ToString()
        If Not IsRTF(rtf) Then Return RegularString & rtf

        'Convert the regular string to RTF
        Using rtfBox As New RichTextBox()
            'Use an invisible richtextbox to convert the regular string to RTF and then concatenate
            rtfBox.Rtf = rtf
            ' A zero-length selection at position 0 makes the SelectedText assignment an insertion
            ' before the existing content rather than a replacement.
            rtfBox.SelectionStart = 0
            rtfBox.SelectionLength = 0
            rtfBox.SelectedText = RegularString
            Return rtfBox.Rtf
        End Using
    End Function

    Public Function IsRTF(input As Object) As Boolean
        If Not TypeOf input Is String Then Return False

        Dim TestVal As String = input.ToString()

        If String.IsNullOrEmpty(TestVal) Then Return False

        ' Leading whitespace is allowed, but the "{\rtf1" marker is matched case-sensitively.
        Return TestVal.TrimStart().StartsWith("{\rtf1")
    End Function

    Public Function IsRTFStringEmpty(input As Object) As Boolean
        ' Values that are not strings, Nothing and "" all count as empty, and RTF counts as empty
        ' when its visible text is only whitespace.
        If Not TypeOf input Is String Then Return True

        Dim TestVal As String = input.ToString()

        If String.IsNullOrEmpty(TestVal) Then Return True

        If IsRTF(TestVal) Then
            Using rtfBox As New RichTextBox()
                rtfBox.Rtf = TestVal
                Return String.IsNullOrWhiteSpace(rtfBox.Text)
            End Using
        Else
            ' Not an RTF string; check if it's a non-empty plain string
            Return String.IsNullOrWhiteSpace(TestVal)
        End If
    End Function

    Public Sub MakeLikeMoney(C As Control)
        ' Text that is not numeric is left as typed rather than cleared.
        If IsNumeric(C.Text) Then
            C.Text = FormatCurrency(GetCurrency(C.Text))
        End If
    End Sub

    Function CheckDoubleField(C As Control) As Double

        'Checks whether field is double and fills in gaps with zero
        'or deletes field and returns zero if the string is not numeric

        If C.Text = "" Then Return 0
        ' Blank text returns 0 without touching the box; text that is not numeric is wiped and
        ' also returns 0.
        If Not IsNumeric(C.Text) Then
            C.Text = ""
            Return 0
        End If

        Return GetDouble(C.Text)
    End Function

    Function CheckCurrencyField(C As Control) As Decimal

        'Checks whether field is currency and fills in gaps with zero
        'or deletes field and returns zero if the string is not numeric

        If C.Text = "" Then Return 0
        ' Same rules as CheckDoubleField, but the value is parsed with GetCurrency into a Decimal.
        If Not IsNumeric(C.Text) Then
            C.Text = ""
            Return 0
        End If

        Return GetCurrency(C.Text)
    End Function

    Function Tidy(this As String) As String
        ' VB Trim removes spaces only, so trailing CRLF pairs are stripped in the loop and the
        ' result trimmed again: "  abc" & vbCrLf & vbCrLf & " " becomes "abc"; a lone trailing CR
        ' or LF stays.
        Tidy = Trim(this)
        Do While Right(Tidy, Len(vbCrLf)) = vbCrLf
            Tidy = Left(Tidy, Len(Tidy) - Len(vbCrLf))
        Loop
        Tidy = Trim(Tidy)
    End Function

    Public Sub SetNavType(Optional ChosenNav As String = NavTypeNav)
        ' Any value other than NavTypePro is stored as NavTypeNav, so NavType only ever holds one
        ' of the two.
        NavType = ChosenNav
        If NavType <> NavTypePro Then NavType = NavTypeNav
    End Sub

    Public Function GetNavType() As String
        ' An unset NavType is set to NavTypeNav on first read.
        If NavType = "" Then SetNavType(NavTypeNav)
        GetNavType = NavType
    End Function
    Public Function GetNavSitecode() As String
        ' These getters read NavType directly rather than through GetNavType, so an empty NavType
        ' selects the Nav credentials.
        If NavType = NavTypePro Then
            GetNavSitecode = PROSitecode
        Else
            GetNavSitecode = NavSitecode
        End If
    End Function
    Public Function GetNavUsername() As String
        If NavType = NavTypePro Then
            GetNavUsername = PROUsername
        Else
            GetNavUsername = NavUsername
        End If
    End Function

    Public Function GetNavPassword() As String
        If NavType = NavTypePro Then
            GetNavPassword = PROPassword
        Else
            GetNavPassword = NavPassword
        End If
    End Function


    Function JobClosed(jid As Integer) As Boolean
        If Not ValidID(jid) Then Return False

        ' A job counts as closed when its ClosedDate is above 0; an invalid ID gives False without
        ' querying.
        Return MySQLCheckQuery("Select ClosedDate from Jobs where JobID = " & jid & " AND ClosedDate > 0", False)
    End Function

    Public Function CalcDueDate(InvDate As Integer, Terms As String) As Integer
        ' An InvDate of 0 is returned as 0 without any date conversion.
        If InvDate = 0 Then Return 0

        Dim w As Date
        Dim i As Date = GetDateFromMyDate(InvDate, "")
        w = i
        ' Terms not listed leave the due date equal to the invoice date, the same as the cash
        ' terms.
        Select Case Terms
            Case "Cash", "Cash on delivery"
                w = i
            Case "7 days"
                w = DateAdd(DateInterval.Day, 7, i)
            Case "14 days"
                w = DateAdd(DateInterval.Day, 14, i)
            Case "21 days"
                w = DateAdd(DateInterval.Day, 21, i)
            Case "30 days"
                w = DateAdd(DateInterval.Day, 30, i)
            Case "30 days EOM"
                'Bit convoluted - i+2 months at the first day of that month then -1 day to get last day of next month
                w = DateAdd(DateInterval.Day, -1, CDate(DateAdd(DateInterval.Month, 2, i).ToString("1 MMMM yyyy")))
        End Select

        CalcDueDate = GetMyDateFromDate(w)

    End Function

End Module
