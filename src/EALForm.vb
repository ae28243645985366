''' <summary>
''' Lists one employee's EAL rows in LogGrid: the caller sets EmployeeID, then PrepMe queries the
''' rows, sets up the grid columns and fills the grid; OK closes the form.
''' </summary>
Public Class EALForm
    ''' <summary>
    ''' Must be set before PrepMe, because it is joined into the query's WHERE clause.
    ''' </summary>
    Public EmployeeID As Integer

    Private Sub EALForm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Public Overrides Sub PrepMe()

        Dim TempTable As DataTable = Nothing

        ' A leave column is blank when its adjustment is zero; otherwise it shows days /
        ' adjustment / total, e.g. 10 and -2 give a total of 8.
        MySQLQuickQuery("Select EALID,EALDate,Username," & _
                "IF(HolAdj=0,'',CONCAT(TRUNCATE(HolDays,3),' / ',TRUNCATE(HolAdj,3),' / ',TRUNCATE(HolDays + HolAdj,3)))," & _
                "IF(SickAdj=0,'',CONCAT(TRUNCATE(SickDays,3),' / ',TRUNCATE(SickAdj,3),' / ',TRUNCATE(SickDays + SickAdj,3)))," & _
                "IF(RDOAdj=0,'',CONCAT(TRUNCATE(RDODays,3),' / ',TRUNCATE(RDOAdj,3),' / ',TRUNCATE(RDODays + RDOAdj,3)))," & _
                "IF(LSLAdj=0,'',CONCAT(TRUNCATE(LSLDays,3),' / ',TRUNCATE(LSLAdj,3),' / ',TRUNCATE(LSLDays + LSLAdj,3))) " & _
                "FROM EAL LEFT JOIN Users ON EAL.WhoID = Users.UserID " & _
                "WHERE EmployeeID = " & EmployeeID & " ORDER BY EALID", TempTable, False)

        SetupGridFromArray(LogGrid, {"_EALID", "Date", "User", "Holiday ", "Sick ", "RDO ", "LSL "})

        PopulateGrid(LogGrid, TempTable, False, PickMode.PM_Nothing, False, -1, "", -1, "", False, False)

        ' Runs only after PopulateGrid has read TempTable.
        CleanupDT(TempTable)

    End Sub

    Private Sub OKBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKBut.Click

        Me.Close()

    End Sub

End Class
