' Stand-in for the parts suppliers' portals that the program links to (www.navlink.example/client/nav1-6.php for parts quotes and inspections, www.orderportal.example/client/nav1-6.php for purchase orders, www.partsportal.example/client/nav7.php for an inspection's faults): opens a session for the program, shows the user the catalogue or order in a browser, and hands back what the user picked in the portal's field/value form.
Imports System.IO

Namespace StubServer

    ''' <summary>
    ''' Folders navlink/ and orderportal/, each with: accounts.txt (site code, user name, password,
    ''' tab-separated: the logins the portal takes), catalogue.txt (see Catalogue), sessions/{NavID}.txt
    ''' (one record per link: the fields the program sent, Status 1 waiting or 3 answered, Closed; the
    ''' answer as body) and, for navlink, vehicles.txt (the portal's vehicle IDs: ID, make, model,
    ''' series, engine) and inspections/{ID}.txt (records: Name, FurtherNotes, Registration, Make,
    ''' Model, Series, EngineType; the faults as body).
    ''' </summary>
    Module PartsPortal
        Private Const F As String = "NEW_ITEM-CUST_FIELD"
        ' The item fields of a quote, for SKU, group, brand, part number, barcode, description,
        ' quantity, unit, quote price, RRP and cost ("UNIT" is NEW_ITEM_UNIT, the rest NEW_ITEM-{name}).
        Private ReadOnly ItemFields As New Dictionary(Of String, String()) From {
            {"inquiry", {"EXT_PRODUCT_ID", "CUST_FIELD28", "CUST_FIELD29", "CUST_FIELD30", "CUST_FIELD31", "DESCRIPTION", "CUST_FIELD33", "UNIT", "CUST_FIELD35", "CUST_FIELD36", "CUST_FIELD38"}},
            {"retrieve inspection", {"EXT_PRODUCT_ID", "CUST_FIELD35", "CUST_FIELD36", "CUST_FIELD37", "CUST_FIELD38", "DESCRIPTION", "CUST_FIELD40", "UNIT", "CUST_FIELD43", "CUST_FIELD44", "CUST_FIELD42"}}}
        Private ReadOnly Modes As String() = {"inquiry", "create inspection", "retrieve inspection", "po submit"}
        Private ReadOnly Vehicle As String() = {"Make", "Model", "Series", "EngineType"}
        Private ReadOnly VehicleLock As New Object

        Sub Register()
            For Each P In {New String() {"www.navlink.example", "navlink"}, New String() {"www.orderportal.example", "orderportal"}}
                Dim Host As String = P(0), S As String = P(1)
                HttpHost.Add(Host, "/client/nav1.php", Function(R) Start(R, S))
                HttpHost.Add(Host, "/client/nav2.php", Function(R) Show(R, S))
                HttpHost.Add(Host, "/client/nav3.php", Function(R) Answer(R, S))
                HttpHost.Add(Host, "/client/nav4.php", Function(R) If(Session(R, S) Is Nothing, "-1", Session(R, S).Field("Status")))
                HttpHost.Add(Host, "/client/nav5.php", Function(R) If(Session(R, S)?.Field("Status") = "3", Session(R, S).Body, "error: no answer for link " & R.Field("NavID")))
                HttpHost.Add(Host, "/client/nav6.php", Function(R) Close(R, S))
            Next
            HttpHost.Add("www.partsportal.example", "/client/nav7.php", AddressOf Faults)
        End Sub

        ''' <summary>
        ''' nav1.php: the link's fields (Username, Password, HOOK_URL, site code in CUST_FIELD1[1],
        ''' the kind of link in CUST_FIELD4[1], the vehicle, order items, ...). Answers the new NavID, or an error text.
        ''' </summary>
        Private Function Start(R As StubRequest, S As String) As Object
            Dim Miss As String = R.Missing("Username", "Password", "HOOK_URL", F & "1[1]", F & "4[1]")
            If Miss <> "" Then Return "error: missing " & Miss
            If Not ReadTable(Path.Combine(Folder(S), "accounts.txt")).Any(Function(C) C.Length >= 3 AndAlso C(0) = R.Field(F & "1[1]") AndAlso C(1) = R.Field("Username") AndAlso C(2) = R.Field("Password")) Then
                Return "error: the portal does not know this site code, user name and password"
            End If
            If Not Modes.Contains(R.Field(F & "4[1]")) Then Return "error: unknown request " & R.Field(F & "4[1]")
            Dim Id As Integer = NextNumber(Folder(S, "sessions"))
            Dim Fields = R.Fields.AllKeys.Where(Function(K) K <> "Password" And K <> "AC").Select(Function(K) New KeyValuePair(Of String, String)(K, R.Field(K))).ToList
            Fields.Add(New KeyValuePair(Of String, String)("Status", "1"))
            Store.WriteRecord(Folder(S, "sessions"), CStr(Id), Fields)
            Return CStr(Id)
        End Function

        Private Function Session(R As StubRequest, S As String) As StubRecord
            Return If(IsID(R.Field("NavID")), ReadRecord(Path.Combine(Folder(S, "sessions"), R.Field("NavID") & ".txt")), Nothing)
        End Function

        ''' <summary>
        ''' nav2.php?NavID: the user's page: the catalogue to pick from (with the service or the
        ''' inspection to fill in), or the order to confirm; it posts to nav3.php.
        ''' </summary>
        Private Function Show(R As StubRequest, S As String) As Object
            Dim Rec As StubRecord = Session(R, S)
            If Rec Is Nothing OrElse Rec.Field("Closed") <> "" Then Return WebPage.Page("Parts link", "<p>This link is closed or unknown.</p>", 404)
            Dim Mode As String = Rec.Field(F & "4[1]")
            Dim Known As StubRecord = If(Mode = "retrieve inspection", Inspection(Rec.Field(F & "5[1]")), Nothing)
            Dim Extra As String = ""
            If Mode <> "po submit" Then
                Dim Sent As String() = {Rec.Field(F & "6[1]"), Rec.Field(F & "7[1]"), Rec.Field(F & "8[1]"), Rec.Field(F & "10[1]")}
                Extra = "<p>" & String.Join(" ", Vehicle.Select(Function(V, i) V & " " & Input(V, If(Known Is Nothing, Sent(i), Known.Field(V)), 1, 15))) & "</p>"
            End If
            If Mode = "inquiry" Then Extra &= "<p>Service " & Input("Service", "") & "</p><p>Service notes<br>" & Input("ServiceNotes", "", 3) & "</p>"
            If Mode.EndsWith("inspection") Then
                If Mode = "retrieve inspection" And Known Is Nothing Then Return WebPage.Page("Inspection", "<p>No inspection " & Enc(Rec.Field(F & "5[1]")) & ".</p>", 404)
                Extra &= "<p>Inspection name " & Input("InspectionName", Known?.Field("Name")) & "</p><p>Further notes<br>" & Input("FurtherNotes", Known?.Field("FurtherNotes"), 3) &
                         "</p><p>Faults<br>" & Input("Faults", Known?.Body, 5) & "</p>"
            End If
            Dim List As List(Of CataloguePart) = If(Mode = "po submit", OrderItems(Rec, S), If(Mode = "create inspection", New List(Of CataloguePart), Catalogue.Parts(S)))
            Return WebPage.Page(R.Field("NavType") & " - " & Mode, Catalogue.PickForm("nav3.php", New Dictionary(Of String, String) From {{"NavID", R.Field("NavID")}}, Extra, List,
                                                                                  If(Mode = "po submit", "Place order", "Send to workshop")))
        End Function

        ''' <summary>
        ''' The items of an order sent with nav1.php, priced from the catalogue where it has the SKU.
        ''' </summary>
        Private Function OrderItems(Rec As StubRecord, S As String) As List(Of CataloguePart)
            Dim Cat = Catalogue.Parts(S)
            Dim Items As New List(Of CataloguePart)
            Dim i As Integer = 1
            Do While Rec.Field("NEW_ITEM-EXT_PRODUCT_ID[" & i & "]") <> ""
                Dim SKU As String = Rec.Field("NEW_ITEM-EXT_PRODUCT_ID[" & i & "]")
                Dim Known As CataloguePart = Cat.FirstOrDefault(Function(P) P.SKU = SKU)
                Items.Add(New CataloguePart With {.SKU = SKU, .PartNumber = Rec.Field(F & "13[" & i & "]"), .Description = Known?.Description, .Brand = Known?.Brand,
                    .Qty = Val(Rec.Field("NEW_ITEM-QUANTITY[" & i & "]")), .Cost = If(Known Is Nothing, CDec(Val(Rec.Field("NEW_ITEM-PRICE[" & i & "]"))), Known.Cost), .RRP = If(Known?.RRP, 0D),
                    .Ref = Rec.Field(F & "12[" & i & "]")})
                i += 1
            Loop
            Return Items
        End Function

        ''' <summary>
        ''' nav3.php (the HOOK_URL): the user's form from nav2.php, or a basket posted as NEW_ITEM
        ''' fields by a catalogue, becomes the link's answer.
        ''' </summary>
        Private Function Answer(R As StubRequest, S As String) As Object
            Dim Rec As StubRecord = Session(R, S)
            If Rec Is Nothing OrElse Rec.Field("Closed") <> "" Then Return WebPage.Page("Parts link", "<p>This link is closed or unknown.</p>", 404)
            Dim Mode As String = Rec.Field(F & "4[1]")
            Dim Out As New List(Of KeyValuePair(Of String, String))
            Dim Add = Sub(K As String, V As String) Out.Add(New KeyValuePair(Of String, String)(K, If(V, "")))
            If R.Fields.AllKeys.Any(Function(K) K.StartsWith("NEW_ITEM")) Then
                For Each K In R.Fields.AllKeys.Where(Function(Key) Key.StartsWith("NEW_ITEM"))
                    Add(K, R.Field(K))
                Next
            ElseIf Mode = "po submit" Then
                Dim n As Integer = 0
                For Each P In Catalogue.Picked(R, OrderItems(Rec, S))
                    n += 1
                    Add("NEW_ITEM-EXT_PRODUCT_ID[" & n & "]", P.SKU) : Add(F & "13[" & n & "]", P.PartNumber) : Add(F & "12[" & n & "]", P.Ref)
                    Add("NEW_ITEM-QUANTITY[" & n & "]", P.Qty.ToString(Catalogue.Inv)) : Add("NEW_ITEM-PRICE[" & n & "]", Money(P.Cost))
                Next
                Add(F & "5[1]", Rec.Field(F & "5[1]"))
            Else
                If Vehicle.All(Function(V) R.Field(V) <> "") Then
                    Add(F & "3[1]", VehicleID(Vehicle.Select(Function(V) R.Field(V)).ToArray))
                    Add(F & "4[1]", R.Field("Make")) : Add(F & "5[1]", R.Field("Model")) : Add(F & "6[1]", R.Field("Series")) : Add(F & "8[1]", R.Field("EngineType"))
                    Add("NEW_ITEM-CUST_FIELD[14]", Rec.Field(F & "16[1]")) : Add("NEW_ITEM-CUST_FIELD[15]", Rec.Field(F & "17[1]"))
                End If
                If Mode = "inquiry" Then Add(F & "17[1]", R.Field("Service")) : Add(F & "20[1]", R.Field("ServiceNotes"))
                If Mode.EndsWith("inspection") Then
                    Dim Id As String = If(Mode = "create inspection", CStr(NextNumber(Folder("navlink", "inspections"))), Rec.Field(F & "5[1]"))
                    Dim Ins As New StubRecord With {.Body = R.Field("Faults")}
                    For Each K In {"Make", "Model", "Series", "EngineType", "FurtherNotes"}
                        Ins.Fields(K) = R.Field(K)
                    Next
                    Ins.Fields("Name") = R.Field("InspectionName")
                    Ins.Fields("Registration") = If(Mode = "create inspection", Rec.Field(F & "5[1]"), If(Inspection(Id)?.Field("Registration"), ""))
                    SaveRecord(Path.Combine(Folder("navlink", "inspections"), Id & ".txt"), Ins)
                    Add(F & "30[1]", R.Field("FurtherNotes")) : Add(F & "31[1]", R.Field("InspectionName")) : Add(F & "32[1]", Id)
                    If Mode = "retrieve inspection" Then Add(F & "33[1]", Id)
                End If
                If ItemFields.ContainsKey(Mode) Then
                    Dim n As Integer = 0
                    For Each P In Catalogue.Picked(R, Catalogue.Parts(S))
                        n += 1
                        Dim Values As String() = {P.SKU, P.Group, P.Brand, P.PartNumber, P.Barcode, P.Description, P.Qty.ToString(Catalogue.Inv), P.Unit, Money(P.RRP), Money(P.RRP), Money(P.Cost)}
                        For i = 0 To Values.Length - 1
                            Add(If(ItemFields(Mode)(i) = "UNIT", "NEW_ITEM_UNIT", "NEW_ITEM-" & ItemFields(Mode)(i)) & "[" & n & "]", Values(i))
                        Next
                    Next
                End If
            End If
            Rec.Body = String.Concat(Out.Select(Function(P) P.Key & MidSep & P.Value.Replace(vbCr, "").Replace(vbLf, " ") & EndSep))
            Rec.Fields("Status") = "3"
            SaveRecord(Path.Combine(Folder(S, "sessions"), R.Field("NavID") & ".txt"), Rec)
            Return WebPage.Page("Parts link", "<p>Sent to the workshop program. You may close this page.</p>")
        End Function

        ''' <summary>
        ''' The portal's ID for a vehicle (make, model, series, engine), added to vehicles.txt when new.
        ''' </summary>
        Private Function VehicleID(V As String()) As String
            SyncLock VehicleLock
                Dim Rows = ReadTable(Path.Combine(Folder("navlink"), "vehicles.txt"))
                Dim Found = Rows.FirstOrDefault(Function(C) C.Skip(1).SequenceEqual(V, StringComparer.OrdinalIgnoreCase))
                If Found IsNot Nothing Then Return Found(0)
                Dim Id As String = CStr(Rows.Select(Function(C) CInt(Val(C(0)))).DefaultIfEmpty(0).Max + 1)
                Store.AppendLine(Folder("navlink"), "vehicles.txt", {Id}.Concat(V).ToArray)
                Return Id
            End SyncLock
        End Function

        Private Function Inspection(Id As String) As StubRecord
            Return If(IsID(Id), ReadRecord(Path.Combine(Folder("navlink", "inspections"), Id & ".txt")), Nothing)
        End Function

        Private Function Close(R As StubRequest, S As String) As Object
            Dim Rec As StubRecord = Session(R, S)
            If Rec Is Nothing Then Return "error: unknown link " & R.Field("NavID")
            Rec.Fields("Closed") = DateTime.UtcNow.ToString("s")
            SaveRecord(Path.Combine(Folder(S, "sessions"), R.Field("NavID") & ".txt"), Rec)
            Return "OK"
        End Function

        ''' <summary>
        ''' nav7.php, field ID: "OK", a line feed and the faults of that inspection; or an error text.
        ''' </summary>
        Private Function Faults(R As StubRequest) As Object
            Dim Ins As StubRecord = Inspection(R.Field("ID"))
            Return If(Ins Is Nothing, "No inspection " & R.Field("ID") & " is known.", "OK" & vbLf & Ins.Body.Trim)
        End Function
    End Module

End Namespace
