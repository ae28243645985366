''' <summary>
''' Wires the form's Load event and ClientBut's Click event to handlers with empty bodies.
''' </summary>
Public Class NewBookingForm

    Private Sub NewBookingForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub ClientBut_Click(sender As Object, e As EventArgs) Handles ClientBut.Click

    End Sub

End Class
