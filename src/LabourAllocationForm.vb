' Splits a job's labour between technicians: LoadAllocGrid derives the job's charge hours and
' worth from its service lines, builds one grid row per technician, then fills in saved
' allocations and clocked hours. UpdateAllocStats sums the grid into three footer rows of totals,
' allocated and remainder, and is rerun after every change. Edits to Charge or Worth pass through
' AllocCheck, which keeps each row's Worth equal to Charge times LabourRate and trims
' over-allocation. PrepMe must run SetupAllocGrid before LoadAllocGrid so that the columns and
' footer rows exist, and OK replaces the job's stored allocations in one batch.
Imports TenTec.Windows.iGridLib

Public Class LabourAllocationForm

    ''' <summary>
    ''' Column indexes must follow the order of the headers passed to SetupGridFromArray in
    ''' SetupAllocGrid.
    ''' </summary>
    Const Col_EmployeeID = 0, Col_Employee = 1, Col_Charge = 2, Col_Worth = 3, Col_Actual = 4, Col_Clock = 5
    Public JobID As Integer
    ''' <summary>
    ''' The Total fields are job-level targets, and the Alloc fields are the sums of the grid
    ''' columns as of the last UpdateAllocStats.
    ''' </summary>
    Dim TotalCharge As Double
    Dim TotalWorth As Decimal
    Dim TotalActual As Double
    Dim TotalClock As Double
    Dim AllocCharge As Double
    Dim AllocWorth As Decimal
    Dim AllocActual As Double
    Dim AllocClock As Double
    ''' <summary>
    ''' Worth per charge hour for this job, derived in LoadAllocGrid and used by AllocCheck to
    ''' convert between hours and worth.
    ''' </summary>
    Dim LabourRate As Decimal

    Private Sub LabourAllocationForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub

    Public Sub SetupAllocGrid()

        SetupGridFromArray(AllocGrid, {"_EmployeeID", "Employee", "Charge Hrs", "Worth", "Actual Hrs", "Clock Hrs"})

        ' Only Charge, Worth and Actual can be edited; the employee columns and Clock stay
        ' read-only.
        For rC = 0 To AllocGrid.Cols.Count - 1
            If rC = Col_Charge Or rC = Col_Worth Or rC = Col_Actual Then
                AllocGrid.Cols(rC).CellStyle.ReadOnly = iGBool.False
                If rC = Col_Charge Or rC = Col_Actual Then GridColumnNumber(AllocGrid, rC)
                If rC = Col_Worth Then GridColumnCurrency(AllocGrid, rC)
            Else
                AllocGrid.Cols(rC).CellStyle.ReadOnly = iGBool.True
            End If
        Next
        GridColumnCurrency(AllocGrid, Col_Worth)

        ' UpdateAllocStats writes to footer rows 0, 1 and 2, so all three must exist before it
        ' runs.
        AllocGrid.Footer.Rows.Count = 3
        AllocGrid.Footer.Cells(0, Col_Employee).Value = "Totals"
        AllocGrid.Footer.Cells(1, Col_Employee).Value = "Allocated"
        AllocGrid.Footer.Cells(2, Col_Employee).Value = "Remainder"
    End Sub

    Public Overrides Sub PrepMe()

        SetupAllocGrid()
        LoadAllocGrid()
        LabourLabel.Text = "Allocations for job " & JobID.ToString
    End Sub


    Public Sub LoadAllocGrid()

        Dim DT As DataTable = Nothing

        ' Reset because the loop below adds to these, and a reload would otherwise double them.
        TotalCharge = 0
        TotalWorth = 0
        AllocGrid.Rows.Clear()

        ' Only lines with no part and a positive quantity and price count as labour; charge hours
        ' are ServiceAmt / UnitPrice, so 150 at 60 gives 2.5 hours and 150 of worth.
        If MySQLQuickQuery("Select Qty,ServiceAmt,UnitPrice from JobItems WHERE JobID = " & JobID.ToString & " AND PartID = 0 AND Qty > 0 and UnitPrice > 0", DT, False) Then
            For rowCnt = 0 To DT.Rows.Count - 1
                Dim DR As DataRow = DT.Rows(rowCnt)
                TotalWorth += DR("ServiceAmt")
                If DR("UnitPrice") <> 0 Then TotalCharge += DR("ServiceAmt") / DR("UnitPrice")
            Next
        End If
        CleanupDT(DT)
        TotalCharge = DoubleTruncate(TotalCharge)
        TotalWorth = MyRound(TotalWorth)

        ' For example, 300 of worth over 5 hours gives a rate of 60; with no charge hours the rate
        ' is 0, and AllocCheck then turns any Worth into 0 hours.
        If TotalCharge <> 0 Then
            LabourRate = TotalWorth / TotalCharge
        Else
            LabourRate = 0
        End If

        ' One row per technician with zeros in the numeric columns; hidden technicians get
        ' invisible rows so that their saved allocations can still be matched below.
        If MySQLQuickQuery("Select * from Employees WHERE IsTech = True ORDER BY ELastName,EFirstName", DT, False) Then
            For rowCnt = 0 To DT.Rows.Count - 1
                Dim DR As DataRow = DT.Rows(rowCnt)
                Dim Empl As String = DR("ELastName") & ", " & DR("EFirstName")
                AllocGrid.InsertRow(AllocGrid.Rows.Count, DR("EmployeeID"), Empl, 0, 0, 0, 0)
                If GetBoolean(DR("Hidden")) Then AllocGrid.Rows(AllocGrid.Rows.Count - 1).Visible = False
            Next
        End If
        CleanupDT(DT)

        ' Now load existing allocations 
        If MySQLQuickQuery("Select * from LabourAllocations WHERE JobID = " & JobID.ToString, DT, False) Then
            For rowCnt = 0 To DT.Rows.Count - 1
                Dim DR As DataRow = DT.Rows(rowCnt)
                ' Each saved allocation goes on the row with the same EmployeeID; an allocation
                ' with no matching row is not shown, and zero values keep the row's default 0.
                For rC = 0 To AllocGrid.Rows.Count - 1
                    If AllocGrid.CellValues(rC, Col_EmployeeID) = DR("EmployeeID") Then
                        If DR("Charged") <> 0 Then AllocGrid.Cells(rC, Col_Charge).Value = DR("Charged")
                        If DR("Worth") <> 0 Then AllocGrid.Cells(rC, Col_Worth).Value = DR("Worth")
                        If DR("Actual") <> 0 Then AllocGrid.Cells(rC, Col_Actual).Value = DR("Actual")
                        Exit For
                    End If
                Next
            Next
        End If
        CleanupDT(DT)

        ' Clocked minutes are summed per employee and shown as hours, so 90 minutes gives 1.5;
        ' null or zero sums are skipped.
        If MySQLQuickQuery("Select Sum(CalcTime) as `Mins`,EmployeeID FROM Clocks WHERE JobID = " & JobID.ToString & " GROUP BY EmployeeID", DT, False) Then
            For rowCnt = 0 To DT.Rows.Count - 1
                Dim DR As DataRow = DT.Rows(rowCnt)
                If Not IsDBNull(DR("Mins")) Then
                    If DR("Mins") <> 0 Then
                        For rC = 0 To AllocGrid.Rows.Count - 1
                            If GetInteger(AllocGrid.CellValues(rC, Col_EmployeeID)) = DR("EmployeeID") Then
                                AllocGrid.Cells(rC, Col_Clock).Value = DoubleTruncate(DR("Mins") / 60)
                            End If
                        Next
                    End If
                End If
            Next
        End If
        CleanupDT(DT)


        ' Runs backwards because RemoveAt shifts later rows; a hidden technician's row is dropped
        ' only when all four numeric columns are zero.
        For rC = AllocGrid.Rows.Count - 1 To 0 Step -1
            If AllocGrid.Rows(rC).Visible = False AndAlso (GetDouble(AllocGrid.CellValues(rC, Col_Charge)) = 0 And GetCurrency(AllocGrid.CellValues(rC, Col_Worth)) = 0 And GetDouble(AllocGrid.CellValues(rC, Col_Actual)) = 0 And GetDouble(AllocGrid.CellValues(rC, Col_Clock)) = 0) Then
                AllocGrid.Rows.RemoveAt(rC)
            End If
        Next

        UpdateAllocStats()
    End Sub

    ''' <summary>
    ''' Recomputes the allocated sums from the grid and fills the footer; cells that are not numeric
    ''' are left out of the sums.
    ''' </summary>
    Public Sub UpdateAllocStats()

        Dim Remainder As Double
        Dim Diff As Decimal

        AllocCharge = 0
        AllocWorth = 0
        AllocActual = 0
        AllocClock = 0

        For rC = 0 To AllocGrid.Rows.Count - 1
            If IsNumeric(AllocGrid.CellValues(rC, Col_Charge)) Then AllocCharge += GetDouble(AllocGrid.CellValues(rC, Col_Charge))
            If IsNumeric(AllocGrid.CellValues(rC, Col_Worth)) Then AllocWorth += GetCurrency(AllocGrid.CellValues(rC, Col_Worth))
            If IsNumeric(AllocGrid.CellValues(rC, Col_Actual)) Then AllocActual += GetDouble(AllocGrid.CellValues(rC, Col_Actual))
            If IsNumeric(AllocGrid.CellValues(rC, Col_Clock)) Then AllocClock += GetDouble(AllocGrid.CellValues(rC, Col_Clock))
        Next
        ' Actual and Clock have no separate target, so their totals are set to the allocated sums
        ' and their remainders come out as zero.
        TotalActual = AllocActual ' auto add to Actual 
        TotalClock = AllocClock

        ' Both sides are truncated or rounded before subtracting, so the remainder agrees with the
        ' values shown.
        TotalCharge = DoubleTruncate(TotalCharge)
        AllocCharge = DoubleTruncate(AllocCharge)
        Remainder = DoubleTruncate(TotalCharge - AllocCharge)

        TotalWorth = MyRound(TotalWorth)
        AllocWorth = MyRound(AllocWorth)
        Diff = MyRound(TotalWorth - AllocWorth)

        TotalActual = DoubleTruncate(TotalActual)
        AllocActual = DoubleTruncate(AllocActual)
        Dim ActualRemainder As Double = DoubleTruncate(TotalActual - AllocActual)

        TotalClock = DoubleTruncate(TotalClock)
        AllocClock = DoubleTruncate(AllocClock)
        Dim ClockRemainder As Double = DoubleTruncate(TotalClock - AllocClock)

        ' Footer row 0 holds totals, row 1 the allocated sums and row 2 the remainder.
        AllocGrid.Footer.Cells(0, Col_Charge).Value = TotalCharge
        AllocGrid.Footer.Cells(1, Col_Charge).Value = AllocCharge
        AllocGrid.Footer.Cells(2, Col_Charge).Value = Remainder

        AllocGrid.Footer.Cells(0, Col_Worth).Value = TotalWorth
        AllocGrid.Footer.Cells(1, Col_Worth).Value = AllocWorth
        AllocGrid.Footer.Cells(2, Col_Worth).Value = Diff

        AllocGrid.Footer.Cells(0, Col_Actual).Value = TotalActual
        AllocGrid.Footer.Cells(1, Col_Actual).Value = AllocActual
        AllocGrid.Footer.Cells(2, Col_Actual).Value = ActualRemainder

        AllocGrid.Footer.Cells(0, Col_Clock).Value = TotalClock
        AllocGrid.Footer.Cells(1, Col_Clock).Value = AllocClock
        AllocGrid.Footer.Cells(2, Col_Clock).Value = ClockRemainder

    End Sub

    Private Sub AllocGrid_Click(sender As Object, e As EventArgs) Handles AllocGrid.Click
    End Sub

    Private Sub AllocGrid_BeforeCommitEdit(sender As Object, e As iGBeforeCommitEditEventArgs) Handles AllocGrid.BeforeCommitEdit

        ' handle numbers only entry

        If Not IsNumeric(e.NewValue) Then
            e.Result = iGEditResult.Cancel
        End If

    End Sub

    Private Sub AllocGrid_AfterCommitEdit(sender As Object, e As iGAfterCommitEditEventArgs) Handles AllocGrid.AfterCommitEdit

        ' Stats are refreshed first because AllocCheck compares the new AllocCharge and AllocWorth
        ' against the totals.
        UpdateAllocStats()

        Dim rC As Integer = e.RowIndex
        Dim cC As Integer = e.ColIndex

        ' Actual edits do not affect worth, so only Charge and Worth are balanced.
        If cC = Col_Charge Or cC = Col_Worth Then AllocCheck(rC, cC)

    End Sub

    ''' <summary>
    ''' Set while AllocCheck writes cells and recalculates, so a nested call returns at once.
    ''' </summary>
    Dim InAllocCheck As Boolean
    Public Sub AllocCheck(R As Integer, C As Integer)

        ' Maintain Charge x Rate = Worth

        If InAllocCheck Then Exit Sub
        InAllocCheck = True

        Dim Elim As Boolean = False
        Dim newCharge As Double = GetDouble(AllocGrid.CellValues(R, Col_Charge))
        Dim newWorth As Decimal = GetCurrency(AllocGrid.CellValues(R, Col_Worth))

        Select Case C

            Case Col_Charge

                ' If the edit over-allocates, this row absorbs the excess: with a total of 10 and
                ' 12 allocated, a row set to 5 drops to 3, and its Worth becomes 3 times
                ' LabourRate.
                If AllocCharge > TotalCharge Then
                    ' adjust down 
                    Dim Ov = AllocCharge - TotalCharge
                    newCharge -= Ov
                    newCharge = DoubleTruncate(newCharge)
                    Elim = True
                End If
                Dim calcWorth As Decimal = MyRound(newCharge * LabourRate)
                If newWorth <> calcWorth Then
                    newWorth = calcWorth
                    Elim = True
                End If

            Case Col_Worth

                ' Same trimming for worth, after which Charge is worked back as Worth /
                ' LabourRate.
                If AllocWorth > TotalWorth Then
                    ' adjust down 
                    Dim Ov = AllocWorth - TotalWorth
                    newWorth -= Ov
                    newWorth = MyRound(newWorth)
                    Elim = True
                End If
                Dim calcCharge As Double
                If LabourRate = 0 Then
                    calcCharge = 0
                Else
                    calcCharge = DoubleTruncate(GetDouble(newWorth / LabourRate))
                End If
                If newCharge <> calcCharge Then
                    newCharge = calcCharge
                    Elim = True
                End If

        End Select

        ' Cells and footer are rewritten only when a value was changed.
        If Elim Then
            AllocGrid.Cells(R, Col_Charge).Value = newCharge
            AllocGrid.Cells(R, Col_Worth).Value = newWorth
            UpdateAllocStats()
        End If

        InAllocCheck = False
    End Sub

    Private Sub ClearBut_Click(sender As Object, e As EventArgs) Handles ClearBut.Click

        ' Clock is not cleared because it comes from clock records, not from entry.
        For rC = 0 To AllocGrid.Rows.Count - 1
            AllocGrid.CellValues(rC, Col_Charge) = 0
            AllocGrid.CellValues(rC, Col_Worth) = 0
            AllocGrid.CellValues(rC, Col_Actual) = 0
        Next

        UpdateAllocStats()
    End Sub

    Private Sub RemainderBut_Click(sender As Object, e As EventArgs) Handles RemainderBut.Click

        ' put the remainder on the current row

        If AllocGrid.CurRow Is Nothing Then Exit Sub
        Dim CurChg = GetDouble(AllocGrid.CellValues(AllocGrid.CurRow.Index, Col_Charge))
        ' Uses the sums from the last UpdateAllocStats: with 8 total, 6 allocated and 1 on this
        ' row, the row becomes 3; a negative remainder lowers the row.
        Dim Remainder As Double = TotalCharge - AllocCharge
        If Remainder = 0 Then Exit Sub

        Dim Tot As Double = DoubleTruncate(CurChg + Remainder)
        AllocGrid.CellValues(AllocGrid.CurRow.Index, Col_Charge) = Tot
        ' Brings the row's Worth into line with the new Charge at LabourRate.
        AllocCheck(AllocGrid.CurRow.Index, Col_Charge)

    End Sub

    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        FinishForm(Me, "Labour Allocation Cancel", JobID)
    End Sub

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        ' Static flag keeps a second OK click from saving again while DoOK is still running.
        Static InOK As Boolean
        If InOK Then Exit Sub
        InOK = True
        DoOK()
        InOK = False
    End Sub

    Private Sub DoOK()
        SaveAllocations()
        FinishForm(Me, "Labour Allocation Update", JobID)
    End Sub

    Private Sub SaveAllocations()

        Dim SQL As String = ""
        ' Deleting the job's rows and then inserting replaces every allocation; all statements are
        ' collected into SQL and run together at the end.
        AddToBatchSQL("DELETE FROM LabourAllocations WHERE JobID = " & JobID.ToString, SQL, False, False)

        For rC = 0 To AllocGrid.Rows.Count - 1
            Dim EmpID = GetInteger(AllocGrid.CellValues(rC, Col_EmployeeID))
            Dim Chg As Double = GetDouble(AllocGrid.CellValues(rC, Col_Charge))
            Dim Wth As Decimal = GetCurrency(AllocGrid.CellValues(rC, Col_Worth))
            Dim Act As Double = GetDouble(AllocGrid.CellValues(rC, Col_Actual))
            ' Rows with no Charge, Worth or Actual are not stored; Clock is never saved because it
            ' is read from Clocks.
            If Chg = 0 And Wth = 0 And Act = 0 Then Continue For
            AddToBatchSQL("INSERT INTO LabourAllocations (JobID,EmployeeID,Charged,Worth,Actual) VALUES (" & JobID.ToString & "," & EmpID.ToString & "," & Chg.ToString & "," & Wth.ToString & "," & Act.ToString & ")", SQL, False, False)
        Next
        If SQL <> "" Then MySQLExecute(SQL, False, "Labour allocations", False)
    End Sub

    Private Sub AllocGrid_TextBoxKeyUp(sender As Object, e As iGTextBoxKeyUpEventArgs) Handles AllocGrid.TextBoxKeyUp
        ' Lets cursor keys move between cells while a cell is being edited.
        HandleGridCursorKeys(AllocGrid, e.KeyData)
    End Sub
End Class
