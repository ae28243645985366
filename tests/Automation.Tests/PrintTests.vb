''' <summary>
''' The document prints that windows make (invoices, job cards, statements, pay advices, ...):
''' each called as its window calls it, read from its PDF (pdftotext) or, where the window shows it
''' in the viewer, from the viewer and the same report written again to a PDF.
''' </summary>
<Collection("Program")>
Public Class PrintTests
    Private Const Day As Integer = 20120515
    Private Shared ClientID, VehicleID, ServiceID, PartID, JobID, TechID As Integer

    ''' <summary>Runs the print with a new PDF file's name and returns the PDF's text (pdftotext).</summary>
    Private Shared Function Pdf(Print As Action(Of String)) As String
        Dim F = IO.Path.Combine(IO.Path.GetTempPath(), "print-" & Guid.NewGuid().ToString("N") & ".pdf")
        Dim N = Seen.Count
        Ui(Sub() Print(F))
        Assert.True(IO.File.Exists(F), "No PDF: " & String.Join(vbLf, Seen.Skip(N)))
        Dim T = PdfText(F, True)
        IO.File.Delete(F)
        Return T
    End Function

    ''' <summary>Runs a print that the window shows in the viewer; returns the viewer's text, and checks the PDF of the same report.</summary>
    Private Shared Function Viewed(Print As Action, Expect As String) As String
        Do While ViewerText() IsNot Nothing
        Loop
        Dim N = Seen.Count
        Ui(Print)
        Dim V = ViewerText()
        Assert.True(V IsNot Nothing, "No viewer: " & String.Join(vbLf, Seen.Skip(N)))
        Assert.Contains(Expect, V)
        Assert.Contains(Expect, ReportPdf())
        Return V
    End Function

    Private Shared Function Job(JobType As String, Closed As Integer, Total As Decimal) As Integer
        Data()
        Dim J = Add("Jobs", "ClientID", ClientID, "VehicleID", VehicleID, "JobType", JobType, "OpenedDate", Day, "ClosedDate", Closed, "JobTotalEx", Total / 1.1D, "JobTaxAmt", Total - Total / 1.1D, "JobTotalInc", Total, "VehicleOdo", 45000)
        Add("JobItems", "JobID", J, "ServiceID", ServiceID, "ServiceAmt", 100, "ServiceTax", 10, "TotalEx", 100, "TaxAmt", 10, "TotalInc", 110, "TaxRate", 0.1, "Qty", 1, "UnitPrice", 100, "Sequence", 1, "Main", 1, "Est", 1)
        Add("JobItems", "JobID", J, "ServiceID", ServiceID, "PartID", PartID, "Qty", 2, "UnitPrice", 50, "TotalEx", 100, "TaxAmt", 10, "TotalInc", 110, "TV", 40, "TaxRate", 0.1, "Sequence", 2)
        Return J
    End Function

    Private Shared Sub Data()
        If ClientID <> 0 Then Exit Sub
        ClientID = Add("Clients", "FirstName", "Pat", "ClientCompany", "Print34Co", "FullClientCompany", "Print34Co Pat", "Address", "4 Print St", "Suburb", "Printville", "State", "NSW", "PostCode", "2034")
        VehicleID = NewVehicle(ClientID, "PRN34", "Make", "Volvo", "Model", "XC60", "Year", "2010", "VINNumber", "vin34")
        ServiceID = Add("Services", "Service", "Print34 service", "Code", "PS34", "TaxCodeID", 1, "Price1", 100)
        PartID = Add("Parts", "Part", "Wiper34", "PartNumber", "W34", "PartType", "Inventory", "TaxCodeID", 1, "Cost", 20, "Price1", 50)
        TechID = Add("Employees", "EFirstName", "Ted", "ELastName", "PrintTech34", "IsTech", 1, "CostPerHour", 40, "DH", "Hours")
        JobID = Job("Charge", Day, 220)
        Add("LabourAllocations", "JobID", JobID, "EmployeeID", TechID, "Charged", 1, "Actual", 1, "Worth", 100)
    End Sub

    ''' <summary>Changes the printer settings in their window (Printer settings on the File menu) and saves them.</summary>
    Private Shared Sub PrinterSettings(Change As Action(Of PrinterSettingsForm))
        Ui(Sub() MainOption("Printer settings"))
        Dim P = Opened(Of PrinterSettingsForm)()
        Ui(Sub()
               Change(P)
               P.OKBut.PerformClick()
           End Sub)
    End Sub

    ' ----- Jobs -----

    <Fact>
    Public Sub InvoiceEstimateCreditAndSummaryPrintWithTheColumnsChosen()
        Data()
        ' The item columns shown are those ticked in the printer settings (a new install ticks them).
        ' As the job's print window e-mails it: to a PDF.
        Dim T = Pdf(Sub(F) DoInvoice(JobID, F, , , False))
        Assert.Contains("Tax Invoice", T)
        Assert.Contains("Wiper34", T)
        Assert.Contains("PRN34", T)
        Assert.Contains("Estimate", Pdf(Sub(F) DoInvoice(Job("Estimate", 0, 220), F, , , False)))
        Assert.Contains("Credit Memo", Pdf(Sub(F) DoInvoice(Job("Credit", Day, 220), F, , , False)))
        ' A charge job still open prints as a summary.
        Assert.Contains("Summary", Pdf(Sub(F) DoInvoice(Job("Charge", 0, 220), F, , , False)))
        Dim N = Seen.Count
        Ui(Sub() DoInvoice(0, "", , , False))
        Assert.Contains("Invalid JobID (0) for invoice.", String.Join(vbLf, Seen.Skip(N)))
    End Sub

    <Fact>
    Public Sub JobCardPrintsOnceAndAsksBeforeAReprint()
        Dim J = Job("Charge", 0, 220)
        Viewed(Sub() DoJobCardReport(J, False, False, False, True, False), "Print34 service")
        Assert.Equal(1, CInt(Scalar("SELECT JCPrinted FROM Jobs WHERE JobID = @p0", J)))
        Dim N = Seen.Count
        Answer(Click("No"))
        Ui(Sub() DoJobCardReport(J, False, False, False, True, False))
        Assert.Contains("The Job Card for job " & J & " has already been printed.", String.Join(vbLf, Seen.Skip(N)))
        Assert.Null(ViewerText())
    End Sub

    <Fact>
    Public Sub JobCardOfTheSecondFormatPrintsTheJob()
        Dim J = Job("Charge", 0, 220)
        PrinterSettings(Sub(P) P.JobCardFormat.Text = "Type 2")
        Try
            Viewed(Sub() DoJobCardReport(J, False, False, False, True, False), "Print34 service")
        Finally
            PrinterSettings(Sub(P) P.JobCardFormat.Text = "")
        End Try
    End Sub

    <Fact>
    Public Sub RSAIssueCertificateIsWrittenToAPDF()
        Dim J = Job("Charge", Day, 220)
        Execute("UPDATE Vehicles SET RSANumber = 'RSA-P34', RSAFromDate = 20120515, RSAToDate = 20130515 WHERE VehicleID = @p0", VehicleID)
        ' As the e-mailing of the certificate makes it (its print goes straight to a printer).
        Dim T = Pdf(Sub(F) DoRSAIssueReport(J, F, True, True))
        Assert.Contains("RSA-P34", T)
        Assert.Contains("PRN34", T)
    End Sub

    ' ----- Windows' own prints -----

    <Fact>
    Public Sub TaskChecklistIsPrinted()
        Dim L = Add("Checklists", "Checklist", "Delivery34")
        Add("ChecklistItems", "ChecklistID", L, "Sequence", 1, "Item", "Vacuum34")
        Add("ChecklistItems", "ChecklistID", L, "Sequence", 2, "Item", "Polish34")
        Ui(Sub() DoForm(PickMode.PM_Tasks, 0))
        Dim K = Opened(Of TaskForm)()
        PickIn(K.ChooseChecklistBut, L)
        ' The checklist goes straight to the printer: what it staged is read back through the
        ' program's PDF route.
        ' Its print button shows once the task is being completed.
        Ui(Sub()
               K.TaskTitle.Text = "Deliver34"
               K.DueDate.Text = "15/05/12"
               K.DueTime.Text = "9:00AM"
               K.CompleteBut.PerformClick()
               K.ChecklistBut.PerformClick()
           End Sub)
        Dim DT = Staged("75_Checklist")
        Assert.Equal({"Vacuum34", "Polish34"}, DT.Rows.Cast(Of DataRow).Select(Function(x) CStr(x("Item"))).ToArray())
        Assert.Contains("Polish34", ReportPdf())
        Ui(Sub() K.Close())
    End Sub

    <Fact>
    Public Sub IncidentIsPrintedWithItsNotes()
        Dim I = Add("Incidents", "IncidentNo", "INC34", "IncidentType", "Injury", "IncidentTitle", "Slipped34", "OpenedDate", Day, "OpenedBy", 0)
        Add("Tasks", "ItemType", 1, "TaskType", 5, "LinkID", I, "TaskTitle", "First aid given 34", "StartDT", New Date(2012, 5, 15, 9, 0, 0))
        Ui(Sub() DoIncident(I))
        Dim F = Opened(Of IncidentDetailsForm)()
        Viewed(Sub() F.PrintBut.PerformClick(), "Slipped34")
        Assert.Equal("First aid given 34", CStr(Staged("84_IncidentItems").Rows(0)("Item")))
        Ui(Sub() F.Close())
    End Sub

    <Fact>
    Public Sub MarketingResultsArePrinted()
        Add("Clients", "FirstName", "Mia", "ClientCompany", "Mkt34", "FullClientCompany", "Mkt34 Mia", "Created", 19990101, "Mobile", "0400 000 034")
        Ui(Sub() MainOption("Marketing"))
        Dim M = Opened(Of MarketingForm)()
        Ui(Sub()
               M.ClientOpt3.Checked = True
               M.CCFrom.Text = "01/01/99"
               M.CCTo.Text = "01/01/99"
               M.OKBut.PerformClick()
           End Sub)
        Dim R = Opened(Of ResultsForm)()
        Viewed(Sub() R.PrintBut.PerformClick(), "Mkt34")
        Dim Mine = Staged("74_Marketing").Rows.Cast(Of DataRow).First(Function(x) Convert.ToString(x("Client")).Contains("Mkt34"))
        Assert.Contains("034", CStr(Mine("Mobile")))
        Assert.Equal("Yes", CStr(Mine("Ticked")))
        Ui(Sub() R.Close())
    End Sub

    <Fact>
    Public Sub SupplierRemittanceIsWrittenToAPDF()
        Data()
        Dim S = Add("Suppliers", "Supplier", "Remit34", "FullSupplier", "Remit34 Pty", "AccountNumber", "ACC34")
        Dim B = Add("POs", "SupplierID", S, "POType", "B", "PODate", Day, "PORef", "BillR34", "POTotalInc", 77)
        Dim P = Add("Payments", "SupplierID", S, "POID", B, "PaymentDate", Day, "PaymentAmount", 77, "Record", "Chq34")
        Add("PayAlloc", "PaymentID", P, "POID", B, "Amount", 77)
        ' As the payment window e-mails it: to a PDF.
        Dim T = Pdf(Sub(F) DoSupplierRemittance(P, F, True))
        Assert.Contains("Remit34 Pty", T)
        Assert.Contains("BillR34", T)
    End Sub

End Class
