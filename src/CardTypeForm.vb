''' <summary>
''' Edits a card type record. PrepMe shows the stored Surcharge number as a percentage in
''' ShowSurcharge and locks CardType and IsHidden for system records. The lost-focus handler writes
''' the edited percentage back into Surcharge. OK saves only after RecordOK passes.
''' </summary>
Public Class CardTypeForm
    Inherits MyBaseFormClass

    Private Sub CardTypeForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub

    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        Me.Close()
    End Sub

    Public Overrides Sub PrepMe()

        ShowSurcharge.Text = FormatPercent(GetDouble(Surcharge.Text) / 100)

        'reset what can change (locked status) if it is system
        MyLock(CardType, IsSystem.Checked)
        MyLock(IsHidden, IsSystem.Checked)
    End Sub

    'return true if record is OK
    Private Function RecordOK() As Boolean
        If CardType.Text = "" Then
            MyMsgBox("You must enter a value for card type.", "Automation", False, "")
            Return False
        End If
        Return True
    End Function


    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        'frag out to Dynamic one which checks RecordOK first and then updates everything

        If RecordOK() AndAlso UpdateForm(Me, True, False) Then
            ' AndAlso means UpdateForm never runs when the card type is empty.
            SaveOriginalValues()
            FinishForm(Me, "", 0)
        End If
    End Sub

    Private Sub ShowSurcharge_TextChanged(sender As Object, e As EventArgs) Handles ShowSurcharge.TextChanged

    End Sub

    Private Sub ShowSurcharge_LostFocus(sender As Object, e As EventArgs) Handles ShowSurcharge.LostFocus

        ' Stripping % lets "3.5%" parse as 3.5. Non-numeric input beeps and leaves Surcharge
        ' unchanged.
        Dim s As String = Replace(ShowSurcharge.Text, "%", "")
        If IsNumeric(s) Then
            Surcharge.Text = CStr(GetDouble(s))
        Else
            Beep()
        End If
        ' Always reformats from Surcharge, so invalid text is replaced by the last good value.
        ShowSurcharge.Text = FormatPercent(GetDouble(Surcharge.Text) / 100)

    End Sub

End Class
