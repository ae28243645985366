''' <summary>
''' These tests work the staff windows as a user would: adding and editing employees, clocking on
''' and off jobs, recording time on and off, the barcode report, tax number checks and address
''' lookup. After each action they check the rows written with Scalar and the messages collected in
''' Seen. Each test makes its own employee through PayrollTests.NewEmployee, and the clock tests
''' also make their own job through OpenJob, so rows from other tests in the "Program" collection,
''' which xUnit runs one at a time, don't get in the way. The tests close the windows they open, so
''' a later Opened call finds the window that test opened.
''' </summary>
<Collection("Program")>
Public Class StaffTests

    ''' <summary>
    ''' Gross pay is 38 hours at 30, which is 1140. Tax is compared with CalcPAYG's weekly result
    ''' rather than a fixed figure. Super at 11.5% of 1140 comes to 131.1.
    ''' </summary>
    <Fact>
    Public Sub EmployeeIsAddedWithStandardPayWorkedOutByTheTaxCalculator()
        Ui(Sub() MainOption("Employees"))
        Dim PL = Opened(Of PicklistForm)()
        Ui(Sub() PL.NewBut.PerformClick())
        Dim E = Opened(Of EmployeeDetailsForm)()
        Assert.True(E IsNot Nothing, SeenText())
        Ui(Sub()
               E.ELastName.Text = "Calculon"
               E.EFirstName.Text = "Chris"
           End Sub)
        Ui(Sub()
               E.EmployeeTab.SelectedTab = E.BankingTab
               E.SuperAccBut.PerformClick()
           End Sub)
        ' SuperAccBut opens an account picklist, which Pick answers with Acc_Wages.
        Pick(Ui(Function() Acc_Wages))
        Ui(Sub() E.EmployeeTab.SelectedTab = E.PayrollTab)
        ' Row 0 gets the pay type name, 38 in column 4 and 30 in column 5. Their product, 1140, is
        ' the gross that the tax and net are checked against.
        TypeInCell(E.PayGrid, 0, 1, "Ordinary hours")
        TypeInCell(E.PayGrid, 0, 4, "38")
        TypeInCell(E.PayGrid, 0, 5, "30")
        Ui(Sub() E.SuperPercent.Text = "11.5")
        Ui(Sub() E.CalcTaxBut.PerformClick())
        ' Net pay is gross less tax, so the net is checked as 1140 - Tax rather than a number
        ' written into the test.
        Dim Tax As Decimal = Ui(Function() CalcPAYG(1140D, "Weekly"))
        Assert.Equal(Tax, Ui(Function() GetCurrency(E.ETax.Text)))
        Assert.Equal(1140D - Tax, Ui(Function() GetCurrency(E.ENet.Text)))
        Ui(Sub() E.OKBut.PerformClick())
        Dim EID = CInt(Scalar("SELECT EmployeeID FROM Employees WHERE ELastName = @p0", "Calculon"))
        ' The employee's standard pay rows are stored under PaymentID = -EmployeeID. Summing the
        ' rows whose pay type is not a deduction gives back the gross of 1140.
        Assert.Equal(1140D, CDec(Scalar("SELECT SUM(Total) FROM PayrollItems INNER JOIN PayTypes ON PayrollItems.PayTypeID = PayTypes.PayTypeID WHERE PaymentID = @p0 AND Deduction = 0", -EID)))
        Assert.Equal(Tax, CDec(Scalar("SELECT Total FROM PayrollItems WHERE PaymentID = @p0 AND PayTypeID = @p1", -EID, Ui(Function() PR_Tax))))
        Assert.Equal(131.1D, CDec(Scalar("SELECT Total FROM PayrollItems WHERE PaymentID = @p0 AND PayTypeID = @p1", -EID, Ui(Function() PR_Super))))
        Ui(Sub() PL.Close())
    End Sub

    ''' <summary>An open job to clock on to.</summary>
    Private Shared Function OpenJob() As Integer
        ' ClosedDate 0 marks the job as open. The new job's ID is read back as the highest JobID.
        Execute("INSERT INTO Jobs (JobType, OpenedDate, ClosedDate) VALUES (@p0, @p1, 0)", "Job", GetMyDateFromDate(Date.Today))
        Return CInt(Scalar("SELECT MAX(JobID) FROM Jobs"))
    End Function

    ''' <summary>Clocks the technician on or off the job in the clock window, as a user picks the job and the technician.</summary>
    Private Shared Sub ClockOnOff(JID As Integer, EID As Integer)
        Ui(Sub() MainOption("Clock on/off"))
        Dim C = Opened(Of ClockForm)()
        Ui(Sub()
               ' No OK is pressed. Once both the job and the technician are chosen, the window
               ' clocks the technician and closes, as the assertions in the test below show.
               C.JobCombo.SelectedIndex = Enumerable.Range(0, C.JobCombo.Items.Count).First(Function(i) C.JobCombo.Items(i).IntValue = JID)
               C.TechCombo.SelectedIndex = Enumerable.Range(0, C.TechCombo.Items.Count).First(Function(i) C.TechCombo.Items(i).IntValue = EID)
           End Sub)
    End Sub

    <Fact>
    Public Sub TechnicianClocksOnAndOffAJob()
        Dim EID = PayrollTests.NewEmployee("Clocker", 1, 1D)
        Dim JID = OpenJob()
        ClockOnOff(JID, EID)
        Assert.EndsWith("Clocker, Pat clocked ON to Job " & JID & ". | Automation", Seen.LastOrDefault())
        ' An open clock record is one with ClockOff NULL. Exactly one exists for this employee and
        ' job after clocking on.
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM Clocks WHERE EmployeeID = @p0 AND JobID = @p1 AND ClockOff IS NULL", EID, JID)))
        Assert.Null(Opened(Of ClockForm)())
        ' The same job and technician picked again clock the technician off instead of on.
        ClockOnOff(JID, EID)
        Assert.EndsWith("Clocker, Pat clocked OFF from Job " & JID & ". | Automation", Seen.LastOrDefault())
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM Clocks WHERE EmployeeID = @p0 AND ClockOff IS NULL", EID)))
    End Sub

    <Fact>
    Public Sub ClockRecordIsEditedFromTheJobsClockList()
        Dim EID = PayrollTests.NewEmployee("Editclock", 1, 1D)
        Dim JID = OpenJob()
        ' The clock record is seeded directly from 8:00 to 9:00 with CalcTime set to 60 minutes.
        Execute("INSERT INTO Clocks (EmployeeID, JobID, ClockOn, ClockOff, CalcTime) VALUES (@p0, @p1, @p2, @p3, 60)", EID, JID, Date.Today.AddHours(8), Date.Today.AddHours(9))
        Dim CID = CInt(Scalar("SELECT MAX(ClockID) FROM Clocks WHERE EmployeeID = @p0", EID))
        ' The clock window's View lists the job's clock records.
        Ui(Sub() MainOption("Clock on/off"))
        Dim C = Opened(Of ClockForm)()
        Ui(Sub()
               C.JobCombo.SelectedIndex = Enumerable.Range(0, C.JobCombo.Items.Count).First(Function(i) C.JobCombo.Items(i).IntValue = JID)
               C.ViewBut.PerformClick()
           End Sub)
        Dim PL = Opened(Of PicklistForm)()
        EditRecord(PL, CID)
        Dim D = Opened(Of ClockDetailsForm)()
        Assert.True(D IsNot Nothing, SeenText())
        Assert.Equal("8:00AM", Ui(Function() D.ClockOnTime.Text))
        Assert.Equal("9:00AM", Ui(Function() D.ClockOffTime.Text))
        Ui(Sub()
               D.ClockOffTime.Text = "10:30AM"
               D.OKBut.PerformClick()
           End Sub)
        ' Moving the clock off from 9:00 to 10:30 recalculates CalcTime as 8:00 to 10:30, which is
        ' 150 minutes.
        Assert.Equal(150, CInt(Scalar("SELECT CalcTime FROM Clocks WHERE ClockID = @p0", CID)))
        Assert.Equal(Date.Today.AddHours(10.5), CDate(Scalar("SELECT ClockOff FROM Clocks WHERE ClockID = @p0", CID)))
        Ui(Sub() PL.Close())
    End Sub

    <Fact>
    Public Sub EndOfDayClockCheckClocksOffWhoIsStillOn()
        Dim EID = PayrollTests.NewEmployee("Lateworker", 1, 1D)
        Dim JID = OpenJob()
        ClockOnOff(JID, EID)
        ' The check time has passed since the last check (the main window's timer passes that time).
        Dim CheckTime = PassedClockCheckTime()
        ' The check time is set only around the DoClockCheck call and cleared right after it, so
        ' the setting doesn't stay behind for later tests.
        Ui(Sub() SetIniVal("General", "ClockCheckTime", CheckTime))
        Ui(Sub() DoClockCheck(Date.Today))
        Ui(Sub() SetIniVal("General", "ClockCheckTime", ""))
        Dim K = Opened(Of ClockCheckForm)()
        Assert.True(K IsNot Nothing, SeenText())
        Ui(Sub()
               ' Column 2 of the clock grid holds the employee ID. Clock off acts on the current
               ' row, so that row is made current first.
               Dim R = Enumerable.Range(0, K.ClockGrid.Rows.Count).First(Function(x) GetInteger(K.ClockGrid.CellValues(x, 2)) = EID)
               K.ClockGrid.SetCurRow(R)
               K.ClockOffBut.PerformClick()
           End Sub)
        Assert.EndsWith("Lateworker, Pat clocked OFF from Job " & JID & ". | Automation", Seen.LastOrDefault())
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM Clocks WHERE EmployeeID = @p0 AND ClockOff IS NULL", EID)))
        Ui(Sub() K.Close())
    End Sub

    <Fact>
    Public Sub TimeOnAndOffIsRecordedAndItsRecordEdited()
        Dim EID = PayrollTests.NewEmployee("Timekeeper", 1, 1D)
        ' The window is opened again on each pass. Choosing the employee the first time records
        ' time on, and the second time records time off.
        For Each What In {"ON", "OFF"}
            Ui(Sub() MainOption("Time on/off"))
            Dim T = Opened(Of TimeForm)()
            Ui(Sub() T.EmployeeCombo.SelectedIndex = Enumerable.Range(0, T.EmployeeCombo.Items.Count).First(Function(i) T.EmployeeCombo.Items(i).IntValue = EID))
            Assert.EndsWith("Timekeeper, Pat time " & What & ". | Automation", Seen.LastOrDefault())
        Next
        ' Only the finished record has a TimeOff, so the query finds the single record made by the
        ' two passes.
        Dim TID = CInt(Scalar("SELECT TimeID FROM Times WHERE EmployeeID = @p0 AND TimeOff IS NOT NULL", EID))
        ' The time records: View lists them, Edit opens one, which saves what it shows.
        Ui(Sub() MainOption("Time on/off"))
        Ui(Sub() Opened(Of TimeForm)().ViewBut.PerformClick())
        Dim PL = Opened(Of PicklistForm)()
        EditRecord(PL, TID)
        Dim D = Opened(Of TimeDetailsForm)()
        Assert.True(D IsNot Nothing, SeenText())
        Assert.Equal("Timekeeper, Pat", Ui(Function() D.TechBox.Text))
        Ui(Sub()
               D.TimeOnDate.Text = "02/01/25"
               D.TimeOnTime.Text = "7:30AM"
               D.TimeOffDate.Text = "02/01/25"
               D.TimeOffTime.Text = "4:00PM"
               D.OKBut.PerformClick()
           End Sub)
        ' 7:30 to 16:00 is 8.5 hours, which is 510 minutes in CalcTime.
        Assert.Equal(510, CInt(Scalar("SELECT CalcTime FROM Times WHERE TimeID = @p0", TID)))
        Assert.Equal(New Date(2025, 1, 2, 7, 30, 0), CDate(Scalar("SELECT TimeOn FROM Times WHERE TimeID = @p0", TID)))
        ' Read back: the record opens with the saved times.
        EditRecord(PL, TID)
        D = Opened(Of TimeDetailsForm)()
        Assert.Equal("4:00PM", Ui(Function() D.TimeOffTime.Text))
        Ui(Sub()
               D.Close()
               PL.Close()
           End Sub)
    End Sub

    <Fact>
    Public Sub EmployeeSuperFundLeaveLogAndTaxTreatment()
        Dim EID = PayrollTests.NewEmployee("Fundsworth", 1, 1D)
        Ui(Sub() MainOption("Employees"))
        Dim PL = Opened(Of PicklistForm)()
        EditRecord(PL, EID)
        Dim E = Opened(Of EmployeeDetailsForm)()
        ' Tax treatment: the code is built from the choices made.
        Ui(Sub()
               E.EmployeeTab.SelectedTab = E.PayrollTab
               ' The code is read as a prefix only. Choosing "No tax free threshold" makes it
               ' start with "RN", and it is checked again after the save below.
               E.TTCBut.PerformClick()
           End Sub)
        Dim T = Opened(Of TTCForm)()
        Ui(Sub()
               T.Combo2.Text = "No tax free threshold"
               T.OKBut.PerformClick()
           End Sub)
        Assert.StartsWith("RN", Ui(Function() E.TTC.Text))
        ' A super fund added to the employee, who is saved first.
        Ui(Sub()
               E.EmployeeTab.SelectedTab = E.BankingTab
               E.AddFundBut.PerformClick()
           End Sub)
        Dim F = Opened(Of FundDetailsForm)()
        Assert.True(F IsNot Nothing, SeenText())
        Ui(Sub()
               F.Fund.Text = "Fundsworth Super"
               F.MemberNo.Text = "FW1"
               F.OKBut.PerformClick()
           End Sub)
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM Funds WHERE EmployeeID = @p0 AND Fund = @p1", EID, "Fundsworth Super")))
        ' The new fund is also offered at once in the employer fund list of the still-open
        ' employee window.
        Assert.True(Ui(Function() Enumerable.Range(0, E.EmployerFundCombo.Items.Count).Any(Function(i) E.EmployerFundCombo.Items(i).ToString = "Fundsworth Super")))
        ' A leave balance changed by hand is confirmed, then shows in the leave log.
        Ui(Sub() E.EmployeeTab.SelectedTab = E.PayrollTab)
        ' The Yes answers the confirmation that the hand-changed leave balance raises while OK
        ' runs.
        Answer(Click("Yes"))
        Ui(Sub()
               E.SickDaysB.Text = "2.5"
               E.OKBut.PerformClick()
           End Sub)
        Assert.Contains("Sick days by: 2.5", SeenText())
        Assert.Equal(2.5, CDbl(Scalar("SELECT SickDays FROM Employees WHERE EmployeeID = @p0", EID)))
        Assert.Equal("RN", CStr(Scalar("SELECT TTC FROM Employees WHERE EmployeeID = @p0", EID)).Substring(0, 2))
        EditRecord(PL, EID)
        E = Opened(Of EmployeeDetailsForm)()
        Ui(Sub()
               E.EmployeeTab.SelectedTab = E.PayrollTab
               E.LogBut.PerformClick()
           End Sub)
        Dim L = Opened(Of EALForm)()
        Assert.True(L IsNot Nothing, SeenText())
        ' Row 0, column 4 of the log shows three values to three decimals, separated by " / ". The
        ' 2.5 entered by hand appears in it.
        Assert.Equal("0.000 / 2.500 / 2.500", Ui(Function() CStr(L.LogGrid.CellValues(0, 4))))
        Ui(Sub()
               L.Close()
               E.Close()
               PL.Close()
           End Sub)
    End Sub

    ''' <summary>The text of the last report shown in a viewer window.</summary>
    Friend Shared Function ViewerText() As String
        ' All controls of every open form are searched, and the last report viewer found is used.
        ' Its first child control holds the report text. When no viewer is open the result is an
        ' empty string, so the Contains checks fail rather than throw.
        Return Ui(Function()
                      Dim V = Application.OpenForms.OfType(Of Form).SelectMany(Function(f) AllControls(f)).OfType(Of Stimulsoft.Report.Viewer.StiViewerControl).LastOrDefault()
                      Return If(V Is Nothing, "", V.Controls(0).Text)
                  End Function)
    End Function

    <Fact>
    Public Sub EmployeeBarcodesReportListsEachEmployeesBarcode()
        Dim EID = PayrollTests.NewEmployee("Barcoder", 1, 1D)
        Ui(Sub() MainOption("Employee barcodes"))
        Dim RO = Opened(Of ReportOptionsForm)()
        Assert.True(RO IsNot Nothing, SeenText())
        Ui(Sub() RO.OKBut.PerformClick())
        Dim Text = ViewerText()
        Assert.Contains("Barcoder, Pat", Text)
        ' The employee ID is padded to six digits and wrapped in asterisks, so ID 42 would read
        ' "*000042*".
        Assert.Contains("*" & EID.ToString("000000") & "*", Text)
        ' Only the form hosting the viewer is closed.
        Ui(Sub() Application.OpenForms.OfType(Of Form).Last(Function(f) AllControls(f).OfType(Of Stimulsoft.Report.Viewer.StiViewerControl).Any()).Close())
    End Sub

    <Fact>
    Public Sub TaxFileNumberABNAndStateAreChecked()
        ' A TFN is 8 or 9 digits (spaces allowed) whose weighted sum is a multiple of 11.
        Assert.True(ValidTFN("123 456 782"))
        ' A TFN of 8 digits passes as well as one of 9.
        Assert.True(ValidTFN("81854402"))
        Assert.False(ValidTFN("123 456 789"))
        Assert.False(ValidTFN("12345678A"))
        Assert.False(ValidTFN(""))
        Assert.True(ValidABN("53 004 085 616"))
        ' Changing the last digit of a valid ABN by one makes it fail.
        Assert.False(ValidABN("53 004 085 617"))
        ' A state code passes with a leading space and in lower case, but a state's full name
        ' fails.
        Assert.True(ValidState(" vic"))
        Assert.False(ValidState("Victoria"))
        ' The check and its note are STP's (HaveModule6, off while the licence is refused): an
        ' employee with an invalid TFN is saved without the note.
        Ui(Sub() MainOption("Employees"))
        Dim PL = Opened(Of PicklistForm)()
        Ui(Sub() PL.NewBut.PerformClick())
        Dim E = Opened(Of EmployeeDetailsForm)()
        Ui(Sub()
               E.ELastName.Text = "Taxless"
               E.EFirstName.Text = "Terry"
               E.TFN.Text = "123 456 789"
               E.EmployeeTab.SelectedTab = E.BankingTab
               E.SuperAccBut.PerformClick()
           End Sub)
        Pick(Ui(Function() Acc_Wages))
        ' Only messages shown after this point, during the save, are searched for the TFN note.
        Dim Before = Seen.Count
        Ui(Sub() E.OKBut.PerformClick())
        Assert.Equal("123 456 789", CStr(Scalar("SELECT TFN FROM Employees WHERE ELastName = @p0", "Taxless")))
        Assert.DoesNotContain(Seen.Skip(Before), Function(s) s.Contains("valid Tax File Number"))
        Ui(Sub() PL.Close())
    End Sub

    <Fact>
    Public Sub EmployeeAddressIsLookedUpAndContactsOpen()
        Const Line As String = "29 Jobstwentynine St, NINEVILLE QLD 4029"
        KnownAddress(Line)
        Dim EID = PayrollTests.NewEmployee("Addresson", 1, 1D)
        Ui(Sub() MainOption("Employees"))
        Dim PL = Opened(Of PicklistForm)()
        EditRecord(PL, EID)
        Dim E = Opened(Of EmployeeDetailsForm)()
        ' Contacts: the employee's other contact details open in their own window.
        Ui(Sub() E.AltContBut.PerformClick())
        Assert.True(Opened(Of EMSDetailsForm)() IsNot Nothing, SeenText())
        Ui(Sub() Opened(Of EMSDetailsForm)().Close())
        Ui(Sub()
               E.EmployeeTab.SelectedTab = E.DetailsTab
               E.Address.Text = "29 Jobstwentynine"
               E.LookupBut.PerformClick()
           End Sub)
        ' The addresses found are offered in a list; a double-click takes one.
        Dim LB = Ui(Function() AllControls(E).OfType(Of ListBox).Last(Function(l) CStr(l.Tag) = "Regular"))
        Ui(Sub() LB.SelectedIndex = LB.Items.IndexOf(Line))
        DoubleClick(LB)
        ' The suburb is compared in upper case, so the check doesn't depend on the case used in
        ' the window.
        Assert.Equal("NINEVILLE", Ui(Function() UCase(E.Suburb.Text)))
        Assert.Equal("QLD", Ui(Function() E.State.Text))
        Assert.Equal("4029", Ui(Function() E.PostCode.Text))
        Ui(Sub()
               E.OKBut.PerformClick()
               PL.Close()
           End Sub)
        ' The post code taken from the chosen address is the one saved to the employee row.
        Assert.Equal("4029", CStr(Scalar("SELECT PostCode FROM Employees WHERE EmployeeID = @p0", EID)))
    End Sub

End Class
