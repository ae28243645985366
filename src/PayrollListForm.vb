' Lists payroll payments in a filterable grid and lets the user add, edit, delete, export selected
' payments to a bank file, and send or check their STP status. Filters built from the employee,
' date, media and STP status controls are turned into a WHERE fragment by CalcWhereClause.
' RefreshPayrollGrid queries and fills the grid only when that fragment changes, driven by control
' events and by a form timer. The FormReady flag and per-button In* flags stop refreshes and
' handlers from running while the form is loading or while they are already running. In a
' non-DEBUG build, compilation fails with an error if CONFIG is "Debug".
#If DEBUG Then
#Else
#If CONFIG = "Debug" Then
#Error Don't publish debug config
#End If
#End If

Imports System.IO

Public Class PayrollListForm
    ''' <summary>
    ''' Last filter fragment that was applied; it holds only the user filters, without the table
    ''' join, so CalcWhereClause can compare new text against it to decide whether a refresh is
    ''' needed.
    ''' </summary>
    Private WhereClause As String = ""

    ''' <summary>
    ''' Item for the owner-drawn STP status combo box, pairing a label with a 16x16 icon; ToString
    ''' returns the label so the combo box text and Text assignment work on the label.
    ''' </summary>
    Public Class ComboBoxIconItem

        Public Property ItemText As String
        Public Property ItemImage As Image

        Public Sub New(ByVal TheText As String, ByVal TheImage As Image)
            Me.ItemText = TheText
            Me.ItemImage = TheImage
        End Sub

        Public Overrides Function ToString() As String
            Return Me.ItemText
        End Function

    End Class

    ''' <summary>
    ''' The image order must match the STPStatusBox item order, because a payment's STPStatus number
    ''' is used directly as the grid ImageIndex (0 outstanding icon through 6 tick); index 6 is also
    ''' reused as the tick for the Exported and Emailed columns.
    ''' </summary>
    Private Sub CreateImageList()
        Dim MyImageList As New ImageList()
        MyImageList.Images.Add(My.Resources.ImageResource.outstanding_small)
        MyImageList.Images.Add(My.Resources.ImageResource.failed_small)
        MyImageList.Images.Add(My.Resources.ImageResource.pending_small)
        MyImageList.Images.Add(My.Resources.ImageResource.crosspic)
        MyImageList.Images.Add(My.Resources.ImageResource.partial_small)
        MyImageList.Images.Add(My.Resources.ImageResource.warnings_small)
        MyImageList.Images.Add(My.Resources.ImageResource.tickpic)
        PayrollGrid.ImageList = MyImageList
    End Sub

    Private Sub PayrollListForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' Kept False during setup so combo boxes filled here cannot trigger RefreshPayrollGrid;
        ' one explicit refresh runs after FormReady is set back to True.
        FormReady = False

        ' STP controls are shown only when HaveModule6 is set.
        ShowSTP(HaveModule6)
        CreateImageList()

        SetupSTPStatusBox()

        MyDateComboLoad(Me, False, "")
        BigForm(Me)
        SetupPayrollGrid()

        ' The first entry ("All media") is selected, which CalcWhereClause treats as no media
        ' filter because it only filters on indexes above 0.
        LoadSubs(MediaCombo, "MediaTypes", "MediaTypeID", "MediaType", 0, False, "Payroll = True", False, True, "", "", "All media")
        MediaCombo.SelectedIndex = 0

        FormReady = True
        RefreshPayrollGrid()
        ' Starts the form timer, whose ticks run DoFormTimer, so filter changes are picked up on
        ' each tick even without a dedicated event.
        BeginFormTimer(1000)
    End Sub

    Private Sub ShowSTP(ByVal OnOff As Boolean)
        STPFrame.Visible = OnOff
        UpdateBut.Visible = OnOff
        STPSendBut.Visible = OnOff
        STPCheckBut.Visible = OnOff
        STPLogBut.Visible = OnOff
    End Sub

    ''' <summary>
    ''' Items 0 to 6 line up with the STPStatus values stored on payments and with the ImageList
    ''' order; "All" at index 7 sits outside that range, so selecting it applies no status filter.
    ''' </summary>
    Private Sub SetupSTPStatusBox()
        STPStatusBox.DrawMode = DrawMode.OwnerDrawFixed

        STPStatusBox.Items.Clear()

        STPStatusBox.Items.Add(New ComboBoxIconItem("Outstanding", My.Resources.ImageResource.outstanding_small))
        STPStatusBox.Items.Add(New ComboBoxIconItem("Failed", My.Resources.ImageResource.failed_small))
        STPStatusBox.Items.Add(New ComboBoxIconItem("Pending", My.Resources.ImageResource.pending_small))
        STPStatusBox.Items.Add(New ComboBoxIconItem("Rejected", My.Resources.ImageResource.crosspic))
        STPStatusBox.Items.Add(New ComboBoxIconItem("Partial", My.Resources.ImageResource.partial_small))
        STPStatusBox.Items.Add(New ComboBoxIconItem("Warnings", My.Resources.ImageResource.warnings_small))
        STPStatusBox.Items.Add(New ComboBoxIconItem("Accepted", My.Resources.ImageResource.tickpic))

        STPStatusBox.Items.Add(New ComboBoxIconItem("All", My.Resources.ImageResource.star_small))

        STPStatusBox.Text = "All"
    End Sub

    ''' <summary>
    ''' Owner draw: paints the item's icon at 16x16 in the left of the bounds and the label 20
    ''' pixels to the right, using the state colours supplied by the event.
    ''' </summary>
    Private Sub STPStatusBox_DrawItem(sender As Object, e As DrawItemEventArgs) Handles STPStatusBox.DrawItem
        ' An index of -1 is raised when the edit area has no selected item, so there is nothing to
        ' draw.
        If e.Index < 0 Then
            Exit Sub
        End If

        Dim Item = CType(STPStatusBox.Items(e.Index), ComboBoxIconItem)

        e.DrawBackground()

        If Item.ItemImage IsNot Nothing Then
            e.Graphics.DrawImage(Item.ItemImage, e.Bounds.Left, e.Bounds.Top, 16, 16)
        End If

        Using Br As New SolidBrush(e.ForeColor)
            e.Graphics.DrawString(Item.ItemText, e.Font, Br, e.Bounds.Left + 20, e.Bounds.Top)
        End Using

        e.DrawFocusRectangle()
    End Sub

    ''' <summary>
    ''' Runs on each timer tick and refreshes only when CalcWhereClause reports that the filter text
    ''' changed, so an idle form does no querying.
    ''' </summary>
    Public Overrides Sub DoFormTimer()
        If CalcWhereClause Then
            RefreshPayrollGrid()
        End If
    End Sub

    ''' <summary>
    ''' Receives notifications from other forms and the picker; date and employee changes recompute
    ''' the filter and refresh only if it changed, while "Payroll Update" always refreshes because
    ''' the data, not the filter, changed.
    ''' </summary>
    Public Overrides Sub MyEvent(ByVal what As String, ByVal id As Object)
        ' when a date range or employee is selected
        Select Case what
            Case "StartDate", "EndDate"
                MyDateUpdate(Me)

                If CalcWhereClause() Then
                    RefreshPayrollGrid()
                End If

            Case "DateRangeChange"
                If CalcWhereClause() Then
                    RefreshPayrollGrid()
                End If

            Case "Payroll Update"
                RefreshPayrollGrid()

            ' The picked employee's ID and name are copied into the form fields, and
            ' CalcWhereClause then uses the ID only when RestrictEmployee is checked.
            Case "Employee"
                Dim eID As Integer = GetInteger(id)
                EmployeeID.Text = eID.ToString()
                Employee.Text = GetEmployeeName(eID)

                If CalcWhereClause() Then
                    RefreshPayrollGrid()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Defines 20 columns; column 0 holds the payment ID and column 18 the numeric STP status,
    ''' which edit, delete, export and STP code read back, while column 17 shows the status icon and
    ''' the last column is the export selection flag.
    ''' </summary>
    Public Sub SetupPayrollGrid()
        SetupGridFromArray(PayrollGrid, {"_PaymentID", "Date", "Employee", "Gross", "Tax", "Other", "Net", "Super", "Sick", "Holiday", "RDO", "LSL", "Account", "Media", "Comments", "Exported", "Emailed", "STP", "_STP", "^"})
        PayrollGrid.Cols(1).CellStyle.FormatString = "{0:MyDate}"
        PayrollGrid.Cols(1).CellStyle.FormatProvider = New MyDateFormatProvider()

        ' Columns 3 to 7 (Gross, Tax, Other, Net, Super) are currency formatted, and the same
        ' columns get footer sums after each refresh.
        For i As Integer = 3 To 7
            PayrollGrid.Cols(i).CellStyle.FormatString = "{0:C2}"
        Next

    End Sub

    ''' <summary>
    ''' Re-entry guard: while a refresh is running, further calls (for example from the timer or an
    ''' event raised during the fill) return at once instead of nesting.
    ''' </summary>
    Private SkipRefreshPayrollGrid As Boolean
    Public Sub RefreshPayrollGrid()
        If FormReady AndAlso Not SkipRefreshPayrollGrid Then
            SkipRefreshPayrollGrid = True

            Try
                Call RefreshPayrollGrid_()
            Catch ex As Exception
                ' Errors are shown only while the form is still ready, so a failure during closing
                ' is not reported.
                If FormReady Then
                    DisplayException(ex, "refreshing the grid", "", "RefreshPayrollGrid")
                End If
            End Try

            ' Reset after the Try block, so an exception caught there does not leave refreshes
            ' blocked for good.
            SkipRefreshPayrollGrid = False
        End If
    End Sub

    ' add payroll transactions to a table
    Private Sub RefreshPayrollGrid_()
        Dim Comments As String = ""

        If FormReady Then
            ' Recomputed here so WhereClause is current even when the caller did not call
            ' CalcWhereClause first.
            Call CalcWhereClause()

            Call WaitOn()

            PayrollGrid.BeginUpdate()

            ' Clears all rows before refilling; the export selection flags in the last column are
            ' lost and reset to False for every row.
            PayrollGrid.Rows.Count = 0

            ' get all the payroll transactions
            Dim SQL = "Select * from Payments,Employees,Accounts,MediaTypes"
            ' The join condition is added to a local copy, keeping the stored WhereClause limited
            ' to the user filters used for change detection.
            Dim tWhere = WhereClause
            AddWhereClause(tWhere, "Payments.EmployeeID = Employees.EmployeeID AND Payments.AccountID = Accounts.AccountID AND Payments.MediaTypeID = MediaTypes.MediaTypeID")
            ' Newest payments come first, with PaymentID breaking ties on the same date, which
            ' SendSTPClick relies on when it walks the rows from the bottom.
            SQL = SQL & tWhere & " ORDER BY PaymentDate DESC, PaymentID DESC"

            Dim DT As DataTable = Nothing

            If MySQLQuickQuery(SQL, DT, False) Then
                For i = 0 To DT.Rows.Count - 1
                    Dim DR As DataRow = DT.Rows(i)

                    PayrollGrid.Rows.Add()
                    Dim rd = PayrollGrid.Rows.Count - 1

                    PayrollGrid.Cells(rd, 0).Value = DR("PaymentID")
                    PayrollGrid.Cells(rd, 1).Value = DR("PaymentDate")
                    PayrollGrid.Cells(rd, 2).Value = DR("ELastName") & ", " & DR("EFirstName")
                    PayrollGrid.Cells(rd, 3).Value = DR("Gross")
                    PayrollGrid.Cells(rd, 4).Value = DR("Tax")
                    PayrollGrid.Cells(rd, 5).Value = DR("Other")
                    PayrollGrid.Cells(rd, 6).Value = DR("PaymentAmount")
                    PayrollGrid.Cells(rd, 7).Value = DR("Super")

                    ' Each leave column shows the accrual to three decimals, followed by any
                    ' amount paid in brackets with a minus sign; for SickAcc 1.5 and SickPaid 8
                    ' the cell reads "1.500 (-8)", and with both zero it is empty.
                    Comments = ""
                    If DR("SickAcc") <> 0 Then
                        Comments = Format(DR("SickAcc"), "0.000")
                    End If
                    If DR("SickPaid") <> 0 Then
                        Comments = Comments & (" (-" & DR("SickPaid") & ")")
                    End If

                    PayrollGrid.Cells(rd, 8).Value = Comments

                    Comments = ""
                    If DR("HolAcc") <> 0 Then
                        Comments = Format(DR("HolAcc"), "0.000")
                    End If
                    If DR("HolPaid") <> 0 Then
                        Comments = Comments & (" (-" & DR("HolPaid") & ")")
                    End If

                    PayrollGrid.Cells(rd, 9).Value = Comments

                    Comments = ""
                    If DR("RDOAcc") <> 0 Then
                        Comments = Format(DR("RDOAcc"), "0.000")
                    End If
                    If DR("RDOPaid") <> 0 Then
                        Comments = Comments & (" (-" & DR("RDOPaid") & ")")
                    End If

                    PayrollGrid.Cells(rd, 10).Value = Comments

                    Comments = ""
                    If DR("LSLAcc") <> 0 Then
                        Comments = Format(DR("LSLAcc"), "0.000")
                    End If
                    If DR("LSLPaid") <> 0 Then
                        Comments = Comments & (" (-" & DR("LSLPaid") & ")")
                    End If

                    PayrollGrid.Cells(rd, 11).Value = Comments

                    PayrollGrid.Cells(rd, 12).Value = DR("Account")
                    PayrollGrid.Cells(rd, 13).Value = DR("MediaType")

                    Comments = ""
                    ' Update transactions are flagged with an "[UPDATE] " prefix ahead of the
                    ' stored comment.
                    If GetInteger(DR("IsUpdate")) = 1 Then
                        Comments = "[UPDATE] "
                    End If

                    Comments = Comments & DR("Comments")
                    PayrollGrid.Cells(rd, 14).Value = Comments

                    ' A true ABAD value, which ExportButClick sets after writing a payment to a
                    ' bank file, shows the tick icon in the Exported column; the single space
                    ' gives the cell a value alongside the icon.
                    If GetBoolean(DR("ABAD")) Then
                        PayrollGrid.Cells(rd, 15).ImageIndex = 6
                        PayrollGrid.Cells(rd, 15).Value = " "
                    End If

                    ' A nonzero SentDate shows the tick in the Emailed column.
                    If DR("SentDate") <> 0 Then
                        PayrollGrid.Cells(rd, 16).ImageIndex = 6
                        PayrollGrid.Cells(rd, 16).Value = " "
                    End If

                    ' Only payments with a PToDate at or above this threshold carry an STP status;
                    ' older rows get no icon and -1 in the hidden status column, so the send and
                    ' check loops, which look for 0 and 2, skip them.
                    If DR("PToDate") >= 20190701 Then
                        PayrollGrid.Cells(rd, 17).ImageIndex = CInt(DR("STPStatus"))
                        PayrollGrid.Cells(rd, 18).Value = DR("STPStatus")
                    Else
                        PayrollGrid.Cells(rd, 17).ImageIndex = -1
                        PayrollGrid.Cells(rd, 18).Value = -1
                    End If

                    ' Every row starts unselected for export; ExportButClick reads this last
                    ' column for True.
                    PayrollGrid.Cells(rd, 19).Value = False

                Next
            End If

            CleanupDT(DT)


            ' Footer sums are set after the rows are filled, covering the same currency columns 3
            ' to 7.
            For i = 3 To 7
                PayrollGrid.Footer.Cells(0, i).AggregateFunction = TenTec.Windows.iGridLib.iGAggregateFunction.Sum
            Next

            PayrollGrid.EndUpdate()

            Call WaitOff()
        End If

    End Sub

    ''' <summary>
    ''' Builds the filter from the current control values and stores it, returning True only when
    ''' the text differs from the previous one; callers use the result to avoid requerying when
    ''' nothing changed.
    ''' </summary>
    Private Function CalcWhereClause() As Boolean
        Dim tWhere As String = ""

        ' The employee filter needs both the checkbox and a valid ID in the field; unchecking it
        ' removes the condition even if an ID remains.
        If RestrictEmployee.Checked And ValidID(EmployeeID.Text) Then
            AddWhereClause(tWhere, "Payments.EmployeeID = " & EmployeeID.Text)
        End If

        ' A start or end date that parses to 0 or less adds no bound, leaving that side of the
        ' range open.
        Dim sDate As Integer = GetMyDateFromString(StartDate.Text)
        Dim eDate As Integer = GetMyDateFromString(EndDate.Text)

        If sDate > 0 Then
            AddWhereClause(tWhere, "PaymentDate >= " & sDate)
        End If

        If eDate > 0 Then
            AddWhereClause(tWhere, "PaymentDate <= " & eDate)
        End If

        ' Index 0 is the "All media" entry added by LoadSubs, so only later entries filter on
        ' their media type ID.
        If MediaCombo.SelectedIndex > 0 Then
            AddWhereClause(tWhere, "Payments.MediaTypeID = " & MediaCombo.Items(MediaCombo.SelectedIndex).IntValue)
        End If

        ' Selected indexes 0 to 6 map directly to STPStatus values; "All" (index 7) and no
        ' selection (-1) leave the status unfiltered.
        If STPStatusBox.SelectedIndex >= 0 And STPStatusBox.SelectedIndex <= 6 Then
            AddWhereClause(tWhere, "Payments.STPStatus = " & STPStatusBox.SelectedIndex)
        End If

        If WhereClause <> tWhere Then
            WhereClause = tWhere
            Return True
        End If

        Return False
    End Function

    Private Sub OKBut_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OKBut.Click
        Me.Close()
    End Sub

    ' edit the current row
    Private Sub DoEdit()
        ' The grid's current row is used and the payment ID is read from column 0; nothing happens
        ' when no row is current.
        If PayrollGrid.CurRow IsNot Nothing Then

            DoPayroll(GetInteger(PayrollGrid.Cells(PayrollGrid.CurRow.Index, 0).Value), 0)
        End If
    End Sub


    ' delete the current row
    Private Sub DoDelete()

        If PayrollGrid.CurRow IsNot Nothing Then
            DoDeletePayroll(GetInteger(PayrollGrid.Cells(PayrollGrid.CurRow.Index, 0).Value), False)
        End If

    End Sub

    Private Sub SelectEmployeeBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectEmployeeBut.Click
        ' Opens the employee picker with this form's ID and the current employee; the choice comes
        ' back through MyEvent as "Employee".
        DoPicklist(PickMode.PM_Employees, False, "", FormID, GetInteger(EmployeeID.Text), "", 0, False, False, False, Nothing)
    End Sub

    Private Sub PayrollGrid_Click(sender As Object, e As EventArgs) Handles PayrollGrid.Click

    End Sub

    Private Sub PayrollGrid_CellDoubleClick(sender As System.Object, e As TenTec.Windows.iGridLib.iGCellDoubleClickEventArgs) Handles PayrollGrid.CellDoubleClick
        DoEdit()
    End Sub

    Private Sub EditBut_Click(ByVal sender As Object, ByVal e As EventArgs) Handles EditBut.Click
        DoEdit()
    End Sub

    Private Sub NewBut_Click(ByVal sender As Object, ByVal e As EventArgs) Handles NewBut.Click
        DoPayroll(0, 0)
    End Sub

    Private Sub DeleteBut_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DeleteBut.Click
        DoDelete()
    End Sub

    Private InUpdateBut As Boolean
    ''' <summary>
    ''' The confirmation step runs inside the re-entry guard, so a second click while the dialog is
    ''' open is ignored.
    ''' </summary>
    Private Sub UpdateBut_Click(ByVal sender As Object, ByVal e As EventArgs) Handles UpdateBut.Click
        If Not InUpdateBut Then
            InUpdateBut = True

            If GetConfirmation("Update transaction.", "An update is a special type of payroll transaction. It should only be used to make adjustments to payroll data, and is applied to a particular financial year." & vbCrLf & vbCrLf & "Are you sure you want to create an update transaction?", "Yes, I'm sure I want to create an update transaction.", "Confirm update transaction") Then
                ' The second argument 1 marks the new payment as an update transaction, where
                ' NewBut passes 0.
                DoPayroll(0, 1)
            End If

            InUpdateBut = False
        End If
    End Sub

    Private InAutoBut As Boolean
    Private Sub AutoBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AutoBut.Click
        If Not InAutoBut Then
            InAutoBut = True

            GoToUniqueForm(GetType(PayrollAutoForm), True, FormID)

            InAutoBut = False
        End If
    End Sub

    Private InExportBut As Boolean
    Private Sub ExportBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExportBut.Click
        If Not InExportBut Then
            InExportBut = True

            Call ExportButClick()

            InExportBut = False
        End If
    End Sub

    ''' <summary>
    ''' Writes every selected row to a bank file chosen by the user, then marks those payments as
    ''' exported and refreshes the grid; it exits early when the grid is empty, nothing is selected
    ''' or the file dialog is cancelled.
    ''' </summary>
    Private Sub ExportButClick()
        If PayrollGrid.Rows.Count = 0 Then
            Exit Sub
        End If

        Dim DoIt As Boolean = False

        ' The selection flag is the last column, so any row with True there allows the export to
        ' go ahead.
        For r As Integer = 0 To PayrollGrid.Rows.Count - 1
            If PayrollGrid.CellValues(r, PayrollGrid.Cols.Count - 1) = True Then
                DoIt = True
                Exit For
            End If
        Next

        If Not DoIt Then
            MyMsgBox("You have not selected any items to export.", "Automation", False, "")
            Exit Sub
        End If

        Dim FilePath As String = FileDLG("Select folder for export file...", BankCode & ".aba", AppDotPath(), 2, 8, 2, Me)
        If FilePath = "" Then
            Exit Sub
        End If

        Dim CoBSB As String = GetBSB(BankBranch)
        Dim CoAccount As String = GetBankAccountNo(BankAccountNumber)
        ' The processing date moves weekends back to the preceding Friday: Saturday (weekday 7)
        ' subtracts one day and Sunday (weekday 1) subtracts two, while weekdays use today.
        Dim Proc As Date
        If Weekday(Now, FirstDayOfWeek.Sunday) = 7 Then
            Proc = DateAdd("d", -1, DateTime.Now)
        ElseIf Weekday(Now, FirstDayOfWeek.Sunday) = 1 Then
            Proc = DateAdd("d", -2, DateTime.Now)
        Else
            Proc = DateTime.Now
        End If

        Dim SQL As String = ""
        Dim Count As Integer = 0
        Dim Total As Decimal = 0

        ' The file is overwritten rather than appended; the header, one line per found payment, a
        ' balancing line and a trailer are written in that order.
        Using file As StreamWriter = New StreamWriter(FilePath, False)
            ' Header line built from fixed-width pieces; the bank account name and user ID are
            ' padded to 26 and 6 characters, and the processing date is written as ddMMyy.
            file.WriteLine("0" + New String(" "c, 17) + "01" + BankCode + New String(" "c, 7) + Pad(BankAccountName, 26, " "c, False) + Pad(BankUID, 6, "0"c, False) + Pad("PAYROLL", 12, " "c, False) + Proc.ToString("dd") + Proc.ToString("MM") + Proc.ToString("yy") + New String(" "c, 40))

            Dim DT As DataTable = Nothing

            For r As Integer = 0 To PayrollGrid.Rows.Count - 1
                If PayrollGrid.CellValues(r, PayrollGrid.Cols.Count - 1) = True Then

                    ' Each selected payment is read again from the database by its ID in column 0,
                    ' so the file uses stored amounts and bank details rather than grid text.
                    If MySQLQuickQuery("SELECT * FROM Payments INNER JOIN Employees ON Payments.EmployeeID = Employees.EmployeeID WHERE Payments.PaymentID = " & PayrollGrid.CellValues(r, 0), DT, False) Then
                        Count = Count + 1

                        Dim DR As DataRow = DT.Rows(0)

                        Dim PBSB As String = GetBSB(CStr(DR("Branch")))
                        Dim PAccount As String = GetBankAccountNo(CStr(DR("AccountNumber")))

                        ' Amounts are written in cents as ten digits; a net pay of 1234.56 becomes
                        ' 123456 and is written as "0000123456".
                        file.WriteLine("1" + PBSB + PAccount + " 53" + (GetCurrency(DR("PaymentAmount")) * 100).ToString("0000000000") + Pad(DR("AccountName").ToString, 32, " "c, False) + Pad("PAY FOR " + GetDateStringFromMyDate(CInt(DR("PaymentDate"))), 18, " "c, False) + CoBSB + CoAccount + Pad(BankAccountName, 16, " "c, False) + "00000000")

                        Total = Total + DR("PaymentAmount")

                        ' ABAD updates are only collected here and run as one batch after the file
                        ' has been closed, and only for payments that were found.
                        AddToBatchSQL("UPDATE Payments SET ABAD = True WHERE PaymentID = " & DR("PaymentID"), SQL, False, False)
                    Else
                        MyMsgBox("Warning - unable to find payroll record.", "Automation", False, "")
                    End If

                    CleanupDT(DT)
                End If
            Next

            ' The count is raised once more because the balancing line written next is also
            ' counted in the trailer.
            Count = Count + 1
            ' Balancing line against the company account for the sum of all payment lines, using
            ' the same cents formatting.
            file.WriteLine("1" + CoBSB + CoAccount + " 13" + (Total * 100).ToString("0000000000") + Pad(BankAccountName, 32, " "c, False) + Pad("PAYROLL", 18, " "c, False) + CoBSB + CoAccount + Pad(BankAccountName, 16, " "c, False) + "00000000")
            ' Trailer line repeats the same total twice, since the payment lines and the balancing
            ' line add up to the same amount, followed by the line count as six digits.
            file.WriteLine("7999-999" + New String(" "c, 12) + "0000000000" + (Total * 100).ToString("0000000000") + (Total * 100).ToString("0000000000") + New String(" "c, 24) + Count.ToString("000000") + New String(" "c, 40))
        End Using

        If SQL <> "" Then
            MySQLExecute(SQL, False, "bill export", False)
        End If

        MyMsgBox("Export successful to: " & FilePath, "Automation", False, "")

        RefreshPayrollGrid()
    End Sub

    Private Sub PayrollGrid_CellClick(sender As System.Object, e As TenTec.Windows.iGridLib.iGCellClickEventArgs) Handles PayrollGrid.CellClick
        Grid_CheckClick(PayrollGrid, e.RowIndex, e.ColIndex)
    End Sub

    ''' <summary>
    ''' Holds a payment ID together with the grid row it came from, so the row can be updated in
    ''' place after each STP call.
    ''' </summary>
    Private Class STPRowDataType
        Public PayrollID As Integer
        Public R As Integer ' the grid row
    End Class

    Private InSTPSendBut As Boolean
    Private Sub STPSendBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles STPSendBut.Click
        If Not InSTPSendBut Then
            InSTPSendBut = True

            SendSTPClick()

            InSTPSendBut = False
        End If
    End Sub

    ''' <summary>
    ''' Collects rows with STP status 0 (outstanding) whose date is not later than today, sends each
    ''' through STP_Send with progress shown, updates each successful row in place and refreshes
    ''' fully only if at least one send succeeded.
    ''' </summary>
    Private Sub SendSTPClick()
        Dim STPRows As New List(Of STPRowDataType)
        Dim ListRow As STPRowDataType
        Dim STPStatus As Integer
        Dim PToDate As Integer

        ' Walking from the bottom sends the oldest payments first, because the grid is sorted
        ' newest first.
        For R As Integer = PayrollGrid.Rows.Count - 1 To 0 Step -1
            STPStatus = GetInteger(PayrollGrid.CellValues(R, 18))
            PToDate = GetMyDateFromString(CStr(PayrollGrid.CellValues(R, 1)))
            If STPStatus = 0 And PToDate <= GetMyDateFromDate(Now) Then
                ListRow = New STPRowDataType
                ListRow.PayrollID = GetInteger(PayrollGrid.CellValues(R, 0))
                ListRow.R = R
                STPRows.Add(ListRow)
            End If
        Next

        If STPRows.Count = 0 Then
            MyMsgBox("No outstanding payroll transactions.", "Automation", False, "")
            Exit Sub
        End If

        If InitOp("Sending STP", False, False, False) Then

            OpStatusUpdate("Sending STP...", False)

            Dim SentCount As Integer = 0
            Dim Count As Integer = 0

            For Each ListRow In STPRows
                If STP_Send(ListRow.PayrollID, True, False) Then
                    SentCount = SentCount + 1

                    ' Updates just this row from the database so the icon changes while the
                    ' remaining rows are still being sent.
                    UpdateSTPStatus(ListRow.R, ListRow.PayrollID)
                End If

                Count = Count + 1
                OpStatusProgressUpdate(Count, STPRows.Count, "records")
            Next

            Call EndOp(False)

            If SentCount > 0 Then
                RefreshPayrollGrid()
            End If
        End If
    End Sub

    Private InSTPCheckBut As Boolean
    Private Sub STPCheckBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles STPCheckBut.Click
        If Not InSTPCheckBut Then
            InSTPCheckBut = True

            CheckSTPClick()

            InSTPCheckBut = False
        End If
    End Sub

    ''' <summary>
    ''' Like SendSTPClick, but gathers rows with status 2 (pending) in any order and calls STP_Check
    ''' on each.
    ''' </summary>
    Private Sub CheckSTPClick()
        Dim STPRows As New List(Of STPRowDataType)
        Dim ListRow As STPRowDataType
        Dim STPStatus As Integer

        For R As Integer = 0 To PayrollGrid.Rows.Count - 1
            STPStatus = GetInteger(PayrollGrid.CellValues(R, 18))
            If STPStatus = 2 Then
                ListRow = New STPRowDataType
                ListRow.PayrollID = GetInteger(PayrollGrid.CellValues(R, 0))
                ListRow.R = R
                STPRows.Add(ListRow)
            End If
        Next

        If STPRows.Count = 0 Then
            MyMsgBox("No pending payroll transactions.", "Automation", False, "")
            Exit Sub
        End If

        If InitOp("Checking STP", False, False, False) Then

            OpStatusUpdate("Checking STP...", False)

            Dim CheckedCount As Integer = 0
            Dim Count As Integer = 0

            For Each ListRow In STPRows
                If STP_Check(ListRow.PayrollID, "") Then
                    CheckedCount = CheckedCount + 1

                    UpdateSTPStatus(ListRow.R, ListRow.PayrollID)
                End If

                Count = Count + 1
                OpStatusProgressUpdate(Count, STPRows.Count, "records")
            Next

            Call EndOp(False)

            If CheckedCount > 0 Then
                RefreshPayrollGrid()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Reads the payment's current STPStatus and writes it into the given grid row, but only when
    ''' STP is enabled, the ID is valid, the row index is in range, the row still holds the same
    ''' payment ID and the status actually changed.
    ''' </summary>
    Private Sub UpdateSTPStatus(ByVal R As Integer, ByVal PayrollID As Integer)
        Dim STPStatus As Integer
        Dim DT As DataTable = Nothing

        If HaveModule6 Then
            If ValidID(PayrollID) Then
                ' -1 marks "not found", so a failed query leaves the grid row untouched.
                STPStatus = -1

                If MySQLQuickQuery("Select STPStatus FROM Payments WHERE PaymentID = " & PayrollID, DT, False) Then
                    STPStatus = CInt(DT.Rows(0)("STPStatus"))
                End If

                Call CleanupDT(DT)

                If STPStatus <> -1 Then
                    If R < PayrollGrid.Rows.Count Then
                        If GetInteger(PayrollGrid.CellValues(R, 0)) = PayrollID Then
                            If GetInteger(PayrollGrid.CellValues(R, 18)) <> STPStatus Then
                                PayrollGrid.Cells(R, 17).ImageIndex = STPStatus
                                PayrollGrid.CellValues(R, 18) = STPStatus
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    Private InSTPLogBut As Boolean
    Private Sub STPLogBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles STPLogBut.Click
        If Not InSTPLogBut Then
            InSTPLogBut = True

            DoSTPLog()

            InSTPLogBut = False
        End If
    End Sub

    ''' <summary>
    ''' Opens the STP log form linked to this form, copying over the date range.
    ''' </summary>
    Private Sub DoSTPLog()
        Dim X As New STPLogForm
        X.DependencyID = FormID
        X.PrepMe()

        ' The copied values are set while the log form is not ready, so it refreshes once through
        ' DoRefresh instead of on each field change.
        X.FormReady = False
        X.DateCombo.Text = DateCombo.Text
        X.StartDate.Text = StartDate.Text
        X.EndDate.Text = EndDate.Text
        X.FormReady = True

        X.DoRefresh()

        MyShowForm(X)
    End Sub
End Class
