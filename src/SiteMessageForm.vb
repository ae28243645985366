''' <summary>
''' A dialog whose only behaviour is closing itself when OKBut is clicked.
''' </summary>
Public Class SiteMessageForm

    Private Sub SiteMessageForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load

    End Sub

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        Me.Close()
    End Sub

End Class
