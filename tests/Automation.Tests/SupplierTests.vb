''' <summary>
''' Drives the supplier screens on the program's UI thread as a user would, then checks the database
''' rows and windows that result. Each test opens a window through the main menu, a picklist or
''' DoSupplierDetails, finds it with Opened, fills its controls and clicks its buttons inside Ui
''' calls, then reads back through Scalar, GridTexts or the form's controls. Tests that do not test
''' adding create their supplier directly with NewSupplier and open it by ID. Modal messages are
''' answered by the program's timer and their texts are collected in Seen.
''' </summary>
<Collection("Program")>
Public Class SupplierTests

    <Fact>
    Public Sub SupplierIsAddedFromTheListAndOpensItsHistory()
        Ui(Sub() MainOption("Suppliers"))
        Dim PL = Opened(Of PicklistForm)()
        Assert.True(PL IsNot Nothing, Why())
        Ui(Sub() PL.NewBut.PerformClick())
        Dim F = Opened(Of SupplierDetailsForm)()
        Assert.True(F IsNot Nothing, Why())
        Ui(Sub()
               F.Supplier.Text = "Brakes26 Wholesale"
               F.Code.Text = "BRK26"
               F.Email.Text = "sales@brakes26.example"
               F.OKBut.PerformClick()
           End Sub)
        ' Finding the supplier by name proves OK saved it; the next assertion shows FullSupplier
        ' was filled with the same name, though only Supplier was typed.
        Dim ID = Scalar("SELECT SupplierID FROM Suppliers WHERE Supplier = 'Brakes26 Wholesale'")
        Assert.True(ID IsNot Nothing, Why())
        Assert.Equal("Brakes26 Wholesale", Scalar("SELECT FullSupplier FROM Suppliers WHERE SupplierID = @p0", ID))
        ' Lets the picklist refresh before its grid is read.
        Pump()
        Assert.Contains(GridTexts(PL.TheGrid), Function(t) t.Contains("Brakes26 Wholesale"))

        ' History: the purchasing list of this supplier's bills.
        EditRecord(PL, CInt(ID))
        ' Edit opens a new details window, so F is taken again as the last open one of its type.
        F = Opened(Of SupplierDetailsForm)()
        Ui(Sub() F.HistBut.PerformClick())
        Dim L = Opened(Of POListForm)()
        Assert.True(L IsNot Nothing, Why())
        ' History must open the purchasing list already restricted to this supplier, with its ID
        ' in the filter box.
        Assert.True(Ui(Function() L.TypeOption1.Checked AndAlso L.RestrictSupplier.Checked AndAlso L.SupplierID.Text = CStr(ID)))
        Ui(Sub()
               L.Close()
               F.Close()
               PL.Close()
           End Sub)
    End Sub

    <Fact>
    Public Sub SupplierWithoutACodeIsRefused()
        Ui(Sub() DoSupplierDetails(0))
        Dim F = Opened(Of SupplierDetailsForm)()
        ' Cleared so that the assertion below sees only the messages raised by this click.
        Seen.Clear()
        Ui(Sub()
               F.Supplier.Text = "Codeless26"
               F.OKBut.PerformClick()
           End Sub)
        Pump()
        ' A modal's entry in Seen is its visible label and text box texts joined by " | ", here
        ' the message and the window caption.
        Assert.Contains("You must enter a supplier code. | Automation", Seen)
        Assert.Null(Scalar("SELECT SupplierID FROM Suppliers WHERE Supplier = 'Codeless26'"))
        Ui(Sub() F.Close())
    End Sub

    <Fact>
    Public Sub TasksAndNotesOfASupplierShowInItsTasksTab()
        ' The extra arguments are column and value pairs, so this supplier has Code S26 and Terms
        ' "30 days".
        Dim ID = NewSupplier("Tasked26", "Code", "S26", "Terms", "30 days")
        Ui(Sub() DoSupplierDetails(ID))
        Dim F = Opened(Of SupplierDetailsForm)()
        Ui(Sub() F.TaskBut.PerformClick())
        Dim T = Opened(Of TaskForm)()
        Assert.True(T IsNot Nothing, Why())
        Ui(Sub()
               T.TaskTitle.Text = "Chase Tasked26 credit"
               T.DueTime.Text = "9:00 AM"
               T.OKBut.PerformClick()
           End Sub)
        Ui(Sub() F.NoteBut.PerformClick())
        Dim N = Opened(Of NoteForm)()
        Assert.True(N IsNot Nothing, Why())
        Ui(Sub()
               N.TaskTitle.Text = "Tasked26 rang back"
               N.OKBut.PerformClick()
           End Sub)
        Ui(Sub() F.SupplierTab.SelectedTab = F.TasksTab)
        Dim Items = GridTexts(F.TaskGrid)
        ' Each grid row is its cells joined by "|", so the title is matched at the end of the row
        ' text.
        Assert.True(Items.Any(Function(x) x.EndsWith("Chase Tasked26 credit")), Why())
        Assert.Contains(Items, Function(x) x.EndsWith("Tasked26 rang back"))
        Ui(Sub() F.Close())
    End Sub

    <Fact>
    Public Sub SetPhoneKeepsTheSuppliersNumbersInEMS()
        Dim ID = NewSupplier("Phoned26", "Code", "S26", "Terms", "30 days")
        Ui(Sub() DoSupplierDetails(ID))
        Dim F = Opened(Of SupplierDetailsForm)()
        Ui(Sub() F.SetPhoneBut.PerformClick())
        Dim E = Opened(Of EMSDetailsForm)()
        Assert.True(E IsNot Nothing, Why())
        Ui(Sub()
               E.EMValueBox1.Text = "02 9000 2626"
               E.EMValueBox2.Text = "0400 262 626"
               E.DefaultCheck1.Checked = True
               E.OKBut.PerformClick()
           End Sub)
        Assert.Equal("02 9000 2626", Ui(Function() F.Phone.Text))
        ' The second number is saved as EMNum 2 for this supplier (LinkType S), while the form's
        ' Phone shows the first, ticked as default.
        Assert.Equal("0400 262 626", Scalar("SELECT EMValue FROM EMS WHERE EMType = 'P' AND LinkType = 'S' AND LinkID = @p0 AND EMNum = 2", ID))
        Ui(Sub() F.Close())
    End Sub

    <Fact>
    Public Sub LookupPlacesTheAddressAndMapsHandsItToTheBrowser()
        Dim Line = "26 Jobstwentysix Rd, SIXVILLE VIC 3026"
        KnownAddress(Line)
        Dim ID = NewSupplier("Located26", "Code", "S26", "Terms", "30 days")
        Ui(Sub() DoSupplierDetails(ID))
        Dim F = Opened(Of SupplierDetailsForm)()
        Ui(Sub()
               F.Address.Text = "26 Jobstwentysix"
               F.LookupBut.PerformClick()
           End Sub)
        ' Single fails unless the lookup added exactly one list box to the form.
        Dim LB = Ui(Function() AllControls(F).OfType(Of ListBox).Single())
        Assert.Equal({Line}, Ui(Function() LB.Items.Cast(Of String).ToArray()))
        Ui(Sub() LB.SelectedIndex = 0)
        DoubleClick(LB)
        Assert.Equal({"26 Jobstwentysix Rd", "SIXVILLE", "VIC", "3026"}, Ui(Function() {F.Address.Text, F.Suburb.Text, F.State.Text, F.PostCode.Text}))

        ' No browser here: the launcher's failure is shown with the URL that the code handed to it.
        Dim Details As String = ""
        ' Returning False leaves the failure message to be closed by its accept button after its
        ' text has been read.
        Answer(Function(M)
                   Details = String.Join(vbLf, AllControls(M).OfType(Of TextBoxBase).Select(Function(t) t.Text))
                   Return False
               End Function)
        Ui(Sub() F.GoogleMapsBut.PerformClick())
        Pump()
        ' The address goes into the query with spaces as "+" and commas encoded as "%2c".
        Assert.Contains("https://www.google.com/maps/?q=26+Jobstwentysix+Rd%2cSIXVILLE%2cVIC%2c3026", Details)
        Ui(Sub() F.Close())
    End Sub
End Class
