''' <summary>
''' Lists each open clock record (ClockOff still null) in a grid, joined to the employee's name and,
''' for negative job IDs, to the matching NC entry. PrepMe builds the columns before filling them,
''' so SetupClockGrid must run before RefreshClockGrid. The first three underscore-prefixed columns
''' carry the ClockID, JobID and EmployeeID. DoEdit and the clock-off button read these back from
''' the selected row to pass on to clock details or to a ClockForm.
''' </summary>
Public Class ClockCheckForm
    Private Sub ClockCheckForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub


    Private Sub DoEdit()
        If ClockGrid.CurRow IsNot Nothing Then
            DoClockDetails(GetInteger(ClockGrid.CellValues(ClockGrid.CurRow.Index, 0)), 0)
        End If
    End Sub
    Public Sub RefreshClockGrid()
        Dim dt As DataTable = Nothing
        WaitOn()

        ClockGrid.BeginUpdate()
        ClockGrid.Rows.Clear()
        ' The NCs join only matches when JobID is negative, and it negates JobID to find the NCID.
        ' For example, JobID -7 joins NCID 7, while a positive JobID leaves NC null.
        If MySQLQuickQuery("Select Clocks.ClockID,Clocks.JobID,Clocks.EmployeeID,ELastName,EFirstName,ClockOn,NCs.NC " &
                           "FROM " &
                           "(Clocks INNER JOIN Employees ON Clocks.EmployeeID = Employees.EmployeeID) " &
                           "LEFT JOIN NCs ON Clocks.JobID < 0 AND -Clocks.JobID = NCs.NCID " &
                           "WHERE ClockOff IS NULL", dt, False) Then
            Dim row As DataRow
            For pos = 0 To dt.Rows.Count - 1
                row = dt.Rows(pos)
                Dim whatitis As String = ""
                ' Positive IDs show the job number itself. Zero or negative IDs show the NC text,
                ' which ToString turns into an empty string when the join found no NC.
                If row.Item("JobID") > 0 Then
                    whatitis = CType(row.Item("JobID"), String)
                Else
                    whatitis = row.Item("NC").ToString()
                End If
                With ClockGrid.Rows.Add
                    .Cells(0).Value = row.Item("ClockID")
                    .Cells(1).Value = row.Item("JobID")
                    .Cells(2).Value = row.Item("EmployeeID")
                    .Cells(3).Value = row.Item("ELastName") & ", " & row.Item("EFirstName")
                    .Cells(4).Value = row.Item("ClockOn")
                    .Cells(5).Value = whatitis
                End With
            Next
        End If
        ' This runs whether or not the query returned true, so EndUpdate and WaitOff still pair
        ' with BeginUpdate and WaitOn.
        CleanupDT(dt)
        ClockGrid.EndUpdate()
        WaitOff()
    End Sub

    Private Sub SetupClockGrid()
        ' The column order must match the cell indexes written in RefreshClockGrid and read back
        ' in DoEdit and ClockOffBut_Click.
        Dim cols() As String = {"_ClockID", "_JobID", "_EmployeeID", "Employee", "Clock On", "Job"}

        SetupGridFromArray(ClockGrid, cols)

    End Sub

    Public Overrides Sub PrepMe()
        SetupClockGrid()

        RefreshClockGrid()
    End Sub

    Private Sub OKBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKBut.Click
        Me.Close()
    End Sub

    Private Sub EditBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EditBut.Click
        DoEdit()
    End Sub

    Private Sub ClockOffBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ClockOffBut.Click
        If ClockGrid.CurRow IsNot Nothing Then
            Dim jobid As Integer = GetInteger(ClockGrid.CellValues(ClockGrid.CurRow.Index, 1))
            Dim employeeid As Integer = GetInteger(ClockGrid.CellValues(ClockGrid.CurRow.Index, 2))
            ' The hand-off is skipped when either ID reads back as 0.
            If (employeeid <> 0) And (jobid <> 0) Then
                Dim form As System.Windows.Forms.Form = GetFormRefFromID(GoToUniqueForm(GetType(ClockForm), True, 0))
                ' The form found from the returned ID is only used if it is a ClockForm.
                If TypeOf form Is ClockForm Then
                    CType(form, ClockForm).SetClock(jobid, employeeid)
                End If
            End If
        End If
    End Sub

End Class
