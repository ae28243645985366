' Stand-in for the EzyParts quote service (http://{EzyServer}/OconneX/webserviceOCX.asmx/InquireVehicleDetailsRequestB and InquireQuoteDetailsRequest, EzyServer being ezyparts.example or localhost): takes a vehicle for a quote, lets the user build the quote from its catalogue in a browser, and hands the finished quote back as XML.
Imports System.IO
Imports System.Xml.Linq

Namespace StubServer

    ''' <summary>
    ''' Folder ezyparts/: accounts.txt (the sites it serves: unique ID and terminal ID,
    ''' tab-separated), catalogue.txt (see Catalogue) and requests/{RequestID}.txt (one record per
    ''' quote request: the fields sent, Status Open or Finalised; the parts picked as body, one
    ''' "SKU\tquantity" per line). The user finishes a quote at http://{EzyServer}/OconneX/.
    ''' </summary>
    Module EzyParts
        Sub Register()
            For Each H In {"ezyparts.example", "localhost"}
                HttpHost.Add(H, "/OconneX/webserviceOCX.asmx/InquireVehicleDetailsRequestB", AddressOf NewRequest)
                HttpHost.Add(H, "/OconneX/webserviceOCX.asmx/InquireQuoteDetailsRequest", AddressOf QuoteDetails)
                HttpHost.Add(H, "/OconneX/", AddressOf OpenRequests)
                HttpHost.Add(H, "/OconneX/quote.aspx", AddressOf QuotePage)
            Next
        End Sub

        ''' <summary>
        ''' Fields AccessCode, UniqueID, TerminalID, VehicleParameter0-12, CustomerParameter0-2.
        ''' Answers RequestStatus OK and the new RequestID, or RequestStatus FAIL with ErrorCode and ErrorReason.
        ''' </summary>
        Private Function NewRequest(R As StubRequest) As Object
            Dim Refusal As String = Refused(R)
            If Refusal <> "" Then Return Reply("FAIL", New XElement("ErrorCode", "3"), New XElement("ErrorReason", Refusal))
            Dim Id As Integer = NextNumber(Folder("ezyparts", "requests"))
            Dim Fields = R.Fields.AllKeys.Where(Function(K) K.StartsWith("VehicleParameter") Or K.StartsWith("CustomerParameter") Or K = "UniqueID" Or K = "TerminalID").
                Select(Function(K) New KeyValuePair(Of String, String)(K, R.Field(K))).ToList
            Fields.Add(New KeyValuePair(Of String, String)("Status", "Open"))
            Store.WriteRecord(Folder("ezyparts", "requests"), CStr(Id), Fields)
            Return Reply("OK", New XElement("RequestID", Id))
        End Function

        ''' <summary>
        ''' Fields AccessCode, UniqueID, TerminalID, RequestID. A finalised quote answers RequestStatus
        ''' OK and one tblItems per part (PartNo, SKU, Brand, PartDescription, RetailPriceEa,
        ''' NettPriceEa, QtyReqd, PartGroup, ProductCategory, Barcode); one still open answers FAIL
        ''' with ErrorCode 1.
        ''' </summary>
        Private Function QuoteDetails(R As StubRequest) As Object
            Dim Refusal As String = Refused(R)
            If Refusal <> "" Then Return Reply("FAIL", New XElement("ErrorCode", "3"), New XElement("ErrorReason", Refusal))
            Dim Rec As StubRecord = Request(R.Field("RequestID"))
            If Rec Is Nothing OrElse Rec.Field("UniqueID") <> R.Field("UniqueID") Then Return Reply("FAIL", New XElement("ErrorCode", "2"), New XElement("ErrorReason", "Unknown request " & R.Field("RequestID")))
            If Rec.Field("Status") <> "Finalised" Then Return Reply("FAIL", New XElement("ErrorCode", "1"), New XElement("ErrorReason", "The quote is not finalised yet."))
            Dim Cat = Catalogue.Parts("ezyparts")
            Dim Items As New List(Of XElement)
            For Each C In Rec.Body.Split(CChar(vbLf)).Where(Function(L) L.Trim <> "").Select(Function(L) L.Trim.Split(CChar(vbTab)))
                Dim P As CataloguePart = Cat.FirstOrDefault(Function(X) X.SKU = C(0))
                If P Is Nothing Then Continue For
                Items.Add(New XElement("tblItems", New XElement("PartNo", P.PartNumber), New XElement("SKU", P.SKU), New XElement("Brand", P.Brand),
                    New XElement("PartDescription", P.Description), New XElement("RetailPriceEa", Money(P.RRP)), New XElement("NettPriceEa", Money(P.Cost)),
                    New XElement("QtyReqd", C(1)), New XElement("PartGroup", P.Group), New XElement("ProductCategory", P.Group), New XElement("Barcode", P.Barcode)))
            Next
            Return Reply("OK", New XElement("RequestID", R.Field("RequestID")), New XElement("QuoteDetails", Items))
        End Function

        Private Function Refused(R As StubRequest) As String
            Dim Miss As String = R.Missing("AccessCode", "UniqueID", "TerminalID")
            If Miss <> "" Then Return "Missing " & Miss
            If Not ReadTable(Path.Combine(Folder("ezyparts"), "accounts.txt")).Any(Function(C) C.Length >= 2 AndAlso C(0) = R.Field("UniqueID") AndAlso C(1) = R.Field("TerminalID")) Then
                Return "Unknown site " & R.Field("UniqueID") & " / terminal " & R.Field("TerminalID")
            End If
            Return ""
        End Function

        Private Function Reply(Status As String, ParamArray More As XElement()) As StubAnswer
            Return StubAnswer.Text(New XDocument(New XDeclaration("1.0", "utf-8", Nothing), New XElement("Response", New XElement("RequestStatus", Status), More)).ToString, "text/xml")
        End Function

        Private Function Request(Id As String) As StubRecord
            Return If(IsID(Id), ReadRecord(Path.Combine(Folder("ezyparts", "requests"), Id & ".txt")), Nothing)
        End Function

        ''' <summary>
        ''' The user's start page: the open quote requests, each linking to its quote page.
        ''' </summary>
        Private Function OpenRequests(R As StubRequest) As Object
            Dim Rows = Directory.GetFiles(Folder("ezyparts", "requests"), "*.txt").Select(Function(F) Path.GetFileNameWithoutExtension(F)).Where(AddressOf IsID).
                OrderBy(Function(N) CInt(N)).Select(Function(N) New With {.Id = N, .Rec = Request(N)}).Where(Function(X) X.Rec.Field("Status") = "Open").
                Select(Function(X) New String() {"<a href=""quote.aspx?RequestID=" & X.Id & """>" & X.Id & "</a>", Enc(X.Rec.Field("VehicleParameter1")),
                                                 Enc(X.Rec.Field("VehicleParameter3") & " " & X.Rec.Field("VehicleParameter4")), Enc(X.Rec.Field("CustomerParameter0"))})
            Return WebPage.Page("EzyParts quotes", WebPage.Table({"Request", "Registration", "Vehicle", "Customer"}, Rows))
        End Function

        ''' <summary>
        ''' RequestID: the catalogue to pick the quote's parts from; posting it finalises the quote.
        ''' </summary>
        Private Function QuotePage(R As StubRequest) As Object
            Dim Rec As StubRecord = Request(R.Field("RequestID"))
            If Rec Is Nothing Then Return WebPage.Page("EzyParts quote", "<p>Unknown request.</p>", 404)
            Dim Cat = Catalogue.Parts("ezyparts")
            If R.Method = "POST" Then
                Rec.Body = String.Join(vbLf, Catalogue.Picked(R, Cat).Select(Function(P) P.SKU & vbTab & P.Qty.ToString(Catalogue.Inv)))
                Rec.Fields("Status") = "Finalised"
                SaveRecord(Path.Combine(Folder("ezyparts", "requests"), R.Field("RequestID") & ".txt"), Rec)
                Return WebPage.Page("EzyParts quote", "<p>Quote " & Enc(R.Field("RequestID")) & " finalised; the workshop program will take it.</p>")
            End If
            Return WebPage.Page("EzyParts quote " & R.Field("RequestID") & " - " & Rec.Field("VehicleParameter1"),
                Catalogue.PickForm("quote.aspx?RequestID=" & R.Field("RequestID"), New Dictionary(Of String, String), "", Cat, "Finalise quote"))
        End Function
    End Module

End Namespace
