''' <summary>
''' PrepMe shows the name for the ID field; OK sets a notes flag, then calls SaveOriginalValues and
''' FinishForm only when UpdateForm returns True.
''' </summary>
Public Class EmployeeCommentsForm
  Public Overrides Sub PrepMe()
    Employee.Text = GetEmployeeName(GetInteger(EmployeeID.Text))
  End Sub
  Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
    Close()
  End Sub
  Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
    ' Notes holding only spaces are trimmed to empty, so the flag becomes "0".
    If Trim(Notes.Text) <> "" Then
      HaveComments.Text = "1"
    Else
      HaveComments.Text = "0"
    End If
    If UpdateForm(Me, False, False) Then
      SaveOriginalValues()
      FinishForm(Me, "", 0)
    End If
  End Sub
End Class
