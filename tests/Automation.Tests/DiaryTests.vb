Imports TenTec.Windows.iGridLib

''' <summary>
''' Tests in the Program collection run one at a time under xUnit, and the MAX(...) lookups that
''' follow each insert rely on that.
''' </summary>
<Collection("Program")>
Public Class DiaryTests
    ''' <summary>
    ''' Makes a client and a Holden Astra for it; the vehicle ID comes back through ByRef VehicleID,
    ''' and the client ID is the return value.
    ''' </summary>
    Friend Shared Function NewClientVehicle(Name As String, Rego As String, ByRef VehicleID As Integer) As Integer
        ' FullClientCompany is the name followed by " Di", so "Bookable" gives "Bookable Di".
        Dim cid = NewClient(Name, "FirstName", "Di", "FullClientCompany", Name & " Di")
        VehicleID = NewVehicle(cid, Rego, "Make", "Holden", "Model", "Astra")
        Return cid
    End Function

    ''' <summary>A booking today (times in quarter hours) for a new client and vehicle, with its main line.</summary>
    Private Function NewBooking(Name As String, Rego As String, StartTime As Integer) As Integer
        Dim vid As Integer
        Dim cid = NewClientVehicle(Name, Rego, vid)
        ' Both dates are today in GetMyDateFromDate form, and EndTime is StartTime + 4, one hour
        ' in quarter hours, so 36 books 9:00 to 10:00.
        Execute("INSERT INTO Jobs (ClientID, VehicleID, JobType, StartDate, EndDate, StartTime, EndTime) VALUES (@p0, @p1, 'Booking', @p2, @p2, @p3, @p4)", cid, vid, GetMyDateFromDate(Now), StartTime, StartTime + 4)
        ' MAX(JobID) is the row just inserted, since nothing else inserts in between.
        Dim jid = CInt(Scalar("SELECT MAX(JobID) FROM Jobs"))
        ' The booking gets one JobItems row marked Main = 1, with no service set.
        Execute("INSERT INTO JobItems (JobID, Main) VALUES (@p0, 1)", jid)
        Return jid
    End Function

    Friend Shared Function Diary() As DiaryForm
        ' After MainOption opens the diary, NowBut brings it back to today, so bookings made for
        ' Now are in view even if an earlier test moved the day.
        Ui(Sub() MainOption("Diary"))
        Dim D = Opened(Of DiaryForm)()
        Ui(Sub() D.NowBut.PerformClick())
        Return D
    End Function

    ''' <summary>The diary's Booking button with the step-by-step booking on: an existing client, its vehicle and a service picked.</summary>
    Friend Shared Function StartStepBooking(cid As Integer, vid As Integer, sid As Integer) As DiaryForm
        Dim D = Diary()
        Ui(Sub() D.BookingBut.PerformClick())
        Ui(Sub() Opened(Of DoubleChoiceForm)().Button2.PerformClick())      ' existing client
        Ui(Sub() Opened(Of PicklistForm)().CancelBut.PerformClick())        ' no promotion
        Ui(Sub() Opened(Of DoubleChoiceForm)().Button1.PerformClick())      ' by client
        ' The picks answer the picklists in the order client, vehicle, then service.
        Pick(cid)
        Pick(vid)
        Pick(sid)
        Return D
    End Function

    Private Function GridIDs(G As iGrid) As List(Of Integer)
        ' Column 0 holds each row's ID, turned into an Integer by GetInteger; loans appear in the
        ' job grid with negated IDs (see -LoanID below).
        Return Ui(Function() Enumerable.Range(0, G.Rows.Count).Select(Function(r) GetInteger(G.CellValues(r, 0))).ToList())
    End Function

    <Fact>
    Public Sub NewBookingFromTheDiaryShowsInTheDiaryAndReopensWithItsServices()
        Dim vid As Integer
        Dim cid = NewClientVehicle("Bookable", "BK23", vid)
        ' The service has 1.5 estimated hours, and its ID is taken as the newest ServiceID.
        Execute("INSERT INTO Services (Service, EstHours) VALUES ('Diary test service', 1.5)")
        Dim sid = CInt(Scalar("SELECT MAX(ServiceID) FROM Services"))
        Dim D = Diary()
        Ui(Sub() D.BookingBut.PerformClick())
        Dim B = Opened(Of BookingDetailsForm)()
        ' If no booking window opened, SeenText gives the messages shown so far as the failure
        ' text.
        Assert.True(B IsNot Nothing, SeenText())
        PickIn(B.ChooseClientBut, cid)
        PickIn(B.ChooseVehicleBut, vid)
        PickIn(B.AddServiceBut, sid)
        Ui(Sub() B.OKBut.PerformClick())
        ' The newest booking for this vehicle is the one just saved through the window.
        Dim jid = CInt(Scalar("SELECT MAX(JobID) FROM Jobs WHERE VehicleID = @p0 AND JobType = 'Booking'", vid))
        Assert.Equal(sid, CInt(Scalar("SELECT ServiceID FROM JobItems WHERE JobID = @p0", jid)))
        ' IndexOf gives -1 when the job is not in the diary grid, which the next assert rejects.
        Dim r = GridIDs(D.JobGrid).IndexOf(jid)
        Assert.True(r >= 0)
        ' Double-clicking the service column reopens the saved booking, whose first service row
        ' must be the one picked.
        DoubleClickCell(D.JobGrid, r, JobGridCol_Service)
        Dim B2 = Opened(Of BookingDetailsForm)()
        Assert.Equal(jid, Ui(Function() GetInteger(B2.JobID.Text)))
        Assert.Equal(sid, Ui(Function() GetInteger(B2.ServiceGrid.CellValues(0, 0))))
        Ui(Sub() B2.Close())
    End Sub

    <Fact>
    Public Sub DiaryViewsShowTheBookingsOfTheDayAndWeekAndTheTechsAndTasks()
        Dim jid = NewBooking("Viewable", "VW23", 36)
        Execute("INSERT INTO Tasks (ItemType, TaskType, TaskTitle, ForID, StartDT) VALUES (3, 1, 'Diary view task', 0, NOW())")
        Dim D = Diary()
        ' Jobs mode is chosen before the grid checks and chosen again at the end, because the task
        ' check switches the diary to Local tasks.
        Ui(Sub() MainOption("Jobs"))
        Assert.Contains(jid, GridIDs(D.JobGrid))
        ' The week view lists the booking in JobWeekGrid0, and the day view is chosen again before
        ' switching to the technician view.
        Ui(Sub() D.WeekView.PerformClick())
        Assert.Contains(jid, GridIDs(D.JobWeekGrid0))
        Ui(Sub() D.DayView.PerformClick())
        Ui(Sub() D.TechView.PerformClick())
        Assert.Contains(jid, GridIDs(D.TechGrid))
        Ui(Sub() MainOption("Local tasks"))
        Assert.True(Ui(Function() D.TaskView.Checked))
        ' The titles are read from column 2 of the task grid and matched by their ending.
        Dim Titles = Ui(Function() Enumerable.Range(0, D.TaskGrid.Rows.Count).Select(Function(r) CStr(D.TaskGrid.CellValues(r, 2))).ToList())
        Assert.Contains(Titles, Function(t) t.EndsWith("Diary view task"))
        Ui(Sub() MainOption("Jobs"))
    End Sub

    <Fact>
    Public Sub DraggingABookingInTheDayViewKeepsTheNewOrder()
        ' Both bookings start at 40, 10:00, so they share a slot and only their order within it
        ' can change.
        Dim First = NewBooking("Aaa drag", "DR231", 40)
        Dim Second = NewBooking("Aab drag", "DR232", 40)
        Dim D = Diary()
        Ui(Sub() MainOption("Jobs"))
        Dim Ids = GridIDs(D.JobGrid)
        ' Before the drag, First must sit above Second.
        Assert.True(Ids.IndexOf(First) < Ids.IndexOf(Second))
        ' Second's row is dragged onto First's row by the client column.
        DragCell(D.JobGrid, Ids.IndexOf(Second), Ids.IndexOf(First), JobGridCol_Client)
        ' The diary is refreshed before the grid is read again, so the check is on the order the
        ' diary rebuilds and not on the rows as dragged.
        Ui(Sub() D.DiaryRefresh())
        Ids = GridIDs(D.JobGrid)
        ' On failure, the message lists the grid's IDs in order, followed by the messages seen.
        Assert.True(Ids.IndexOf(Second) < Ids.IndexOf(First), String.Join(",", Ids) & vbLf & SeenText())
    End Sub

    <Fact>
    Public Sub BookingWithoutClientOrVehicleIsRefused()
        Dim vid As Integer
        Dim cid = NewClientVehicle("Refusable", "RF23", vid)
        Dim D = Diary()
        Ui(Sub() D.BookingBut.PerformClick())
        Dim B = Opened(Of BookingDetailsForm)()
        ' Seen is emptied before each OK, and Pump lets the message appear, so each assert only
        ' finds what that press produced.
        Seen.Clear()
        Ui(Sub() B.OKBut.PerformClick())
        Pump()
        Assert.Contains(Seen, Function(t) t.Contains("Please select a client."))
        PickIn(B.ChooseClientBut, cid)
        Seen.Clear()
        Ui(Sub() B.OKBut.PerformClick())
        Pump()
        Assert.Contains(Seen, Function(t) t.Contains("Please select a vehicle."))
        ' Neither refused OK may have written a job for this client.
        Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM Jobs WHERE ClientID = @p0", cid)))
        Ui(Sub() B.Close())
    End Sub

    <Fact>
    Public Sub MovingABookingToTomorrowThenDeletingItFromTheDiary()
        Dim jid = NewBooking("Movable", "MV23", 36)
        Dim D = Diary()
        DoubleClickCell(D.JobGrid, GridIDs(D.JobGrid).IndexOf(jid), JobGridCol_Service)
        Dim B = Opened(Of BookingDetailsForm)()
        ' Dates are typed in dd/MM/yy, the same form the tests read back from the date boxes.
        Dim Tomorrow = Now.AddDays(1).ToString("dd/MM/yy")
        Ui(Sub()
               B.StartDate.Text = Tomorrow
               B.EndDate.Text = Tomorrow
               B.OKBut.PerformClick()
           End Sub)
        ' StartDate is stored in the GetMyDateFromDate integer form, here for tomorrow.
        Assert.Equal(GetMyDateFromDate(Now.AddDays(1)), CInt(Scalar("SELECT StartDate FROM Jobs WHERE JobID = @p0", jid)))
        ' The diary still shows today, so the moved booking has left the grid; NextBut shows
        ' tomorrow, where the booking must appear.
        Assert.DoesNotContain(jid, GridIDs(D.JobGrid))
        Ui(Sub() D.NextBut.PerformClick())
        Dim r = GridIDs(D.JobGrid).IndexOf(jid)
        Assert.True(r >= 0)
        Ui(Sub() D.JobGrid.SetCurRow(r))
        Answer(Click("Yes"))
        ' OnKeyDown is protected on Control, so a Delete key press is raised through reflection on
        ' the grid with the booking's row current; the Yes queued just before answers it.
        Ui(Sub() GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(D.JobGrid, {New KeyEventArgs(Keys.Delete)}))
        Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM Jobs WHERE JobID = @p0", jid)))
        ' The deletion leaves an Adjustments row with this JobID and AdjType 'Booking deletion'.
        Assert.Equal("Booking deletion", CStr(Scalar("SELECT AdjType FROM Adjustments WHERE JobID = @p0", jid)))
        Assert.DoesNotContain(jid, GridIDs(D.JobGrid))
    End Sub

    <Fact>
    Public Sub DayNoteShowsOnTheDiaryDay()
        Dim D = Diary()
        ' Two presses of NextBut move the diary two days ahead, so the note is stored for Now plus
        ' 2 days.
        Ui(Sub() D.NextBut.PerformClick())
        Ui(Sub() D.NextBut.PerformClick())
        Ui(Sub() D.NoteBut.PerformClick())
        Dim N = Opened(Of DayNoteForm)()
        Ui(Sub()
               N.DayNote.Text = "Public holiday jobs23"
               N.OKBut.PerformClick()
           End Sub)
        Assert.Equal("Public holiday jobs23", CStr(Scalar("SELECT DayNote FROM DayNotes WHERE DayDate = @p0", GetMyDateFromDate(Now.AddDays(2)))))
        Assert.Equal("Public holiday jobs23", Ui(Function() D.DayNoteLabel.Text))
        ' NowBut brings the diary back to today for the tests that follow.
        Ui(Sub() D.NowBut.PerformClick())
    End Sub

    <Fact>
    Public Sub BookingCommentsFromTheDiaryNoteCell()
        Dim jid = NewBooking("Commentable", "CM23", 36)
        Dim D = Diary()
        Dim r = GridIDs(D.JobGrid).IndexOf(jid)
        ' Clicking the note column of a booking row opens BookingCommentsForm for that job.
        ClickCell(D.JobGrid, r, JobGridCol_Note)
        Dim C = Opened(Of BookingCommentsForm)()
        Assert.True(C IsNot Nothing, SeenText())
        Ui(Sub()
               C.Comments.Text = "Customer waits"
               C.HoldCheck.Checked = True
               C.OKBut.PerformClick()
           End Sub)
        Assert.Equal("Customer waits", CStr(Scalar("SELECT Comments FROM Jobs WHERE JobID = @p0", jid)))
        ' Ticking HoldCheck is expected to store SpecialFlag 2, and saving a comment sets
        ' HaveComments to 1.
        Assert.Equal(2, CInt(Scalar("SELECT SpecialFlag FROM Jobs WHERE JobID = @p0", jid)))
        Assert.Equal(1, CInt(Scalar("SELECT HaveComments FROM Jobs WHERE JobID = @p0", jid)))
    End Sub

    <Fact>
    Public Sub LoanCarIsAllocatedFromTheDiaryAndItsCommentsKept()
        ' A loan car is a Vehicles row with Loan = 1, and its odometer of 5000 is what the new
        ' loan's StartOdo must copy.
        Execute("INSERT INTO Vehicles (Registration, Make, Model, Loan, Odometer) VALUES ('LN23', 'Toyota', 'Yaris', 1, 5000)")
        Dim car = CInt(Scalar("SELECT MAX(VehicleID) FROM Vehicles"))
        Dim vid As Integer
        Dim cid = NewClientVehicle("Loanee", "LE23", vid)
        Dim D = Diary()
        Ui(Sub() D.LoanCarBut.PerformClick())
        Dim L = Opened(Of LoanCarForm)()
        Assert.True(L IsNot Nothing, SeenText())
        PickIn(L.ChooseClientBut, cid)
        PickIn(L.ChooseVehicleBut, car)
        Dim Today = Now.ToString("dd/MM/yy")
        Ui(Sub()
               L.StartDate.Text = Today
               L.EndDate.Text = Today
               L.StartTime.Text = "8:00AM"
               L.EndTime.Text = "5:00PM"
               L.OKBut.PerformClick()
           End Sub)
        Dim LoanID = CInt(Scalar("SELECT MAX(LoanID) FROM Loans WHERE VehicleID = @p0 AND ClientID = @p1", car, cid))
        Assert.Equal(5000, CInt(Scalar("SELECT StartOdo FROM Loans WHERE LoanID = @p0", LoanID)))
        ' Loans sit in the job grid under their negated LoanID; for example, LoanID 7 is row ID
        ' -7.
        Dim r = GridIDs(D.JobGrid).IndexOf(-LoanID)
        Assert.True(r >= 0, String.Join(",", GridIDs(D.JobGrid)) & SeenText())
        ' The note column of a loan row opens LoanCommentsForm, not the booking comments window.
        ClickCell(D.JobGrid, r, JobGridCol_Note)
        Dim C = Opened(Of LoanCommentsForm)()
        Assert.True(C IsNot Nothing, SeenText())
        Ui(Sub()
               C.Comments.Text = "Full tank"
               C.OKBut.PerformClick()
           End Sub)
        Assert.Equal("Full tank", CStr(Scalar("SELECT Comments FROM Loans WHERE LoanID = @p0", LoanID)))
    End Sub

    <Fact>
    Public Sub LoanCarListAddsALoanCar()
        Ui(Sub() MainOption("Loan cars"))
        Dim PL = Opened(Of PicklistForm)()
        Ui(Sub() PL.NewBut.PerformClick())
        Dim F = Opened(Of LoanCarDetailsForm)()
        Ui(Sub()
               F.Registration.Text = "LC23NEW"
               F.Make.Text = "Kia"
               F.OKBut.PerformClick()
           End Sub)
        ' A car saved from the loan car list is stored with Loan = 1.
        Assert.Equal(1, CInt(Scalar("SELECT Loan FROM Vehicles WHERE Registration = 'LC23NEW'")))
        Dim id = CInt(Scalar("SELECT VehicleID FROM Vehicles WHERE Registration = 'LC23NEW'"))
        ' Pump lets the picklist refresh before its grid is read.
        Pump()
        Assert.Contains(id, GridIDs(PL.TheGrid))
        Ui(Sub() PL.Close())
    End Sub

    <Fact>
    Public Sub DiaryPrintsTheJobStatusReportTheTechWorksheetAndTheTaskAndAppointmentLogs()
        Dim jid = NewBooking("Printable", "PR23", 36)
        Execute("INSERT INTO Employees (EFirstName, ELastName) VALUES ('Tess', 'Tech23')")
        Dim eid = CInt(Scalar("SELECT MAX(EmployeeID) FROM Employees"))
        ' The tech time is on tomorrow's date against the job, so the technician worksheet printed
        ' for tomorrow lists PR23.
        Execute("INSERT INTO TechTime2 (EmployeeID, JobID, TheDate, TheTime) VALUES (@p0, @p1, @p2, 40)", eid, jid, GetMyDateFromDate(Now.AddDays(1)))
        Execute("INSERT INTO Tasks (ItemType, TaskType, TaskTitle, ForID, StartDT) VALUES (3, 1, 'Printed task 23', 0, NOW())")
        ' An ItemType 2 row with an EndDT one hour after its start is an appointment, as used by
        ' the appointment tests below.
        Execute("INSERT INTO Tasks (ItemType, TaskTitle, ForID, StartDT, EndDT) VALUES (2, 'Printed appointment 23', 0, NOW(), NOW() + INTERVAL 1 HOUR)")
        Dim D = Diary()
        Ui(Sub() MainOption("Jobs"))
        Ui(Sub() D.PrintBut.PerformClick())
        ' The report text and SeenText are joined, so a failed match also shows the messages seen.
        Assert.Contains("PR23", ReportText("Job status report") & SeenText())
        ' The tech worksheet is for the diary's day (tomorrow here), as its options window says.
        Ui(Sub() D.NextBut.PerformClick())
        Ui(Sub() D.TechView.PerformClick())
        Ui(Sub() D.PrintBut.PerformClick())
        Dim RO = Opened(Of ReportOptionsForm)()
        ' The options window must default to the diary's day, tomorrow, in dd/MM/yy.
        Assert.Equal(Now.AddDays(1).ToString("dd/MM/yy"), Ui(Function() RO.TheDate.Text))
        Ui(Sub() RO.OKBut.PerformClick())
        Assert.Contains("PR23", ReportText("Technician worksheet") & SeenText())
        Ui(Sub() D.NowBut.PerformClick())
        Ui(Sub() MainOption("Local tasks"))
        Ui(Sub() D.PrintBut.PerformClick())
        ' Button1 chooses the task log and Button2 the appointment log, and both report titles end
        ' in the current user's name from GetUser.
        Ui(Sub() Opened(Of DoubleChoiceForm)().Button1.PerformClick())
        Assert.Contains("Printed task 23", ReportText("Task Log for " & GetUser(CurrentUserID, True)) & SeenText())
        Ui(Sub() D.PrintBut.PerformClick())
        Ui(Sub() Opened(Of DoubleChoiceForm)().Button2.PerformClick())
        Assert.Contains("Printed appointment 23", ReportText("Appointment Log for " & GetUser(CurrentUserID, True)) & SeenText())
        Ui(Sub() MainOption("Jobs"))
    End Sub

    <Fact>
    Public Sub StepByStepBookingForAnExistingClientMakesTheBooking()
        Dim vid As Integer
        Dim cid = NewClientVehicle("Stepwise", "SB23", vid)
        Execute("INSERT INTO Services (Service, EstHours) VALUES ('Step service 23', 2)")
        Dim sid = CInt(Scalar("SELECT MAX(ServiceID) FROM Services"))
        ' StepByStep is switched on for this test only, and the Finally block switches it back off
        ' whatever happens.
        SetSiteSettings("StepByStep", 1)
        Try
            Dim D = StartStepBooking(cid, vid, sid)
            Dim M = Opened(Of StepFormMaster)()
            Ui(Sub()
                   M.WorkDone.Text = "Noise from the front"
                   M.OKBut.PerformClick()                                         ' work to be done
               End Sub)
            ' After the work step, the availability step starts on today.
            Assert.Equal(Now.ToString("dd/MM/yy"), Ui(Function() M.StartDate.Text))
            Ui(Sub() M.OKBut.PerformClick())                                      ' availability
            Dim jid = CInt(Scalar("SELECT MAX(JobID) FROM Jobs WHERE VehicleID = @p0 AND JobType = 'Booking'", vid))
            ' The service picked in the steps becomes the booking's Main = 1 line.
            Assert.Equal(sid, CInt(Scalar("SELECT ServiceID FROM JobItems WHERE JobID = @p0 AND Main = 1", jid)))
            Assert.Contains(jid, GridIDs(D.JobGrid))
            Ui(Sub() Opened(Of DoubleChoiceForm)().Button2.PerformClick())      ' no booking sheet print
            Ui(Sub() Opened(Of DoubleChoiceForm)().Button2.PerformClick())      ' no job card yet: the booking opens
            Dim B = Opened(Of BookingDetailsForm)()
            Assert.Equal(jid, Ui(Function() GetInteger(B.JobID.Text)))
            Ui(Sub() B.Close())
        Finally
            SetSiteSettings("StepByStep", 0)
        End Try
    End Sub

    <Fact>
    Public Sub BookingSheetOfABookingIsShown()
        Dim jid = NewBooking("Sheeted", "SH23", 36)
        Dim D = Diary()
        DoubleClickCell(D.JobGrid, GridIDs(D.JobGrid).IndexOf(jid), JobGridCol_Service)
        Dim B = Opened(Of BookingDetailsForm)()
        Ui(Sub() B.PrintBut.PerformClick())
        Dim P = Opened(Of BookPrintForm)()
        Ui(Sub()
               ' PrintOption0 is ticked before OK, and the report must contain "Booking " followed
               ' by the JobID.
               P.PrintOption0.Checked = True
               P.OKBut.PerformClick()
           End Sub)
        Assert.Contains("Booking " & jid, ReportText("Booking sheet") & SeenText())
        Ui(Sub() B.Close())
    End Sub

    ''' <summary>
    ''' A new contact task from the diary's task view for this client, contacted by Method, then
    ''' completed with these notes; returns the TaskID.
    ''' </summary>
    Private Function CompleteContactTask(D As DiaryForm, cid As Integer, Title As String, Method As String, Notes As String) As Integer
        Ui(Sub() MainOption("Local tasks"))
        ' A new task is started by double-clicking column 2 of the task grid's last row.
        DoubleClickCell(D.TaskGrid, Ui(Function() D.TaskGrid.Rows.Count - 1), 2)
        Dim T = Opened(Of TaskForm)()
        Assert.True(T IsNot Nothing, SeenText())
        PickIn(T.ChooseClientBut, cid)
        Ui(Sub()
               T.TaskTitle.Text = Title
               T.DueTime.Text = "9:00AM"
               T.Method.Text = Method
               T.OKBut.PerformClick()
           End Sub)
        ' The task is found by its title, so each caller must pass a title no other test uses.
        Dim tid = CInt(Scalar("SELECT TaskID FROM Tasks WHERE TaskTitle = @p0", Title))
        ' Column 0 holds the TaskID, and First throws if the new task is not in the grid, failing
        ' the test there.
        Dim Row = Ui(Function() Enumerable.Range(0, D.TaskGrid.Rows.Count).First(Function(r) GetInteger(D.TaskGrid.CellValues(r, 0)) = tid))
        DoubleClickCell(D.TaskGrid, Row, 2)
        T = Opened(Of TaskForm)()
        ' The completion notes are typed only after CompleteBut has been pressed on the reopened
        ' task.
        Ui(Sub() T.CompleteBut.PerformClick())
        Ui(Sub()
               T.CompletionNotes.Text = Notes
               T.OKBut.PerformClick()
           End Sub)
        ' Pump lets the messages that follow completion reach Seen before the caller checks them.
        Pump()
        Return tid
    End Function

    <Fact>
    Public Sub TaskForAClientIsCompletedFromTheDiaryAndEmailsTheClient()
        ' Eight characters of a new Guid make the address unique, so the mail found in the stub
        ' folder belongs to this run.
        Dim Addr = "task." & Guid.NewGuid.ToString("N").Substring(0, 8) & ".jobs23@example.com"
        Dim cid = NewClient("Emailed task client", "FirstName", "Di", "Email", Addr)
        ' The site's own address, as set in the settings, sends the mail.
        SetSiteSettings("Email", "office.jobs23@example.com")
        Try
            Dim D = Diary()
            Dim tid = CompleteContactTask(D, cid, "Call about the quote 23", "Email", "Your quote is ready")
            ' Completion is expected to leave Status 2, and sending is expected to set Sent to 1.
            Assert.Equal(2, CInt(Scalar("SELECT Status FROM Tasks WHERE TaskID = @p0", tid)))
            Assert.True(1 = CInt(Scalar("SELECT Sent FROM Tasks WHERE TaskID = @p0", tid)), SeenText())
            Assert.Contains(Seen, Function(t) t.Contains("Email sent."))
            ' Found searches the mail stub folder for a file mentioning Addr, and that file must
            ' carry the completion notes.
            Dim Mail = Found(StubFolder("mail"), Addr).FirstOrDefault()
            Assert.NotNull(Mail)
            Assert.Contains("Your quote is ready", Mail)
            Ui(Sub() MainOption("Jobs"))
        Finally
            ' The Email setting is put back to empty for the tests that follow.
            SetSiteSettings("Email", "")
        End Try
    End Sub

    <Fact>
    Public Sub TaskForAClientIsCompletedBySMSThroughTheGateway()
        ' The mobile is "04" plus the last eight digits of Ticks, zero-padded; for example, a
        ' remainder of 345 gives 0400000345.
        Dim Mobile = "04" & (Now.Ticks Mod 100000000).ToString("00000000")
        Dim cid = NewClient("SMS task client", "FirstName", "Di", "Mobile", Mobile)
        SetSiteSettings("SMS", 1)
        Try
            Dim D = Diary()
            Dim Note = "Car ready jobs23 " & Guid.NewGuid.ToString("N")
            Dim tid = CompleteContactTask(D, cid, "Text when ready 23", "SMS", Note)
            Assert.Equal(1, CInt(Scalar("SELECT Sent FROM Tasks WHERE TaskID = @p0", tid)))
            ' The SMS log row for this client must hold the number the message went to.
            Assert.Equal(Mobile, CStr(Scalar("SELECT Mobile FROM SMSLog WHERE ClientID = @p0", cid)))
            ' The Guid in the note lets the sent message file be found uniquely, and that file
            ' must name the mobile.
            Dim Sms = Found(StubFolder("sms", "sent"), Note).FirstOrDefault()
            Assert.NotNull(Sms)
            Assert.Contains(Mobile, Sms)
            Ui(Sub() MainOption("Jobs"))
        Finally
            SetSiteSettings("SMS", 0)
        End Try
    End Sub

    <Fact>
    Public Sub ReminderPopsUpAndIsSnoozedOrDismissed()
        ' The task starts in an hour, but RemindDT is a minute ago, so the reminder is due at the
        ' first check.
        Execute("INSERT INTO Tasks (ItemType, TaskType, TaskTitle, ForID, StartDT, Remind, RemindDT) VALUES (3, 1, 'Remind me 23', @p0, NOW() + INTERVAL 1 HOUR, 15, NOW() - INTERVAL 1 MINUTE)", CurrentUserID)
        Dim tid = CInt(Scalar("SELECT MAX(TaskID) FROM Tasks"))
        Answer(Click("Snooze"))
        CheckDue("Reminders")
        ' PumpUntil keeps pumping until the task's Snooze value turns positive.
        Assert.True(PumpUntil(Function() CInt(Scalar("SELECT Snooze FROM Tasks WHERE TaskID = @p0", tid)) > 0), SeenText())
        Assert.Contains(Seen, Function(t) t.Contains("Remind me 23"))
        ' Snoozed to later: the next check leaves it be; once due again, Dismiss ends the reminder.
        Execute("UPDATE Tasks SET SnoozeDT = NOW() - INTERVAL 1 MINUTE WHERE TaskID = @p0", tid)
        ' Dismiss answers the popup once it is due again, after which Remind and Snooze must both
        ' be 0.
        Answer(Click("Dismiss"))
        CheckDue("Reminders")
        Assert.True(PumpUntil(Function() CInt(Scalar("SELECT Remind + Snooze FROM Tasks WHERE TaskID = @p0", tid)) = 0), SeenText())
    End Sub

    <Fact>
    Public Sub RemoteBookingIsShownAcceptedAndBooked()
        Dim Site = "jobs23-" & Guid.NewGuid.ToString("N").Substring(0, 8)
        ' Ticks Mod 99999 is 0 to 99998, so Id lies between 2300000 and 2399998, and the
        ' registration RB & Id is unique per run.
        Dim Id = 2300000 + CInt(Now.Ticks Mod 99999)
        Dim Folder = StubFolder("remotebookings")
        Dim Day = Now.AddDays(3)
        ' The request is a file named Id.txt made of "Key: value" lines, and its SiteID must equal
        ' the one written to Control below.
        IO.File.WriteAllText(IO.Path.Combine(Folder, Id & ".txt"), String.Join(vbLf, {"OrgID: 0", "SiteID: " & Site, "IsPrivate: True", "ClientCompany: Remoteson",
            "FirstName: Rita", "Mobile: 0411000023", "Registration: RB" & Id, "Make: Mazda", "Model: 3", "Service: Remote requested service",
            "WorkDone: Brakes squeal", "StartDate: " & Day.ToString("yyyy-MM-dd"), "StartTime: 09:00", "EndDate: " & Day.ToString("yyyy-MM-dd"), "EndTime: 11:00"}) & vbLf)
        ' SiteID and the Remote Bookings ini switch are set for this test; the Finally block
        ' clears both and deletes the file.
        Execute("UPDATE Control SET SiteID = @p0", Site)
        SetIniSettings("Remote", "Bookings", "1")
        Try
            CheckDue("Remote bookings")
            ' The check opens the window asynchronously, so the test waits for a RemoteBookingForm
            ' to appear.
            Assert.True(PumpUntil(Function() Application.OpenForms.OfType(Of RemoteBookingForm).Any()), SeenText())
            Dim R = Opened(Of RemoteBookingForm)()
            Assert.Equal("Remoteson", Ui(Function() R.ClientCompany.Text))
            Assert.Equal("RB" & Id, Ui(Function() R.Registration.Text))
            ' The file's 09:00 is shown as 9:00AM.
            Assert.Equal("9:00AM", Ui(Function() R.StartTime.Text))
            ' The outstanding remote bookings list has it too.
            Ui(Sub() MainOption("Outstanding remote bookings"))
            Dim O = Opened(Of OOBForm)()
            ' Column 5 of the outstanding list holds the registration.
            Assert.Contains("RB" & Id, Ui(Function() Enumerable.Range(0, O.TheGrid.Rows.Count).Select(Function(x) CStr(O.TheGrid.CellValues(x, 5))).ToList()))
            Ui(Sub() O.Close())
            ' Yes is queued before AcceptBut, after which a booking window opens and is saved.
            Answer(Click("Yes"))
            Ui(Sub() R.AcceptBut.PerformClick())
            Dim B = Opened(Of BookingDetailsForm)()
            Assert.True(B IsNot Nothing, SeenText())
            Ui(Sub() B.OKBut.PerformClick())
            Dim jid = CInt(Scalar("SELECT MAX(JobID) FROM Jobs JOIN Vehicles ON Jobs.VehicleID = Vehicles.VehicleID WHERE Registration = @p0", "RB" & Id))
            ' The booking keeps the requested day, 3 days ahead.
            Assert.Equal(GetMyDateFromDate(Day), CInt(Scalar("SELECT StartDate FROM Jobs WHERE JobID = @p0", jid)))
            Assert.Equal("Remoteson", CStr(Scalar("SELECT ClientCompany FROM Clients JOIN Jobs ON Jobs.ClientID = Clients.ClientID WHERE JobID = @p0", jid)))
            ' Accepting writes "Status: Accepted" back into the request file.
            Assert.Contains("Status: Accepted", IO.File.ReadAllText(IO.Path.Combine(Folder, Id & ".txt")))
        Finally
            SetIniSettings("Remote", "Bookings", "0")
            Execute("UPDATE Control SET SiteID = ''")
            IO.File.Delete(IO.Path.Combine(Folder, Id & ".txt"))
        End Try
    End Sub

    <Fact>
    Public Sub NoteFromTheClientIsKeptForTheClient()
        Dim vid As Integer
        Dim cid = NewClientVehicle("Noted", "NT23", vid)
        Ui(Sub() MainOption("Clients"))
        Dim PL = Opened(Of PicklistForm)()
        EditRecord(PL, cid)
        Dim C = Opened(Of ClientDetailsForm)()
        Assert.True(C IsNot Nothing, SeenText())
        Ui(Sub() C.NoteBut.PerformClick())
        Dim N = Opened(Of NoteForm)()
        Assert.True(N IsNot Nothing, SeenText())
        Ui(Sub()
               N.TaskTitle.Text = "Phoned about the service 23"
               N.TaskNotes.Text = "Will come Tuesday"
               N.Method.Text = "Phone"
               N.OKBut.PerformClick()
           End Sub)
        ' CONCAT_WS joins ItemType, TaskType, Method and TaskNotes with '|'; the note is found by
        ' LinkID, the client, and its title, and is expected to be ItemType 1 and TaskType 2.
        Assert.Equal("1|2|Phone|Will come Tuesday", CStr(Scalar("SELECT CONCAT_WS('|', ItemType, TaskType, Method, TaskNotes) FROM Tasks WHERE LinkID = @p0 AND TaskTitle = 'Phoned about the service 23'", cid)))
        Ui(Sub()
               C.Close()
               PL.Close()
           End Sub)
    End Sub

    <Fact>
    Public Sub AppointmentMadeInTheDiaryShowsInItsTimeSlots()
        Dim D = Diary()
        Ui(Sub() MainOption("Local tasks"))
        ' AppGrid rows are quarter hours and row 0 is 20 quarter hours, 5:00, so row 40 - 20 = 20
        ' is 10:00.
        DoubleClickCell(D.AppGrid, 40 - 20, 3)                                    ' the 10am slot
        Dim A = Opened(Of AppointmentForm)()
        Assert.True(A IsNot Nothing, SeenText())
        Assert.Equal(Now.ToString("dd/MM/yy"), Ui(Function() A.AppDate.Text))
        Ui(Sub()
               A.TaskTitle.Text = "Supplier rep 23"
               A.EndTime.Text = "11:00AM"
               A.OKBut.PerformClick()
           End Sub)
        Dim tid = CInt(Scalar("SELECT TaskID FROM Tasks WHERE ItemType = 2 AND TaskTitle = 'Supplier rep 23'"))
        ' The appointment is stored as starting at 10:00 today.
        Assert.Equal(Now.ToString("yyyy-MM-dd") & " 10:00", CDate(Scalar("SELECT StartDT FROM Tasks WHERE TaskID = @p0", tid)).ToString("yyyy-MM-dd HH:mm"))
        ' 10:00 to 11:00 spans four quarter-hour rows, 20 to 23, and each of them shows the title.
        Assert.Equal({"Supplier rep 23", "Supplier rep 23", "Supplier rep 23", "Supplier rep 23"}, Ui(Function() Enumerable.Range(20, 4).Select(Function(r) CStr(D.AppGrid.CellValues(r, 3))).ToArray()))
        Ui(Sub() MainOption("Jobs"))
    End Sub

    <Fact>
    Public Sub NewAppointmentRepeatsWeekly()
        Dim D = Diary()
        Ui(Sub() MainOption("Local tasks"))
        ' Row 44 - 20 = 24 is 11:00.
        DoubleClickCell(D.AppGrid, 44 - 20, 3)                                    ' the 11am slot
        Dim A = Opened(Of AppointmentForm)()
        Ui(Sub()
               A.TaskTitle.Text = "Weekly meeting 56"
               A.EndTime.Text = "11:30AM"
               A.RepeatCheck.Checked = True
               A.RepeatCombo.SelectedIndex = 1                                    ' Weekly
               A.OKBut.PerformClick()
           End Sub)
        ' Weekly, index 1 in the combo, is stored as Repeat 2; Repeat is back-quoted in the SQL.
        Assert.Equal(2, CInt(Scalar("SELECT `Repeat` FROM Tasks WHERE ItemType = 2 AND TaskTitle = 'Weekly meeting 56'")))
        Ui(Sub() MainOption("Jobs"))
    End Sub

    <Fact>
    Public Sub ToDoListTemplateIsMadeAndATaskTakesItsItems()
        Ui(Sub() MainOption("To-do lists"))
        Dim PL = Opened(Of PicklistForm)()
        Ui(Sub() PL.NewBut.PerformClick())
        Dim T = Opened(Of TodolistForm)()
        Assert.True(T IsNot Nothing, SeenText())
        Ui(Sub()
               T.Checklist.Text = "Pre-delivery 23"
               T.AddBut.PerformClick()
               ' Each AddBut adds a row, and its column 2 takes the item text.
               T.ItemGrid.Cells(0, 2).Value = "Wash the car"
               T.AddBut.PerformClick()
               T.ItemGrid.Cells(1, 2).Value = "Check tyres"
               T.OKBut.PerformClick()
           End Sub)
        Dim lid = CInt(Scalar("SELECT ChecklistID FROM Checklists WHERE Checklist = 'Pre-delivery 23'"))
        ' Items are numbered 1 and 2 in the order they were added.
        Assert.Equal("1 Wash the car|2 Check tyres", CStr(Scalar("SELECT GROUP_CONCAT(CONCAT(Sequence, ' ', Item) ORDER BY Sequence SEPARATOR '|') FROM ChecklistItems WHERE ChecklistID = @p0", lid)))
        Ui(Sub() PL.Close())
        Dim D = Diary()
        Ui(Sub() MainOption("Local tasks"))
        DoubleClickCell(D.TaskGrid, Ui(Function() D.TaskGrid.Rows.Count - 1), 2)
        Dim K = Opened(Of TaskForm)()
        PickIn(K.ChooseChecklistBut, lid)
        ' The task lists the template's items as "sequence - item".
        Assert.Equal({"1 - Wash the car", "2 - Check tyres"}, Ui(Function() K.Checklist.Items.Cast(Of Object).Select(Function(i) i.ToString()).ToArray()))
        Ui(Sub() K.Close())
        Ui(Sub() MainOption("Jobs"))
    End Sub

    <Fact>
    Public Sub ServiceScheduleIsBehindTheFleetModuleAndBooksItsDueService()
        Dim vid As Integer
        Dim cid = NewClientVehicle("Scheduled", "SS23", vid)
        ' The vehicle is marked fleet, at 20000 km from a fleet start of 10000.
        Execute("UPDATE Vehicles SET Fleet = 1, Odometer = 20000, FleetStartOdo = 10000 WHERE VehicleID = @p0", vid)
        Execute("INSERT INTO Services (Service, EstHours) VALUES ('20,000 km service 23', 2)")
        Dim sid = CInt(Scalar("SELECT MAX(ServiceID) FROM Services"))
        ' The schedules sit behind the fleet module (HaveModule2), which is off: the fleet window
        ' says so and the vehicle's schedule button stays disabled.
        Seen.Clear()
        Ui(Sub() MainOption("Fleet management"))
        Pump()
        ' The fleet window only shows the lock message; Seen was emptied just before, so the
        ' message comes from this choice.
        Assert.Contains(Seen, Function(t) t.Contains("Fleet Management Module has not been unlocked."))
        Ui(Sub() MainOption("Vehicles"))
        Dim PL = Opened(Of PicklistForm)()
        EditRecord(PL, vid)
        Dim V = Opened(Of VehicleDetailsForm)()
        ' The schedule button stays disabled while the module is off.
        Assert.False(Ui(Function() V.ServiceScheduleBut.Enabled))
        ' Behind the gate: the schedule as its buttons open it.
        Ui(Sub() DoServiceSchedule(V.FormID, vid))
        Dim S = Opened(Of ServiceScheduleForm)()
        Assert.True(S IsNot Nothing, SeenText())
        PickIn(S.NewBut, sid)
        Dim SF = Opened(Of ScheduleForm)()
        Ui(Sub()
               SF.Odo.Text = "20000"
               SF.OKBut.PerformClick()
           End Sub)
        ' At a reading of 20000, the new schedule row shows Due in column 4.
        Assert.Equal("Due", Ui(Function() CStr(S.ScheduleGrid.CellValues(0, 4))))
        ' The first schedule row is clicked in column 7 before BookingBut books it.
        ClickCell(S.ScheduleGrid, 0, 7)
        Ui(Sub() S.BookingBut.PerformClick())
        Dim B = Opened(Of BookingDetailsForm)()
        ' The booking window opens with the scheduled service as its first service line.
        Assert.Equal(sid, Ui(Function() GetInteger(B.ServiceGrid.CellValues(0, 0))))
        Dim Day = Now.AddDays(5).ToString("dd/MM/yy")
        Ui(Sub()
               B.StartDate.Text = Day
               B.EndDate.Text = Day
               B.OKBut.PerformClick()
           End Sub)
        Dim jid = CInt(Scalar("SELECT MAX(JobID) FROM Jobs WHERE VehicleID = @p0", vid))
        ' The schedule row must point to the new job, and its status must change to Booked.
        Assert.Equal(jid, CInt(Scalar("SELECT JobID FROM ServiceSchedules WHERE VehicleID = @p0 AND ServiceID = @p1", vid, sid)))
        Assert.Equal("Booked", Ui(Function() CStr(S.ScheduleGrid.CellValues(0, 4))))
        Ui(Sub()
               S.Close()
               V.Close()
               PL.Close()
           End Sub)
    End Sub

    <Fact>
    Public Sub LoanCarReturnedFromTheDiaryRaisesTheCarsOdometer()
        Execute("INSERT INTO Vehicles (Registration, Make, Model, Loan, Odometer) VALUES ('LR23', 'Toyota', 'Corolla', 1, 7000)")
        Dim car = CInt(Scalar("SELECT MAX(VehicleID) FROM Vehicles"))
        Dim vid As Integer
        Dim cid = NewClientVehicle("Returner", "RT23", vid)
        Dim Today = GetMyDateFromDate(Now)
        ' The loan runs today from 32 to 68 quarter hours, 8:00 to 17:00, starting at the car's
        ' 7000 km.
        Execute("INSERT INTO Loans (ClientID, VehicleID, StartDate, EndDate, StartTime, EndTime, StartOdo) VALUES (@p0, @p1, @p2, @p2, 32, 68, 7000)", cid, car, Today)
        Dim LoanID = CInt(Scalar("SELECT MAX(LoanID) FROM Loans"))
        Dim D = Diary()
        Dim r = GridIDs(D.JobGrid).IndexOf(-LoanID)
        Seen.Clear()
        ' Seen is emptied first, so the odometer prompt found below comes from this click on
        ' JobGridCol_Col.
        ClickCell(D.JobGrid, r, JobGridCol_Col)                                   ' the car is back
        Dim L = Opened(Of LoanCarForm)()
        Assert.True(L IsNot Nothing, SeenText())
        Pump()
        Assert.Contains(Seen, Function(t) t.Contains("Please enter the current odometer reading for the loan car."))
        Ui(Sub() L.EndOdo.Text = "7250")
        ' Returned is already ticked when the window opens from this click.
        Assert.True(Ui(Function() L.Returned.Checked))
        Ui(Sub() L.OKBut.PerformClick())
        Assert.Equal("1|7250", CStr(Scalar("SELECT CONCAT_WS('|', Returned, EndOdo) FROM Loans WHERE LoanID = @p0", LoanID)))
        ' A return reading of 7250 is stored as the loan's EndOdo and also raises the car's
        ' Odometer from 7000.
        Assert.Equal(7250, CInt(Scalar("SELECT Odometer FROM Vehicles WHERE VehicleID = @p0", car)))
    End Sub

    <Fact>
    Public Sub DeletingAJobIsRefusedAndABookingWithOrdersListsThemFirst()
        Dim jid = NewBooking("Ordered", "OR23", 36)
        Dim inv = NewBooking("Invoiced", "IV23", 36)
        ' Turning the second booking into an Invoice gives the refusal case.
        Execute("UPDATE Jobs SET JobType = 'Invoice' WHERE JobID = @p0", inv)
        Execute("INSERT INTO Suppliers (Supplier) VALUES ('Parts 23')")
        Dim sup = CInt(Scalar("SELECT MAX(SupplierID) FROM Suppliers"))
        Execute("INSERT INTO POs (SupplierID, POType, PORef) VALUES (@p0, 1, 'PO23')", sup)
        Dim po = CInt(Scalar("SELECT MAX(POID) FROM POs"))
        ' The PO item ties the order to the first booking.
        Execute("INSERT INTO POItems (POID, JobID) VALUES (@p0, @p1)", po, jid)
        Dim D = Diary()
        ' Named Press, this local lambda hides the shared Press helper for the rest of the method;
        ' it finds the row for an ID and raises Delete there through the protected OnKeyDown.
        Dim Press = Sub(id As Integer)
                        Dim r = GridIDs(D.JobGrid).IndexOf(id)
                        Ui(Sub()
                               D.JobGrid.SetCurRow(r)
                               GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(D.JobGrid, {New KeyEventArgs(Keys.Delete)})
                           End Sub)
                    End Sub
        Seen.Clear()
        Press(inv)
        Pump()
        Assert.Contains(Seen, Function(t) t.Contains("Cannot delete bookings that have jobs attached to them."))
        ' The invoice must still exist after the refusal.
        Assert.Equal(1L, CLng(Scalar("SELECT COUNT(*) FROM Jobs WHERE JobID = @p0", inv)))
        ' A booking with ordered parts lists its orders first; once they are reviewed it goes.
        Press(jid)
        Dim F = Opened(Of ListOfPOsForm)()
        Assert.True(F IsNot Nothing, SeenText())
        ' Columns 0, 3 and 4 of the PO list hold the POID, the PORef and the supplier.
        Assert.Equal(po & "|PO23|Parts 23", Ui(Function() String.Join("|", {F.POGrid.CellValues(0, 0), F.POGrid.CellValues(0, 3), F.POGrid.CellValues(0, 4)})))
        ' The booking survives while the order list is open.
        Assert.Equal(1L, CLng(Scalar("SELECT COUNT(*) FROM Jobs WHERE JobID = @p0", jid)))
        Answer(Click("Yes"))
        Ui(Sub() F.OKBut.PerformClick())
        Assert.Equal(0L, CLng(Scalar("SELECT COUNT(*) FROM Jobs WHERE JobID = @p0", jid)))
        ' Once the booking is deleted, its PO item is kept with JobID set to 0.
        Assert.Equal(0, CInt(Scalar("SELECT JobID FROM POItems WHERE POID = @p0", po)))
    End Sub
End Class
