Public Class NCDetailsForm

  Private Sub CancelBut_Click(sender As Object, e As EventArgs) _
  Handles CancelBut.Click

    Close()

  End Sub

  Private Function RecordOK() As Boolean
    If NC.Text = "" Then
      MyMsgBox("The non-chargeable item must have a name.", "Automation", False, "")
      MyControlFocus(NC)
      Return False
    Else
      Return True
    End If
  End Function

  Private Sub OKBut_Click(sender As Object, e As EventArgs) _
  Handles OKBut.Click

    ' Clock records keep the item as the negated NCID, so the ID never changes once saved.
    If RecordOK() AndAlso
    UpdateForm(Me, False, False) Then
      SaveOriginalValues()
      FinishForm(Me, "", 0)
    End If

  End Sub

End Class
