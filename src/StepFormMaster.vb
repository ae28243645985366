Public Class StepFormMaster
    Private Sub StepFormMaster_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub StartDateBut_Click(sender As Object, e As EventArgs) Handles StartDateBut.Click

        CalendarSelector(Me, StartDate)

    End Sub

    Private Sub EndDateBut_Click(sender As Object, e As EventArgs) Handles EndDateBut.Click

        CalendarSelector(Me, EndDate)

    End Sub

    Private Sub StartTimeBut_Click(sender As Object, e As EventArgs) Handles StartTimeBut.Click

        TimePicker(Me, StartTime)

    End Sub

    Private Sub EndTimeBut_Click(sender As Object, e As EventArgs) Handles EndTimeBut.Click

        TimePicker(Me, EndTime)

    End Sub

    Private Sub WorkBut_Click(sender As Object, e As EventArgs) Handles WorkBut.Click

        Call PicklistModule.DoPicklist(PicklistModule.PickMode.PM_WorkDone, True, "", FormID, 0, "", 0, False, False, False, Nothing)

    End Sub

    Private Sub CheckBut_Click(sender As Object, e As EventArgs) Handles CheckBut.Click

        Call DoSpellCheck(WorkDone)

    End Sub

    Private Sub DiagBut_Click(sender As Object, e As EventArgs) Handles DiagBut.Click

        Call FormUtilModule.DoDiagnostic(0, 1)

    End Sub

    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click

        'Close this form before returning control to the main form
        Call DestroySteps()
        Me.Hide()
        'Pass control back to the main form
        Call StepModule.SBSEvent("Choice", 0)

    End Sub

    ''' <summary>
    ''' OK reports choice 1 to the booking sequence, where Cancel reports 0.
    ''' </summary>
    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click

        ' The date and time check runs only while the availability frame is shown. If it fails,
        ' the form stays open and the booking sequence is not resumed.
        If StepFrame13.Visible Then
            'Check start and end date/time
            If Not CheckDateTime(Me) Then Exit Sub
        End If

        'Close this form before returning control to the main form
        Call DestroySteps()
        Me.Hide()

        'Pass control back to the main form
        Call StepModule.SBSEvent("Choice", 1)

    End Sub

    ''' <summary>
    ''' Only "Work Done Items" is handled. Any other event name does nothing.
    ''' </summary>
    Public Overrides Sub MyEvent(what As String, id As Object)

        'Handle the event
        Select Case what

            Case "Work Done Items"
                ' A payload that is not a list of integers is ignored, and nothing is inserted.
                If TypeOf id Is List(Of Integer) Then
                    'Insert items from the picklist into the rich text box
                    Call InsertRTFItems(WorkDone, DirectCast(id, List(Of Integer)), "Work Done")
                End If

        End Select

    End Sub

End Class
