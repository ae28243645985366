' Handles the main form's startup and shutdown, and routes picklist and choice results to the next
' step of a workflow. MyEvent chooses a branch from the event name and from ClientOption or
' VehicleOption, which must be set before a picklist opens, so picking a client can lead to
' picking a vehicle and then to a job card. CreateStatements loads statement rows into an ESRForm
' grid. On load the form wires MyMenuClick to the leaf menu items, registers its periodic checks
' and starts a one-second timer.
Option Explicit On

Imports System.ComponentModel

Partial Public Class MainForm
    Inherits MyBaseFormClass

    Private Sub MainForm_Closing(sender As Object, e As CancelEventArgs) Handles Me.Closing
        ' Closes the MySQL connection as the form closes.
        MySQLDisconnect()
    End Sub

    Private Sub DiaryBut_Click(sender As Object, e As EventArgs) Handles DiaryBut.Click
        MainOption("Diary")
    End Sub


    ''' <summary>
    ''' Callback for results from picklists and choice dialogs: what names the kind of result and id
    ''' carries its value.
    ''' </summary>
    Public Overrides Sub MyEvent(what As String, id As Object)
        Select Case what
            Case "Client"
                ' ClientOption is set before the client picklist is shown; any option not listed
                ' here is ignored.
                Select Case ClientOption
                    Case "create estimate"
                        ' Stored in a field because the later "Vehicle" or "No Vehicle" event
                        ' carries no client id and reads it back from here.
                        EstimateClient = GetInteger(id)
                        SetCurrentClient(EstimateClient)
                        ' Copies the workflow name across so the "Vehicle" branch continues the
                        ' same workflow.
                        VehicleOption = ClientOption
                        DoPicklist(PicklistModule.PickMode.PM_Vehicles, False, "ClientID = " & EstimateClient, FormID, 0, "", 0, False, False, False, Nothing)
                    Case "create credit memo"
                        DoJobCard(0, "NewCredit", GetInteger(id), 0, False)
                    Case "create charge invoice"
                        DoJobCard(0, "NewCharge", GetInteger(id), 0, False)
                    Case "create vehicle invoice"
                        ' Check to see if we have multiple vehicles
                        Dim ClientID As Integer = GetInteger(id)
                        Dim sql As String = "Select VehicleID FROM Vehicles WHERE ClientID = " & ClientID.ToString
                        VehicleOption = ClientOption
                        ' If the client has vehicles, the user picks one from a list filtered to
                        ' this client; otherwise the vehicle details form opens for the client
                        ' with vehicle id 0.
                        If MySQLCheckQuery(sql, False) Then
                            DoPicklist(PicklistModule.PickMode.PM_Vehicles, False, "ClientID = " & ClientID.ToString, FormID, 0, "", 0, False, False, False, Nothing)
                        Else
                            ' Create a default record
                            DoVehicleDetails(0, ClientID, 0)
                        End If
                    Case Else
                        ' Do nothing
                End Select
            Case "Clients"
                Select Case ClientOption
                    Case "create statements"
                        Dim ClientList As New List(Of Integer)()
                        ' Here id is a collection of the selected client ids, read through late
                        ' binding by count and index.
                        For i As Integer = 0 To id.count - 1
                            Dim ClientID As Integer = id(i)
                            ClientList.Add(ClientID) ' Add the ClientID to the list
                        Next

                        ' Outstanding = False makes CreateStatements filter to exactly these ids.
                        CreateStatements(False, ClientList)
                    Case Else
                        ' Do nothing
                End Select
            Case "Vehicle"
                ' VehicleOption was copied from ClientOption in the client step; values with no
                ' Case here do nothing.
                Select Case VehicleOption
                    Case "create estimate"
                        DoJobCard(0, "NewEstimate", EstimateClient, GetInteger(id), False)
                    Case "create vehicle invoice"
                        Dim VehicleID As Integer = GetInteger(id)
                        Dim ClientID As Integer = 0
                        ' The picklist returns only a vehicle id, so the owning client is looked
                        ' up. If the query fails, ClientID stays 0 and the ValidID test below
                        ' stops the job card.
                        Dim sql As String = "Select ClientID FROM Vehicles WHERE VehicleID = " & VehicleID.ToString
                        Dim dt As DataTable = Nothing
                        If MySQLQuickQuery(sql, dt, False) Then ClientID = dt.Rows(0)("ClientID")
                        CleanupDT(dt)

                        If ValidID(ClientID) And ValidID(VehicleID) Then
                            DoJobCard(0, "NewVehicle", ClientID, VehicleID, False)
                        End If
                End Select
            ' Starts an estimate with vehicle id 0 for the client saved in EstimateClient.
            Case "No Vehicle"
                DoJobCard(0, "NewEstimate", EstimateClient, 0, False)

            Case "Account"
                DoNewReconcile(GetInteger(id))
            Case "Choice" ' Choose whether to print or email statements
                ' 1 makes statements for every client with a balance, 2 opens a multi-select
                ' client picklist, and any other value does nothing.
                Dim Res As Integer = GetInteger(id)
                If Res = 1 Then
                    CreateStatements(True)
                End If
                If Res = 2 Then
                    ' We need to find the relevant ClientIDs first
                    ClientOption = "create statements"
                    DoPicklist(PicklistModule.PickMode.PM_Clients, True, "", FormID, 0, "", 0, False, False, False, Nothing)
                End If
            Case Else
                ' Do nothing
        End Select
    End Sub

    ''' <summary>
    ''' Outstanding = True selects every top-level client with a balance. Otherwise it uses only
    ''' ClientList and returns after a message if the list is Nothing or empty.
    ''' </summary>
    Private Sub CreateStatements(Outstanding As Boolean, Optional ClientList As List(Of Integer) = Nothing)
        Dim Result As DataTable = Nothing
        Dim Sql$
        If Outstanding Then
            ' Self-join: C1 is a top-level client (SubOfID = 0) and C2 its sub-accounts. UBal sums
            ' the sub-account balances, and a client matches if its own balance or any sub-account
            ' balance is nonzero.
            Sql = "Select C1.ClientID,C1.FullClientCompany,C1.ClientCompany,C1.FirstName,C1.Gender,C1.Address,C1.Suburb,C1.State,C1.Postcode" &
              ",C1.Email,C1.CurrentBalance,Sum(C2.CurrentBalance) AS `UBal` " &
              "FROM Clients C1 " &
              "LEFT JOIN Clients C2 ON C1.ClientID = C2.SubOfID " &
              "WHERE C1.SubOfID = 0 AND (C1.CurrentBalance <> 0 OR C2.CurrentBalance <> 0) " &
              "GROUP BY C1.ClientID,C1.FullClientCompany,C1.ClientCompany,C1.FirstName,C1.Gender,C1.Address,C1.Suburb,C1.State,C1.Postcode,C1.Email" &
              ",C1.CurrentBalance " &
              "ORDER BY C1.FullClientCompany"

        Else
            If ClientList Is Nothing OrElse ClientList.Count = 0 Then
                MyMsgBox("You have not selected any clients.", "Automation", False, "")
                Return
            End If

            ' For example, {4, 9, 12} gives "4,9,12" inside IN (...). Only integers are joined, so
            ' the text holds only digits and commas.
            Dim ClientIDs As String = String.Join(",", ClientList)
            Sql = $"Select C1.ClientID,C1.FullClientCompany,C1.ClientCompany,C1.FirstName,C1.Gender,C1.Address,C1.Suburb,C1.State,C1.Postcode" &
                          $",C1.Email,C1.CurrentBalance,Sum(C2.CurrentBalance) AS `UBal` " &
                          $"FROM Clients C1 " &
                          $"LEFT JOIN Clients C2 ON C1.ClientID = C2.SubOfID " &
                          $"WHERE C1.SubOfID = 0 AND C1.ClientID IN ({ClientIDs}) " &
                          $"GROUP BY C1.ClientID,C1.FullClientCompany,C1.ClientCompany,C1.FirstName,C1.Gender,C1.Address,C1.Suburb,C1.State,C1.Postcode,C1.Email" &
                          $",C1.CurrentBalance " &
                          $"ORDER BY C1.FullClientCompany"

        End If

        If MySQLQuickQuery(Sql, Result, False) Then
            Dim esr As New ESRForm()
            esr.PrepMe()
            ' Go through the results
            Dim ToUse As Integer
            Dim ClientDetails$, ClientAddress$, ClientEmail$
            Dim CurrentBalance@
            For i As Integer = 0 To Result.Rows.Count - 1
                Dim dr As DataRow = Result.Rows(i)
                ' The total balance is the client's own plus its sub-accounts: own 150.00 with
                ' subs -50.00 and 20.00 gives UBal -30.00 and a total of 120.00.
                CurrentBalance = dr("CurrentBalance") + GetCurrency(dr("UBal"))
                ' Outstanding mode drops clients whose balances net to zero, such as own 30.00
                ' with a sub of -30.00, even though the SQL matched them.
                If (Outstanding = False) Or (CurrentBalance <> 0) Then
                    ToUse = dr("ClientID")
                    ClientDetails = GetClientDetails(dr, False, False, 0, False, False)
                    ClientAddress = GetClientAddress(dr, False)
                    ' Puts the address on one line so it fits a single grid cell.
                    ClientAddress = ClientAddress.Replace(vbNewLine, " ")
                    ClientEmail = dr("Email")
                    esr.PickGrid.Rows.Add()
                    ' Index of the row just added. Columns 0 to 4 hold the client id, details,
                    ' address, email and total balance.
                    Dim RN As Integer = esr.PickGrid.Rows.Count - 1
                    esr.PickGrid.CellValues(RN, 0) = ToUse
                    esr.PickGrid.CellValues(RN, 1) = ClientDetails
                    esr.PickGrid.CellValues(RN, 2) = ClientAddress
                    esr.PickGrid.CellValues(RN, 3) = ClientEmail
                    esr.PickGrid.CellValues(RN, 4) = CurrentBalance
                End If
            Next
            MyShowForm(esr)
        Else
            MyMsgBox("There are no clients with an outstanding balance!", "Automation", False, "")
        End If
    End Sub

    ''' <summary>
    ''' Walks the control tree depth-first, handling children before the control itself, and passes
    ''' each MenuStrip and attached context menu to CheckToolStripItems.
    ''' </summary>
    Public Sub FindAllMenus(ThisThing As Control)
        For Each ChildThing As Control In ThisThing.Controls
            FindAllMenus(ChildThing)
        Next
        If TypeOf ThisThing Is MenuStrip Then
            CheckToolStripItems(CType(ThisThing, MenuStrip).Items)
        End If
        If ThisThing.ContextMenuStrip IsNot Nothing Then
            CheckToolStripItems(ThisThing.ContextMenuStrip.Items)
        End If
    End Sub

    ''' <summary>
    ''' Recurses into submenus and attaches MyMenuClick only to items with no drop-down. Each call
    ''' adds handlers again, so a second pass over the same menus would raise MyMenuClick twice per
    ''' click.
    ''' </summary>
    Public Sub CheckToolStripItems(TheItems As ToolStripItemCollection)
        For Each TheItem As ToolStripItem In TheItems
            If TypeOf TheItem Is ToolStripMenuItem Then
                Dim MenuItem As ToolStripMenuItem = CType(TheItem, ToolStripMenuItem)
                If MenuItem.HasDropDownItems Then
                    CheckToolStripItems(MenuItem.DropDownItems)
                Else
                    AddHandler MenuItem.Click, AddressOf MyMenuClick
                End If
            End If
        Next
    End Sub

    Private Sub MainForm_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Prep the form
        WindowState = FormWindowState.Maximized
        SetMainCaption(Me)
        FindAllMenus(Me)
        ' Set after the menus are wired and before the checks are registered and the timer starts.
        FormReady = True

        InitChecks()
        ' The interval is 1000 ms.
        BeginFormTimer(1000)
    End Sub

    Private Sub InitChecks()
        ' This sub initialises the array of checks to be performed
        MyChecks.Add(New MyCheckClass("DateTime", 5, False))
        MyChecks.Add(New MyCheckClass("Autologout", 5, False))
        MyChecks.Add(New MyCheckClass("Active forms", 5, False))

        MyChecks.Add(New MyCheckClass("Reminders", 60, True))
        MyChecks.Add(New MyCheckClass("Remote bookings", 5 * 60, True))
        MyChecks.Add(New MyCheckClass("Remote enquiries", 10, True))
        MyChecks.Add(New MyCheckClass("SMS replies", 5 * 60, True))
        MyChecks.Add(New MyCheckClass("Site messages", 5 * 60, True))
        MyChecks.Add(New MyCheckClass("Invoice retrieval", 5 * 60, True))
        MyChecks.Add(New MyCheckClass("Booking responses", 5 * 60, True))
        MyChecks.Add(New MyCheckClass("Ping", 5 * 60, True))
        MyChecks.Add(New MyCheckClass("Auto-update", 60 * 60, True))
        MyChecks.Add(New MyCheckClass("Node", 30, True))
        MyChecks.Add(New MyCheckClass("MyAC-Small", 30, True))
        MyChecks.Add(New MyCheckClass("MyAC-Big", 30 * 60, True))
        MyChecks.Add(New MyCheckClass("Clocked", 60, True))
    End Sub
End Class
