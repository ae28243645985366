<Collection("Program")>
Public Class StartTests
    <Fact>
    Public Sub ProgramStartsIntoTheMainWindow()
        Dim M = Opened(Of MainForm)()
        Assert.NotNull(M)
        Assert.True(Ui(Function() M.Visible))
        ' DoSetup's own setup routines made the default rows.
        Assert.True(CInt(Scalar("SELECT COUNT(*) FROM MediaTypes")) > 0)
    End Sub
End Class
