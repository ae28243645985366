' Collects a start and end date for a range and passes both to SetChosenDates before closing. A
' blank box becomes the open-ended UnlimitedStartDate or UnlimitedEndDate. Text that IsDate
' rejects becomes 0, which stops OK with a message. Cancel closes without storing any dates.
Imports Automation.Glob

Public Class DateRangeForm

    Private Sub DateRangeForm_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        MyDateComboLoad(Me, False, "")
    End Sub

    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        Me.Close()
    End Sub

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click

        Dim FromDate As Integer
        Dim ToDate As Integer

        ' A blank start box means no lower limit, so empty input is accepted and is not reported
        ' as an error.
        If (StartDate.Text = "") Then
            FromDate = UnlimitedStartDate
        Else
            If Not (IsDate(StartDate.Text)) Then
                FromDate = 0
            Else
                FromDate = GetMyDateFromString(StartDate.Text)
            End If
        End If

        If (EndDate.Text = "") Then
            ToDate = UnlimitedEndDate
        Else
            If Not (IsDate(EndDate.Text)) Then
                ToDate = 0
            Else
                ToDate = GetMyDateFromString(EndDate.Text)
            End If
        End If

        ' A value of 0 marks a failed conversion. The start date is checked first, so only one
        ' message shows even when both dates are invalid.
        If (FromDate = 0) Then
            MyMsgBox("Start Date is not a valid d/m/y date.", "Automation", False, "")
            Exit Sub
        End If

        If (ToDate = 0) Then
            MyMsgBox("End Date is not a valid d/m/y date.", "Automation", False, "")
            Exit Sub
        End If

        SetChosenDates(FromDate, ToDate)

        Me.Close()

    End Sub

End Class
