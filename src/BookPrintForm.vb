''' <summary>
''' Lets the user pick one of two booking-sheet modes for JobID, plus an include option and a
''' print-only first-page option, and then runs DoBookingSheet. PrepMe restores these choices from
''' the "Print" ini section, and OKBut_Click writes them back before the form closes.
''' </summary>
Public Class BookPrintForm
    ''' <summary>
    ''' Passed unchanged to DoBookingSheet, so it must be set before OK is clicked.
    ''' </summary>
    Public JobID As Integer
    Private Sub BookPrintForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Public Overrides Sub PrepMe()
        ' A stored value of 1 checks the box; any other value leaves it as it was.
        PrintOption1.Checked = (GetInteger(GetIniVal("Print", "BookingPrint")) = 1)
        IncludeCheck.Checked = (GetInteger(GetIniVal("Print", "BookingInclude")) = 1)
        FirstPageCheck.Checked = (GetInteger(GetIniVal("Print", "BookingFirstPage")) = 1)
        ' Called directly because CheckedChanged does not fire when loading leaves PrintOption1
        ' unchanged.
        CheckOptions()
    End Sub

    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        Me.Close()
    End Sub

    Private Sub CheckOptions()
        FirstPageCheck.Enabled = PrintOption1.Checked
    End Sub


    Private Sub PrintOption1_CheckedChanged(sender As Object, e As EventArgs) Handles PrintOption1.CheckedChanged
        CheckOptions()
    End Sub

    Private Sub PrintOption0_CheckedChanged(sender As Object, e As EventArgs) Handles PrintOption0.CheckedChanged
        CheckOptions()
    End Sub

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        Try
            If PrintOption0.Checked Then
                ' The first-page flag is always passed as False in this mode.
                DoBookingSheet(JobID, False, False, True, IncludeCheck.Checked, False)
            Else
                DoBookingSheet(JobID, True, False, True, IncludeCheck.Checked, FirstPageCheck.Checked)
            End If
        Catch ex As Exception
            HandleException(ex, "while doing booking sheet", "", "OKBut_Click")

        End Try
        ' The Catch handles any failure, so settings are saved and the form closes even when the
        ' sheet fails.
        SetIniVal("Print", "BookingDisplay", If(PrintOption0.Checked, "1", "0"))
        SetIniVal("Print", "BookingPrint", If(PrintOption1.Checked, "1", "0"))
        SetIniVal("Print", "BookingInclude", If(IncludeCheck.Checked, "1", "0"))
        SetIniVal("Print", "BookingFirstPage", If(FirstPageCheck.Checked, "1", "0"))
        Me.Close()
    End Sub
End Class
