Imports Automation.Glob
Imports TenTec.Windows.iGridLib

''' <summary>
''' The recurring bills (POs) and journals (Entries) whose RepeatDate has come. Process makes the
''' next copy of each ticked one through CopyBill or CopyJournal, which also stop the original
''' from repeating. Opened by DoRecurringBills, which shows it only when HaveRecBills.
''' </summary>
Public Class RecBillsForm
    Inherits MyBaseFormClass

    ' RecGrid columns.
    Private Const IDCol As Integer = 0
    ''' <summary>
    ''' KindCol holds "B" for a bill (a POID in IDCol) or "J" for a journal (an EntryID).
    ''' ProcessBut_Click and OpenRow treat any value other than "B" as a journal.
    ''' </summary>
    Private Const KindCol As Integer = 1
    Private Const TickCol As Integer = 2
    Private Const AmountCol As Integer = 7

    Public Overrides Sub PrepMe()
        ' The header order must match the column constants, IDCol 0, KindCol 1, TickCol 2 and
        ' AmountCol 7, because AddRow fills the other columns by bare number.
        SetupGridFromArray(RecGrid, "_ID", "_Kind", "^Copy", "Date", "Type", "Supplier/memo", "Ref", "Amount", "Recurring")
        GridColumnCurrency(RecGrid, AmountCol)
        For c As Integer = 0 To RecGrid.Cols.Count - 1
            ' Only the Copy column can be edited, so the user can untick a row but cannot change
            ' the listed values.
            RecGrid.Cols(c).CellStyle.ReadOnly = If(c = TickCol, iGBool.False, iGBool.True)
        Next
        ' The grid is filled here because HaveRecBills only counts rows and needs them already
        ' loaded.
        LoadRecBills()
    End Sub

    ''' <summary>
    ''' The name of a Repeat value, as POForm's RepeatCombo lists them.
    ''' </summary>
    Private Function RepeatName(Rep As Integer) As String
        ' Any value outside 1 to 7 leaves the Recurring cell blank.
        Select Case Rep
            Case 1 : Return "Daily"
            Case 2 : Return "Weekly"
            Case 3 : Return "Fortnightly"
            Case 4 : Return "Monthly"
            Case 5 : Return "Quarterly"
            Case 6 : Return "6 monthly"
            Case 7 : Return "Annually"
            Case Else : Return ""
        End Select
    End Function

    Private Sub AddRow(id As Integer, Kind As String, TheDate As Integer, TheType As String, Who As String, Ref As String, Amt As Decimal, Rep As Integer)
        Dim r As Integer = RecGrid.Rows.Add().Index
        RecGrid.Cells(r, IDCol).Value = id
        RecGrid.Cells(r, KindCol).Value = Kind
        ' Every due row starts ticked, so Process copies all of them unless the user unticks some.
        RecGrid.Cells(r, TickCol).Value = True
        RecGrid.Cells(r, 3).Value = GetDateStringFromMyDate(TheDate)
        RecGrid.Cells(r, 4).Value = TheType
        RecGrid.Cells(r, 5).Value = Who
        RecGrid.Cells(r, 6).Value = Ref
        RecGrid.Cells(r, AmountCol).Value = Amt
        RecGrid.Cells(r, 8).Value = RepeatName(Rep)
    End Sub

    ''' <summary>
    ''' Lists what is due: a repeat period is set and its RepeatDate is today or earlier.
    ''' </summary>
    Private Sub LoadRecBills()
        Dim DT As DataTable = Nothing
        ' RepeatDate is compared in the same integer date form, so a row dated today counts as
        ' due.
        Dim Today As Integer = GetMyDateFromDate(Date.Now)

        ' Redrawing is held off until EndUpdate below, after both queries have filled the grid.
        RecGrid.BeginUpdate()
        ' Clearing first lets ProcessBut_Click call this again without listing rows twice.
        RecGrid.Rows.Count = 0

        ' The LEFT JOIN keeps bills with no matching supplier. RepeatDate > 0 leaves out bills
        ' with no repeat date set.
        If MySQLParamQuery("SELECT POID,RepeatDate,`Repeat`,PORef,POTotalInc,Supplier FROM POs LEFT JOIN Suppliers ON POs.SupplierID = Suppliers.SupplierID" &
                           " WHERE `Repeat` > 0 AND RepeatDate > 0 AND RepeatDate <= @p0 ORDER BY RepeatDate, POID", DT, Today) Then
            For Each Row As DataRow In DT.Rows
                ' Appending "" turns a DBNull supplier or reference into an empty string.
                AddRow(GetInteger(Row("POID")), "B", GetInteger(Row("RepeatDate")), "Bill", Row("Supplier") & "", Row("PORef") & "",
                       GetDecimal(Row("POTotalInc")), GetInteger(Row("Repeat")))
            Next
        End If
        ' DT is reused by the journal query, so it is cleaned up between the two.
        CleanupDT(DT)

        ' A journal's amount is the sum of its credits.
        If MySQLParamQuery("SELECT EntryID,RepeatDate,`Repeat`,EntryMemo,(SELECT Sum(TransAmount) FROM Transactions WHERE BaseID = Entries.TransactionID AND TransAmount > 0) AS `Amt`" &
                           " FROM Entries WHERE `Repeat` > 0 AND RepeatDate > 0 AND RepeatDate <= @p0 AND TransactionID > 0 ORDER BY RepeatDate, EntryID", DT, Today) Then
            For Each Row As DataRow In DT.Rows
                ' Journals have no reference field in this query, so the Ref column shows the
                ' EntryID.
                AddRow(GetInteger(Row("EntryID")), "J", GetInteger(Row("RepeatDate")), "Journal", Row("EntryMemo") & "", GetInteger(Row("EntryID")).ToString,
                       GetDecimal(Row("Amt")), GetInteger(Row("Repeat")))
            Next
        End If
        CleanupDT(DT)

        RecGrid.EndUpdate()
    End Sub

    Public Function HaveRecBills() As Boolean
        ' A False result also tells the user why nothing is shown.
        If RecGrid.Rows.Count > 0 Then Return True
        MyMsgBox("There are no recurring bills or journals due.")
        Return False
    End Function

    Private Sub ProcessBut_Click(sender As Object, e As EventArgs) Handles ProcessBut.Click
        Dim Bills As Integer = 0, Journals As Integer = 0

        For r As Integer = 0 To RecGrid.Rows.Count - 1
            ' Unticked rows are not passed to CopyBill or CopyJournal.
            If Not GetBoolean(RecGrid.Cells(r, TickCol).Value) Then Continue For
            Dim id As Integer = GetInteger(RecGrid.Cells(r, IDCol).Value)
            If RecGrid.Cells(r, KindCol).Value & "" = "B" Then
                ' The counts come from what CopyBill and CopyJournal return, not from how many
                ' rows were ticked.
                Bills += CopyBill(id)
            Else
                Journals += CopyJournal(id)
            End If
        Next

        ' Each message goes out only when at least one copy of that kind was made.
        If Bills > 0 Then FormMessage(FormID, "Bill Update", 0)
        If Journals > 0 Then FormMessage(FormID, "Entry Update", 0)
        ' The accounts list is marked out of date even when nothing was created.
        PickListIsOld(PickMode.PM_Accounts)
        MyMsgBox(Bills & " bill(s) and " & Journals & " journal(s) created.")

        ' Reloading shows what is still due after copying, and the window closes once nothing is
        ' left.
        LoadRecBills()
        If RecGrid.Rows.Count = 0 Then Close()
    End Sub

    Private Sub OpenRow()
        ' With no current row there is nothing to open.
        If RecGrid.CurRow Is Nothing Then Exit Sub
        Dim r As Integer = RecGrid.CurRow.Index
        Dim id As Integer = GetInteger(RecGrid.Cells(r, IDCol).Value)
        If RecGrid.Cells(r, KindCol).Value & "" = "B" Then
            DoBill(id)
        Else
            DoJournalEntry(id)
        End If
    End Sub

    Private Sub OpenBut_Click(sender As Object, e As EventArgs) Handles OpenBut.Click
        OpenRow()
    End Sub

    Private Sub RecGrid_CellDoubleClick(sender As Object, e As iGCellDoubleClickEventArgs) Handles RecGrid.CellDoubleClick
        OpenRow()
    End Sub

    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        Close()
    End Sub

End Class
