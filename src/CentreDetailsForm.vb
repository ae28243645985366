''' <summary>
''' Edits a cost centre: OK checks that Centre has a name, then calls UpdateForm and, when it
''' succeeds, SaveOriginalValues and FinishForm; Cancel just closes.
''' </summary>
Public Class CentreDetailsForm

  Private Sub CentreDetailsForm_Load(sender As Object, e As EventArgs) _
  Handles MyBase.Load

  End Sub

  Private Sub CancelBut_Click(sender As Object, e As EventArgs) _
  Handles CancelBut.Click

    Close()

  End Sub

  Private Function RecordOK() As Boolean
    If Centre.Text = "" Then
      MyMsgBox("The cost centre must have a name.", "Automation", False, "")
      MyControlFocus(Centre)
      Return False
    Else
      Return True
    End If
  End Function

  Private Sub OKBut_Click(sender As Object, e As EventArgs) _
  Handles OKBut.Click

    ' AndAlso short-circuits, so UpdateForm runs only after the name check passes.
    If RecordOK() AndAlso
    UpdateForm(Me, False, False) Then
      SaveOriginalValues()
      FinishForm(Me, "", 0)
    End If

  End Sub

End Class
