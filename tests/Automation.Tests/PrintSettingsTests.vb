Imports Automation.Tests.JobCardTests

''' <summary>Printing as a new install has it: the invoice's item columns and the job print window's choice.</summary>
<Collection("Program")>
Public Class PrintSettingsTests

    ''' <summary>A new cash sale of two parts, and its print window opened.</summary>
    Private Shared Function PrintWindow(Code As String) As (Card As JobCardForm, Print As JobPrintForm)
        Dim J = NewJobCard("Cash sale")
        PickIn(J.PartBut, NewPart(Code & "-F", Qty:=4, Cost:=8, Price:=30, Part:=Code & " filter"))
        PickIn(J.PartBut, NewPart(Code & "-W", Qty:=4, Cost:=8, Price:=45, Part:=Code & " wiper"))
        Ui(Sub() J.PrintBut.PerformClick())
        Return (J, Opened(Of JobPrintForm)())
    End Function

    <Fact>
    Public Sub InvoiceOfANewInstallShowsEachLinesDescriptionQuantityAndPrices()
        Dim W = PrintWindow("PS46A")
        Ui(Sub()
               W.Print.PrintOption0.Checked = True
               W.Print.PrintInvoiceBut.PerformClick()
           End Sub)
        ' Unit price 30.00, totals 33.00 and 49.50 are the lines' own (the invoice's are 75.00 and 82.50).
        For Each T In {ViewerText(), ReportPdf()}
            For Each S In {"Quantity", "PS46A filter", "PS46A wiper", "30.00", "33.00", "49.50"}
                Assert.Contains(S, T)
            Next
        Next
        Done(W.Card)
    End Sub

    <Fact>
    Public Sub JobPrintWindowKeepsPrintChosen()
        Dim W = PrintWindow("PS46B")
        Ui(Sub()
               W.Print.PrintOption1.Checked = True
               W.Print.PrintJobCardBut.PerformClick()
           End Sub)
        Ui(Sub() W.Card.PrintBut.PerformClick())
        Dim P = Opened(Of JobPrintForm)()
        Assert.True(Ui(Function() P.PrintOption1.Checked))
        ' Display again, as the other tests find it.
        Ui(Sub()
               P.PrintOption0.Checked = True
               P.PrintWorkOrderBut.PerformClick()
           End Sub)
        Assert.NotNull(ViewerText())
        Done(W.Card)
    End Sub
End Class
