Imports System.IO

''' <summary>Wrong results a new user met, each through the window where it showed.</summary>
<Collection("Program")>
Public Class WrongResultTests
    Inherits LedgerTestData

    <Fact>
    Public Sub PartsImportKeepsTheExistingPartsAndFilesTheNewOneUnderItsCategory()
        ' All three parts share this category and location, so the export carries them and the
        ' import must restore them for the deleted part.
        Dim Cat = Add("Categories", "Category", "Import 41", "FullCategory", "Import 41", "AppliesTo", "Parts")
        Dim Loc = Add("Locations", "Location", "Shelf 41")
        For Each P In {"OLD1-41", "OLD2-41", "NEW-41"}
            ' NewPart returns the new part's ID, which the UPDATE files under the category and
            ' location.
            Execute("UPDATE Parts SET CategoryID = @p0, LocationID = @p1 WHERE PartID = @p2", Cat, Loc, NewPart(P))
        Next
        Ui(Sub() MainOption("Parts && inventory utility"))
        Dim U = Opened(Of InvUtilForm)()
        Ui(Sub() U.ExportBut.PerformClick())
        Dim Said = Seen.Last()
        ' The path is cut out of the export message: the 20 characters of "The export file is: "
        ' are skipped and the text is cut at the first "|".
        Dim File = Said.Substring(Said.IndexOf("The export file is: ") + 20).Split("|"c)(0).Trim()
        ' Deleting NEW-41 after the export means the import must add it again, while the two OLD
        ' parts are only updated.
        Execute("DELETE FROM Parts WHERE PartNumber = 'NEW-41'")
        ' The file chooser that ImportBut opens is answered with the exported file.
        Answer(ChooseFile(File))
        Ui(Sub() U.ImportBut.PerformClick())
        Assert.True(Seen.Last().Contains("Parts update complete."), Seen.Last())
        ' The expected rows are in PartNumber order, for example NEW-41|Inventory|Cat|Loc, joined
        ' with commas as GROUP_CONCAT joins them.
        Dim Expect = String.Join(",", {"NEW-41", "OLD1-41", "OLD2-41"}.Select(Function(p) p & "|Inventory|" & Cat & "|" & Loc))
        Assert.Equal(Expect, Scalar("SELECT GROUP_CONCAT(CONCAT_WS('|', PartNumber, PartType, CategoryID, LocationID) ORDER BY PartNumber) FROM Parts WHERE PartNumber LIKE '%-41'"))
        Ui(Sub() U.Close())
    End Sub

    <Fact>
    Public Sub CapricornStatementInItsSampleFormatMatchesSupplierAndInvoice()
        Dim Cap = NewSupplier("Capricorn41")
        Dim Member = NewSupplier("Member41 Blue")
        ' The member becomes a sub-supplier of the Capricorn supplier with CapNo 608, the first
        ' field of the statement line.
        Execute("UPDATE Suppliers SET SubOfID = @p0, CapNo = '608' WHERE SupplierID = @p1", Cap, Member)
        ' The bill's PORef, date and total (224602, 19/06/2019, 73.75) are the values on the
        ' statement line.
        Dim Bill = Add("POs", "SupplierID", Member, "POType", "B", "PORef", "224602", "PODate", 20190619, "POTotalInc", 73.75D)
        Dim Statement = Path.Combine(Path.GetTempPath(), "capricorn-statement.csv")
        File.WriteAllLines(Statement, {"Afacts Payables Supplier Statement,,", ",Statement," & Date.Today.ToString("dd/MM/yyyy") & ",,,,",
                                       """608"",19/06/2019,""SUP"",""0000608"",""BLU008"",""224602"",73.75"})
        ' The Capricorn supplier is set for this test only; Finally sets it back to 0.
        SetSiteSettings("CapSupplierID", Cap)
        Try
            Ui(Sub() DoCapricorn(Statement))
            Dim C = Opened(Of CapForm)()
            ' Columns 0, 3, 5, 7 and 11 of each grid row are joined with "|". The only row must
            ' hold the bill's ID, a single space, 224602, the member's name and an empty last
            ' column.
            Assert.Equal({Bill & "| |224602|Member41 Blue|"}, Ui(Function() Enumerable.Range(0, C.CapGrid.Rows.Count).Select(Function(r) String.Join("|", {0, 3, 5, 7, 11}.Select(Function(k) CStr(C.CapGrid.CellValues(r, k))))).ToList()))
        Finally
            SetSiteSettings("CapSupplierID", 0)
        End Try
    End Sub

    <Fact>
    Public Sub TheTimeRecordsListOpensAndRefreshesWithoutAWarning()
        Dim EID = PayrollTests.NewEmployee("Listed41", 1, 1D)
        ' Messages from before this point are skipped in the final check.
        Dim N = Seen.Count
        Ui(Sub() MainOption("Time on/off"))
        Ui(Sub() Opened(Of TimeForm)().ViewBut.PerformClick())
        ' A time on, with the list open, refreshes the list.
        Ui(Sub() MainOption("Time on/off"))
        Dim T = Opened(Of TimeForm)()
        ' Selects the combo item whose IntValue is the new employee; First throws if that employee
        ' is not in the combo.
        Ui(Sub() T.EmployeeCombo.SelectedIndex = Enumerable.Range(0, T.EmployeeCombo.Items.Count).First(Function(i) T.EmployeeCombo.Items(i).IntValue = EID))
        ' The time record created by that choice must be among the IDs shown in the open picklist.
        Assert.Contains(CInt(Scalar("SELECT TimeID FROM Times WHERE EmployeeID = @p0", EID)), ShownIDs(Opened(Of PicklistForm)()))
        Assert.DoesNotContain(Seen.Skip(N), Function(s) s.Contains("Heading not recognised"))
    End Sub

    <Fact>
    Public Sub AWebBookingsClientAndVehicleButtonsOpenItsClientAndVehicle()
        ' The ID is 4100000 plus the current ticks mod 99999, so it lies from 4100000 to 4199998;
        ' ticks ending in 12345 give 4112345. It keeps the registration, site and file name apart
        ' from other runs.
        Dim Id = 4100000 + CInt(Now.Ticks Mod 99999)
        Dim CID = NewClient("Webbook41", "FirstName", "Bo")
        Dim VID = NewVehicle(CID, "WB" & Id)
        Dim Site = "webbook-" & Id
        Dim Booking = Path.Combine(StubFolder("remotebookings"), Id & ".txt")
        ' The booking file is made of "key: value" lines joined by line feeds, and its SiteID is
        ' the same value as the site setting set next.
        File.WriteAllText(Booking, String.Join(vbLf, {"OrgID: 0", "SiteID: " & Site, "ClientCompany: Webbook41", "FirstName: Bo", "Registration: WB" & Id}) & vbLf)
        SetSiteSettings("SiteID", Site)
        Try
            Ui(Sub() MainOption("Outstanding remote bookings"))
            Dim O = Opened(Of OOBForm)()
            Ui(Sub()
                   O.TheGrid.SetCurRow(0)
                   O.ClientBut.PerformClick()
               End Sub)
            ' The ?. gives Nothing when no client window opened, so the assertion fails instead of
            ' throwing.
            Assert.Equal(CID.ToString, Ui(Function() Opened(Of ClientDetailsForm)()?.ClientID.Text))
            Ui(Sub() O.VehicleBut.PerformClick())
            Assert.Equal(VID.ToString, Ui(Function() Opened(Of VehicleDetailsForm)()?.VehicleID.Text))
        Finally
            SetSiteSettings("SiteID", "")
            File.Delete(Booking)
        End Try
    End Sub

    <Fact>
    Public Sub ACertificateEnteredFromAJobsFilesWindowIsInTheRegister()
        Dim CID = NewClient("Certified41", "FirstName", "Ro")
        ' An open Charge job for a new vehicle of the client, opened today.
        Dim JID = Add("Jobs", "ClientID", CID, "VehicleID", NewVehicle(CID, "RWC41"), "JobType", "Charge", "OpenedDate", GetMyDateFromDate(Date.Today))
        Ui(Sub() DoJobCard(JID))
        Ui(Sub() Opened(Of JobCardForm)().FilesBut.PerformClick())
        Ui(Sub() Opened(Of ThumbForm)().CertificateBut.PerformClick())
        Dim C = Opened(Of CertificateForm)()
        Assert.True(C IsNot Nothing, Why())
        Ui(Sub()
               C.CertificateNumber.Text = "CERT41"
               C.Test1Date.Text = Date.Today.ToString("dd/MM/yy")
               C.Test1Status.SelectedIndex = 3
               C.OKBut.PerformClick()
           End Sub)
        ' The register is run for today only, so the certificate entered today must be listed
        ' under CERT41.
        ReportShows("Register of certificates of roadworthiness", "118_RoadworthyItems", "CERT41", Sub(RO)
                                                                                                      RO.StartDate.Text = Date.Today.ToString("dd/MM/yy")
                                                                                                      RO.EndDate.Text = Date.Today.ToString("dd/MM/yy")
                                                                                                  End Sub)
    End Sub

    <Fact>
    Public Sub ADeletedReceiptTransferEntryAndBillPaymentAreGoneFromTheirListsAndTheLedger()
        Dim C = NewClient("Deleted41")
        Dim PID = NewReceipt(C, 41D, "DEL41R")
        Dim TID = Add("Payments", "FromAccountID", NewAccount("Del41 from", "Bank"), "AccountID", NewAccount("Del41 to", "Bank"), "PaymentDate", GetMyDateFromDate(Date.Today), "PaymentAmount", 41, "Record", "DEL41T")
        ' The transfer and the bill payment must each be posted to the ledger, which the calls
        ' report with True.
        Assert.True(Ui(Function() TransactionTransfer(TID)))
        ClientDebit(C, 41D, "Del41 entry")
        Dim EID = CInt(Scalar("SELECT EntryID FROM Entries WHERE EntryMemo = 'Del41 entry'"))
        Dim BID = Add("Payments", "SupplierID", NewSupplier("Deleted41"), "AccountID", NewAccount("Del41 bill bank", "Bank"), "MediaTypeID", 8, "PaymentDate", GetMyDateFromDate(Date.Today), "PaymentAmount", 41, "Remainder", 41, "Record", "DEL41B")
        Assert.True(Ui(Function() TransactionBillPayment(BID)))
        Ui(Sub() MainOption("General ledger"))
        Dim L = Opened(Of LedgerForm)()
        ' Each entry is type|reference. The reference part filters the ledger, and rows are
        ' matched on |type|reference|.
        For Each TypeRef In {"Receipt|DEL41R", "Transfer|DEL41T", "Entry|" & EID, "Bill Payment|DEL41B"}
            Ui(Sub()
                   L.Reference.Text = TypeRef.Split("|"c)(1)
                   L.RestrictRef.Checked = True
               End Sub)
            Pump(1300)
            Dim R = GridTexts(L.TransGrid).FindIndex(Function(x) x.Contains("|" & TypeRef & "|"))
            Assert.True(R >= 0, TypeRef)
            ' Yes is queued for the delete confirmation before the click.
            Answer(Click("Yes"))
            Ui(Sub()
                   L.TransGrid.SetCurRow(R)
                   L.DeleteBut.PerformClick()
               End Sub)
            Assert.DoesNotContain(GridTexts(L.TransGrid), Function(x) x.Contains("|" & TypeRef & "|"))
        Next
        ' Parameters are positional, so @p3 is BID. The first count covers the receipt, transfer
        ' and bill payment, the second the entry, and both must be 0.
        Assert.Equal("0|0", Scalar("SELECT CONCAT((SELECT COUNT(*) FROM Payments WHERE PaymentID IN (@p0, @p1, @p3)), '|', (SELECT COUNT(*) FROM Entries WHERE EntryID = @p2))", PID, TID, EID, BID))
        Ui(Sub() MainOption("Receipts"))
        Assert.DoesNotContain(GridTexts(Opened(Of PayListForm)().PayGrid), Function(x) x.Contains("DEL41R"))
    End Sub

    <Fact>
    Public Sub APriceTypedWithADecimalCommaOnACommaDecimalMachineIsSavedAsThatAmount()
        ' With Price 20, the German window shows 20,00 before the new value is typed.
        Dim PID = NewPart("COMMA41", Cost:=10D, Price:=20D)
        ' Both cultures are kept for Finally, so later tests run in the culture they had before.
        Dim Was = {Globalization.CultureInfo.CurrentCulture, Globalization.CultureInfo.CurrentUICulture}
        ' A German machine: the window shows 20,00 €. Each step that Ui runs on the program's UI thread
        ' takes the culture of the thread that asks for it, so it is set here.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Threading.Thread.CurrentThread.CurrentUICulture = New Globalization.CultureInfo("de-DE")
        Try
            Dim F = PartsTests.OpenPart(PID)
            Ui(Sub()
                   ' Under de-DE the comma is the decimal separator, so 22,75 must be stored as
                   ' 22.75.
                   F.Price1.Text = "22,75"
                   F.OKBut.PerformClick()
               End Sub)
            Assert.Equal(22.75D, CDec(Scalar("SELECT Price1 FROM Parts WHERE PartID = @p0", PID)))
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = Was(0)
            Threading.Thread.CurrentThread.CurrentUICulture = Was(1)
        End Try
    End Sub
End Class
