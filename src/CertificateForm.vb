''' <summary>
''' Edits a job's unflagged certificate row in the JobPics table, keyed by JobID, along with the
''' technician who holds it. PrepMe clears the fields and reloads them from that row. OK replaces
''' the row by deleting it and inserting a new one, then asks a matching open job card and thumbnail
''' form to refresh. A "Write error" status saves the current details as a flagged row and reopens
''' the form empty for a new certificate. The employee picklist reports the chosen technician back
''' through MyEvent with "Employee".
''' </summary>
Public Class CertificateForm
    Public JobID As Integer
    Public EmployeeID As Integer

    Private Sub CertificateForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CalendarActivate(Me) ' because this may be embedded in a job card which already has a calendar active.
    End Sub

    Private Sub ChooseEmployeeBut_Click(sender As Object, e As EventArgs) Handles ChooseEmployeeBut.Click
        DoPicklist(PickMode.PM_Employees, False, "IsTech = True", FormID, EmployeeID, "", 0, False, False, False, Nothing)
    End Sub

    Private Sub DeleteBut_Click(sender As Object, e As EventArgs) Handles DeleteBut.Click
        ' Static keeps Busy between calls, so a click that arrives while DelButClick is still
        ' running is ignored.
        Static Busy As Boolean
        If Not Busy Then
            Busy = True
            DelButClick()
            Busy = False
        End If
    End Sub

    Private Sub DelButClick()
        If GetConfirmation($"Delete certificates for Job# {JobID}?", $"Performing this action will delete all certificate records associated with Job# {JobID}.{vbCrLf}{vbCrLf}Are you sure you want to do this?", $"Yes, delete certificates for Job# {JobID}", "Confirm certificate deletion") Then
            ' Removes every row for the job, flagged ones included, unlike the delete in
            ' SaveCertificate.
            MySQLExecute($"DELETE FROM JobPics WHERE JobID = {JobID}", False, "", False)
            CertificateNumber.Text = ""
            ' CertificateNumber is cleared by hand because PrepMe only sets it when a row is
            ' found, and none remains after the delete.
            PrepMe()
            MyMsgBox($"Certificates for Job# {JobID} deleted.", "Automation", False, "")
            Close()
        End If
    End Sub

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        Static Busy As Boolean
        If Not Busy Then
            Busy = True
            OKButClick()
            Busy = False
        End If
    End Sub

    Private Sub OKButClick()
        ' With an invalid JobID nothing is saved and the form just closes.
        If ValidID(JobID) Then
            If CertificateNumber.Text = "" Then
                MyMsgBox($"Invalid certificate number.", "Automation", False, "")
                MyControlFocus(CertificateNumber)
                Exit Sub
            Else
                If Test1Status.Text = "Write error" Or Test2Status.Text = "Write error" Then
                    If YesNo($"You have specified 'Write error' as the status. This means the current details will be saved and then you can enter a new certificate.{vbCrLf}{vbCrLf}Are you sure you want to do this?", "New certificate?") = False Then
                        Exit Sub
                    End If
                    ' The flagged row survives later saves, since SaveCertificate's delete skips
                    ' flagged rows, so it stays alongside the replacement certificate.
                    SaveCertificate(True)
                    ' No unflagged row exists now, so PrepMe clears the other fields but leaves
                    ' the typed certificate number in place.
                    PrepMe()
                    Exit Sub
                Else
                    SaveCertificate(False)
                    ' And now pass a message to the relevant forms to prep themselves
                    Dim F As List(Of Form) = GetAllFormsOfType(GetType(JobCardForm))
                    ' Only the first job card whose JobID text box parses to this job is told to
                    ' refresh.
                    For Each FF As JobCardForm In F
                        If GetInteger(FF.JobID.Text) = JobID Then
                            FF.CheckJobPics()
                            Exit For
                        End If
                    Next FF
                    F = GetAllFormsOfType(GetType(ThumbForm))
                    For Each FF As ThumbForm In F
                        If FF.JobID = JobID Then
                            FF.PrepMe()
                            Exit For
                        End If
                    Next FF
                End If
            End If
        End If
        Close()
    End Sub

    Private Sub SaveCertificate(Flagged As Boolean)
        ' Delete-then-insert leaves at most one unflagged row from this form; flagged rows are
        ' kept.
        MySQLExecute($"DELETE FROM JobPics WHERE JobID = {JobID} AND NOT Flagged", False, "", False)
        ' The status and RVE combos are stored as their selected indexes, and the text fields are
        ' passed through CreateMySQLQueryString.
        MySQLExecute($"INSERT INTO JobPics (JobID,EmployeeID,Folder,Test1Date,Test2Date,Test1Status,Test2Status,RVE,Memo,Complaints,Flagged) VALUES ({JobID},{EmployeeID},{CreateMySQLQueryString(CertificateNumber.Text)},{GetMyDateFromString(Test1Date.Text)},{GetMyDateFromString(Test2Date.Text)},{Test1Status.SelectedIndex},{Test2Status.SelectedIndex},{RVE.SelectedIndex},{CreateMySQLQueryString(Memo.Text)},{CreateMySQLQueryString(Complaints.Text)},{GetSQLBool(Flagged)})", False, "", False)
    End Sub

    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        Close()
    End Sub

    Public Overrides Sub MyEvent(What As String, id As Object)
        Select Case What
            Case "Employee"
                SetTech(GetInteger(id))
        End Select
    End Sub

    Public Overrides Sub PrepMe()
        Dim DT As DataTable = Nothing
        Memo.Text = ""
        Complaints.Text = ""
        Test1Date.Text = ""
        Test2Date.Text = ""
        Test1Status.SelectedIndex = 0
        Test2Status.SelectedIndex = 0
        RVE.SelectedIndex = 0
        EmployeeName.Text = ""
        ' Only the first returned row is read; if the query returns false, the fields keep the
        ' defaults set above.
        If MySQLQuickQuery($"Select * FROM JobPics WHERE JobID = {JobID} AND NOT Flagged", DT, False) Then
            CertificateNumber.Text = DT.Rows(0)("Folder")
            ' Concatenating with "" turns a database null into an empty string.
            Memo.Text = "" & DT.Rows(0)("Memo")
            Complaints.Text = "" & DT.Rows(0)("Complaints")
            Test1Date.Text = GetDateStringFromMyDate(CInt(DT.Rows(0)("Test1Date")))
            Test2Date.Text = GetDateStringFromMyDate(CInt(DT.Rows(0)("Test2Date")))
            FindComboNumberValue(Test1Status, CInt(DT.Rows(0)("Test1Status")))
            FindComboNumberValue(Test2Status, CInt(DT.Rows(0)("Test2Status")))
            FindComboNumberValue(RVE, CInt(DT.Rows(0)("RVE")))
            ' SetTech also sets EmployeeID, so a later save keeps the stored technician unless
            ' another is picked.
            SetTech(CInt(DT.Rows(0)("EmployeeID")))
        End If
        CleanupDT(DT)
    End Sub

    Private Sub SetTech(eid As Integer)
        EmployeeID = eid
        EmployeeName.Text = GetEmployeeName(eid)
    End Sub

    Private Sub Test1DateBut_Click(sender As Object, e As EventArgs) Handles Test1DateBut.Click
        CalendarSelector(Me, Test1Date)
    End Sub

    Private Sub Test2DateBut_Click(sender As Object, e As EventArgs) Handles Test2DateBut.Click
        CalendarSelector(Me, Test2Date)
    End Sub
End Class
