''' <summary>
''' Lets the user view or create a reward, switching the form's behaviour on whether ValidID accepts
''' the text in RewardID. PrepMe passes that same test to MyLock for each input field and enables
''' the date button only when the test fails, pre-filling today's date for a new reward. OKBut_Click
''' closes straight away for an existing reward. For a new one it checks each field, asks for
''' confirmation, then calls UpdateForm, SaveOriginalValues and FinishForm in that order.
''' </summary>
Public Class RewardDetailsForm
    Inherits MyBaseFormClass

    Private Sub RewardDetailsForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CalendarActivate(Me)
    End Sub

    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        Me.Close()
    End Sub

    Private Sub RewardDateBut_Click(sender As Object, e As EventArgs) Handles RewardDateBut.Click
        CalendarSelector(Me, RewardDate)
    End Sub

    Public Overrides Sub PrepMe()
        ' All five inputs receive the same ValidID result as their MyLock flag.
        MyLock(RewardTitle, ValidID(RewardID.Text))
        MyLock(RewardDate, ValidID(RewardID.Text))
        MyLock(RewardAmount, ValidID(RewardID.Text))
        MyLock(RewardText, ValidID(RewardID.Text))
        MyLock(RewardCom, ValidID(RewardID.Text))
        Me.RewardDateBut.Enabled = Not ValidID(RewardID.Text)

        ' ''Is it a new record
        If Not ValidID(RewardID.Text) Then
            ' The date is written as day/month/two-digit-year, the text GetMyDateFromString later
            ' checks in OKBut_Click.
            RewardDate.Text = Date.Now.ToString("dd/MM/yy")
        End If
    End Sub

    Private Sub RewardAmount_TextChanged(sender As Object, e As EventArgs) Handles RewardAmount.TextChanged
    End Sub

    Private Sub RewardAmount_LostFocus(sender As Object, e As EventArgs) Handles RewardAmount.LostFocus
        MakeLikeMoney(RewardAmount)
    End Sub

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        ' An existing reward is never re-saved here; OK just closes the form.
        If ValidID(RewardID.Text) Then
            Me.Close()
            Exit Sub
        End If

        ' Checks stop at the first failure and focus that control. An amount of zero or below is
        ' rejected.
        If GetCurrency(RewardAmount.Text) <= 0 Then
            MyMsgBox("Please enter a valid value for this reward.", "Automation", False, "")
            MyControlFocus(RewardAmount)
            Exit Sub
        End If

        If GetMyDateFromString(RewardDate.Text) = 0 Then
            MyMsgBox("Please enter a valid date for this reward.", "Automation", False, "")
            MyControlFocus(RewardDate)
            Exit Sub
        End If

        If RewardTitle.Text = "" Then
            MyMsgBox("Please enter a title for this reward.", "Automation", False, "")
            MyControlFocus(RewardTitle)
            Exit Sub
        End If

        If RewardText.Text = "" Then
            MyMsgBox("Please enter the details of this reward.", "Automation", False, "")
            MyControlFocus(RewardText)
            Exit Sub
        End If

        If RewardCom.Text = "" Then
            MyMsgBox("Please select the method of communication for this reward.", "Automation", False, "")
            MyControlFocus(RewardCom)
            Exit Sub
        End If

        If Not YesNo("Are you sure you want to finalise this reward?", "Finalise reward?") Then
            Exit Sub
        End If

        ' SaveOriginalValues and FinishForm run only when UpdateForm returns True. A failed update
        ' leaves the form open.
        If UpdateForm(Me, False, False) Then
            SaveOriginalValues()
            FinishForm(Me, "", 0)
        End If
    End Sub

End Class
