''' <summary>
''' Edits a promotion's description, code and date range. Loading the form calls CalendarActivate,
''' and PrepMe passes IsSystem's checked state to MyLock for all four fields. OK saves only after
''' validation passes, and Cancel closes the form without saving.
''' </summary>
Public Class PromotionDetailsForm

    Private Sub PromotionDetailsForm_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        CalendarActivate(Me)
    End Sub

    Private Sub CancelBut_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CancelBut.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Checks the fields in order and stops at the first failure, showing one message and focusing
    ''' that control. For example, a blank description with a bad date reports only the description.
    ''' </summary>
    Private Function RecordOK() As Boolean
        If Promotion.Text = "" Then
            MyMsgBox("You must enter a promotion description.", "Automation", False, "")
            MyControlFocus(Promotion)
            Return False
        ElseIf Code.Text = "" Then
            MyMsgBox("You must enter a promotion code.", "Automation", False, "")
            MyControlFocus(Code)
            Return False
        ElseIf Not IsDate(StartDate.Text) Then
            MyMsgBox("Invalid start date.", "Automation", False, "")
            MyControlFocus(StartDate)
            Return False
        ElseIf Not IsDate(EndDate.Text) Then
            MyMsgBox("Invalid end date.", "Automation", False, "")
            MyControlFocus(EndDate)
            Return False
        Else
            Return True
        End If
    End Function

    Private Sub OKBut_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OKBut.Click
        ' AndAlso ensures UpdateForm runs only after validation passes, and SaveOriginalValues and
        ' FinishForm run only when UpdateForm returns True.
        If RecordOK() AndAlso UpdateForm(Me, False, False) Then
            SaveOriginalValues()
            FinishForm(Me, "", 0)
        End If
    End Sub

    Public Overrides Sub PrepMe()
        MyLock(Promotion, IsSystem.Checked)
        MyLock(Code, IsSystem.Checked)
        MyLock(StartDate, IsSystem.Checked)
        MyLock(EndDate, IsSystem.Checked)
        ' The date buttons follow the read-only state MyLock leaves on each field, so they must be
        ' set after the locks.
        StartDateBut.Enabled = Not StartDate.ReadOnly
        EndDateBut.Enabled = Not EndDate.ReadOnly
    End Sub

    Private Sub StartDateBut_Click(sender As Object, e As EventArgs) Handles StartDateBut.Click
        CalendarSelector(Me, StartDate)
    End Sub

    Private Sub EndDateBut_Click(sender As Object, e As EventArgs) Handles EndDateBut.Click
        CalendarSelector(Me, EndDate)
    End Sub

End Class
