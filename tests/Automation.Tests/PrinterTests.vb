Imports Automation.Tests.JobCardTests

''' <summary>Prints that go straight to the printer: the default printer here is CUPS-PDF (scripts/setup.sh), which writes each print to ~/PDF.</summary>
<Collection("Program")>
Public Class PrinterTests

    ''' <summary>
    ''' Opens a new vehicle-invoice job through the job print window with PrintOption1 ticked, then
    ''' polls the printer's PDF folder for the file that print writes.
    ''' </summary>
    <Fact>
    Public Sub AJobCardPrintedWithoutPreviewLeavesItsPdfInThePrintersFolder()
        Dim CID = NewClient("Prn37 Co", "FirstName", "Pat")
        Answer(Click("OK"), Click("Client"))
        Dim J = NewJobCard("Vehicle invoice", CID, NewVehicle(CID, "PRN37"))
        PickIn(J.ServiceBut, NewService("PRN37SVC", 80))
        ' Only PDFs written from one second before the click onward are taken, so older prints in
        ' the folder are passed over.
        Dim Since = Date.Now.AddSeconds(-1)
        Ui(Sub() J.PrintBut.PerformClick())
        Dim P = Opened(Of JobPrintForm)()
        Ui(Sub()
               P.PrintOption1.Checked = True
               P.PrintJobCardBut.PerformClick()
           End Sub)
        Dim Folder = IO.Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        Dim T = ""
        For i = 1 To 60
            ' A file must also contain PRN37SVC, so a print from another test written in the same
            ' window is not mistaken for this one.
            Dim F = If(IO.Directory.Exists(Folder), IO.Directory.GetFiles(Folder, "*.pdf"), {}).FirstOrDefault(Function(x) IO.File.GetLastWriteTime(x) >= Since AndAlso PdfText(x).Contains("PRN37SVC"))
            If F IsNot Nothing Then
                T = PdfText(F)
                ' The matched file is deleted so a later run cannot find it again.
                IO.File.Delete(F)
                Exit For
            End If
            ' Sixty tries with 500 ms pumps between them give the print about 30 seconds to
            ' appear.
            Pump(500)
        Next
        Assert.True(T.Contains("PRN37"), "No print in " & Folder & ": " & SeenText())
        Done(J)
    End Sub
End Class
