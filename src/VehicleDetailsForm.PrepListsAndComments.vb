' Shows and edits one vehicle record: the make, model, series and engine type lists come from the
' MakeModel table, and tabs show job history, comments and the driver SMS log. PrepMe prepares the
' form. It reloads the four cascading lists, restores or looks up the selection, and resolves it
' to a MakeModelID through CheckMM. Only then does it set Ready so that ShowData fills the grid of
' the selected tab. The Refreshing flag is shared by the list loaders, and Ready gates all grid
' loading. Saving runs VehicleOK, then UpdateForm, then FinishForm, and MyEvent reloads parts of
' the form when other windows send named notifications.
Imports MySql.Data.MySqlClient
Imports System.Math
Imports Automation.FormUtilModule
Imports Automation.Glob
Imports Stimulsoft.Report
Imports TenTec.Windows.iGridLib
Partial Public Class VehicleDetailsForm
    Inherits MyBaseFormClass
#Disable Warning BC42105 ' Function doesn't return a value on all code paths
#Disable Warning BC42105 ' Function doesn't return a value on all code paths

    ''' <summary>
    ''' Sets up the form once when it loads. The year list is built here, and the fleet, service
    ''' schedule and delivery controls are switched on or off by module and organisation.
    ''' </summary>
    Private Sub VehicleDetailsForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        CalendarActivate(Me)

        Year.Items.Clear()
        Dim ThisYear As Integer = Now.Year
        ' Counts down from the current year, so the newest year is first. If the current year is
        ' Y, the items run Y, Y-1, … Y-40, which is 41 entries.
        For i As Integer = ThisYear To Now.Year - 40 Step -1
            Year.Items.Add(i)
        Next

        Fleet.Enabled = HaveModule2
        ' The service schedule button depends on the fleet control, so it is disabled whenever
        ' fleet is unavailable.
        If Fleet.Enabled = False Then ServiceScheduleBut.Enabled = False

        ' The delivery panel is shown only when Organisation equals one specific value.
        DeliveryPanel.Visible = Organisation = "Braritia"

    End Sub

    Private Sub CancelBut_Click(sender As Object, e As EventArgs) Handles CancelBut.Click
        Close()
    End Sub

    Private Sub BuildDateBut_Click(sender As Object, e As EventArgs) Handles BuildDateBut.Click
        CalendarSelector(Me, BuildDate)
    End Sub

    Private Sub FirstDateBut_Click(sender As Object, e As EventArgs) Handles FirstDateBut.Click
        CalendarSelector(Me, FirstDate)
    End Sub

    Private Sub EFI_CheckedChanged(sender As Object, e As EventArgs) Handles EFI.CheckedChanged
        EFIType.Visible = EFI.Checked
    End Sub

    Private Sub IsAuto_CheckedChanged(sender As Object, e As EventArgs) Handles IsAuto.CheckedChanged
        AutoType.Visible = IsAuto.Checked
    End Sub

    Private Sub EV_CheckedChanged(sender As Object, e As EventArgs) Handles EV.CheckedChanged
        EVType.Visible = EV.Checked
    End Sub

    Private Sub DueOption_CheckedChanged(sender As Object, e As EventArgs) Handles DueOption6.CheckedChanged, DueOption12.CheckedChanged
        ' The hidden DueMonths field, which is what is saved, follows the ticked option.
        DueMonths.Text = If(DueOption12.Checked, "12", "6")
    End Sub

    Private Sub Registration_TextChanged(sender As Object, e As EventArgs) Handles Registration.TextChanged
        ' Runs on every keystroke, so the registration is kept in upper case as it is typed.
        UpperCase(Registration)
    End Sub

    ''' <summary>
    ''' Reloads the make list from all makes that are not hidden. Clearing a combo's items can raise
    ''' its SelectedIndexChanged event, whose handlers call these refresh methods. The shared
    ''' Refreshing flag makes any such nested call return at once.
    ''' </summary>
    Public Sub RefreshMakeList()
        If Refreshing = True Then Exit Sub
        Refreshing = True

        Dim dt As DataTable = Nothing
        Dim dr As DataRow

        Make.Items.Clear()
        ' When the query returns false, the list is simply left empty.
        If MySQLQuickQuery("Select DISTINCT Make from MakeModel WHERE Hidden = False ORDER BY Make", dt, False) Then
            For Each dr In dt.Rows
                Make.Items.Add(dr.Item("Make"))
            Next
        End If
        CleanupDT(dt)

        Refreshing = False
    End Sub

    Public Sub RefreshModelList()
        If Refreshing = True Then Exit Sub
        Refreshing = True

        Dim dt As DataTable = Nothing
        Dim dr As DataRow

        Model.Items.Clear()
        ' Filters on the make text currently shown, so Make must be set before this runs. The list
        ' is empty when no visible rows match.
        If MySQLQuickQuery("Select DISTINCT Model from MakeModel WHERE Hidden = False AND Make = " & CreateMySQLQueryString(Make.Text) & " ORDER BY Model", dt, False) Then
            For Each dr In dt.Rows
                Model.Items.Add(dr.Item("Model"))
            Next
        End If
        CleanupDT(dt)

        Refreshing = False
    End Sub

    Public Sub RefreshSeriesList()
        If Refreshing = True Then Exit Sub
        Refreshing = True

        Dim dt As DataTable = Nothing
        Dim dr As DataRow

        Series.Items.Clear()
        ' Uses the current make and model texts, so it must run after the make and model are
        ' settled.
        If MySQLQuickQuery("Select DISTINCT Series from MakeModel WHERE Hidden = False AND Make = " & CreateMySQLQueryString(Make.Text) & " AND Model = " & CreateMySQLQueryString(Model.Text) & " ORDER BY Series", dt, False) Then
            For Each dr In dt.Rows
                Series.Items.Add(dr.Item("Series"))
            Next
        End If
        CleanupDT(dt)

        Refreshing = False
    End Sub

    Public Sub RefreshETList()
        If Refreshing = True Then Exit Sub
        Refreshing = True

        Dim dt As DataTable = Nothing
        Dim dr As DataRow

        EngineType.Items.Clear()
        ' The last level of the cascade, filtered by make, model and series.
        If MySQLQuickQuery("Select DISTINCT EngineType from MakeModel WHERE Hidden = False AND Make = " & CreateMySQLQueryString(Make.Text) & " AND Model = " & CreateMySQLQueryString(Model.Text) & " AND Series = " & CreateMySQLQueryString(Series.Text) & " ORDER BY EngineType", dt, False) Then
            For Each dr In dt.Rows
                EngineType.Items.Add(dr.Item("EngineType"))
            Next
        End If
        CleanupDT(dt)

        Refreshing = False
    End Sub

    ''' <summary>
    ''' Validates the form before saving. It returns False only when the registration is blank or
    ''' the user declines a duplicate warning. Duplicates are only warned about, never blocked.
    ''' </summary>
    Public Function VehicleOK() As Boolean
        Dim dt As DataTable = Nothing
        Dim MyVehicleID As Integer

        ' The HaveComments field is updated before any check, so it is refreshed even when
        ' validation then fails.
        If VehicleHasComments(GetInteger(VehicleID.Text)) Then HaveComments.Text = "1" Else HaveComments.Text = "0"

        If Registration.Text = "" Then
            MyMsgBox("You must enter a registration for this vehicle.", "Automation", False, "")
            MyControlFocus(Registration)
            Return False
        End If

        MyVehicleID = GetInteger(VehicleID.Text)
        ' The record's own ID is excluded, so re-saving an existing vehicle doesn't match itself.
        ' The registration text is used as the LIKE pattern.
        If MySQLCheckQuery("Select VehicleID from Vehicles WHERE VehicleID <> " & MyVehicleID & " AND Registration like " & CreateMySQLQueryString(Registration.Text), False) Then
            If YesNo("There is another vehicle record with the same registration." & vbCrLf & vbCrLf & "Do you still wish to proceed?", "Duplicate Rego") = False Then
                MyControlFocus(Registration)
                Return False
            End If
        End If

        If VINNumber.Text <> "" Then
            If MySQLQuickQuery("Select VehicleID,Make,Model,Registration from Vehicles WHERE VehicleID <> " & MyVehicleID & " AND VinNumber = " & CreateMySQLQueryString(VINNumber.Text), dt, False) Then
                ' Only the first matching vehicle is shown in the warning, even if several share
                ' the VIN.
                If YesNo("There following vehicle record already has the same VIN number:" & vbCrLf & vbCrLf & "   Registration: " & dt.Rows(0)("Registration") & vbCrLf & "   Make: " & dt.Rows(0)("Make") & vbCrLf & "   Model: " & dt.Rows(0)("Model") & vbCrLf & vbCrLf & "Do you still wish to proceed?", "Duplicate VIN") = False Then
                    MyControlFocus(VINNumber)
                    Return False
                End If
            End If
        End If
        CleanupDT(dt)

        Return True
    End Function

    ''' <summary>
    ''' Prepares the form for display. Ready is held False while the lists are reloaded, so tab
    ''' changes and notifications do not load grids halfway through.
    ''' </summary>
    Public Overrides Sub PrepMe()
        Dim VehicleDT As DataTable = Nothing

        Ready = False
        ' A record without a valid ID starts with all four vehicle type fields blank.
        If ValidID(VehicleID.Text) = False Then
            Make.Text = ""
            Model.Text = ""
            Series.Text = ""
            EngineType.Text = ""
        End If

        ' Keeps the current texts so they can be put back after the lists are reloaded.
        Dim MyMake As String = Make.Text
        Dim MyModel As String = Model.Text
        Dim MySeries As String = Series.Text
        Dim MyEngineType As String = EngineType.Text

        RefreshMakeList()
        RefreshModelList()
        RefreshSeriesList()
        RefreshETList()

        ' With no organisation set, the texts kept above are restored. Otherwise the texts are
        ' read from the stored MakeModelID row. If that ID is invalid or no row is found, the
        ' texts stay as the reload left them.
        If Organisation = "" Then
            Make.Text = MyMake
            Model.Text = MyModel
            Series.Text = MySeries
            EngineType.Text = MyEngineType
        Else
            If ValidID(MakeModelID.Text) Then
                If MySQLQuickQuery("Select * from MakeModel WHERE MakeModelID = " & GetInteger(MakeModelID.Text), VehicleDT, False) Then
                    Make.Text = VehicleDT.Rows(0)("Make")
                    Model.Text = VehicleDT.Rows(0)("Model")
                    Series.Text = VehicleDT.Rows(0)("Series")
                    EngineType.Text = VehicleDT.Rows(0)("EngineType")
                End If
                CleanupDT(VehicleDT)
            End If
        End If

        ' Resolves the final four texts to a MakeModelID and series dates.
        CheckMM()

        ' A value of 12 ticks the 12-month option, and anything else ticks the 6-month option,
        ' including blank. Ticking raises DueOption_CheckedChanged, which writes the value back,
        ' so a stored 9 becomes "6".
        If GetInteger(DueMonths.Text) = 12 Then DueOption12.Checked = True Else DueOption6.Checked = True
        ' Records the odometer and engine hours as they were when the form was prepared.
        StartingOdo = GetInteger(Odometer.Text)
        StartingEH = GetInteger(EngineHours.Text)

        ClientCompany.Text = GetClient(GetInteger(ClientID.Text))

        ' Ready must be True before ShowData, or ShowData would return without loading anything.
        Ready = True
        ShowData()

        ShowHaveComments(Me)

    End Sub

    ''' <summary>
    ''' Reacts to named notifications from elsewhere in the program. Some cases only redisplay data;
    ''' others change fields.
    ''' </summary>
    Public Overrides Sub MyEvent(what As String, id As Object)
        Dim ClientName As String

        Select Case what

            Case "Client"
                ' Sets the new owner, reports it, and runs DoSpecials. Afterwards the company name
                ' shown is read again from the new ClientID.
                ClientID.Text = id.ToString
                ClientName = GetClient(GetInteger(id))
                MyMsgBox("New owner set to " & ClientName & ".", "Automation", False, "")
                DoSpecials(Me)
                ClientCompany.Text = GetClient(ClientID.Text)

            Case "Service Reminders Update", "Service Schedule Update"
                ' Reloads the form only when the notification is for this vehicle.
                If GetInteger(id) = GetInteger(VehicleID.Text) Then RefreshForm(Me)

            Case "Make/Model Update"
                ' The lists are reloaded in cascade order, because each filter reads the text of
                ' the level above it.
                RefreshMakeList()
                RefreshModelList()
                RefreshSeriesList()
                RefreshETList()

            Case "Comment Update"
                ShowData()

            Case "SMS Update"
                ShowData()

        End Select

    End Sub

    ''' <summary>
    ''' Selecting the History tab raises SelectedIndexChanged, which calls ShowData. When History is
    ''' already selected no event fires, so ShowData is called directly.
    ''' </summary>
    Public Sub ActivateHistory()
        If VehicleTab.SelectedTab.Name <> HistoryTab.Name Then
            VehicleTab.SelectedTab = HistoryTab
        Else
            ShowData()
        End If
    End Sub

    ''' <summary>
    ''' Loads only the grid of the selected tab, and only once Ready is set.
    ''' </summary>
    Private Sub ShowData()
        Dim SelectedTab As TabPage

        If Ready = False Then Exit Sub

        SelectedTab = VehicleTab.SelectedTab
        If SelectedTab.Name = HistoryTab.Name Then ShowHistory()
        If SelectedTab.Name = CommentsTab.Name Then ShowComments()
        If SelectedTab.Name = DriverTab.Name Then ShowSMSLog()

    End Sub

    Private Sub ShowHistory()
        Dim dt As DataTable = Nothing

        If ValidID(VehicleID.Text) = False Then
            NothingInGrid(JobGrid)
            Exit Sub
        End If

        ' Lists one row per job, using the job's main item. The jobs shown are closed jobs plus
        ' open estimates, which have ClosedDate 0 and type Estimate. They are sorted newest first,
        ' with ties broken by JobID descending.
        MySQLQuickQuery("Select Jobs.JobID,ClientCompany,ClosedDate,Jobs.JobID,JobType,Service,JobTotalInc,Converted From (((Jobs LEFT JOIN Clients ON Jobs.ClientID = Clients.ClientID) LEFT JOIN JobItems ON JobItems.JobID = Jobs.JobID) LEFT JOIN Services ON Services.ServiceID = JobItems.ServiceID) WHERE Jobs.VehicleID = " & GetInteger(VehicleID.Text) & " AND JobItems.Main = True " & " AND (ClosedDate <> 0 OR (ClosedDate = 0 AND JobType = 'Estimate'))" & " ORDER BY ClosedDate DESC, Jobs.JobID DESC", dt, False)
        ' The eight column titles match the eight selected fields, in order.
        SetupGridFromArray(JobGrid, {"_Jobs.JobID", "Client/Company", "Date", "Job#", "Type", "Description", "Value", "Converted"})
        PopulateGrid(JobGrid, dt, False, PickMode.PM_Nothing, False, -1, "", -1, "", False, False)
        CleanupDT(dt)

    End Sub

    Private Sub ShowComments()
        Dim dt As DataTable = Nothing

        If ValidID(VehicleID.Text) = False Then
            NothingInGrid(CommentGrid)
            Exit Sub
        End If

        ' The comments grid joins two sources: work-done text from closed jobs and comments linked
        ' to this vehicle. Each query puts its date into sortnumber and adds a literal type
        ' string. The remove and double-click handlers read that type from column 3.
        MySQLQuickQuery("Select Jobs.JobID,ClosedDate AS `sortnumber`,ClosedDate,'Work done',WorkDone AS `DetailsRTF` FROM Jobs WHERE ClosedDate <> 0 AND VehicleID = " & GetInteger(VehicleID.Text) & " ORDER BY ClosedDate DESC", dt, False)
        SetupGridFromArray(CommentGrid, {"_ID", "_sort", "Date", "Type", "Details"})
        PopulateGrid(CommentGrid, dt, False, PickMode.PM_Nothing, False, -1, "", -1, "", False, True)

        MySQLQuickQuery("Select CommentID,CommentDate AS `sortnumber`,CommentDate,'Comment',Comment FROM Comments WHERE LinkType = 'Vehicle' AND LinkID = " & GetInteger(VehicleID.Text) & " ORDER BY CommentDate DESC,CommentID DESC", dt, False)
        ' This call passes True where the first call passed False, and it names the sortnumber
        ' column that both queries alias their dates to.
        PopulateGrid(CommentGrid, dt, False, PickMode.PM_Nothing, True, -1, "", 1, "sortnumber", True, False)
        ' Every row is set to 45 pixels high, with all cells aligned top-left so multi-line
        ' details read from the top.
        For MyRow As Integer = 0 To CommentGrid.Rows.Count - 1
            CommentGrid.Rows(MyRow).Height = 45
            For MyCol As Integer = 0 To CommentGrid.Cols.Count - 1
                CommentGrid.Cells(MyRow, MyCol).TextAlign = iGContentAlignment.TopLeft
            Next
        Next

    End Sub

    Private Sub ShowSMSLog()
        Dim dt As DataTable = Nothing

        If ValidID(VehicleID.Text) = False Then
            NothingInGrid(DriverSMSGrid)
            Exit Sub
        End If

        ' Lists the messages sent for this vehicle, newest first.
        MySQLQuickQuery("Select SMSLogID,SentDate,Message FROM SMSLog WHERE VehicleID = " & GetInteger(VehicleID.Text) & " ORDER BY SentDate DESC", dt, False)
        SetupGridFromArray(DriverSMSGrid, {"_ID", "Date", "Message"})
        PopulateGrid(DriverSMSGrid, dt, False, PickMode.PM_Nothing, False, -1, "", -1, "", False, False)
        CleanupDT(dt)

    End Sub

    Private Sub DeliveryDateBut_Click(sender As Object, e As EventArgs) Handles DeliveryDateBut.Click
        CalendarSelector(Me, DeliveryDate)
    End Sub

    ''' <summary>
    ''' Looks for a MakeModel row that matches all four texts exactly. Unlike the list loaders it
    ''' ignores the Hidden flag, and it uses the first row found. If nothing matches, the ID and
    ''' both series dates are blanked, so a combination that isn't in the table leaves MakeModelID
    ''' empty.
    ''' </summary>
    Private Sub CheckMM()
        Dim dt As DataTable = Nothing

        If MySQLQuickQuery("Select * from MakeModel WHERE Make = " & CreateMySQLQueryString(Make.Text) & " AND Model = " & CreateMySQLQueryString(Model.Text) & " AND Series = " & CreateMySQLQueryString(Series.Text) & " AND EngineType = " & CreateMySQLQueryString(EngineType.Text), dt, False) Then
            MakeModelID.Text = dt.Rows(0)("MakeModelID")
            SFD.Text = GetDateStringFromMyDate(dt.Rows(0)("SeriesFromDate"))
            STD.Text = GetDateStringFromMyDate(dt.Rows(0)("SeriesToDate"))
        Else
            MakeModelID.Text = ""
            SFD.Text = ""
            STD.Text = ""
        End If

        CleanupDT(dt)
    End Sub

    Private Sub VehicleTab_SelectedIndexChanged(sender As Object, e As EventArgs) Handles VehicleTab.SelectedIndexChanged
        ShowData()
    End Sub

    Private Sub Make_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Make.SelectedIndexChanged
        ' A new make makes every lower level stale. Those levels are reloaded in order, and then
        ' the selection is resolved again.
        RefreshModelList()
        RefreshSeriesList()
        RefreshETList()
        CheckMM()
    End Sub

    Private Sub Model_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Model.SelectedIndexChanged
        ' A model change reloads only the levels below it.
        RefreshSeriesList()
        RefreshETList()
        CheckMM()
    End Sub

    Private Sub Series_SelectedIndexChanged(sender As Object, e As EventArgs) Handles Series.SelectedIndexChanged
        RefreshETList()
        CheckMM()
    End Sub

    Private Sub EngineType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles EngineType.SelectedIndexChanged
        CheckMM()
    End Sub

    Private Sub Make_TextChanged(sender As Object, e As EventArgs) Handles Make.TextChanged
    End Sub

    Private Sub Model_TextChanged(sender As Object, e As EventArgs) Handles Model.TextChanged
    End Sub

    Private Sub VehicleDetailsForm_Shown(sender As Object, e As EventArgs) Handles Me.Shown
    End Sub

#Enable Warning BC42105 ' Function doesn't return a value on all code paths
#Enable Warning BC42105 ' Function doesn't return a value on all code paths

    Private Sub CreateDriverSMSBut_Click(sender As Object, e As EventArgs) Handles CreateDriverSMSBut.Click
        Dim MobileNumber As String

        ' An empty result from CleanupNumber is treated as having no usable mobile number.
        MobileNumber = CleanupNumber(DriverContact.Text)
        If MobileNumber = "" Then
            MyMsgBox("This driver has no valid mobile number.", "Automation", False, "")
            Exit Sub
        End If

        ' Starts an SMS for this vehicle, addressed to the driver's number and name.
        PrepareSMS(0, GetInteger(VehicleID.Text), 0, False, MobileNumber, Driver.Text, False, False, 0)
    End Sub

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        ' Static locals persist across calls. This one ignores a second click while the first is
        ' still running, for example while a message box is open.
        Static InOKButClick As Boolean
        If InOKButClick Then Exit Sub
        InOKButClick = True
        OKButClick()
        InOKButClick = False
    End Sub

    Private Sub VehicleComplete()
        SaveOriginalValues()
    End Sub

    ''' <summary>
    ''' The steps run in a fixed order: validate, save, record the saved values as the new
    ''' originals, then finish. If the save fails, the form stays open and nothing after it runs.
    ''' </summary>
    Private Sub OKButClick()
        If VehicleOK() = False Then Exit Sub
        If UpdateForm(Me, False, False) = False Then Exit Sub

        VehicleComplete()
        FinishForm(Me, "", 0)
    End Sub

    Private Sub JobGrid_Click(sender As Object, e As EventArgs) Handles JobGrid.Click
    End Sub

    Private Sub CommentGrid_Click(sender As Object, e As EventArgs) Handles CommentGrid.Click
    End Sub

    Private Sub AddCommentBut_Click(sender As Object, e As EventArgs) Handles AddCommentBut.Click
        Dim MyVehicleID As Integer

        MyVehicleID = GetInteger(VehicleID.Text)
        ' Comments can only be attached to a vehicle that has a valid ID.
        If ValidID(MyVehicleID) = False Then Exit Sub
        DoComment(0, "Vehicle", MyVehicleID)

    End Sub

    Private Sub RemoveCommentBut_Click(sender As Object, e As EventArgs) Handles RemoveCommentBut.Click
        Dim CommentID As Integer
        Dim MyType As String

        If CommentGrid.CurRow Is Nothing Then Exit Sub
        ' Column 0 holds the row's ID, and column 3 holds the type text set by the comment
        ' queries.
        CommentID = CommentGrid.CellValues(CommentGrid.CurRow.Index, 0)
        MyType = CommentGrid.CellValues(CommentGrid.CurRow.Index, 3)

        ' For work-done rows, column 0 holds a JobID rather than a CommentID, so these rows are
        ' never deleted here.
        If MyType = "Work done" Then
            MyMsgBox("Work done comments cannot be deleted from this list.", "Automation", False, "")
            Exit Sub
        End If

        If MyType = "Comment" Then
            If YesNo("Are you sure you want to delete this comment?", "Delete comment?") = False Then Exit Sub
            MySQLExecute("DELETE FROM Comments WHERE CommentID = " & CommentID, False, "", False)
            ' Reloads the grid so the deleted comment disappears.
            ShowComments()
        End If

    End Sub

    Private Sub CommentGrid_CellDoubleClick(sender As Object, e As iGCellDoubleClickEventArgs) Handles CommentGrid.CellDoubleClick
        Dim CommentID As Integer
        Dim MyType As String

        If CommentGrid.CurRow Is Nothing Then Exit Sub

        CommentID = CommentGrid.CellValues(CommentGrid.CurRow.Index, 0)
        MyType = CommentGrid.CellValues(CommentGrid.CurRow.Index, 3)

        ' Comment rows open the comment editor with their CommentID.
        If MyType = "Comment" Then
            DoComment(CommentID, "", 0)
        End If

        ' Work-done rows carry a JobID, so they open the job card instead.
        If MyType = "Work done" Then
            DoJobCard(CommentID, "", 0, 0, False)
        End If

    End Sub

    Private Sub TransHistBut_Click(sender As Object, e As EventArgs) Handles TransHistBut.Click
        ' The same re-entry guard as the OK button, so a repeated click is ignored while the first
        ' is still being handled.
        Static InChangeHistButClick As Boolean
        If InChangeHistButClick Then Exit Sub
        InChangeHistButClick = True
        ChangeHistButClick()
        InChangeHistButClick = False
    End Sub


End Class
