''' <summary>
''' Collects a text entry from the user. OK copies the text box into TheInput and sets
''' DialogResult.OK; Cancel empties TheInput and sets DialogResult.Cancel. Either way a modal dialog
''' closes, and callers then read TheInput. The text box gets focus once the form is shown.
''' </summary>
Public Class MyInputForm
    Public Property TheInput As String = ""

    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        TheInput = ""
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub MyInputForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        TheInput = TheInputBox.Text
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub MyInputForm_Activated(sender As Object, e As EventArgs) Handles Me.Activated

    End Sub

    Private Sub MyInputForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        TheInputBox.Select()

    End Sub

End Class
