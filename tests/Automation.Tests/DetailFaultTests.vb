''' <summary>The employee window's fund Remove and date buttons, the part window's "Tax included", the vehicle window's 12-month option.</summary>
<Collection("Program")>
Public Class DetailFaultTests

    ''' <summary>Opens the employee from the employees list as its user does: choose, Edit.</summary>
    Private Function OpenEmployee(EID As Integer) As EmployeeDetailsForm
        ' OpenFromList goes through the Employees list and its Edit button, so the form is reached
        ' the way a user reaches it.
        Dim E = OpenFromList(Of EmployeeDetailsForm)("Employees", EID)
        ' The EmployeeID box must show the requested ID, so a wrong record fails here rather than
        ' in the later asserts.
        Assert.Equal(EID.ToString, Ui(Function() E.EmployeeID.Text))
        Return E
    End Function

    <Fact>
    Public Sub AnUnusedFundIsRemovedWithRemove()
        Dim EID = PayrollTests.NewEmployee("Fundless53", 1, 1D)
        Dim FID = Add("Funds", "EmployeeID", EID, "Fund", "Leaving Super 53", "MemberNo", "LS53")
        Dim E = OpenEmployee(EID)
        Ui(Sub() E.EmployeeTab.SelectedTab = E.BankingTab)
        ' Each grid row is split on '|' and only its first two parts are compared, the FundID and
        ' the fund name, so the other columns may hold anything.
        Assert.Equal({FID & "|Leaving Super 53"}, GridTexts(E.FundGrid).Select(Function(t) String.Join("|", t.Split("|"c).Take(2))))
        ClickCell(E.FundGrid, 0, 1)
        ' Only messages added to Seen after this count are searched below, so prompts from earlier
        ' steps cannot satisfy the check.
        Dim N = Seen.Count
        ' Queued before Remove is pressed; the asserts that follow expect the delete question to
        ' have been shown and the fund row to be gone.
        Answer(Click("Yes"))
        Press(E.RemoveFundBut)
        Assert.Contains(Seen.Skip(N), Function(m) m.Contains("Are you sure you want to delete this fund?"))
        Assert.Null(Scalar("SELECT FundID FROM Funds WHERE FundID = @p0", FID))
        Assert.Empty(GridTexts(E.FundGrid))
        ' The fund must also drop out of the employer fund combo, not only out of the grid and the
        ' Funds table.
        Assert.False(Ui(Function() Enumerable.Range(0, E.EmployerFundCombo.Items.Count).Any(Function(i) E.EmployerFundCombo.Items(i).ToString = "Leaving Super 53")))
        Ui(Sub() E.Close())
    End Sub

    <Fact>
    Public Sub TheJoinedDateButtonOpensTheCalendarAndSetsTheDate()
        Dim EID = PayrollTests.NewEmployee("Joiner53", 1, 1D)
        Dim E = OpenEmployee(EID)
        Press(E.JoinedDateBut)
        ' The calendar is the first visible MonthCalendar anywhere in the form's control tree;
        ' Nothing means none was shown.
        Dim Cal = Ui(Function() AllControls(E).OfType(Of MonthCalendar).FirstOrDefault(Function(c) c.Visible))
        Assert.True(Cal IsNot Nothing, "No calendar opened: " & Why())
        ' The user clicks 5 March 2025 in it.
        Dim Day As New Date(2025, 3, 5)
        Ui(Sub()
               Cal.SetDate(Day)
               ' OnDateSelected is protected, so it is called through reflection to raise the
               ' event that a user's click on a day raises.
               GetType(MonthCalendar).GetMethod("OnDateSelected", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Cal, {New DateRangeEventArgs(Day, Day)})
           End Sub)
        ' The date is shown as dd/MM/yy, so 5 March 2025 reads 05/03/25, and the calendar must
        ' have closed.
        Assert.Equal("05/03/25", Ui(Function() E.JoinedDate.Text))
        Assert.False(Ui(Function() Cal.Visible))
        Ui(Sub() E.OKBut.PerformClick())
        ' The date is stored as a yyyyMMdd integer, so 5 March 2025 becomes 20250305.
        Assert.Equal(20250305, CInt(Scalar("SELECT JoinedDate FROM Employees WHERE EmployeeID = @p0", EID)))
    End Sub

    <Fact>
    Public Sub TickingTaxIncludedAddsTheTax()
        Dim PID = NewPart("TAXINC53", Cost:=50D, Price:=100D)
        Dim F = PartsTests.OpenPart(PID)
        ' Before ticking, the labels say Ex. Tax and the price shows as currency, $100.00.
        Assert.Equal({"Price (Ex. Tax)", "Cost (Ex. Tax)", "$100.00"}, Ui(Function() {F.PriceFrame.Text, F.CostLabel.Text, F.Price1.Text}))
        Dim N = Seen.Count
        Answer(Click("Yes"))
        ' Setting Checked in code raises the same change handling as a click, which asks the
        ' question answered Yes above.
        Ui(Sub() F.TaxIncluded.Checked = True)
        Assert.Contains(Seen.Skip(N), Function(m) m.Contains("Add tax to values?"))
        ' Both values rise by a tenth: the price goes from 100 to 110 and the cost from 50 to 55,
        ' and both labels switch to Inc. Tax.
        Assert.Equal({"Price (Inc. Tax)", "Cost (Inc. Tax)", "$110.00", "$55.00"}, Ui(Function() {F.PriceFrame.Text, F.CostLabel.Text, F.Price1.Text, F.Cost.Text}))
        Ui(Sub() F.Close())
    End Sub

    <Fact>
    Public Sub AVehicleSavedWithTwelveMonthsReopensWithTwelveMonths()
        Dim VID = NewVehicle(NewClient("Owner of JOB53V"), "JOB53V", "Make", "Holden", "Model", "Astra")
        Dim F = OpenFromList(Of VehicleDetailsForm)("Vehicles", VID, "JOB53V")
        ' A new vehicle starts on the 6-month option.
        Assert.True(Ui(Function() F.DueOption6.Checked))
        Ui(Sub()
               F.VehicleTab.SelectedTab = F.ServicingTab
               F.DueOption12.PerformClick()
               F.OKBut.PerformClick()
           End Sub)
        ' The form must have closed after OK; if something kept it open, Why() supplies the
        ' failure text.
        Assert.False(Ui(Function() F.Visible), Why())
        Assert.Equal("12", Scalar("SELECT DueMonths FROM Vehicles WHERE VehicleID = @p0", VID))
        ' Reopened from the list, so the option is read back from the stored DueMonths value and
        ' not from the form already in memory.
        F = OpenFromList(Of VehicleDetailsForm)("Vehicles", VID, "JOB53V")
        Assert.True(Ui(Function() F.DueOption12.Checked AndAlso Not F.DueOption6.Checked))
        Ui(Sub() F.Close())
    End Sub
End Class
