' Validates the client being edited, keeps linked client rows in step with it, and fills the grid
' on whichever tab is selected. ClientOK checks the fields, mirrors two checkboxes into hidden
' text fields and sets IsNew. The vehicle and note buttons then call UpdateForm, followed by
' ClientAddressUpdate and ClientAccountUpdate, which read the saved row and rely on that IsNew.
' TabChanged enables toolbar buttons for each tab and calls ShowData, which loads only the
' selected tab's grid and does nothing until FormReady is set. Each loader queries by ClientID
' only after ValidID accepts it.
Imports System.Drawing.Printing
Imports System.Net.Mail
Imports System.Threading
Imports Automation.Glob
Imports Stimulsoft.Base
Imports Stimulsoft.Report
Imports TenTec.Windows.iGridLib

Partial Public Class ClientDetailsForm
    Inherits MyBaseFormClass

    ''' <summary>
    ''' Runs only for a client that already has a valid ID; the MyAC person found for that client is
    ''' passed with zeros and an empty string for the remaining arguments.
    ''' </summary>
    Private Sub NewMyACMessageBut_Click() Handles NewMyACMessageBut.Click
        If ValidID(ClientID.Text) Then
            DoMyACMessageDetails(0, MyAC_GetPersonID(GetInteger(ClientID.Text)), 0, "", 0)
        End If
    End Sub

    Private Sub PPTypeBut_Click() Handles PrefPayBut.Click
        ' The preferred payment is written straight to the saved client row, so a new client is
        ' saved first.
        If CheckAccess(24, -1, "Access denied." & vbCrLf & vbCrLf & "The current user does not have permission to use this function.") AndAlso (ValidID(ClientID.Text) OrElse SaveClient()) Then
            ' ClientID and company name are copied onto the new form before PrepMe is called, and
            ' DependencyID ties it to this form's FormID.
            Dim F As New ClientPPForm With {.DependencyID = FormID}
            F.ClientID.Text = ClientID.Text
            F.ClientBox.Text = ClientCompany.Text
            F.PrepMe()
            MyShowForm(F)
        End If
    End Sub

    ''' <summary>
    ''' The email-only checkbox and the Show box both just reload the current tab through ShowData.
    ''' </summary>
    Private Sub FilterBox_Click() Handles EmailsOnlyCheck.CheckedChanged, ShowBox.SelectedIndexChanged
        ShowData()
    End Sub

    Private Sub NewVehicleBut_Click() Handles VehiclesBut.Click
        ' AndAlso short-circuits, so UpdateForm runs only if ClientOK passes. The two update calls
        ' then read the saved row and use the IsNew flag that ClientOK has just set.
        If ClientOK() = True AndAlso UpdateForm(Me, False, False) Then
            ClientAddressUpdate()
            ClientAccountUpdate()
            DoVehicleDetails(0, GetInteger(ClientID.Text), 0)
        End If
    End Sub

    Private Sub NoteBut_Click() Handles NoteBut.Click
        ' Follows the same validate, update, propagate sequence as the vehicle button before
        ' opening the note.
        If ClientOK() = True AndAlso UpdateForm(Me, False, False) Then
            ClientAddressUpdate()
            ClientAccountUpdate()
            DoNote(0, 2, GetInteger(ClientID.Text), "")
        End If
    End Sub

    ''' <summary>
    ''' Returns False at the first failed check, after showing a message and focusing the offending
    ''' control. The two hidden flags are written before any check, so they change even when
    ''' validation fails.
    ''' </summary>
    Private Function ClientOK() As Boolean
        Dim OtherWhere As String = ""

        ' Comments made only of spaces count as no comments.
        If Trim(Comments.Text) <> "" Then
            HaveComments.Text = "1"
        Else
            HaveComments.Text = "0"
        End If

        If ChargeAccountCheck.Checked = True Then
            ChargeAccount.Text = "1"
        Else
            ChargeAccount.Text = "0"
        End If

        If ClientCompany.Text = "" Then
            MyMsgBox("You must enter a value for Client/Company.", "Automation", False, "")
            ClientCompany.Select()
            Return False
        ElseIf LCase(ClientCompany.Text) = "cash sale" And ClientCompany.Enabled = True Then
            MyMsgBox("That name is reserved by the system.", "Automation", False, "")
            ClientCompany.Text = ""
            ClientCompany.Select()
            Return False
        ElseIf TrackCentre = True And Category.Text = "" Then
            MyMsgBox("You must select a category in this client's profile.", "Automation", False, "")
            Category.Select()
            Return False
        End If

        ' For an existing client, OtherWhere excludes its own row from the duplicate checks; for
        ' example, ClientID "57" gives " AND ClientID <> 57". An empty OtherWhere therefore marks
        ' a new client.
        If ValidID(ClientID.Text) = True Then
            OtherWhere = " AND ClientID <> " & ClientID.Text
            IsNew = False
        Else
            IsNew = True
        End If

        If AccountNumber.Text <> "" Then
            ' A duplicate account number is only a warning: answering Yes lets validation
            ' continue, and only No stops it.
            If MySQLCheckQuery("Select AccountNumber from Clients WHERE AccountNumber like " & CreateMySQLQueryString(AccountNumber.Text) & " " & OtherWhere, False) AndAlso YesNo("That Account Number has already been used for a different client." & vbCrLf & vbCrLf & "Do you still wish to proceed?", "Duplicate Account") = False Then
                AccountNumber.Select()
                ClientOK = False
                Exit Function
            End If
        End If

        ' The duplicate company check runs only for new clients, and it can also be overridden
        ' with Yes.
        If OtherWhere = "" Then
            If MySQLCheckQuery("Select ClientID from Clients WHERE ClientCompany like " & CreateMySQLQueryString(ClientCompany.Text), False) AndAlso YesNo("There is another client record with the same Company/Surname." & vbCrLf & vbCrLf & "Do you still wish to proceed?", "Duplicate Client") = False Then
                ClientCompany.Select()
                Return False
            End If
        End If

        If Not Email.Text = "" Then
            If Not ValidEmail(Email.Text) Then
                MyMsgBox("Invalid email address.", "Automation", False, "")
                ' Switches to the first tab so that the Email box is visible before it is focused.
                ClientTab.SelectedIndex = 0
                Email.Select()
                Return False
            End If
        End If

        ' SetDisc is reached only after every check has passed.
        SetDisc()
        ClientOK = True
    End Function

    ''' <summary>
    ''' Address fields are locked while UseParent is checked and filled from the parent client's
    ''' row. If that row cannot be read, each field shows "???"; nothing is written to the database
    ''' here.
    ''' </summary>
    Sub CheckParent()
        'This just checks whether the "use parent" checkbox can be checked (to set it to not enabled).  It doesn't kill the current address, that is handled in the client address update
        If Not ValidID(SubOfID.Text) Then
            ' Without a valid parent ID the box is unchecked as well as disabled, so the address
            ' fields below become editable again.
            UseParent.Enabled = False
            UseParent.Checked = False
        Else
            UseParent.Enabled = True
        End If

        Address.Enabled = Not UseParent.Checked
        Suburb.Enabled = Not UseParent.Checked
        State.Enabled = Not UseParent.Checked
        PostCode.Enabled = Not UseParent.Checked

        If UseParent.Checked = True Then
            Dim dt As System.Data.DataTable = Nothing

            If MySQLQuickQuery("Select * from Clients WHERE ClientID = " & SubOfID.Text, dt, False) Then
                With dt.Rows(0)
                    Address.Text = .Item("Address")
                    Suburb.Text = .Item("Suburb")
                    State.Text = .Item("State")
                    PostCode.Text = .Item("PostCode")
                End With
            Else
                Address.Text = "???"
                Suburb.Text = "???"
                State.Text = "???"
                PostCode.Text = "???"
            End If
            CleanupDT(dt)
        End If
    End Sub
    ''' <summary>
    ''' Re-entry guard: a TaskBut click that arrives while TaskButClick is still running is ignored.
    ''' </summary>
    Dim bt As Boolean
    Private Sub TaskBut_Click() Handles TaskBut.Click
        If bt = True Then Exit Sub
        bt = True
        TaskButClick()
        bt = False
    End Sub

    ''' <summary>
    ''' The address is read from the database rather than from the form, so this must run after the
    ''' client is saved. It is copied to every child client (SubOfID equal to this client) that has
    ''' UseParent set.
    ''' </summary>
    Sub ClientAddressUpdate()
        'Check whether addresses need to be updated when this address changes
        Dim dt As System.Data.DataTable = Nothing

        If ValidID(ClientID.Text) = True Then
            If MySQLQuickQuery("Select Address,Suburb,State,PostCode from Clients WHERE ClientID = " & ClientID.Text, dt, False) Then
                With dt.Rows(0)
                    MySQLExecute("UPDATE Clients SET Address = " & CreateMySQLQueryString(.Item("Address")) & ", Suburb = " & CreateMySQLQueryString(.Item("Suburb")) & ", State = " & CreateMySQLQueryString(.Item("State")) & ", PostCode = " & _
                        CreateMySQLQueryString(.Item("PostCode")) & " WHERE UseParent = True AND SubOfID = " & ClientID.Text, False, "", False)
                End With
            End If
            ' Runs even if the address query failed; it blanks this client's billing fields only
            ' when UseAddress is set.
            MySQLExecute("UPDATE Clients SET BillingAddress = '', BillingSuburb = '', BillingState = '', BillingPostCode = '' WHERE ClientID = " & ClientID.Text & " AND UseAddress = True", False, "", False)
            CleanupDT(dt)
        End If

    End Sub

    Sub ClientAccountUpdate()
        'Updates the accounts number to the clientID, if it's a new addition and the account field has been left blank.
        Dim ID = GetInteger(ClientID.Text)

        ' IsNew comes from the most recent ClientOK call. For example, a new client saved as ID
        ' 412 with a blank account number gets "412" in both the database and the box.
        If IsNew = True And ValidID(ID) = True And Trim(AccountNumber.Text) = "" Then
            MySQLExecute("UPDATE Clients SET AccountNumber = '" & ID & "' WHERE ClientID = " & ID.ToString, False, "", False)
            AccountNumber.Text = ID.ToString
        End If


    End Sub

    ''' <summary>
    ''' History enables Delete and Email, Tasks enables Delete, Note and Task, and Referrals enables
    ''' Print; every other tab disables all five buttons. Only History, Tasks, Referrals and Drivers
    ''' reload data.
    ''' </summary>
    Sub TabChanged() Handles ClientTab.SelectedIndexChanged
        Select Case ClientTab.SelectedTab.Name
            Case ContactTab.Name
                DeleteBut.Enabled = False
                NoteBut.Enabled = False
                TaskBut.Enabled = False
                EmailBut.Enabled = False
                PrintBut.Enabled = False

            Case ProfileTab.Name
                DeleteBut.Enabled = False
                NoteBut.Enabled = False
                TaskBut.Enabled = False
                EmailBut.Enabled = False
                PrintBut.Enabled = False

            Case HistoryTab.Name
                DeleteBut.Enabled = True
                NoteBut.Enabled = False
                TaskBut.Enabled = False
                EmailBut.Enabled = True
                PrintBut.Enabled = False
                ShowData()

            Case TasksTab.Name
                DeleteBut.Enabled = True
                NoteBut.Enabled = True
                TaskBut.Enabled = True
                EmailBut.Enabled = False
                PrintBut.Enabled = False
                ShowData()

            Case CommentsTab.Name
                DeleteBut.Enabled = False
                NoteBut.Enabled = False
                TaskBut.Enabled = False
                EmailBut.Enabled = False
                PrintBut.Enabled = False

            Case ReferralsTab.Name
                DeleteBut.Enabled = False
                NoteBut.Enabled = False
                TaskBut.Enabled = False
                EmailBut.Enabled = False
                PrintBut.Enabled = True
                ShowData()

            Case DriversTab.Name
                DeleteBut.Enabled = False
                NoteBut.Enabled = False
                TaskBut.Enabled = False
                EmailBut.Enabled = False
                PrintBut.Enabled = False
                ShowData()


        End Select
    End Sub

    ''' <summary>
    ''' The referral grid is reloaded only while its tab is showing, but the balance label is
    ''' refreshed on every call for a valid client.
    ''' </summary>
    Sub RefreshReward()
        If ValidID(ClientID.Text) = True Then
            If ClientTab.SelectedTab.Name = ReferralsTab.Name Then ShowReferrals()
            Dim dt As DataTable = Nothing
            If MySQLQuickQuery("Select ReferBalance FROM Clients WHERE ClientID = " & GetInteger(ClientID.Text), dt, False) Then
                ReferBalance.Text = FormatCurrency(dt.Rows(0).Item("ReferBalance"))
            End If
            CleanupDT(dt)
        End If
    End Sub

    Sub ShowData()
        ' Events can fire while the form is still loading, and this keeps the grids from querying
        ' before FormReady is set.
        If FormReady = False Then Exit Sub

        If ClientTab.SelectedTab.Name = HistoryTab.Name Then
            ShowHistory()
        End If

        If ClientTab.SelectedTab.Name = TasksTab.Name Then
            ShowTasks()
        End If

        If ClientTab.SelectedTab.Name = ReferralsTab.Name Then
            ShowReferrals()
        End If

        If ClientTab.SelectedTab.Name = DriversTab.Name Then
            ShowDrivers()
        End If
    End Sub

    Sub ShowTasks()
        Dim dt As DataTable = Nothing
        Dim ID As Integer
        Dim EmailCond As String = ""

        If ValidID(ClientID.Text) = True Then
            ID = GetInteger(ClientID.Text)

            ' When the filter is on, only tasks whose Method is 'Email' are listed.
            If EmailsOnlyCheck.Checked = True Then EmailCond = " AND Method = 'Email'"

            ' The CASE maps ItemType 1 to the task's Method text, 2 to 'Appointment' and 3 to
            ' 'Task'; any other value gives NULL. The LEFT JOIN keeps tasks whose DoneID matches
            ' no user, leaving "Done by" empty. Rows are listed newest first.
            MySQLQuickQuery("Select TaskID,StartDT,CASE ItemType WHEN 1 THEN Method WHEN 2 THEN 'Appointment' WHEN 3 THEN 'Task' END,Username,TaskTitle FROM (Tasks LEFT JOIN Users ON Tasks.DoneID = Users.UserID) WHERE LinkID = " & ID & " AND TaskType = 2 " & EmailCond & " ORDER BY StartDT DESC", dt, False)
            SetupGridFromArray(TaskGrid, {"_TaskID", "Date/Time", "Type", "Done by", "Item"})
            PopulateGrid(TaskGrid, dt, False, PickMode.PM_Nothing, False, -1, "", -1, "", False, False)
            CleanupDT(dt)

            ' The MyAC grid is filled only when IsMyAC is set.
            If IsMyAC = True Then
                Dim tzoffset As Long = GetTimeZoneHourDiff()

                ' Send times are shifted in SQL by GetTimeZoneHourDiff hours. A message matches
                ' when the client's person is either the sender or the recipient, and only its
                ' Title item supplies the text.
                MySQLQuickQuery("Select myac_comms.commid,DATE_ADD(myac_comms.sent,INTERVAL " & tzoffset & " HOUR),itemvalue,`read` FROM (myac_comms INNER JOIN myac_persons ON (myac_comms.toid = myac_persons.personid OR myac_comms.fromid = myac_persons.personid)) INNER JOIN myac_commitems ON myac_comms.commid = myac_commitems.commid WHERE myac_commitems.itemname = 'Title' AND myac_persons.clientid = " & ID & " ORDER BY myac_comms.sent DESC", dt, False)
                SetupGridFromArray(MyACGrid, {"_CommID", "Sent", "Item", "_Read"})

                ' The header is reset to one row before a second is added, so repeated loads do
                ' not stack rows. Cell (1,1) then spans three columns to label them.
                MyACGrid.Header.Rows.Count = 1
                MyACGrid.Header.Rows.Add()
                MyACGrid.Header.Cells(1, 1).Value = "MyAutoConnect"
                MyACGrid.Header.Cells(1, 1).TextAlign = iGContentAlignment.MiddleCenter
                MyACGrid.Header.Cells(1, 1).SpanCols = 3

                PopulateGrid(MyACGrid, dt, False, PickMode.PM_Nothing, False, -1, "", -1, "", False, False)
                CleanupDT(dt)

                ' Column 3 holds the `read` flag; rows where it is True get bold Sent and Item
                ' cells.
                For i = 0 To MyACGrid.Rows.Count - 1
                    If MyACGrid.CellValues(i, 3) = True Then
                        MyACGrid.Cells(i, 1).Font = New Font(MyACGrid.Font, FontStyle.Bold)
                        MyACGrid.Cells(i, 2).Font = New Font(MyACGrid.Font, FontStyle.Bold)
                    End If
                Next
            End If
        Else
            NothingInGrid(TaskGrid)
        End If
    End Sub

    Sub ShowReferrals()
        Dim dt As DataTable = Nothing
        Dim ID As Integer

        If ValidID(ClientID.Text) = True Then
            ID = GetInteger(ClientID.Text)

            MySQLQuickQuery("Select ReferID,ReferDate,ReferType,ReferAmount FROM Refers WHERE ClientID = " & ID & " ORDER BY ReferDate DESC", dt, False)
            SetupGridFromArray(ReferGrid, {"_ReferID", "Date", "Type", "Amount"})
            PopulateGrid(ReferGrid, dt, False, PickMode.PM_Nothing, False, -1, "", -1, "", False, False)
            CleanupDT(dt)

            ' The footer cell under the Amount column shows the sum of the listed amounts.
            ReferGrid.Footer.Cells(0, 3).AggregateFunction = iGAggregateFunction.Sum
            ' The balance is reloaded together with the grid so that both show the same state.
            If MySQLQuickQuery("Select ReferBalance FROM Clients WHERE ClientID = " & ID, dt, False) Then
                ReferBalance.Text = FormatCurrency(dt.Rows(0).Item("ReferBalance"))
            End If
        Else
            NothingInGrid(ReferGrid)
        End If
    End Sub

    Sub ShowDrivers()
        Dim dt As DataTable = Nothing
        Dim ID As Integer

        If ValidID(ClientID.Text) = True Then
            ID = GetInteger(ClientID.Text)

            ' Drivers are listed alphabetically by name; an invalid ID clears the grid instead.
            MySQLQuickQuery("Select DriverID,DriverName,LicenseNumber,LicenseState,BirthDate,ExpiryDate FROM Drivers WHERE ClientID = " & ID & " ORDER BY DriverName", dt, False)
            SetupGridFromArray(DriverGrid, {"_DriverID", "Name", "License#", "State", "DOB", "Expiry"})
            PopulateGrid(DriverGrid, dt, False, PickMode.PM_Nothing, False, -1, "", -1, "", False, False)
            CleanupDT(dt)
        Else
            NothingInGrid(DriverGrid)
        End If
    End Sub

End Class
