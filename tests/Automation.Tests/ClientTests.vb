<Collection("Program")>
Public Class ClientTests
    <Fact>
    Public Sub ClientsListShowsTheClientsInTheDatabase()
        Execute("INSERT INTO Clients (FirstName, ClientCompany, FullClientCompany) VALUES (@p0, @p1, @p2)", "Ada", "Listable", "Listable Ada")
        Ui(Sub() MainOption("Clients"))
        Dim PL = Opened(Of PicklistForm)()
        Assert.NotNull(PL)
        Dim Names = Ui(Function() Enumerable.Range(0, PL.TheGrid.Rows.Count).SelectMany(Function(r) Enumerable.Range(0, PL.TheGrid.Cols.Count).Select(Function(c) CStr(If(PL.TheGrid.CellValues(r, c), "")))).ToList())
        Assert.True(Names.Any(Function(n) n.Contains("Listable")), String.Join(vbLf, Seen) & " rows=" & Ui(Function() PL.TheGrid.Rows.Count))
        Ui(Sub() PL.Close())
    End Sub
End Class
