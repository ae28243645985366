''' <summary>
''' Declares a form whose Load event handler runs no code when the form loads.
''' </summary>
Public Class ConvertEstimateForm

    Private Sub ConvertEstimateForm_Load(sender As Object, e As EventArgs) Handles Me.Load
    End Sub

End Class
