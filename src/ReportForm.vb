''' <summary>
''' Form whose load handler is empty; it adds no behaviour itself.
''' </summary>
Public Class ReportForm
    Private Sub ReportForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub
End Class
