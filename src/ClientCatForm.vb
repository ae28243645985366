' Collects a category: OK rejects a blank Category, then runs UpdateForm, SaveOriginalValues and
' FinishForm in order, stopping if UpdateForm fails; Cancel closes the form.
Partial Public Class ClientCatForm

    Private Sub ClientCatForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub

    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        Me.Close()
    End Sub

    Private Function RecordOK() As Boolean
        ' Exact empty-string test, so text of only spaces is accepted.
        If Category.Text = "" Then
            MyMsgBox("You must enter a value.", "Automation", False, "")
            Return False
        Else
            Return True
        End If
    End Function

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        If RecordOK() = False Then Exit Sub
        If Not UpdateForm(Me, False, False) Then Exit Sub
        SaveOriginalValues()
        FinishForm(Me, "", 0)
    End Sub

End Class
