''' <summary>
''' Picks a file name from FileList and on OK sends it to the form found by DependencyID if that
''' form is an InvUtilForm, then closes.
''' </summary>
Public Class FileListForm

  Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click

    Me.Close()
  End Sub
  Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
    Dim Form As Form
    Dim file As String

    ' SelectedIndex is -1 when nothing is selected, so the prompt shows and the form stays open.
    If FileList.SelectedIndex = -1 Then
      MyMsgBox("Please select a file.", "Automation", False, "")
      Return
    End If

    file = CStr(FileList.Items(FileList.SelectedIndex))

    If file = "" Then Return 'should not happen

    Form = GetFormRefFromID(DependencyID)

    If TypeOf Form Is InvUtilForm Then
      CType(Form, InvUtilForm).SetFileChoice(file)
    End If

    Me.Close()
  End Sub
End Class
