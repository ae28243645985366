' The form shows one job's client and vehicle details and keeps its checkboxes in step with the
' Choices text, where each ticked box adds its Tag string. PrepMe clears the labels and boxes. It
' then either passes the form to SBS_Diagnostic or loads the job by JobID, and in both cases calls
' GetChoices to tick boxes from Choices. The OK and Print buttons first rebuild Choices from the
' boxes with UpdateChoices, so the saved text matches the current ticks. HaveDiag is left out in
' both directions.
Option Explicit On

Public Class DiagnosticForm

    Private Sub DiagnosticForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Public Overrides Sub PrepMe()
        Dim JobDT As DataTable = Nothing
        Dim R As DataRow
        Dim i As Integer
        Dim J As String

        HaveDiag.Checked = True
        ' Needs controls named BigLabel0 to BigLabel9, and clears them so a failed lookup shows no
        ' stale text.
        For i = 0 To 9 : J = "BigLabel" & i : Me.Controls(J).Text = "" : Next i
        For Each C As Object In Me.Controls
            If TypeOf C Is CheckBox _
            And C.Name <> "HaveDiag" Then DirectCast(C, CheckBox).Checked = False
        Next C

        If SBS_Active Then
            SBS_Diagnostic(Me)
            GetChoices()
            ' Exits here so the database lookup below does not run in SBS mode.
            Exit Sub
        End If

        If ValidID(Me.JobID.Text) Then
            ' LEFT JOINs keep the job row even when it has no matching vehicle or client row.
            If MySQLQuickQuery("Select * from (Jobs LEFT JOIN Vehicles ON Jobs.VehicleID = Vehicles.VehicleID) LEFT JOIN Clients ON Jobs.ClientID = Clients.ClientID WHERE Jobs.JobID = " & GetInteger(Me.JobID.Text), JobDT, False) Then
                R = JobDT.Rows(0)
                Me.BigLabel0.Text = GetClientDetails(R, False, False, 0, False, False)
                Me.BigLabel1.Text = R("Year") & " " & R("Make") & " " & R("Model")
                Me.BigLabel2.Text = R("VINNumber")
                Me.BigLabel3.Text = R("EngineNumber")
                If R("Auto") Then Me.BigLabel4.Text = "Automatic" Else Me.BigLabel4.Text = "Manual"
                Me.BigLabel5.Text = R("Odometer")
                Me.BigLabel6.Text = ""
                Me.BigLabel7.Text = ""
                Me.BigLabel8.Text = ""
                Me.BigLabel9.Text = R("Registration")
                Me.GetChoices()
            End If
            Call CleanupDT(JobDT)
        End If
    End Sub

    Public Overrides Sub MyEvent(ByVal what As String, ByVal id As Object)
        Select Case what
            Case "Job Update"
                ' Compares both ids as integers, so only events for this form's own job reload it.
                If GetInteger(Me.JobID.Text) = GetInteger(id) Then
                    Call RefreshForm(Me)
                    Call PrepMe()
                End If
        End Select
    End Sub

    Private Sub CancelBut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CancelBut.Click
        Me.Close()
    End Sub

    Private Sub OKBut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OKBut.Click

        Call UpdateChoices()
        If SBS_Active Then
            ' In SBS mode the values go to SBS_SetDiag instead of through UpdateForm.
            SBS_SetDiag(Me.Choices.Text, Me.Other1.Text, Me.Other2.Text, Me.Other3.Text)
            Call SaveOriginalValues()
            Me.Close()
            Exit Sub
        End If

        If UpdateForm(Me, False, False) Then
            Call SaveOriginalValues()
            Call FinishForm(Me, "", 0)
        End If
    End Sub

    Private Sub PrintBut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PrintBut.Click
        Call UpdateChoices()
        If UpdateForm(Me, False, False) Then
            ' Prints only after UpdateForm succeeds, so the sheet is built from the saved values.
            Call DoDiagnosticSheet(GetInteger(Me.JobID.Text), True, "", False)
            Call SaveOriginalValues()
            Call FinishForm(Me, "", 0)
        End If
    End Sub

    Private Sub UpdateChoices()
        Me.Choices.Text = ""

        For Each C As Control In Me.Controls
            If TypeOf (C) Is CheckBox _
            And C.Name <> "HaveDiag" Then
                ' Tags are joined with no separator, so ticked tags "A" and "C" give "AC".
                If DirectCast(C, CheckBox).Checked Then Me.Choices.Text &= C.Tag
            End If
        Next C
    End Sub

    Private Sub GetChoices()
        For Each C As Control In Me.Controls
            If TypeOf (C) Is CheckBox _
            And C.Name <> "HaveDiag" Then
                ' InStr matches any substring, so Choices "AB" ticks a box tagged "AB" and also
                ' boxes tagged "A" or "B".
                If InStr(Me.Choices.Text, C.Tag) Then
                    DirectCast(C, CheckBox).Checked = True
                Else
                    DirectCast(C, CheckBox).Checked = False
                End If
            End If
        Next C
    End Sub

End Class
