' Supplies shared state and helpers for a diary grid of technicians, jobs and loan cars. It
' derives per-technician colours from a grid position, works out job and loan status colours, and
' paints time-box cells. Module-level lists act as caches that callers clear and then fill before
' painting: TechColours, NCData, TT2 and TheJobInfo, each searched linearly. Diary row order is
' saved as a dseq number per job or loan, where negative IDs denote loans. Technician rows are
' loaded once from the Employees table and reused until a refresh is requested.
Imports System.Data.SqlTypes
Imports TenTec.Windows.iGridLib

Module DiaryModule
    Public TechDetails As New List(Of TechDetailsType)
    Public HaveDseq As Boolean
    Private DiaryBusy As Boolean
    Private DiaryIsRefreshing As Boolean

    ''' <summary>
    ''' Status colours double as keys: GetColourStatus maps them back to text and FillTimeBox
    ''' compares against them, so changing one value affects both.
    ''' </summary>
    Public CD_Booking As Color = Color.DeepSkyBlue
    Public CD_Open As Color = Color.LightSalmon
    Public CD_Closed As Color = Color.ForestGreen
    Public CD_Over As Color = Color.Firebrick
    Public CD_ToBeClosed As Color = Color.Orange
    Public CD_OnHold As Color = Color.DarkKhaki
    Public CD_LoanAvail As Color = Color.MediumOrchid
    Public CD_LoanAlloc As Color = Color.Purple
    Public CD_LoanOver As Color = Color.SaddleBrown

    ''' <summary>
    ''' Column indices into the diary job grid; DiarySaveDseq reads the row ID from column 0
    ''' directly rather than through JobGridCol_JID.
    ''' </summary>
    Public JobGridCol_JID As Integer = 0
    Public JobGridCol_Client As Integer = 1
    Public JobGridCol_Rego As Integer = 2
    Public JobGridCol_MM As Integer = 3
    Public JobGridCol_JobNum As Integer = 4
    Public JobGridCol_SASP As Integer = 5
    Public JobGridCol_DC As Integer = 6
    Public JobGridCol_Col As Integer = 7
    Public JobGridCol_ColDT As Integer = 8
    Public JobGridCol_Note As Integer = 9
    Public JobGridCol_Service As Integer = 10
    Public JobGridCol_Hours As Integer = 11

    ''' <summary>
    ''' Per-pass caches filled by SetTT2, SetJobInfo and RememberNCData and searched linearly; each
    ''' has its own clear method to call before refilling.
    ''' </summary>
    Private TT2 As New List(Of TT2Type)
    Private TheJobInfo As New List(Of JobInfoType)
    Private NCData As New List(Of NCDataType)

    Private TechColours As New List(Of TechColourType)

    Public Sub InitTechColours()
        TechColours.Clear()
    End Sub

    ''' <summary>
    ''' Only the first registration of an ID counts; a later call for the same ID with a different
    ''' Position keeps the original colours.
    ''' </summary>
    Public Sub SetTechColour(Position As Integer, ID As Integer)
        Dim TTC As TechColourType

        For Each TTC In TechColours
            If TTC.ID = ID Then Exit Sub
        Next
        TTC = New TechColourType
        TTC.ID = ID
        GetGridColour(Position, TTC.BackColour, TTC.ForeColour)
        TechColours.Add(TTC)
    End Sub

    ''' <summary>
    ''' Derives a colour pair from a grid position by wrapping it into the range 1 to 55 and
    ''' choosing a hue and brightness; Position 0 yields light grey (200,200,200) with black text.
    ''' </summary>
    Public Sub GetGridColour(Position As Integer, ByRef BackgroundColour As Color, ByRef ForegroundColour As Color)
        Const BaseCol As Integer = 200
        Const [Dim] As Integer = 40

        Dim P As Integer = Position
        ' Positions above 55 wrap around, so 56 maps to 1 and 57 to 2, while 55 itself is kept.
        While P > 55
            P -= 55
        End While

        If P = 0 Then
            BackgroundColour = Color.FromArgb(BaseCol, BaseCol, BaseCol)
            ForegroundColour = Color.Black
            Exit Sub
        End If

        ' Positions 1-11, 12-22, 23-33, 34-44 and 45-55 form five bands, each 40 darker than the
        ' last; for P=12, Dim2=1, BC=215, BC2=107, BC3=21, and P Mod 11 = 1 gives (215,21,21) with
        ' white text.
        Dim Dim2 As Integer = Int((P - 1) / 11)
        Dim BC As Integer = 255 - Dim2 * [Dim]
        Dim BC2 As Integer = Int(BC / 2)
        Dim BC3 As Integer = Int(BC / 10)

        ForegroundColour = Color.White
        Select Case P
            ' These five positions get black text; for example, P=2 has BC=255 and BC3=25 and
            ' gives a pale (25,255,25) background.
            Case 2, 4, 6, 10, 15
                ForegroundColour = Color.Black
        End Select

        ' P Mod 11 picks one of eleven hue patterns; case 0 covers positions 11, 22, 33, 44 and
        ' 55, so P=55 (BC=95) gives (9,47,95).
        Select Case P Mod 11
            Case 1
                BackgroundColour = Color.FromArgb(BC, BC3, BC3)
            Case 2
                BackgroundColour = Color.FromArgb(BC3, BC, BC3)
            Case 3
                BackgroundColour = Color.FromArgb(BC3, BC3, BC)
            Case 4
                BackgroundColour = Color.FromArgb(BC, BC, BC3)
            Case 5
                BackgroundColour = Color.FromArgb(BC, BC3, BC)
            Case 6
                BackgroundColour = Color.FromArgb(BC3, BC, BC)
            Case 7
                BackgroundColour = Color.FromArgb(BC, BC2, BC3)
            Case 8
                BackgroundColour = Color.FromArgb(BC2, BC3, BC)
            Case 9
                BackgroundColour = Color.FromArgb(BC, BC3, BC2)
            Case 10
                BackgroundColour = Color.FromArgb(BC2, BC, BC3)
            Case 0
                BackgroundColour = Color.FromArgb(BC3, BC2, BC)
        End Select

    End Sub


    ''' <summary>
    ''' Unregistered IDs fall back to black for both the back and the fore colour.
    ''' </summary>
    Public Function GetTechColour(ID As Integer, IsBack As Boolean) As Color
        Dim TTC As TechColourType

        For Each TTC In TechColours
            If TTC.ID = ID Then
                If IsBack Then Return TTC.BackColour
                Return TTC.ForeColour
            End If
        Next
        Return Color.Black
    End Function

    ''' <summary>
    ''' Matching uses Color equality, which also compares known-colour identity, so only the exact
    ''' CD_ values map to a status.
    ''' </summary>
    Public Function GetColourStatus(TheColour As Color) As String
        Select Case TheColour
            Case CD_Booking : Return "Booking"
            Case CD_Open : Return "Open"
            Case CD_Closed : Return "Closed"
            Case CD_Over : Return "Overdue"
            Case CD_ToBeClosed : Return "To be closed"
            Case CD_OnHold : Return "On hold"
            Case CD_LoanAvail : Return "Loan car available"
            Case CD_LoanAlloc : Return "Loan car allocated"
            Case CD_LoanOver : Return "Loan car overdue"
            Case Else : Return "Unknown"
        End Select
    End Function

    Public Sub DiaryResetDseq()
        ' do dseq = 0 without dates so that dragging within a day works when off date range
        MySQLExecute("UPDATE Jobs SET dseq = 0 WHERE dseq <> 0", True, "", False)
        MySQLExecute("UPDATE Loans SET dseq = 0 WHERE dseq <> 0", True, "", False)
    End Sub

    ''' <summary>
    ''' Rows are numbered from 1 in their current grid order, and all updates are batched into one
    ''' string and run in a single MySQLExecute call.
    ''' </summary>
    Public Sub DiarySaveDseq(DF As DiaryForm)
        Dim idx As Integer, i As Integer, SQLite As String, B As String

        B = ""
        i = 0
        WaitOn()
        For idx = 0 To DF.JobGrid.Rows.Count - 1
            i += 1
            Dim ID As Integer = GetInteger(DF.JobGrid.Cells(idx, 0).Value)
            ' Negative IDs denote loan rows, whose LoanID is the negated value.
            If ID < 0 Then
                SQLite = "UPDATE Loans SET dseq = " & i & " WHERE LoanID = " & -ID
            Else
                SQLite = "UPDATE Jobs SET dseq = " & i & " WHERE JobID = " & ID
            End If
            AddToBatchSQL(SQLite, B, False, False)
        Next
        If B <> "" Then MySQLExecute(B, False, "Diary sequence", False)
        ' Set even when the grid has no rows and nothing is written.
        HaveDseq = True
        WaitOff()
    End Sub


    Public Function HaveDC() As Boolean
        ' Discount columns count as available only when both Enabled and Show are 1 in the
        ' Discount settings.
        Dim Enab As Integer = GetInteger(GetIniVal("Discount", "Enabled"))
        Dim Show As Integer = GetInteger(GetIniVal("Discount", "Show"))

        If Enab = 1 And Show = 1 Then Return True
        Return False
    End Function

    Public Function HaveDiarySASP() As Boolean
        Return GetInteger(GetIniVal("SASP", "Diary")) = 1
    End Function

    Public Function HavePrintoutSASP() As Boolean
        Return GetInteger(GetIniVal("SASP", "Printout")) = 1
    End Function

    Public Sub ClearNCData()
        NCData.Clear()
    End Sub

    ''' <summary>
    ''' The NC text is fetched here with the negated JobID, so later GetNCData lookups need no
    ''' query.
    ''' </summary>
    Public Sub RememberNCData(EmployeeID As Integer, StartBox As Integer, EndBox As Integer, JobID As Integer)
        Dim NCD As New NCDataType, NC As String

        NCD.EmployeeID = EmployeeID
        NCD.StartBox = StartBox
        NCD.EndBox = EndBox
        NCD.JobID = JobID
        NCD.NC = GetNC(-JobID)

        NCData.Add(NCD)
    End Sub

    ''' <summary>
    ''' Returns the NC of the first remembered range for this employee that contains Box, inclusive
    ''' at both ends, or an empty string.
    ''' </summary>
    Public Function GetNCData(EmployeeID As Integer, Box As Integer) As String
        Dim NCD As NCDataType

        For Each NCD In NCData
            If NCD.EmployeeID = EmployeeID And NCD.StartBox <= Box And NCD.EndBox >= Box Then Return NCD.NC
        Next
        Return ""
    End Function

    Public Class TechDetailsType
        Public EmployeeID As Integer
        Public FirstName As String, LastName As String
        Public DefaultHours As Double, TodayHours As Double
        Public Monday As Boolean, Tuesday As Boolean, Wednesday As Boolean, Thursday As Boolean, Friday As Boolean, Saturday As Boolean, Sunday As Boolean
        Public NAStartDate As Integer, NAEndDate As Integer
    End Class

    ''' <summary>
    ''' Same-day times become T + extra; earlier days map to -1000 and later days to 1000, so they
    ''' fall before or after every box column.
    ''' </summary>
    Public Function CalcClockBox(compdate As Integer, d As Integer, T As Integer, Optional extra As Integer = 0) As Integer
        If d < compdate Then Return -1000
        If d = compdate Then Return T + extra
        Return 1000
    End Function


    ''' <summary>
    ''' Box is the column's Tag, so columns must be tagged with their box number for the range test
    ''' to work.
    ''' </summary>
    Public Sub FillTimeBox(G As iGrid, R As Integer, c As Integer, Colour As Color, StartBox As Integer, EndBox As Integer, Optional overbox As Integer = -1)
        Dim Box As Integer = GetInteger(G.Cols(c).Tag)
        Dim BackC As Color = Colour

        ' And binds tighter than Or here, so cells beyond EndBox are painted only when overbox is
        ' supplied, the colour is one of the four open or loan states, and the cell is not past
        ' overbox.
        If StartBox <= Box And (EndBox >= Box Or Not overbox = -1 And (Colour = CD_Open Or Colour = CD_Over Or Colour = CD_LoanAlloc Or Colour = CD_LoanOver) And overbox >= Box) Then
            ' Example: StartBox 3, EndBox 5, overbox 7 with CD_Open paints boxes 3-5 as open and
            ' 6-7 as overdue.
            If Not overbox = -1 And EndBox < Box And overbox >= Box Then
                If Colour = CD_Open Then BackC = CD_Over
                If Colour = CD_LoanAlloc Then BackC = CD_LoanOver
            End If

            G.Cells(R, c).BackColor = BackC
            ' Only on the grid named JobGrid, the row Tag keeps the colour of the last cell
            ' painted in that row.
            If G.Name = "JobGrid" Then G.Rows(R).Tag = BackC
        Else
            ' Cells outside the range are reset to white, so repainting a row clears stale colour.
            G.Cells(R, c).BackColor = Color.White
        End If
    End Sub

    ''' <summary>
    ''' Unlike FillTimeBox, cells outside the range are left untouched, and the overdue extension
    ''' depends on IsOpen rather than on the colour.
    ''' </summary>
    Public Sub FillClockBox(G As iGrid, r As Integer, c As Integer, IsOpen As Boolean, Colour As Color, StartBox As Integer, EndBox As Integer, Optional overbox As Integer = -1)
        Dim Box As Integer = G.Cols(c).Tag

        If StartBox <= Box And (EndBox >= Box Or Not overbox = -1 And IsOpen And overbox >= Box) Then
            G.Cells(r, c).BackColor = Colour
        End If
    End Sub

    ''' <summary>
    ''' Gives the same mapping as CalcClockBox: -1000 before compdate, T + extra on it, 1000 after.
    ''' </summary>
    Public Function CalcBox(compdate As Integer, d As Integer, T As Integer, Optional extra As Integer = 0) As Integer
        If d < compdate Then Return -1000
        If d = compdate Then Return T + extra
        Return 1000
    End Function

    Public Class TT2Type
        Public EmployeeID As Integer
        Public JobID As Integer
        Public TheTime As Integer
    End Class

    Public Sub InitTT2()
        TT2.Clear()
    End Sub

    ''' <summary>
    ''' Columns are read by name and converted implicitly to Integer.
    ''' </summary>
    Public Sub SetTT2(RS As DataRow)
        Dim TT As New TT2Type

        TT.EmployeeID = RS("EmployeeID")
        TT.JobID = RS("JobID")
        TT.TheTime = RS("TheTime")
        TT2.Add(TT)
    End Sub

    ''' <summary>
    ''' True only when employee, job and time all match one stored entry.
    ''' </summary>
    Public Function HaveTT2(EmployeeID As Integer, JobID As Integer, TheTime As Integer) As Boolean
        Dim TT As TT2Type

        For Each TT In TT2
            If TT.EmployeeID = EmployeeID And TT.JobID = JobID And TT.TheTime = TheTime Then Return True
        Next
        Return False
    End Function

    Public Class JobInfoType
        Public JobID As Integer
        Public JobType As String
        Public SpecialFlag As Integer
        Public JobClosed As Integer
        Public EndDate As Integer
        Public EndTime As Integer
    End Class

    Public Const JI_JobType As Integer = 1
    Public Const JI_SpecialFlag As Integer = 2
    Public Const JI_JobClosed As Integer = 3
    Public Const JI_EndDate As Integer = 4
    Public Const JI_EndTime As Integer = 5

    Public Sub ClearJobInfo()
        TheJobInfo.Clear()
    End Sub

    ''' <summary>
    ''' Updates the entry for an existing JobID in place, otherwise appends one, so each JobID
    ''' appears at most once.
    ''' </summary>
    Public Sub SetJobInfo(JobID As Integer, JobType As String, SpecialFlag As Integer, JobClosed As Integer, EndDate As Integer, EndTime As Integer)
        Dim j As JobInfoType

        For idx As Integer = 0 To TheJobInfo.Count - 1
            If TheJobInfo(idx).JobID = JobID Then
                TheJobInfo(idx).JobType = JobType
                TheJobInfo(idx).SpecialFlag = SpecialFlag
                TheJobInfo(idx).JobClosed = JobClosed
                TheJobInfo(idx).EndDate = EndDate
                TheJobInfo(idx).EndTime = EndTime
                Exit Sub
            End If
        Next

        j = New JobInfoType
        j.JobID = JobID
        j.JobType = JobType
        j.SpecialFlag = SpecialFlag
        j.JobClosed = JobClosed
        j.EndDate = EndDate
        j.EndTime = EndTime
        TheJobInfo.Add(j)
    End Sub

    ''' <summary>
    ''' Returns 0 both for an unknown JobID and for an unrecognised WhichInfo, including where a
    ''' JobType string would be expected.
    ''' </summary>
    Public Function GetJobInfo(JobID As Integer, WhichInfo As Integer) As Object
        For idx As Integer = 0 To TheJobInfo.Count - 1
            If TheJobInfo(idx).JobID = JobID Then
                Select Case WhichInfo
                    Case JI_JobType : Return TheJobInfo(idx).JobType
                    Case JI_SpecialFlag : Return TheJobInfo(idx).SpecialFlag
                    Case JI_JobClosed : Return TheJobInfo(idx).JobClosed
                    Case JI_EndDate : Return TheJobInfo(idx).EndDate
                    Case JI_EndTime : Return TheJobInfo(idx).EndTime
                End Select
                Return 0
            End If
        Next
        Return 0
    End Function

    ''' <summary>
    ''' Rules are tried in order and the first match wins: loans (negative JobID) by SpecialFlag and
    ''' then due time, then bookings, to be closed, on hold, open or overdue when ClosedDate is 0,
    ''' and otherwise closed.
    ''' </summary>
    Public Sub GetJobStatusInfo(TheDate As Integer, JobID As Integer, JobType As String, SpecialFlag As Integer, ClosedDate As Integer, EndDate As Integer, EndTime As Integer, ByRef StatusText As String, ByRef ForeColour As Color, ByRef BackColour As Color)
        Dim OD As Boolean

        ' The default text colour, which is kept only for On hold and Open.
        ForeColour = SystemColors.WindowText

        If JobID < 0 Then
            If SpecialFlag = 2 Then
                StatusText = "Loan car available"
                BackColour = CD_LoanAvail
                ForeColour = Color.White
                Exit Sub
            End If
            If SpecialFlag = 1 Then
                StatusText = "Loan car allocated"
                BackColour = CD_LoanAlloc
                ForeColour = Color.White
                Exit Sub
            End If
            ' Overdue if the loan ended on an earlier day, or ends on TheDate when TheDate is
            ' today and the current time is past EndTime; for a past TheDate equal to EndDate it
            ' counts as not overdue.
            If EndDate > TheDate Then
                OD = False
            ElseIf EndDate < TheDate Then
                OD = True
            ElseIf TheDate <> GetMyDateFromDate(Now) Then
                OD = False
            ElseIf GetMyTimeFromDate(Now) > EndTime Then
                OD = True
            Else
                OD = False
            End If
            If OD Then
                StatusText = "Loan car overdue"
                BackColour = CD_LoanOver
                ForeColour = Color.White
                Exit Sub
            Else
                StatusText = "Loan car allocated"
                BackColour = CD_LoanAlloc
                ForeColour = Color.White
                Exit Sub
            End If
        End If

        If JobType = "Booking" Then
            StatusText = "Booking"
            BackColour = CD_Booking
            ForeColour = Color.White
            Exit Sub
        End If
        If SpecialFlag = 1 Then
            StatusText = "To be closed"
            BackColour = CD_ToBeClosed
            ForeColour = Color.White
            Exit Sub
        End If
        If SpecialFlag = 2 Then
            StatusText = "On hold"
            BackColour = CD_OnHold
            Exit Sub
        End If

        ' ClosedDate 0 means the job has no close date yet.
        If ClosedDate = 0 Then
            If EndDate > TheDate Then
                OD = False
            ElseIf EndDate < TheDate Then
                OD = True
            ElseIf TheDate <> GetMyDateFromDate(Now) Then
                OD = False
            ElseIf GetMyTimeFromDate(Now) > EndTime Then
                OD = True
            Else
                OD = False
            End If
            If OD Then
                StatusText = "Overdue"
                BackColour = CD_Over
                ForeColour = Color.White
            Else
                StatusText = "Open"
                BackColour = CD_Open
            End If
            Exit Sub
        End If

        StatusText = "Closed"
        BackColour = CD_Closed
        ForeColour = Color.White
    End Sub


    ''' <summary>
    ''' The Static flag makes the first call load and later calls return early unless Refresh is
    ''' True.
    ''' </summary>
    Public Sub GetTechDetails(Optional Refresh As Boolean = False)
        Static HaveTechs As Boolean = False
        Dim RS As DataTable = Nothing
        Dim R As DataRow

        If HaveTechs And Not Refresh Then Exit Sub

        If Not HaveTechs Then HaveTechs = True

        ' The list is cleared before querying, so a failed query leaves TechDetails empty.
        TechDetails.Clear()
        ' Only technicians not marked hidden are loaded, in EmployeeID order.
        If MySQLQuickQuery("Select * from Employees WHERE IsTech = True AND Hidden = False ORDER BY EmployeeID", RS, False) Then
            For idx As Integer = 0 To RS.Rows.Count - 1
                R = RS.Rows(idx)
                Dim TD As New TechDetailsType
                TD.EmployeeID = R("EmployeeID")
                TD.FirstName = R("EFirstName")
                TD.LastName = R("ELastName")
                TD.DefaultHours = R("TechHours")

                TD.Monday = GetBoolean(R("Monday"))
                TD.Tuesday = GetBoolean(R("Tuesday"))
                TD.Wednesday = GetBoolean(R("Wednesday"))
                TD.Thursday = GetBoolean(R("Thursday"))
                TD.Friday = GetBoolean(R("Friday"))
                TD.Saturday = GetBoolean(R("Saturday"))
                TD.Sunday = GetBoolean(R("Sunday"))
                TD.NAStartDate = R("NAStartDate")
                TD.NAEndDate = R("NAEndDate")

                TechDetails.Add(TD)
            Next
        End If
    End Sub

    Public Class NCDataType
        Public EmployeeID As Integer, StartBox As Integer, EndBox As Integer, JobID As Integer, NC As String
    End Class

    Public Class TechColourType
        Public Position As Integer, ID As Integer, BackColour As Color, ForeColour As Color
    End Class


End Module
