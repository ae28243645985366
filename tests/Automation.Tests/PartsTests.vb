''' <summary>
''' Drives the parts, inventory, pricing, stock-take, category, location, service and scanning
''' windows through their controls the way a user would, then checks the database rows and messages
''' each action leaves. Each test makes its own rows with NewPart, Execute and Scalar, reaches a
''' window through MainOption, a list helper or a button, acts on its controls inside Ui calls, and
''' picks up each newly opened window with Opened. Replies to prompts and file choices are set up
''' with Answer before the click that raises them, and the resulting message is read afterwards from
''' the end of Seen. Rows get distinct names or part numbers so later queries find exactly them, and
''' the Program collection makes xUnit run these tests one after another rather than in parallel.
''' </summary>
<Collection("Program")>
Public Class PartsTests
    <Fact>
    Public Sub ANewPartFromThePartsListIsSaved()
        ' Opens the parts list. Its New button, not a menu option, is what opens a blank part
        ' window here.
        Ui(Sub() MainOption("Parts"))
        Dim PL = Opened(Of PicklistForm)()
        Ui(Sub() PL.NewBut.PerformClick())
        Dim F = Opened(Of PartDetailsForm)()
        Ui(Sub()
               F.PartType.Text = "Inventory"
               F.Part.Text = "Oil filter 25"
               F.PartNumber.Text = "OF-J25"
               F.Cost.Text = "10.00"
               F.Price1.Text = "22.00"
           End Sub)
        ' PickIn is given the button that opens a picker and the ID to choose, so account 9
        ' becomes the part's account before the part is saved.
        PickIn(F.SelectAccountBut, 9)
        ' Seen's count is taken before OK so that any entries added during the save can be shown
        ' in the failure text below; an unchanged count means the save raised no message.
        Dim N = Seen.Count
        Ui(Sub() F.OKBut.PerformClick())
        Assert.True(Seen.Count = N, String.Join(vbLf, Seen.Skip(N)))
        ' A successful save closes the details window, so it must no longer be visible.
        Assert.False(Ui(Function() F.Visible))
        ' Exactly one row proves the save both happened and did not duplicate the part.
        Assert.Equal(1L, CLng(Scalar("SELECT COUNT(*) FROM Parts WHERE PartNumber = 'OF-J25' AND PartType = 'Inventory'")))
        Ui(Sub() PL.Close())
    End Sub

    <Fact>
    Public Sub TheBuyInsListShowsBuyInsAndTheOtherItemsListMakesOtherItems()
        ' NewPart's second argument is the part type. The Buy-In part should appear in the Buy-ins
        ' list and the Inventory part should not.
        Dim BuyIn = NewPart("BI-J25", "Buy-In")
        Dim Inv = NewPart("INV-J25", "Inventory")
        Ui(Sub() MainOption("Buy-ins"))
        Dim PL = Opened(Of PicklistForm)()
        Assert.Contains(BuyIn, ShownIDs(PL))
        Assert.DoesNotContain(Inv, ShownIDs(PL))
        Ui(Sub() PL.Close())

        Ui(Sub() MainOption("Other items"))
        PL = Opened(Of PicklistForm)()
        Ui(Sub() PL.NewBut.PerformClick())
        Dim F = Opened(Of PartDetailsForm)()
        ' A part made from the Other items list starts with its type already set to Other, so only
        ' a name and an account are entered.
        Assert.Equal("Other", Ui(Function() F.PartType.Text))
        Ui(Sub() F.Part.Text = "Freight 25")
        PickIn(F.SelectAccountBut, 12)
        Ui(Sub() F.OKBut.PerformClick())
        ' The query ties name, type and account 12 together, so it finds the part only if all
        ' three were saved; CInt fails the test if no row comes back.
        Dim ID = CInt(Scalar("SELECT PartID FROM Parts WHERE Part = 'Freight 25' AND PartType = 'Other' AND AccountID = 12"))
        ' The list that created the part must show it without being reopened.
        Assert.Contains(ID, ShownIDs(PL))
        Ui(Sub() PL.Close())
    End Sub

    <Fact>
    Public Sub TheInventoryListShowsStockBelowItsMinimumAndOpensIt()
        ' Low has quantity 1 against a minimum of 4, set on the next line. Full has quantity 9 and
        ' no minimum set here, so only Low is below its minimum.
        Dim Low = NewPart("LOW-J25", "Inventory", 1, 5D)
        Execute("UPDATE Parts SET MinimumStock = 4 WHERE PartID = @p0", Low)
        Dim Full = NewPart("FULL-J25", "Inventory", 9, 5D)
        Ui(Sub() MainOption("Inventory"))
        Dim L = Opened(Of InvListForm)()
        ' The lambda reads the grid afresh on every call and takes the first pipe-separated field
        ' of each row as the part ID, so every later IDs() call reflects the current filter.
        Dim IDs = Function() GridTexts(L.PickGrid).Select(Function(t) CInt(t.Split("|"c)(0))).ToList()
        Assert.Contains(Full, IDs())
        ' Index 1 of the type filter is the choice that keeps only stock below its minimum. Pump
        ' then runs for 1500 before the grid is read again.
        Ui(Sub() L.TypeCombo.SelectedIndex = 1)
        Pump(1500)
        Assert.Contains(Low, IDs())
        Assert.DoesNotContain(Full, IDs())
        ' The row index is found after filtering, so the double-click in column 3 lands on Low's
        ' row and should open Low, as the next assertion checks.
        Dim Row = IDs().IndexOf(Low)
        DoubleClickCell(L.PickGrid, Row, 3)
        Dim F = Opened(Of PartDetailsForm)()
        Assert.Equal(Low.ToString, Ui(Function() F.PartID.Text))
        Ui(Sub()
               F.Close()
               L.Close()
           End Sub)
    End Sub

    <Fact>
    Public Sub PartsExportedToAFileAreImportedBack()
        ' A new category and a new location are made so the exported part carries both, and the
        ' round trip has to restore them by name.
        Execute("INSERT INTO Categories (Category, FullCategory, AppliesTo) VALUES ('Filters 25', 'Filters 25', 'Parts')")
        Dim Cat = CInt(Scalar("SELECT MAX(CategoryID) FROM Categories"))
        Execute("INSERT INTO Locations (Location) VALUES ('Shelf 25')")
        Dim Loc = CInt(Scalar("SELECT MAX(LocationID) FROM Locations"))
        Dim PID = NewPart("EXP-J25", "Catalog", 0, 7.5D)
        ' The last parameter is the part ID, so category, location and barcode 'B25' are all set
        ' on the exported part.
        Execute("UPDATE Parts SET CategoryID = @p0, LocationID = @p1, Barcode = 'B25' WHERE PartID = @p2", Cat, Loc, PID)

        Ui(Sub() MainOption("Parts && inventory utility"))
        Dim U = Opened(Of InvUtilForm)()
        Dim N = Seen.Count
        Ui(Sub() U.ExportBut.PerformClick())
        ' The export's completion message is the last entry in Seen and holds the file path after
        ' "The export file is: ".
        Dim Said = Seen.Last()
        Assert.True(Said.Contains("Parts export complete."), String.Join(vbLf, Seen.Skip(N)))
        ' The offset of 20 is the length of "The export file is: ". The path runs from there up to
        ' the first "|" in the entry, and Trim removes any spaces around it.
        Dim File = Said.Substring(Said.IndexOf("The export file is: ") + 20).Split("|"c)(0).Trim()

        ' The part, its category and its location are all deleted, so the import has to recreate
        ' each of them rather than match rows that are still there.
        Execute("DELETE FROM Parts WHERE PartID = @p0", PID)
        Execute("DELETE FROM Categories WHERE CategoryID = @p0", Cat)
        Execute("DELETE FROM Locations WHERE LocationID = @p0", Loc)
        ' The file choice is set up before Import is clicked, so the import reads the file just
        ' exported.
        Answer(ChooseFile(File))
        Ui(Sub() U.ImportBut.PerformClick())
        Assert.True(Seen.Last().Contains("Parts update complete."), Seen.Last())
        ' The joins use names, not the old IDs, because the recreated category and location may
        ' get new IDs. The expected cost 7.50 is the 7.5 given to NewPart.
        Assert.Equal("Part EXP-J25|Catalog|7.50|B25|Filters 25|Shelf 25", Scalar("SELECT CONCAT(Part, '|', PartType, '|', Cost, '|', Barcode, '|', FullCategory, '|', Location) FROM (Parts JOIN Categories ON Parts.CategoryID = Categories.CategoryID) JOIN Locations ON Parts.LocationID = Locations.LocationID WHERE PartNumber = 'EXP-J25'"))
        Ui(Sub() U.Close())
    End Sub

    ''' <summary>
    ''' Opens the parts and inventory utility from the main menu and returns its window for the
    ''' tests below.
    ''' </summary>
    Private Shared Function Utility() As InvUtilForm
        Ui(Sub() MainOption("Parts && inventory utility"))
        Return Opened(Of InvUtilForm)()
    End Function

    <Fact>
    Public Sub TheUtilityDeletesUnusedCatalogPartsAndConvertsTheRestInOneCategory()
        Execute("INSERT INTO Categories (Category, FullCategory, AppliesTo) VALUES ('Catalogue 25', 'Catalogue 25', 'Parts')")
        Dim Cat = CInt(Scalar("SELECT MAX(CategoryID) FROM Categories"))
        Dim Unused = NewPart("UNUSED-J25", "Catalog")
        Dim Used = NewPart("USED-J25", "Catalog")
        Dim Elsewhere = NewPart("ELSE-J25", "Catalog")
        ' Only Unused and Used are put in the category; Elsewhere stays outside it, so the
        ' category filter must leave Elsewhere as Catalog.
        Execute("UPDATE Parts SET CategoryID = @p0 WHERE PartID IN (@p1, @p2)", Cat, Unused, Used)
        ' A job item with JobID 0 is enough to make Used count as used, so it is converted rather
        ' than deleted.
        Execute("INSERT INTO JobItems (JobID, PartID, Qty) VALUES (0, @p0, 1)", Used)
        Dim U = Utility()
        PickIn(U.ChooseCatBut, Cat)
        Ui(Sub()
               U.ApplyCat.Checked = True
               U.DeleteUnused.Checked = True
               U.ConvertInv.Checked = True
           End Sub)
        ' Yes is set up before Create is clicked so that the confirmation it raises goes ahead.
        Answer(Click("Yes"))
        Ui(Sub() U.CreateBut.PerformClick())
        ' One part is deleted (Unused) and one is converted (Used). Elsewhere is counted in
        ' neither because it lies outside the chosen category.
        Assert.Contains("1 unused parts deleted." & vbCrLf & vbCrLf & "1 parts converted to inventory.", Seen.Last())
        Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM Parts WHERE PartID = @p0", Unused)))
        Assert.Equal("Inventory", Scalar("SELECT PartType FROM Parts WHERE PartID = @p0", Used))
        Assert.Equal("Catalog", Scalar("SELECT PartType FROM Parts WHERE PartID = @p0", Elsewhere))
        Ui(Sub() U.Close())
    End Sub

    <Fact>
    Public Sub TheUtilityAssignsACategoryAndALocationToChosenParts()
        Execute("INSERT INTO Categories (Category, FullCategory, AppliesTo) VALUES ('Assigned 25', 'Assigned 25', 'Parts')")
        Dim Cat = CInt(Scalar("SELECT MAX(CategoryID) FROM Categories"))
        Execute("INSERT INTO Locations (Location) VALUES ('Bay 25')")
        Dim Loc = CInt(Scalar("SELECT MAX(LocationID) FROM Locations"))
        Dim A = NewPart("ASG1-J25", "Catalog")
        Dim B = NewPart("ASG2-J25", "Inventory")
        Dim U = Utility()
        ' The category is chosen first; Pick then chooses A and B in the part picker that follows,
        ' and both get it.
        PickIn(U.AssignBut, Cat)
        Pick(A, B)
        Assert.Contains("Category has been assigned to the selected parts.", Seen.Last())
        ' Only A is picked for the location, so B keeps LocationID 0, as the last assertion shows.
        PickIn(U.AssignLocBut, Loc)
        Pick(A)
        Assert.Contains("Location has been assigned to the selected parts.", Seen.Last())
        Assert.Equal($"{Cat}|{Loc}", Scalar("SELECT CONCAT(CategoryID, '|', LocationID) FROM Parts WHERE PartID = @p0", A))
        Assert.Equal($"{Cat}|0", Scalar("SELECT CONCAT(CategoryID, '|', LocationID) FROM Parts WHERE PartID = @p0", B))
        Ui(Sub() U.Close())
    End Sub

    <Fact>
    Public Sub TheUtilityConvertsHidesAndDeletesChosenPartsButNotStockedOrUsedOnes()
        Dim A = NewPart("CNV1-J25", "Catalog")
        Dim B = NewPart("CNV2-J25", "Inventory")
        ' Stocked has quantity 3 at cost 2, so it is already Inventory and has a non-zero quantity
        ' and value. Both facts change how the steps below treat it.
        Dim Stocked = NewPart("CNV3-J25", "Inventory", 3, 2D)
        Dim Unused = NewPart("CNV4-J25", "Catalog")
        Dim Used = NewPart("CNV5-J25", "Catalog")
        ' A PO item with POID 0 is enough to make Used count as referenced, so deleting it must
        ' fail.
        Execute("INSERT INTO POItems (POID, PartID, Qty) VALUES (0, @p0, 1)", Used)
        Dim U = Utility()
        Answer(Click("Yes"))
        ' A is converted to inventory; Stocked is already Inventory, so it counts as not
        ' converted. That gives 1 and 1.
        PickIn(U.ConvertInvBut, A, Stocked)
        Assert.Contains("1 parts were converted." & vbCrLf & "1 parts were not converted (perhaps they were already inventory).", Seen.Last())
        Assert.Equal("Inventory", Scalar("SELECT PartType FROM Parts WHERE PartID = @p0", A))
        Answer(Click("Yes"))
        ' B goes from Inventory to Buy-In.
        PickIn(U.ConvertBuyBut, B)
        Assert.Contains("The selected parts have been converted.", Seen.Last())
        Assert.Equal("Buy-In", Scalar("SELECT PartType FROM Parts WHERE PartID = @p0", B))

        Answer(Click("Yes"))
        ' Of A (now Inventory with nothing in stock) and Stocked (3 on hand), only A may be hidden
        ' because Stocked has a non-zero quantity. That gives 1 hidden and 1 not.
        PickIn(U.RemoveBut, A, Stocked)
        Assert.Contains("1 parts were hidden." & vbCrLf & "1 parts were not hidden due to having a non-zero quantity or value.", Seen.Last())
        ' Exactly one of the two is hidden, and the next line checks that it is A.
        Assert.Equal(1L, CLng(Scalar("SELECT COUNT(*) FROM Parts WHERE PartID IN (@p0, @p1) AND Hidden <> 0", A, Stocked)))
        Assert.NotEqual(0L, CLng(Scalar("SELECT Hidden FROM Parts WHERE PartID = @p0", A)))

        Answer(Click("Yes"))
        ' Unused has no references and is deleted; Used is kept because of its PO item.
        PickIn(U.DeleteBut, Unused, Used)
        Assert.Contains("1 parts were deleted." & vbCrLf & "1 parts were not deleted (referenced in the system).", Seen.Last())
        Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM Parts WHERE PartID = @p0", Unused)))
        Assert.Equal(1L, CLng(Scalar("SELECT COUNT(*) FROM Parts WHERE PartID = @p0", Used)))
        Ui(Sub() U.Close())
    End Sub

    <Fact>
    Public Sub TheUtilitySetsMinimumAndMaximumStock()
        Dim P = NewPart("MINMAX-J25", "Inventory")
        Dim U = Utility()
        Ui(Sub()
               ' MMOption0 is the first min/max option. With minimum 2 and maximum 2 the utility
               ' refuses, because the minimum must be below the maximum.
               U.MMOption0.Checked = True
               U.MinBox.Text = "2"
               U.MaxBox.Text = "2"
               U.SetMinMaxBut.PerformClick()
           End Sub)
        Assert.Contains("Your minimum value is the same as or greater than your maximum value.", Seen.Last())
        Ui(Sub()
               ' Raising the maximum to 6 makes the pair valid; the minimum 2 is kept from the
               ' first attempt.
               U.MaxBox.Text = "6"
               U.SetMinMaxBut.PerformClick()
           End Sub)
        Assert.Contains("Inventory items updated.", Seen.Last())
        ' P is an Inventory part, so it is one of the items updated and now holds 2 and 6.
        Assert.Equal("2|6", Scalar("SELECT CONCAT(MinimumStock, '|', MaximumStock) FROM Parts WHERE PartID = @p0", P))
        Ui(Sub() U.Close())
    End Sub

    <Fact>
    Public Sub APartsUpdateDownloadedFromTheServerIsImported()
        ' The offered file is made in the stub folder from the program's own pub.adb, and the
        ' download list below offers it under this name.
        Dim Offered = IO.Path.Combine(StubFolder("partsupdates"), "jobs25-update.adb")
        IO.File.Copy(IO.Path.Combine(Application.StartupPath, "partsupdate", "pub.adb"), Offered, True)
        ' The copied file is an SQLite database. One category (ID 7) and one part in it are
        ' inserted directly, so that the update has a known part to import.
        Using C As New System.Data.SQLite.SQLiteConnection("Data Source=" & Offered & ";Version=3;")
            C.Open()
            Using Cmd As New System.Data.SQLite.SQLiteCommand("INSERT INTO Categories (CategoryID, Category, AppliesTo) VALUES (7, 'Updates 25', 'Parts'); INSERT INTO Parts (PartID, Part, PartNumber, CategoryID, Cost, Price1) VALUES (1, 'Wiper blade 25', 'WB-J25', 7, 4.5, 12)", C)
                Cmd.ExecuteNonQuery()
            End Using
        End Using
        ' The Finally block deletes the offered file even if an assertion fails, so later runs do
        ' not see it.
        Try
            Dim U = Utility()
            Ui(Sub() U.DownloadBut.PerformClick())
            Dim L = Opened(Of FileListForm)()
            Ui(Sub()
                   ' The file is chosen by the name it was copied under, and OK starts the import.
                   L.FileList.SelectedItem = "jobs25-update.adb"
                   L.OKBut.PerformClick()
               End Sub)
            Assert.True(Seen.Last().Contains("Parts update complete."), Seen.Last())
            ' The update file supplied no part type and only a short category name, yet the part
            ' arrives as Catalog under the category 'Updates 25'. Cost 4.5 and price 12 come back
            ' as 4.50 and 12.00.
            Assert.Equal("Wiper blade 25|Catalog|4.50|12.00|Updates 25", Scalar("SELECT CONCAT(Part, '|', PartType, '|', Cost, '|', Price1, '|', FullCategory) FROM Parts JOIN Categories ON Parts.CategoryID = Categories.CategoryID WHERE PartNumber = 'WB-J25'"))
            Ui(Sub() U.Close())
        Finally
            IO.File.Delete(Offered)
        End Try
    End Sub

    <Fact>
    Public Sub TheSpecialImportsMakeTheSuppliersParts()
        ' Each key is a name in the special import list, and each value is a file in that
        ' supplier's format with one part. Suzuki's file is fixed width: a 15-character part
        ' number, a 36-character description, 10 blank characters, then two 8-digit amounts in
        ' cents.
        Dim Files As New Dictionary(Of String, String) From {
            {"ARB parts import", "PART NUMBER,DESCRIPTION,GROUP,GROUP DESCRIPTION,,UNIT,PER,DEALER,RRP/VIP,TRADE,STOCKIST,REGIONAL,REG DEALER,REG TRADE,REG STOCKIST,WT(kg),Barcode,code 1,code 2,code 3," & vbCrLf &
                                 "ARB-J25,Bull Bar 25,G1,Bars 25,,EA,1,1,1,1,1,110,100,90,80,20,BC,,,,"},
            {"Suzuki parts import", "SZ-J25".PadRight(15) & "Oil Seal 25".PadRight(36) & "".PadRight(10) & "00001995" & "00002990"},
            {"TJM parts import", "ITEMNUMBER,Base Description,Part Group,Price Structure,Cost Price,Retail Price,Trade Price,Current Stock,Available Stock,Stock On Order,Stock On Pick,Minimum Stock,Maximum Stock,sbdesc,Barcode" & vbCrLf &
                                 "TJM-J25,Snorkel 25,G,0,40,55,0,0,0,0,0,0,0,S,B"},
            {"Ironman import", "PRODUCT DESCRIPTION,PRODUCT CODE,RRP,UNIT QTY,DEALER PRICE,TRADE PRICE" & vbCrLf & "Shock 25,IM-J25,100,1,60,70"},
            {"Yokohama import", "Brand,Cat,YRC Part Code,Description 1,Description 2,,,,,,,,LSI,MSI,ESI,PCR,SUV,TBR,List Price,Cost Price" & vbCrLf &
                                "YOKOHAMA,TYRES 25,A25,YK-J25,Tyre 25,,,,,,,,0,0,0,0,150,100,0,0"}}
        Dim U = Utility()
        For Each F In Files
            ' Spaces in the key become dashes, so each supplier format gets its own temporary file
            ' name.
            Dim Name = IO.Path.Combine(IO.Path.GetTempPath(), "jobs25-" & F.Key.Replace(" ", "-") & ".csv")
            IO.File.WriteAllText(Name, F.Value & vbCrLf)
            ' The file choice is set up before the import is started, and the import reads that
            ' file.
            Answer(ChooseFile(Name))
            Ui(Sub()
                   U.SpecialCombo.Text = F.Key
                   U.SpecialBut.PerformClick()
               End Sub)
            ' Every format must find one valid record and create one new part. The failure text
            ' names the format and the message.
            Assert.True(Seen.Last().Contains("1 valid records found.") AndAlso Seen.Last().Contains("1 new parts records created."), F.Key & ": " & Seen.Last())
            IO.File.Delete(Name)
        Next
        ' A LEFT JOIN with IFNULL keeps a part without a category and gives an empty category name
        ' instead of losing the row.
        Dim Made = Function(PN As String) Scalar("SELECT CONCAT(Part, '|', PartType, '|', Cost, '|', Price1, '|', IFNULL(FullCategory, '')) FROM Parts LEFT JOIN Categories ON Parts.CategoryID = Categories.CategoryID WHERE PartNumber = @p0", PN)
        Assert.Equal("Bull Bar 25|Catalog|88.00|110.00|Bars 25", Made("ARB-J25"))
        ' The Suzuki amounts "00001995" and "00002990" are read as cents, so cost is 19.95 and
        ' price is 29.90.
        Assert.Equal("Oil Seal 25|Catalog|19.95|29.90|Suzuki parts", Made("SZ-J25"))
        Assert.Equal("Snorkel 25|Inventory|40.00|55.00|TJM Parts", Made("TJM-J25"))
        Assert.Equal("Shock 25|Inventory|110.00|70.00|Ironman", Made("IM-J25"))
        Assert.Equal("Tyre 25|Inventory|100.00|150.00|YOKOHAMA TYRES 25", Made("YK-J25"))
        ' The TJM import also gives its part the account shown as 'Parts - TJM Parts'.
        Assert.Equal("Parts - TJM Parts", Scalar("SELECT FullAccount FROM Accounts JOIN Parts ON Parts.AccountID = Accounts.AccountID WHERE PartNumber = 'TJM-J25'"))
        Ui(Sub() U.Close())
    End Sub

    <Fact>
    Public Sub TheSuzukiImportTakesTheGSTOutOfTheRetailPrice()
        Dim Name = IO.Path.Combine(IO.Path.GetTempPath(), "jobs25-suzuki-gst.csv")
        ' This file has cost "00002000" (20.00) and retail "00003300" (33.00) in the same
        ' fixed-width layout.
        IO.File.WriteAllText(Name, "SZ-GST25".PadRight(15) & "Gasket 25".PadRight(36) & "".PadRight(10) & "00002000" & "00003300" & vbCrLf)
        Dim U = Utility()
        Answer(ChooseFile(Name))
        Ui(Sub()
               U.SpecialCombo.Text = "Suzuki parts import"
               U.SpecialBut.PerformClick()
           End Sub)
        ' Price1 keeps the retail price of 33.00 and Price3 gets 30.00, which is 33.00 divided by
        ' 1.1.
        Assert.Equal("33.00|30.00", Scalar("SELECT CONCAT(Price1, '|', Price3) FROM Parts WHERE PartNumber = 'SZ-GST25'"))
        Ui(Sub() U.Close())
        IO.File.Delete(Name)
    End Sub

    <Fact>
    Public Sub ThePricingUtilitySetsPricesFromCostInOneCategory()
        Execute("INSERT INTO Categories (Category, FullCategory, AppliesTo) VALUES ('Priced 25', 'Priced 25', 'Parts')")
        Dim Cat = CInt(Scalar("SELECT MAX(CategoryID) FROM Categories"))
        ' Both parts cost 10; only Inside is moved into the category on the next line.
        Dim Inside = NewPart("PRC1-J25", "Inventory", 0, 10D)
        Dim Outside = NewPart("PRC2-J25", "Inventory", 0, 10D)
        Execute("UPDATE Parts SET CategoryID = @p0 WHERE PartID = @p1", Cat, Inside)
        Ui(Sub() MainOption("Pricing utility"))
        Dim P = Opened(Of PricingForm)()
        PickIn(P.ChangeCatBut, Cat)
        ' With "more than" and an amount of 50 measured against cost price, prices are set to cost
        ' plus 50%, but only for parts in the chosen category.
        Ui(Sub()
               P.ApplyParts.Checked = True
               P.ApplyCat.Checked = True
               P.AdjustCheck0.Checked = True
               P.ThanWhat0.Text = "Cost price"
               P.LessMore0.Text = "more than"
               P.AmountBox0.Text = "50"
               P.AdjustBut.PerformClick()
           End Sub)
        Assert.Contains("1 price fields updated.", Seen.Last())
        ' Inside's cost 10 plus 50% gives 15. Outside is not in the category, so its Price1 stays
        ' at 20.
        Assert.Equal(15D, CDec(Scalar("SELECT Price1 FROM Parts WHERE PartID = @p0", Inside)))
        Assert.Equal(20D, CDec(Scalar("SELECT Price1 FROM Parts WHERE PartID = @p0", Outside)))
        Ui(Sub() P.Close())
    End Sub

    <Fact>
    Public Sub AStockTakeIsCountedPrintedAndUpdatesTheInventory()
        Execute("INSERT INTO Locations (Location) VALUES ('Counted shelf 25')")
        Dim Loc = CInt(Scalar("SELECT MAX(LocationID) FROM Locations"))
        ' The part has 5 on hand at a cost of 2 and is put in the new location, so a stock take
        ' limited to that location lists only it.
        Dim PID = NewPart("ST-J25", "Inventory", 5, 2D)
        Execute("UPDATE Parts SET LocationID = @p0 WHERE PartID = @p1", Loc, PID)
        Ui(Sub() MainOption("Stock take"))
        Dim L = Opened(Of StockTakeForm)()
        Ui(Sub() L.NewBut.PerformClick())
        Dim N = Opened(Of NewStockTakeForm)()
        Ui(Sub()
               N.InventoryCheck.Checked = True
               N.NoCatCheck.Checked = False
               ' Inventory parts are included, and LocCatOpt2 limits the stock take to a location;
               ' the picker behind OK then takes Loc.
               N.LocCatOpt2.Checked = True
           End Sub)
        PickIn(N.OKBut, Loc)
        Dim F = Opened(Of StockTakeDetailsForm)()
        Assert.NotNull(F)
        ' Field 3 of the grid row is the part number and field 6 is the quantity on hand, so the
        ' single row shows ST-J25 with 5.
        Assert.Equal({"ST-J25|5"}, GridTexts(F.STGrid).Select(Function(t) String.Join("|", t.Split("|"c)(3), t.Split("|"c)(6))))

        ' Yes is set up before the worksheet is asked for; the worksheet appears in the viewer and
        ' in the PDF, and its staged table holds 5 on hand for the part.
        Answer(Click("Yes"))
        Ui(Sub() F.WorksheetBut.PerformClick())
        Assert.Contains("ST-J25", ViewerText())
        Assert.Contains("ST-J25", ReportPdf())
        Assert.Equal("5", Staged("53_Worksheet").Rows.Cast(Of DataRow).First(Function(r) CStr(r("Item")) = "ST-J25")("OnHand").ToString())

        ' Column 7 holds the count. Counting 7 against 5 on hand makes a gain of 2.
        Ui(Sub() F.STGrid.Cells(0, 7).Value = 7)
        Answer(Click("Yes"))
        Ui(Sub() F.UpdateBut.PerformClick())
        Assert.Contains("Your Inventory has been updated successfully.", Seen.Last())
        ' The new quantity is 7 and its value is 7 × 2 = 14.00.
        Assert.Equal("7|14.00", Scalar("SELECT CONCAT(Quantity, '|', TotalValue) FROM Parts WHERE PartID = @p0", PID))
        ' The stock take records the difference: 2 units and 2 × 2 = 4.00 in value.
        Assert.Equal("2|4.00", Scalar("SELECT CONCAT(QDiff, '|', VDiff) FROM STInventory WHERE PartID = @p0", PID))
        ' The finished stock take (EndDate not 0) carries a variation of 4, the same as the value
        ' difference.
        Assert.Equal(4D, CDec(Scalar("SELECT Variation FROM StockTakes JOIN STInventory ON StockTakes.StockTakeID = STInventory.StockTakeID WHERE PartID = @p0 AND EndDate <> 0", PID)))
        Ui(Sub()
               F.Close()
               L.Close()
           End Sub)
    End Sub

    <Fact>
    Public Sub AStockTakeCountTypedInWordsIsNotTaken()
        Execute("INSERT INTO Locations (Location) VALUES ('Typed shelf 25')")
        Dim Loc = CInt(Scalar("SELECT MAX(LocationID) FROM Locations"))
        Dim PID = NewPart("ST-T25", "Inventory", 5, 2D)
        Execute("UPDATE Parts SET LocationID = @p0 WHERE PartID = @p1", Loc, PID)
        Ui(Sub() MainOption("Stock take"))
        Dim L = Opened(Of StockTakeForm)()
        Ui(Sub() L.NewBut.PerformClick())
        Dim N = Opened(Of NewStockTakeForm)()
        Ui(Sub()
               N.InventoryCheck.Checked = True
               N.NoCatCheck.Checked = False
               N.LocCatOpt2.Checked = True
           End Sub)
        PickIn(N.OKBut, Loc)
        Dim F = Opened(Of StockTakeDetailsForm)()
        ' A valid count of 5 is typed first, then "five". Because the words are not taken, the
        ' count stays 5.
        TypeInCell(F.STGrid, 0, 7, "5")
        TypeInCell(F.STGrid, 0, 7, "five")
        Answer(Click("Yes"))
        Ui(Sub() F.UpdateBut.PerformClick())
        Assert.Contains("Your Inventory has been updated successfully.", Seen.Last())
        ' The update still succeeds, and the quantity stays 5 rather than being set from the text.
        Assert.Equal(5.0, CDbl(Scalar("SELECT Quantity FROM Parts WHERE PartID = @p0", PID)))
        Ui(Sub()
               F.Close()
               L.Close()
           End Sub)
    End Sub

    <Fact>
    Public Sub ANewSubCategoryWithAMarkupPricesItsParts()
        Execute("INSERT INTO Categories (Category, FullCategory, AppliesTo) VALUES ('Engine 25', 'Engine 25', 'Parts')")
        Dim Parent = CInt(Scalar("SELECT MAX(CategoryID) FROM Categories"))
        ' NewFromList opens a list and its New window, and returns both as List and Details.
        Dim W = NewFromList(Of CategoryDetailsForm)("Categories")
        Dim F = W.Details
        Ui(Sub()
               F.Category.Text = "Gaskets 25"
               ' The parent is chosen by its ID so that the new category becomes a subcategory of
               ' 'Engine 25'.
               FindComboNumberValue(F.SubCombo, Parent)
               F.MarkupCheck.Checked = True
               ' Each markup combo is set by its number value 1, and a markup amount of 20 is
               ' given.
               FindComboNumberValue(F.MarkupDPCombo, 1)
               FindComboNumberValue(F.MarkupLMCombo, 1)
               FindComboNumberValue(F.MarkupTWCombo, 1)
               F.MarkupAmt.Text = "20"
               F.OKBut.PerformClick()
           End Sub)
        Dim Cat = CInt(Scalar("SELECT CategoryID FROM Categories WHERE Category = 'Gaskets 25' AND SubOfID = @p0 AND AppliesTo = 'Parts'", Parent))
        ' The full name of a subcategory contains both its own name and its parent's name.
        Assert.Contains("Gaskets 25", CStr(Scalar("SELECT FullCategory FROM Categories WHERE CategoryID = @p0", Cat)))
        Assert.Contains("Engine 25", CStr(Scalar("SELECT FullCategory FROM Categories WHERE CategoryID = @p0", Cat)))
        Assert.Contains(Cat, ShownIDs(W.List))
        Ui(Sub() W.List.Close())

        Dim PID = NewPart("GSK-J25", "Inventory", 0, 50D)
        Dim P = OpenPart(PID)
        PickIn(P.ChangeCatBut, Cat)
        ' After the part is moved into the new category, Calc Markup applies that category's 20%
        ' to the cost of 50, giving 60.
        Ui(Sub() P.CalcMarkupBut.PerformClick())
        Assert.Equal(60D, GetCurrency(Ui(Function() P.Price1.Text)))
        Ui(Sub() P.OKBut.PerformClick())
        ' Both the category and the calculated price are saved with the part.
        Assert.Equal($"{Cat}|60.00", Scalar("SELECT CONCAT(CategoryID, '|', Price1) FROM Parts WHERE PartID = @p0", PID))
    End Sub

    <Fact>
    Public Sub ANewStockLocationIsGivenToAPart()
        Dim W = NewFromList(Of LocationDetailsForm)("Stock locations")
        Ui(Sub()
               ' OK with an empty location name must be refused with a message.
               W.Details.OKBut.PerformClick()
           End Sub)
        Assert.Contains("You must enter a value.", Seen.Last())
        Ui(Sub()
               W.Details.TheLocation.Text = "Mezzanine 25"
               W.Details.OKBut.PerformClick()
           End Sub)
        Dim Loc = CInt(Scalar("SELECT LocationID FROM Locations WHERE Location = 'Mezzanine 25'"))
        Assert.Contains(Loc, ShownIDs(W.List))
        Ui(Sub() W.List.Close())
        ' This part is made with only a part number.
        Dim PID = NewPart("LOC-J25")
        Dim P = OpenPart(PID)
        ' Choosing the location in the picker shows its name on the part window before anything is
        ' saved.
        PickIn(P.SelectLocationBut, Loc)
        Assert.Equal("Mezzanine 25", Ui(Function() P.TheLocation.Text))
        Ui(Sub() P.OKBut.PerformClick())
        Assert.Equal(Loc, CInt(Scalar("SELECT LocationID FROM Parts WHERE PartID = @p0", PID)))
    End Sub

    <Fact>
    Public Sub ANonChargeableItemIsSavedFromItsListAndReadBack()
        Dim W = NewFromList(Of NCDetailsForm)("Non-chargeable items")
        Ui(Sub()
               W.Details.NC.Text = "Workshop cleaning 25"
               W.Details.OKBut.PerformClick()
           End Sub)
        ' The item must be saved as not hidden, so that it is found again by its name and Hidden =
        ' 0.
        Dim ID = CInt(Scalar("SELECT NCID FROM NCs WHERE NC = 'Workshop cleaning 25' AND Hidden = 0"))
        Assert.False(Ui(Function() W.Details.Visible))
        ' EditRecord reopens the saved item from the list, which opens a fresh NCDetailsForm that
        ' must read back the name.
        EditRecord(W.List, ID)
        Dim F = Opened(Of NCDetailsForm)()
        Assert.Equal("Workshop cleaning 25", Ui(Function() F.NC.Text))
        Ui(Sub()
               F.Close()
               W.List.Close()
           End Sub)
    End Sub

    <Fact>
    Public Sub FaultAndWorkDoneTextItemsAreSavedFromTheirLists()
        ' The same form saves both kinds of text item. The list name decides the class, F for
        ' Faults and W for Work done, as the query below expects.
        For Each Item In {"Faults", "Work done"}
            Dim W = NewFromList(Of TextItemForm)(Item)
            Ui(Sub()
                   W.Details.Title.Text = Item & " title 25"
                   W.Details.Description.Text = Item & " described 25"
                   W.Details.OKBut.PerformClick()
               End Sub)
            Dim ID = CInt(Scalar("SELECT TextItemID FROM TextItems WHERE Title = @p0 AND Class = @p1", Item & " title 25", If(Item = "Faults", "F", "W")))
            Assert.Contains(Item & " described 25", CStr(Scalar("SELECT Description FROM TextItems WHERE TextItemID = @p0", ID)))
            Assert.Contains(ID, ShownIDs(W.List))
            Ui(Sub() W.List.Close())
        Next
    End Sub

    <Fact>
    Public Sub ANewServiceKeepsItsPartsAndWorkDoneItems()
        Dim PID = NewPart("SRV-J25", "Inventory")
        ' A work-done text item (class W) is made directly so that it can be added to the service.
        Execute("INSERT INTO TextItems (Class, Title, Description) VALUES ('W', 'Checked oil 25', 'Checked the oil')")
        Dim WD = CInt(Scalar("SELECT MAX(TextItemID) FROM TextItems"))
        Dim W = NewFromList(Of ServiceDetailsForm)("Services")
        Dim F = W.Details
        Ui(Sub()
               F.Service.Text = "Oil change 25"
               F.Code.Text = "OIL25"
               F.Price1.Text = "99.00"
           End Sub)
        PickIn(F.ChangeAccountBut, 9)
        ' The reply "2" is set up before the part is added, so the quantity prompt gets 2.
        Answer(AnswerInput("2"))
        ' The parts and work-done buttons are on this tab, so it is selected before they are used.
        Ui(Sub() F.ServiceTab.SelectedTab = F.PartsServiceTextTab)
        PickIn(F.AddPartsBut, PID)
        ' Fields 1 and 2 of the row are the quantity and the part number.
        Assert.Equal({"2|SRV-J25"}, GridTexts(F.PartsGrid).Select(Function(t) String.Join("|", t.Split("|"c).Skip(1).Take(2))))
        PickIn(F.AddWDBut, WD)
        Ui(Sub() F.OKBut.PerformClick())
        ' The query also checks the account picked earlier (9), so a service saved with the wrong
        ' account is not found.
        Dim SID = CInt(Scalar("SELECT ServiceID FROM Services WHERE Code = 'OIL25' AND Service = 'Oil change 25' AND AccountID = 9"))
        Assert.Equal(2.0, CDbl(Scalar("SELECT Quantity FROM ServiceParts WHERE ServiceID = @p0 AND PartID = @p1", SID, PID)))
        Assert.Equal(1L, CLng(Scalar("SELECT COUNT(*) FROM ServiceItems WHERE ServiceID = @p0 AND ItemType = 'W' AND ItemID = @p1", SID, WD)))
        Assert.Contains(SID, ShownIDs(W.List))
        Ui(Sub() W.List.Close())
    End Sub

    <Fact>
    Public Sub BarcodeScanningStaysLockedAndItsScanFindsThePartInTheList()
        Dim PID = NewPart("SCAN-J25")
        Execute("UPDATE Parts SET Barcode = 'BC-J25' WHERE PartID = @p0", PID)
        ' HaveModule1 is expected to be off, which is what keeps scanning locked in the checks
        ' that follow.
        Assert.False(Ui(Function() HaveModule1))
        ' A client and an open invoice job are made so that a job card with a Scan button can be
        ' opened.
        Execute("INSERT INTO Jobs (ClientID, JobType, OpenedDate) VALUES (@p0, 'Invoice', @p1)", NewClient("Scanner 25"), GetMyDateFromDate(Date.Today))
        Ui(Sub() DoJobCard(CInt(Scalar("SELECT MAX(JobID) FROM Jobs"))))
        Dim J = Opened(Of JobCardForm)()
        Ui(Sub() J.ScanBut.PerformClick())
        Assert.Contains("This feature has not been unlocked.", Seen.Last())
        ' The refused scan must not open a scan window.
        Assert.Null(Opened(Of ScanForm)())
        Ui(Sub() J.Close())

        Ui(Sub() MainOption("Parts"))
        Dim PL = Opened(Of PicklistForm)()
        ' The parts list hides its Scan button while scanning is locked.
        Assert.False(Ui(Function() PL.ScanBut.Visible))
        ' The path the hidden Scan button guards: the scan window for this list.
        Ui(Sub() GoToUniqueForm(GetType(ScanForm), False, PL.FormID))
        ' The scan window is tied to the parts list through its FormID, so a found code moves that
        ' list.
        Dim S = Opened(Of ScanForm)()
        Ui(Sub()
               S.ScanCode.Text = "BC-J25"
               S.OKBut.PerformClick()
           End Sub)
        Assert.Equal("BC-J25: SCAN-J25 Part SCAN-J25", Ui(Function() S.ResultLabel.Text))
        ' A found barcode moves the parts list's current row to the scanned part.
        Assert.Equal(PID, Ui(Function() CInt(PL.TheGrid.CellValues(PL.TheGrid.CurRow.Index, 0))))
        Ui(Sub()
               S.ScanCode.Text = "NOPE-J25"
               S.OKBut.PerformClick()
           End Sub)
        Assert.Equal("NOPE-J25: not found", Ui(Function() S.ResultLabel.Text))
        Ui(Sub()
               S.Close()
               PL.Close()
           End Sub)
    End Sub

    <Fact>
    Public Sub ARemoteStockEnquiryIsAnsweredWithTheQuantityOnHand()
        NewPart("ENQ-J25", "Inventory", 6, 1D)
        Const Here = "250251", There = "250252"
        ' The site ID, remote group and listen setting are saved here and put back in the Finally
        ' block, so later tests see the settings they started with.
        Dim Was = {Scalar("SELECT SiteID FROM Control"), Scalar("SELECT RemoteGroup FROM Control"), Ui(Function() GetIniVal("Remote", "Listen"))}
        ' This site becomes Here in the group There, and the enquiry below is sent from There to
        ' Here.
        Execute("UPDATE Control SET SiteID = @p0, RemoteGroup = @p1", Here, There)
        SetIniSettings("Remote", "Listen", "1")
        Try
            Dim Org = Ui(Function() GetOrgID())
            ' The enquiry asks about ENQ-J25 by part number. A reply starting with "Ok" means the
            ' message was accepted, and the rest of the reply is used below to match the answer.
            Dim Sent = Ui(Function() MyGetURL($"https://www.vendor.example/client/msg_send.asp?OrgID={Org}&FromSiteID={There}&ToSiteID={Here}&Subject=Parts%20Inquiry&Body=ENQ-J25"))
            Assert.StartsWith("Ok", Sent)
            ' Listening is switched on above, so checking remote enquiries is expected to answer
            ' the waiting one.
            Ui(Sub() CheckRemoteEnquiries())
            Dim Replies = Ui(Function() MyGetURL($"https://www.vendor.example/client/msg_check.asp?OrgID={Org}&SiteID={There}"))
            ' The reply is addressed back to There and must name the original message, come from
            ' Here, have the subject 'Parts Inquiry Reply', and give 6, the quantity NewPart gave
            ' the part.
            Assert.Contains($";{Sent.Substring(2)};{Here};Parts Inquiry Reply;6", Replies)
        Finally
            Execute("UPDATE Control SET SiteID = @p0, RemoteGroup = @p1", Was(0), Was(1))
            SetIniSettings("Remote", "Listen", CStr(Was(2)))
        End Try
    End Sub

    ''' <summary>Opens the part from the parts list as its user does: search, choose, Edit.</summary>
    Friend Shared Function OpenPart(ID As Integer, Optional Mode As String = "Parts") As PartDetailsForm
        Dim F = OpenFromList(Of PartDetailsForm)(Mode, ID)
        ' This makes sure the window shows the requested part, so callers can rely on it without
        ' checking again.
        Assert.Equal(ID.ToString, Ui(Function() F.PartID.Text))
        Return F
    End Function

    <Fact>
    Public Sub APartShowsItsPurchaseOrderSalesAndAllocationHistory()
        Dim PID = NewPart("HIST-J25")
        Execute("INSERT INTO Suppliers (Supplier) VALUES ('Histo Supplies 25')")
        Dim SID = CInt(Scalar("SELECT MAX(SupplierID) FROM Suppliers"))
        Dim Today = GetMyDateFromDate(Date.Today)
        ' POType B goes to the part's purchases and P goes to its orders, with quantities 5 and 3
        ' so each grid row can be told apart.
        For Each T In {"B", "P"}
            Execute("INSERT INTO POs (SupplierID, PODate, PORef, POType) VALUES (@p0, @p1, @p2, @p3)", SID, Today, "REF-" & T & "25", T)
            Execute("INSERT INTO POItems (POID, PartID, Qty) VALUES (@p0, @p1, @p2)", CInt(Scalar("SELECT MAX(POID) FROM POs")), PID, If(T = "B", 5, 3))
        Next
        ' The closed invoice (ClosedDate equal to OpenedDate) is a sale, and the open one
        ' (ClosedDate 0) below is an allocation.
        Execute("INSERT INTO Jobs (JobType, OpenedDate, ClosedDate) VALUES ('Invoice', @p0, @p0)", Today)
        Dim Sold = CInt(Scalar("SELECT MAX(JobID) FROM Jobs"))
        Execute("INSERT INTO JobItems (JobID, PartID, Qty, TotalInc) VALUES (@p0, @p1, 2, 44)", Sold, PID)
        Execute("INSERT INTO Jobs (JobType, OpenedDate, ClosedDate) VALUES ('Invoice', @p0, 0)", Today)
        Dim Open = CInt(Scalar("SELECT MAX(JobID) FROM Jobs"))
        Execute("INSERT INTO JobItems (JobID, PartID, Qty) VALUES (@p0, @p1, 1)", Open, PID)

        Dim F = OpenPart(PID)
        Ui(Sub() F.PartTab.SelectedTab = F.PurchasingTab)
        ' Fields 2 to 4 of a purchase row are the reference, the supplier and the quantity.
        Assert.Equal({"REF-B25|Histo Supplies 25|5"}, GridTexts(F.PurchaseGrid).Select(Function(t) String.Join("|", t.Split("|"c).Skip(2).Take(3))))
        Ui(Sub() F.PartTab.SelectedTab = F.OrdersTab)
        Assert.Equal({"REF-P25|Histo Supplies 25|3"}, GridTexts(F.OrderGrid).Select(Function(t) String.Join("|", t.Split("|"c).Skip(2).Take(3))))
        Ui(Sub() F.PartTab.SelectedTab = F.SalesTab)
        ' Only the closed job is listed as a sale, and only the open job as an allocation.
        Assert.Equal({Sold.ToString}, GridTexts(F.LastSalesGrid).Select(Function(t) t.Split("|"c)(0)))
        Ui(Sub() F.PartTab.SelectedTab = F.AllocationsTab)
        Assert.Equal({Open.ToString}, GridTexts(F.AllocGrid).Select(Function(t) t.Split("|"c)(0)))
        Ui(Sub() F.Close())
    End Sub

    <Fact>
    Public Sub APartUsedInAClosedRebuildShowsThatUseAmongItsSales()
        Dim PID = NewPart("RBUSE-J56")
        Dim Today = GetMyDateFromDate(Date.Today)
        ' A closed job of type Rebuild, not Invoice, uses the part.
        Execute("INSERT INTO Jobs (JobType, OpenedDate, ClosedDate) VALUES ('Rebuild', @p0, @p0)", Today)
        Dim Job = CInt(Scalar("SELECT MAX(JobID) FROM Jobs"))
        Execute("INSERT INTO JobItems (JobID, PartID, Qty) VALUES (@p0, @p1, 1)", Job, PID)
        Dim F = OpenPart(PID)
        Ui(Sub() F.PartTab.SelectedTab = F.SalesTab)
        ' Field 3 of a sales row shows the job type, so the rebuild appears among the sales marked
        ' as Rebuild.
        Assert.Equal({Job & "|Rebuild"}, GridTexts(F.LastSalesGrid).Select(Function(t) t.Split("|"c)(0) & "|" & t.Split("|"c)(3)))
        Ui(Sub() F.Close())
    End Sub

    <Fact>
    Public Sub AnAdjustmentFromThePartWindowChangesTheStockAndItsDeleteUndoesIt()
        ' Five on hand at cost 4 gives a starting value of 20.00.
        Dim PID = NewPart("ADJ-J25", "Inventory", 5, 4D)
        Dim F = OpenPart(PID)
        Ui(Sub() F.AdjustBut.PerformClick())
        Dim A = Opened(Of InvAdjustForm)()
        Ui(Sub()
               A.NewQuantity.Text = "8"
               ' DoInvCalc(1) is called after the new quantity is set, before OK.
               A.DoInvCalc(1)
               A.Who.Text = "Tester"
               A.Why.Text = "Found three"
               A.OKBut.PerformClick()
           End Sub)
        ' The new quantity 8 at cost 4 gives 32.00, and the adjustment records the change: 8 − 5 =
        ' 3 units worth 12.00.
        Assert.Equal("8|32.00", Scalar("SELECT CONCAT(Quantity, '|', TotalValue) FROM Parts WHERE PartID = @p0", PID))
        Assert.Equal("3|12.00", Scalar("SELECT CONCAT(Qty, '|', Value) FROM Adjustments WHERE PartID = @p0 AND Why = 'Found three'", PID))
        ' The part window shows the new quantity without being reopened.
        Assert.Equal("8", Ui(Function() F.ShowQuantity.Text))

        Ui(Sub() F.PartTab.SelectedTab = F.AdjustmentsTab)
        Assert.Single(GridTexts(F.AdjGrid), Function(t) t.Contains("Tester - Found three"))
        ' Yes is set up before the adjustment row is double-clicked. Deleting the adjustment puts
        ' back 5 and 20.00 and removes the record.
        Answer(Click("Yes"))
        DoubleClickCell(F.AdjGrid, 0, 2)
        Assert.Equal("5|20.00", Scalar("SELECT CONCAT(Quantity, '|', TotalValue) FROM Parts WHERE PartID = @p0", PID))
        Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM Adjustments WHERE PartID = @p0", PID)))
        Ui(Sub() F.Close())
    End Sub

    <Fact>
    Public Sub AnAdjustmentWithNoQuantityIsRefused()
        Dim PID = NewPart("NOQ-J25", "Inventory", 2, 3D)
        Dim F = OpenPart(PID)
        Ui(Sub() F.AdjustBut.PerformClick())
        Dim A = Opened(Of InvAdjustForm)()
        Ui(Sub()
               ' An empty new quantity is refused with a message. The form stays open and no
               ' adjustment is recorded.
               A.NewQuantity.Text = ""
               A.Who.Text = "Tester"
               A.Why.Text = "Lost count"
               A.OKBut.PerformClick()
           End Sub)
        Assert.Contains("Invalid new quantity on hand.", Seen.Last())
        Assert.True(Ui(Function() A.Visible))
        Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM Adjustments WHERE PartID = @p0", PID)))
        Ui(Sub()
               A.Close()
               F.Close()
           End Sub)
    End Sub

    <Fact>
    Public Sub ARebuildTakesItsPartsFromStockWhenClosed()
        ' The component has 4 on hand, and closing the rebuild should use one of them.
        Dim Comp = NewPart("COMP-J25", "Inventory", 4, 10D)
        Ui(Sub() MainOption("Parts"))
        Dim PL = Opened(Of PicklistForm)()
        Ui(Sub() PL.NewBut.PerformClick())
        Dim F = Opened(Of PartDetailsForm)()
        Ui(Sub()
               F.PartType.Text = "Rebuild"
               F.Part.Text = "Rebuilt pump 25"
               F.PartNumber.Text = "RB-J25"
               ' The parts list is closed while the new part window stays open, and that window is
               ' used for the rest of the test.
               PL.Close()
           End Sub)
        PickIn(F.SelectAccountBut, 9)
        PickIn(F.AddPartBut, Comp)
        Assert.Contains(GridTexts(F.RebuildGrid), Function(t) t.Contains("COMP-J25"))
        ' Yes is set up before Close is clicked, and closing completes the rebuild.
        Answer(Click("Yes"))
        Ui(Sub() F.CloseBut.PerformClick())
        Dim RB = CInt(Scalar("SELECT PartID FROM Parts WHERE PartNumber = 'RB-J25' AND PartType = 'Rebuild'"))
        ' The component drops from 4 to 3 and the rebuilt part gains 1.
        Assert.Equal(3.0, CDbl(Scalar("SELECT Quantity FROM Parts WHERE PartID = @p0", Comp)))
        Assert.Equal(1.0, CDbl(Scalar("SELECT Quantity FROM Parts WHERE PartID = @p0", RB)))
        ' The rebuild part records its job, which must now be a closed Rebuild job.
        Dim Job = CInt(Scalar("SELECT RebuildJobID FROM Parts WHERE PartID = @p0", RB))
        Assert.NotEqual(0L, CLng(Scalar("SELECT ClosedDate FROM Jobs WHERE JobID = @p0 AND JobType = 'Rebuild'", Job)))
        Ui(Sub() F.Close())
    End Sub

    <Fact>
    Public Sub ThePriceCalculatorSetsAPriceFromItsMargin()
        Dim PID = NewPart("CALC-J25", "Inventory", 0, 60D)
        Dim F = OpenPart(PID)
        Ui(Sub() F.CalcPricesBut.PerformClick())
        Dim C = Opened(Of PriceCalcForm)()
        Ui(Sub()
               ' A 40% gross margin on a cost of 60 gives 60 / (1 − 0.40) = 100. DoCalc is called
               ' for the changed field before OK.
               C.GPPer1.Text = "40"
               C.DoCalc(C.GPPer1)
               C.OKBut.PerformClick()
           End Sub)
        Assert.Equal(100D, GetCurrency(Ui(Function() F.Price1.Text)))
        Ui(Sub() F.OKBut.PerformClick())
        ' The price from the calculator is saved with the part.
        Assert.Equal(100D, CDec(Scalar("SELECT Price1 FROM Parts WHERE PartID = @p0", PID)))
    End Sub
End Class
