Imports Automation.Tests.JobCardTests

''' <summary>Reports as a new user meets them: prints of a job with no vehicle, the options windows, Logout with reports open, GST-free sales, the incident report's title.</summary>
<Collection("Program")>
Public Class ReportFaultTests

    <Fact>
    Public Sub JobCardWorkOrderAndInvoiceOfACashSaleWithNoVehicleShowItsItems()
        Dim J = CashSaleWith(NewPart("R40-NOVEH", Qty:=3, Cost:=5, Price:=20, Part:="R40 wiper"))
        ' The job number is read from the form so the work order's expected "InvNo: " text can be
        ' built from it.
        Dim JID = Ui(Function() J.JobID.Text)
        ' The work order lists no items, and the invoice its items' columns only as the printer settings choose.
        For Each B In {("PrintJobCardBut", "R40 wiper"), ("PrintWorkOrderBut", "InvNo: " & JID), ("PrintInvoiceBut", "TotalInc: 22.00")}
            ' The print window is opened again on each pass, so each of the three prints starts
            ' from a freshly opened JobPrintForm.
            Ui(Sub() J.PrintBut.PerformClick())
            Dim P = Opened(Of JobPrintForm)()
            Ui(Sub()
                   ' PrintOption0 is checked before every print so all three outputs are made with
                   ' the same option.
                   P.PrintOption0.Checked = True
                   ' The button is looked up by Name among all of the window's controls, not only
                   ' its top-level ones; First throws if the name is absent, which fails the test.
                   AllControls(P).OfType(Of Button).First(Function(x) x.Name = B.Item1).PerformClick()
               End Sub)
            Assert.Contains(B.Item2, ViewerText())
        Next
        Done(J)
    End Sub

    ''' <summary>
    ''' Ten report titles. TenReportsLeaveNoOptionsWindowOpen runs all of them,
    ''' LogoutClosesTheOpenReportWindows uses the first two, and the incident test uses the first.
    ''' </summary>
    Private Shared ReadOnly Titles As String() = {"Open invoices by client", "Receivables aging summary", "Invoice summary", "Receipts report", "Tax detail",
        "Transactions by date", "Transactions by account", "Trial balance", "Supplier list", "Supplier aging summary"}

    <Fact>
    Public Sub TenReportsLeaveNoOptionsWindowOpen()
        For Each T In Titles
            ' A Nothing result counts as a failed run, and the message carries SeenText so the
            ' failing title comes with what was seen.
            Assert.True(RunReport(T) IsNot Nothing, T & ": " & SeenText())
        Next
        ' This is checked only after all ten runs, so an options window left behind by any one of
        ' them fails the test.
        Assert.Empty(Ui(Function() Application.OpenForms.OfType(Of ReportOptionsForm).ToList()))
    End Sub

    <Fact>
    Public Sub LogoutClosesTheOpenReportWindows()
        For Each T In Titles.Take(2)
            Menu(T)
            Dim RO = Opened(Of ReportOptionsForm)()
            Ui(Sub() RO.OKBut.PerformClick())
        Next
        ' Only top-level controls are searched, so a form counts as a report window when a
        ' StiViewerControl sits directly on it; OK was pressed on exactly two options windows.
        Assert.Equal(2, Ui(Function() Application.OpenForms.Cast(Of Form).Count(Function(f) f.Controls.OfType(Of Stimulsoft.Report.Viewer.StiViewerControl).Any())))
        ' The Finally makes MySQLConnect(False) run even when the assertion fails, so the next
        ' test in the Program collection does not start without it.
        Try
            ' What Logout's ShutDown(True) does before Application.Restart, which would close what is left after MainForm.
            Ui(Sub() CloseEverything())
            ' Forms are compared by Name, and the open set must be exactly MainForm.
            Assert.Equal({"MainForm"}, Ui(Function() Application.OpenForms.Cast(Of Form).Select(Function(f) f.Name).ToArray()))
        Finally
            Ui(Sub() MySQLConnect(False))
        End Try
    End Sub

    <Fact>
    Public Sub TaxLiabilityAndBASCountOnlyTheGSTFreeSaleAsGSTFree()
        Dim C = NewClient("R40 Tax Co")
        ' Each array is {total inc, tax, tax code ID}. The first gives ex 110 − 10 = 100 at rate
        ' 10 / 100 = 0.1 under code 1; the second gives ex 50 at rate 0 / 50 = 0 under code 0.
        For Each Line In {({110D, 10D, 1}), ({50D, 0D, 0})}
            ' Both jobs are opened and closed on 20190716, the single day that the reports below
            ' cover.
            Dim Job = Add("Jobs", "ClientID", C, "JobType", "Charge", "OpenedDate", 20190716, "ClosedDate", 20190716, "JobTotalEx", Line(0) - Line(1), "JobTaxAmt", Line(1), "JobTotalInc", Line(0))
            Add("JobItems", "JobID", Job, "ServiceID", NewService("R40S" & Line(2), 0), "ServiceAmt", Line(0) - Line(1), "ServiceTax", Line(1), "TotalEx", Line(0) - Line(1), "TaxAmt", Line(1),
                "TotalInc", Line(0), "TaxCodeID", Line(2), "TaxRate", Line(1) / (Line(0) - Line(1)), "Qty", 1, "Sequence", 1, "Main", 1)
            ' Each job is posted before the reports read it.
            Assert.True(Ui(Function() TransactionJob(Job)), SeenText())
        Next
        For Each Title In {"Tax liability", "BAS"}
            ' Both titles are read from the same staged table, "22_TaxLiability".
            Dim R = ReportShows(Title, "22_TaxLiability", "16/07/19", Sub(RO)
                                                                          RO.StartDate.Text = "16/07/19"
                                                                          RO.EndDate.Text = "16/07/19"
                                                                      End Sub).Rows(0)
            ' TaxSales holds only the 10 from the taxed line.
            Assert.Equal(10D, CDec(R("TaxSales")))
            ' SalesFree is 50, the zero-rated line alone; the taxed 110 sale must not be counted
            ' in it.
            Assert.Equal(50D, CDec(R("SalesFree")))
        Next
    End Sub

    <Fact>
    Public Sub IncidentReportIsTitledAsAnIncidentReportAfterAnotherReport()
        ' A date-range report runs first, so the incident print follows a report.
        Assert.NotNull(RunReport(Titles(0)))
        Dim I = Add("Incidents", "IncidentNo", "INC40", "IncidentType", "Injury", "IncidentTitle", "Tripped40", "OpenedDate", 20190716, "OpenedBy", 0)
        Ui(Sub() DoIncident(I))
        Dim F = Opened(Of IncidentDetailsForm)()
        Ui(Sub() F.PrintBut.PerformClick())
        Dim V = ViewerText()
        Assert.StartsWith("Incident report", V)
        ' Period reports print "For the period …", as ReportDateRangesThatCannotBeReadAreRefused
        ' checks; the incident print must not carry such a heading.
        Assert.DoesNotContain("For the", V)
        Ui(Sub() F.Close())
    End Sub
End Class
