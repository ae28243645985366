' Edits one tax code. The rate is typed as a percentage in ShowRate and stored as a fraction in
' Rate, and the account is chosen from a picklist whose choice comes back through MyEvent. OK
' validates the entry with RecordOK, saves it with UpdateForm, then runs SaveOriginalValues,
' LoadTaxCodeInfo and FinishForm.
Imports Automation.Glob

Public Class TaxDetailsForm

    Private Sub CancelBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CancelBut.Click
        Me.Close()
    End Sub

    Private Function RecordOK() As Boolean
        If TaxCode.Text = "" Then
            MyMsgBox("The tax code must have a code.", "Automation", False, "")
            MyControlFocus(TaxCode)
            Return False
        End If
        If Not IsNumeric(Rate.Text) Then
            MyMsgBox("The tax code must have a rate.", "Automation", False, "")
            MyControlFocus(ShowRate)
            Return False
        End If
        ' An account is required only for a nonzero rate, so a 0 rate passes without one.
        If GetDouble(Rate.Text) <> 0 Then
            If Not ValidID(AccountID.Text) Then
                MyMsgBox("You must select an account for this tax code.", "Automation", False, "")
                MyControlFocus(FullAccount)
                Return False
            End If
        End If
        Return True
    End Function

    Private Sub OKBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OKBut.Click
        If RecordOK() = False Then Exit Sub
        ' A failed save stops here, before the original values are overwritten.
        If UpdateForm(Me, False, False) = False Then Exit Sub
        SaveOriginalValues()
        LoadTaxCodeInfo()
        FinishForm(Me, "", 0)
    End Sub

    Private Sub SelectAccountBut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectAccountBut.Click
        ' The picklist offers only account Acc_TP and accounts whose SubOfID is Acc_TP.
        DoPicklist(PickMode.PM_Accounts, False, "(Accounts.AccountID = " & Acc_TP & " OR Accounts.SubOfID = " & Acc_TP & ")", FormID, GetInteger(AccountID.Text), "", 0, False, False, False, Nothing)
    End Sub

    Private Sub TaxDetailsForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    Public Overrides Sub PrepMe()
        ShowRate.Text = FormatPercent(Rate.Text)
        ' Whether TaxCode can be edited follows the IsSystem checkbox.
        MyLock(TaxCode, IsSystem.Checked)
    End Sub

    Public Overrides Sub MyEvent(ByVal what As String, ByVal id As Object)
        Select Case what
            Case "Account"
                ' The id is the account picked in SelectAccountBut_Click.
                Dim account As Integer = GetInteger(id)
                Me.AccountID.Text = account.ToString
                Me.FullAccount.Text = GetAccount(account, False)
        End Select
    End Sub

    Private Sub ShowRate_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowRate.TextChanged

    End Sub

    Private Sub ShowRate_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ShowRate.LostFocus
        Dim s As String = Replace(ShowRate.Text, "%", "")
        If IsNumeric(s) Then
            ' For example, "12.5%" becomes "12.5" and Rate becomes 0.125.
            Rate.Text = GetDouble(s) / 100
        Else
            Beep()
        End If
        ' This runs even after invalid input, so ShowRate goes back to the last valid Rate.
        ShowRate.Text = FormatPercent(Rate.Text)
    End Sub

End Class
