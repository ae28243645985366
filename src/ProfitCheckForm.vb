' Raises part prices to match cost changes and can carry the same change into open jobs. The grid
' lists each part with its old and new cost, and the last column is a tick box. On OK, each ticked
' part's three prices are multiplied by new cost over old cost in one batched update. If the jobs
' option is checked, each open job holding those parts is opened, given the same ratio,
' recalculated, saved and closed.
Imports TenTec.Windows.iGridLib

Public Class ProfitCheckForm

    ''' <summary>
    ''' Pairs a part with the ratio applied to its prices, so its job lines later get the same
    ''' ratio.
    ''' </summary>
    Private Class PIDListType
        Public PartID As Integer
        Public Ratio As Double
    End Class

    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        Me.Close()
    End Sub

    Public Overrides Sub PrepMe()
        SetupProfitGrid()
    End Sub

    Public Sub SetupProfitGrid()
        ' DoProfit and DoEdit depend on this column order: PartID at index 0, old and new cost at
        ' 4 and 5, and the tick in the last column.
        SetupGridFromArray(ProfitGrid, {"_PartID", "Item", "Description", "Type", "Old Cost", "New Cost", "Change", "^"})
        ProfitGrid.Rows.Count = 0
    End Sub

    Private Sub ProfitGrid_Click(sender As Object, e As EventArgs) Handles ProfitGrid.Click
    End Sub

    Private Sub ProfitGrid_CellClick(sender As Object, e As iGCellClickEventArgs) Handles ProfitGrid.CellClick
        ' Only clicks in the last column, the tick column, toggle a row.
        If e.ColIndex = ProfitGrid.Cols.Count - 1 Then
            Grid_CheckClick(ProfitGrid, e.RowIndex, e.ColIndex)
        End If
    End Sub

    Private Sub EditBut_Click(sender As Object, e As EventArgs) Handles EditBut.Click
        DoEdit()
    End Sub

    Private Sub DoEdit()
        If ProfitGrid.CurRow IsNot Nothing Then
            ' Opens the part whose ID is in column 0 of the current row.
            DoPartDetails(ProfitGrid.CellValues(ProfitGrid.CurRow.Index, 0), "")
        End If
    End Sub

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        DoProfit()
        Me.Close()
    End Sub

    Private Sub DoProfit()
        Dim Ratio As Double
        Dim Status As StatusForm
        Dim OldCost As Decimal
        Dim NewCost As Decimal
        Dim Count As Integer
        Dim PartID As Integer
        Dim SQL As String
        Dim DT As DataTable = Nothing
        Dim SQLPart As String = ""
        Dim JobList As New List(Of Integer)
        Dim JobID As Integer
        Dim FormRef As Form
        Dim JobForm As JobCardForm
        Dim PL As New List(Of PIDListType)
        Dim x As PIDListType

        ' Do and parts we should do
        For Count = 0 To ProfitGrid.Rows.Count - 1
            If ProfitGrid.CellValues(Count, ProfitGrid.Cols.Count - 1) = True Then
                ' Update parts
                PartID = ProfitGrid.CellValues(Count, 0)
                OldCost = GetCurrency(ProfitGrid.CellValues(Count, 4))
                NewCost = GetCurrency(ProfitGrid.CellValues(Count, 5))

                ' Example: an old cost of 10 and a new cost of 12 give 1.2, so a price of 50
                ' becomes 60. An old cost of zero gives 1, which leaves prices unchanged and
                ' avoids dividing by zero.
                If OldCost <> 0 Then
                    Ratio = NewCost / OldCost
                Else
                    Ratio = 1
                End If

                ' The invariant culture keeps a dot as the decimal separator in the SQL text
                ' whatever the user's locale.
                Dim RatioText As String = Ratio.ToString(System.Globalization.CultureInfo.InvariantCulture)
                AddToBatchSQL("UPDATE Parts SET Price1 = Price1 * " & RatioText & ", Price2 = Price2 * " & RatioText & ", Price3 = Price3 * " & RatioText & " WHERE PartID = " & PartID, SQLPart, False, False)
                If UpdateJobsCheck.Checked Then
                    x = New PIDListType
                    x.PartID = PartID
                    x.Ratio = Ratio
                    PL.Add(x)
                End If
            End If
        Next

        ' No statement runs when no row is ticked.
        If SQLPart <> "" Then
            MySQLExecute(SQLPart, False, "Profit update", False)
        End If

        If UpdateJobsCheck.Checked And PL.Count > 0 Then
            ' Loop through all open jobs containing this part and do each of them
            WaitOn()
            SQLPart = ""
            ' Builds a filter such as "(PartID = 5 OR PartID = 9)" covering every updated part.
            For Each x In PL
                If SQLPart <> "" Then SQLPart &= " OR "
                SQLPart &= "PartID = " & x.PartID.ToString
            Next
            SQLPart = "(" & SQLPart & ")"

            ' Matches only jobs with ClosedDate = 0 whose type is neither Booking nor Estimate.
            SQL = "Select DISTINCT Jobs.JobID from JobItems,Jobs WHERE " & SQLPart & " AND JobType <> 'Booking' AND JobType <> 'Estimate' AND Jobs.JobID = JobItems.JobID AND ClosedDate = 0 ORDER BY Jobs.JobID"
            If MySQLQuickQuery(SQL, DT, False) Then
                For Count = 0 To DT.Rows.Count - 1
                    JobID = DT.Rows(Count).Item("JobID")
                    If Not JobList.Contains(JobID) Then
                        JobList.Add(JobID)
                    End If
                Next
            End If

            CleanupDT(DT)

            Status = CreateStatus("Updating jobs...")

            For Each JobID In JobList
                ' Each job is checked again with JobClosed just before it is opened.
                If Not JobClosed(JobID) Then
                    StatusUpdate(Status, "Updating job " & JobID & "...", False)
                    If DoJobCard(JobID, "", 0, 0, False) > 0 Then
                        ' The newly opened job form is found through its new form ID, and only a
                        ' JobCardForm is updated. Figures are recalculated after every ratio has
                        ' been applied and before the save.
                        FormRef = GetFormRefFromID(GetNewFormID())
                        If TypeOf FormRef Is JobCardForm Then
                            JobForm = FormRef
                            For Each y In PL
                                JobForm.PC_UpdatePartRetail(y.PartID, y.Ratio)
                            Next
                            JobForm.JobFigures()
                            JobForm.SaveJob("ProfitCheck", False)
                            JobForm.Close()
                        End If
                    End If
                End If
            Next

            ' The status window and wait state are cleared only after every job has been handled.
            NoStatus(Status)
            WaitOff()
        End If
    End Sub

    Private Sub ProfitGrid_CellDoubleClick(sender As Object, e As iGCellDoubleClickEventArgs) Handles ProfitGrid.CellDoubleClick
        DoEdit()
    End Sub
End Class
