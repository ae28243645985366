''' <summary>
''' Drives the payroll screens of the running program end to end, checking each result against the
''' database, the files it writes and the messages it shows. NewEmployee seeds an employee and the
''' standard pay items stored under the negated employee ID; NewPay opens a new pay through the
''' payroll list and fills it as a user would; ReportFor fills the report options window that a
''' caller has already opened. Each test builds its own uniquely named employee and then looks up
''' its pays by EmployeeID. Prompts are answered by calling Answer before the click that raises
''' them, and Seen holds the text of shown messages.
''' </summary>
<Collection("Program")>
Public Class PayrollTests

    ''' <summary>An employee paid weekly with standard pay items (PaymentID = -EmployeeID): Hours at Rate, taxed and supered.</summary>
    Friend Shared Function NewEmployee(LastName As String, Hours As Double, Rate As Decimal, Optional Email As String = "") As Integer
        ' The pay type ID is looked up by name, so the database must already hold an "Ordinary
        ' hours" pay type.
        Dim PT = Scalar("SELECT PayTypeID FROM PayTypes WHERE PayType = @p0", "Ordinary hours")
        Execute("INSERT INTO Employees (ELastName, EFirstName, EType, PayFreq, SuperPercent, EHourlyRate, Email, DH, SuperAccountID, WagesAccountID, IsTech, SickDPY, HolDPY) VALUES (@p0, @p1, @p2, @p3, @p4, @p5, @p6, @p7, @p8, @p9, 1, 10, 20)",
                LastName, "Pat", "Full-time", "Weekly", 11.5, Rate, Email, "days", Ui(Function() Acc_Wages), Ui(Function() Acc_Wages))
        ' MAX picks the row just inserted even when earlier runs left employees with the same last
        ' name.
        Dim EID = CInt(Scalar("SELECT MAX(EmployeeID) FROM Employees WHERE ELastName = @p0", LastName))
        ' The ordinary-hours row is the only one flagged taxed and supered; its total is hours
        ' times rate, so 38 hours at 30 gives 1140.
        Execute("INSERT INTO PayrollItems (PaymentID, PayTypeID, IsTax, IsSuper, Quantity, Rate, Total) VALUES (@p0, @p1, 1, 1, @p2, @p3, @p4)", -EID, PT, Hours, Rate, CDec(Hours) * Rate)
        ' Super and tax as the employee's tax calculator works them out.
        Execute("INSERT INTO PayrollItems (PaymentID, PayTypeID, AccountID, Total) VALUES (@p0, @p1, @p2, @p3)", -EID, Ui(Function() PR_Super), Ui(Function() Acc_Super), CDec(Hours) * Rate * 0.115D)
        ' The tax row's total comes from CalcPAYG on the weekly gross, the same call the tests
        ' later compare the form's tax against.
        Execute("INSERT INTO PayrollItems (PaymentID, PayTypeID, AccountID, Total) VALUES (@p0, @p1, @p2, @p3)", -EID, Ui(Function() PR_Tax), Ui(Function() Acc_PAYGWith), Ui(Function() CalcPAYG(CDec(Hours) * Rate, "Weekly")))
        Return EID
    End Function

    ''' <summary>The payroll media type the tests pay by.</summary>
    Friend Shared Function PayrollMedia() As Integer
        ' Only media types flagged for payroll qualify, so a "Direct deposit" type without that
        ' flag would make this lookup fail.
        Return CInt(Scalar("SELECT MediaTypeID FROM MediaTypes WHERE MediaType = @p0 AND Payroll = 1", "Direct deposit"))
    End Function

    ''' <summary>A new pay from the payroll list: employee, account, media and period chosen as a user does.</summary>
    Friend Shared Function NewPay(EID As Integer, FromDate As String) As PayrollForm
        Dim MT = PayrollMedia()
        Ui(Sub() MainOption("Payroll"))
        Dim L = Opened(Of PayrollListForm)()
        Assert.True(L IsNot Nothing, SeenText())
        Ui(Sub() L.NewBut.PerformClick())
        Dim P = Opened(Of PayrollForm)()
        Assert.True(P IsNot Nothing, SeenText())
        PickIn(P.ChooseEmployeeBut, EID)
        PickIn(P.ChooseAccountBut, Ui(Function() Acc_COH))
        Ui(Sub()
               ' The loop leaves the selection unchanged when no item matches, so a missing media
               ' type is not reported here.
               For i = 0 To P.Media.Items.Count - 1
                   If P.Media.Items(i).IntValue = MT Then P.Media.SelectedIndex = i
               Next
               ' The from date is entered last, after employee, account and media have been
               ' chosen.
               P.PFromDate.Text = FromDate
           End Sub)
        Return P
    End Function

    <Fact>
    Public Sub PayForAnEmployeeIsCalculatedSavedAndPosted()
        ' 38 hours at 30 gives the 1140 gross checked below, with super at 11.5%, which is 131.10.
        Dim EID = NewEmployee("Payne", 38, 30D)
        Dim P = NewPay(EID, "01/07/24")
        Ui(Sub() P.CalcTaxBut.PerformClick())
        Dim Tax As Decimal = Ui(Function() CalcPAYG(1140D, "Weekly"))
        ' A weekly pay starting 01/07/24 is expected to end six days later, on 07/07/24.
        Assert.Equal("07/07/24", Ui(Function() P.PToDate.Text))
        Assert.Equal(1140D, Ui(Function() GetCurrency(P.Gross.Text)))
        Assert.Equal(Tax, Ui(Function() GetCurrency(P.Tax.Text)))
        Assert.Equal(131.1D, Ui(Function() GetCurrency(P.Super.Text)))
        ' The net is gross less tax only; super is not taken out of the payment.
        Assert.Equal(1140D - Tax, Ui(Function() GetCurrency(P.PaymentAmount.Text)))
        Ui(Sub() P.OKBut.PerformClick())
        ' The query finds just one row because this employee has only the pay saved by this test.
        Dim PID = CInt(Scalar("SELECT PaymentID FROM Payments WHERE EmployeeID = @p0", EID))
        Assert.Equal(1140D - Tax, CDec(Scalar("SELECT PaymentAmount FROM Payments WHERE PaymentID = @p0", PID)))
        Assert.Equal(Tax, CDec(Scalar("SELECT Tax FROM Payments WHERE PaymentID = @p0", PID)))
        Dim L = Opened(Of PayrollListForm)()
        Ui(Sub() L.DateCombo.Text = "All dates")
        ' Column 0 of the payroll grid holds the PaymentID; "All dates" is chosen first so the
        ' grid is not limited to a date range.
        Assert.True(Ui(Function() Enumerable.Range(0, L.PayrollGrid.Rows.Count).Any(Function(r) GetInteger(L.PayrollGrid.CellValues(r, 0)) = PID)), SeenText())
        Ui(Sub() L.Close())
        Ui(Sub() MainOption("General ledger"))
        Dim G = Opened(Of LedgerForm)()
        Ui(Sub() G.DateCombo.Text = "All dates")
        ' In the ledger grid, column 1 holds the linked PaymentID and column 9 the amount, which
        ' must equal the net pay.
        Assert.True(Ui(Function() Enumerable.Range(0, G.TransGrid.Rows.Count).Any(Function(r) GetInteger(G.TransGrid.CellValues(r, 1)) = PID AndAlso GetCurrency(G.TransGrid.CellValues(r, 9)) = 1140D - Tax)), SeenText())
        Ui(Sub() G.Close())
    End Sub

    <Fact>
    Public Sub PayWhosePeriodEnclosesASavedPayIsQueriedAsAnOverlap()
        Dim EID = NewEmployee("Enclosure", 38, 30D)
        Dim P = NewPay(EID, "08/07/24")
        Ui(Sub() P.OKBut.PerformClick())
        ' The first pay, 08/07/24 to 14/07/24, must be saved before the second one can overlap it.
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM Payments WHERE EmployeeID = @p0", EID)))
        ' Three weeks from the week before: the saved week lies wholly within them.
        Dim P2 = NewPay(EID, "01/07/24")
        ' The message count is noted here so that only messages shown after this point are
        ' searched.
        Dim n = Seen.Count
        ' The "No" answer is queued before the click that raises the question; declining the
        ' overlap must leave the pay unsaved.
        Answer(Click("No"))
        Ui(Sub()
               P2.PToDate.Text = "21/07/24"
               P2.OKBut.PerformClick()
           End Sub)
        Assert.Contains(Seen.Skip(n), Function(s) s.Contains("overlaps another existing payroll period: 08/07/24 - 14/07/24"))
        ' The count is still one, so the enclosing pay was not written.
        Assert.Equal(1, CInt(Scalar("SELECT COUNT(*) FROM Payments WHERE EmployeeID = @p0", EID)))
    End Sub

    <Fact>
    Public Sub PayslipIsPrintedAndEmailedAsPDF()
        ' A random eight-character part makes the address unique, so the search of the mail folder
        ' matches only this test's message.
        Dim Addr = "slip." & Guid.NewGuid.ToString("N").Substring(0, 8) & ".jobs29@example.com"
        Dim EID = NewEmployee("Slipper", 20, 25D, Addr)
        ' The site's own address, as set in the settings.
        SetSiteSettings("Email", "office.jobs29@example.com")
        Dim P = NewPay(EID, "01/08/24")
        ' Emailing is done straight from the unsaved form, yet the pay is then found in Payments,
        ' so the email button also saves it.
        Ui(Sub() P.EmailBut.PerformClick())
        Dim PID = CInt(Scalar("SELECT PaymentID FROM Payments WHERE EmployeeID = @p0", EID))
        ' A non-zero SentDate records that the payslip went out.
        Assert.NotEqual(0, CInt(Scalar("SELECT SentDate FROM Payments WHERE PaymentID = @p0", PID)))
        Dim Mail = Found(StubFolder("mail"), Addr).FirstOrDefault()
        Assert.NotNull(Mail)
        Assert.Contains("application/pdf", Mail)
        Ui(Sub() P.PrintBut.PerformClick())
        ' The newest report viewer control across all open forms is taken, since the print button
        ' opens it in a window of its own.
        Dim V = Ui(Function() Application.OpenForms.OfType(Of Form).SelectMany(Function(f) AllControls(f)).OfType(Of Stimulsoft.Report.Viewer.StiViewerControl).LastOrDefault())
        Assert.NotNull(V)
        Assert.Equal("Pay advice", Ui(Function() V.Report.ReportName))
        Assert.Contains("Slipper", StaffTests.ViewerText())
        Ui(Sub()
               ' The viewer's window and the pay are closed so that later tests start without
               ' them.
               V.FindForm().Close()
               P.Close()
           End Sub)
    End Sub

    <Fact>
    Public Sub PayWithNoEmployeeIsRefused()
        Ui(Sub() MainOption("Payroll"))
        Dim L = Opened(Of PayrollListForm)()
        ' The count is taken before the attempt so that the assertion below shows that nothing was
        ' added.
        Dim Before = CInt(Scalar("SELECT COUNT(*) FROM Payments"))
        Ui(Sub() L.NewBut.PerformClick())
        Dim P = Opened(Of PayrollForm)()
        Ui(Sub() P.OKBut.PerformClick())
        Assert.Contains("You must select an employee for this payment.", Seen.LastOrDefault())
        Assert.Equal(Before, CInt(Scalar("SELECT COUNT(*) FROM Payments")))
        ' The refused pay stays open for the user to correct.
        Assert.True(Ui(Function() P.Visible))
        Ui(Sub()
               P.Close()
               L.Close()
           End Sub)
    End Sub

    <Fact>
    Public Sub PayIsEditedAndDeletedFromTheList()
        ' 10 hours at 40 gives the 400 gross that the edited pay must show.
        Dim EID = NewEmployee("Editson", 10, 40D)
        Dim P = NewPay(EID, "01/09/24")
        Ui(Sub() P.OKBut.PerformClick())
        Dim PID = CInt(Scalar("SELECT PaymentID FROM Payments WHERE EmployeeID = @p0", EID))
        Dim L = Opened(Of PayrollListForm)()
        Ui(Sub() L.DateCombo.Text = "All dates")
        ' Row is a function rather than a value because the grid reloads after editing and
        ' deleting; it gives -1 once the pay is gone.
        Dim Row = Function() Ui(Function() Enumerable.Range(0, L.PayrollGrid.Rows.Count).Where(Function(r) GetInteger(L.PayrollGrid.CellValues(r, 0)) = PID).DefaultIfEmpty(-1).First())
        ' Edit: the pay opens with its saved figures; a changed comment is saved.
        Ui(Sub()
               L.PayrollGrid.SetCurRow(Row())
               L.EditBut.PerformClick()
           End Sub)
        Dim E = Opened(Of PayrollForm)()
        Assert.Equal(PID, Ui(Function() GetInteger(E.PaymentID.Text)))
        Assert.Equal(400D, Ui(Function() GetCurrency(E.Gross.Text)))
        Ui(Sub()
               E.Comments.Text = "Edited by jobs29"
               E.OKBut.PerformClick()
           End Sub)
        Assert.Equal("Edited by jobs29", CStr(Scalar("SELECT Comments FROM Payments WHERE PaymentID = @p0", PID)))
        ' Delete: confirmed, the pay leaves the list and the ledger.
        Answer(Click("Yes"))
        Ui(Sub()
               L.PayrollGrid.SetCurRow(Row())
               L.DeleteBut.PerformClick()
           End Sub)
        Assert.Contains("Are you sure you want to delete this payroll transaction?", Seen.LastOrDefault())
        Assert.Equal(-1, Row())
        ' Deleting the pay also removes its payroll transactions from the ledger.
        Assert.Equal(0, CInt(Scalar("SELECT COUNT(*) FROM Transactions WHERE TransType = @p0 AND TransLinkID = @p1", Ui(Function() CInt(TransactionType.TT_Payroll)), PID)))
        ' Update transactions are STP's (HaveModule6, off): the list does not offer them.
        Assert.False(Ui(Function() L.UpdateBut.Visible))
        Ui(Sub() L.Close())
    End Sub

    <Fact>
    Public Sub AutomaticPayRunMakesThePaysTheListShows()
        ' 38 hours at 25 gives the 950 gross that the automatic run must produce.
        Dim EID = NewEmployee("Autumn", 38, 25D)
        ' The last pay ended a week ago, so the next one is due today.
        Dim LastEnd = GetMyDateFromDate(Date.Today.AddDays(-7))
        ' From, to and payment dates are all set to the same day a week ago, which marks the last
        ' period end.
        Execute("INSERT INTO Payments (EmployeeID, PFromDate, PToDate, PaymentDate, IsUpdate) VALUES (@p0, @p1, @p1, @p1, 0)", EID, LastEnd)
        Dim MT = PayrollMedia()
        Ui(Sub() MainOption("Payroll"))
        Dim L = Opened(Of PayrollListForm)()
        Ui(Sub() L.AutoBut.PerformClick())
        Dim A = Opened(Of PayrollAutoForm)()
        Assert.True(A IsNot Nothing, SeenText())
        PickIn(A.AccountBut, Ui(Function() Acc_COH))
        Ui(Sub()
               For i = 0 To A.Media.Items.Count - 1
                   If A.Media.Items(i).IntValue = MT Then A.Media.SelectedIndex = i
               Next
               ' Only this test's employee is paid in this run.
               For r = 0 To A.EmpGrid.Rows.Count - 1
                   ' Column 6 is the tick that includes an employee in the run; the database is
                   ' shared, so other employees due today are unticked, leaving "1 pay created."
                   ' true.
                   If GetInteger(A.EmpGrid.CellValues(r, 0)) <> EID AndAlso GetBoolean(A.EmpGrid.CellValues(r, 6)) Then A.EmpGrid.Cells(r, 6).Value = False
               Next
           End Sub)
        ' The test employee must already be ticked, which shows the run found them due.
        Assert.True(Ui(Function() Enumerable.Range(0, A.EmpGrid.Rows.Count).Any(Function(r) GetInteger(A.EmpGrid.CellValues(r, 0)) = EID AndAlso GetBoolean(A.EmpGrid.CellValues(r, 6)))))
        Ui(Sub() A.OKBut.PerformClick())
        Assert.Contains("1 pay created.", Seen.LastOrDefault())
        ' The new pay is found by its end date, today.
        Dim PID = CInt(Scalar("SELECT PaymentID FROM Payments WHERE EmployeeID = @p0 AND PToDate = @p1", EID, GetMyDateFromDate(Date.Today)))
        Assert.Equal(950D, CDec(Scalar("SELECT Gross FROM Payments WHERE PaymentID = @p0", PID)))
        Assert.Equal(Ui(Function() CalcPAYG(950D, "Weekly")), CDec(Scalar("SELECT Tax FROM Payments WHERE PaymentID = @p0", PID)))
        Assert.True(Ui(Function() Enumerable.Range(0, L.PayrollGrid.Rows.Count).Any(Function(r) GetInteger(L.PayrollGrid.CellValues(r, 0)) = PID)))
        Ui(Sub() L.Close())
    End Sub

    <Fact>
    Public Sub PayrollBankFileIsWrittenForTheTickedPays()
        Dim EID = NewEmployee("Banksia", 10, 33D)
        ' The branch and account number saved here reappear at the start of the detail line
        ' asserted below.
        Execute("UPDATE Employees SET Branch = @p0, AccountNumber = @p1, AccountName = @p2 WHERE EmployeeID = @p3", "062-000", "12345678", "B BANKSIA", EID)
        Dim P = NewPay(EID, "01/10/24")
        Ui(Sub() P.OKBut.PerformClick())
        Dim PID = CInt(Scalar("SELECT PaymentID FROM Payments WHERE EmployeeID = @p0", EID))
        Dim Net = CDec(Scalar("SELECT PaymentAmount FROM Payments WHERE PaymentID = @p0", PID))
        Dim L = Opened(Of PayrollListForm)()
        Ui(Sub()
               L.DateCombo.Text = "All dates"
               For r = 0 To L.PayrollGrid.Rows.Count - 1
                   ' Column 19 is the export tick; it is set for this pay and cleared on every
                   ' other row, so the file holds this pay alone.
                   L.PayrollGrid.Cells(r, 19).Value = GetInteger(L.PayrollGrid.CellValues(r, 0)) = PID
               Next
           End Sub)
        Dim FileName = Ui(Function() AppDotPath() & BankCode & ".aba")
        ' Any earlier file is removed so that its existence afterwards proves this export wrote
        ' it.
        If IO.File.Exists(FileName) Then IO.File.Delete(FileName)
        Ui(Sub() L.ExportBut.PerformClick())
        Assert.True(IO.File.Exists(FileName), SeenText())
        Dim Lines = IO.File.ReadAllLines(FileName)
        Assert.Equal(4, Lines.Length)
        ' The second line is the one detail record; the net is written in cents, padded to ten
        ' digits, so 300.50 would become 0000030050.
        Assert.StartsWith("1062-000 12345678 53" & (Net * 100).ToString("0000000000") & "B BANKSIA", Lines(1))
        ' The pay's ABAD flag is set once the file has been written.
        Assert.True(CBool(Scalar("SELECT ABAD FROM Payments WHERE PaymentID = @p0", PID)))
        Ui(Sub() L.Close())
    End Sub

    <Fact>
    Public Sub SingleTouchPayrollStaysBehindItsModuleAndItsRoutinesReachTheService()
        Dim EID = NewEmployee("Stepford", 30, 31D)
        Execute("UPDATE Employees SET TFN = @p0 WHERE EmployeeID = @p1", "123 456 782", EID)
        Dim P = NewPay(EID, "01/11/24")
        ' The licence is refused, so HaveModule6 is off: the pay and the list offer no STP.
        Assert.False(Ui(Function() HaveModule6))
        Assert.False(Ui(Function() P.STPFrame.Visible))
        Ui(Sub() P.OKBut.PerformClick())
        Dim L = Opened(Of PayrollListForm)()
        Assert.False(Ui(Function() L.STPSendBut.Visible Or L.STPCheckBut.Visible Or L.STPLogBut.Visible Or L.STPFrame.Visible))
        Ui(Sub() L.Close())
        ' The guarded routines themselves: the pay event goes to the STP service, which then reports on it.
        Dim PID = CInt(Scalar("SELECT PaymentID FROM Payments WHERE EmployeeID = @p0", EID))
        ' STP_Send is called directly even though the screens hide it.
        Assert.True(Ui(Function() STP_Send(PID, True, False)), SeenText())
        Assert.Equal(2, CInt(Scalar("SELECT STPStatus FROM Payments WHERE PaymentID = @p0", PID)))
        ' Submission files are sorted by name and the last one holding both this database's name
        ' and this PaymentID is taken, so files left by other tests or databases are skipped.
        Dim Sent = IO.Directory.GetFiles(StubFolder("stp", "submissions"), "*.txt").OrderBy(Function(f) f, StringComparer.Ordinal).Select(Function(f) IO.File.ReadAllText(f)).LastOrDefault(Function(t) t.Contains("DBName: " & Ui(Function() GetIniVal("Credentials", "DBName")) & vbLf) AndAlso t.Contains("PayrollID: " & PID & vbLf))
        Assert.True(Sent IsNot Nothing)
        ' The spaces in the TFN are dropped in the submission.
        Assert.Contains("TFN=123456782", Sent)
        ' 30 hours at 31 gives the 930.00 gross.
        Assert.Contains("Gross=930.00", Sent)
        Assert.True(Ui(Function() STP_Check(PID, "")), SeenText())
        ' STP_Check moves the pay's STPStatus on from the 2 set by sending to 6.
        Assert.Equal(6, CInt(Scalar("SELECT STPStatus FROM Payments WHERE PaymentID = @p0", PID)))
        ' The STP log, as the list's (hidden) log button opens it.
        Dim X = Ui(Function()
                       Dim F As New STPLogForm
                       F.PrepMe()
                       ' The date range is chosen while FormReady is False, and the grid is then
                       ' filled by a single explicit DoRefresh.
                       F.FormReady = False
                       F.DateCombo.Text = "Today"
                       F.FormReady = True
                       F.DoRefresh()
                       MyShowForm(F)
                       Return F
                   End Function)
        ' Column 14 of the log grid holds the entry's text, which names the pay as "Payroll"
        ' followed by its ID.
        Assert.True(Ui(Function() Enumerable.Range(0, X.LogGrid.Rows.Count).Any(Function(r) CStr(X.LogGrid.CellValues(r, 14)).Contains("Payroll " & PID))), SeenText())
        Ui(Sub() X.Close())
    End Sub

    ''' <summary>In the report options window: all dates, and only this employee.</summary>
    Friend Shared Function ReportFor(EID As Integer) As ReportOptionsForm
        ' The window must already have been opened by the caller's menu choice or button.
        Dim RO = Opened(Of ReportOptionsForm)()
        Assert.True(RO IsNot Nothing, SeenText())
        Ui(Sub()
               RO.DateCombo.Text = "All dates"
               RO.EmployeesSelected.Checked = True
           End Sub)
        PickIn(RO.SelectEmployeesBut, EID)
        Return RO
    End Function

    <Fact>
    Public Sub SuperFileIsWrittenAndLogged()
        Dim EID = NewEmployee("Saffron", 38, 30D)
        Execute("INSERT INTO Funds (EmployeeID, Fund, MemberNo, ABN, USI) VALUES (@p0, @p1, @p2, @p3, @p4)", EID, "Jobs29 Super", "M123", "53 004 085 616", "STA0100AU")
        ' The fund just added becomes the employer fund whose ABN and USI appear in the file.
        Execute("UPDATE Employees SET EmployerFundID = (SELECT MAX(FundID) FROM Funds WHERE EmployeeID = @p0) WHERE EmployeeID = @p0", EID)
        Dim P = NewPay(EID, "01/12/24")
        Ui(Sub() P.OKBut.PerformClick())
        Ui(Sub() MainOption("SAFF data file"))
        Dim S = Opened(Of SAFFForm)()
        Assert.True(S IsNot Nothing, SeenText())
        Ui(Sub() S.NewBut.PerformClick())
        Dim RO = ReportFor(EID)
        Ui(Sub() RO.OKBut.PerformClick())
        ' Seen's last entry holds the message text and the window title joined by " | ".
        Assert.True(Seen.LastOrDefault() = "SAFF file created. | Automation", SeenText())
        ' Only the newest SAFF log entry is read, so the file of earlier runs is ignored.
        Dim Details = CStr(Scalar("SELECT LogDetails FROM Log WHERE LogType = 'SAFF' ORDER BY LogID DESC LIMIT 1"))
        Assert.Contains("Saffron", Details)
        ' 38 hours at 30 gives 1140, and 11.5% of that is the $131.10 of super logged.
        Assert.Contains("$131.10", Details)
        ' The log's first line is "SAFF File: " followed by the file's path; the backslashes are
        ' turned into forward slashes before it is read.
        Dim FileName = Details.Split({vbCrLf}, StringSplitOptions.None)(0).Substring("SAFF File: ".Length)
        ' The ABN is written to the file without its spaces.
        Assert.Contains(",53004085616,STA0100AU,Jobs29 Super,", IO.File.ReadAllText(FileName.Replace("\", "/")))
        Assert.True(Ui(Function() Enumerable.Range(0, S.SAFFGrid.Rows.Count).Any(Function(r) CStr(S.SAFFGrid.CellValues(r, 2)).Contains("Saffron"))))
        Ui(Sub() S.Close())
    End Sub

    <Fact>
    Public Sub PaymentSummaryFileIsWrittenForTheChosenEmployee()
        Dim EID = NewEmployee("Dupont", 20, 50D)
        Execute("UPDATE Employees SET TFN = @p0 WHERE EmployeeID = @p1", "123 456 782", EID)
        Dim P = NewPay(EID, "01/01/25")
        Ui(Sub() P.CalcTaxBut.PerformClick())
        Ui(Sub() P.OKBut.PerformClick())
        ' The tax is read from the saved pay, so the file is compared against what was stored
        ' rather than against a fresh calculation.
        Dim Tax = CDec(Scalar("SELECT Tax FROM Payments WHERE EmployeeID = @p0", EID))
        Dim FileName = Ui(Function() AppDotPath() & "EMPDUPE")
        ' The old file is deleted so that reading it afterwards proves this run wrote it.
        If IO.File.Exists(FileName) Then IO.File.Delete(FileName)
        Ui(Sub() MainOption("EMPDUPE data file"))
        Dim RO = ReportFor(EID)
        Ui(Sub() RO.OKBut.PerformClick())
        Assert.True(Seen.LastOrDefault().StartsWith("EMPDUPE file for 1 employees written to: "), SeenText())
        Dim Recs = IO.File.ReadAllLines(FileName)
        ' Every record must be exactly 628 characters long.
        Assert.True(Recs.All(Function(r) r.Length = 628))
        Dim Payee = Recs.Single(Function(r) r.StartsWith("628DINB"))
        ' The payee record carries the TFN without spaces, straight after its record header.
        Assert.StartsWith("628DINB123456782", Payee)
        Assert.Contains("DUPONT", Payee)
        ' Tax appears in whole dollars, left-padded with zeros to eleven digits.
        Assert.Contains(Tax.ToString("0").PadLeft(11, "0"c) & "00000001000", Payee)
        Assert.StartsWith("628FILE-TOTAL0000000007", Recs.Last())
    End Sub

    <Fact>
    Public Sub PayAccruesLeaveUnlessExcludedOrSetByHand()
        Dim EID = NewEmployee("Leaver", 38, 30D)
        Dim P = NewPay(EID, "01/02/25")
        ' A week of a 20-days-a-year holiday entitlement: 20 x 7 / 365 days.
        Assert.Equal("0.384", Ui(Function() P.HDTP.Text))
        ' Excluding days drops the accrual to zero; it is unticked again so the hand-set value
        ' below is what gets saved.
        Ui(Sub() P.ExcludeDays.Checked = True)
        Assert.Equal("0.000", Ui(Function() P.HDTP.Text))
        Ui(Sub() P.ExcludeDays.Checked = False)
        ' A double-click asks for this pay's own accrual, shown in red and saved with the pay.
        Answer(Function(F)
                   ' The answer fills the first text box of the window the double-click opens.
                   Dim B = AllControls(F).OfType(Of TextBox).First()
                   B.Text = "1.5"
                   Return False
               End Function)
        DoubleClick(P.HDTP)
        Assert.Equal("1.500", Ui(Function() P.HDTP.Text))
        Assert.Equal(Drawing.Color.Red, Ui(Function() P.HDTP.ForeColor))
        Ui(Sub() P.OKBut.PerformClick())
        Assert.Equal(1.5, CDbl(Scalar("SELECT HolAcc FROM Payments WHERE EmployeeID = @p0", EID)))
        ' The employee's holiday balance ends at 1.5, the hand-set figure rather than the 0.384
        ' worked out for a week.
        Assert.Equal(1.5, CDbl(Scalar("SELECT HolDays FROM Employees WHERE EmployeeID = @p0", EID)))
        ' Saving the pay leaves the payroll list open, and it is closed here.
        Ui(Sub() Opened(Of PayrollListForm)().Close())
    End Sub

End Class
