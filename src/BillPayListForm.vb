Option Explicit On

Imports System.IO
Imports TenTec.Windows.iGridLib
Imports Automation.Glob

''' <summary>
''' Lists supplier payments under the current filters. Most filters become SQL in WhereClause; the
''' invoice-number filter is applied row by row through RestrictList.
''' </summary>
Public Class BillPayListForm

    ''' <summary>
    ''' The last where clause built by CalcWhereClause, kept so a changed filter can be detected. It
    ''' is appended straight after the joins in RefreshBillGrid_, so when it is not empty it has to
    ''' carry its own leading space and WHERE.
    ''' </summary>
    Private WhereClause As String = ""

    ''' <summary>
    ''' The invoice filter settings behind the current RestrictList. The starting values (unchecked,
    ''' empty) count as "no filter yet".
    ''' </summary>
    Private CurrentRestrictInv As Boolean = False
    Private CurrentInvNo As String = ""
    ''' <summary>
    ''' PaymentIDs allocated to invoices whose reference matches InvNo. The list restricts the rows
    ''' only while RestrictInvActive is set.
    ''' </summary>
    Private RestrictList As New List(Of Integer) ' used to inv no filter
    Private RestrictInvActive As Boolean = False

    Private Sub CreateImageList()

        'this routine is used to create the datagrid image list,
        'from the bitmap resources

        Dim imageList1 As New ImageList

        ' Image 0 is the tick and image 1 is the cross. RefreshBillGrid_ sets ImageIndex by these
        ' positions, so keep this order.
        imageList1.Images.Add(My.Resources.ImageResource.tickpic)
        imageList1.Images.Add(My.Resources.ImageResource.crosspic)

        BillGrid.ImageList = imageList1

    End Sub

    ''' <summary>
    ''' Turns on the supplier and invoice filters and clears the other filters, then loads the grid
    ''' once.
    ''' </summary>
    Public Sub SetFilters(ByVal supid As Integer, ByVal TheSupplier As String, ByVal TheInvNo As String)

        'this sub is entry point from Expenses form, to set filters to
        'restrict by inv number and supplier

        FormReady = False

        ' FormReady stays False while these controls change, so their change handlers can still
        ' rebuild the where clause but cannot reload the grid.
        DateCombo.Text = "All dates"
        TypeCombo.Text = "All types"
        Unallocated.Checked = False
        ' This must match the "All media" entry that LoadSubs adds in Load, or the media filter
        ' stays as it was.
        MediaCombo.Text = "All media"
        SupplierID.Text = CStr(supid)
        Supplier.Text = TheSupplier
        RestrictSupplier.Checked = True
        InvNo.Text = TheInvNo
        RestrictInv.Checked = True
        FormReady = True

        RefreshBillGrid()

    End Sub

    Private Sub BillPayListForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        'this sub is called up when the form is first loaded, to set
        'stuff up once-only

        'assume the form is not ready until it has completely loaded
        FormReady = False

        ' Created before any rows are filled, because the tick and cross cells refer to this image
        ' list.
        CreateImageList()

        MyDateComboLoad(Me, False, "")

        BigForm(Me)

        'setup the listview column headers
        SetupBillGrid()

        'load the combos
        LoadSubs(MediaCombo, "MediaTypes", "MediaTypeID", "MediaType", 0, False, "BillPayment = True", False, True, "", "", "All media")

        'set combos to first entry (all...)
        MediaCombo.SelectedIndex = 0

        TypeCombo.SelectedIndex = 0

        FormReady = True

        ' This is the first grid load, run only after all controls and combos hold their starting
        ' values.
        RefreshBillGrid()

        ' DoFormTimer is what picks up invoice-number typing, which no other event applies.
        BeginFormTimer(1000)

    End Sub

    ''' <summary>
    ''' Typing in InvNo changes nothing in WC, so this is the path that notices the invoice filter
    ''' and rebuilds RestrictList.
    ''' </summary>
    Public Overrides Sub DoFormTimer()

        'timer event - used to try the inv number filter after waiting for
        'them to stop typing

        'form idle - there are key changes - refresh the bill grid
        If CalcWhereClause() Then
            RefreshBillGrid()
        End If

    End Sub

    Public Overrides Sub MyEvent(ByVal what As String, ByVal id As Object)

        Dim TheSupplierID As Integer

        'process a form event subscription

        Select Case what

            Case "StartDate", "EndDate"
                ' Runs before CalcWhereClause so the date text boxes hold the new range when they
                ' are read.
                MyDateUpdate(Me)
                'refresh the bill grid
                If CalcWhereClause() Then
                    RefreshBillGrid()
                End If

            Case "DateRangeChange"
                'refresh the bill grids
                If CalcWhereClause() Then
                    RefreshBillGrid()
                End If

            ' The data has changed even though the filters have not, so the grid reloads without
            ' checking CalcWhereClause.
            Case "Bill Payment Update", "Bill Update", "Supplier Credit Update"
                'this event is broadcast when bill payment info is updated
                RefreshBillGrid()

            Case "Supplier"

                'picklist has come back
                TheSupplierID = GetInteger(id)

                ' The supplier filter reads this hidden box. It applies only while
                ' RestrictSupplier is checked.
                SupplierID.Text = TheSupplierID.ToString()
                Supplier.Text = GetSupplier(TheSupplierID, False)

                If CalcWhereClause() Then
                    RefreshBillGrid()
                End If

        End Select

    End Sub

    Sub SetupBillGrid()

        'this sub is used to setup the bill grid

        SetupGridFromArray(BillGrid, {"_PaymentID", "Date", "Amount", "Allocated", "Supplier", "Media", "Record", "Account", "Exported", "Emailed", "^"})

        BillGrid.Cols(3).ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
        BillGrid.Cols(8).ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter
        BillGrid.Cols(9).ColHdrStyle.TextAlign = iGContentAlignment.MiddleCenter

        'set format for date and bill amount
        BillGrid.Cols(1).CellStyle.FormatString = "{0:MyDate}"
        BillGrid.Cols(1).CellStyle.FormatProvider = New MyDateFormatProvider
        BillGrid.Cols(2).CellStyle.FormatString = "{0:C2}"

    End Sub

    Public Sub RefreshBillGrid()

        'this sub is used to refresh the bill grid

        Static ReEntry As Boolean = False

        ' The Load and SetFilters handlers set FormReady to False so that control changes made
        ' there do not each trigger a grid load.
        If FormReady = False Then Exit Sub

        'no re-entry allowed to this routine until complete
        If ReEntry Then Exit Sub
        ReEntry = True

        Try

            RefreshBillGrid_()

        Catch ex As Exception
            If FormReady Then 'don't show errors on initial startup cos we just trap them
                DisplayException(ex, "refreshing the grid", "", "RefreshBillGrid")
            End If
        End Try

        ReEntry = False

    End Sub

    Private Sub RefreshBillGrid_()

        'this is the subroutine that does the actual work of RefreshBillGrid

        Dim DT As DataTable
        Dim inv As Integer
        Dim SQL As String

        ' Inside this sub, InvNo is this Integer and not the invoice-number text box.
        Dim InvNo As Integer

        Dim Row As Integer

        If FormReady = False Then Exit Sub

        'calc where clause based on form settings
        'ignore whether it has changed or not, it has not been done if
        'a timed refresh in done
        CalcWhereClause()

        WaitOn()

        'formatting and check columns stops the screen flickering
        BillGrid.BeginUpdate()
        Try

        ' The grid is cleared and refilled on every refresh, so current row and ticks are not
        ' kept.
        BillGrid.Rows.Count = 0

        SQL = "SELECT Payments.*," _
            & "Supplier,MediaType,Account FROM ((Payments INNER JOIN Suppliers ON Payments.SupplierID = Suppliers.SupplierID) " _
            & "LEFT JOIN Accounts ON Payments.AccountID = Accounts.AccountID)" _
            & " LEFT JOIN MediaTypes ON Payments.MediaTypeID = MediaTypes.MediaTypeID" & Me.WhereClause _
            & " ORDER BY PaymentDate DESC, PaymentID DESC"

        DT = Nothing
        If MySQLQuickQuery(SQL, DT, False) Then
            For inv = 0 To DT.Rows.Count - 1

                With DT.Rows(inv)

                    ' Matching is done here rather than in SQL, so a payment shows only if its
                    ' PaymentID is in RestrictList.
                    If RestrictInvActive Then
                        'need to restrict list
                        Dim Found As Boolean = False
                        For Each InvNo In RestrictList
                            If InvNo = .Item("PaymentID") Then
                                Found = True
                                Exit For
                            End If
                        Next
                        If Not Found Then Continue For
                    End If

                    BillGrid.Rows.Add()
                    ' The row just added is always the last one.
                    Row = BillGrid.Rows.Count - 1

                    BillGrid.Cells(Row, 0).Value = .Item("PaymentID")
                    BillGrid.Cells(Row, 1).Value = .Item("PaymentDate")
                    BillGrid.Cells(Row, 2).Value = .Item("PaymentAmount")
                    If .Item("PaymentAmount") < 0 Then
                        BillGrid.Cells(Row, 2).ForeColor = Color.Red
                    End If

                    If .Item("Remainder") = 0 Then
                        ' A single space (rather than an empty string) is the value shown with the
                        ' tick image.
                        BillGrid.Cells(Row, 3).Value = " "
                        BillGrid.Cells(Row, 3).ImageIndex = 0
                    Else
                        BillGrid.Cells(Row, 3).Value = ""
                        BillGrid.Cells(Row, 3).ImageIndex = 1
                    End If

                    BillGrid.Cells(Row, 4).Value = .Item("Supplier")
                    If .Item("OnHold") = 1 Then
                        BillGrid.Cells(Row, 4).Value = "[ON HOLD] " & BillGrid.Cells(Row, 4).Value
                    End If

                    ' A MediaTypeID of -1 has no MediaTypes row, so it gets a fixed label instead.
                    If .Item("MediaTypeID") = -1 Then
                        BillGrid.Cells(Row, 5).Value = "Unapplied credit"
                    Else
                        BillGrid.Cells(Row, 5).Value = .Item("MediaType")
                    End If

                    BillGrid.Cells(Row, 6).Value = .Item("Record")
                    If .Item("AccountID") = 0 Then
                        BillGrid.Cells(Row, 7).Value = "n/a"
                    Else
                        BillGrid.Cells(Row, 7).Value = .Item("Account")
                    End If

                    'ABAD export - use a tick for exported
                    If GetBoolean(.Item("ABAD")) Then
                        ' This single-space value is what BillGrid_CellClick tests to detect a
                        ' payment that was already exported.
                        BillGrid.Cells(Row, 8).Value = " "
                        BillGrid.Cells(Row, 8).ImageIndex = 0
                    End If

                    ' Dates are held as integers here; 0 means the payment was never sent.
                    If .Item("SentDate") <> 0 Then
                        BillGrid.Cells(Row, 9).Value = " "
                        BillGrid.Cells(Row, 9).ImageIndex = 0
                    End If

                End With

            Next
        End If
        CleanupDT(DT)

        ' The footer totals the Amount column for the rows currently shown.
        BillGrid.Footer.Cells(0, 2).AggregateFunction = iGAggregateFunction.Sum

        Finally
        BillGrid.EndUpdate()

        WaitOff()
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the where clause and stores it in WhereClause. Returns True when the clause or the
    ''' invoice-filter results changed, which tells the caller to reload the grid.
    ''' </summary>
    Private Function CalcWhereClause() As Boolean

        'this function is used to setup the where clause for the form,
        'depending on what data types are wanted

        'returns True if the clause has changed (or the restrict inv keys have changed), otherwise returns False (if it's not changed)

        Dim WC As String

        'start with nothing
        WC = ""

        If RestrictSupplier.Checked And ValidID(SupplierID.Text) Then
            ' The ID is joined into the SQL text, and only when ValidID accepts it.
            AddWhereClause(WC, "Payments.SupplierID = " & SupplierID.Text)
        End If

        If Me.Unallocated.Checked Then
            AddWhereClause(WC, "Remainder <> 0")
        End If

        Dim Start As Integer = GetMyDateFromString(StartDate.Text)
        Dim Finish As Integer = GetMyDateFromString(EndDate.Text)

        ' A date of zero or less adds no bound on that side.
        If Start > 0 Then AddWhereClause(WC, "PaymentDate >= " & Start)
        If Finish > 0 Then AddWhereClause(WC, "PaymentDate <= " & Finish)

        ' These index values follow the TypeCombo item order set in the designer: 0 = all, 1 =
        ' bills/supplier credits, 2 = super/tax.
        Select Case TypeCombo.SelectedIndex
            Case 1 'bills
                AddWhereClause(WC, "POID >= 0")
            Case 2 ' super/tax
                AddWhereClause(WC, "POID < 0")
            Case 0

        End Select

        ' Index 0 is "All media"; the other items carry the media type ID in IntValue.
        If MediaCombo.SelectedIndex > 0 Then
            AddWhereClause(WC, "Payments.MediaTypeID = " & MediaCombo.Items(MediaCombo.SelectedIndex).IntValue)
        End If

        If Me.OnHold.Checked Then
            AddWhereClause(WC, "OnHold = 1")
        End If

        Dim RestrictKeysChanged As Boolean = False
        'note - if these 'currentX' values are not set, it sets the
        'restrict key change
        'these identify the filter options in the previous where clause
        If RestrictInv.Checked = CurrentRestrictInv And InvNo.Text = CurrentInvNo Then

            'no change in filter options

        Else

            Dim OldRestrictListCount As Integer = RestrictList.Count
            Dim OldRestrictInvActive As Boolean = RestrictInvActive

            'clear the restrict list
            RestrictList.Clear()

            'now re-set the restrict list, based on the user options
            If RestrictInv.Checked And Not InvNo.Text = "" Then
                'fill the restrictlist with all payments that match the inv no
                Dim SQL As String

                'filtering on supplier inv no - need to search the allocations for the invoices
                'then add in pos/tax for amount allocated to matching invoices

                SQL = "select DISTINCT PaymentID from PayAlloc INNER JOIN POs ON PayAlloc.POID = POs.POID WHERE PORef LIKE " & CreateMySQLQueryString("%" & InvNo.Text & "%")

                Dim DT As DataTable
                Dim Row As Integer

                DT = Nothing
                If MySQLQuickQuery(SQL, DT, False) Then
                    For Row = 0 To DT.Rows.Count - 1
                        Dim ID As Integer = CInt(DT.Rows(Row).Item("PaymentID"))
                        RestrictList.Add(ID)
                    Next
                End If
                CleanupDT(DT)


            End If

            'return globals for next time
            RestrictInvActive = RestrictInv.Checked And Not InvNo.Text = ""
            CurrentRestrictInv = RestrictInv.Checked
            CurrentInvNo = InvNo.Text

            'determine if restrict keys have changed
            If OldRestrictListCount = 0 And RestrictList.Count = 0 And OldRestrictInvActive = RestrictInvActive Then
                'no change
            Else
                RestrictKeysChanged = True
            End If

        End If


        'has where clause changed?
        'result is changed if an option is changed, or if the restricts have been changed
        If Not WC = Me.WhereClause Or RestrictKeysChanged Then
            Me.WhereClause = WC
            Return True
        Else
            Return False
        End If


    End Function

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click

        Me.Close()

    End Sub

    Private Sub SelectSupplierBut_Click(sender As Object, e As EventArgs) Handles SelectSupplierBut.Click

        DoPicklist(PickMode.PM_Suppliers, False, "", FormID, GetInteger(SupplierID.Text), "", 0, False, False, False, Nothing)

    End Sub

    Private Sub InvNo_TextChanged(sender As Object, e As EventArgs) Handles InvNo.TextChanged

        'reset priority timer - tries to refresh the bill grid after 1 second
        'note - do NOT due ANY actions until timer has actually fired
        'only restart it here
        ResetFormTimer()

    End Sub

    Private Sub RestrictSupplier_CheckedChanged(sender As Object, e As EventArgs) Handles RestrictSupplier.CheckedChanged

        If CalcWhereClause() Then
            RefreshBillGrid()
        End If

    End Sub

    Private Sub RestrictInv_CheckedChanged(sender As Object, e As EventArgs) Handles RestrictInv.CheckedChanged

        If CalcWhereClause() Then
            RefreshBillGrid()
        End If

    End Sub

    Private Sub TypeCombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TypeCombo.SelectedIndexChanged

        If CalcWhereClause() Then
            RefreshBillGrid()
        End If

    End Sub

    Private Sub MediaCombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles MediaCombo.SelectedIndexChanged

        If CalcWhereClause() Then
            RefreshBillGrid()
        End If

    End Sub

    Private Sub EditBut_Click(sender As Object, e As EventArgs) Handles EditBut.Click

        Static ReEntry As Boolean = False

        'no re-entry allowed to this routine until complete
        If ReEntry Then Exit Sub
        ReEntry = True

        DoEdit()

        ReEntry = False

    End Sub

    Private Sub DoEdit()

        If BillGrid.CurRow IsNot Nothing Then
            ' Column 0 holds the PaymentID of the row.
            DoBillPayment(GetInteger(BillGrid.Cells(BillGrid.CurRow.Index, 0).Value), 0, 0)
        End If

    End Sub

    Private Sub NewBut_Click(sender As Object, e As EventArgs) Handles NewBut.Click

        Static ReEntry As Boolean = False

        'no re-entry allowed to this routine until complete
        If ReEntry Then Exit Sub
        ReEntry = True

        DoNew()

        ReEntry = False

    End Sub

    Private Sub DoNew()

        DoBillPayment(0, 0, 0)

    End Sub

    Private Sub DeleteBut_Click(sender As Object, e As EventArgs) Handles DeleteBut.Click

        Static ReEntry As Boolean = False

        'no re-entry allowed to this routine until complete
        If ReEntry Then Exit Sub
        ReEntry = True

        DoDelete()

        ReEntry = False

    End Sub

    Private Sub DoDelete()

        If BillGrid.CurRow IsNot Nothing Then
            Dim PaymentID As Integer = GetInteger(BillGrid.Cells(BillGrid.CurRow.Index, 0).Value)
            DoDeleteBillPayment(PaymentID, False)
        End If

    End Sub

    Private Sub ExportBut_Click(sender As Object, e As EventArgs) Handles ExportBut.Click

        Static ReEntry As Boolean = False

        'no re-entry allowed to this routine until complete
        If ReEntry Then Exit Sub
        ReEntry = True

        DoExport()

        ReEntry = False

    End Sub

    Private Sub DoExport()

        'this sub is used to export payments

        Dim FName As String
        Dim Ref As Integer
        Dim Row As Integer

        ' Ticks are counted first so that a file and a save dialog are only produced when
        ' something is selected.
        If BillGrid.Rows.Count = 0 Then Exit Sub

        'check for trivial exit

        Ref = 0
        For Row = 0 To BillGrid.Rows.Count - 1
            'find any entries that we might export
            If BillGrid.Cells(Row, BillGrid.Cols.Count - 1).Value = True Then Ref += 1
        Next

        If Ref = 0 Then
            MyMsgBox("You have not selected any items to export.", "Automation", False, "")
            Exit Sub
        End If

        ' The default file name is BankCode followed by ".aba".
        FName = FileDLG("Select folder for export file...", BankCode & ".aba", AppDotPath(), 2, 8, 2, Me)

        If Not FName = "" Then

            'If export ok, write the record and update the db
            'note - only bill payments can be marked as exported
            Dim BSBCode As String = GetBSB(BankBranch)
            Dim Account As String = GetBankAccountNo(BankAccountNumber)

            'if today is a saturday or sunday, the payments are dated
            'for the friday before
            Dim PostDate As Date

            ' With Sunday as day 1, 7 means Saturday, which moves back 1 day, and 1 means Sunday,
            ' which moves back 2 days; both land on Friday.
            If Weekday(Now, FirstDayOfWeek.Sunday) = 7 Then
                PostDate = DateAdd("d", -1, Date.Now)
            ElseIf Weekday(Now, FirstDayOfWeek.Sunday) = 1 Then
                PostDate = DateAdd("d", -2, Date.Now)
            Else
                PostDate = Date.Now
            End If

            Dim SQLX As String = ""
            Dim Records As Integer = 0
            ' Sum of the detail amounts written, which is used for both the balancing debit and
            ' the file totals.
            Dim PaymentTotal As Decimal = 0

            Using sr As New StreamWriter(FName, False)

                'note - this file format is from the bank document "prn-922.pdf"
                '   "ABA format process for direct entry of bulk payments from your serice provider to your bank"

                'write descriptive record
                'spaces 1-17
                'DE User ID (01) = spaces 18-19
                'our bank code = spaces 20-23
                'reserved = spaces 24-30
                'DE user name = spaces 31-56
                'DE User specified ID = 57-62
                'Last payment description "PAYMENT DATA" = spaces 63-74
                'Payment due date ddmmyy = spaces 75-80
                'Reserved = spaces 81-120
                sr.WriteLine("0" & New String(" "c, 17) & "01" & BankCode & New String(" "c, 7) & Pad(BankAccountName, 26, " "c, False) & Pad(BankUID, 6, "0"c, True) & "PAYMENT DATA" & PostDate.ToString("dd") & PostDate.ToString("MM") & PostDate.ToString("yy") & New String(" "c, 40))

                'no credit allowed - all payments must be 50

                Dim DT As DataTable = Nothing
                Dim i As Integer

                'for each found item, write a 50 detail record
                'spaces 1-17 = blank
                'Cr/Dr = positions 18-20
                'BSB code - positions 21-27 (xxx-xxx)
                'acc no = 28-36 (right justified)
                'indicator = spaces 37
                'withholding tax = spaces 38-46
                'transaction amount 0000003956
                'Title of account = 57-88 = from accounts.title
                'Alpha remitter name = 89-122 = from settings - BSB.Name, left justified
                'spaces 123-146
                'Trace BSB code = 147-153 = bank.BSBCode from settings
                'Trace Account number = 154-162 = bank.AccountNumber from settings
                'Name of location = 163-180 = MUST BE ACCOUNT NUMBER
                'Withholding tax amount = 181-190

                For i = 0 To BillGrid.Rows.Count - 1

                    ' Only ticked rows are exported. BillGrid_CellClick keeps negative amounts
                    ' from being ticked.
                    If BillGrid.CellValues(i, BillGrid.Cols.Count - 1) = True Then

                        ' If the lookup fails, the payment is neither written, counted nor marked
                        ' as exported.
                        If MySQLQuickQuery("SELECT * FROM Payments INNER JOIN Suppliers ON Payments.SupplierID = Suppliers.SupplierID WHERE Payments.PaymentID = " & BillGrid.CellValues(i, 0), DT, False) Then

                            Records = Records + 1

                            With DT.Rows(0)

                                Dim BSBCodeX As String = GetBSB(CStr(.Item("BankBSB")))
                                Dim AccountX As String = GetBankAccountNo(CStr(.Item("BankAccountNumber")))
                                Dim Reference As String = Pad(Trim(CStr(.Item("Record"))), 18, " "c, False)

                                ' The lodgement reference falls back in order: Record, then the
                                ' supplier's AccountNumber, then "PAYMENT " followed by the
                                ' payment date. It is padded to 18 characters.
                                If Trim(Reference) = "" Then Reference = Pad(Trim(CStr(.Item("AccountNumber"))), 18, " "c, False)
                                If Trim(Reference) = "" Then Reference = Pad("PAYMENT " & GetDateStringFromMyDate(CInt(.Item("PaymentDate"))), 18, " "c, False)

                                ' Converted to cents in 10 digits: 39.56 becomes 3956, written as
                                ' "0000003956". A negative value would gain a leading minus and
                                ' push later fields one place right. Amounts above 21,474,836.47
                                ' overflow Int32 and throw before the file is complete.
                                Dim Amount As String = Convert.ToInt32(.Item("PaymentAmount") * 100).ToString("0000000000")

                                sr.WriteLine(
                                    "1" & BSBCodeX & AccountX & " 50" &
                                    Amount &
                                    Pad(.Item("BankAccountName").ToString(), 32, " "c, False) &
                                    Reference &
                                    BSBCode & Account & Pad(BankAccountName, 16, " "c, False) &
                                    "00000000"
                                    )

                                ' Only the rows actually written are totalled, so the balancing
                                ' debit equals the sum of the credits.
                                PaymentTotal += .Item("PaymentAmount")

                                'add to update sql to mark this record as exported
                                AddToBatchSQL("UPDATE Payments SET ABAD = True WHERE PaymentID = " & .Item("PaymentID"), SQLX, False, False)

                            End With

                        Else
                            'warning - unable to find bill payment record
                            MyMsgBox("Warning - unable to find bill payment record.", "Automation", False, "")
                        End If

                    End If

                Next

                'write the funds transfer record
                'transaction type (1)
                'BSB code of your own account
                'spaces
                'record code (www) - from winblows install application
                'sender ac no
                'reserved space
                'amount
                'Y transaction authorised (Y or N)
                'account name
                'reference (PAYMENT DATA)
                'our BSB again
                'sender account number
                'sender account name
                'spaces (remainder of record)

                'note - record code www is a bank code for transaction records - actual email from CBA is:

                'Up-faced-CBA is setting up USI in the payment files, which is a 14 character code (3 chars followed by 11 numerals.) USI code can be obtained from Winblows, ABA usage is Credit: 1XX Debit 13XX. The current banklink code (www) is optional, it can be left blank (spaces) for our purposes, we don’t use this value, but it will be used in future. Most of this information is shown in Winblows on the File details page under the heading Transaction Details.

                Records = Records + 1

                ' A code 13 debit from our own account for the full total keeps the file balanced.
                ' That is why it is also counted in Records.
                Dim AmountX As String = Convert.ToInt32(PaymentTotal * 100).ToString("0000000000")
                sr.WriteLine(
                    "1" & BSBCode & Account &
                    " 13" & AmountX &
                    Pad(BankAccountName, 32, " "c, False) &
                    Pad("PAYMENT DATA", 18, " "c, False) &
                    BSBCode &
                    Account &
                    Pad(BankAccountName, 16, " "c, False) &
                    "00000000"
                    )

                'the record above is the debit for our own bank account
                'write end or file record =
                'spaces 1-7
                'spaces 8-20
                'reserved 21-30
                'net file total - 11-20 zeroes (or empty?)
                'credit total - 21-30
                'debit total - 31-40
                'spaces 41-74
                'amount of records = 75-80
                'spaces 81-120

                'transfer and end record
                AmountX = Convert.ToInt32(PaymentTotal * 100).ToString("0000000000")
                ' The count covers the detail records plus the balancing record. For example,
                ' three payments give "000004".
                Dim Qty As String = Records.ToString("000000")
                ' The net total is zero because the credits equal the debit. The credit and debit
                ' totals are therefore both PaymentTotal.
                sr.WriteLine(
                    "7999-999" &
                    New String(" "c, 12) &
                    "0000000000" &
                    AmountX &
                    AmountX &
                    New String(" "c, 24) &
                    Qty &
                    New String(" "c, 40)
                    )

            End Using

            'this marks the exported payments as exported
            If Not SQLX = "" Then MySQLExecute(SQLX, False, "bill export", False)

            MyMsgBox("Export successful to: " & FName, "Automation", False, "")

            'refresh
            RefreshBillGrid()


        End If

    End Sub

    Private Sub PrintBut_Click(sender As Object, e As EventArgs) Handles PrintBut.Click

        Static ReEntry As Boolean = False

        'no re-entry allowed to this routine until complete
        If ReEntry Then Exit Sub
        ReEntry = True

        DoPrint()

        ReEntry = False

    End Sub

    Private Sub DoPrint()

        'this routine prints the bill payments list for the current filters
        Dim TheTitle As String

        Dim Start As Integer = GetMyDateFromString(StartDate.Text)
        Dim Finish As Integer = GetMyDateFromString(EndDate.Text)

        ' Blank dates are widened to the unlimited range so the printed period has both ends.
        If Start = 0 Then Start = UnlimitedStartDate
        If Finish = 0 Then Finish = UnlimitedEndDate

        TheTitle = GetPeriodString(Start, Finish, False)

        ' The title names the supplier and invoice filters only while they are active.
        If Me.RestrictSupplier.Checked And ValidID(SupplierID.Text) Then
            TheTitle = TheTitle & "   Supplier: " & Supplier.Text & "."
        End If

        If Me.RestrictInv.Checked And Not InvNo.Text = "" Then
            TheTitle = TheTitle & "   Allocated to Inv: " & InvNo.Text & "."
        End If

        'print bill pays, all, from start to finish
        DoBillPaymentsList(Me, Start, Finish, TheTitle)

    End Sub

    Private Sub BillGrid_Click(sender As Object, e As EventArgs) Handles BillGrid.Click

    End Sub

    Private Sub BillGrid_CellDoubleClick(sender As Object, e As TenTec.Windows.iGridLib.iGCellDoubleClickEventArgs) Handles BillGrid.CellDoubleClick
        DoEdit()
    End Sub

    Private Sub BillGrid_CellClick(sender As Object, e As TenTec.Windows.iGridLib.iGCellClickEventArgs) Handles BillGrid.CellClick

        Dim Row As Integer = e.RowIndex
        Dim Col As Integer = e.ColIndex

        If Grid_CheckClick(BillGrid, Row, Col) Then
            'this is an abad export column - see if it is a negative amount
            'and if it has already been marked as exported or not
            'if no export allowed or it has been exported - reverse the tick

            'no negatives
            If GetCurrency(BillGrid.Cells(Row, 2).Value) < 0 Then
                'reset the column
                Grid_CheckClick(BillGrid, Row, Col)
                MyMsgBox("Negative amounts cannot be exported.", "Automation", False, "")
                Exit Sub
            End If

            ' Column 8 holds a single space only for payments that RefreshBillGrid_ found already
            ' exported.
            If BillGrid.Cells(Row, 8).Value = " " Then
                If Not YesNo("This bill payment has already been exported." & vbCrLf & vbCrLf & "Are you sure you want to export it again?", "Export again?") Then
                    'reset the column
                    Grid_CheckClick(BillGrid, Row, Col)
                End If
            End If

        End If


    End Sub


End Class
