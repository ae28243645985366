' Edits a checklist audit: the grid lists every requirement from TextItems of class RW, and the
' saved AuditItems rows for the current AuditID are laid over them as ticks and notes. PrepMe
' fills defaults for a new audit, shows the date of the latest other audit, then builds the grid.
' MyEvent rebuilds the grid on "Audit Update". The OK and report buttons both run UpdateForm, then
' replace the saved items with the grid's rows. The report is produced only when every row is
' ticked.
Imports Automation.MySQLModule
Imports Automation.Glob.GlobModule
Imports Automation.UtilModule
Imports Automation.FormUtilModule
Imports Automation.PicklistModule
Imports Automation.ReportModule
Imports TenTec.Windows.iGridLib

Public Class AuditForm

    ''' <summary>
    ''' Index of the notes column; AuditChange writes back edits only for this column.
    ''' </summary>
    Const NotesCol = 3

    Private Sub AuditForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CalendarActivate(Me)
    End Sub

    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        Me.Close()
    End Sub

    Public Sub RefreshAuditGrid()
        Dim dt As DataTable = Nothing
        AuditGrid.BeginUpdate()
        SetupGridFromArray(AuditGrid, {
                               "_Number",
                               "Requirement",
                               "Confirmed",
                               "Notes"})
        ' Number, requirement and confirmed columns cannot be typed into; the confirmed column is
        ' changed through the cell-click handler instead.
        AuditGrid.Cols(0).CellStyle.ReadOnly = iGBool.True
        AuditGrid.Cols(1).CellStyle.ReadOnly = iGBool.True
        AuditGrid.Cols(2).CellStyle.ReadOnly = iGBool.True
        GridColumnCheck(AuditGrid, 2)

        AuditGrid.Rows.Clear()
        ' Each requirement first gets an unticked row with empty notes. If this query returns
        ' false the grid stays empty, so no saved item can match.
        If MySQLQuickQuery("Select * FROM TextItems WHERE Class = 'RW' ORDER BY Title", dt, False) Then
            For i = 0 To dt.Rows.Count - 1
                Dim r As iGRow = AuditGrid.Rows.Add
                r.Cells(0).Value = GetInteger(dt.Rows(i)("Title"))
                r.Cells(1).Value = dt.Rows(i)("Description")
                SetCheck(AuditGrid, r.Index, 2, False)
            Next
        End If
        CleanupDT(dt)

        ' A new audit without a valid ID skips this step and keeps every row unticked.
        If ValidID(AuditID.Text) Then
            If MySQLQuickQuery("Select * from AuditItems WHERE AuditID = " & GetInteger(AuditID.Text) & " ORDER BY AuditItemNo", dt, False) Then
                For i = 0 To dt.Rows.Count - 1
                    Dim dr As DataRow = dt.Rows(i)
                    For j = 0 To AuditGrid.Rows.Count - 1
                        ' Saved items are matched by the requirement's number: column 0 holds
                        ' its Title as a number, which SaveAuditItems stores and the audit
                        ' report matches on too.
                        If GetInteger(AuditGrid.CellValues(j, 0)) = dr("AuditItemNo") Then
                            ' Only ticks need setting here, since every row was added unticked.
                            If GetBoolean(dr("AuditItemDone")) Then
                                SetCheck(AuditGrid, j, 2, True)
                            End If
                            AuditGrid.CellValues(j, 3) = dr("AuditItem")
                            ' Stops at the first row with this number, so if two requirements
                            ' share a Title number only the first gets the saved values.
                            Exit For
                        End If
                    Next
                Next
            End If
            CleanupDT(dt)
        End If
        For i = 0 To AuditGrid.Rows.Count - 1
            AuditGrid.Rows(i).Height = 40
        Next
        AuditGrid.EndUpdate()
    End Sub

    ''' <summary>
    ''' Deletes all items for the audit and inserts one per grid row in a single batch, so the
    ''' stored set always mirrors the grid. Notes are trimmed and cut to 250 characters; a
    ''' 300-character note is saved as its first 250.
    ''' </summary>
    Private Sub SaveAuditItems()
        Dim aid = GetInteger(AuditID.Text)
        If ValidID(aid) Then
            Dim SQL As String = ""
            AddToBatchSQL("DELETE FROM AuditItems WHERE AuditID = " & aid, SQL, False, False)
            For i = 0 To AuditGrid.Rows.Count - 1
                Dim DoneVal = 0
                ' Only a cell equal to True stores 1; any other value stores 0.
                If AuditGrid.CellValues(i, 2) = True Then
                    DoneVal = 1
                End If
                Dim ItemVal = Microsoft.VisualBasic.Left(Trim(AuditGrid.CellValues(i, 3)), 250)
                AddToBatchSQL("INSERT INTO AuditItems (AuditID,AuditItemNo,AuditItem,AuditItemDone)" _
                                  & " VALUES (" & aid _
                                  & "," & GetInteger(AuditGrid.CellValues(i, 0)) _
                                  & "," & CreateMySQLQueryString(ItemVal) _
                                  & "," & DoneVal _
                                  & ")",
                                  SQL, False, False)
            Next
            MySQLExecute(SQL, False, "Save audit", False)
        End If
    End Sub

    ''' <summary>
    ''' Returns False at the first unticked row; an empty grid returns True.
    ''' </summary>
    Private Function AuditOK() As Boolean
        For i = 0 To AuditGrid.Rows.Count - 1
            If AuditGrid.CellValues(i, 2) = False Then
                Return False
            End If
        Next
        Return True
    End Function

    Public Overrides Sub MyEvent(what As String, id As Object)
        Select Case what
            Case "Audit Update"
                RefreshAuditGrid()
        End Select
    End Sub

    Public Overrides Sub PrepMe()
        Dim DT As DataTable = Nothing
        If Not ValidID(AuditID.Text) Then
            Audited.Text = Sitename
            Auditor.Text = CurrentUsername
            AuditDate.Text = Date.Now.ToString("dd/MM/yy")
        End If

        ' Takes the latest-dated audit other than this one, and leaves the field blank when the
        ' query returns false.
        If MySQLQuickQuery("Select AuditDate FROM Audits WHERE AuditID <> " & GetInteger(AuditID.Text) & " ORDER BY AuditDate DESC LIMIT 1", DT, False) Then
            LastAuditDate.Text = GetDateStringFromMyDate(CInt(DT.Rows(0)("AuditDate")))
        Else
            LastAuditDate.Text = ""
        End If
        CleanupDT(DT)
        RefreshAuditGrid()
    End Sub

    ''' <summary>
    ''' Values for columns other than NotesCol are ignored; notes are stored as their string form.
    ''' </summary>
    Public Sub AuditChange(R As Integer, C As Integer, newval As Object)
        Select Case C
            Case NotesCol
                AuditGrid.CellValues(R, C) = newval.ToString
        End Select
    End Sub

    Private Sub ChangeAuditDateBut_Click(sender As Object, e As EventArgs) Handles ChangeAuditDateBut.Click
        CalendarSelector(Me, AuditDate)
    End Sub

    Private Sub ReportBut_Click(sender As Object, e As EventArgs) Handles ReportBut.Click
        ' Items are saved even when the checklist is incomplete, so the message only withholds the
        ' report and keeps partial ticks.
        If UpdateForm(Me, False, False) Then
            SaveAuditItems()
            If AuditOK() Then
                DoAuditReport(GetInteger(AuditID.Text))
            Else
                MyMsgBox("You have not completed all items.", "Automation", False, "")
            End If
        End If
    End Sub

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        If UpdateForm(Me, False, False) Then
            SaveAuditItems()
            ' Runs after the items are saved and before FinishForm closes out the form.
            SaveOriginalValues()
            FinishForm(Me, "", 0)
        End If
    End Sub

    Private Sub AuditGrid_CellClick(sender As Object, e As iGCellClickEventArgs) Handles AuditGrid.CellClick
        Grid_CheckClick(AuditGrid, e.RowIndex, e.ColIndex)
    End Sub

End Class
