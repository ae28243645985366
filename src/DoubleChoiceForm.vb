''' <summary>
''' Two-button choice dialog: each button sends SpecificFormMessage to DependencyID with "Choice"
''' and 1 or 2, then closes; Cancel closes without sending.
''' </summary>
Public Class DoubleChoiceForm
    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        Me.Close()
    End Sub

    Private Sub DoubleChoiceForm_Load(sender As Object, e As EventArgs) Handles Me.Load

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Call SpecificFormMessage(DependencyID, "Choice", 1)
        Me.Close()
    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Call SpecificFormMessage(DependencyID, "Choice", 2)
        Me.Close()
    End Sub
End Class
