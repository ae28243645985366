''' <summary>
''' Declares a form whose Load handler runs no code, so loading adds no behavior.
''' </summary>
Public Class Ask1234Form

    Private Sub Ask1234Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
End Class
