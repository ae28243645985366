Imports Automation.Glob
Imports TenTec.Windows.iGridLib

''' <summary>
''' The sales list: invoices and estimates from Jobs, chosen with TypeCombo. Opening a row opens
''' its job card; Print prints the ticked jobs through JobPrintForm, which calls DoPrint. Opened
''' through GoToUniqueForm (MainOption "sales" and "view estimates", AccountDetailsForm's Ledger).
''' </summary>
Public Class SalesForm
    Inherits MyBaseFormClass

    ' SalesGrid columns.
    Private Const IDCol As Integer = 0
    ''' <summary>
    ''' TickCol is the only column left editable by the load loop, so users can tick rows;
    ''' ChosenJobs reads those ticks together with the JobID held in IDCol.
    ''' </summary>
    Private Const TickCol As Integer = 1
    ''' <summary>
    ''' Total, Paid and Balance are columns 7 to 9 in the header order given to SetupGridFromArray,
    ''' so reordering those headers means changing these constants too.
    ''' </summary>
    Private Const TotalCol As Integer = 7
    Private Const PaidCol As Integer = 8
    Private Const BalanceCol As Integer = 9

    Private Sub SalesForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' FormReady stays False while the combo is filled, because setting SelectedIndex fires
        ' TypeCombo_SelectedIndexChanged, and RefreshSalesGrid exits early until the grid columns
        ' exist.
        FormReady = False

        MyDateComboLoad(Me, False, "")
        BigForm(Me)

        ' Callers choose a list by setting TypeCombo.Text to one of these.
        TypeCombo.Items.Clear()
        TypeCombo.Items.Add("Open invoices")
        TypeCombo.Items.Add("Closed invoices")
        TypeCombo.Items.Add("Unpaid invoices")
        TypeCombo.Items.Add("All invoices")
        TypeCombo.Items.Add("Estimates - Open")
        TypeCombo.Items.Add("Estimates - All")
        TypeCombo.SelectedIndex = 0

        ' The header order fixes the indices used below: 0 JobID, 1 Print tick, 2 Date, 3 Job#, 4
        ' Type, 5 Client, 6 Rego, 7 Total, 8 Paid, 9 Balance.
        SetupGridFromArray(SalesGrid, "_JobID", "^Print", "Date", "Job#", "Type", "Client", "Rego", "Total", "Paid", "Balance")
        GridColumnCurrency(SalesGrid, TotalCol)
        GridColumnCurrency(SalesGrid, PaidCol)
        GridColumnCurrency(SalesGrid, BalanceCol)
        For c As Integer = 0 To SalesGrid.Cols.Count - 1
            SalesGrid.Cols(c).CellStyle.ReadOnly = If(c = TickCol, iGBool.False, iGBool.True)
        Next
        ' The footer sums whatever rows the current list holds; for example, balances of 100.00
        ' and 45.50 show 145.50 under Balance.
        SalesGrid.Footer.Cells(0, TotalCol).AggregateFunction = iGAggregateFunction.Sum
        SalesGrid.Footer.Cells(0, PaidCol).AggregateFunction = iGAggregateFunction.Sum
        SalesGrid.Footer.Cells(0, BalanceCol).AggregateFunction = iGAggregateFunction.Sum

        FormReady = True
        ' This is the load-time fill, and it runs only once FormReady is True.
        RefreshSalesGrid()
    End Sub

    Public Overrides Sub MyEvent(what As String, id As Object)
        Select Case what
            ' A date change first goes through MyDateUpdate, and only then is the list rebuilt
            ' with the new range.
            Case "StartDate", "EndDate"
                MyDateUpdate(Me)
                RefreshSalesGrid()
            ' Job, close and receipt changes can alter a row's totals or whether it belongs in the
            ' list at all, so the whole grid is rebuilt.
            Case "DateRangeChange", "Job Update", "Job Close Update", "Receipt Update"
                RefreshSalesGrid()
        End Select
    End Sub

    Private Sub TypeCombo_SelectedIndexChanged(sender As Object, e As EventArgs) Handles TypeCombo.SelectedIndexChanged
        RefreshSalesGrid()
    End Sub

    ''' <summary>
    ''' Open, unpaid and open-estimate lists show every such job; the others show the jobs dated
    ''' in the date range (closed date for a closed invoice, opened date otherwise).
    ''' </summary>
    Public Sub RefreshSalesGrid()
        If Not FormReady Then Exit Sub

        Dim Where As String = ""
        Dim UsesDates As Boolean = True
        ' Invoices are all jobs except Estimate, Booking and Rebuild types, and the four invoice
        ' lists share this one fragment.
        Const Invoices As String = "JobType <> 'Estimate' AND JobType <> 'Booking' AND JobType <> 'Rebuild'"

        Select Case TypeCombo.Text
            Case "Open invoices"
                AddWhereClause(Where, Invoices & " AND ClosedDate = 0")
                UsesDates = False
            Case "Closed invoices"
                AddWhereClause(Where, Invoices & " AND ClosedDate <> 0")
            Case "Unpaid invoices"
                ' Paid compared with JobTotalInc decides unpaid; closed jobs whose TransactionID
                ' is -1 are left out.
                AddWhereClause(Where, Invoices & " AND ClosedDate <> 0 AND Paid <> JobTotalInc AND Jobs.TransactionID <> -1")
                UsesDates = False
            Case "All invoices"
                AddWhereClause(Where, Invoices)
            Case "Estimates - Open"
                ' Converted = 0 drops estimates that have already been converted.
                AddWhereClause(Where, "JobType = 'Estimate' AND ClosedDate = 0 AND Converted = 0")
                UsesDates = False
            Case "Estimates - All"
                AddWhereClause(Where, "JobType = 'Estimate'")
            ' Unrecognised text leaves the grid and DateFrame exactly as they were, because this
            ' exit comes before the rows are cleared.
            Case Else
                Exit Sub
        End Select

        DateFrame.Enabled = UsesDates
        Dim sd As Integer = 0, ed As Integer = 0
        If UsesDates Then
            sd = GetMyDateFromString(StartDate.Text)
            ed = GetMyDateFromString(EndDate.Text)
            ' A zero from GetMyDateFromString, such as from a blank box, drops that bound, so an
            ' empty start date lists everything up to the end date. sd and ed are passed in the
            ' same order as @p0 and @p1.
            If sd > 0 Then AddWhereClause(Where, "IF(ClosedDate > 0, ClosedDate, OpenedDate) >= @p0")
            If ed > 0 Then AddWhereClause(Where, "IF(ClosedDate > 0, ClosedDate, OpenedDate) <= @p1")
        End If

        Dim DT As DataTable = Nothing
        ' Rows are cleared before the query runs, so a failed or empty query leaves an empty list
        ' rather than stale rows.
        SalesGrid.BeginUpdate()
        SalesGrid.Rows.Count = 0
        ' Rows are ordered newest effective date first, with ties going to the higher JobID; this
        ' is the same date the Date column shows.
        If MySQLParamQuery("SELECT Jobs.JobID,JobType,OpenedDate,ClosedDate,JobTotalInc,Paid,ClientCompany,Registration" &
                           " FROM (Jobs LEFT JOIN Clients ON Jobs.ClientID = Clients.ClientID) LEFT JOIN Vehicles ON Jobs.VehicleID = Vehicles.VehicleID" &
                           Where & " ORDER BY IF(ClosedDate > 0, ClosedDate, OpenedDate) DESC, Jobs.JobID DESC", DT, sd, ed) Then
            For Each Row As DataRow In DT.Rows
                Dim r As Integer = SalesGrid.Rows.Add().Index
                ' A closed job shows its closed date; a job with ClosedDate 0 shows its opened
                ' date.
                Dim TheDate As Integer = If(GetInteger(Row("ClosedDate")) > 0, GetInteger(Row("ClosedDate")), GetInteger(Row("OpenedDate")))
                SalesGrid.Cells(r, IDCol).Value = GetInteger(Row("JobID"))
                SalesGrid.Cells(r, TickCol).Value = False
                SalesGrid.Cells(r, 2).Value = GetDateStringFromMyDate(TheDate)
                SalesGrid.Cells(r, 3).Value = GetInteger(Row("JobID"))
                ' Appending "" turns a DBNull from the left joins (a job with no client or no
                ' vehicle) into an empty string.
                SalesGrid.Cells(r, 4).Value = Row("JobType") & ""
                SalesGrid.Cells(r, 5).Value = Row("ClientCompany") & ""
                SalesGrid.Cells(r, 6).Value = Row("Registration") & ""
                SalesGrid.Cells(r, TotalCol).Value = GetDecimal(Row("JobTotalInc"))
                SalesGrid.Cells(r, PaidCol).Value = GetDecimal(Row("Paid"))
                ' Balance is computed rather than stored: a total of 250.00 with 100.00 paid gives
                ' 150.00.
                SalesGrid.Cells(r, BalanceCol).Value = GetDecimal(Row("JobTotalInc")) - GetDecimal(Row("Paid"))
            Next
        End If
        ' Both query paths reach the cleanup and EndUpdate, which pairs with the BeginUpdate
        ' above.
        CleanupDT(DT)
        SalesGrid.EndUpdate()
    End Sub

    ''' <summary>
    ''' The ticked jobs, or the current row's job when none is ticked.
    ''' </summary>
    Private Function ChosenJobs() As List(Of Integer)
        Dim Jobs As New List(Of Integer)
        For r As Integer = 0 To SalesGrid.Rows.Count - 1
            If GetBoolean(SalesGrid.Cells(r, TickCol).Value) Then Jobs.Add(GetInteger(SalesGrid.Cells(r, IDCol).Value))
        Next
        ' With nothing ticked, the highlighted row stands in; with no current row either, the list
        ' comes back empty.
        If Jobs.Count = 0 AndAlso SalesGrid.CurRow IsNot Nothing Then Jobs.Add(GetInteger(SalesGrid.Cells(SalesGrid.CurRow.Index, IDCol).Value))
        Return Jobs
    End Function

    ''' <summary>
    ''' Prints the chosen jobs straight to the printer, as JobPrintForm asks for a multi-job print:
    ''' Title is "Invoice", "Work order" or "Job card".
    ''' </summary>
    Public Sub DoPrint(Title As String, Attachments As Boolean, HideFP As Boolean, FirstPageOnly As Boolean)
        ' ChosenJobs is read at print time, so ticks changed while JobPrintForm was open are the
        ' ones printed.
        For Each jid As Integer In ChosenJobs()
            If Not ValidID(jid) Then Continue For
            ' A Title other than these three prints nothing.
            Select Case Title
                Case "Invoice"
                    DoInvoice(jid, "", True, Attachments, HideFP, True, False, 0, "", "")
                Case "Work order"
                    DoWorkOrderReport(jid, True, True)
                Case "Job card"
                    ' VB's And evaluates both sides, so DoCheckLists and CheckHaveDiag run for
                    ' each job even when Attachments is False; each flag is True only when both
                    ' parts are.
                    DoJobCardReport(jid, True, Attachments And DoCheckLists(jid), Attachments And CheckHaveDiag(jid), True, FirstPageOnly)
            End Select
        Next
    End Sub

    Private Sub OpenJob()
        ' An empty list has no current row, so there is nothing to open.
        If SalesGrid.CurRow Is Nothing Then Exit Sub
        Dim jid As Integer = GetInteger(SalesGrid.Cells(SalesGrid.CurRow.Index, IDCol).Value)
        If ValidID(jid) Then DoJobCard(jid, "", 0, 0, False)
    End Sub

    Private Sub SalesGrid_CellDoubleClick(sender As Object, e As iGCellDoubleClickEventArgs) Handles SalesGrid.CellDoubleClick
        OpenJob()
    End Sub

    Private Sub OpenBut_Click(sender As Object, e As EventArgs) Handles OpenBut.Click
        OpenJob()
    End Sub

    Private Sub PrintBut_Click(sender As Object, e As EventArgs) Handles PrintBut.Click
        ' The same ticked-or-current rule as DoPrint is checked here, before the options window
        ' opens.
        If ChosenJobs().Count = 0 Then
            MyMsgBox("Please tick the jobs to print.")
            Exit Sub
        End If
        ' FormID is passed so JobPrintForm can call back DoPrint on this form.
        JobPrintOptions(FormID, 0, "", "", True)
    End Sub

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        Close()
    End Sub

End Class
