' Builds a read-only list of waiting online bookings from two remote feeds and opens the client or
' vehicle record behind a chosen row. PrepMe resets the seven-column grid, then appends web
' bookings and then EE bookings, so both loaders rely on the grid already being set up and
' cleared. Each feed is semicolon-separated text whose header line must be recognised before any
' data line is read. GetThing later reads the shown columns back out of the selected row to find
' the matching client or vehicle in the local database.
Imports Automation.Glob
Imports TenTec.Windows.iGridLib

Public Class OOBForm

    Private Sub OOBForm_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' The static flag blocks a nested call while a load is still running. Setup must come first
    ''' because both loaders only add rows and never clear the grid.
    ''' </summary>
    Public Overrides Sub PrepMe()
        Static IsPrepping As Boolean
        If Not IsPrepping Then
            IsPrepping = True
            SetupTheGrid()
            LoadWebBookings()
            LoadEEBookings()
            IsPrepping = False
        End If
    End Sub

    Private Sub LoadEEBookings()
        WaitOn()
        LoadEEBookings_()
        WaitOff()
    End Sub

    Private Sub LoadWebBookings()
        WaitOn()
        LoadWebBookings_()
        WaitOff()
    End Sub

    Private Sub SetupTheGrid()

        ' Column order here fixes the cell indexes 0 to 6 used by both loaders and by GetThing, so
        ' adding or moving a heading means updating all three.
        SetupGridFromArray(TheGrid, {"_ID", "Date/Time", "Type", "Client", "First Name", "Registration", "Service"})
        TheGrid.Rows.Clear()
    End Sub

    ''' <summary>
    ''' Only lines after a recognised header are read as bookings, and only those whose status field
    ''' reads "Waiting" are added.
    ''' </summary>
    Private Sub LoadWebBookings_()
        Dim Lines() As String, Flds() As String
        Dim Hdgs() As String
        Dim LC As Integer
        Dim Fld0 As String
        Dim BookingID As Integer
        Dim Client, FirstName, Registration, Make, Model, Service As String
        Dim BookingDateAndTime As String
        Dim IsEstimate As Boolean
        Dim OID As Integer
        Dim A As String

        ' The organisation ID and the URL-encoded SiteID select which bookings the remote page
        ' returns.
        OID = GetOrgID("")

        Lines = Split(MyGetURL("https://www.vendorsite.example/central/checkbookings.asp?OrgID=" & OID & "&SiteID=" & System.Web.HttpUtility.UrlEncode(SiteID)), vbCrLf)

        If IsArray(Lines) Then

            LC = 0
            Fld0 = ""

            For Each L In Lines

                ' LC stays 0 until a header is accepted, so any leading lines before the real
                ' header are each tried as a header and then skipped.
                If LC = 0 Then

                    Fld0 = ""
                    Hdgs = Split(L, ";")

                    If IsArray(Hdgs) Then
                        ' The status column is located by counting back from the end of the line
                        ' rather than from the start. With 10 headings (UBound 9) it is heading 5,
                        ' which must read "Status".
                        If UBound(Hdgs) > 4 Then Fld0 = Hdgs(UBound(Hdgs) - 4)
                        If (Hdgs(0) = "BookingID") And (Fld0 = "Status") Then LC += 1
                    End If

                Else
                    Fld0 = ""

                    Flds = Split(L, ";")

                    If IsArray(Flds) Then
                        BookingID = GetInteger(Flds(0))
                        ' The same count from the end is applied to each data line's own length,
                        ' so a line with a different field count has a different field tested for
                        ' "Waiting".
                        If UBound(Flds) > 4 Then Fld0 = Flds(UBound(Flds) - 4)

                        If ValidID(BookingID) And (Fld0 = "Waiting") Then

                            ' From here on LC only marks that a booking has been accepted; any
                            ' value above 0 keeps later lines on the data branch.
                            LC += 1

                            ' Reset per booking so a field missing from the header leaves a blank
                            ' cell instead of the previous booking's value.
                            Client = ""
                            BookingDateAndTime = ""
                            FirstName = ""
                            Registration = ""
                            IsEstimate = False
                            Service = ""

                            ' Fields are picked by header name, not position, so the feed may
                            ' reorder or add columns as long as the header names match.
                            For P = LBound(Hdgs) To UBound(Hdgs)
                                A = Hdgs(P)
                                Select Case A
                                    Case "BookingID"
                                        BookingID = GetInteger(Flds(P))
                                    Case "BookingSent"
                                        BookingDateAndTime = Flds(P)
                                    Case "ClientCompany"
                                        Client = Flds(P)
                                    Case "FirstName"
                                        FirstName = Flds(P)
                                    Case "Registration"
                                        Registration = Flds(P)
                                    Case "Make"
                                        Make = Flds(P)
                                    Case "Model"
                                        Model = Flds(P)
                                    Case "Service"
                                        Service = Flds(P)
                                    Case "Estimate"
                                        IsEstimate = GetBoolean(Flds(P))
                                End Select
                            Next

                            ' The Estimate flag is shown as the type text, which GetThing later
                            ' matches against "Booking" and "Estimate".
                            Dim IType As String
                            If IsEstimate Then IType = "Estimate" Else IType = "Booking"

                            Dim R As iGRow = TheGrid.Rows.Add
                            R.Cells(0).Value = BookingID
                            R.Cells(1).Value = BookingDateAndTime
                            R.Cells(2).Value = IType
                            R.Cells(3).Value = Client
                            R.Cells(4).Value = FirstName
                            R.Cells(5).Value = Registration
                            R.Cells(6).Value = Service

                        End If

                    End If

                End If

            Next

        End If
    End Sub

    ''' <summary>
    ''' The EE feed supplies only IDs and a date; the client, vehicle and service text is looked up
    ''' in the local tables for each EEID.
    ''' </summary>
    Private Sub LoadEEBookings_()
        Dim Lines() As String, Flds() As String
        Dim Hdgs() As String
        Dim LC As Integer
        Dim eeid As Integer
        Dim bdt As String
        Dim OID As Integer
        Dim DT As DataTable = Nothing

        OID = GetOrgID("")
        Lines = Split(MyGetURL("https://www.vendorsite.example/ee/check.asp?OrgID=" & OID & "&SiteID=" & System.Web.HttpUtility.UrlEncode(SiteID)), vbCrLf)
        If IsArray(Lines) Then

            LC = 0
            For Each L In Lines

                If LC = 0 Then
                    Hdgs = Split(L, ";")
                    If IsArray(Hdgs) Then

                        ' A header is accepted only with at least 11 fields whose first three are
                        ' OrgID, SiteID and EEID in that order.
                        If (UBound(Hdgs) >= 10) Then

                            If (Hdgs(0) = "OrgID") And (Hdgs(1) = "SiteID") And (Hdgs(2) = "EEID") Then

                                LC += 1
                            End If
                        End If
                    End If
                Else

                    eeid = 0
                    bdt = ""
                    Flds = Split(L, ";")

                    If IsArray(Flds) Then

                        ' Lines shorter than 11 fields leave eeid at 0, so ValidID rejects them
                        ' and no row is added.
                        If UBound(Flds) >= 10 Then
                            eeid = GetInteger(Flds(2))
                            ' The date field is read as an integer and converted by
                            ' GetDateStringFromMyDate before display.
                            bdt = GetDateStringFromMyDate(GetInteger(Flds(3)))
                        End If
                        If ValidID(eeid) Then

                            ' A row is added only if the EE record is found; later lookups that
                            ' fail just leave their columns blank.
                            If MySQLQuickQuery("Select * FROM EEs WHERE EEID = " & eeid, DT, False) Then

                                Dim ClientID As Integer
                                Dim ClientCompany As String
                                Dim ClientFirstName As String
                                Dim VehicleID As Integer
                                Dim Registration As String
                                Dim ServiceID As Integer
                                Dim Service As String
                                Dim What As String

                                ClientCompany = ""
                                ClientFirstName = ""
                                Registration = ""
                                Service = ""
                                What = ""

                                ' All three IDs are read now because DT is reused and overwritten
                                ' by each following query.
                                ClientID = DT.Rows(0).Item("ClientID")
                                VehicleID = DT.Rows(0).Item("VehicleID")
                                ServiceID = DT.Rows(0).Item("ServiceID")

                                If MySQLQuickQuery("Select ClientCompany,FirstName FROM Clients WHERE ClientID = " & ClientID, DT, False) Then
                                    ClientCompany = DT.Rows(0).Item("ClientCompany")
                                    ClientFirstName = DT.Rows(0).Item("FirstName")
                                End If

                                Dim Make, Model As String
                                If MySQLQuickQuery("Select Registration,Make,Model FROM Vehicles WHERE VehicleID = " & VehicleID, DT, False) Then
                                    Registration = DT.Rows(0).Item("Registration")
                                    Make = DT.Rows(0).Item("Make")
                                    Model = DT.Rows(0).Item("Model")
                                End If

                                If MySQLQuickQuery("Select Service FROM Services WHERE ServiceID = " & ServiceID, DT, False) Then
                                    Service = DT.Rows(0).Item("Service")
                                End If

                                CleanupDT(DT)

                                ' This type text is the key GetThing uses to choose the EEs
                                ' lookup.
                                What = "EE Booking"

                                Dim R As iGRow = TheGrid.Rows.Add
                                R.Cells(0).Value = eeid
                                R.Cells(1).Value = bdt
                                R.Cells(2).Value = What
                                R.Cells(3).Value = ClientCompany
                                R.Cells(4).Value = ClientFirstName
                                R.Cells(5).Value = Registration
                                R.Cells(6).Value = Service

                            End If
                        End If
                    End If
                End If
            Next
        End If

    End Sub

    ''' <summary>
    ''' Resolves the selected row to a client ID and a vehicle ID, then opens whichever one "what"
    ''' names. If a lookup fails its ID stays 0 and a message is shown instead.
    ''' </summary>
    Private Sub GetThing(what As String)
        Dim ClientID, VehicleID As Integer
        Dim EEID As Integer
        Dim DT As DataTable = Nothing
        Dim BookingType As String
        Dim ClientCompany, ClientFirstName, Registration As String

        ' With no current row nothing happens and no message is shown.
        If TheGrid.CurRow IsNot Nothing Then

            ' Column 0 holds a BookingID for web rows and an EEID for EE rows, and only the "EE
            ' Booking" case uses it.
            EEID = GetInteger(TheGrid.CellValues(TheGrid.CurRow.Index, 0))
            BookingType = TheGrid.CellValues(TheGrid.CurRow.Index, 2)
            ClientCompany = TheGrid.CellValues(TheGrid.CurRow.Index, 3)
            ClientFirstName = TheGrid.CellValues(TheGrid.CurRow.Index, 4)
            Registration = TheGrid.CellValues(TheGrid.CurRow.Index, 5)

            Select Case BookingType
                Case "Booking", "Estimate"

                    ' Web bookings hold no local IDs, so the vehicle is matched by registration
                    ' and gives both IDs.
                    If MySQLQuickQuery("Select VehicleID,ClientID from Vehicles WHERE Registration = " & CreateMySQLQueryString(Registration), DT, False) Then
                        VehicleID = DT.Rows(0).Item("VehicleID")
                        ClientID = DT.Rows(0).Item("ClientID")
                    ElseIf MySQLQuickQuery("Select ClientID FROM Clients WHERE ClientCompany = " & CreateMySQLQueryString(ClientCompany) & " AND FirstName = " & CreateMySQLQueryString(ClientFirstName), DT, False) Then
                        ClientID = DT.Rows(0).Item("ClientID")
                    End If

                    CleanupDT(DT)

                Case "EE Booking"
                    If MySQLQuickQuery("Select ClientID,VehicleID FROM EEs WHERE EEID = " & EEID, DT, False) Then
                        ClientID = DT.Rows(0).Item("ClientID")
                        VehicleID = DT.Rows(0).Item("VehicleID")
                    End If
                    CleanupDT(DT)

            End Select

            ' "Client" and "Vehicle" are the only values that open a record; any other value only
            ' runs the lookups.
            If what = "Client" Then
                If ValidID(ClientID) Then
                    DoClientDetails(ClientID, 0)
                Else
                    MyMsgBox("Unable to find matching client.", "Automation", False, "")
                End If
            End If

            If what = "Vehicle" Then
                If ValidID(VehicleID) Then
                    DoVehicleDetails(VehicleID, 0, 0)
                Else
                    MyMsgBox("Unable to find matching vehicle.", "Automation", False, "")
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' The static flag ignores clicks that arrive while an earlier lookup or details window is
    ''' still in progress.
    ''' </summary>
    Private Sub ClientBut_Click(sender As Object, e As EventArgs) Handles ClientBut.Click
        Static IsPrepping As Boolean
        If Not IsPrepping Then
            IsPrepping = True
            GetThing("Client")
            IsPrepping = False
        End If
    End Sub

    Private Sub OKBut_Click(sender As Object, e As EventArgs) Handles OKBut.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Uses its own static flag, separate from ClientBut's, so the two buttons guard only
    ''' themselves.
    ''' </summary>
    Private Sub VehicleBut_Click(sender As Object, e As EventArgs) Handles VehicleBut.Click
        Static IsPrepping As Boolean
        If Not IsPrepping Then
            IsPrepping = True
            GetThing("Vehicle")
            IsPrepping = False
        End If
    End Sub
End Class
