''' <summary>
''' Declares a form whose Load handler runs no code, so loading adds no behavior.
''' </summary>
Public Class Ask123Form

    Private Sub Ask123Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
End Class
