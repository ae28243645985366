<Collection("Program")>
Public Class StaffTests

    <Fact>
    Public Sub EmployeeIsAddedWithStandardPayWorkedOutByTheTaxCalculator()
        PayrollTests.NewEmployee("Standard", 1, 1D) ' makes sure the "Ordinary hours" pay type exists
        Ui(Sub() MainOption("Employees"))
        Dim PL = Opened(Of PicklistForm)()
        Ui(Sub() PL.NewBut.PerformClick())
        Dim E = Opened(Of EmployeeDetailsForm)()
        Assert.True(E IsNot Nothing, String.Join(vbLf, Seen))
        Ui(Sub()
               E.ELastName.Text = "Calculon"
               E.EFirstName.Text = "Chris"
           End Sub)
        Ui(Sub()
               E.EmployeeTab.SelectedTab = E.BankingTab
               E.SuperAccBut.PerformClick()
           End Sub)
        PayrollTests.Pick(Ui(Function() Acc_Wages))
        Ui(Sub() E.EmployeeTab.SelectedTab = E.PayrollTab)
        PayrollTests.EnterInCell(E.PayGrid, 0, 1, "Ordinary hours")
        PayrollTests.EnterInCell(E.PayGrid, 0, 4, "38")
        PayrollTests.EnterInCell(E.PayGrid, 0, 5, "30")
        Ui(Sub() E.SuperPercent.Text = "11.5")
        Ui(Sub() E.CalcTaxBut.PerformClick())
        Dim Tax As Decimal = Ui(Function() CalcPAYG(1140D, "Weekly"))
        Assert.Equal(Tax, Ui(Function() GetCurrency(E.ETax.Text)))
        Assert.Equal(1140D - Tax, Ui(Function() GetCurrency(E.ENet.Text)))
        Ui(Sub() E.OKBut.PerformClick())
        Dim EID = CInt(Scalar("SELECT EmployeeID FROM Employees WHERE ELastName = @p0", "Calculon"))
        Assert.Equal(1140D, CDec(Scalar("SELECT SUM(Total) FROM PayrollItems INNER JOIN PayTypes ON PayrollItems.PayTypeID = PayTypes.PayTypeID WHERE PaymentID = @p0 AND Deduction = 0", -EID)))
        Assert.Equal(Tax, CDec(Scalar("SELECT Total FROM PayrollItems WHERE PaymentID = @p0 AND PayTypeID = @p1", -EID, Ui(Function() PR_Tax))))
        Assert.Equal(131.1D, CDec(Scalar("SELECT Total FROM PayrollItems WHERE PaymentID = @p0 AND PayTypeID = @p1", -EID, Ui(Function() PR_Super))))
        Ui(Sub() PL.Close())
    End Sub

End Class
