''' <summary>
''' Drives the diary's task view and the booking window through the program's own windows. One test
''' logs in as a new user, adds a task from the task view and checks that the view lists that user's
''' task and the one with ForID 0. It then checks that choosing another user in the For list shows
''' that user's task too. The other test starts a booking, makes a vehicle from the vehicle
''' picklist's New button, and checks that the vehicle belongs to the booking's client. NewUser
''' builds each user through the site settings windows and reads its ID back from Users, while
''' TaskTitles reads column 2 of the task grid.
''' </summary>
<Collection("Program")>
Public Class DiaryTaskTests
    ''' <summary>A new user made through Site settings, Manage users, with all rights; returns the UserID.</summary>
    Private Function NewUser(Name As String) As Integer
        Dim C = SettingsTests.SiteSettings()
        ' Each Opened call takes the window brought up by the previous press, so these steps must
        ' stay in this order; the picklist and settings windows are closed afterwards.
        Press(C.ManageUsersBut)
        Ui(Sub() Opened(Of PicklistForm)().NewBut.PerformClick())
        Ui(Sub()
               Dim U = Opened(Of UserDetailsForm)()
               U.Username.Text = Name
               U.UserType.SelectedItem = "Manager"
               U.NewPassword.Text = "pw48"
               U.RetypePassword.Text = "pw48"
               U.AAPBut.PerformClick()
               U.OKBut.PerformClick()
               Opened(Of PicklistForm)().Close()
               C.Close()
           End Sub)
        ' The new user's ID is found by Username, so the names passed in must not already exist.
        Return CInt(Scalar("SELECT UserID FROM Users WHERE Username = @p0", Name))
    End Function

    Private Function TaskTitles(D As DiaryForm) As List(Of String)
        ' Column 2 holds the title text, and callers match it with EndsWith, so the cell may carry
        ' text before the title.
        Return Ui(Function() Enumerable.Range(0, D.TaskGrid.Rows.Count).Select(Function(r) CStr(D.TaskGrid.CellValues(r, 2))).ToList())
    End Function

    <Fact>
    Public Sub WithSecurityOnTheTaskViewListsTheUsersOwnTasksAndAnotherUsersChosenInFor()
        Dim Myself = NewUser("Diary48")
        Dim Other = NewUser("Other48")
        ' Both tasks are written straight to the table: one with ForID 0 and one for the Other
        ' user.
        Execute("INSERT INTO Tasks (ItemType, TaskType, TaskTitle, ForID, StartDT) VALUES (3, 1, 'Anyone 48', 0, NOW()), (3, 1, 'Other 48', @p0, NOW())", Other)
        ' LogOut sits in Finally, so a failed assert does not leave later tests in the shared
        ' Program collection logged in as Diary48.
        Try
            Assert.True(StartTests.LogIn("Diary48", "pw48"))
            Dim D = DiaryTests.Diary()
            Ui(Sub() MainOption("Local tasks"))
            ' Double-clicking column 2 of the task grid's last row brings up the TaskForm that is
            ' filled in below.
            DoubleClickCell(D.TaskGrid, Ui(Function() D.TaskGrid.Rows.Count - 1), 2)
            Ui(Sub()
                   Dim T = Opened(Of TaskForm)()
                   T.TaskTitle.Text = "Mine 48"
                   T.DueTime.Text = "9:00AM"
                   T.OKBut.PerformClick()
               End Sub)
            ' The task made through the window must be stored with the logged-in user, Myself, as
            ' its ForID.
            Assert.Equal(Myself, CInt(Scalar("SELECT ForID FROM Tasks WHERE TaskTitle = 'Mine 48'")))
            Dim Titles = TaskTitles(D)
            Assert.Contains(Titles, Function(t) t.EndsWith("Mine 48"))
            Assert.Contains(Titles, Function(t) t.EndsWith("Anyone 48"))
            ' The user chosen in "For:" has their tasks listed.
            Ui(Sub() FindComboNumberValue(D.UserList, Other))
            Assert.Contains(TaskTitles(D), Function(t) t.EndsWith("Other 48"))
        Finally
            StartTests.LogOut()
        End Try
    End Sub

    <Fact>
    Public Sub VehicleMadeFromTheBookingWindowBelongsToTheBookingsClient()
        Dim cid = NewClient("Owner48", "FirstName", "Di")
        Dim D = DiaryTests.Diary()
        Ui(Sub() D.BookingBut.PerformClick())
        Dim B = Opened(Of BookingDetailsForm)()
        ' The client is picked before the vehicle is made, so the new vehicle can take it from the
        ' booking.
        PickIn(B.ChooseClientBut, cid)
        Ui(Sub()
               B.ChooseVehicleBut.PerformClick()
               Opened(Of PicklistForm)().NewBut.PerformClick()
               Dim V = Opened(Of VehicleDetailsForm)()
               V.Registration.Text = "OWN48"
               V.OKBut.PerformClick()
           End Sub)
        Dim vid = CInt(Scalar("SELECT VehicleID FROM Vehicles WHERE Registration = 'OWN48'"))
        ' The new vehicle row must carry the booking's client.
        Assert.Equal(cid, CInt(Scalar("SELECT ClientID FROM Vehicles WHERE VehicleID = @p0", vid)))
        Pick(vid)
        ' Once picked, the booking window holds both the new vehicle and the same client.
        Assert.Equal({vid, cid}, Ui(Function() {GetInteger(B.VehicleID.Text), GetInteger(B.ClientID.Text)}))
    End Sub
End Class
