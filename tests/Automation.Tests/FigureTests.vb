''' <summary>Figures that a window, an extract or a report showed wrong.</summary>
<Collection("Program")>
Public Class FigureTests

    <Fact>
    Public Sub PayWindowShowsTheEmployeesCurrentLeaveDays()
        Dim EID = PayrollTests.NewEmployee("Current49", 38, 30D)
        ' Three-decimal leave balances are written straight to the employee's row, so the pay
        ' window can show them only by reading the stored figures unrounded.
        Execute("UPDATE Employees SET SickDays = 2.384, HolDays = 5.768 WHERE EmployeeID = @p0", EID)
        Dim P = PayrollTests.NewPay(EID, "01/03/25")
        ' Each of the two boxes must show its stored value as text with all three decimals, for
        ' example 2.384.
        Assert.Equal("2.384", Ui(Function() P.SDCu.Text))
        Assert.Equal("5.768", Ui(Function() P.HDCu.Text))
        Ui(Sub() P.Close())
        ' A payroll list window is still open once NewPay has returned, so it is closed here along
        ' with the pay.
        Ui(Sub() Opened(Of PayrollListForm)().Close())
    End Sub

    <Fact>
    Public Sub MarketingExtractPutsTheSiteDetailsUnderTheirHeadings()
        SetSiteSettings("TradingName", "Jobs49 Motors", "ABN", "49 004 085 616")
        MarketingTests.ClientDue("Mkt49", "9349", "", "")
        Dim R = MarketingTests.Extract("9349")
        Ui(Sub() R.ExportBut.PerformClick())
        Ui(Sub() Opened(Of TextExportForm)().OKBut.PerformClick())
        ' The export writes a tab-separated file under Letters beside the program, with the
        ' headings on its first line and this client's values on its second.
        Dim Lines = IO.File.ReadAllLines(IO.Path.Combine(Application.StartupPath, "Letters", "Extract.txt"))
        Dim Head = Lines(0).Split(vbTab(0)).ToList()
        Dim Line = Lines(1).Split(vbTab(0))
        ' With equal field counts, a heading's index also finds its value in the data line; a
        ' missing heading gives IndexOf -1, and the lookup then throws.
        Assert.Equal(Head.Count, Line.Length)
        Assert.Equal("Jobs49 Motors", Line(Head.IndexOf("STrading Name")))
        Assert.Equal("49 004 085 616", Line(Head.IndexOf("ABN")))
        Ui(Sub() R.Dispose())
    End Sub

    <Fact>
    Public Sub SalesByServiceCategoryAddsTheLabourOfEveryJob()
        Dim Cat = Add("Categories", "Category", "Cat49", "FullCategory", "Cat49")
        Dim Svc = Add("Services", "Service", "Svc49 brakes", "Code", "S49", "CategoryID", Cat)
        ' Three jobs of 100, 150 and 50 go on one service, each opened and closed inside the
        ' report's range, so the service's Labour should be 300 and its Count 3.
        For Each Amt In {100, 150, 50}
            Dim J = Add("Jobs", "JobType", "Charge", "OpenedDate", 20240415, "ClosedDate", 20240415, "JobTotalEx", Amt, "JobTotalInc", Amt)
            Add("JobItems", "JobID", J, "ServiceID", Svc, "ServiceAmt", Amt, "TotalEx", Amt, "Qty", 1, "Sequence", 1)
        Next
        Dim DT = ReportShows("Sales by service category", "128_ServiceSalesCategory", "Svc49 brakes", Sub(RO)
                                                                                                            RO.StartDate.Text = "01/04/24"
                                                                                                            RO.EndDate.Text = "30/04/24"
                                                                                                        End Sub)
        Dim Row = DT.Rows.Cast(Of DataRow).Single(Function(x) CStr(x("Service")) = "Svc49 brakes")
        Assert.Equal(300D, CDec(Row("Labour")))
        Assert.Equal(3, CInt(Row("Count")))
    End Sub

End Class
