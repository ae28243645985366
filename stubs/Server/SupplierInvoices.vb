' Stand-in for the suppliers' invoice retrieval service (www.vendor.example/premium/utility/rid_get2.asp and rid_got.asp): lists the invoices that a supplier has put up for a workshop's GLN, with the totals worked out from their lines, and files each one the workshop says it has taken.
Imports System.Globalization
Imports System.IO

Namespace StubServer

    ''' <summary>
    ''' Folder invoices/{GLN}/: one {invoice number}.txt per invoice waiting, a record file with the
    ''' fields Type (B a bill, C a supplier credit), Date (yyyy-MM-dd), PO (the workshop's order
    ''' number, may be empty) and TaxRate (percent, 10 when absent), then after a blank line one line
    ''' per item: part number, description, quantity, unit price ex tax, RRP inc tax (tab-separated).
    ''' Taken invoices move to invoices/{GLN}/got/ with the taker and time added.
    ''' </summary>
    Module SupplierInvoices
        Sub Register()
            HttpHost.Add("www.vendor.example", "/premium/utility/rid_get2.asp", AddressOf List)
            HttpHost.Add("www.vendor.example", "/premium/utility/rid_got.asp", AddressOf Got)
        End Sub

        ''' <summary>
        ''' Fields GLN, ComputerName. Answers "START", one line per invoice header and per item, and
        ''' "FINISH" (CR LF between lines). Each line has 16 tab-separated fields: "*", invoice number,
        ''' type, line number (0 for the header), date (yyyymmdd), GLN, PO, total ex tax, tax, total inc
        ''' tax, part number, description, quantity, unit price ex tax, RRP, "*".
        ''' </summary>
        Private Function List(R As StubRequest) As Object
            If SafeName(R.Field("GLN")) = "" Then Return "Error: no valid GLN given"
            Dim Lines As New List(Of String) From {"START"}
            For Each F In Directory.GetFiles(Folder("invoices", R.Field("GLN")), "*.txt").OrderBy(Function(N) N, StringComparer.Ordinal)
                Dim Rec As StubRecord = ReadRecord(F)
                Dim InvNo As String = Path.GetFileNameWithoutExtension(F)
                Dim D As Date
                If Not Date.TryParseExact(Rec.Field("Date"), "yyyy-MM-dd", Inv, DateTimeStyles.None, D) Then D = File.GetLastWriteTime(F).Date
                Dim Rate As Decimal = 10
                If Rec.Field("TaxRate") <> "" Then Rate = Decimal.Parse(Rec.Field("TaxRate"), Inv)
                Dim Head As String() = {"*", InvNo, If(Rec.Field("Type") = "", "B", Rec.Field("Type")), "0", D.ToString("yyyyMMdd"), R.Field("GLN"), Rec.Field("PO")}
                Dim Items As New List(Of String())
                Dim SumEx As Decimal = 0, SumTax As Decimal = 0
                For Each C In Rec.Body.Replace(vbCr, "").Split(CChar(vbLf)).Where(Function(L) L.Trim <> "").Select(Function(L) L.Split(CChar(vbTab)))
                    Dim Qty As Decimal = Decimal.Parse(C(2), Inv), Unit As Decimal = Decimal.Parse(C(3), Inv)
                    Dim Ex As Decimal = Math.Round(Qty * Unit, 2), Tax As Decimal = Math.Round(Qty * Unit * Rate / 100, 2)
                    SumEx += Ex : SumTax += Tax
                    Items.Add(Head.Take(3).Concat({CStr(Items.Count + 1)}).Concat(Head.Skip(4)).Concat(
                              {Money(Ex), Money(Tax), Money(Ex + Tax), C(0), C(1), Qty.ToString(Inv), Money(Unit), If(C.Length > 4, C(4), ""), "*"}).ToArray)
                Next
                Lines.Add(String.Join(vbTab, Head.Concat({Money(SumEx), Money(SumTax), Money(SumEx + SumTax), "", "", "", "", "", "*"})))
                Lines.AddRange(Items.Select(Function(I) String.Join(vbTab, I)))
            Next
            Lines.Add("FINISH")
            Return String.Join(vbCrLf, Lines)
        End Function

        ''' <summary>
        ''' Fields GLN, InvNo, ComputerName: the invoice was taken; it moves to got/. Answers "0", or "1" for an invoice not waiting.
        ''' </summary>
        Private Function Got(R As StubRequest) As Object
            If SafeName(R.Field("GLN")) = "" Or SafeName(R.Field("InvNo")) = "" Then Return "1"
            Dim F As String = Path.Combine(Folder("invoices", R.Field("GLN")), R.Field("InvNo") & ".txt")
            Dim Rec As StubRecord = ReadRecord(F)
            If Rec Is Nothing Then Return "1"
            Rec.Fields("TakenBy") = R.Field("ComputerName")
            Rec.Fields("Taken") = DateTime.UtcNow.ToString("s")
            SaveRecord(Path.Combine(Folder("invoices", R.Field("GLN"), "got"), R.Field("InvNo") & ".txt"), Rec)
            File.Delete(F)
            Return "0"
        End Function
    End Module

End Namespace
