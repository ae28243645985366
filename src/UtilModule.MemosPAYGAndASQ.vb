' Utility routines in a shared module that read and format accounting, client and job data, fill
' grid cells and edit RichTextBox contents. Most lookups build SQL text by concatenation and pass
' it to MySQLQuickQuery, which fills a DataTable, or to MySQLCheckQuery, which gives a Boolean;
' every DataTable filled here is released with CleanupDT. ASQOpen finds the export file and opens
' it through OpenASQFile; ASQCount, ASQPart, ASQGetHeader and ASQGetData then read through
' external routines, and ASQClose closes it. InsertRTFItem reads the global CRBTI flag to choose
' its separator, and InsertRTFItems and InsertRTFItem both rely on RemoveTrailingCRLF.
Imports System.IO
Imports System.Net.Sockets
Imports TenTec.Windows.iGridLib
Imports MySql.Data.MySqlClient
Imports System.Data.SQLite
Imports System.Runtime.InteropServices
Imports System.ComponentModel
Imports RtfPipe.Tokens
Imports Automation.Glob.GlobModule
Imports RtfPipe.Elements


Partial Module UtilModule

    ''' <summary>
    ''' Maps a one-letter document code to a label; any other code, including lowercase letters,
    ''' gives "?".
    ''' </summary>
    Public Function GetPOString(what As String) As String
        Select Case what
            Case "B"
                Return "Bill"
            Case "C"
                Return "Supplier credit"
            Case "P"
                Return "Purchase order"
            Case Else
                Return "?"
        End Select
    End Function

    ''' <summary>
    ''' The values FindPaymentStatus returns.
    ''' </summary>
    Public Enum PaymentStatusEnum
        PS_None = 0
        PS_Alloc = 1
        PS_Part = 2
    End Enum

    ''' <summary>
    ''' The integer result uses the same three values as PaymentStatusEnum. The what argument is
    ''' pasted into the SQL as a PayAlloc column name, so it must name a real column; it is not
    ''' quoted or escaped.
    ''' </summary>
    Public Function FindPaymentStatus(what As String, id As Integer) As Integer
        ' Find the payment status of the given ID (CLi,PO,SCi,Jobs)
        ' 0=No payments 1=Unreconciled payment 2=Reconciled payment
        Dim RS As DataTable = Nothing
        Dim st As Integer = 0

        ' An invalid ID gives PS_None without running any query.
        If Not ValidID(id) Then Return 0

        If MySQLQuickQuery("Select Payments.PaymentID from PayAlloc " &
                            "INNER JOIN Payments ON PayAlloc.PaymentID = " &
                            "Payments.PaymentID WHERE PayAlloc." & what & " = " & id, RS, False) Then

            ' At least one allocated payment exists, so the result is at least 1. It becomes 2 as
            ' soon as any one of those payments links to a reconciled transaction.
            st = 1
            For r As Integer = 0 To RS.Rows.Count - 1
                ' Looks for a Bill, Payroll or Deposit transaction whose TransLinkID is this
                ' payment and whose ReconcileID is positive. The first match ends the search.
                If MySQLCheckQuery("Select ReconcileID from Transactions " &
                                "WHERE (TransType = " & TransactionType.TT_Bill &
                                " OR TransType = " & TransactionType.TT_Payroll &
                                " OR TransType = " & TransactionType.TT_Deposit &
                                ") AND TransLinkID = " & RS.Rows(r)("PaymentID") &
                                " AND ReconcileID > 0 ", False) Then
                    ' The table is released here as well, because the early return skips the
                    ' cleanup below.
                    CleanupDT(RS)
                    Return 2
                End If
            Next
        End If

        CleanupDT(RS)

        Return st
    End Function

    ''' <summary>
    ''' Chooses the label for the other side of a transaction row. Entries give "*", transfers give
    ''' the FullAccount column, and payroll gives "LastName, FirstName" or "???" when no employee is
    ''' joined. Every other type falls to SecondAccountString.
    ''' </summary>
    Public Function OppositeAccount(RS As DataRow, ShowSmall As Boolean) As String
        Select Case RS("TransType")
            Case TransactionType.TT_Entry
                Return "*"

            Case TransactionType.TT_Transfer
                Return RS("FullAccount")

            Case TransactionType.TT_Payroll
                If IsDBNull(RS("EmployeeID")) Then Return "???"
                Return RS("ELastName") & ", " & RS("EFirstName")

            Case Else
                Return SecondAccountString(RS, ShowSmall)
        End Select
    End Function

    Public Function SecondAccountString(RS As DataRow, ShowSmall As Boolean, Optional extra As Boolean = False) As String
        Dim ss As String = ""

        ' Uppercase "C" and "S" rows are always labelled. Lowercase rows are labelled only when
        ' ShowSmall is set. Without ShowSmall the text starts with " - " so it can be appended to
        ' another label. For example, a private client with FirstName X and ClientCompany Y gives
        ' " - X Y".
        If RS("OtherType") = "C" Or (RS("OtherType") = "c" And ShowSmall) Then
            If Not ShowSmall Then ss &= " - "
            ' A client row with no joined ClientID shows "???" instead of a name.
            If IsDBNull(RS("ClientID")) Then
                ss &= "???"
            Else
                ' If client is private, show first name
                If RS("Private") And RS("FirstName") <> "" Then ss &= RS("FirstName") & " "
                ss &= RS("ClientCompany")
            End If
        End If

        If RS("OtherType") = "S" Or (RS("OtherType") = "s" And ShowSmall) Then
            If Not ShowSmall Then ss &= " - "
            If IsDBNull(RS("SupplierID")) Then
                ss &= "???"
            Else
                ss &= RS("Supplier")
            End If
        End If

        Return ss
    End Function

    ''' <summary>
    ''' Any exception from filling memos is swallowed, so a failed memo lookup never stops the
    ''' caller. The grid may then keep some "..." placeholders.
    ''' </summary>
    Public Sub InsertMemos(G As iGrid, BaseColumn As Integer, TypeColumn As Integer, MemoColumn As Integer)
        Try
            InsertMemos_(G, BaseColumn, TypeColumn, MemoColumn)

        Catch ex As Exception
            ' Ignore (just memos)
        End Try
    End Sub

    ''' <summary>
    ''' Fills every visible memo cell that holds the "..." placeholder. It batches the row IDs into
    ''' at most four OR-chained queries, one for each source table, then writes the results back by
    ''' matching IDs. Finally it blanks any placeholder that found no memo.
    ''' </summary>
    Private Sub InsertMemos_(G As iGrid, BaseColumn As Integer, TypeColumn As Integer, MemoColumn As Integer)
        ' Insert the memos into the grid
        Dim ms1 As String = ""
        Dim ms2 As String = ""
        Dim ms3 As String = ""
        Dim ms4 As String = ""
        Dim id As Integer
        Dim ty As String
        Dim RS As DataTable = Nothing

        ' Go thru rows building queries
        ' Can NOT use IN since one query can only handle one source
        For r As Integer = 0 To G.Rows.Count - 1
            ' Only rows inside the visible area are looked up. Off-screen rows keep their "..."
            ' placeholder for a later call.
            If GridRowIsVisible(G, r) Then
                If G.Cells(r, MemoColumn).Value = "..." Then
                    id = GetInteger(G.Cells(r, BaseColumn).Value)
                    ty = G.Cells(r, TypeColumn).Value

                    ' Ignore any bad Trans IDs (???)
                    If ValidID(id) Then
                        ' The type cell is compared with the display string of each transaction
                        ' type. Rows of any other type get no query, and the final pass clears
                        ' their placeholder.
                        Select Case ty
                            Case GetTransactionTypeString(TransactionType.TT_Entry)
                                If ms1 = "" Then
                                    ms1 = "Select TransactionID AS Trans,EntryMemo AS Mem" &
                                            " FROM Entries WHERE TransactionID = " & id
                                Else
                                    ms1 &= " OR TransactionID = " & id
                                End If

                            ' Transfers and payroll both keep their memo in the Payments Comments
                            ' column, so they share one query.
                            Case GetTransactionTypeString(TransactionType.TT_Transfer),
                                    GetTransactionTypeString(TransactionType.TT_Payroll)
                                If ms2 = "" Then
                                    ms2 = "Select TransID1 AS Trans,Comments AS Mem FROM Payments" &
                                            " WHERE TransID1 = " & id
                                Else
                                    ms2 &= " OR TransID1 = " & id
                                End If

                            Case GetTransactionTypeString(TransactionType.TT_Deposit)
                                If ms3 = "" Then
                                    ms3 = "Select TransID1 AS Trans,DepositMemo AS Mem FROM Deposits" &
                                            " WHERE TransID1 = " & id
                                Else
                                    ms3 &= " OR TransID1 = " & id
                                End If

                            Case GetTransactionTypeString(TransactionType.TT_Bill)
                                If ms4 = "" Then
                                    ms4 = "Select TransactionID AS Trans,Comments AS Mem FROM POs" &
                                            " WHERE TransactionID = " & id
                                Else
                                    ms4 &= " OR TransactionID = " & id
                                End If
                        End Select
                    End If
                End If
            End If
        Next

        ' Go thru queries, updating the grid
        For m As Integer = 1 To 4
            Dim ms As String = ""
            Select Case m
                Case 1
                    ms = ms1
                Case 2
                    ms = ms2
                Case 3
                    ms = ms3
                Case 4
                    ms = ms4
            End Select
            ' A query string stays empty when no row of that type needed it. In that case nothing
            ' runs and the table is not touched.
            If ms <> "" Then
                If MySQLQuickQuery(ms, RS, True) Then
                    ' Go thru each entry in the memo query/table
                    ' Search the grid for that trans ID
                    ' Amend the memo
                    ' NOTE: this might find multiple instances, so no exit until all checked
                    For Each RR As DataRow In RS.Rows
                        For r2 As Integer = 0 To G.Rows.Count - 1
                            If GridRowIsVisible(G, r2) Then
                                If G.Cells(r2, MemoColumn).Value = "..." Then
                                    id = GetInteger(G.Cells(r2, BaseColumn).Value)
                                    ' The grid is scanned again for each result row, which costs
                                    ' rows × results comparisons. Visibility and the placeholder
                                    ' are checked again so that only cells still waiting are
                                    ' written.
                                    If id = RR("Trans") Then
                                        G.Cells(r2, MemoColumn).Value = Flatten(RR("Mem"))
                                        ' Each result row fills every visible placeholder with
                                        ' that ID. A filled cell no longer reads "...", so it
                                        ' is not matched again.
                                    End If
                                End If
                            End If
                        Next
                    Next
                End If
                CleanupDT(RS)
            End If
        Next

        ' Reset ALL remaining "..."
        For r As Integer = 0 To G.Rows.Count - 1
            If GridRowIsVisible(G, r) Then
                ' Cells still holding "..." at this point had an invalid ID, an unhandled type or
                ' no matching record. They are cleared so the placeholder does not stay on screen.
                If G.Cells(r, MemoColumn).Value = "..." Then G.Cells(r, MemoColumn).Value = ""
            End If
        Next

    End Sub

    Public Function GridRowIsVisible(G As iGrid, r As Integer) As Boolean
        ' A row counts as visible only when its Y is strictly greater than 0 and strictly less
        ' than the grid height, so a row whose Y is exactly 0 is treated as hidden.
        If G.Rows(r).Y > 0 And G.Rows(r).Y < G.Height Then Return True
        Return False
    End Function

    Public Sub Negafy(G As iGrid, R As Integer, c As Integer)
        ' Negate the value in the given cell
        Dim tv = G.Cells(R, c).Value

        ' Non-numeric values are left unchanged. Numeric strings pass IsNumeric and are negated
        ' through late binding.
        If Not IsNumeric(tv) Then Exit Sub
        G.Cells(R, c).Value = -tv
    End Sub

    ''' <summary>
    ''' Returns True when another transaction on the same account already uses this reference. A row
    ''' is excluded only when both its type and its link ID match the given ones, which is how the
    ''' caller's own transaction is ignored.
    ''' </summary>
    Public Function FindRef(Ref As String, aid As Integer, ttype As TransactionType, LinkID As Integer) As Boolean
        ' See if this combination of ref/account/trans type/link exists
        ' Ignore any ties to itself

        If Ref = "" Then Return False
        If Not ValidID(aid) Then Return False

        Dim lid = LinkID
        ' An invalid link ID is compared as 0, so it still excludes rows of the same type whose
        ' link is 0.
        If Not ValidID(lid) Then lid = 0

        Return MySQLCheckQuery("Select TransactionID from Transactions WHERE " &
                      "TransRef = " & CreateMySQLQueryString(Ref) & " AND " &
                      "TransAccID = " & aid & " AND " &
                      "(TransType <> " & ttype & " OR TransLinkID <> " & lid & ")", False)
    End Function

    ''' <summary>
    ''' Works out the amount per pay period by converting the gross to a weekly figure, applying a
    ''' band rate minus a band offset, rounding, and converting back. For example, Weekly 500.40
    ''' gives 500.99. That falls in the band below 548, so 0.29 × 500.99 − 112.1942 = 33.0929, which
    ''' rounds to 33. Fortnightly 1000 goes through the same weekly 500.99 and gives 66.
    ''' </summary>
    Public Function CalcPAYG(Gross As Decimal, Period As String) As Decimal
        Dim f1 As Decimal
        Dim f2 As Decimal
        Dim r As Decimal

        Select Case Period
            Case "Daily"
                f1 = Gross * 7
            Case "Weekly"
                f1 = Gross
            Case "Fortnightly"
                f1 = Gross / 2
            Case "Monthly"
                f1 = Gross * 3 / 13
            Case Else
                ' Any other period string shows a message and returns −1, so callers must check
                ' for a negative result.
                MyMsgBox("Must have a valid payment period in order to calculate.", "Automation", False, "")
                Return -1
        End Select

        ' Add 99c (Helpful Book)
        f1 = GetDecimal(Int(f1) + 0.99)

        If f1 < 359 Then
            f2 = 0
            r = 0
        ElseIf f1 < 438 Then
            f2 = 0.19
            r = 68.3462
        ElseIf f1 < 548 Then
            f2 = 0.29
            r = 112.1942
        ElseIf f1 < 721 Then
            f2 = 0.21
            r = 68.3465
        ElseIf f1 < 865 Then
            f2 = 0.219
            r = 74.8369
        ElseIf f1 < 1282 Then
            f2 = 0.3477
            r = 186.2119
        ElseIf f1 < 2307 Then
            f2 = 0.345
            r = 182.7504
        ElseIf f1 < 3461 Then
            f2 = 0.39
            r = 286.5965
        Else
            f2 = 0.47
            r = 563.5196
        End If

        ' The result is the band rate times the weekly figure, minus the band's offset. Below 359
        ' both are zero, so the result is 0.
        r = f2 * f1 - r

        ' Round
        Dim rd = r - Int(r)
        r = Int(r)
        ' Fractions of 0.5 or more round up, so 33.5 gives 34 and 33.4999 gives 33.
        If rd >= 0.5 Then r += 1

        ' Return amount per period
        Select Case Period
            Case "Daily"
                r = r / 7
            Case "Weekly"
                ' Return r as it is
            Case "Fortnightly"
                r = r * 2
            Case "Monthly"
                ' Monthly reverses the earlier 3/13 scaling. For example, a weekly result of 30
                ' gives 30 × 13 / 3 = 130.
                r = (r * 13) / 3
        End Select

        ' Round again
        rd = r - Int(r)
        r = Int(r)
        ' The per-period amount is rounded a second time, so daily and monthly results are whole
        ' numbers too.
        If rd >= 0.5 Then r += 1

        Return r
    End Function

    Public Function GetFirstLine(s As String) As String
        Dim i As Integer
        Const linebreak As String = vbCrLf

        ' Only a full CR+LF pair counts as a break. A string with a lone LF comes back whole.
        i = InStr(1, s, linebreak)
        If i = 0 Then Return s
        Return Left(s, i - 1)
    End Function

    Public Function GetOtherLines(s As String) As String
        Dim i As Integer
        Const linebreak As String = vbCrLf

        i = InStr(1, s, linebreak)
        If i = 0 Then Return ""
        ' Skips the two-character break. For "ab" + CRLF + "cd", i is 3 and Right takes 6 − 3 − 1
        ' = 2 characters, giving "cd" before Flatten is applied.
        Return Flatten(Right(s, Len(s) - i - 1))
    End Function

    Public Function GetThisOrDefault(ThisString As String, DefaultValue As String) As String
        If String.IsNullOrEmpty(ThisString) Then Return DefaultValue
        Return ThisString
    End Function

    Public Function IsRepcoPart(pid As Integer) As Boolean
        If Not ValidID(pid) Then Return False
        ' True only when the part record exists and its SKU is not an empty string.
        Return MySQLCheckQuery("Select SKU FROM Parts WHERE PartID = " & pid & " AND SKU <> ''", False)
    End Function

    Public Function FixServiceDesc(CDesc As String, Comment As String) As String
        ' Only the exact, case-sensitive description "Labour discount" is changed, and only when
        ' the comment contains "Member# " including the trailing space.
        If CDesc = "Labour discount" AndAlso InStr(Comment, "Member# ") <> 0 Then Return "Discount"
        Return CDesc
    End Function

    Public Function ClientBlocked(CID As Integer) As Boolean
        If Not ValidID(CID) Then Return False
        ' An invalid ID reports the client as not blocked without querying.
        Return MySQLCheckQuery("Select Blocked FROM Clients WHERE ClientID = " & CID & " AND Blocked = True", False)
    End Function

    Public Function ASQOpen() As Boolean
        Dim ASQPath As String

        ' Tries two fixed install paths in turn and opens the first one that exists. If neither
        ' exists, it shows a message and returns False.
        ASQPath = "C:\Program Files\Auto-Tech\AutoService Quote 2006\Export.asq"
        If Not MyFileExists(ASQPath) Then

            ASQPath = "C:\Program Files\Auto-Tech\AutoService Quote 2007\Export.asq"
            If Not MyFileExists(ASQPath) Then
                MyMsgBox("Export.asq was not found.", "Automation", False, "")
                Return False
            End If
        End If

        Return OpenASQFile(ASQPath)
    End Function

    Public Function ASQClose() As Boolean
        Return CloseASQFile()
    End Function

    Public Function ASQCount() As Integer
        Return ASQPartsCount()
    End Function

    ''' <summary>
    ''' Reads one exported part into the ByRef outputs. The outputs are written even when GetASQPart
    ''' reports failure, so callers should check the Boolean result first.
    ''' </summary>
    Public Function ASQPart(i As Integer, ByRef PartNo As String, ByRef PartDesc As String,
                            ByRef Price As Decimal, ByRef Qty As Double, ByRef Total As Decimal) As Boolean
        Dim PN As String = ""
        Dim pnsize As Integer = 0
        Dim PD As String = ""
        Dim pdsize As Integer = 0
        Dim P As Double = 0
        Dim Q As Double = 0
        Dim T As Double = 0
        Dim TrimmedPN As String = ""
        Dim TrimmedPD As String = ""
        Dim rr As Boolean

        ' The strings are preallocated to a fixed width and the widths are passed along, so
        ' GetASQPart has buffers of known size to write into.
        pnsize = 21
        pdsize = 126
        PN = Space(pnsize)
        PD = Space(pdsize)
        rr = GetASQPart(i, PN, pnsize, PD, pdsize, P, Q, T)

        ' Ignore any trailing NULs
        TrimmedPN = PN
        ' Trim removes spaces first, then the loop removes trailing NUL characters one at a time
        ' from what is left.
        TrimmedPN = Trim(TrimmedPN)
        While Right(TrimmedPN, 1) = Chr(0)
            TrimmedPN = Left(TrimmedPN, Len(TrimmedPN) - 1)
        End While
        PartNo = TrimmedPN

        ' Ignore any trailing NULs
        TrimmedPD = PD
        TrimmedPD = Trim(TrimmedPD)
        While Right(TrimmedPD, 1) = Chr(0)
            TrimmedPD = Left(TrimmedPD, Len(TrimmedPD) - 1)
        End While
        PartDesc = TrimmedPD

        ' Price and total are converted with GetCurrency and the quantity with GetDouble before
        ' being handed back.
        Price = GetCurrency(P)
        Qty = GetDouble(Q)
        Total = GetCurrency(T)

        Return rr
    End Function

    Public Function ASQGetHeader() As String
        Dim HDR As String
        Dim size As Integer = 300

        ' A 300-character buffer of spaces is filled by GetHeader. The returned string is not
        ' trimmed here.
        HDR = Space(size)
        GetHeader(HDR, size)
        Return HDR
    End Function

    Public Function ASQGetData() As String
        Dim HDR As String
        Dim size As Integer = 300

        ' Same fixed 300-character buffer as ASQGetHeader, filled by GetData and returned without
        ' trimming.
        HDR = Space(size)
        GetData(HDR, size)
        Return HDR
    End Function

    ''' <summary>
    ''' Inserts text or RTF at the caret. When SpaceBefore is set, it first adds one separator
    ''' unless whitespace or a separator already comes before the caret.
    ''' </summary>
    Public Sub InsertRTFItem(c As RichTextBox, rt As String, Optional SpaceBefore As Boolean = False)
        Dim last As String
        Dim blank As Boolean
        Dim crlf = " "

        ' The separator is a space unless the global CRBTI flag selects CR/LF.
        If CRBTI Then crlf = vbCrLf ' CR/LF mode (unique to Repair Job Notes)

        If SpaceBefore Then
            ' Remove any trailing CR/LF to prevent blank lines
            If c.SelectionStart > 0 Then RemoveTrailingCRLF(c, c.SelectionStart, 2)

            ' See if we already have a space or fake space before this
            If c.SelectionStart > 0 Then
                last = Mid(c.Text, c.SelectionStart - 1, 1)
                ' A single CR or LF counts as an existing break. When the separator is CR/LF, this
                ' one-character check can only match through the vbCr and vbLf tests.
                If last = vbCr Or last = vbLf Or last = crlf Then blank = True
            End If
            ' Insert a space first
            If Not blank Then c.SelectedText = crlf
        End If

        ' Insert the new item (if any)
        Try
            ' IsRTF decides whether the string is inserted as formatted RTF or as plain text.
            If IsRTF(rt) Then
                c.SelectedRtf = rt
            Else
                c.SelectedText = rt
            End If
        Catch ex As Exception
            ' Insert failures are reported through HandleException and not rethrown.
            HandleException(ex, "while inserting RTF item", rt, "InsertRTFItem")
        End Try
    End Sub


    Public Sub InsertRTFItems(c As RichTextBox, Items As List(Of Integer), ItemType As String)
        Dim ins As Integer = 0
        For Each id In Items
            ' The counter rises for every ID, even ones that produce no text. So any item after
            ' the first gets a separator, even if earlier items inserted nothing.
            ins += 1

            Try
                Dim s As String = ""

                ' An unrecognised ItemType leaves s empty, so nothing is inserted for that item.
                Select Case ItemType
                    Case "Work Done"
                        s = GetWorkDoneDescription(id)
                    Case "Fault"
                        s = GetFaultDescription(id)
                    Case "Attachment"
                        s = GetAttachmentDescription(id)
                End Select

                If s <> "" Then InsertRTFItem(c, s, ins > 1)

            Catch ex As Exception
                HandleException(ex, "while inserting RTF items", "", "InsertRTFItems")
            End Try
        Next

        ' Remove any trailing blank lines
        RemoveTrailingCRLF(c, Len(c.Text))
    End Sub

    ''' <summary>
    ''' Works backwards from the 1-based position start, over CR and LF characters, up to Max of
    ''' them (−1 means no limit), and deletes them through the selection. For example, with "ab" +
    ''' CRLF and start 4, the loop reads LF, then CR, then stops at "b". That leaves i = 2 and cnt =
    ''' 3, so the two characters after "ab" are removed. The caret is moved as a side effect.
    ''' </summary>
    Public Sub RemoveTrailingCRLF(c As RichTextBox, start As Integer, Optional Max As Integer = -1)
        ' Remove trailing vbCrLf starting at end of text, or until Max chars, or no more room

        If Len(c.Text) = 0 Then Exit Sub    ' Nothing to do

        Dim i As Integer = start
        Dim cnt As Integer = 1

        While (Mid(c.Text, i, 1) = vbCr Or Mid(c.Text, i, 1) = vbLf) And (Max = -1 Or cnt <= Max)
            i -= 1
            cnt += 1
        End While

        If cnt > 1 Then
            ' After the loop, i is the 1-based position of the last kept character. This equals
            ' the 0-based SelectionStart of the first character to remove.
            c.SelectionStart = i
            c.SelectionLength = cnt - 1
            c.SelectedText = ""
        End If
    End Sub

    Public Function GetJobType(jid As Integer) As String
        Dim RS As DataTable = Nothing
        Dim rv As String = ""

        If Not ValidID(jid) Then Return ""

        If MySQLQuickQuery("Select JobType from Jobs where JobID = " & jid, RS, False) Then
            ' Only the first row is read. An invalid ID or a failed query gives an empty string.
            rv = RS.Rows(0)("JobType")
        End If
        CleanupDT(RS)

        Return rv
    End Function

    ''' <summary>
    ''' Shows a note icon in a cell, or removes it. The on state stores a single space and the off
    ''' state stores an empty string with no image (−1). The overload below does the same with a
    ''' column key.
    ''' </summary>
    Public Sub ShowNote(G As iGrid, r As Integer, c As Integer, onoff As Boolean, ImgIndex As Integer)
        If onoff Then
            G.Cells(r, c).ImageIndex = ImgIndex
            G.Cells(r, c).Value = " "
        Else
            G.Cells(r, c).ImageIndex = -1
            G.Cells(r, c).Value = ""
        End If
    End Sub

    Public Sub ShowNote(G As iGrid, r As Integer, colkey As String, onoff As Boolean, ImgIndex As Integer)
        If onoff Then
            G.Cells(r, colkey).ImageIndex = ImgIndex
            G.Cells(r, colkey).Value = " "
        Else
            G.Cells(r, colkey).ImageIndex = -1
            G.Cells(r, colkey).Value = ""
        End If
    End Sub

    ''' <summary>
    ''' Makes a form's comments tabs show whether comments exist, judged from any control named
    ''' HaveComments whose text is 1. Calling it again is harmless, because the " (!)" marker is
    ''' added or removed only when needed.
    ''' </summary>
    Public Sub ShowHaveComments(F As MyBaseFormClass)
        ' Check for Comments
        ' Use HaveComments control as it is common to both RI and CI (and survives onto the report file)
        Dim comm As Boolean = False
        Dim CC As List(Of Control) = GetAllFormControls(F)
        For Each C In CC
            If C.Name = "HaveComments" Then
                ' If several HaveComments controls exist, any one holding 1 turns the marker on.
                If GetInteger(C.Text) = 1 Then
                    comm = True
                End If
            End If
        Next
        For Each C In CC
            If TypeOf C Is TabControl Then
                For t = 0 To CType(C, TabControl).TabCount - 1
                    Dim tp As String = CType(C, TabControl).TabPages(t).Text
                    ' Any tab whose title contains "comments", in any letter case, gets the
                    ' marker, on every TabControl on the form.
                    If InStr(1, tp, "comments", CompareMethod.Text) <> 0 Then
                        If comm Then
                            If Right(tp, Len(" (!)")) <> " (!)" Then
                                tp &= " (!)"
                                CType(C, TabControl).TabPages(t).Text = tp
                            End If
                        Else
                            If Right(tp, Len(" (!)")) = " (!)" Then
                                ' Removes exactly the four-character " (!)" suffix and leaves the
                                ' rest of the title unchanged.
                                tp = Left(tp, Len(tp) - Len(" (!)"))
                                CType(C, TabControl).TabPages(t).Text = tp
                            End If
                        End If
                    End If
                Next
            End If
        Next
    End Sub

End Module
