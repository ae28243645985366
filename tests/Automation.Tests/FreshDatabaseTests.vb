''' <summary>
''' Jobs that need the rows a new database ships with (schema.sql): media types, pay types at the IDs
''' the code reads, the MyAC templates and the default part accounts; no test here adds its own.
''' </summary>
<Collection("Program")>
Public Class FreshDatabaseTests

    <Fact>
    Public Sub NewPartSoldForCashPostsItsCostAndItsGSTIsPaidAsTaxLiability()
        ' A part made in the Part window, with the accounts it is given.
        Dim F = NewFromList(Of PartDetailsForm)("Parts")
        ' All the fields are typed and OK pressed in one call on the UI thread, and the Parts list
        ' the window came from is closed once the part is saved.
        Ui(Sub()
               F.Details.PartType.Text = "Inventory"
               F.Details.Part.Text = "Fresh38 filter"
               F.Details.PartNumber.Text = "FRESH38"
               F.Details.Cost.Text = "40.00"
               F.Details.Price1.Text = "1000.00"
               F.Details.OKBut.PerformClick()
               F.List.Close()
           End Sub)
        Dim PID = CInt(Scalar("SELECT PartID FROM Parts WHERE PartNumber = 'FRESH38'"))
        Dim J = JobCardTests.CashSaleWith(PID)
        Dim JID = Ui(Function() CInt(J.JobID.Text))
        Ui(Sub() J.CloseJobBut.PerformClick())
        Ui(Sub() Opened(Of JobCloseForm)().OKBut.PerformClick())
        ' A positive ClosedDate shows that the close went through; on failure, SeenText reports
        ' the messages the program showed.
        Assert.True(CInt(Scalar("SELECT ClosedDate FROM Jobs WHERE JobID = @p0", JID)) > 0, SeenText())
        ' The job's transaction lines under account 12 sum to -40, which is the 40.00 cost from
        ' the Part window, negated.
        Assert.Equal(-40D, CDec(Scalar("SELECT SUM(TransAmount) FROM Transactions WHERE BaseID = (SELECT TransactionID FROM Jobs WHERE JobID = @p0) AND TransAccID = 12", JID)))

        ' Pay tax liability: the GST owed, paid in full by a seeded media type.
        Dim Owed = AccountBalance(14)
        Ui(Sub() MainOption("Pay tax liability"))
        Dim P = Opened(Of BillPaymentForm)()
        PickIn(P.ChooseSupplierBut, NewSupplier("ATO38"))
        PickIn(P.ChooseAccountBut, Ui(Function() Acc_COH))
        ' The media type is chosen by its text; First throws if the seeded Direct deposit entry is
        ' missing.
        Ui(Sub() P.Media.SelectedIndex = Enumerable.Range(0, P.Media.Items.Count).First(Function(i) P.Media.Items(i).ToString = "Direct deposit"))
        ' The allocation row whose first column holds account 14 is found, and its column 5 is
        ' clicked.
        ClickCell(P.A_AllocGrid, Ui(Function() Enumerable.Range(0, P.A_AllocGrid.Rows.Count).First(Function(r) GetInteger(P.A_AllocGrid.Cells(r, 0).Value) = 14)), 5)
        Ui(Sub() P.OKBut.PerformClick())
        ' The payment, saved with POID -2 under the window's record number, must equal the balance
        ' read before, and the account must then read zero.
        Assert.Equal(Owed, CDec(Scalar("SELECT PaymentAmount FROM Payments WHERE POID = -2 AND Record = @p0", Ui(Function() P.Record.Text))))
        Assert.Equal(0D, AccountBalance(14))
    End Sub

    <Fact>
    Public Sub PayrollTransactionReportShowsOvertimeAndSickPayInTheirColumns()
        ' The 38 and 30 given to NewEmployee make the base pay asserted below: 38 × 30 = 1140.
        Dim EID = PayrollTests.NewEmployee("Sat38", 38, 30D)
        Dim P = PayrollTests.NewPay(EID, "07/10/24")
        ' Row 1 holds Overtime Sat at 6 × 35 and row 2 holds Sick pay at 8 × 30; column 1 takes
        ' the pay type, column 4 the quantity and column 5 the rate.
        TypeInCell(P.PayGrid, 1, 1, "Overtime Sat")
        TypeInCell(P.PayGrid, 1, 4, "6")
        TypeInCell(P.PayGrid, 1, 5, "35")
        TypeInCell(P.PayGrid, 2, 1, "Sick pay")
        TypeInCell(P.PayGrid, 2, 4, "8")
        TypeInCell(P.PayGrid, 2, 5, "30")
        Ui(Sub()
               P.CalcTaxBut.PerformClick()
               P.OKBut.PerformClick()
           End Sub)
        Dim PayID = CInt(Scalar("SELECT PaymentID FROM Payments WHERE EmployeeID = @p0", EID))
        ' The range runs from a start well before the pay up to today, so the pay falls inside it.
        Dim DT = ReportShows("Payroll transaction", "87_PayrollTrans", "Sat38, Pat", Sub(RO)
                                                                                       RO.StartDate.Text = "01/01/20"
                                                                                       RO.EndDate.Text = Date.Today.ToString("dd/MM/yy")
                                                                                   End Sub)
        Dim R = DT.Rows.Cast(Of DataRow).First(Function(x) CInt(x("PaymentID")) = PayID)
        ' Base is 38 × 30 = 1140, OT is 6 × 35 = 210 and Sick is 8 × 30 = 240, so each typed line
        ' must land in its own column.
        Assert.Equal(1140D, CDec(R("Base")))
        Assert.Equal(210D, CDec(R("OT")))
        Assert.Equal(240D, CDec(R("Sick")))
    End Sub

    <Fact>
    Public Sub MyACSettingsKeepTheirTicksAndOpenTheirTemplates()
        Dim C = SettingsTests.SiteSettings()
        ' The ticks are saved with OK, and the window is then opened again from the same button to
        ' read them back.
        Press(C.MyACBut)
        Dim M = Opened(Of MyACSettingsForm)()
        Ui(Sub()
               M.CheckBox2.Checked = True
               M.CheckBox9.Checked = True
               M.OKBut.PerformClick()
           End Sub)
        Press(C.MyACBut)
        M = Opened(Of MyACSettingsForm)()
        Assert.True(Ui(Function() M.CheckBox2.Checked AndAlso M.CheckBox9.Checked))
        ' Button4 must open a template window titled Invoice, and that template comes only from
        ' the MyAC rows of a fresh database.
        Ui(Sub() M.Button4.PerformClick())
        Dim T = Opened(Of MyACTemplateDetailsForm)()
        Assert.True(T IsNot Nothing, SeenText())
        Assert.Equal("Invoice", Ui(Function() T.Title.Text))
    End Sub
End Class
