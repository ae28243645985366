''' <summary>Editing a grid cell with the mouse and keyboard of the virtual screen (xdotool), as a user does.</summary>
<Collection("Program")>
Public Class GridEditTests

    <Fact>
    Public Sub DoubleClickingABudgetCellAndTypingReplacesItsZero()
        Ui(Sub() MainOption("Budgeting"))
        Dim G = Opened(Of BudgetForm)().BudgetGrid
        Dim R = Ui(Function() Enumerable.Range(0, G.Rows.Count).First(Function(x) GetInteger(G.CellValues(x, 0)) > 0))
        ' The first click opens the cell's editor (holding 0), the second lands on it.
        TypeWithMouse(G, R, 2, "500")
        Assert.Equal(500D, CDec(Scalar("SELECT Budget FROM Budget WHERE AccountID = @p0", Ui(Function() G.CellValues(R, 0)))))
    End Sub

End Class
