''' <summary>
''' When the form closes, the state of RememberCheck is passed to SetRetrievalRemember; loading does
''' nothing.
''' </summary>
Public Class DuplicatePOForm

    Private Sub DuplicatePOForm_Closing(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing

        SetRetrievalRemember(RememberCheck.Checked)

    End Sub

    Private Sub DuplicatePOForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

End Class
